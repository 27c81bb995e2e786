' Starts the program in one of two modes chosen by the command line. With no arguments it runs
' first-time setup once and shows the account manager, whose open window keeps the program
' running. With arguments it either passes a database file to the account manager or launches the
' game.
Option Strict On
Option Explicit On

Public NotInheritable Class AppContext
    Inherits ApplicationContext

    Public Sub New()
        Dim args = Environment.GetCommandLineArgs()
        ' Relative paths used later resolve against the executable's folder rather than the folder
        ' the program was started from.
        IO.Directory.SetCurrentDirectory(IO.Path.GetDirectoryName(Application.ExecutablePath))

        If args.Length <= 1 Then
            If IsNothing(My.Settings.FirstTime) Then
                Call fileassoc()
            Else
                If My.Settings.FirstTime Then
                    Call fileassoc()
                End If
            End If
            My.Settings.FirstTime = False
            My.Forms.AcctManager.Show()
        Else
            ' Blanking the executable path keeps it out of the game options, but it still adds a
            ' leading space: app -flamacc=abc -w gives acc abc and gameArgs " -w ".
            args(0) = ""
            Dim acc As String = ""
            Dim path As String = ""
            Dim gameArgs As String = ""
            For Each x In args
                If x.Contains("=") Then
                    Dim parts = x.Split("="c)
                    Select Case parts(0)
                        Case "-db"
                            My.Forms.AcctManager.Show()
                            My.Forms.AcctManager.ImportFile(parts(1))
                            Exit Sub
                        Case "-flamacc"
                            acc = parts(1)
                        Case "-flapath"
                            path = parts(1)
                        Case Else
                            gameArgs += x
                            gameArgs += " "
                    End Select
                Else
                    gameArgs += x
                    gameArgs += " "
                End If
            Next
            LaunchApp.LaunchFl(acc, path, gameArgs)
            ' LaunchFl returns only when the account was not found: no window is open, so end here.
            Environment.Exit(0)
        End If
    End Sub

End Class
