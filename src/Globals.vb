''' <summary>
''' State shared by Form1's handlers: the serial ports found and chosen, the download's progress,
''' the fields of the last record and its voltages.
''' </summary>
Module Globals
    ' Serial ports found by the last Scan, and the port chosen from the Configuration menu.
    Public comm_ports As Integer
    Public port_select As String
    Public port_text As String
    ' Set while Retrieve sends P K P D, and while Timer2 waits for the reply.
    Public sending_comms As Boolean
    Public waiting_download As Boolean
    Public comms_wait As Integer
    Public comms_cnt As Integer
    ' One voltage per sample, from index 0. The entry after the last sample stays 0, so Save As
    ' stops there.
    Public test_result(200) As Double
    ' Fields of the record line: each holds one character first and its Asc code after.
    Public header As String
    Public run_hundredminutes, run_tensminutes, run_minutes, run_tenseconds, run_seconds As Object
    Public run_tens_date, run_date, run_tens_month, run_month, run_tens_year, run_year As Object
    Public testt_tens_hours, testt_hours, testt_tens_minutes, testt_minutes As Object
    Public start_voltage As Object
    Public voltage_calc As Double
End Module
