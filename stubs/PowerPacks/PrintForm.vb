' Stand-in for PrintForm of Microsoft.VisualBasic.PowerPacks, which is not to be had here. Only
' the members that Form1 uses. Print draws the form's client area into a bitmap and prints it
' through a PrintDocument on PrinterSettings.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Public Enum PrintOption
            CompatibleModeClientAreaOnly
        End Enum

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings
        Public Property PrintFileName As String

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub Print()
            Call Print(Form, PrintOption.CompatibleModeClientAreaOnly)
        End Sub

        Public Sub Print(print_form As Form, print_option As PrintOption)
            Dim client As Size = print_form.ClientSize
            Using image As New Bitmap(client.Width, client.Height)
                Call draw_control(print_form, image, Point.Empty)
                Using document As New PrintDocument
                    document.DocumentName = DocumentName
                    If PrinterSettings IsNot Nothing Then document.PrinterSettings = PrinterSettings
                    document.PrinterSettings.PrintToFile = (PrintAction = PrintAction.PrintToFile)
                    If PrintFileName IsNot Nothing Then document.PrinterSettings.PrintFileName = PrintFileName
                    ' The page is laid out as the printer's default page, landscape where Form1 set it.
                    document.DefaultPageSettings.Landscape = document.PrinterSettings.DefaultPageSettings.Landscape
                    document.PrintController = New StandardPrintController
                    AddHandler document.PrintPage, Sub(sender, e)
                                                       ' Fitted inside the margins, keeping its shape.
                                                       Dim bounds As Rectangle = e.MarginBounds
                                                       Dim ratio As Double = Math.Min(bounds.Width / image.Width, bounds.Height / image.Height)
                                                       e.Graphics.DrawImage(image, bounds.Left, bounds.Top, CInt(image.Width * ratio), CInt(image.Height * ratio))
                                                   End Sub
                    document.Print()
                End Using
            End Using
        End Sub

        ' Draws the control and then its children, back to front, each at its place in the image.
        Private Shared Sub draw_control(control As Control, image As Bitmap, offset As Point)
            If Not (TypeOf control Is Form) Then
                control.DrawToBitmap(image, New Rectangle(offset, control.Size))
            Else
                Using g As Graphics = Graphics.FromImage(image)
                    g.Clear(control.BackColor)
                End Using
            End If
            For index As Integer = control.Controls.Count - 1 To 0 Step -1
                Dim child As Control = control.Controls(index)
                If child.Visible Then Call draw_control(child, image, New Point(offset.X + child.Left, offset.Y + child.Top))
            Next
        End Sub
    End Class

End Namespace
