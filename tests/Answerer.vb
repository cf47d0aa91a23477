Imports System.Reflection

' The program's forms and boxes share one screen, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the program's modal boxes as a user would while a test clicks its menu items: each
''' message box with OK, and each file or print dialog with its Open, Save or OK button; and reads
''' Form1's chart.
''' </summary>
Module Answerer
    Private messages As List(Of String)

    ''' <summary>
    ''' The Y values that Form1's chart plots, in order.
    ''' </summary>
    Public Function chart_points(form As Form1) As Double()
        chart_points = form.Chart1.Series("Series").Points.Select(Function(point) point.YValues(0)).ToArray()
    End Function

    ''' <summary>
    ''' Runs the action, then waits up to the given seconds for the message wait_for. Returns the
    ''' texts of the message boxes answered meanwhile, in order.
    ''' </summary>
    Public Function answer(action As Action, Optional wait_for As String = Nothing, Optional seconds As Integer = 10) As List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf answer_boxes
        messages = New List(Of String)
        timer.Start()
        Call action()
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do While wait_for IsNot Nothing AndAlso Not messages.Contains(wait_for) AndAlso Now < deadline
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
        timer.Dispose()
        answer = messages
    End Function

    Private Sub answer_boxes(sender As Object, e As EventArgs)
        ' Closing a box changes OpenForms, so the list is copied first.
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name = "MessageBoxForm" Then
                messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                box.Close()
            ElseIf box.GetType().Name = "DialogForm" Then
                Call click_button(box)
            End If
        Next
    End Sub

    Private Sub click_button(parent As Control)
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso {"Open", "Save", "OK"}.Contains(child.Text.Replace("&", "")) Then
                CType(child, Button).PerformClick()
                Exit Sub
            End If
            Call click_button(child)
        Next
    End Sub
End Module
