' Keeps the input values of an ActiveReports section report as public properties and declares some
' of the report's layout controls. Each property simply reads and writes a private field, with no
' checks or conversion. Callers must therefore set the values before the report runs, and the
' report reads whatever was last assigned. The class is declared Partial, so these fields are
' state shared with any other declaration of the same class.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports UAU.ContratosVendas.AppServices
Imports UAU.Helpers

Partial Public Class rptEvolucaoSaldoDevedor
    Inherits GrapeCity.ActiveReports.SectionReport

#Region "Variáveis Globais"
    Dim _NomeEmpresaUauWeb As String
    ''' <summary>
    ''' Byte, so it holds only 0 to 255. No property exposes this field, so only code inside the
    ''' class can set it.
    ''' </summary>
    Dim _tipoVenda As Byte
    Dim _descricaoEmpreendimento As String
    Dim _NomeCliente As String
    Dim _Venda As String
    ''' <summary>
    ''' Date and DateTime are the same .NET type, so DataVenda stores its value here unchanged.
    ''' </summary>
    Dim _DataVenda As Date
    Dim _Unidade As String
    Dim _ContratoCEF As String
    ''' <summary>
    ''' Kept as text rather than Date, so nothing parses or checks the value when it is assigned.
    ''' </summary>
    Dim _DataFinanciamento As String
    Dim _Retroacao As Int32
    Dim _NumeroContrato As String
    ''' <summary>
    ''' Backs the RelSimplificado property even though the names differ.
    ''' </summary>
    Dim _blnSimplificado As Boolean

    ''' <summary>
    ''' A DataSet that no property exposes, so it can be read or filled only from within the class.
    ''' </summary>
    Dim _ConfigExtrato As DataSet

    Public Property CodigoEmpresaUauWeb() As String
        Get
            Return _CodigoEmpresaUauWeb
        End Get
        Set(ByVal value As String)
            _CodigoEmpresaUauWeb = value
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property

    Public Property NomeEmpresaUauWeb() As String
        Get
            Return _NomeEmpresaUauWeb
        End Get
        Set(ByVal value As String)
            _NomeEmpresaUauWeb = value
        End Set
    End Property

    Public Property NomeCliente() As String
        Get
            Return _NomeCliente
        End Get
        Set(ByVal value As String)
            _NomeCliente = value
        End Set
    End Property

    Public Property Venda() As String
        Get
            Return _Venda
        End Get
        Set(ByVal value As String)
            _Venda = value
        End Set
    End Property

    Public Property ContratoCEF() As String
        Get
            Return _ContratoCEF
        End Get
        Set(ByVal value As String)
            _ContratoCEF = value
        End Set
    End Property

    ''' <summary>
    ''' If this is never set, the getter returns the Date default, DateTime.MinValue (01/01/0001),
    ''' rather than Nothing.
    ''' </summary>
    Public Property DataVenda() As DateTime
        Get
            Return _DataVenda
        End Get
        Set(ByVal value As DateTime)
            _DataVenda = value
        End Set
    End Property

    Public Property Unidade() As String
        Get
            Return _Unidade
        End Get
        Set(ByVal value As String)
            _Unidade = value
        End Set
    End Property

    Public Property DescricaoEmpreendimento() As String
        Get
            Return _descricaoEmpreendimento
        End Get
        Set(ByVal value As String)
            _descricaoEmpreendimento = value
        End Set
    End Property

    Public Property ValorFinanciado() As Double
        Get
            Return _ValorFinanciado
        End Get
        Set(ByVal value As Double)
            _ValorFinanciado = value
        End Set
    End Property

    Public Property DataFinanciamento() As String
        Get
            Return _DataFinanciamento
        End Get
        Set(ByVal value As String)
            _DataFinanciamento = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 when the caller never assigns it.
    ''' </summary>
    Public Property Retroacao() As Int32
        Get
            Return _Retroacao
        End Get
        Set(ByVal value As Int32)
            _Retroacao = value
        End Set
    End Property

    Public Property NumeroContrato() As String
        Get
            Return _NumeroContrato
        End Get
        Set(ByVal value As String)
            _NumeroContrato = value
        End Set
    End Property

    Public Property ValorPreFinanciamento() As Double
        Get
            Return _ValorPreFinanciamento
        End Get
        Set(ByVal value As Double)
            _ValorPreFinanciamento = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in _blnSimplificado and defaults to False when not set.
    ''' </summary>
    Public Property RelSimplificado() As Boolean
        Get
            Return _blnSimplificado
        End Get
        Set(ByVal value As Boolean)
            _blnSimplificado = value
        End Set
    End Property

    Public Property ValorResFinanc() As Double
        Get
            Return _ValorResFinanc
        End Get
        Set(ByVal value As Double)
            _ValorResFinanc = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Byte, so a value such as 300 cannot be stored and fails when converted to Byte
    ''' before the setter runs.
    ''' </summary>
    Public Property TipoIndice() As Byte
        Get
            Return _bytTipoIndiceGeral
        End Get
        Set(ByVal value As Byte)
            _bytTipoIndiceGeral = value
        End Set
    End Property

#End Region

#Region "Controles do Index"
    ''' <summary>
    ''' Control fields for the report layout. They are Nothing until they are assigned, so any code
    ''' that uses them must run after the controls are created.
    ''' </summary>
    Private LinhaCabecalho2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Label30 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Label34 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private lblRodape As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtNumeroPagina As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblPagina As GrapeCity.ActiveReports.SectionReportModel.Label
    Private linhaRodape As GrapeCity.ActiveReports.SectionReportModel.Line

#End Region

End Class
