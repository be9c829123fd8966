' Builds a paid-values tax statement report for one unit, driven by the reporting engine's event
' sequence. Before the report runs, the caller sets the base year, user, company code, the
' unit/holder table and the received-installment table. DataInitialize binds the holders
' subreport, and ReportStart sets the logo, date caption and year labels. FetchData then runs per
' detail row: it formats the company document and swaps in an installment subreport filtered to
' the current sale. ReportEnd drops both subreport references.
Option Strict Off
Option Explicit On

Imports UAUApi
Imports System.IO
Namespace Global.MelteTia
Public Class rptRelatorioIRPF
    Private _ConfigRelIRPF As DataSet
    Private _DadosUnidade As DataTable
    Private _AnoBase As Date
    Private _DadosParcelaRecebida As DataTable
    Private _CodigoEmpresaDradevioWeb, _Usuario, _NomeEmpresaDradevioWeb As String
    Private rptTitRelIRPFSub As rptTitularesRelIRPFSub
    Private rptParcRecebidaIRPFSub As rptParcelaRecebidaIRPFSub
    ''' <summary>
    ''' Last sale key seen by FetchData, in the form "Empresa-Obra-NumVend". It is reset to empty in
    ''' DataInitialize so the first row always builds an installment subreport.
    ''' </summary>
    Private strChaveVenda As String
    ''' <summary>
    ''' Column caption chosen in ReportStart and handed to every installment subreport in FetchData,
    ''' so ReportStart must run first.
    ''' </summary>
    Private strDataIRPF As String

    ''' <summary>
    ''' Only the Year part is read, for the header labels.
    ''' </summary>
    Public WriteOnly Property AnoBase As Date
        Set(value As Date)
            _AnoBase = value
        End Set
    End Property

    ''' <summary>
    ''' Must hold at least one row with a tipo_pes column, because ReportStart reads Rows(0). It is
    ''' also the holders subreport's data source.
    ''' </summary>
    Public Property DadosUnidade As DataTable
        Get
            Return _DadosUnidade
        End Get
        Set(value As DataTable)
            _DadosUnidade = value
        End Set
    End Property

    ''' <summary>
    ''' Needs a ChaveVenda column whose values use the same "Empresa-Obra-NumVend" format that
    ''' FetchData builds.
    ''' </summary>
    Public Property DadosParcelaRecebida As DataTable
        Get
            Return _DadosParcelaRecebida
        End Get
        Set(value As DataTable)
            _DadosParcelaRecebida = value
        End Set
    End Property

    Public Property CodigoEmpresaDradevioWeb As String
        Get
            Return _CodigoEmpresaDradevioWeb
        End Get
        Set(value As String)
            _CodigoEmpresaDradevioWeb = value
        End Set
    End Property

    Public Property Usuario As String
        Get
            Return _Usuario
        End Get
        Set(value As String)
            _Usuario = value
        End Set
    End Property

    Public Property NomeEmpresaDradevioWeb As String
        Get
            Return _NomeEmpresaDradevioWeb
        End Get
        Set(value As String)
            _NomeEmpresaDradevioWeb = value
        End Set
    End Property

    Private Sub rptRelatorioIRPF_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
        Try
            rptTitRelIRPFSub = New rptTitularesRelIRPFSub
            rptTitRelIRPFSub.DataSource = Me.DadosUnidade
            Me.rptTitularesRelIRPFSub.Report = rptTitRelIRPFSub
            strChaveVenda = ""
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub rptRelatorioIRPF_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        Try
            Dim objConfig As New ConfigGerais.ConfigGeraisController
            Dim strPathImgLogoEmpresa, strPath As String
            strPath = System.Configuration.ConfigurationManager.AppSettings("CaminhoPastaLogotipos")

            strPathImgLogoEmpresa = strPath + "\logo.jpg"

            ' Dir returns an empty string when no file matches, so the default logo.jpg stays
            ' unless a company-prefixed logo exists.
            If Dir(strPath + "\" + _CodigoEmpresaDradevioWeb + "-logo.jpg") <> "" Then
                strPathImgLogoEmpresa = strPath + "\" + _CodigoEmpresaDradevioWeb + "-logo.jpg"
            End If
            Dim base64Imagem As String = Utilitarios.GetLogoEmpresa(strPathImgLogoEmpresa)

            strDataIRPF = ""
            ' A general setting of "0" selects the deposit-date caption, and any other value
            ' selects the payment date.
            If objConfig.RetornarConfiguracoesGerais("confgeral", "WDataReceitaIrpf") = "0" Then
                strDataIRPF = "Dt. Depósito"
            Else
                strDataIRPF = "Dt. Pagamento"
            End If

            ' If the logo helper returns nothing, the image control keeps its designer content.
            If Not String.IsNullOrEmpty(base64Imagem) Then
                Dim ms As MemoryStream = Utilitarios.ImageToStream(base64Imagem)
                Me.imgLogoEmp.Image = System.Drawing.Image.FromStream(ms)
            End If

            Me.txtUsuarioRel.Text = _Usuario.ToUpper
            ' Each label keeps its designer text and gets a year appended. For base year Y, the
            ' exercise label shows Y+1, the "paid until" labels show Y-1, and the "paid in" labels
            ' show Y.
            Me.lblAnoBase.Text = String.Format(Me.lblAnoBase.Text + " {0}", _AnoBase.Year)
            Me.lblExercicioDe.Text = String.Format(Me.lblExercicioDe.Text + " {0}", _AnoBase.Year + 1)
            Me.lblValorPagoAte.Text = String.Format(Me.lblValorPagoAte.Text + " {0}", _AnoBase.Year - 1)
            Me.lblValorPagoSemCustasAte.Text = String.Format(Me.lblValorPagoSemCustasAte.Text + " {0}", _AnoBase.Year - 1)
            Me.lblPagoEm.Text = String.Format(Me.lblPagoEm.Text + " {0}", _AnoBase.Year)
            Me.lblPagoSemCustasEm.Text = String.Format(Me.lblPagoSemCustasEm.Text + " {0}", _AnoBase.Year)

            ' Tipo_Pes - 0 Fisica e 1 Juridica
            If Me.DadosUnidade.Rows(0).Item("tipo_pes").ToString() = "0" Then
                ' The first unit row alone decides IRPF versus IRPJ. An empty DadosUnidade throws
                ' an index error here.
                Me.lblTitulo.Text = "Demonstrativo de valores pagos (IRPF)"
            Else
                Me.lblTitulo.Text = "Demonstrativo de valores pagos (IRPJ)"
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub rptRelatorioIRPF_FetchData(sender As Object, eArgs As FetchEventArgs) Handles Me.FetchData
        Try
            ' The formatted value is written back into the field so bound controls show it. Null
            ' or blank values are left untouched.
            If Not IsDBNull(Me.Fields("CGC_emp").Value) AndAlso Not String.IsNullOrWhiteSpace(Me.Fields("CGC_emp").Value.ToString()) Then
                Me.Fields("CGC_emp").Value = Talledex.UAU.Comp.MetodosGerais.FormataCpfCnpj(Me.Fields("CGC_emp").Value.ToString(), 1, False)
            End If
            ' The subreport is rebuilt only when the key changes, so rows of one sale must arrive
            ' consecutively, or the sale's installments are shown again in separate blocks.
            If strChaveVenda <> Me.Fields("Empresa_prc").Value & "-" & Me.Fields("Obra_prc").Value & "-" & Me.Fields("NumVend_prc").Value Then
                strChaveVenda = Me.Fields("Empresa_prc").Value & "-" & Me.Fields("Obra_prc").Value & "-" & Me.Fields("NumVend_prc").Value
                rptParcRecebidaIRPFSub = New rptParcelaRecebidaIRPFSub
                ' Select returns the matching DataRow array. The key is placed inside quotes in
                ' the filter expression.
                rptParcRecebidaIRPFSub.DataSource = Me.DadosParcelaRecebida.Select("ChaveVenda = '" & strChaveVenda & "'")
                rptParcRecebidaIRPFSub.ajustaDataIRPF(strDataIRPF)
                Me.rptParcelaRecebidaIRPFSub.Report = rptParcRecebidaIRPFSub
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' References are cleared after rendering. A new run recreates both subreports in
    ''' DataInitialize and FetchData.
    ''' </summary>
    Private Sub rptRelatorioIRPF_ReportEnd(sender As Object, e As EventArgs) Handles Me.ReportEnd
        rptParcRecebidaIRPFSub = Nothing
        rptTitRelIRPFSub = Nothing
    End Sub

    ''' <summary>
    ''' Sets the sale group's height before rendering: True gives the shorter 1.2985415 and False
    ''' gives 2.677083.
    ''' </summary>
    Public Sub configuraRelatorio(ByVal blnConfiguracao As Boolean)
        If blnConfiguracao Then
            Me.GrPVenda.Height = 1.2985415!
        Else
            Me.GrPVenda.Height = 2.677083
        End If
    End Sub


End Class
End Namespace
