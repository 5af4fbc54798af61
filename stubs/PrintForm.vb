' Stand-in for the Visual Basic PowerPacks PrintForm, which is not on this machine: Print draws
' the form's client area as the form shows it, its controls included, and hands it on to
' System.Drawing.Printing by PrintAction: a preview dialog, the default printer, or an image file
' at PrintFileName.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks.Printing
    Public Class PrintForm
        Inherits Component

        Public Enum PrintOption
            FullWindow
            ClientAreaOnly
        End Enum

        Public Property DocumentName As String
        Public Property Form As Form
        Public Property PrintAction As PrintAction
        Public Property PrinterSettings As PrinterSettings
        Public Property PrintFileName As String

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub Print(printForm As Form, printFlags As PrintOption)
            Dim picture As New Bitmap(printForm.ClientSize.Width, printForm.ClientSize.Height)
            DrawWithControls(printForm, picture, Point.Empty)

            If PrintAction = PrintAction.PrintToFile Then
                Dim fileName As String = PrintFileName
                If String.IsNullOrEmpty(fileName) Then
                    fileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), DocumentName & ".png")
                End If
                picture.Save(fileName, Imaging.ImageFormat.Png)
                Exit Sub
            End If

            Dim document As New PrintDocument With {.DocumentName = DocumentName}
            If PrinterSettings IsNot Nothing Then document.PrinterSettings = PrinterSettings
            AddHandler document.PrintPage, Sub(sender, e) e.Graphics.DrawImage(picture, e.MarginBounds.Location)
            If PrintAction = PrintAction.PrintToPreview Then
                Using preview As New PrintPreviewDialog With {.Document = document}
                    preview.ShowDialog(printForm)
                End Using
            Else
                document.Print()
            End If
        End Sub

        ''' <summary>
        ''' Draws the control at the given place, then its visible controls at theirs, the lowest
        ''' first (Mono's DrawToBitmap draws one control alone).
        ''' </summary>
        Private Shared Sub DrawWithControls(control As Control, picture As Bitmap, at As Point)
            control.DrawToBitmap(picture, New Rectangle(at, control.Size))
            For i As Integer = control.Controls.Count - 1 To 0 Step -1
                Dim child As Control = control.Controls(i)
                If child.Visible Then DrawWithControls(child, picture, New Point(at.X + child.Left, at.Y + child.Top))
            Next
        End Sub
    End Class
End Namespace
