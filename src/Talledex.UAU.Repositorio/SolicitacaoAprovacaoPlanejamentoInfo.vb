' Holds one _sap record derived from Info, with Protected fields behind Overridable properties and
' a COM dual interface generated from its public members. Many fields are nullable while their
' properties use plain types, so reading such a property before it has a value throws, and no
' property can set one back to Nothing. The full constructor passes plain values for every field,
' so a record built through it has all nullable fields filled, whereas one built through the empty
' constructor has them all empty. ColumnNames creates one column-names object per instance on
' first use.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitacaoAprovacaoPlanejamentoInfo

    Inherits Info

#Region "Variaveis Locais"

    Protected _Num_sap As Integer

    Protected _Empresa_sap As Short

    Protected _Obra_sap As String

    Protected _Origem_sap As Byte

    Protected _StatusAprovacao_sap As Byte

    Protected _ValorImpactoCustoObra_sap As Double

    Protected _Observacao_sap As String

    Protected _UsrCad_sap As String

    Protected _DataCad_sap As DateTime

    Protected _UsrAprov_sap As String

    ''' <summary>
    ''' From here on every field except _Justificativa_sap is nullable. Each matching property
    ''' converts between the nullable field and its plain type, so Get throws
    ''' InvalidOperationException while the field is Nothing.
    ''' </summary>
    Protected _DataAprovacao_sap As System.Nullable(Of Date)

    Protected _NumCot_sap As System.Nullable(Of Int32)

    Protected _NumSimu_sap As System.Nullable(Of Int16)

    Protected _CodForn_sap As System.Nullable(Of Int32)

    Protected _Anexo_sap As System.Nullable(Of Byte)

    Protected _Justificativa_sap As String

    Protected _NumContrato_sap As System.Nullable(Of Int32)

    Protected _NumProc_sap As System.Nullable(Of Int32)

    Protected _NumParc_sap As System.Nullable(Of Int16)


#End Region

#Region "Construtores"

    ''' <summary>
    ''' Numbers start at 0, strings at Nothing, DataCad_sap at DateTime.MinValue and each nullable
    ''' field at Nothing.
    ''' </summary>
    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type or string, so no argument can leave DataAprovacao_sap
    ''' or the other nullable fields empty; callers that need them empty must use the empty
    ''' constructor and leave those properties unset.
    ''' </summary>
    Public Sub New(ByVal Num_sap As Integer, ByVal Empresa_sap As Short, ByVal Obra_sap As String, ByVal Origem_sap As Byte, ByVal StatusAprovacao_sap As Byte, ByVal ValorImpactoCustoObra_sap As Double, ByVal Observacao_sap As String, ByVal UsrCad_sap As String, ByVal DataCad_sap As DateTime, ByVal UsrAprov_sap As String, ByVal DataAprovacao_sap As DateTime, ByVal NumCot_sap As Integer, ByVal NumSimu_sap As Short, ByVal CodForn_sap As Integer, ByVal Anexo_sap As Byte, ByVal Justificativa_sap As String, ByVal NumContrato_sap As Integer, ByVal NumProc_sap As Integer, ByVal NumParc_sap As Short)
        ' Each line goes through the property via Me., so the property setters wrap values into
        ' the nullable fields, and derived-class overrides of those setters run during
        ' construction.
        Me.Num_sap = Num_sap
        Me.Empresa_sap = Empresa_sap
        Me.Obra_sap = Obra_sap
        Me.Origem_sap = Origem_sap
        Me.StatusAprovacao_sap = StatusAprovacao_sap
        Me.ValorImpactoCustoObra_sap = ValorImpactoCustoObra_sap
        Me.Observacao_sap = Observacao_sap
        Me.UsrCad_sap = UsrCad_sap
        Me.DataCad_sap = DataCad_sap
        Me.UsrAprov_sap = UsrAprov_sap
        Me.DataAprovacao_sap = DataAprovacao_sap
        Me.NumCot_sap = NumCot_sap
        Me.NumSimu_sap = NumSimu_sap
        Me.CodForn_sap = CodForn_sap
        Me.Anexo_sap = Anexo_sap
        Me.Justificativa_sap = Justificativa_sap
        Me.NumContrato_sap = NumContrato_sap
        Me.NumProc_sap = NumProc_sap
        Me.NumParc_sap = NumParc_sap
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Num_sap() As Integer
        Get
            Return _Num_sap
        End Get
        Set(ByVal Value As Integer)
            _Num_sap = Value
        End Set
    End Property

    Public Overridable Property Empresa_sap() As Short
        Get
            Return _Empresa_sap
        End Get
        Set(ByVal Value As Short)
            _Empresa_sap = Value
        End Set
    End Property

    Public Overridable Property Obra_sap() As String
        Get
            Return _Obra_sap
        End Get
        Set(ByVal Value As String)
            _Obra_sap = Value
        End Set
    End Property

    Public Overridable Property Origem_sap() As Byte
        Get
            Return _Origem_sap
        End Get
        Set(ByVal Value As Byte)
            _Origem_sap = Value
        End Set
    End Property

    Public Overridable Property StatusAprovacao_sap() As Byte
        Get
            Return _StatusAprovacao_sap
        End Get
        Set(ByVal Value As Byte)
            _StatusAprovacao_sap = Value
        End Set
    End Property

    Public Overridable Property ValorImpactoCustoObra_sap() As Double
        Get
            Return _ValorImpactoCustoObra_sap
        End Get
        Set(ByVal Value As Double)
            _ValorImpactoCustoObra_sap = Value
        End Set
    End Property

    Public Overridable Property Observacao_sap() As String
        Get
            Return _Observacao_sap
        End Get
        Set(ByVal Value As String)
            _Observacao_sap = Value
        End Set
    End Property

    Public Overridable Property UsrCad_sap() As String
        Get
            Return _UsrCad_sap
        End Get
        Set(ByVal Value As String)
            _UsrCad_sap = Value
        End Set
    End Property

    Public Overridable Property DataCad_sap() As DateTime
        Get
            Return _DataCad_sap
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_sap = Value
        End Set
    End Property

    Public Overridable Property UsrAprov_sap() As String
        Get
            Return _UsrAprov_sap
        End Get
        Set(ByVal Value As String)
            _UsrAprov_sap = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property on a record made with the empty constructor throws, because the
    ''' nullable field is narrowed to DateTime without a check.
    ''' </summary>
    Public Overridable Property DataAprovacao_sap() As DateTime
        Get
            Return _DataAprovacao_sap
        End Get
        Set(ByVal Value As DateTime)
            _DataAprovacao_sap = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: after New() and no assignment, NumCot_sap throws on read; after NumCot_sap = 0 it
    ''' returns 0, and the field can't return to Nothing through this property.
    ''' </summary>
    Public Overridable Property NumCot_sap() As Int32
        Get
            Return _NumCot_sap
        End Get
        Set(ByVal Value As Int32)
            _NumCot_sap = Value
        End Set
    End Property

    Public Overridable Property NumSimu_sap() As Int16
        Get
            Return _NumSimu_sap
        End Get
        Set(ByVal Value As Int16)
            _NumSimu_sap = Value
        End Set
    End Property

    Public Overridable Property CodForn_sap() As Int32
        Get
            Return _CodForn_sap
        End Get
        Set(ByVal Value As Int32)
            _CodForn_sap = Value
        End Set
    End Property

    Public Overridable Property Anexo_sap() As Byte
        Get
            Return _Anexo_sap
        End Get
        Set(ByVal Value As Byte)
            _Anexo_sap = Value
        End Set
    End Property

    Public Overridable Property Justificativa_sap() As String
        Get
            Return _Justificativa_sap
        End Get
        Set(ByVal Value As String)
            _Justificativa_sap = Value
        End Set
    End Property

    Public Overridable Property NumContrato_sap() As Int32
        Get
            Return _NumContrato_sap
        End Get
        Set(ByVal Value As Int32)
            _NumContrato_sap = Value
        End Set
    End Property

    Public Overridable Property NumProc_sap() As Int32
        Get
            Return _NumProc_sap
        End Get
        Set(ByVal Value As Int32)
            _NumProc_sap = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the nullable-backed properties; like the others it exposes Int16 while the field
    ''' holds Nullable(Of Int16).
    ''' </summary>
    Public Overridable Property NumParc_sap() As Int16
        Get
            Return _NumParc_sap
        End Get
        Set(ByVal Value As Int16)
            _NumParc_sap = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs; never cleared afterwards.
    ''' </summary>
    Private _columnNames As _SolicitacaoAprovacaoPlanejamento.SolicitacaoAprovacaoPlanejamentoColumnNames
    ''' <summary>
    ''' Because creation is lazy, a record that never asks for column names never builds the object.
    ''' The first call builds it, and every later call returns that instance.
    ''' </summary>
    Public Function ColumnNames() As _SolicitacaoAprovacaoPlanejamento.SolicitacaoAprovacaoPlanejamentoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SolicitacaoAprovacaoPlanejamento.SolicitacaoAprovacaoPlanejamentoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
