' Holds one record that ties an Integer NumCspc_cdemp to a CodigoDem_cdemp/Parte_cdemp pair, two
' Byte type codes, and a creation user and date. The pair has the same Integer shape as the
' Codigo/Parte fields on ConfigSPEDPisCofinsApuracaoLucroRealInfo. The class derives from Info,
' stores values without checks, and builds its column-name helper lazily.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ConfigSPEDPisCofinsDemonstrativoParte

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofinsDemonstrativoParteInfo
    Inherits Info

    Sub New()

    End Sub

    ''' <summary>
    ''' Arguments are positional and UsrCad_cdemp comes before DataCad_cdemp here, the reverse of
    ''' ConfigSPEDPisCofinsContaInfo, so copying a call from one class to the other does not carry
    ''' over. All values pass through the overridable setters.
    ''' </summary>
    Sub New(ByVal NumCspc_cdemp As Integer, ByVal CodigoDem_cdemp As Integer, ByVal Parte_cdemp As Integer, ByVal TipoDemonstrativo_cdemp As Byte, ByVal UsrCad_cdemp As String, ByVal DataCad_cdemp As Date, ByVal TipoLancamento_cdemp As Byte)
        Me.NumCspc_cdemp = NumCspc_cdemp
        Me.CodigoDem_cdemp = CodigoDem_cdemp
        Me.Parte_cdemp = Parte_cdemp
        Me.TipoDemonstrativo_cdemp = TipoDemonstrativo_cdemp
        Me.UsrCad_cdemp = UsrCad_cdemp
        Me.DataCad_cdemp = DataCad_cdemp
        Me.TipoLancamento_cdemp = TipoLancamento_cdemp
    End Sub

    Dim _NumCspc_cdemp As Integer
    Public overridable Property NumCspc_cdemp() As Integer
        Get
            Return _NumCspc_cdemp
        End Get
        Set
            _NumCspc_cdemp = Value
        End Set
    End Property

    Dim _CodigoDem_cdemp As Integer
    Public overridable Property CodigoDem_cdemp() As Integer
        Get
            Return _CodigoDem_cdemp
        End Get
        Set
            _CodigoDem_cdemp = Value
        End Set
    End Property

    Dim _Parte_cdemp As Integer
    Public overridable Property Parte_cdemp() As Integer
        Get
            Return _Parte_cdemp
        End Get
        Set
            _Parte_cdemp = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte restricts TipoDemonstrativo_cdemp and TipoLancamento_cdemp to 0 through 255; the class
    ''' accepts any value in that range.
    ''' </summary>
    Dim _TipoDemonstrativo_cdemp As Byte
    Public overridable Property TipoDemonstrativo_cdemp() As Byte
        Get
            Return _TipoDemonstrativo_cdemp
        End Get
        Set
            _TipoDemonstrativo_cdemp = Value
        End Set
    End Property

    Dim _UsrCad_cdemp As String
    Public overridable Property UsrCad_cdemp() As String
        Get
            Return _UsrCad_cdemp
        End Get
        Set
            _UsrCad_cdemp = Value
        End Set
    End Property

    Dim _DataCad_cdemp As Date
    Public overridable Property DataCad_cdemp() As Date
        Get
            Return _DataCad_cdemp
        End Get
        Set
            _DataCad_cdemp = Value
        End Set
    End Property

    Dim _TipoLancamento_cdemp As Byte
    Public overridable Property TipoLancamento_cdemp() As Byte
        Get
            Return _TipoLancamento_cdemp
        End Get
        Set
            _TipoLancamento_cdemp = Value
        End Set
    End Property

    Private _columnNames As ConfigSPEDPisCofinsDemonstrativoParteColumnNames
    ''' <summary>
    ''' Created on first call and reused for this instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As ConfigSPEDPisCofinsDemonstrativoParteColumnNames
        If _columnNames Is Nothing Then _columnNames = New ConfigSPEDPisCofinsDemonstrativoParteColumnNames()
        Return _columnNames
    End Function

End Class
