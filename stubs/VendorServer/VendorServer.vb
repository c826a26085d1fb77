' Stand-in for the vendor's web servers (www.vendor.example, vendor.example, updates.example), which are not to be had here.
' The program reaches it through the environment's http_proxy. It answers each GET with the file of that path
' from the folder that it is given, and 404 where the folder lacks it.
' Start: VendorServer.exe PORT FOLDER
Public Module VendorServer

    Public Sub Main(ByVal args() As String)
        Serve(CInt(args(0)), args(1))
    End Sub

    Public Sub Serve(ByVal port As Integer, ByVal folder As String)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim file As String = Path.Combine(folder, context.Request.Url.AbsolutePath.TrimStart("/"c))
            If IO.File.Exists(file) Then
                Dim data() As Byte = IO.File.ReadAllBytes(file)
                context.Response.ContentLength64 = data.Length
                context.Response.OutputStream.Write(data, 0, data.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Loop
    End Sub
End Module
