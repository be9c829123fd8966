' Holds the six field values of one CobrancaPadraoOcorrenciasMotivo record as a data object
' derived from Info. It repeats the five fields of CobrancaPadraoOcorrenciasInfo under the _cpom
' suffix and adds CodigoMotivo_cpom. Every value sits in a plain private field behind an
' overridable property, so no property throws on read. ColumnNames lazily creates and caches a
' _CobrancaPadraoOcorrenciasMotivo.CobrancaPadraoOcorrenciasMotivoColumnNames object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CobrancaPadraoOcorrenciasMotivoInfo
Inherits Info

    ''' <summary>
    ''' Every argument passes through its property setter, so derived overrides run during
    ''' construction. The argument order places CodigoMotivo_cpom between Tipo_cpom and
    ''' Descricao_cpom, so positional callers must follow that order.
    ''' </summary>
    Public Sub New(ByVal Banco_cpom As Short, ByVal TipoCobranca_cpom As Byte, ByVal CodigoOcorrencia_cpom As String, ByVal Tipo_cpom As Boolean, ByVal CodigoMotivo_cpom As String, ByVal Descricao_cpom As String)
        Me.Banco_cpom = Banco_cpom
        Me.TipoCobranca_cpom = TipoCobranca_cpom
        Me.CodigoOcorrencia_cpom = CodigoOcorrencia_cpom
        Me.Tipo_cpom = Tipo_cpom
        Me.CodigoMotivo_cpom = CodigoMotivo_cpom
        Me.Descricao_cpom = Descricao_cpom
    End Sub

    ''' <summary>
    ''' Leaves Banco_cpom and TipoCobranca_cpom at 0, Tipo_cpom at False, and the three strings at
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Private fields mean derived classes can change values only through the overridable
    ''' properties.
    ''' </summary>
    Private _Banco_cpom as short
    Public Overridable Property Banco_cpom As short
        Get
            Return _Banco_cpom
        End Get
        Set
            _Banco_cpom = Value
        End Set
    End Property

    Private _TipoCobranca_cpom as byte
    Public Overridable Property TipoCobranca_cpom As byte
        Get
            Return _TipoCobranca_cpom
        End Get
        Set
            _TipoCobranca_cpom = Value
        End Set
    End Property

    Private _CodigoOcorrencia_cpom as string
    Public Overridable Property CodigoOcorrencia_cpom As string
        Get
            Return _CodigoOcorrencia_cpom
        End Get
        Set
            _CodigoOcorrencia_cpom = Value
        End Set
    End Property

    Private _Tipo_cpom as boolean
    ''' <summary>
    ''' Tipo_cpom is a plain Boolean, so an unset value and False cannot be told apart.
    ''' </summary>
    Public Overridable Property Tipo_cpom As boolean
        Get
            Return _Tipo_cpom
        End Get
        Set
            _Tipo_cpom = Value
        End Set
    End Property

    Private _CodigoMotivo_cpom as string
    Public Overridable Property CodigoMotivo_cpom As string
        Get
            Return _CodigoMotivo_cpom
        End Get
        Set
            _CodigoMotivo_cpom = Value
        End Set
    End Property

    Private _Descricao_cpom as string
    Public Overridable Property Descricao_cpom As string
        Get
            Return _Descricao_cpom
        End Get
        Set
            _Descricao_cpom = Value
        End Set
    End Property

    Private _ColumnNames As _CobrancaPadraoOcorrenciasMotivo.CobrancaPadraoOcorrenciasMotivoColumnNames
    Public Function ColumnNames() As _CobrancaPadraoOcorrenciasMotivo.CobrancaPadraoOcorrenciasMotivoColumnNames
        ' Creates the column-names object only on the first call and reuses it for this instance
        ' afterwards.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CobrancaPadraoOcorrenciasMotivo.CobrancaPadraoOcorrenciasMotivoColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
