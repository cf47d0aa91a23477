''' <summary>
''' Start, New, About and Print, through Form1's menu items.
''' </summary>
Public Class FormTests
    Implements IDisposable

    Private ReadOnly form As New Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        Call form.CloseMySerialPort()
        form.Dispose()
    End Sub

    <Fact>
    Public Sub start_sizes_the_window_and_shows_200_zero_points()
        ' The port count is taken before the form starts, to match the number in the start
        ' message.
        Dim ports As Integer = IO.Ports.SerialPort.GetPortNames().Length
        Dim messages As List(Of String) = answer(Sub() form.Show())
        Assert.Equal(Enumerable.Repeat(0.0, 200), chart_points(form))
        Assert.True(form.PictureBox1.Visible And form.TextBox1.Visible)
        ' The window must end up at least 100 pixels high and wider than it is tall.
        Assert.InRange(form.Height, 100, form.Width - 1)
        Assert.Equal({ports & " Serial Port(s) Found. Select relevant port from Configuration Menu"}, messages)
    End Sub

    <Fact>
    Public Sub new_empties_the_fields_and_the_chart()
        Call answer(Sub() form.Show())
        ' A record is passed straight to ProcessSerialData. Its fifteen Chr(1) digits give the run
        ' time 111:11 asserted below.
        Call answer(Sub() form.ProcessSerialData("P" & StrDup(15, Chr(1)) & "dd" & "E"))
        form.TextBox1.Text = "Ref"
        Assert.Equal("111:11", form.TextBox5.Text)
        form.NewToolStripMenuItem.PerformClick()
        Assert.Equal("", form.TextBox1.Text & form.TextBox5.Text & form.TextBox6.Text)
        Assert.Equal(Enumerable.Repeat(0.0, 200), chart_points(form))
    End Sub

    <Fact>
    Public Sub print_puts_a_page_on_the_chosen_printer()
        ' The test looks for a new PDF in a PDF folder under HOME. Files already there are counted
        ' first, so only a new one passes.
        Dim folder As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim before As Integer = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf").Length, 0)
        Call answer(Sub() form.Show())
        Call answer(Sub() form.PrintToolStripMenuItem.PerformClick())
        ' Printing finishes outside the program, so the test polls for up to 30 seconds for the
        ' new file.
        Dim deadline As Date = Now.AddSeconds(30)
        Do While Now < deadline AndAlso Not (IO.Directory.Exists(folder) AndAlso IO.Directory.GetFiles(folder, "*.pdf").Length > before)
            System.Threading.Thread.Sleep(200)
        Loop
        Assert.True(IO.Directory.GetFiles(folder, "*.pdf").Length > before)
    End Sub

    <Fact>
    Public Sub about_shows_the_version()
        Call answer(Sub() form.Show())
        Assert.Equal({"Battery Capacity Checker V1.01 05/09/14"}, answer(Sub() form.AboutToolStripMenuItem.PerformClick()))
    End Sub
End Class
