'Stand-in dell'installatore (SetupIatrosNET_..._x64.exe / _x86.exe e quello _offline), un altro programma non ricostruito qui:
'dice che è stato avviato, con il proprio percorso e gli argomenti, sull'output e in una riga aggiunta a
'SetupIatrosNET-stand-in.log accanto a sé.
Imports System.IO

Module SetupIatrosNET

    Sub Main(args As String())
        Dim self As String = Reflection.Assembly.GetExecutingAssembly().Location
        Dim line As String = "installatore avviato: " & self & " argomenti: " & String.Join(" ", args)
        Console.WriteLine(line)
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(self), "SetupIatrosNET-stand-in.log"), line & Environment.NewLine)
    End Sub

End Module
