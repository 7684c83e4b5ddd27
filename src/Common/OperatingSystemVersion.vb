Namespace Common

    Public Enum Architecture
        x86
        x64
    End Enum

    'Versione del sistema in esecuzione, come Form1 la mostra e la controlla.
    Public Class OperatingSystemVersion
        ''' <summary>
        ''' Each instance reads Environment.OSVersion once, when it is built, and every property
        ''' below works from that one value.
        ''' </summary>
        Private ReadOnly os As OperatingSystem = Environment.OSVersion

        ''' <summary>
        ''' The constructor is private, so instances come only from Current, which builds a new one
        ''' on each call.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Current As OperatingSystemVersion
            Get
                Return New OperatingSystemVersion
            End Get
        End Property

        Public ReadOnly Property OSMajorVersion As Integer
            Get
                Return os.Version.Major
            End Get
        End Property

        Public ReadOnly Property OSMinorVersion As Integer
            Get
                Return os.Version.Minor
            End Get
        End Property

        'Il numero in "Service Pack 3"; 0 senza service pack.
        Public ReadOnly Property OSServicePackMajor As Integer
            Get
                ' Takes the first run of digits in the service pack text: "Service Pack 3" gives
                ' "3", so 3. Text with no digits gives no match, so 0.
                Dim number = Text.RegularExpressions.Regex.Match(os.ServicePack, "\d+")
                Return If(number.Success, CInt(number.Value), 0)
            End Get
        End Property

        Public ReadOnly Property OSArchitecture As Architecture
            Get
                ' Reports the bitness of the operating system, not of the process: a 32-bit
                ' process on a 64-bit system still gets x64.
                Return If(Environment.Is64BitOperatingSystem, Architecture.x64, Architecture.x86)
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' Gives the full version text, which the tests expect to see in Label1.
            Return os.VersionString
        End Function
    End Class

End Namespace
