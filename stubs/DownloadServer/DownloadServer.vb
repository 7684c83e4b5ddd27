'Stand-in del server di download del produttore (non raggiungibile qui): serve una cartella via HTTP
'su 127.0.0.1. Ogni GET riceve il file della cartella al percorso dell'URL richiesto, 404 se manca.
'Il programma lo raggiunge come proxy: http_proxy=http://127.0.0.1:PORTA (la richiesta porta l'URL intero).
'HttpListener di Mono rifiuta le richieste per un altro host se non ascolta su tutte le interfacce: da qui TcpListener.
'Uso: mono DownloadServer.exe <cartella> <porta>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module DownloadServer

    Sub Main(args As String())
        Dim folder As String = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Console.WriteLine("in ascolto su 127.0.0.1:" & args(1) & ", cartella " & folder)
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim request As String() = reader.ReadLine().Split(" "c)
                While reader.ReadLine() <> ""
                End While
                Dim urlPath As String = New Uri(New Uri("http://localhost/"), request(1)).AbsolutePath
                Dim target As String = Path.Combine(folder, Uri.UnescapeDataString(urlPath).TrimStart("/"c))
                Dim body As Byte() = If(request(0) = "GET" AndAlso File.Exists(target), File.ReadAllBytes(target), Nothing)
                Dim status As String = If(body Is Nothing, "404 Not Found", "200 OK")
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Length: " & If(body Is Nothing, 0, body.Length) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                If body IsNot Nothing Then stream.Write(body, 0, body.Length)
                Console.WriteLine(request(0) & " " & urlPath & " " & status)
            End Using
        Loop
    End Sub

End Module
