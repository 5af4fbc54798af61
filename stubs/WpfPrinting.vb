' Stand-in for WPF printing (PresentationFramework, ReachFramework, System.Printing), which Mono
' does not have. A printer and a renderer are not rebuilt: the dialog answers as a user who
' pressed Print on an A4 portrait page, the grid keeps what it is given, an XPS package gets the
' grid's pictures as parts, and the print queue takes the job and prints nothing.
Imports System.Drawing.Imaging
Imports System.IO.Packaging

Namespace System.Windows
    Public Structure Thickness
        Public Property Left As Double
        Public Property Top As Double
        Public Property Right As Double
        Public Property Bottom As Double

        Public Sub New(left As Double, top As Double, right As Double, bottom As Double)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure

    Public Structure GridLength
        Public ReadOnly Property Value As Double

        Public Sub New(value As Double)
            Me.Value = value
        End Sub
    End Structure

    Public Enum HorizontalAlignment
        Left
        Center
        Right
        Stretch
    End Enum

    Public Enum VerticalAlignment
        Top
        Center
        Bottom
        Stretch
    End Enum

    ''' <summary>
    ''' Width and Height default to 0 and the alignments to Left and Top here, where WPF defaults to
    ''' NaN and Stretch.
    ''' </summary>
    Public Class FrameworkElement
        Public Property Width As Double
        Public Property Height As Double
        Public Property Margin As Thickness
        Public Property HorizontalAlignment As HorizontalAlignment
        Public Property VerticalAlignment As VerticalAlignment
        Friend Row As Integer
        Friend Column As Integer
    End Class
End Namespace

Namespace System.Windows.Controls
    Public Class ColumnDefinition
        Public Property Width As GridLength
    End Class

    Public Class RowDefinition
        Public Property Height As GridLength
    End Class

    Public Class Image
        Inherits FrameworkElement
        Public Property Source As System.Windows.Media.ImageSource
    End Class

    Public Class Grid
        Inherits FrameworkElement
        Public ReadOnly Property RowDefinitions As New List(Of RowDefinition)
        Public ReadOnly Property ColumnDefinitions As New List(Of ColumnDefinition)
        Public ReadOnly Property Children As New List(Of FrameworkElement)

        Public Shared Sub SetRow(element As FrameworkElement, value As Integer)
            element.Row = value
        End Sub

        Public Shared Sub SetColumn(element As FrameworkElement, value As Integer)
            element.Column = value
        End Sub
    End Class

    Public Class PrintDialog
        Public ReadOnly Property PrintTicket As New System.Printing.PrintTicket
        ''' <summary>
        ''' The queue always has this fixed name, whatever printers exist; WPF's dialog gives the
        ''' chosen or default printer's queue.
        ''' </summary>
        Public ReadOnly Property PrintQueue As System.Printing.PrintQueue = New System.Printing.LocalPrintServer().GetPrintQueue("DCP2 stand-in printer")

        ''' <summary>Answers as a user who pressed Print.</summary>
        Public Function ShowDialog() As Boolean?
            Return True
        End Function
    End Class
End Namespace

Namespace System.Windows.Documents
    Public Class FixedDocumentSequence
    End Class
End Namespace

Namespace System.Printing
    Public Enum PageOrientation
        Unknown
        Landscape
        Portrait
        ReverseLandscape
        ReversePortrait
    End Enum

    Public Class PageMediaSize
        Public ReadOnly Property Width As Double?
        Public ReadOnly Property Height As Double?

        Public Sub New(width As Double, height As Double)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class

    ''' <summary>An A4 portrait page in 1/96 inch.</summary>
    Public Class PrintTicket
        Public Property PageMediaSize As New PageMediaSize(793.7, 1122.5)
        Public Property PageOrientation As PageOrientation? = System.Printing.PageOrientation.Portrait
    End Class

    Public Class PrintQueue
        Public ReadOnly Property FullName As String

        Friend Sub New(name As String)
            FullName = name
        End Sub

        ''' <summary>
        ''' Commit does nothing here; in System.Printing it sends changed queue settings to the
        ''' print server.
        ''' </summary>
        Public Sub Commit()
        End Sub

        Public Shared Function CreateXpsDocumentWriter(printQueue As PrintQueue) As System.Windows.Xps.XpsDocumentWriter
            Return New System.Windows.Xps.XpsDocumentWriter(Nothing)
        End Function
    End Class

    Public Class LocalPrintServer
        Public Function GetPrintQueue(printQueueName As String) As PrintQueue
            Return New PrintQueue(printQueueName)
        End Function
    End Class
End Namespace

Namespace System.Windows.Xps
    Public Class XpsDocumentWriter
        Private ReadOnly target As Packaging.XpsDocument

        Friend Sub New(document As Packaging.XpsDocument)
            target = document
        End Sub

        ''' <summary>Keeps the grid's pictures as PNG parts of the package, in grid order.</summary>
        Public Sub Write(visual As FrameworkElement, printTicket As System.Printing.PrintTicket)
            ' Only a Grid whose children are all Image elements holding a BitmapSource is taken;
            ' any other visual fails a cast, while WPF writes any visual.
            Dim grid = CType(visual, Controls.Grid)
            For Each child As Controls.Image In grid.Children
                Dim uri As New Uri(String.Format("/Documents/1/Resources/Images/{0}_{1}_{2}.png", grid.Children.IndexOf(child), child.Row, child.Column), UriKind.Relative)
                Dim part = target.Package.CreatePart(uri, "image/png")
                Using stream = part.GetStream()
                    CType(child.Source, Media.Imaging.BitmapSource).Picture.Save(stream, ImageFormat.Png)
                End Using
            Next
        End Sub

        ''' <summary>The print queue takes the job and prints nothing.</summary>
        Public Sub Write(documentSequence As Documents.FixedDocumentSequence, printTicket As System.Printing.PrintTicket)
        End Sub
    End Class
End Namespace

Namespace System.Windows.Xps.Packaging
    Public Class XpsDocument
        Friend ReadOnly Package As Package
        ''' <summary>A package opened here from its path is closed here too.</summary>
        Private ReadOnly ownsPackage As Boolean

        Public Sub New(package As Package)
            Me.Package = package
        End Sub

        Public Sub New(path As String, packageAccess As FileAccess)
            Package = Package.Open(path, FileMode.Open, packageAccess)
            ownsPackage = True
        End Sub

        Public Shared Function CreateXpsDocumentWriter(xpsDocument As XpsDocument) As XpsDocumentWriter
            Return New XpsDocumentWriter(xpsDocument)
        End Function

        Public Function GetFixedDocumentSequence() As Documents.FixedDocumentSequence
            Return New Documents.FixedDocumentSequence()
        End Function

        Public Sub Close()
            If ownsPackage Then Package.Close()
        End Sub
    End Class
End Namespace
