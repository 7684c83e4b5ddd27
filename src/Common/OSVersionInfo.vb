Namespace Common

    'Valori grezzi del sistema in esecuzione, come li riporta Environment.
    Public Class OSVersionInfo
        Public ReadOnly OSVersion As OperatingSystem = Environment.OSVersion
        Public ReadOnly Is64BitOperatingSystem As Boolean = Environment.Is64BitOperatingSystem
    End Class

End Namespace
