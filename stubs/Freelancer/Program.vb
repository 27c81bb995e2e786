' Stand-in for the game, which is not rebuilt here. Like the game on its first run, it gives the
' registry key a new random account when it has none. Then it writes one line to launches.log
' beside itself: the arguments it got, and the account and signature it finds in the registry.

Module Program

    Sub Main(ByVal args As String())
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Microsoft Games\Freelancer\1.0")
        If key.GetValue("MPAccountName") Is Nothing Then
            Dim rand As New Random()
            Const chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
            key.SetValue("MPAccountName", New String(Enumerable.Range(0, 20).Select(Function(i) chars(rand.Next(chars.Length))).ToArray()))
            key.SetValue("MPAccountNameSig", rand.Next(100000000, 999999999).ToString())
        End If
        ' The assembly's own location, as the AppDomain's base folder is wrong when it was started
        ' through a path with backslashes.
        Dim log = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "launches.log")
        System.IO.File.AppendAllText(log, String.Join(" ", args) & " | " & CStr(key.GetValue("MPAccountName")) & " | " & CStr(key.GetValue("MPAccountNameSig")) & Environment.NewLine)
        key.Close()
    End Sub

End Module
