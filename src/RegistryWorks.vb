''' <summary>
''' Reads the game's registry key, where the game keeps the account it plays with.
''' </summary>
Module RegistryWorks

    ''' <summary>
    ''' Returns {MPAccountName, MPAccountNameSig} of the current account, both Nothing before the
    ''' game's first run has made its key.
    ''' </summary>
    Public Function GetCurrAcct() As String()
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Microsoft Games\Freelancer\1.0")
        Dim acct = New String() {key?.GetValue("MPAccountName"), key?.GetValue("MPAccountNameSig")}
        key?.Close()
        Return acct
    End Function

End Module
