''' <summary>
''' File > Open and File > Save As, through the real dialogs, on files in a temporary folder.
''' </summary>
Public Class FileTests
    Implements IDisposable

    Private ReadOnly form As New Form1
    ''' <summary>
    ''' Each test gets its own randomly named folder under the temporary path, so files never pass
    ''' between tests. Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private ReadOnly details() As String = {"R1", "Main Dealer", "AGM", "100Ah", "123:45", "15:09:14 02:30"}

    Public Sub New()
        ' The form is shown through answer, so the port-count message that Form1 shows on start is
        ' closed and the constructor is not blocked.
        Call answer(Sub() form.Show())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        IO.Directory.Delete(folder, True)
    End Sub

    Private Function write_file(name As String, ParamArray lines() As String) As String
        write_file = IO.Path.Combine(folder, name)
        IO.File.WriteAllLines(write_file, lines)
    End Function

    Private Function open_file(file_name As String) As List(Of String)
        ' Presetting FileName gives the dialog this file when answer presses its Open button. The
        ' returned list holds whatever messages Open showed.
        form.OpenFileDialog1.FileName = file_name
        open_file = answer(Sub() form.OpenToolStripMenuItem.PerformClick())
    End Function

    Private Function shown() As String()
        shown = {form.TextBox1.Text, form.TextBox2.Text, form.TextBox3.Text, form.TextBox4.Text, form.TextBox5.Text, form.TextBox6.Text}
    End Function

    <Fact>
    Public Sub open_plots_a_results_file_and_refuses_any_other()
        ' A file that ends early is refused and closed, so the next one opens.
        Assert.Equal({"File Selected is not valid Battery Discharger results"}, open_file(write_file("short.csv", "PKPD", "R1", "Main Dealer")))
        ' The first voltage is padded with spaces, and the test still expects 12.6 on the chart.
        Assert.Empty(open_file(write_file("good.csv", {"PKPD"}.Concat(details).Concat({" 12.6 ", "12.4", "11.9"}).ToArray())))
        Assert.Equal(details, shown())
        Assert.Equal({12.6, 12.4, 11.9}, chart_points(form))

        ' A first line other than PKPD is refused even with valid details after it. The refusal
        ' also empties the six boxes filled by the good file before.
        Assert.Equal({"File Selected is not valid Battery Discharger results"}, open_file(write_file("other.csv", {"PKPX"}.Concat(details).ToArray())))
        Assert.Equal({"", "", "", "", "", ""}, shown())
    End Sub

    <Fact>
    Public Sub save_as_refuses_without_results_or_details_and_writes_what_open_reads()
        Dim saved As String = IO.Path.Combine(folder, "saved.csv")
        form.SaveFileDialog1.FileName = saved
        Assert.Equal({"There are no results to save"}, answer(Sub() form.SaveAsToolStripMenuItem.PerformClick()))
        Call open_file(write_file("good.csv", {"PKPD"}.Concat(details).Concat({"12.6", "12.4", "11.9"}).ToArray()))
        ' Emptying one detail box is enough for Save As to refuse, and no file is written.
        form.TextBox3.Text = ""
        Assert.Equal({"Please Enter Reference etc before Saving results"}, answer(Sub() form.SaveAsToolStripMenuItem.PerformClick()))
        Assert.False(IO.File.Exists(saved))

        form.TextBox3.Text = details(2)
        ' FileName is set again so that the dialog offers the same path for the Save As that
        ' should succeed.
        form.SaveFileDialog1.FileName = saved
        Assert.Empty(answer(Sub() form.SaveAsToolStripMenuItem.PerformClick()))
        ' Save As writes each voltage with a space on each side. Reopening that file then gives
        ' back the plain numbers.
        Assert.Equal({"PKPD"}.Concat(details).Concat({" 12.6 ", " 12.4 ", " 11.9 "}), IO.File.ReadAllLines(saved))
        ' New empties the form first, so the details and points checked next can only come from
        ' reopening the saved file.
        Call form.NewToolStripMenuItem.PerformClick()
        Call open_file(saved)
        Assert.Equal(details, shown())
        Assert.Equal({12.6, 12.4, 11.9}, chart_points(form))
    End Sub
End Class
