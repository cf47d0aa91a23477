Imports System.Reflection

''' <summary>
''' Scan, port choice and Retrieve Data, with the Battery Discharger stand-in behind a
''' pseudo-terminal linked at /dev/ttyUSB0.
''' </summary>
Public Class SerialTests
    Implements IDisposable

    ''' <summary>
    ''' socat links its pseudo-terminal here. After Scan, this path must appear as the text of one
    ''' of the port items.
    ''' </summary>
    Private Const device_port As String = "/dev/ttyUSB0"
    Private ReadOnly form As New Form1
    Private device As Process
    Private device_log As New Text.StringBuilder

    Public Sub New()
        Call answer(Sub() form.Show())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' unplug_device returns at once when no device was started or it has already ended.
        Call unplug_device()
        Call form.CloseMySerialPort()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Starts the stand-in with these arguments behind socat and waits for its port.
    ''' </summary>
    Private Sub plug_device(arguments As String)
        Dim stand_in As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Discharger.exe")
        device = New Process With {.StartInfo = New ProcessStartInfo("socat", "PTY,link=" & device_port & ",raw,echo=0 EXEC:""mono " & stand_in & " " & arguments & """") With {.UseShellExecute = False, .RedirectStandardError = True}}
        AddHandler device.ErrorDataReceived, Sub(sender, e)
                                                 SyncLock device_log
                                                     device_log.AppendLine(e.Data)
                                                 End SyncLock
                                             End Sub
        device.Start()
        device.BeginErrorReadLine()
        Dim deadline As Date = Now.AddSeconds(10)
        ' The link exists only once socat has made the pseudo-terminal. After 10 seconds the test
        ' goes on regardless.
        Do While Not IO.File.Exists(device_port) And Now < deadline
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Ends socat as a user's unplugging would, so that it removes the port's link.
    ''' </summary>
    Private Sub unplug_device()
        If device Is Nothing OrElse device.HasExited Then Exit Sub
        ' The kill command sends the default TERM signal, which socat can catch and handle before
        ' it exits.
        Process.Start("kill", device.Id.ToString()).WaitForExit()
        device.WaitForExit()
    End Sub

    Private Function device_received(seconds As Integer) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do
            SyncLock device_log
                If device_log.ToString().Contains("received PKPD") Then Return True
            End SyncLock
            System.Threading.Thread.Sleep(50)
        Loop While Now < deadline
        Return False
    End Function

    Private Function port_items() As ToolStripMenuItem()
        port_items = {form.CommsMenuItem, form.Comm2MenuItem, form.Comm3MenuItem, form.Comm4MenuItem, form.Comm5MenuItem}
    End Function

    Private Sub scan_and_choose_device()
        Call answer(Sub() form.Scanserialports.PerformClick())
        ' First throws if Scan did not list the device's path on any of the five items.
        port_items().First(Function(item) item.Text = device_port).PerformClick()
    End Sub

    Private Function retrieve(Optional wait_for As String = Nothing) As List(Of String)
        ' Retrieve's outcome arrives later through Form1's timer, so when a message is awaited,
        ' answer keeps pumping events for up to 20 seconds.
        retrieve = answer(Sub() form.RetrieveDataToolStripMenuItem.PerformClick(), wait_for, 20)
    End Function

    <Fact>
    Public Sub scan_lists_the_device_and_a_choice_checks_its_item_alone()
        Call plug_device("12345 150914 0230 12.6")
        Dim messages As List(Of String) = answer(Sub() form.Scanserialports.PerformClick())
        Assert.Equal({IO.Ports.SerialPort.GetPortNames().Length & " Serial Port(s) Found. Select relevant port from Configuration Menu"}, messages)
        Dim device_item As ToolStripMenuItem = port_items().First(Function(item) item.Text = device_port)
        Assert.True(device_item.Available)
        ' After Scan no port item is checked until one is clicked.
        Assert.DoesNotContain(port_items(), Function(item) item.Checked)
        device_item.PerformClick()
        Assert.Equal({device_item}, port_items().Where(Function(item) item.Checked))
        ' The choice is checked in the module's shared port_select, not only in the menu.
        Assert.Equal(device_port, port_select)
    End Sub

    <Fact>
    Public Sub retrieve_data_downloads_and_plots_the_record()
        Call plug_device("12345 150914 0230 12.6 12.0 11.5")
        Call scan_and_choose_device()
        ' Retrieve shows no message of its own when the request goes out. The outcome comes only
        ' once a reply is read or the wait ends.
        Assert.Empty(retrieve())
        Assert.True(device_received(5))
        ' Mono never raises DataReceived, so the test raises it as Windows does when bytes arrive.
        Dim port As IO.Ports.SerialPort = GetType(Form1).GetField("_COMPort", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        ' SerialDataReceivedEventArgs has no public constructor, so it is built by reflection with
        ' SerialData.Chars. OnDataReceived is the protected method that raises DataReceived on
        ' that port.
        Dim arguments As Object = Activator.CreateInstance(GetType(IO.Ports.SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {IO.Ports.SerialData.Chars}, Nothing)
        Dim raise As MethodInfo = GetType(IO.Ports.SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {arguments.GetType()}, Nothing)
        ' answer waits, for up to its default 10 seconds, until the Download Complete box has been
        ' answered.
        Assert.Equal({"Download Complete"}, answer(Sub() raise.Invoke(port, {arguments}), "Download Complete"))
        ' The five run-time digits given to plug_device show as three minute digits, a colon and
        ' two second digits.
        Assert.Equal("123:45", form.TextBox5.Text)
        Assert.Equal("15:09:14 02:30", form.TextBox6.Text)
        Assert.Equal({12.6, 12.0, 11.5}, chart_points(form))
    End Sub

    <Fact>
    Public Sub retrieve_data_refuses_without_a_port_a_reply_or_the_device()
        ' With a silent device, Retrieve meets three cases in turn: no chosen port, no reply, and
        ' a port that is gone.
        Call plug_device("silent")
        Call answer(Sub() form.Scanserialports.PerformClick())
        ' Scan alone chooses no port, so Retrieve refuses before sending anything, and the empty
        ' log confirms this.
        Assert.Equal({"There are no serial port selected"}, retrieve())
        Assert.False(device_received(1))

        Call scan_and_choose_device()
        ' Only the last message is compared, so any boxes shown before it don't fail the test.
        Assert.Equal("No Communication with Battery Discharger", retrieve("No Communication with Battery Discharger").Last())
        Assert.True(device_received(1))

        Call unplug_device()
        ' Once the device is gone, Retrieve also hides and unchecks every port item.
        Assert.Equal("Please ensure Battery Discharger is still connected", retrieve().Last())
        Assert.DoesNotContain(port_items(), Function(item) item.Available Or item.Checked)
    End Sub
End Class
