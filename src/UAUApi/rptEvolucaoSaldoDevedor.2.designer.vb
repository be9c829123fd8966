Imports GrapeCity.ActiveReports

Partial Public Class rptEvolucaoSaldoDevedor
    Inherits GrapeCity.ActiveReports.SectionReport

    Private _DtUnidade As DataTable

    Private _DtCabecalho As DataTable

    Private _DtTitulares As DataTable

#Region "Designer"

    Private WithEvents Field25 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Field18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Field19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Field20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Field21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Field22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValorPreFin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label62 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label64 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label71 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label65 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtTotalIndice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalPagoCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtResFin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalCreditoCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSaldoAPagar As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label63 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtValorFinanciamento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalPagamentoCef As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label46 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtSaldoFinanciadoAPagar As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSaldoDevedorTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDif As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line11 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line13 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lineVirada As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line10 As GrapeCity.ActiveReports.SectionReportModel.Line

#End Region

    Private bytOcultarPago As Byte = 0

    Public Property dtUnidade() As DataTable
        Get
            Return _DtUnidade
        End Get
        Set(ByVal value As DataTable)
            _DtUnidade = value
        End Set
    End Property

    Public Property dtCabecalho() As DataTable
        Get
            Return _DtCabecalho
        End Get
        Set(ByVal value As DataTable)
            _DtCabecalho = value
        End Set
    End Property

    Public Property dtTitulares() As DataTable
        Get
            Return _DtTitulares
        End Get
        Set(ByVal value As DataTable)
            _DtTitulares = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
