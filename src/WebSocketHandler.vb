Imports WebSocketSharp
Imports WebSocketSharp.Server

''' <summary>
''' Listens for the phone's page on port 44886 and turns its commands into volume keys. Connects
''' holds each phone's address:port and is changed only on the window's thread.
''' </summary>
Public Class WebSocketHandler
    Inherits WebSocketBehavior

    Public Shared ReadOnly Connects As New List(Of String)
    Private Shared server As WebSocketServer
    Private Shared window As Index
    Private client As String

    Public Shared Sub Start(form As Index)
        window = form
        server = New WebSocketServer(44886)
        server.AddWebSocketService(Of WebSocketHandler)("/")
        server.Start()
    End Sub

    Public Shared Sub Stops(form As Index)
        If server IsNot Nothing Then server.Stop()
        server = Nothing
        form.ListBox1.Items.Clear()
    End Sub

    Protected Overrides Sub OnOpen()
        client = Context.UserEndPoint.ToString()
        window.BeginInvoke(Sub() Connects.Add(client))
    End Sub

    Protected Overrides Sub OnClose(e As CloseEventArgs)
        window.BeginInvoke(Sub() Connects.Remove(client))
    End Sub

    Protected Overrides Sub OnMessage(e As MessageEventArgs)
        Select Case e.Data
            Case "VolumeUp"
                Media.VolumeUp()
            Case "VolumeDown"
                Media.VolumeDown()
            Case "VolumeMute"
                Media.VolumeMute()
        End Select
    End Sub
End Class
