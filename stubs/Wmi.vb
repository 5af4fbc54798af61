' Stand-in for WMI (System.Management), whose Mono copy throws NotImplementedException. The
' classes the program asks for are answered from this machine's own facts; a fact the machine
' does not have answers empty.
Imports System.Text.RegularExpressions

Namespace System.Management
    Public Class ObjectQuery
        Public Property QueryString As String
    End Class

    Public Class PropertyData
        Public Property Value As Object
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly values As Dictionary(Of String, Object)

        Friend Sub New(values As Dictionary(Of String, Object))
            Me.values = values
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As PropertyData
            Get
                Dim value As Object = Nothing
                ' A property the instance lacks gives a PropertyData whose Value is Nothing here;
                ' System.Management throws a ManagementException instead.
                values.TryGetValue(propertyName, value)
                Return New PropertyData With {.Value = value}
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Implements IDisposable

        Private ReadOnly path As String
        Private values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        ''' <summary>A path such as Win32_LogicalDisk.DeviceID="C:", read by Get.</summary>
        Public Sub New(path As String)
            Me.path = path
        End Sub

        Friend Sub New(values As Dictionary(Of String, Object))
            Me.values = values
        End Sub

        Public Sub [Get]()
            Dim m = Regex.Match(path, "^(\w+)\.\w+=""(.*)""$")
            ' When nothing matches, the object ends up with no properties, where
            ' System.Management's Get throws a ManagementException.
            values = MachineFacts.Instances(m.Groups(1).Value, m.Groups(2).Value).FirstOrDefault()
            If values Is Nothing Then values = New Dictionary(Of String, Object)
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(values)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly items As List(Of ManagementObject)

        Friend Sub New(className As String)
            items = MachineFacts.Instances(className, Nothing).Select(Function(v) New ManagementObject(v)).ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Public Property Query As New ObjectQuery

        ''' <summary>Takes "SELECT * FROM class".</summary>
        Public Function [Get]() As ManagementObjectCollection
            ' Only the class after FROM is read. A WHERE clause is ignored, so every instance
            ' comes back, unlike WMI.
            Return New ManagementObjectCollection(Regex.Match(Query.QueryString, "FROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value)
        End Function
    End Class

    Public Class ManagementClass
        Implements IDisposable

        Private ReadOnly className As String

        Public Sub New(path As String)
            className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection(className)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>This machine's facts under the WMI class and property names.</summary>
    Friend Module MachineFacts
        Function Instances(className As String, key As String) As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Select Case className.ToLowerInvariant()
                Case "win32_operatingsystem"
                    ' Memory size and core count are strings here, and disk sizes are Long, where
                    ' WMI gives unsigned integers.
                    result.Add(Props("Caption", OsRelease(), "Version", Environment.OSVersion.Version.ToString(),
                                     "CSDVersion", Environment.OSVersion.ServicePack, "WindowsDirectory", Environment.GetFolderPath(Environment.SpecialFolder.Windows),
                                     "SerialNumber", ReadText("/etc/machine-id"),
                                     "InstallDate", Directory.GetCreationTime("/").ToString("yyyyMMddHHmmss") & ".000000+000",
                                     "TotalVisibleMemorySize", Regex.Match(ReadText("/proc/meminfo"), "MemTotal:\s+(\d+)").Groups(1).Value))
                Case "win32_computersystem"
                    result.Add(Props("Manufacturer", ReadText("/sys/class/dmi/id/sys_vendor"), "Model", ReadText("/sys/class/dmi/id/product_name")))
                Case "win32_bios"
                    result.Add(Props("SerialNumber", ReadText("/sys/class/dmi/id/product_serial")))
                Case "win32_processor"
                    Dim cpuInfo As String = ReadText("/proc/cpuinfo")
                    result.Add(Props("Name", Regex.Match(cpuInfo, "model name\s*:\s*(.*)").Groups(1).Value.Trim(),
                                     "Architecture", If(Environment.Is64BitOperatingSystem, 9, 0),
                                     "NumberOfCores", Regex.Match(cpuInfo, "cpu cores\s*:\s*(\d+)").Groups(1).Value))
                Case "win32_videocontroller"
                    If Directory.Exists("/sys/class/drm") Then
                        For Each card In Directory.GetDirectories("/sys/class/drm", "card?")
                            result.Add(Props("Description", Regex.Match(ReadText(card & "/device/uevent"), "DRIVER=(.*)").Groups(1).Value))
                        Next
                    End If
                Case "win32_logicaldisk"
                    For Each drive In DriveInfo.GetDrives().Where(Function(d) key Is Nothing OrElse d.Name = key)
                        If drive.IsReady Then
                            result.Add(Props("DeviceID", drive.Name, "Size", drive.TotalSize, "FreeSpace", drive.TotalFreeSpace,
                                             "VolumeName", drive.VolumeLabel, "VolumeSerialNumber", ""))
                        End If
                    Next
            End Select
            Return result
        End Function

        Private Function Props(ParamArray pairs As Object()) As Dictionary(Of String, Object)
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To pairs.Length - 1 Step 2
                values(CStr(pairs(i))) = pairs(i + 1)
            Next
            Return values
        End Function

        Private Function ReadText(path As String) As String
            Try
                Return File.ReadAllText(path).Trim()
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Private Function OsRelease() As String
            Return Regex.Match(ReadText("/etc/os-release"), "PRETTY_NAME=""?([^""\n]*)").Groups(1).Value
        End Function
    End Module
End Namespace
