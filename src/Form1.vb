''' <summary>
''' Runs a desktop front end for a battery discharger: it finds serial ports, lets the user pick
''' one, asks the device for a stored test, decodes the reply into a voltage curve and run time and
''' date fields, and saves, reloads, clears or prints that result. A download starts in
''' RetrieveDataToolStripMenuItem_Click, which opens the port and sends a request; SerialInput then
''' hands each received line to ProcessSerialData on the UI thread. Decoded voltages live in
''' test_result (slots 0 to 199 are cleared) and in the chart series, and the Open and Save handlers
''' move both through a CSV file that starts with a PKPD marker line. The flags sending_comms and
''' waiting_download, with the counter comms_wait, tie the request to Timer1 and to the Timer2
''' timeout. A port must be ticked in one of the five port menu items, which GetSerialPortNames
''' fills, before any download.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' WithEvents lets SerialInput handle this port's DataReceived event; the port stays open
    ''' between downloads until OpenMySerialPort reopens it or the Exit handler closes it.
    ''' </summary>
    Private WithEvents COMPort As New IO.Ports.SerialPort
    ''' <summary>
    ''' Delegate type used by SerialInput to queue ProcessSerialData onto the UI thread with one
    ''' received line.
    ''' </summary>
    Delegate Sub StringSubPointer(ByVal Buffer As String)
    Private WithEvents docToPrint As New Printing.PrintDocument
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' clear_graph appends 200 zero points, so the chart opens with a flat line rather than an
        ' empty series; clear_results zeroes the stored readings that Save later walks.
        Call clear_graph()
        Call clear_results()
        comms_cnt = 0
        Chart1.Series("Series").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        ' Form height comes from the page width and form width from the page height, matching the
        ' landscape setting below. Changing the size raises Resize, which reapplies its own 0.8
        ' scale and also places the text boxes.
        Me.Height = printable_area().Width * 0.95
        Me.Width = printable_area().Height * 0.95
        PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
        Chart1.Width = Me.Width
        Chart1.Height = Me.Height - 40
        PictureBox1.Top = Chart1.Top + 50
        PictureBox1.Left = Chart1.Width - 400
        Label1.Left = PictureBox1.Left + 20
        Label1.Top = PictureBox1.Top + 20
        Label2.Left = PictureBox1.Left + 20
        Label2.Top = PictureBox1.Top + 40
        Label3.Left = PictureBox1.Left + 20
        Label3.Top = PictureBox1.Top + 60
        Label4.Left = PictureBox1.Left + 20
        Label4.Top = PictureBox1.Top + 80
        Label5.Left = PictureBox1.Left + 20
        Label5.Top = PictureBox1.Top + 100
        Label6.Left = PictureBox1.Left + 20
        Label6.Top = PictureBox1.Top + 120
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Verdana", 10)
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Verdana", 10)
        Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Verdana", 14)
        Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Verdana", 14)
        Call GetSerialPortNames()
        Call show_customer()
    End Sub
    ''' <summary>
    ''' Rebuilds the port list from scratch and clears every tick, so after a rescan the user must
    ''' pick a port again before Retrieve Data will run.
    ''' </summary>
    Public Sub GetSerialPortNames()
        ' Get a list of serial port names.
        comm_ports = 0
        ListBox1.Items.Clear()
        CommsMenuItem.Visible = False
        Comm2MenuItem.Visible = False
        Comm3MenuItem.Visible = False
        Comm4MenuItem.Visible = False
        Comm5MenuItem.Visible = False
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = False

        ' Every port is counted and listed in ListBox1, but only the first five get a menu item; a
        ' sixth port or later can be seen yet not selected.
        For Each sp As String In My.Computer.Ports.SerialPortNames
            ListBox1.Items.Add(sp)
            comm_ports = comm_ports + 1
            If comm_ports = 1 Then
                CommsMenuItem.Text = sp
                CommsMenuItem.Visible = True
            ElseIf comm_ports = 2 Then
                Comm2MenuItem.Text = sp
                Comm2MenuItem.Visible = True
            ElseIf comm_ports = 3 Then
                Comm3MenuItem.Text = sp
                Comm3MenuItem.Visible = True
            ElseIf comm_ports = 4 Then
                Comm4MenuItem.Text = sp
                Comm4MenuItem.Visible = True
            ElseIf comm_ports = 5 Then
                Comm5MenuItem.Text = sp
                Comm5MenuItem.Visible = True
            End If
        Next

        ' The count shown includes any ports beyond the fifth that have no menu item.
        If comm_ports = 0 Then
            MsgBox("No serial ports have been detected. Please ensure the Battery Discharger is connected to the computer.", MsgBoxStyle.Critical)
        Else
            MsgBox(comm_ports & " Serial Port(s) Found. Select relevant port from Configuration Menu")
        End If

    End Sub
    

    ''' <summary>
    ''' Runs on every size change, including those made in Form1_Load, and always sets the size back
    ''' to 0.8 of the page, so the user cannot resize the form freely. The results panel sits 400
    ''' units in from the chart's right edge with its rows 20 units apart, and the text boxes sit 3
    ''' units above their labels.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Height = printable_area().Width * 0.8
        Me.Width = printable_area().Height * 0.8
        PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
        Chart1.Width = Me.Width
        Chart1.Height = Me.Height - 40
        PictureBox1.Top = Chart1.Top + 50
        PictureBox1.Left = Chart1.Width - 400
        Label1.Left = PictureBox1.Left + 20
        Label1.Top = PictureBox1.Top + 20
        Label2.Left = PictureBox1.Left + 20
        Label2.Top = PictureBox1.Top + 40
        Label3.Left = PictureBox1.Left + 20
        Label3.Top = PictureBox1.Top + 60
        Label4.Left = PictureBox1.Left + 20
        Label4.Top = PictureBox1.Top + 80
        Label5.Left = PictureBox1.Left + 20
        Label5.Top = PictureBox1.Top + 100
        Label6.Left = PictureBox1.Left + 20
        Label6.Top = PictureBox1.Top + 120

        TextBox1.Left = PictureBox1.Left + 100
        TextBox1.Top = PictureBox1.Top + 17
        TextBox2.Left = PictureBox1.Left + 100
        TextBox2.Top = PictureBox1.Top + 37
        TextBox3.Left = PictureBox1.Left + 100
        TextBox3.Top = PictureBox1.Top + 57
        TextBox4.Left = PictureBox1.Left + 100
        TextBox4.Top = PictureBox1.Top + 77
        TextBox5.Left = PictureBox1.Left + 100
        TextBox5.Top = PictureBox1.Top + 97
        TextBox6.Left = PictureBox1.Left + 100
        TextBox6.Top = PictureBox1.Top + 117
    End Sub

    ''' <summary>
    ''' The printer's printable area. Mono leaves it empty, and there the page's paper size stands
    ''' in for it.
    ''' </summary>
    Private Function printable_area() As RectangleF
        printable_area = PrintDocument1.PrinterSettings.DefaultPageSettings.PrintableArea
        If printable_area.IsEmpty Then
            printable_area = New RectangleF(0, 0, PrintDocument1.PrinterSettings.DefaultPageSettings.PaperSize.Width, PrintDocument1.PrinterSettings.DefaultPageSettings.PaperSize.Height)
        End If
    End Function

    Private Sub ToolStripLabel2_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Any error raised while closing the port still ends the program through the handler
        ' label.
        On Error GoTo WrongCalled
        Call CloseMySerialPort()
        End
WrongCalled:
        End

    End Sub

    ''' <summary>
    ''' Reads a results file written by the Save As handler: a PKPD line, six detail lines for
    ''' TextBox1 to TextBox6, then one reading per line until end of file.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim loop_cnt As Object
        Dim file_format As String
        Call Chart1.Series("Series").Points.Clear()
        Call clear_results()
        PictureBox1.BringToFront()
        OpenFileDialog1.Filter = "CSV (*.CSV)|*.csv"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            GoTo dont_load_file
        End If
        If OpenFileDialog1.FileName = "" Then
            GoTo dont_load_file
        End If
        ' The file handle stays open until one of the FileClose calls below; each exit path after
        ' this line closes it.
        FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input, OpenAccess.Default)
        ' A file that ends early or holds a line that is not a voltage lands in not_valid_file.
        On Error GoTo not_valid_file
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        Call clear_graph()
        Call clear_results()
        ' A first line other than PKPD rejects the file before any field is overwritten. The text
        ' boxes and stored readings were already cleared above, though.
        file_format = LineInput(1)
        If file_format = "PKPD" Then
        Else
            MsgBox("File Selected is not valid Battery Discharger results", MsgBoxStyle.Critical)
            FileClose(1)
            Exit Sub
        End If
        ' The six lines are taken in the same order the Save As handler writes them.
        TextBox1.Text = LineInput(1)
        TextBox2.Text = LineInput(1)
        TextBox3.Text = LineInput(1)
        TextBox4.Text = LineInput(1)
        TextBox5.Text = LineInput(1)
        TextBox6.Text = LineInput(1)
        ' This drops the 200 zero points clear_graph just added, so the chart shows only the
        ' file's readings.
        Chart1.Series("Series").Points.Clear()
        ' Each reading goes both into test_result and onto the chart. For a file with three
        ' readings, slots 0 to 2 are filled and the chart has three points.
        loop_cnt = 0
        Do While Not EOF(1)
            test_result(loop_cnt) = LineInput(1)
            Chart1.Series("Series").Points.AddY(test_result(loop_cnt))
            loop_cnt = loop_cnt + 1
        Loop
        ' A file with no reading lines still gets one zero point, so the chart series is not left
        ' empty.
        If loop_cnt = 0 Then
            Chart1.Series("Series").Points.AddY(0)
        End If
        FileClose(1)
        Call show_customer()
Dont_load_file:
        Exit Sub
not_valid_file:
        FileClose(1)
        MsgBox("File Selected is not valid Battery Discharger results", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Writes the file that the Open handler reads back, so the PKPD line and the six detail lines
    ''' must stay in this order.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim loop_cnt As Object
        ' TextBox5 and TextBox6 hold the run time and date that ProcessSerialData or the Open
        ' handler fills, so blank boxes mean there is no result to save.
        If TextBox6.Text = "" Or TextBox5.Text = "" Then
            MsgBox("There are no results to save")
            GoTo dont_save_file
        End If
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Then
            MsgBox("Please Enter Reference etc before Saving results")
            GoTo dont_save_file
        End If
            SaveFileDialog1.Filter = "CSV (*.CSV)|*.csv"
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            GoTo dont_save_file
        End If
            If SaveFileDialog1.FileName = "" Then
            GoTo dont_save_file
        End If
        FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
        PrintLine(1, "PKPD")
        PrintLine(1, TextBox1.Text)
        PrintLine(1, TextBox2.Text)
        PrintLine(1, TextBox3.Text)
        PrintLine(1, TextBox4.Text)
        PrintLine(1, TextBox5.Text)
        PrintLine(1, TextBox6.Text)

        ' Readings are written from slot 0 up to the first value that is not above zero. Since
        ' clear_results zeroes every slot, this stops after the last stored reading; for example,
        ' readings 12.5, 12.1 and 0 give two data lines.
        loop_cnt = 0
        Do While test_result(loop_cnt) > 0
            PrintLine(1, test_result(loop_cnt))

            loop_cnt = loop_cnt + 1
        Loop

        FileClose(1)
dont_save_file:
    End Sub

    ''' <summary>
    ''' Each port menu item ticks only itself and copies its own caption into port_select, the name
    ''' OpenMySerialPort later opens.
    ''' </summary>
    Private Sub Comm2MenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Comm2MenuItem.Click
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = True
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = False
        port_select = Comm2MenuItem.Text
    End Sub

    Private Sub CommsMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CommsMenuItem.Click
        CommsMenuItem.Checked = True
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = False
        port_select = CommsMenuItem.Text
    End Sub

    ''' <summary>
    ''' Lets the user rescan after plugging the device in without restarting the program.
    ''' </summary>
    Private Sub Scanserialports_Click(sender As System.Object, e As System.EventArgs) Handles Scanserialports.Click
        Call GetSerialPortNames()
    End Sub

    Private Sub Comm3MenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Comm3MenuItem.Click
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = True
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = False
        port_select = Comm3MenuItem.Text
    End Sub

    Private Sub Comm4MenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Comm4MenuItem.Click
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = True
        Comm5MenuItem.Checked = False
        port_select = Comm4MenuItem.Text
    End Sub

    Private Sub Comm5MenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Comm5MenuItem.Click
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = True
        port_select = Comm5MenuItem.Text
    End Sub

    ''' <summary>
    ''' Sends the download request; the reply arrives later through SerialInput and
    ''' ProcessSerialData, not in this method.
    ''' </summary>
    Private Sub RetrieveDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RetrieveDataToolStripMenuItem.Click
        On Error GoTo Oops
        PictureBox1.BringToFront()

        port_text = port_select
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""

        If comm_ports = 0 Then
            MsgBox("There are no serial ports detected on the system", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The tick on a menu item, not port_select, is what counts as a chosen port, because a
        ' rescan clears the ticks but leaves port_select as it was.
        If CommsMenuItem.Checked = False And Comm2MenuItem.Checked = False And Comm3MenuItem.Checked = False And Comm4MenuItem.Checked = False And Comm5MenuItem.Checked = False Then
            MsgBox("There are no serial port selected", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' If the open fails, OpenMySerialPort only shows a message, and the Write below then
        ' raises an error that lands in Oops.
        OpenMySerialPort(port_text, 19200)
        ' Timer1_Tick returns at once while this flag is set, so it does nothing during the
        ' request.
        sending_comms = True
        ' The request is the four characters P, K, P, D, with a 100 ms pause after each of the
        ' first three.
        COMPort.Write("P")
        System.Threading.Thread.Sleep(100)
        COMPort.Write("K")
        System.Threading.Thread.Sleep(100)
        COMPort.Write("P")
        System.Threading.Thread.Sleep(100)


        COMPort.Write("D")

        ' Starts the Timer2 timeout count from zero; ProcessSerialData clears waiting_download
        ' when a long enough reply arrives.
        waiting_download = True
        comms_wait = 0
        sending_comms = False
        Exit Sub
' A write that fails or times out after 2000 ms hides and unticks every port menu item, so a
' rescan is needed before trying again.
Oops:
        MsgBox("Please ensure Battery Discharger is still connected", MsgBoxStyle.Critical)
        ListBox1.Items.Clear()
        CommsMenuItem.Visible = False
        Comm2MenuItem.Visible = False
        Comm3MenuItem.Visible = False
        Comm4MenuItem.Visible = False
        Comm5MenuItem.Visible = False
        CommsMenuItem.Checked = False
        Comm2MenuItem.Checked = False
        Comm3MenuItem.Checked = False
        Comm4MenuItem.Checked = False
        Comm5MenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Brings the results panel, its labels and text boxes in front of the chart, which they
    ''' overlap.
    ''' </summary>
    Private Sub show_customer()
        PictureBox1.Visible = True
        PictureBox1.BringToFront()
        Label1.Visible = True
        Label1.BringToFront()
        Label2.Visible = True
        Label2.BringToFront()
        Label3.Visible = True
        Label3.BringToFront()
        Label4.Visible = True
        Label4.BringToFront()
        Label5.Visible = True
        Label5.BringToFront()
        Label6.Visible = True
        Label6.BringToFront()
        TextBox1.Visible = True
        TextBox1.BringToFront()
        TextBox2.Visible = True
        TextBox2.BringToFront()
        TextBox3.Visible = True
        TextBox3.BringToFront()
        TextBox4.Visible = True
        TextBox4.BringToFront()
        TextBox5.Visible = True
        TextBox5.BringToFront()
        TextBox6.Visible = True
        TextBox6.BringToFront()

    End Sub
    Private Sub hide_customer()
        PictureBox1.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        Label6.Visible = False
        TextBox1.Visible = False
        TextBox2.Visible = False
        TextBox3.Visible = False
        TextBox4.Visible = False
        TextBox5.Visible = False
        TextBox6.Visible = False
    End Sub

    ''' <summary>
    ''' Prints the form through PrintForm1 on the printer chosen in the dialog; cancelling prints
    ''' nothing.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintForm1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintForm1.Print()
        End If

    End Sub
    Private Sub print_form()

        PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.CompatibleModeClientAreaOnly)

    End Sub
    ''' <summary>
    ''' Appends 200 zero points without clearing first, so callers that want exactly 200 points
    ''' clear the series themselves.
    ''' </summary>
    Private Sub clear_graph()
        Dim loop_cnt As Integer

        For loop_cnt = 0 To 199
            Chart1.Series("Series").Points.AddY(0)
        Next
    End Sub


    ''' <summary>
    ''' Refreshes port_text from the chosen port on each tick, but only when no request is being
    ''' sent, ports exist and one is ticked.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If sending_comms = True Then
            Exit Sub
        End If
        port_text = port_select
        If comm_ports = 0 Then
            Exit Sub
        End If
        If CommsMenuItem.Checked = False And Comm2MenuItem.Checked = False And Comm3MenuItem.Checked = False And Comm4MenuItem.Checked = False And Comm5MenuItem.Checked = False Then
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Reopens the port with fixed settings: a CR line ending, the given speed and 2000 ms read and
    ''' write timeouts.
    ''' </summary>
    Public Sub OpenMySerialPort(ByVal portname As String _
       , ByVal portspeed As Integer)

        ' An already open port is closed first, with RTS and DTR dropped and a 200 ms pause,
        ' before it is switched to the new name and speed.
        If COMPort.IsOpen Then

            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()
            Application.DoEvents()
            System.Threading.Thread.Sleep(200)
        End If

        COMPort.PortName = portname
        COMPort.BaudRate = portspeed
        ' If N81 is what you want, you don't need to specify this because it's the default.
        COMPort.WriteTimeout = 2000
        COMPort.ReadTimeout = 2000
        ' SerialInput's ReadLine returns once a carriage return arrives, so each device reply must
        ' end with CR.
        COMPort.NewLine = Chr(13)
        COMPort.Encoding = System.Text.Encoding.GetEncoding(28591)
        ' ANSI Latin 1 encoding. works well in most cases.
        Try
            ' A failed open only shows the exception text; the caller is not told, and IsOpen
            ' stays False.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If COMPort.IsOpen Then
            COMPort.RtsEnable = True
            ' false will disable flow control
            COMPort.DtrEnable = True
            'indicates that port has been opened
            COMPort.BreakState = True
            ' Holds a break condition on the line for a short time. At 19200 baud the value is
            ' 11000 / 19200 + 2, about 2.57, which becomes 3 ms when passed to Sleep.
            System.Threading.Thread.Sleep(11000 / COMPort.BaudRate + 2)
            COMPort.BreakState = False
        End If

    End Sub
    ''' <summary>
    ''' Close is called whether or not the port is open.
    ''' </summary>
    Public Sub CloseMySerialPort()
        If COMPort.IsOpen = True Then

        End If
        COMPort.Close()
    End Sub
    ''' <summary>
    ''' Runs on the port's own thread when bytes arrive, so it must not touch controls directly.
    ''' </summary>
    Private Sub SerialInput(ByVal sender As Object _
      , ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) _
      Handles COMPort.DataReceived
        Try
            ' ReadLine blocks until a CR or the 2000 ms read timeout; on timeout the partial data
            ' is dropped silently and nothing is queued.
            Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), New Object() {COMPort.ReadLine})
        Catch eX As TimeoutException
        End Try
    End Sub
    ''' <summary>
    ''' Zeroes slots 0 to 199 of test_result; the Save As loop relies on a zero to find the end of
    ''' the readings.
    ''' </summary>
    Private Sub clear_results()
        Dim loop_cnt As Integer

        For loop_cnt = 0 To 199
            test_result(loop_cnt) = 0
        Next
    End Sub

    ''' <summary>
    ''' Decodes one device reply. Character 1 is a header, characters 2 to 16 are time and date
    ''' fields, each shown as its character code, and characters 17 onward are voltage samples.
    ''' </summary>
    Sub ProcessSerialData(ByVal Buffer As String)
        Dim buffer_length As Integer
        Dim loop_cnt As Object
        buffer_length = Len(Buffer)
        ' Shorter replies are ignored, and waiting_download stays set, so Timer2 can still report
        ' a timeout.
        If buffer_length < 17 Then
            Exit Sub
        End If
        waiting_download = False
        COMPort.Encoding = System.Text.Encoding.GetEncoding(28591)
        header = Microsoft.VisualBasic.Left(Buffer, 1)

        ' Each field is one character taken as Left then Right and turned into its code with Asc;
        ' fields hold the code, not a digit. A byte of value 7 shows as 7, but the character "7"
        ' would show as 55.
        run_hundredminutes = Microsoft.VisualBasic.Left(Buffer, 2)
        run_hundredminutes = Microsoft.VisualBasic.Right(run_hundredminutes, 1)
        run_hundredminutes = Asc(run_hundredminutes)

        run_tensminutes = Microsoft.VisualBasic.Left(Buffer, 3)
        run_tensminutes = Microsoft.VisualBasic.Right(run_tensminutes, 1)
        run_tensminutes = Asc(run_tensminutes)

        run_minutes = Microsoft.VisualBasic.Left(Buffer, 4)
        run_minutes = Microsoft.VisualBasic.Right(run_minutes, 1)
        run_minutes = Asc(run_minutes)

        run_tenseconds = Microsoft.VisualBasic.Left(Buffer, 5)
        run_tenseconds = Microsoft.VisualBasic.Right(run_tenseconds, 1)
        run_tenseconds = Asc(run_tenseconds)

        run_seconds = Microsoft.VisualBasic.Left(Buffer, 6)
        run_seconds = Microsoft.VisualBasic.Right(run_seconds, 1)
        run_seconds = Asc(run_seconds)

        run_tens_date = Microsoft.VisualBasic.Left(Buffer, 7)
        run_tens_date = Microsoft.VisualBasic.Right(run_tens_date, 1)
        run_tens_date = Asc(run_tens_date)

        run_date = Microsoft.VisualBasic.Left(Buffer, 8)
        run_date = Microsoft.VisualBasic.Right(run_date, 1)
        run_date = Asc(run_date)

        run_tens_month = Microsoft.VisualBasic.Left(Buffer, 9)
        run_tens_month = Microsoft.VisualBasic.Right(run_tens_month, 1)
        run_tens_month = Asc(run_tens_month)

        run_month = Microsoft.VisualBasic.Left(Buffer, 10)
        run_month = Microsoft.VisualBasic.Right(run_month, 1)
        run_month = Asc(run_month)

        run_tens_year = Microsoft.VisualBasic.Left(Buffer, 11)
        run_tens_year = Microsoft.VisualBasic.Right(run_tens_year, 1)
        run_tens_year = Asc(run_tens_year)

        run_year = Microsoft.VisualBasic.Left(Buffer, 12)
        run_year = Microsoft.VisualBasic.Right(run_year, 1)
        run_year = Asc(run_year)

        testt_tens_hours = Microsoft.VisualBasic.Left(Buffer, 13)
        testt_tens_hours = Microsoft.VisualBasic.Right(testt_tens_hours, 1)
        testt_tens_hours = Asc(testt_tens_hours)

        testt_hours = Microsoft.VisualBasic.Left(Buffer, 14)
        testt_hours = Microsoft.VisualBasic.Right(testt_hours, 1)
        testt_hours = Asc(testt_hours)

        testt_tens_minutes = Microsoft.VisualBasic.Left(Buffer, 15)
        testt_tens_minutes = Microsoft.VisualBasic.Right(testt_tens_minutes, 1)
        testt_tens_minutes = Asc(testt_tens_minutes)

        testt_minutes = Microsoft.VisualBasic.Left(Buffer, 16)
        testt_minutes = Microsoft.VisualBasic.Right(testt_minutes, 1)
        testt_minutes = Asc(testt_minutes)

        ' The graph and stored readings are replaced, not added to, by each reply.
        Chart1.Series("Series").Points.Clear()
        Call clear_results()

        ' The sample at position 17 goes into test_result(0), the next into slot 1, and so on.
        loop_cnt = 17
        ' A 17-character reply has no samples, so a single zero point keeps the chart from being
        ' empty.
        If loop_cnt = buffer_length Then
            Chart1.Series("Series").Points.AddY(0)
        End If
        ' The loop stops before the last character of the reply, so samples run from position 17
        ' to one before the end.
        Do While loop_cnt < buffer_length

            start_voltage = Microsoft.VisualBasic.Left(Buffer, loop_cnt)
            start_voltage = Microsoft.VisualBasic.Right(start_voltage, 1)
            start_voltage = Asc(start_voltage)
            ' Each sample is its character code plus 127 before scaling. Worked example: code 100
            ' gives 227, then 227 * 0.0198 = 4.4946, / 3.9 = 1.1525, * 13.9 = 16.02, rounded to
            ' 16.0.
            start_voltage = start_voltage + 127
            voltage_calc = start_voltage * 0.0198 '(volts per point for 13.9V)
            voltage_calc = voltage_calc / 3.9 'how much voltage is across shunt
            voltage_calc = voltage_calc * 13.9 ' 13.9 = full range of test
            voltage_calc = System.Math.Round(voltage_calc, 1)
            test_result(loop_cnt - 17) = voltage_calc

			
            Chart1.Series("Series").Points.AddY(voltage_calc)

            loop_cnt = loop_cnt + 1
        Loop

		
        ' Label7 shows the last decoded sample. It keeps its earlier value when the reply had no
        ' samples.
        Label7.Text = voltage_calc

        ' TextBox5 gets the five run fields as "hms:ss" style text, and TextBox6 gets the date and
        ' the test time, both made by joining the character codes.
        TextBox5.Text = run_hundredminutes & run_tensminutes & run_minutes & ":" & run_tenseconds & run_seconds
        TextBox6.Text = run_tens_date & run_date & ":" & run_tens_month & run_month & ":" & run_tens_year & run_year & " " & testt_tens_hours & testt_hours & ":" & testt_tens_minutes & testt_minutes
        Label8.Text = testt_tens_hours & testt_hours & ":" & testt_tens_minutes & testt_minutes
        Call show_customer()

        MsgBox("Download Complete")

    End Sub

   

    ''' <summary>
    ''' Counts ticks only while a reply is awaited; after 500 ticks with no valid reply it stops
    ''' waiting and reports the failure once.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If waiting_download = True Then
            comms_wait = comms_wait + 1
            If comms_wait > 500 Then
                waiting_download = False
                MsgBox("No Communication with Battery Discharger", MsgBoxStyle.Critical)
            End If
        End If
    End Sub
    Private Sub AddCustomerDetailsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

   
    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Battery Capacity Checker V1.01 05/09/14")
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As System.EventArgs)

        ' Display content page.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)


    End Sub

    Private Sub IndexToolStripMenuItem_Click(sender As Object, e As System.EventArgs)

        ' Display index page.
        Help.ShowHelpIndex(Me, HelpProvider1.HelpNamespace)

    End Sub

    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As System.EventArgs)

        ' Display find page.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Find, "")

    End Sub

    ''' <summary>
    ''' Starts a blank result: empty detail boxes, zeroed readings and a chart of exactly 200 zero
    ''' points, since the points clear_graph added are cleared and added again.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim loop_cnt As Object
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        Call clear_graph()
        Call clear_results()
        Chart1.Series("Series").Points.Clear()
        For loop_cnt = 0 To 199
            Chart1.Series("Series").Points.AddY(0)
        Next
        Call show_customer()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs)

        ' Display content page.
        Help.ShowHelp(Me, HelpProvider2.HelpNamespace)

    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs)
        ' Display index page.
        Help.ShowHelpIndex(Me, HelpProvider2.HelpNamespace)
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs)
        ' Display find page.
        Help.ShowHelp(Me, HelpProvider2.HelpNamespace, HelpNavigator.Find, "")
    End Sub
    
End Class
