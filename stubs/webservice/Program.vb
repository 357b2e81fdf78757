' Stand-in for the web service that the program asks for its own and the measure car's software
' versions (WebService/c_Software.vb). It serves on 127.0.0.1 only:
'   GET <base>software               the list in data/software.json
'   GET <base>software<id>/master    the file data/<id>.pfw
' Anything else, or an id without a file, gives 404.
' Usage: mono WebService.exe [port, default 8777] [data folder, default stubs/webservice/data]
Imports System.Text.RegularExpressions

Module Program
    Sub Main(args As String())
        Dim Port As String = If(args.Length > 0, args(0), "8777")
        Dim DataFolder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data"))
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Console.WriteLine("web service stand-in on http://127.0.0.1:" & Port & "/psp/ serving " & Path.GetFullPath(DataFolder))
        While True
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim UrlPath As String = Context.Request.Url.AbsolutePath
            Dim FileName As String = Nothing
            Dim Download As Match = Regex.Match(UrlPath, "/software([\w-]+)/master$")
            If UrlPath.EndsWith("/software") Then
                FileName = "software.json"
                Context.Response.ContentType = "application/json"
            ElseIf Download.Success Then
                FileName = Download.Groups(1).Value & ".pfw"
            End If
            If FileName IsNot Nothing AndAlso File.Exists(Path.Combine(DataFolder, FileName)) Then
                Dim Bytes As Byte() = File.ReadAllBytes(Path.Combine(DataFolder, FileName))
                Context.Response.ContentLength64 = Bytes.Length
                Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Else
                Context.Response.StatusCode = 404
            End If
            Console.WriteLine(Context.Response.StatusCode & " " & UrlPath)
            Context.Response.Close()
        End While
    End Sub
End Module
