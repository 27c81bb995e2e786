Namespace Forms
''' <summary>
''' Shows the events of imports and moves, such as an account that was already in a group.
''' </summary>
Public Class LogWindow
    Inherits Form

    Private Shared _singleton As LogWindow
    Friend ReadOnly EventList As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

    Private Sub New()
        Text = "Log"
        Size = New Size(400, 250)
        Controls.Add(EventList)
    End Sub

    Public Shared Function GetSingleton() As LogWindow
        If _singleton Is Nothing OrElse _singleton.IsDisposed Then _singleton = New LogWindow()
        Return _singleton
    End Function

    Public Sub AddEvent(ByVal text As String)
        EventList.AppendText(text & vbCrLf)
        Show()
    End Sub

End Class
End Namespace
