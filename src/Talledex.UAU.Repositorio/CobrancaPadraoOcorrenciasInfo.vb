' Holds the five field values of one CobrancaPadraoOcorrencias record as a data object derived
' from Info. All five are plain private fields behind overridable properties, so a
' default-constructed object reads 0, False or Nothing without throwing. ColumnNames returns a
' _CobrancaPadraoOcorrencias.CobrancaPadraoOcorrenciasColumnNames object built lazily and cached.
' CobrancaPadraoOcorrenciasMotivoInfo carries these same five fields plus CodigoMotivo_cpom.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CobrancaPadraoOcorrenciasInfo
Inherits Info

    ''' <summary>
    ''' Assigns via the properties, so derived setter overrides run. Tipo_cpo is the only Boolean
    ''' argument.
    ''' </summary>
    Public Sub New(ByVal Banco_cpo As Short, ByVal TipoCobranca_cpo As Byte, ByVal CodigoOcorrencia_cpo As String, ByVal Tipo_cpo As Boolean, ByVal Descricao_cpo As String)
        Me.Banco_cpo = Banco_cpo
        Me.TipoCobranca_cpo = TipoCobranca_cpo
        Me.CodigoOcorrencia_cpo = CodigoOcorrencia_cpo
        Me.Tipo_cpo = Tipo_cpo
        Me.Descricao_cpo = Descricao_cpo
    End Sub

    ''' <summary>
    ''' Banco_cpo and TipoCobranca_cpo read 0, Tipo_cpo reads False, and the two strings read
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    Private _Banco_cpo as short
    Public Overridable Property Banco_cpo As short
        Get
            Return _Banco_cpo
        End Get
        Set
            _Banco_cpo = Value
        End Set
    End Property

    Private _TipoCobranca_cpo as byte
    Public Overridable Property TipoCobranca_cpo As byte
        Get
            Return _TipoCobranca_cpo
        End Get
        Set
            _TipoCobranca_cpo = Value
        End Set
    End Property

    Private _CodigoOcorrencia_cpo as string
    Public Overridable Property CodigoOcorrencia_cpo As string
        Get
            Return _CodigoOcorrencia_cpo
        End Get
        Set
            _CodigoOcorrencia_cpo = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Boolean has only two states, so a never-assigned Tipo_cpo reads the same as one
    ''' explicitly set to False.
    ''' </summary>
    Private _Tipo_cpo as boolean
    Public Overridable Property Tipo_cpo As boolean
        Get
            Return _Tipo_cpo
        End Get
        Set
            _Tipo_cpo = Value
        End Set
    End Property

    Private _Descricao_cpo as string
    Public Overridable Property Descricao_cpo As string
        Get
            Return _Descricao_cpo
        End Get
        Set
            _Descricao_cpo = Value
        End Set
    End Property

    Private _ColumnNames As _CobrancaPadraoOcorrencias.CobrancaPadraoOcorrenciasColumnNames
    Public Function ColumnNames() As _CobrancaPadraoOcorrencias.CobrancaPadraoOcorrenciasColumnNames
        ' Built once on the first call; later calls on this object return the cached instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CobrancaPadraoOcorrencias.CobrancaPadraoOcorrenciasColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
