Imports System.Drawing.Imaging
Imports System.Text

Namespace Global.Util_Exif

    ''' <summary>
    ''' Exif タグ番号（PropertyItem.Id）
    ''' </summary>
    Public Enum PropertyTagId As Integer
        ''' <summary>
        ''' The values are the standard Exif/TIFF tag numbers, so Item can pass them to
        ''' PropertyIdList and GetPropertyItem as they are.
        ''' </summary>
        ImageWidth = &H100
        ImageHeight = &H101
        EquipMake = &H10F
        EquipModel = &H110
        Orientation = &H112
        ExifExposureTime = &H829A
        ExifFNumber = &H829D
        ExifExposure = &H8822
        ExifISOSpeed = &H8827
        ExifDTOrig = &H9003
        ExifExposureBias = &H9204
        ExifFlash = &H9209
        ExifFocalLength = &H920A
        ExifPixXDim = &HA002
        ExifPixYDim = &HA003
        ExifFocalLengthIn35mmFilm = &HA405
    End Enum

    ''' <summary>
    ''' 画像の PropertyItem から Exif の値を取り出す
    ''' </summary>
    Public Class ExifReader
        ''' <summary>
        ''' The reader only reads this bitmap and never disposes it, so the caller must keep it
        ''' alive while values are read.
        ''' </summary>
        Private ReadOnly myBitmap As Bitmap

        Public Sub New(ByVal prm_Bitmap As Bitmap)
            myBitmap = prm_Bitmap
        End Sub

        ''' <summary>
        ''' タグが無ければ Nothing。ASCII は文字列、SHORT/LONG は整数、RATIONAL は "分子/分母" の文字列
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal prm_Tag As PropertyTagId) As Object
            Get
                ' GetPropertyItem throws for an id the image does not have, so presence is checked
                ' first and an absent tag gives Nothing.
                If Array.IndexOf(myBitmap.PropertyIdList, CInt(prm_Tag)) < 0 Then Return Nothing
                Dim pi As PropertyItem = myBitmap.GetPropertyItem(prm_Tag)
                ' pi.Type is the TIFF field type: 2 ASCII, 3 SHORT, 4 LONG, 5 RATIONAL, 9 SLONG,
                ' 10 SRATIONAL. Only the first value of a multi-value tag is read.
                Select Case pi.Type
                    Case 2
                        ' Trim removes the NUL terminator that ASCII tags carry.
                        Return Encoding.ASCII.GetString(pi.Value).Trim(Chr(0))
                    Case 3
                        Return CInt(BitConverter.ToUInt16(pi.Value, 0))
                    Case 4
                        ' An unsigned LONG can exceed Integer's range, so it is returned as Long.
                        Return CLng(BitConverter.ToUInt32(pi.Value, 0))
                    Case 9
                        Return BitConverter.ToInt32(pi.Value, 0)
                    Case 5
                        ' An exposure time stored as 1 and 250 gives "1/250". Nothing is divided,
                        ' so a zero denominator gives "n/0" without an error.
                        Return BitConverter.ToUInt32(pi.Value, 0).ToString() & "/" & BitConverter.ToUInt32(pi.Value, 4).ToString()
                    Case 10
                        Return BitConverter.ToInt32(pi.Value, 0).ToString() & "/" & BitConverter.ToInt32(pi.Value, 4).ToString()
                    Case Else
                        ' Other types, such as BYTE or UNDEFINED, come back as the raw byte array.
                        Return pi.Value
                End Select
            End Get
        End Property
    End Class

End Namespace
