Imports System.IO
Imports System.Net
Imports System.Threading

Namespace TorlaVio

    ''' <summary>
    ''' The preview web server: answers http://localhost:Port/ with the files of ServerConfig.RootDir, then of
    ''' ServerConfig.TempDir (the editor's temporary link files), and 404 for any other path.
    ''' Start listens on the current port (again after a new launch changed it); Stop closes that port; StopAll closes all.
    ''' </summary>
    Public Class WebServ

        Private ReadOnly _listeners As New Dictionary(Of Integer, HttpListener)

        Public Sub Start()
            SyncLock _listeners
                If _listeners.ContainsKey(ServerConfig.Port) Then Return
                Dim listener As New HttpListener()
                listener.Prefixes.Add(ServerConfig.URL & "/")
                listener.Start()
                _listeners(ServerConfig.Port) = listener
                Dim roots() As String = {ServerConfig.RootDir, ServerConfig.TempDir}
                Dim t As New Thread(Sub() Listen(listener, roots)) With {.IsBackground = True}
                t.Start()
            End SyncLock
        End Sub

        Public Sub [Stop]()
            SyncLock _listeners
                If _listeners.ContainsKey(ServerConfig.Port) Then
                    _listeners(ServerConfig.Port).Close()
                    _listeners.Remove(ServerConfig.Port)
                End If
            End SyncLock
        End Sub

        Public Sub StopAll()
            SyncLock _listeners
                For Each listener As HttpListener In _listeners.Values
                    listener.Close()
                Next
                _listeners.Clear()
            End SyncLock
        End Sub

        Private Shared Sub Listen(listener As HttpListener, roots() As String)
            While listener.IsListening
                Dim context As HttpListenerContext
                Try
                    context = listener.GetContext()
                Catch ex As Exception
                    Exit While
                End Try
                ThreadPool.QueueUserWorkItem(Sub() Answer(context, roots))
            End While
        End Sub

        Private Shared Sub Answer(context As HttpListenerContext, roots() As String)
            Try
                Dim relative As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar)
                Dim file As String = roots.Where(Function(r) Not String.IsNullOrEmpty(r)).
                    Select(Function(r) Path.Combine(r, relative)).FirstOrDefault(Function(f) IO.File.Exists(f))
                If file Is Nothing Then
                    context.Response.StatusCode = 404
                Else
                    Dim data() As Byte = IO.File.ReadAllBytes(file)
                    context.Response.ContentType = Web.MimeMapping.GetMimeMapping(file)
                    context.Response.ContentLength64 = data.Length
                    context.Response.OutputStream.Write(data, 0, data.Length)
                End If
            Catch ex As Exception
                context.Response.StatusCode = 500
            Finally
                context.Response.Close()
            End Try
        End Sub

    End Class

End Namespace
