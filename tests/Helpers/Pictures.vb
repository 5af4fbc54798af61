Imports System.Drawing.Imaging
Imports System.Text

''' <summary>
''' Makes picture files for the tests: a JPEG with an Exif block written here (APP1, TIFF layout),
''' since the picture library saves none.
''' </summary>
Friend Module Pictures
    ''' <summary>
    ''' One directory entry: Id is the tag number, Type the TIFF field type, Count the number of
    ''' values of that type, and Data the values' bytes exactly as they go into the file.
    ''' </summary>
    Friend Class Tag
        Public Id As Integer, Type As Integer, Count As Integer, Data As Byte()
    End Class

    Public Function Ascii(id As Integer, text As String) As Tag
        ' Count includes the closing NUL, so Ascii(1, "N") gives Count 2 and two bytes, which fit
        ' in the entry itself, while a ten-letter text needs eleven bytes and goes to the IFD's
        ' data area.
        Return New Tag With {.Id = id, .Type = 2, .Count = text.Length + 1, .Data = Encoding.ASCII.GetBytes(text & ChrW(0))}
    End Function

    Public Function [Short](id As Integer, value As Integer) As Tag
        ' BitConverter writes in the machine's byte order, which matches the little-endian order
        ' declared in the TIFF header on a little-endian machine.
        Return New Tag With {.Id = id, .Type = 3, .Count = 1, .Data = BitConverter.GetBytes(CUShort(value))}
    End Function

    ''' <summary>RATIONAL values as numerator, denominator pairs; SRATIONAL when signed.</summary>
    Public Function Rational(id As Integer, ParamArray pairs As Integer()) As Tag
        ' Count is the number of pairs, not of integers. One negative value makes the whole tag
        ' signed: Rational(&H9204, -2, 3) gives type 10, Count 1 and eight bytes.
        Return New Tag With {.Id = id, .Type = If(pairs.Any(Function(v) v < 0), 10, 5), .Count = pairs.Length \ 2,
                             .Data = pairs.SelectMany(Function(v) BitConverter.GetBytes(v)).ToArray()}
    End Function

    ''' <summary>A camera picture: Exif date 2015:08:23 14:05:09, maker, ISO 200, 1/125, F2.8, 50 mm.</summary>
    Public Function CameraTags(Optional orientation As Integer = 1) As List(Of Tag)
        ' WriteJpeg puts ids below &H8000 into IFD0 and the rest into the Exif IFD, so the first
        ' three tags land in IFD0 and the others in the Exif IFD.
        Return New List(Of Tag) From {
            Ascii(&H10F, "DCP Camera"), Ascii(&H110, "Model 7"), [Short](&H112, orientation),
            Rational(&H829A, 10, 1250), Rational(&H829D, 28, 10), [Short](&H8822, 1), [Short](&H8827, 200),
            New Tag With {.Id = &H9000, .Type = 7, .Count = 4, .Data = Encoding.ASCII.GetBytes("0230")},
            Ascii(&H9003, "2015:08:23 14:05:09"), Rational(&H9204, -2, 3), [Short](&H9209, 25),
            Rational(&H920A, 50, 1), [Short](&HA405, 75)}
    End Function

    ''' <summary>GPS tags: N 35° 40' 30", E 139° 45' 15" unless given.</summary>
    Public Function GpsTags(Optional latRef As String = "N", Optional lonRef As String = "E") As List(Of Tag)
        ' Each position is three pairs with a denominator of 1, so Count 3 and 24 bytes, stored in
        ' the GPS IFD's data area.
        Return New List(Of Tag) From {Ascii(1, latRef), Rational(2, 35, 1, 40, 1, 30, 1), Ascii(3, lonRef), Rational(4, 139, 1, 45, 1, 15, 1)}
    End Function

    ''' <summary>A JPEG, plain (an orange block on blue) or of random pixels, which compress badly.</summary>
    Public Sub WriteJpeg(fileName As String, width As Integer, height As Integer, Optional tags As List(Of Tag) = Nothing, Optional gps As List(Of Tag) = Nothing, Optional noise As Boolean = False)
        Dim jpeg As Byte()
        Using bmp As New Bitmap(width, height), g = Graphics.FromImage(bmp), ms As New MemoryStream()
            g.Clear(Color.SteelBlue)
            g.FillRectangle(Brushes.Orange, 0, 0, width \ 2, height \ 3)
            If noise Then
                ' Seeding with the width gives the same pixels for the same size on every run. The
                ' loop repaints every pixel, so the blue and orange pattern does not survive.
                Dim random As New Random(width)
                For y As Integer = 0 To height - 1
                    For x As Integer = 0 To width - 1
                        bmp.SetPixel(x, y, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)))
                    Next
                Next
            End If
            bmp.Save(ms, ImageFormat.Jpeg)
            jpeg = ms.ToArray()
        End Using
        ' Without tags, the encoder's file is written as it is, with no Exif block.
        If tags Is Nothing Then
            File.WriteAllBytes(fileName, jpeg)
            Exit Sub
        End If
        Dim ifd0 = tags.Where(Function(t) t.Id < &H8000).ToList()
        Dim exif = tags.Where(Function(t) t.Id >= &H8000).ToList()
        ' The header declares little-endian order ("II", then 42) and puts IFD0 at offset 8, right
        ' after it. All offsets are counted from here, not from the start of the file.
        Dim tiff As New List(Of Byte)(New Byte() {&H49, &H49, 42, 0, 8, 0, 0, 0})
        ' IFD0 points at the Exif IFD (and the GPS IFD), which follow it.
        Dim pointers As New List(Of Tag) From {New Tag With {.Id = &H8769, .Type = 4, .Count = 1, .Data = New Byte(3) {}}}
        If gps IsNot Nothing Then pointers.Add(New Tag With {.Id = &H8825, .Type = 4, .Count = 1, .Data = New Byte(3) {}})
        ' The pointer entries are sorted in with IFD0's own tags by id. Their value fields stay
        ' zero until Patch fills them.
        Dim exifAt As Integer = WriteIfd(tiff, ifd0.Concat(pointers).ToList())
        ' Each IFD is appended after the previous one and its data, then its start is written into
        ' IFD0's pointer entry. With no GPS, IFD0 at 8 has four entries, so its data starts at
        ' 8+2+48+4=62. The two texts take 12 and 8 bytes after padding, so the Exif IFD starts at
        ' 82.
        Patch(tiff, exifAt, pointers(0), WriteIfd(tiff, exif))
        If gps IsNot Nothing Then Patch(tiff, exifAt, pointers(1), WriteIfd(tiff, gps))
        ' The APP1 payload is the six-byte Exif identifier followed by the TIFF block.
        Dim app1 As New List(Of Byte)(Encoding.ASCII.GetBytes("Exif" & ChrW(0) & ChrW(0)))
        app1.AddRange(tiff)
        Using fs As New FileStream(fileName, FileMode.Create)
            ' The first two bytes are the JPEG start marker. APP1 goes right after it, ahead of
            ' every segment the encoder wrote.
            fs.Write(jpeg, 0, 2)
            fs.WriteByte(&HFF) : fs.WriteByte(&HE1)
            ' The length is big-endian and counts its own two bytes but not the FF E1 marker. A
            ' payload over 65533 bytes makes CByte throw OverflowException.
            fs.WriteByte(CByte((app1.Count + 2) >> 8)) : fs.WriteByte(CByte((app1.Count + 2) And &HFF))
            fs.Write(app1.ToArray(), 0, app1.Count)
            fs.Write(jpeg, 2, jpeg.Length - 2)
        End Using
    End Sub

    ''' <summary>Appends an IFD and its data; returns where the IFD starts.</summary>
    Private Function WriteIfd(tiff As List(Of Byte), entries As List(Of Tag)) As Integer
        Dim start As Integer = tiff.Count
        ' The data area follows the entry count (2 bytes), twelve bytes per entry, and the 4-byte
        ' next-IFD offset. For three entries it starts 42 bytes past start.
        Dim dataAt As Integer = start + 2 + entries.Count * 12 + 4
        Dim data As New List(Of Byte)
        tiff.AddRange(BitConverter.GetBytes(CUShort(entries.Count)))
        ' Entries go out in ascending id order, whatever order the list had.
        For Each t In entries.OrderBy(Function(x) x.Id)
            tiff.AddRange(BitConverter.GetBytes(CUShort(t.Id)))
            tiff.AddRange(BitConverter.GetBytes(CUShort(t.Type)))
            tiff.AddRange(BitConverter.GetBytes(t.Count))
            ' A value of up to four bytes sits in the entry, left-aligned and zero-padded. A
            ' longer one is replaced by its offset in the data area.
            If t.Data.Length <= 4 Then
                tiff.AddRange(t.Data.Concat(New Byte(3 - t.Data.Length) {}))
            Else
                tiff.AddRange(BitConverter.GetBytes(dataAt + data.Count))
                data.AddRange(t.Data)
                ' Padding keeps every out-of-line value at an even offset.
                If data.Count Mod 2 = 1 Then data.Add(0)
            End If
        Next
        ' A next-IFD offset of zero ends the chain, so each IFD stands alone.
        tiff.AddRange(New Byte(3) {})
        tiff.AddRange(data)
        Return start
    End Function

    ''' <summary>Sets a pointer entry of the IFD at ifdAt to the given offset.</summary>
    Private Sub Patch(tiff As List(Of Byte), ifdAt As Integer, pointer As Tag, value As Integer)
        ' Patch scans the entries of the IFD at ifdAt for the pointer's id. If the id is not
        ' there, nothing changes.
        Dim count As Integer = BitConverter.ToUInt16(tiff.ToArray(), ifdAt)
        For i As Integer = 0 To count - 1
            Dim at As Integer = ifdAt + 2 + i * 12
            If BitConverter.ToUInt16(tiff.ToArray(), at) = pointer.Id Then
                Dim bytes = BitConverter.GetBytes(value)
                ' Bytes 8 to 11 of the 12-byte entry are its value field, where the new IFD's
                ' offset goes.
                For k As Integer = 0 To 3 : tiff(at + 8 + k) = bytes(k) : Next
            End If
        Next
    End Sub

    ''' <summary>A new empty folder for one test.</summary>
    Public Function NewFolder() As String
        ' The folder sits under the test home and is named by eight hex digits of a new Guid.
        Dim folder As String = Path.Combine(Ui.Home, "pictures-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' The folder of the issue: three JPEGs (b.jpg with GPS, c.jpg turned by orientation 6), a PNG
    ''' and a text file.
    ''' </summary>
    Public Function SampleFolder() As String
        Dim folder As String = NewFolder()
        WriteJpeg(Path.Combine(folder, "a.jpg"), 64, 48, CameraTags())
        WriteJpeg(Path.Combine(folder, "b.jpg"), 64, 48, CameraTags(), GpsTags())
        ' Only the orientation tag says the picture is turned; the pixels are the same unturned
        ' 64×48 block as a.jpg.
        WriteJpeg(Path.Combine(folder, "c.jpg"), 64, 48, CameraTags(6))
        ' A new Bitmap's pixels are all zero, so the PNG is transparent and carries no Exif block.
        Using bmp As New Bitmap(40, 30)
            bmp.Save(Path.Combine(folder, "d.png"), ImageFormat.Png)
        End Using
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "not a picture")
        Return folder
    End Function
End Module
