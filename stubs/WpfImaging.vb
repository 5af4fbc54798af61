' Stand-in for WPF imaging (PresentationCore), which Mono does not have: BitmapImage decodes and
' scales, the encoders write their format and DataObject reaches the clipboard, all by handing on
' to System.Drawing and Windows Forms.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace System.Windows.Media
    Public MustInherit Class ImageSource
    End Class
End Namespace

Namespace System.Windows.Media.Imaging

    Public Class BitmapSource
        Inherits System.Windows.Media.ImageSource
        ''' <summary>The decoded picture.</summary>
        Friend Picture As Bitmap
    End Class

    Public Class BitmapImage
        Inherits BitmapSource
        Public Property UriSource As Uri
        Public Property StreamSource As Stream
        Public Property DecodePixelWidth As Integer
        Public Property DecodePixelHeight As Integer

        ''' <summary>
        ''' BeginInit does nothing here. In WPF it must come before EndInit.
        ''' </summary>
        Public Sub BeginInit()
        End Sub

        ''' <summary>
        ''' Decodes UriSource or StreamSource; a single decode size keeps the aspect ratio.
        ''' </summary>
        Public Sub EndInit()
            Dim source As Image
            If UriSource IsNot Nothing Then
                source = Image.FromStream(New MemoryStream(File.ReadAllBytes(UriSource.LocalPath)))
            Else
                source = Image.FromStream(StreamSource)
            End If
            Dim width As Integer = DecodePixelWidth
            Dim height As Integer = DecodePixelHeight
            If width = 0 AndAlso height = 0 Then
                width = source.Width
                height = source.Height
            ElseIf height = 0 Then
                height = Math.Max(1, CInt(source.Height * width / source.Width))
            ElseIf width = 0 Then
                width = Math.Max(1, CInt(source.Width * height / source.Height))
            End If
            Picture = New Bitmap(source, width, height)
            source.Dispose()
        End Sub
    End Class

    Public Class BitmapFrame
        Inherits BitmapSource

        Public Shared Function Create(source As BitmapSource) As BitmapFrame
            Return New BitmapFrame With {.Picture = source.Picture}
        End Function
    End Class

    Public NotInheritable Class BitmapSizeOptions
        Public Shared Function FromEmptyOptions() As BitmapSizeOptions
            Return New BitmapSizeOptions()
        End Function
    End Class

    Public MustInherit Class BitmapEncoder
        Public ReadOnly Property Frames As New List(Of BitmapFrame)

        Friend MustOverride ReadOnly Property Format As ImageFormat

        ''' <summary>Writes the first frame in the encoder's format.</summary>
        Public Sub Save(stream As Stream)
            ' Frames after the first are dropped, whereas WPF's GIF and TIFF encoders write every
            ' frame.
            Frames(0).Picture.Save(stream, Format)
        End Sub
    End Class

    Public NotInheritable Class BmpBitmapEncoder
        Inherits BitmapEncoder
        Friend Overrides ReadOnly Property Format As ImageFormat = ImageFormat.Bmp
    End Class

    Public NotInheritable Class GifBitmapEncoder
        Inherits BitmapEncoder
        Friend Overrides ReadOnly Property Format As ImageFormat = ImageFormat.Gif
    End Class

    Public NotInheritable Class JpegBitmapEncoder
        Inherits BitmapEncoder
        Friend Overrides ReadOnly Property Format As ImageFormat = ImageFormat.Jpeg
    End Class

    Public NotInheritable Class PngBitmapEncoder
        Inherits BitmapEncoder
        Friend Overrides ReadOnly Property Format As ImageFormat = ImageFormat.Png
    End Class

    Public NotInheritable Class TiffBitmapEncoder
        Inherits BitmapEncoder
        Friend Overrides ReadOnly Property Format As ImageFormat = ImageFormat.Tiff
    End Class
End Namespace

Namespace System.Windows.Interop
    Public NotInheritable Class Imaging
        Public Shared Function CreateBitmapSourceFromHBitmap(bitmap As IntPtr, palette As IntPtr, sourceRect As System.Windows.Int32Rect,
                                                             sizeOptions As System.Windows.Media.Imaging.BitmapSizeOptions) As System.Windows.Media.Imaging.BitmapSource
            ' The palette, sourceRect and sizeOptions arguments are ignored and the whole bitmap
            ' is taken, where WPF crops to sourceRect.
            Return New System.Windows.Media.Imaging.BitmapSource With {.Picture = Image.FromHbitmap(bitmap)}
        End Function
    End Class
End Namespace

Namespace System.Windows
    ''' <summary>A Windows Forms data object that also takes a WPF picture.</summary>
    Public Class DataObject
        Inherits System.Windows.Forms.DataObject

        Public Overloads Sub SetImage(image As System.Windows.Media.Imaging.BitmapSource)
            MyBase.SetImage(image.Picture)
        End Sub
    End Class
End Namespace
