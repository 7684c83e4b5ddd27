Imports System.IO
Imports SetupIatrosAiuto.Tests.Harness
Imports Xunit

'Download e avvio dell'installatore: prima installazione (.exe), aggiornamento (.msi con msiexec), installatore offline.
<Collection("programma")>
Public Class InstallerTests
    ''' <summary>
    ''' One base name serves three files: Name.exe for a first install, liveupdate\Name.msi for an
    ''' update, and Name_offline.exe beside the program. Listed in x64.txt, it should read as
    ''' version 2.5.0.
    ''' </summary>
    Const Name As String = "SetupIatrosNET_2_5_x64"

    'Il server offre la versione 2.5 con lo stand-in dell'installatore e un pacchetto d'aggiornamento.
    Private Shared Sub ServeVersion25()
        Serve(Name)
        ' The copied executable appends its own path and arguments to a log beside itself, which
        ' the tests then read.
        File.Copy(Path.Combine(Bin, "SetupIatrosNET.exe"), Path.Combine(Acn, Name & ".exe"))
        File.WriteAllText(Path.Combine(Acn, "liveupdate", Name & ".msi"), "pacchetto")
    End Sub

    <Fact>
    Public Sub FirstInstallDownloadsAndStartsTheInstallerByItself()
        ' With no entries, SetRegistry only clears the keys, so no version counts as installed.
        SetRegistry()
        ServeVersion25()
        Dim config = NewFolder(), temp = Path.Combine(config, "temp")
        Using form = Shown(config)
            ' With nothing installed, the form is expected to close itself after it starts the
            ' download.
            Assert.True(form.IsDisposed)
        End Using
        ' Nothing follows "installata:" because no installed version was found.
        Assert.EndsWith(" installata: disponibile:2.5.0 Avvio Download in automatico", File.ReadAllText(Path.Combine(temp, "SetupIatrosNETcheck.log")))
        ' The installer runs as a separate process, so its log is polled until it appears.
        Assert.Contains(Name & ".exe argomenti:", WaitForFile(Path.Combine(temp, "SetupIatrosNET-stand-in.log")))
    End Sub

    <Fact>
    Public Sub UpdateRunsMsiexecOnTheDownloadedPackagePassiveWithLu()
        Dim config = NewFolder(), temp = Path.Combine(config, "temp")
        SetRegistry(AcnKey, "Versione", "2.3.0", CartelleKey, "IatrosMSSQLConfigDir", config)
        ServeVersion25()
        Dim install = "msiexec: installa " & temp & "/" & Name & ".msi (presente) opzioni:"
        ' The expected path mixes "/" and "\" because the two parts are built differently: the
        ' package path above and the log option here.
        Dim log = " /l*v " & config & "\temp\SetupIatrosNET.log" & vbLf
        'Senza lu, anche da una cartella che ha "lu" nel nome.
        Dim program = CopyProgram()
        ' The folder name ends in "Luca", to check that "lu" is taken only from the arguments and
        ' never from the path.
        Directory.Move(program, program & "Luca")
        RunProgram(program & "Luca", "")
        Assert.Equal(install & log, WaitForFile(Path.Combine(temp, "msiexec-stand-in.log")))

        ' Deleted so that WaitForFile returns only the line from the second run.
        File.Delete(Path.Combine(temp, "msiexec-stand-in.log"))
        RunProgram(CopyProgram(), "lu")
        ' The only difference the "lu" argument makes is " /passive" before the log option.
        Assert.Equal(install & " /passive" & log, WaitForFile(Path.Combine(temp, "msiexec-stand-in.log")))
    End Sub

    <Fact>
    Public Sub OfflineInstallerBesideTheProgramStartsWithoutTheServer()
        SetRegistry()
        ServeVersion25()
        Dim program = CopyProgram()
        File.Copy(Path.Combine(Bin, "SetupIatrosNET.exe"), Path.Combine(program, Name & "_offline.exe"))
        RunProgram(program, "")
        ' The pattern expects the offline executable to be started with no arguments.
        Assert.Matches("^installatore avviato: \S+_offline\.exe argomenti: \n$", WaitForFile(Path.Combine(program, "SetupIatrosNET-stand-in.log")))
        ' No check log in the program folder means the offline path skips the version check.
        Assert.False(File.Exists(Path.Combine(program, "SetupIatrosNETcheck.log")))
    End Sub
End Class
