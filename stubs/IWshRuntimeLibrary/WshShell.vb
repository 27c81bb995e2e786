' Stand-in for the Windows Script Host COM library (IWshRuntimeLibrary), which this machine does
' not have. It holds only what ShcForm calls. A shortcut is saved as plain text, one line a field,
' not as a .lnk file: a .lnk writer would outgrow its one caller.

Public Class WshShell

    Public Function CreateShortcut(ByVal path As String) As Object
        Return New IWshShortcut(path)
    End Function

End Class

Public Class IWshShortcut

    Private ReadOnly _path As String

    Public Property TargetPath As String
    Public Property Arguments As String
    Public Property WorkingDirectory As String
    Public Property Description As String
    Public Property IconLocation As String
    Public Property WindowStyle As Integer

    Friend Sub New(ByVal path As String)
        _path = path
    End Sub

    Public Sub Save()
        System.IO.File.WriteAllLines(_path, New String() {TargetPath, Arguments, WorkingDirectory, Description, IconLocation, WindowStyle.ToString()})
    End Sub

End Class
