''' <summary>
''' Stand-in for the Battery Discharger, the device on the serial line. socat runs it behind a
''' pseudo-terminal, whose line is its standard input and output. It waits for P K P D and answers
''' each request with one record line as ProcessSerialData reads it, logging each request on its
''' standard error.
''' Command line: [silent] RUN_TIME DATE TEST_TIME VOLTS...
'''   RUN_TIME  five digits: hundreds, tens and units of minutes, tens and units of seconds
'''   DATE      six digits: tens and units of day, month and year
'''   TEST_TIME four digits: tens and units of hours and of minutes
'''   VOLTS     one voltage per sample
''' In silent mode it logs each request and never answers.
''' </summary>
Module Discharger
    Sub Main(args() As String)
        Dim silent As Boolean = args.Length > 0 AndAlso args(0) = "silent"
        Dim fields() As String = args.Skip(If(silent, 1, 0)).ToArray()
        Dim line_in As IO.Stream = Console.OpenStandardInput()
        Dim line_out As IO.Stream = Console.OpenStandardOutput()
        Dim received As String = ""
        Dim one_byte As Integer = line_in.ReadByte()
        Do While one_byte >= 0
            received = Right(received & Chr(one_byte), 4)
            If received = "PKPD" Then
                Console.Error.WriteLine("Battery Discharger: received PKPD")
                If Not silent Then
                    Dim reply() As Byte = Text.Encoding.GetEncoding(28591).GetBytes(record_line(fields))
                    line_out.Write(reply, 0, reply.Length)
                    line_out.Flush()
                End If
                received = ""
            End If
            one_byte = line_in.ReadByte()
        Loop
    End Sub

    ''' <summary>
    ''' A header, the 15 digits of run time, date and test time, each as the character whose code
    ''' is its value, one character per voltage sample, a last character and a carriage return.
    ''' </summary>
    Function record_line(fields() As String) As String
        Dim line As String = Chr(2)
        For Each digit As Char In fields(0) & fields(1) & fields(2)
            line = line & Chr(Val(digit))
        Next
        For Each volts As String In fields.Skip(3)
            line = line & Chr(sample_code(Val(volts)))
        Next
        record_line = line & Chr(3) & Chr(13)
    End Function

    ''' <summary>
    ''' The inverse of ProcessSerialData's sum, kept in 0 to 127 and off 13, the carriage return.
    ''' </summary>
    Function sample_code(volts As Double) As Integer
        sample_code = Math.Min(127, Math.Max(0, CInt(Math.Round(volts * 3.9 / 13.9 / 0.0198)) - 127))
        If sample_code = 13 Then sample_code = 14
    End Function
End Module
