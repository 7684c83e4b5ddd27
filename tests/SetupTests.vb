Imports System.IO
Imports SetupIatrosAiuto.Tests.Harness
Imports Xunit

'Avvio, versione installata, cartella temporanea, versione disponibile e controllo all'apertura.
<Collection("programma")>
Public Class SetupTests
    <Fact>
    Public Sub StartShowsSystemArchitectureAndServicePack()
        SetRegistry()
        ' Serve(Nothing) removes x64.txt, so no version is available.
        Serve(Nothing)
        Using form = Shown(NewFolder())
            Assert.Equal("IATROS NETLine Setup", form.Text)
            Assert.Equal(Environment.OSVersion.VersionString, form.Label1.Text)
            ' OSArchitecture follows Environment.Is64BitOperatingSystem, so this holds only on a
            ' 64-bit system.
            Assert.Equal("x64", form.Label2.Text)
            ' Expects OSServicePackMajor's 0, which comes from service pack text with no digits.
            Assert.Equal("0", form.LabelSP.Text)
            Assert.True(form.Label7.Visible AndAlso form.LabelSP.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub InstalledVersionComesFromTheRegistry()
        Serve(Nothing)
        Dim other = "Software\Microsoft\Windows\CurrentVersion\Uninstall\Altro"
        Dim iatros = "Software\Microsoft\Windows\CurrentVersion\Uninstall\{ACN}"
        ' Each pair holds registry entries (key, name, value, ...) and the installed version
        ' expected from them. The sources are the ACN key, its Wow6432Node copy, and an uninstall
        ' entry chosen by DisplayName: "Altro" must be skipped and the "Iatros ACN 2" entry's
        ' DisplayVersion used.
        For Each entry In {({AcnKey, "Versione", "2.3.0"}, "2.3.0"),
                           ({"SOFTWARE\Wow6432Node\Alvatro\Iatros_xp\ACN", "Versione", "2.4.0"}, "2.4.0"),
                           ({other, "DisplayName", "Altro", iatros, "DisplayName", "Iatros ACN 2", iatros, "DisplayVersion", "2.1.0"}, "2.1.0")}
            ' SetRegistry clears the keys first, so each case sees only its own entries.
            SetRegistry(entry.Item1)
            Using form = Shown(NewFolder())
                Assert.Equal(entry.Item2, form.LabelInstallata.Text)
                Assert.True(form.LabelVerInstallata.Visible)
                ' With a version installed, the form is expected to show the smaller update
                ' figures: 7 MB and 5 minutes, against 20 MB and 20 minutes when nothing is
                ' installed.
                Assert.Equal("- dimensione: 7 MB", form.LabelDimensione.Text)
                Assert.Equal("- tempo di installazione: circa 5 min", form.LabelTempo.Text)
            End Using
        Next
        ' Only an unrelated uninstall entry, so no installed version is found.
        SetRegistry(other, "DisplayName", "Altro")
        Using form = Shown(NewFolder())
            Assert.Equal("", form.LabelInstallata.Text)
            Assert.False(form.LabelVerInstallata.Visible)
            Assert.Equal("- dimensione: 20 MB", form.LabelDimensione.Text)
            Assert.Equal("- tempo di installazione: circa 20 min", form.LabelTempo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TempFolderFromTheRegistryGetsTheLog()
        Dim config = NewFolder()
        ' IatrosMSSQLConfigDir moves the check log to config\temp.
        SetRegistry(AcnKey, "Versione", "2.5.0", CartelleKey, "IatrosMSSQLConfigDir", config)
        Serve("SetupIatrosNET_2_5_x64")
        ' Installed and available versions are both 2.5.0, so with "lu" the program must end by
        ' itself, and RunProgram asserts exit code 0.
        RunProgram(CopyProgram(), "lu")
        Assert.Contains("installata:2.5.0", File.ReadAllText(Path.Combine(config, "temp", "SetupIatrosNETcheck.log")))
    End Sub

    <Fact>
    Public Sub AvailableVersionComesFromTheServerList()
        SetRegistry(AcnKey, "Versione", "9.0.0")
        ' Installed 9.0.0 is newer than anything listed. The label should come from x64.txt
        ' ("_2_5_x64" read as 2.5.0), while the x86 list is ignored on a 64-bit system.
        Serve("SetupIatrosNET_2_5_x64", "SetupIatrosNET_2_4_x86")
        Using form = Shown(NewFolder())
            Assert.Equal("2.5.0", form.LabelDisponibile.Text)
        End Using
        ' Without x64.txt the label stays empty, even though x86.txt is present.
        Serve(Nothing, "SetupIatrosNET_2_4_x86")
        Using form = Shown(NewFolder())
            Assert.Equal("", form.LabelDisponibile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckLogsAndEndsWithLuOnlyWhenNothingIsNewer()
        SetRegistry(AcnKey, "Versione", "2.5.0")
        Serve("SetupIatrosNET_2_5_x64")
        Dim program = CopyProgram()
        RunProgram(program, "lu")
        ' With no config folder in the registry, the log is written beside the program: two
        ' leading fields, both versions, then "Uscita".
        Assert.Matches("^\S+ \S+ installata:2\.5\.0 disponibile:2\.5\.0 Uscita$", File.ReadAllText(Path.Combine(program, "SetupIatrosNETcheck.log")))

        Dim temp = NewFolder()
        ' Opened without "lu", the form is expected to stay visible and write no check log.
        Using form = Shown(temp)
            Assert.True(form.Visible)
            Assert.False(File.Exists(Path.Combine(temp, "temp", "SetupIatrosNETcheck.log")))
        End Using
    End Sub

    <Fact>
    Public Sub NewerVersionComparesMajorThenMinor()
        ' The method is a non-public instance method, so it is reached through reflection; it
        ' reads the two labels set below.
        Dim newer = GetType(Form1).GetMethod("DisponibileNuovaVersione", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using form As New Form1
            ' The cases check a numeric comparison of major, then minor. 2.9.0 to 2.10.0 counts as
            ' newer because 10 > 9, although "2.10" sorts before "2.9" as text. An empty available
            ' version is never newer, and an empty installed version always loses.
            For Each c In {("2.3.0", "2.5.0", True), ("2.9.0", "3.0.0", True), ("2.9.0", "2.10.0", True), ("2.5.0", "2.5.0", False),
                           ("3.0.0", "2.9.0", False), ("2.5.0", "", False), ("", "2.5.0", True)}
                form.LabelInstallata.Text = c.Item1
                form.LabelDisponibile.Text = c.Item2
                ' The message names the pair that failed.
                Assert.True(c.Item3 = CBool(newer.Invoke(form, Nothing)), c.Item1 & " -> " & c.Item2)
            Next
        End Using
    End Sub
End Class
