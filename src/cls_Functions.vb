' Supplies independent conversion and validation helpers: HH:mm text to decimal hours, type
' guessing for text, column numbers to spreadsheet letters, single-character tests and encodings,
' a connectivity probe and an e-mail check. The e-mail check is the one cooperating pair.
' fnc_IsValidEmail hands fnc_DomainMapper to Regex.Replace, and the two share the
' is_Invalid_Address flag, so calls on one instance must not overlap.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Net

Public Class cls_Functions
    Inherits frm_Main

    ''' <summary>
    ''' Holds a letter or digit in column 0 and its replacement in column 1; read only by
    ''' fnc_Convert_AlphaNumeric.
    ''' </summary>
    Public ConvTable_String(,) As String = {
        {"A", "S"}, {"B", "A"}, {"C", "Q"}, {"D", "K"}, {"E", "T"}, {"F", "8"}, {"G", "5"}, {"H", "B"}, {"I", "V"}, {"J", "Y"}, {"K", "P"}, {"L", "2"}, {"M", "U"},
        {"N", "N"}, {"O", "4"}, {"P", "3"}, {"Q", "X"}, {"R", "7"}, {"S", "W"}, {"T", "Z"}, {"U", "6"}, {"V", "S"}, {"W", "C"}, {"X", "H"}, {"Y", "9"}, {"Z", "M"},
        {"0", "E"}, {"1", "G"}, {"2", "H"}, {"3", "D"}, {"4", "J"}, {"5", "Q"}, {"6", "M"}, {"7", "X"}, {"8", "R"}, {"9", "F"}
    }

    ''' <summary>
    ''' Set by fnc_DomainMapper when a domain cannot be converted to ASCII; read by fnc_IsValidEmail
    ''' after its Regex.Replace.
    ''' </summary>
    Public is_Invalid_Address As Boolean = False

    ''' <summary>
    ''' -----------------------------------------------------------------------------------------------
    ''' 機能    : 時刻文字列(HH:mm)を数値に変換する
    ''' 返り値  : 時刻情報（Double）
    ''' 機能説明: 時刻文字列(HH:mm)を数値に変換する
    ''' 備考    : 
    ''' -----------------------------------------------------------------------------------------------
    ''' </summary>
    ''' <param name="strHHmm">   （INPUT）時刻文字列（String)</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------------------------
    Public Function fnc_Conv_HHmm_to_Numeric(ByVal strHHmm As String) As Double
        Dim iCount As Integer
        Dim arCrnTime() As String

        iCount = Replace(strHHmm, ":", ":").Count

        ReDim arCrnTime(iCount - 1)
        ' Split alone decides the parts, so input without a colon makes arCrnTime(1) throw, and
        ' parts after the second are ignored. Example: "09:30" gives 9 + 30/60 = 9.5.
        arCrnTime = strHHmm.Split(":")

        Dim strHH As String = arCrnTime(0)
        Dim strmm As String = arCrnTime(1)

        fnc_Conv_HHmm_to_Numeric = CDbl(strHH) + CDbl(strmm) / 60

    End Function
    Public Function fnc_GetDataType(ByVal prmData As String) As String
        Dim SingleData As New Single
        Dim DoubleData As New Double
        Dim DatetimeData As New Date

        ' The narrowest check runs first, so "12" reports Long and "1.5" reports Double, parsed by
        ' the current culture; text with ':' or '/' that no date parse accepts still reports
        ' DateTime.
        If Long.TryParse(prmData, SingleData) Then
            Return "Long"
        End If
        If Double.TryParse(prmData, DoubleData) Then
            Return "Double"
        End If
        If Date.TryParse(prmData, DatetimeData) Then
            Return "DateTime"
        End If
        If prmData.Contains(":") OrElse prmData.Contains("/") Then
            Return "DateTime"
        End If
        Return "unknown"
    End Function
    Public Function fnc_ColumnNameR(ByVal column As Integer) As String
        ' The last letter comes from (column-1) Mod 26 and the rest from recursion. 27 gives "A"
        ' plus fnc_ColumnNameR(1), so "AA"; 53 gives "A" plus fnc_ColumnNameR(Ceiling(27/26)=2),
        ' so "BA". Expects column of at least 1.
        Dim columnName As String = Chr(Asc("A") + ((column - 1) Mod 26))
        If column > 26 Then
            columnName = fnc_ColumnNameR(Math.Ceiling((column - 26) / 26)) & columnName
        End If
        fnc_ColumnNameR = columnName
    End Function
    Public Shared Function fnc_IsKanji(inputChar As Char) As Boolean
        ' Tests inclusive UTF-16 code-unit ranges; a character stored as a surrogate pair cannot
        ' be passed as one Char.
        Return (inputChar >= ChrW(19968) AndAlso inputChar <= ChrW(&H9FCF)) OrElse
            (inputChar >= ChrW(63744) AndAlso inputChar <= ChrW(&HFAFF)) OrElse
            (inputChar >= ChrW(&H3400) AndAlso inputChar <= ChrW(19903))
    End Function
    Public Function fnc_Convert_AlphaNumeric(ByVal Input_AlphaNumeric As String) As String

        Dim i As Integer

        fnc_Convert_AlphaNumeric = ""
        For i = 0 To ConvTable_String.GetUpperBound(0)
            If Input_AlphaNumeric.ToUpper() = ConvTable_String(i, 0) Then
                ' Only a single letter or digit matches. The result is not taken from the matching
                ' row: rows 0 to 17 read row i*2, later rows read row i/2 rounded to even. "B"
                ' (row 1) returns "Q"; "T" (row 19) reads row 10 and returns "P".
                If i < (ConvTable_String.GetUpperBound(0) / 2) Then
                    fnc_Convert_AlphaNumeric = ConvTable_String(i * 2, 1)
                Else
                    fnc_Convert_AlphaNumeric = ConvTable_String(i / 2, 1)
                End If
                Exit Function
            End If
        Next
        fnc_Convert_AlphaNumeric = "?"

    End Function
    Public Function fnc_Convert_Hex(ByVal Input_Kanji As String) As String

        Dim strKanji As String

        strKanji = Input_Kanji.Replace(" ", "")
        strKanji = strKanji.Replace("　", "")
        fnc_Convert_Hex = ""
        ' Only the first character left after removing half- and full-width spaces is used, and
        ' empty input throws. Its decimal code text goes through Hex, so "A" (65) returns "41".
        fnc_Convert_Hex = fnc_Convert_Hex & Hex(AscW(strKanji.Substring(0, 1)).ToString)

        fnc_Convert_Hex = Replace(fnc_Convert_Hex, "&H", "")

    End Function
    Public Function fnc_Convert_Integer(ByVal Input_Kanji As String) As String

        Dim strKanji As String

        strKanji = Input_Kanji.Replace(" ", "")
        strKanji = strKanji.Replace("　", "")
        fnc_Convert_Integer = ""
        ' Returns the decimal code of the first character, so "A" gives "65".
        fnc_Convert_Integer = fnc_Convert_Integer & AscW(strKanji.Substring(0, 1)).ToString

    End Function
    Public Shared Function fnc_IsInternetConnected() As Boolean
        Dim strURL As String = "http://www.vendor.example"
        Dim objReq As HttpWebRequest = Nothing
        Dim objRes As HttpWebResponse = Nothing

        ' Any exception counts as offline, including error status codes that GetResponse raises as
        ' WebException.
        Try
            ' 指定のURLからHTTPレスポンスを取得
            objReq = HttpWebRequest.Create(strURL)
            objReq.Method = "HEAD" ' データの送受信を、ヘッダー情報に限定
            objRes = objReq.GetResponse

            Return True

        Catch
            '   ' 失敗...
            Return False

        Finally
            If Not (objRes Is Nothing) Then objRes.Close()
        End Try

    End Function
    Public Function fnc_IsValidEmail(ByVal strIn As String) As Boolean
        ' Cleared first because fnc_DomainMapper only ever sets it; a True left from an earlier
        ' call would reject this address.
        is_Invalid_Address = False
        ' Return true if strIn is in valid e-mail format.
        If String.IsNullOrEmpty(strIn) = True Then
            Return False
        End If

        ' Use IdnMapping class to convert Unicode domain names.
        Try
            ' Matches from the first "@" to the end, so "a@b@c" maps "b@c"; with no "@" the text
            ' is left unchanged.
            strIn = Regex.Replace(strIn, "(@)(.+)$", New MatchEvaluator(AddressOf fnc_DomainMapper),
                                  RegexOptions.None, TimeSpan.FromMilliseconds(200))
        Catch e As RegexMatchTimeoutException
            Return False
        End Try

        If is_Invalid_Address Then
            Return False
        End If

        ' Return true if strIn is in valid e-mail format.
        Try
            ' An unquoted local part must start and end with a letter or digit and never have two
            ' dots in a row. The domain must be a bracketed dotted quad or labels ending in a 2–17
            ' character top level.
            Return Regex.IsMatch(strIn,
                   "^(?(" & Chr(34) & ")(" & Chr(34) & "[^" & Chr(34) & "]+?" & Chr(34) & "@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))" &
                   "(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9]{2,17}))$",
                   RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
        Catch e As RegexMatchTimeoutException
            Return False
        End Try
    End Function
    Public Function fnc_DomainMapper(ByVal match As Match) As String
        ' IdnMapping class with default property values.
        Dim idn As IdnMapping = New IdnMapping()
        Dim domainName As String = match.Groups(2).Value

        Try
            domainName = idn.GetAscii(domainName)
        Catch e As ArgumentException
            ' The failure is recorded instead of thrown, so Regex.Replace finishes and
            ' fnc_IsValidEmail rejects the address afterwards.
            is_Invalid_Address = True
        End Try

        Return match.Groups(1).Value + domainName

    End Function
End Class
