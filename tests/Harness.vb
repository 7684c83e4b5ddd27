Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports Xunit

'Il programma con gli stand-in di stubs/: il server di download (come proxy), msiexec su PATH,
'il registro di Mono in una cartella temporanea. I test del programma girano uno alla volta.
<CollectionDefinition("programma")>
Public Class Harness
    Implements ICollectionFixture(Of Harness), IDisposable

    Public Const AcnKey As String = "SOFTWARE\Alvatro\Iatros_xp\ACN"
    Public Const CartelleKey As String = "SOFTWARE\Alvatro\Iatros_xp\Cartelle"
    Public Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly ServerFolder As String = NewFolder()
    Public Shared ReadOnly Acn As String = Path.Combine(ServerFolder, "ftp", "ACN")
    Public Shared Proxy As String
    Private ReadOnly server As Process

    Public Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewFolder())
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(Bin, "../../../../stubs")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        Directory.CreateDirectory(Path.Combine(Acn, "liveupdate"))
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Proxy = "http://127.0.0.1:" & port
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Bin, "DownloadServer.exe") & """ """ & ServerFolder & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        server.StandardOutput.ReadLine()
        WebRequest.DefaultWebProxy = New WebProxy(Proxy)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub

    'Una cartella nuova.
    Public Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "iatros-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    'Il server offre la lista x64.txt (e x86.txt) con questi nomi; Nothing la toglie. Toglie i file scaricati prima.
    Public Shared Sub Serve(x64 As String, Optional x86 As String = Nothing)
        For Each old In Directory.GetFiles(Acn, "*", SearchOption.AllDirectories)
            File.Delete(old)
        Next
        If x64 IsNot Nothing Then File.WriteAllText(Path.Combine(Acn, "x64.txt"), x64 & vbCrLf)
        If x86 IsNot Nothing Then File.WriteAllText(Path.Combine(Acn, "x86.txt"), x86 & vbCrLf)
    End Sub

    'Svuota il registro e scrive i valori dati: chiave, nome, valore, ...
    Public Shared Sub SetRegistry(ParamArray entries As String())
        For Each root In {"SOFTWARE\Alvatro", "SOFTWARE\Wow6432Node", "Software\Microsoft\Windows\CurrentVersion\Uninstall"}
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(root, False)
        Next
        For i = 0 To entries.Length - 1 Step 3
            Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(entries(i))
                key.SetValue(entries(i + 1), entries(i + 2))
            End Using
        Next
    End Sub

    'Form1 aperta come la apre il programma (Load, poi Shown), con IatrosMSSQLConfigDir = config: la cartella temporanea è config\temp.
    Public Shared Function Shown(config As String) As Form1
        Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(CartelleKey)
            key.SetValue("IatrosMSSQLConfigDir", config)
        End Using
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    'Una copia del programma compilato in una cartella nuova, che è quella del programma.
    Public Shared Function CopyProgram() As String
        Dim folder = NewFolder()
        For Each file In Directory.GetFiles(Bin, "*.dll").Append(Path.Combine(Bin, "SetupIatrosAiuto.exe"))
            IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
        Next
        Return folder
    End Function

    'Avvia il programma in quella cartella con mono, come lo avvia l'utente, e attende che finisca da sé.
    Public Shared Sub RunProgram(folder As String, args As String)
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(folder, "SetupIatrosAiuto.exe") & """ " & args) With {.UseShellExecute = False}
        start.EnvironmentVariables("http_proxy") = Proxy
        Using program = Process.Start(start)
            If Not program.WaitForExit(60000) Then program.Kill()
            Assert.True(program.HasExited AndAlso program.ExitCode = 0, "il programma non è finito da sé")
        End Using
    End Sub

    'Il contenuto di un file che un altro processo scrive, appena c'è (al più 30 s).
    Public Shared Function WaitForFile(file As String) As String
        Dim until = Now.AddSeconds(30)
        Do
            Dim text = If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
            If text <> "" OrElse Now > until Then Return text
            Threading.Thread.Sleep(200)
        Loop
    End Function
End Class
