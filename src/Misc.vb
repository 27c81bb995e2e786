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
        classes.CreateSubKey("FLAMng.AccountFile\shell\open\command").SetValue("", """" & Application.ExecutablePath & """ -db=""%1""")
        For Each ext In {".accdb", ".adf"}
            classes.CreateSubKey(ext).SetValue("", "FLAMng.AccountFile")
        Next
        classes.Close()
    End Sub

End Module
