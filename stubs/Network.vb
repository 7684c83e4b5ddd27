'Stand-in, compilato nel programma solo fuori da Windows: sotto Mono
'My.Computer.Network.DownloadFile con showUI True lancia NullReferenceException
'(il dialogo di avanzamento del runtime Visual Basic di Mono imposta un'etichetta mai creata).
'Questo DownloadFile scarica tramite MyBase senza il dialogo; gli altri membri restano quelli del runtime.
Namespace My

    Partial Friend Class MyComputer

        Private ReadOnly dialogFreeNetwork As New NetworkWithoutDialog

        Public Shadows ReadOnly Property Network As NetworkWithoutDialog
            Get
                Return dialogFreeNetwork
            End Get
        End Property

    End Class

    Friend Class NetworkWithoutDialog
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Overloads Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String, showUI As Boolean, connectionTimeout As Integer, overwrite As Boolean)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
        End Sub

    End Class

End Namespace
