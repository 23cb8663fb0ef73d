Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>Serves the phone's page, remote.html, which ships beside the program.</summary>
Public Class HttpServer
    ''' <summary>
    ''' Shared between Start and Stops: Start assigns it and Stops closes it and sets it to Nothing.
    ''' </summary>
    Private Shared listener As HttpListener

    Public Shared Sub Start(port As Integer)
        listener = New HttpListener()
        ' The + wildcard binds the port for any host name, so the page answers on whatever address
        ' of the machine the phone uses.
        listener.Prefixes.Add("http://+:" & port & "/")
        listener.Start()
        ' The thread gets its own reference, so Stops clearing the shared field does not touch the
        ' running loop.
        Dim server As HttpListener = listener
        ' Background, so this thread does not keep the process alive after the windows close.
        Dim serving As New Thread(Sub() Serve(server)) With {.IsBackground = True}
        serving.Start()
    End Sub

    Private Shared Sub Serve(server As HttpListener)
        Dim page As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "remote.html")
        While server.IsListening
            Dim context As HttpListenerContext
            Try
                ' Blocks until a request arrives; it throws once the listener is closed, which
                ' ends this thread.
                context = server.GetContext()
            Catch ex As Exception
                Return ' Stops closed the listener.
            End Try
            If context.Request.Url.AbsolutePath = "/remote.html" Then
                ' Read again for each request, so changes to the file show without a restart.
                Dim body() As Byte = File.ReadAllBytes(page)
                context.Response.ContentType = "text/html; charset=utf-8"
                context.Response.OutputStream.Write(body, 0, body.Length)
            Else
                context.Response.StatusCode = 404
            End If
            ' Closing sends the response, whether it is the page or the 404.
            context.Response.Close()
        End While
    End Sub

    Public Shared Sub Stops()
        If listener IsNot Nothing Then listener.Close()
        listener = Nothing
    End Sub
End Class
