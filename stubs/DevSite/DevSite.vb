' Stand-in for the developer's web site, which cannot be reached from here. It serves the files of
' its site folder on this machine, on the port given (8642 when none is). QTC's fixed address
' reaches it when http_proxy points at http://127.0.0.1:PORT.
Imports System.IO
Imports System.Net

Module DevSite

    Sub Main(ByVal args() As String)
        Dim strRoot As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site")
        Dim oListener As New HttpListener

        ' Under Mono only a wildcard host answers the proxy-style requests, whose address names the
        ' developer's host.
        oListener.Prefixes.Add("http://*:" & If(args.Length > 0, args(0), "8642") & "/")
        oListener.Start()
        Do
            Dim oContext As HttpListenerContext = oListener.GetContext()
            Dim strFile As String = Path.Combine(strRoot, Path.GetFileName(oContext.Request.Url.AbsolutePath))
            If File.Exists(strFile) Then
                Dim bData As Byte() = File.ReadAllBytes(strFile)
                oContext.Response.OutputStream.Write(bData, 0, bData.Length)
            Else
                oContext.Response.StatusCode = 404
            End If
            oContext.Response.Close()
        Loop
    End Sub

End Module
