''' <summary>
''' The group files of the current folder, and the file types that open with this program.
''' </summary>
Module Misc

    ''' <summary>
    ''' Returns the group files as ".\Name.accdb": a two-character folder prefix, the name and the
    ''' extension.
    ''' </summary>
    Public Function GetFileList() As String()
        Return IO.Directory.GetFiles(".", "*.accdb")
    End Function

    ''' <summary>
    ''' Registers .accdb and .adf for the current user, so that opening one starts this executable
    ''' with -db=file, which AppContext imports.
    ''' </summary>
    Public Sub fileassoc()
        Dim classes = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes")
        Using command = classes.CreateSubKey("FLAMng.AccountFile\shell\open\command")
            command.SetValue("", """" & Application.ExecutablePath & """ -db=""%1""")
        End Using
        For Each ext In {".accdb", ".adf"}
            Using key = classes.CreateSubKey(ext)
                key.SetValue("", "FLAMng.AccountFile")
            End Using
        Next
        classes.Close()
    End Sub

End Module
