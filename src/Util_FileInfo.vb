' Holds one file's descriptive values as plain strings that callers fill and read back: its name,
' size and date, a set of camera and image readings, and latitude and longitude each split into a
' reference, degree, minute and second part. Each public property passes straight through to one
' private backing field, with no parsing, validation or change notification, so a reader gets
' exactly what the last writer stored. No constructor is declared and nothing here reads a file,
' so values arrive only through the setters, in any order. Under Option Strict On, callers must
' convert numbers or dates to String explicitly before assigning them.
Option Strict On


''' <summary>
''' Every field starts as Nothing, not an empty string. A reader that calls a String member such as
''' Length on a property nobody has set will throw NullReferenceException, so test with
''' String.IsNullOrEmpty first.
''' </summary>
Public Class Util_FileInfo
    ''' <summary>
    ''' Values are kept as text, so a size of 1024 bytes is stored as "1024" and must be parsed
    ''' back, for example with Long.Parse, before any arithmetic. Compared as text, "9" sorts after
    ''' "10".
    ''' </summary>
    Private _FileName As String
    Private _FileSize As String
    Private _FileDate As String
    ''' <summary>
    ''' The camera and image readings follow the same rule. A width of "4000" and a height of "3000"
    ''' give no ratio until both are parsed; only then does 4000 / 3000 work out to about 1.33.
    ''' </summary>
    Private _Exif_Xresolution As String
    Private _Exif_YResolution As String
    Private _Exif_OriginalDate As String
    Private _Exif_ImageOrientation As String
    Private _Exif_Version As String
    Private _Exif_ImageWidth As String
    Private _Exif_ImageHeight As String
    Private _Exif_Make As String
    Private _Exif_Model As String
    Private _Exif_ISO As String
    Private _Exif_ShutterSpeed As String
    Private _Exif_FNumber As String
    Private _Exif_FocalLength As String
    Private _Exif_ExplosureMode As String
    Private _Exif_ExposureBias As String
    Private _Exif_FlashMode As String
    ''' <summary>
    ''' Each coordinate is spread over four separate strings, and the class never combines them. If
    ''' the parts hold degree "35", minutes "30" and seconds "0", a caller wanting one number must
    ''' compute 35 + 30/60 + 0/3600 = 35.5 itself and apply the reference part as well.
    ''' </summary>
    Private _GPS_LatitudeRef As String
    Private _GPS_LatitudeDegree As String
    Private _GPS_LatitudeMinutes As String
    Private _GPS_LatitudeSeconds As String
    Private _GPS_LongitudeRef As String
    Private _GPS_LongitudeDegree As String
    Private _GPS_LongitudeMinutes As String
    Private _GPS_LongitudeSeconds As String
    '////////////////////////////////////////////////////////////////////'
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            ' The setter overwrites whatever was stored before, including with Nothing or "".
            ' There is no check, so clearing a value and never setting it look the same to a
            ' reader that only tests for Nothing.
            _FileName = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property FileSize() As String
        Get
            Return _FileSize
        End Get
        Set(ByVal value As String)
            _FileSize = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property FileDate() As String
        Get
            Return _FileDate
        End Get
        Set(ByVal value As String)
            _FileDate = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_Xresolution() As String
        Get
            Return _Exif_Xresolution
        End Get
        Set(ByVal value As String)
            _Exif_Xresolution = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_YResolution() As String
        Get
            Return _Exif_YResolution
        End Get
        Set(ByVal value As String)
            _Exif_YResolution = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_OriginalDate() As String
        Get
            Return _Exif_OriginalDate
        End Get
        Set(ByVal value As String)
            _Exif_OriginalDate = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exit_ImageOrientation() As String
        Get
            ' This property is spelled Exit_ImageOrientation, while its backing field is
            ' _Exif_ImageOrientation. Callers must use the Exit_ spelling, and renaming either the
            ' property or the field breaks any code bound to the old name.
            Return _Exif_ImageOrientation
        End Get
        Set(ByVal value As String)
            ' Writes go to _Exif_ImageOrientation, the same field the getter above returns, so
            ' reads and writes stay paired despite the differing names.
            _Exif_ImageOrientation = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_Version() As String
        Get
            Return _Exif_Version
        End Get
        Set(ByVal value As String)
            _Exif_Version = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ImageWidth() As String
        Get
            Return _Exif_ImageWidth
        End Get
        Set(ByVal value As String)
            _Exif_ImageWidth = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ImageHeight() As String
        Get
            Return _Exif_ImageHeight
        End Get
        Set(ByVal value As String)
            _Exif_ImageHeight = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_Make() As String
        Get
            Return _Exif_Make
        End Get
        Set(ByVal value As String)
            _Exif_Make = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_Model() As String
        Get
            Return _Exif_Model
        End Get
        Set(ByVal value As String)
            _Exif_Model = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ISO() As String
        Get
            Return _Exif_ISO
        End Get
        Set(ByVal value As String)
            _Exif_ISO = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ShutterSpeed() As String
        Get
            Return _Exif_ShutterSpeed
        End Get
        Set(ByVal value As String)
            _Exif_ShutterSpeed = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_FNumber() As String
        Get
            Return _Exif_FNumber
        End Get
        Set(ByVal value As String)
            _Exif_FNumber = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_FocalLength() As String
        Get
            Return _Exif_FocalLength
        End Get
        Set(ByVal value As String)
            _Exif_FocalLength = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ExplosureMode() As String
        Get
            ' The property and its field share the spelling Exif_ExplosureMode. Code elsewhere
            ' must use this exact name to bind to it.
            Return _Exif_ExplosureMode
        End Get
        Set(ByVal value As String)
            _Exif_ExplosureMode = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_ExposureBias() As String
        Get
            Return _Exif_ExposureBias
        End Get
        Set(ByVal value As String)
            _Exif_ExposureBias = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property Exif_FlashMode() As String
        Get
            Return _Exif_FlashMode
        End Get
        Set(ByVal value As String)
            _Exif_FlashMode = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LatitudeRef() As String
        Get
            ' The reference is stored independently of the degree, minute and second parts.
            ' Updating only some parts of a coordinate leaves the others holding their previous
            ' values, so a caller replacing a position should set all four.
            Return _GPS_LatitudeRef
        End Get
        Set(ByVal value As String)
            _GPS_LatitudeRef = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LatitudeDegree() As String
        Get
            Return _GPS_LatitudeDegree
        End Get
        Set(ByVal value As String)
            ' The degree is kept as given, so "35" and "35.0" are different strings even though
            ' they parse to the same number.
            _GPS_LatitudeDegree = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LatitudeMinutes() As String
        Get
            Return _GPS_LatitudeMinutes
        End Get
        Set(ByVal value As String)
            _GPS_LatitudeMinutes = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LatitudeSeconds() As String
        Get
            Return _GPS_LatitudeSeconds
        End Get
        Set(ByVal value As String)
            _GPS_LatitudeSeconds = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LongitudeRef() As String
        Get
            Return _GPS_LongitudeRef
        End Get
        Set(ByVal value As String)
            _GPS_LongitudeRef = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LongitudeDegree() As String
        Get
            ' This setter and the others below store their argument unchanged. A value given in
            ' another form, such as "E" inside the degree string, is kept as-is, and a later parse
            ' may fail.
            Return _GPS_LongitudeDegree
        End Get
        Set(ByVal value As String)
            _GPS_LongitudeDegree = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LongitudeMinutes() As String
        Get
            Return _GPS_LongitudeMinutes
        End Get
        Set(ByVal value As String)
            _GPS_LongitudeMinutes = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Public Property GPS_LongitudeSeconds() As String
        Get
            Return _GPS_LongitudeSeconds
        End Get
        Set(ByVal value As String)
            ' The last backing field. Adding a new value to this class means adding both a field
            ' and a matching property in the same pass-through pattern.
            _GPS_LongitudeSeconds = value
        End Set
    End Property
    '////////////////////////////////////////////////////////////////////'
    Private Sub prc_Set_Property_Japanese()
        ' Sets only _FileName to an empty string and leaves every other field untouched. Being
        ' Private, it can run only from inside this class. Afterwards FileName reads back as ""
        ' rather than Nothing, so an IsNothing check will then report it as set.
        _FileName = ""

    End Sub
    '////////////////////////////////////////////////////////////////////'
    '////////////////////////////////////////////////////////////////////'

End Class
