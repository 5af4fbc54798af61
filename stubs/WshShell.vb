' Stand-in for the Windows Script Host shortcut (IWshRuntimeLibrary), a COM library that Mono
' does not have: Save writes a small text file at the shortcut's path naming its target, icon,
' folder and description.
Namespace IWshRuntimeLibrary
    Public Interface IWshShortcut
        Property Description As String
        Property TargetPath As String
        Property IconLocation As String
        Property WorkingDirectory As String
        Sub Save()
    End Interface

    Public Class WshShell
        Public Function CreateShortcut(pathLink As String) As Object
            Return New WshShortcut(pathLink)
        End Function
    End Class

    Friend Class WshShortcut
        Implements IWshShortcut

        Private ReadOnly fullName As String

        Friend Sub New(pathLink As String)
            ' Windows paths are given; the separator becomes this system's.
            fullName = pathLink.Replace("\"c, Path.DirectorySeparatorChar)
        End Sub

        Public Property Description As String Implements IWshShortcut.Description
        Public Property TargetPath As String Implements IWshShortcut.TargetPath
        Public Property IconLocation As String Implements IWshShortcut.IconLocation
        Public Property WorkingDirectory As String Implements IWshShortcut.WorkingDirectory

        Public Sub Save() Implements IWshShortcut.Save
            Directory.CreateDirectory(Path.GetDirectoryName(fullName))
            File.WriteAllLines(fullName, {"TargetPath=" & TargetPath, "IconLocation=" & IconLocation,
                                          "WorkingDirectory=" & WorkingDirectory, "Description=" & Description})
        End Sub
    End Class
End Namespace
