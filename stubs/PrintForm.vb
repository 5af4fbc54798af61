' Stand-in for the Visual Basic PowerPacks PrintForm, which is not on this machine: Print draws
' the form's client area and hands it on to System.Drawing.Printing by PrintAction: a preview
' dialog, the default printer, or an image file at PrintFileName.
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
            printForm.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))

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
    End Class
End Namespace
