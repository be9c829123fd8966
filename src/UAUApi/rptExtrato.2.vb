' Holds the inputs a section report works from: unit, header and titular data tables, two flags, a
' calculation date and a configuration data set. Each of these properties only reads or writes its
' own private field, with no checks, so a null table is passed on as given. Both constructors
' build the report layout first.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class rptExtrato
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Auto-implemented, so these two stay Nothing until a caller sets them.
    ''' </summary>
    Property CodigoEmpresaUauWeb As String
    Property Usuario As String

    Private bytOcultarPago As Byte = 0

    Property dtUnidade() As DataTable
        Get
            Return _DtUnidade
        End Get
        Set(ByVal value As DataTable)
            _DtUnidade = value
        End Set
    End Property
    Property dtCabecalho() As DataTable
        Get
            Return _DtCabecalho
        End Get
        Set(ByVal value As DataTable)
            _DtCabecalho = value
        End Set
    End Property
    Property destacarCustas() As Boolean
        Get
            Return _destacarCustas
        End Get
        Set(ByVal value As Boolean)
            _destacarCustas = value
        End Set
    End Property
    Property residuoVaiComporValorTotal() As Boolean
        Get
            Return _residuoVaiComporValorTotal
        End Get
        Set(ByVal value As Boolean)
            _residuoVaiComporValorTotal = value
        End Set
    End Property
    Property dataCalculo() As Date
        Get
            Return _dataCalculo
        End Get
        Set(ByVal value As Date)
            _dataCalculo = value
        End Set
    End Property

    Property DtTitular() As DataTable
        Get
            Return _DtTitular
        End Get
        Set(ByVal value As DataTable)
            _DtTitular = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub New(ByVal ConfiguracaoExtrato As DataSet)
        InitializeComponent()
        ' Stores the same DataSet object, so later changes by the caller are seen here.
        _ConfigExtrato = ConfiguracaoExtrato
    End Sub

End Class
