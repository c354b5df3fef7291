' Stand-in for Windows Script Host's WScript.Shell object, which CreateObject finds by its ProgId.
' It holds only CreateShortcut; the shortcut's Save writes its fields as text lines to its path.
<ProgId("WScript.Shell")>
Public Class Shell
    Public Function CreateShortcut(sPfad As String) As Shortcut
        Return New Shortcut(sPfad)
    End Function
End Class

Public Class Shortcut
    Public TargetPath As String
    Public WindowStyle As Integer
    Public IconLocation As String
    Public WorkingDirectory As String
    Private ReadOnly sPfad As String

    Public Sub New(sPfad As String)
        Me.sPfad = sPfad
    End Sub

    Public Sub Save()
        File.WriteAllLines(sPfad, {"TargetPath=" & TargetPath, "WindowStyle=" & WindowStyle,
                                   "IconLocation=" & IconLocation, "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
