' Defines a report that derives from the ActiveReports SectionReport base and holds both its input
' data and the controls that lay that data out. Because the class is declared Partial, it can be
' combined with other declarations of the same class name. Callers pass data in through the public
' properties. Each property only stores into, or reads back from, its private backing field, with
' no checks or conversion, so any value assigned, including Nothing, is kept unchanged. Creating
' an instance does nothing beyond running InitializeComponent. The control fields are declared
' WithEvents, and three Double fields start at zero for each new instance.
Partial Public Class rptResumoVenda
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Stores the DataTable exactly as it was assigned through dtUnidade. DataTable is a reference
    ''' type, so any later change the caller makes to that same table is also seen through this
    ''' field.
    ''' </summary>
    Private _DtUnidade As DataTable
    ''' <summary>
    ''' Date is a value type, so until dtCorrecao is assigned this field holds the default Date
    ''' value. Code that reads it cannot tell an unset date apart from that default.
    ''' </summary>
    Private _DtCorrecao As Date
    ''' <summary>
    ''' Like _DtCorrecao, this field keeps the default Date value until dtCalculo is assigned.
    ''' </summary>
    Private _DtCalculo As Date
    ''' <summary>
    ''' Stays Nothing until TotaisAReceber is set. The getter returns this same list reference, so
    ''' items added or removed through any holder of that reference change what the report holds.
    ''' </summary>
    Private _totaisAReceber As List(Of Models.Venda.VendaIntegracao.TotaisAReceber)
    ''' <summary>
    ''' Like _totaisAReceber, this shares its list reference with whoever assigned it and stays
    ''' Nothing until TotaisRecebidos is set.
    ''' </summary>
    Private _totaisRecebidos As List(Of Models.Venda.VendaIntegracao.TotaisRecebidos)
    ''' <summary>
    ''' Holds a single DescontoAplicado object rather than a list, and stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Private _descontoAplicado As Models.Venda.VendaIntegracao.DescontoAplicado
    Private _usuario As String
    Private _NomeEmpresa As String
    Private _CodigoEmpresaUauWeb As String
    ''' <summary>
    ''' An Integer defaults to 0, so a totalParcSelecionadas that was never assigned reads the same
    ''' as an explicit zero.
    ''' </summary>
    Private _totalParcSelecionadas As Integer
    Private _Obra As String
    Private _nomeCliente As String
    ''' <summary>
    ''' Like _totalParcSelecionadas, this reads as 0 until NumVenda is assigned.
    ''' </summary>
    Private _numVenda As Integer

    Public Property dtUnidade As DataTable
        Get
            Return _DtUnidade
        End Get
        Set(value As DataTable)
            _DtUnidade = value
        End Set
    End Property

    Public Property dtCorrecao As Date
        Get
            Return _DtCorrecao
        End Get
        Set(value As Date)
            _DtCorrecao = value
        End Set
    End Property

    Public Property dtCalculo As Date
        Get
            Return _DtCalculo
        End Get
        Set(value As Date)
            _DtCalculo = value
        End Set
    End Property

    Public Property TotaisAReceber As List(Of Models.Venda.VendaIntegracao.TotaisAReceber)
        Get
            Return _totaisAReceber
        End Get
        Set(value As List(Of Models.Venda.VendaIntegracao.TotaisAReceber))
            _totaisAReceber = value
        End Set
    End Property

    Public Property TotaisRecebidos As List(Of Models.Venda.VendaIntegracao.TotaisRecebidos)
        Get
            Return _totaisRecebidos
        End Get
        Set(value As List(Of Models.Venda.VendaIntegracao.TotaisRecebidos))
            _totaisRecebidos = value
        End Set
    End Property

    Public Property DescontoAplicado As Models.Venda.VendaIntegracao.DescontoAplicado
        Get
            Return _descontoAplicado
        End Get
        Set(value As Models.Venda.VendaIntegracao.DescontoAplicado)
            _descontoAplicado = value
        End Set
    End Property

    Public Property usuario As String
        Get
            Return _usuario
        End Get
        Set(value As String)
            _usuario = value
        End Set
    End Property

    Public Property NomeEmpresa As String
        Get
            Return _NomeEmpresa
        End Get
        Set(value As String)
            _NomeEmpresa = value
        End Set
    End Property

    Public Property CodigoEmpresaUauWeb As String
        Get
            Return _CodigoEmpresaUauWeb
        End Get
        Set(value As String)
            _CodigoEmpresaUauWeb = value
        End Set
    End Property

    Public Property totalParcSelecionadas As Integer
        Get
            Return _totalParcSelecionadas
        End Get
        Set(value As Integer)
            _totalParcSelecionadas = value
        End Set
    End Property

    ''' <summary>
    ''' The public name codObra reads and writes the field _Obra. Because the property and field
    ''' names differ, search for both names when tracing this value.
    ''' </summary>
    Public Property codObra As String
        Get
            Return _Obra
        End Get
        Set(value As String)
            _Obra = value
        End Set
    End Property

    Public Property NomeCliente As String
        Get
            Return _nomeCliente
        End Get
        Set(value As String)
            _nomeCliente = value
        End Set
    End Property

    Public Property NumVenda As Integer
        Get
            Return _numVenda
        End Get
        Set(value As Integer)
            _numVenda = value
        End Set
    End Property

    ''' <summary>
    ''' Runs InitializeComponent so the report's controls are set up as the object is built. None of
    ''' the data fields are touched here, so each keeps its default until the caller assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Designer"

    ''' <summary>
    ''' Declaring each control WithEvents lets methods of this class attach to the control's events
    ''' through Handles clauses.
    ''' </summary>
    Private WithEvents lblParcSelecionadas As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtQtdeParc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label24 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label25 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label26 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label27 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label28 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label29 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label30 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtMulta As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtResiduo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtOutros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalAtrasadas As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPorcTotAtras As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotParc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtJurosRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPrincRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCorrecaoRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtJurosAtrasRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label31 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label32 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label33 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label34 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label35 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label36 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label37 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label38 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtMultaRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtResiduoRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtOutrosRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label39 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label41 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtTotalParcRec As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label42 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label44 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label45 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtRecAtraso As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPorcRecAtraso As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtRecAdiantadas As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPorcRecAdian As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMediaDiaAdiant As GrapeCity.ActiveReports.SectionReportModel.TextBox
#End Region

    ''' <summary>
    ''' These Double fields get their 0 initializers once, when the instance is constructed, so
    ''' values added during one use of an instance carry into the next use of that same instance.
    ''' </summary>
    Private totalParcSemDesconto As Double = 0
    Private totalParcComDesconto As Double = 0
    Private totalDesconto As Double = 0
    ''' <summary>
    ''' This control and Line9 are declared outside the Designer region, but they also use
    ''' WithEvents like the controls inside it.
    ''' </summary>
    Private WithEvents txtEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Of all the control fields, this is the only one declared without WithEvents, so no Handles
    ''' clause can name its events. Its field name is also the same as the type name Line.
    ''' </summary>
    Private Line As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
