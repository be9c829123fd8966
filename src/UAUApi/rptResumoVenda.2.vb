' Fills in a sales summary section report for one sale. It shows the client, the building, the
' discount applied, each installment at its discounted value, and the totals to receive and
' received. ReportStart fills the header from configuration and shared values, and DataInitialize
' registers fields and attaches the units subreport. Section Format events call small fill
' routines, and each Detail row adds to three running totals. The client group footer prints those
' totals, so they hold the sum of the detail rows formatted before it. The totals to receive and
' received are read only from the first item of their lists.
Imports System.Configuration
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports UAU.Vendas
Imports UAU.Helpers

Partial Public Class rptResumoVenda
    Inherits SectionReport

    Private WithEvents txtJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtTotPg As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtPrincipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtJurosAtras As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents GrpCliente As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GrpProd As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents GFtrProd As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GFtrCliente As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents GrpUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' The units subreport is attached in DataInitialize only when dtUnidade has rows; otherwise
    ''' its group header GrpUnidades is hidden instead.
    ''' </summary>
    Friend WithEvents sbrUnidades As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents GFtrUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line

#Region "Métodos de Eventos"

    Private Sub rptResumoVenda_DataInitialize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DataInitialize
        Try
            Me.Fields.Add("Parcela")
            Me.Fields.Add("dataDeVencimento")
            Me.Fields.Add("ValorParcSemDesconto")
            Me.Fields.Add("ValorDesconto")
            Me.Fields.Add("ValorParcComDesconto")
            Me.Fields.Add("venda")
            Me.Fields.Add("Endereco")
            Me.Fields.Add("NomeCliente")

            ' With no unit rows there is nothing to bind, so the whole units group is hidden
            ' rather than left showing an empty subreport.
            If dtUnidade.Rows.Count > 0 Then

                Dim rptUnidades As New rptUnidadesExtratoSub

                rptUnidades.DataSource = dtUnidade

                Me.sbrUnidades.Report = rptUnidades

            Else
                Me.GrpUnidades.Visible = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub rptResumoVenda_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        Dim logo As String
        ' The logo path is the configured folder followed by the company code and a fixed file
        ' name. The image is loaded only when GetLogoEmpresa returns a non-empty string, so a
        ' missing logo leaves imgLogoEmp unchanged.
        logo = Utilitarios.GetLogoEmpresa(ConfigurationManager.AppSettings("CaminhoPastaLogotipos") + _CodigoEmpresaUauWeb + "\logo.jpg")
        If Not String.IsNullOrEmpty(logo) Then
            Dim imgStream = Utilitarios.ImageToStream(logo)
            Me.imgLogoEmp.Image = System.Drawing.Image.FromStream(imgStream)
        End If

        Me.txtEmpresa.Text = NomeEmpresa
        Me.txtUsuarioRel.Text = _usuario.ToUpper
        ' The parts are joined without zero padding, so 9 hours, 5 minutes and 3 seconds prints as
        ' 9:5:3.
        Me.txtHoras.Text = Now.Hour & ":" & Now.Minute & ":" & Now.Second
        Me.txtDtBase.Text = Format(_DtCalculo, "dd/MM/yyyy")
        Me.txtDataCorrecao.Text = Format(_DtCorrecao, "dd/MM/yyyy")
        ' Upper-cases only the first character of the culture's long date, for example turning a
        ' lowercase weekday name into a capitalised one, and leaves the rest as formatted.
        Me.txtDataRelatorio.Text = Format(Now.Date, "Long Date").Substring(0, 1).ToUpper + Format(Now.Date, "Long Date").Substring(1)
    End Sub

    Private Sub GFtrCliente_Format(sender As Object, e As EventArgs) Handles GFtrCliente.Format
        PreencherTotaisGerais()
    End Sub

    Private Sub Detalhe_Format(sender As Object, e As EventArgs) Handles Detalhe.Format
        ' Rows whose first field is Nothing are neither printed nor added to the totals.
        If (Not IsNothing(Fields(0).Value)) Then

            Me.txtParcela.Text = Me.Fields("numeroDaParcela").Value & " - " & Me.Fields("desctipoParcela").Value
            ' The shown value is the gross value minus the discount; for a valor of 1000 and a
            ' valorDoDesconto of 50 it prints 950.00.
            Me.txtValorParcComDesconto.Text = Format(Me.Fields("valor").Value - Me.Fields("valorDoDesconto").Value, "Standard")

            ' Running totals shared with PreencherTotaisGerais, which prints them in the client
            ' footer. With rows (1000, 50) and (2000, 0), the totals end as 2950 with discount,
            ' 3000 without and 50 of discount.
            totalParcComDesconto += Me.Fields("valor").Value - Me.Fields("valorDoDesconto").Value
            totalParcSemDesconto += Me.Fields("valor").Value
            totalDesconto += Me.Fields("valorDoDesconto").Value

        End If

    End Sub

    Private Sub CabecalhoPagina_Format(sender As Object, e As EventArgs) Handles CabecalhoPagina.Format

        'Preencher Dados dos Tipos de Parcelas Selecionadas
        PreencherDadosParcelasSelecionadas()
    End Sub

    Private Sub GrpProd_Format(sender As Object, e As EventArgs) Handles GrpProd.Format

        'Preencher Dados do Desconto Aplicado
        PreencherDescontoAplicado()
    End Sub

    Private Sub GrpCliente_Format(sender As Object, e As EventArgs) Handles GrpCliente.Format

        'Preencher Cabeçalho do Cliente
        PreencherCabecalhoCliente()
    End Sub

#End Region

#Region "Métodos Privados"

    Private Sub PreencherCabecalhoCliente()

        Me.txtCliente.Text = _nomeCliente
        Me.txtObra.Text = _Obra
        Me.txtVenda.Text = _numVenda

    End Sub

    Private Sub PreencherDadosParcelasSelecionadas()

        ' Page header Format runs on every page, so the visibility of the selected-installment
        ' labels is reset on each page from the current count.
        If totalParcSelecionadas > 0 Then

            Me.lblSelecionadas.Visible = True
            Me.txtQtdeParcSel.Visible = True
            Me.lblParcSelecionadas.Visible = True
            Me.txtQtdeParc.Visible = True

            Me.txtQtdeParcSel.Text = totalParcSelecionadas
            ' The same count goes to both boxes; PreencherTotaisGerais writes txtQtdeParc again
            ' later when the to-receive list is non-empty.
            Me.txtQtdeParc.Text = totalParcSelecionadas
        Else

            Me.lblSelecionadas.Visible = False
            Me.txtQtdeParcSel.Visible = False
            Me.lblParcSelecionadas.Visible = False
            Me.txtQtdeParc.Visible = False

        End If
    End Sub

    Private Sub PreencherDescontoAplicado()

        Me.txtDescDesconto.Text = DescontoAplicado.descricaoDesconto
        Me.txtPorcDesc.Text = Format(DescontoAplicado.percentualDescontoAplic, "Standard")

        ' The description is compared upper-cased, so casing in the data does not matter. Any
        ' description other than these three leaves the type and Habite-se fields with their
        ' previous visibility.
        If DescontoAplicado.descricaoDesconto.ToUpper = "DESCONTO GERAL" Or DescontoAplicado.descricaoDesconto.ToUpper = "SEM DESCONTO" Then
            Me.lblTipoDesc.Visible = False
            Me.txtTipoDesconto.Visible = False
            Me.lblHabitese.Visible = False
            Me.txtHabitese.Visible = False
        ElseIf DescontoAplicado.descricaoDesconto.ToUpper = "DESCONTO ANTECIPADO" Then
            Me.lblTipoDesc.Visible = True
            Me.txtTipoDesconto.Visible = True
            Me.txtTipoDesconto.Text = DescontoAplicado.descricaoTipoDesconto
            Me.lblHabitese.Visible = True
            Me.txtHabitese.Visible = True
            ' The boolean flag prints as "1 - Sim" when True and "0 - Não" otherwise.
            Me.txtHabitese.Text = IIf(DescontoAplicado.descontoAteHabitese = True, "1 - Sim", "0 - Não")
        End If

    End Sub

    ''' <summary>
    ''' Called from the client group footer Format, after that client's detail rows have been added
    ''' to the running totals.
    ''' </summary>
    Private Sub PreencherTotaisGerais()

        Me.txtTotalParcComDesconto.Text = Format(totalParcComDesconto, "Standard")
        Me.txtTotalSemDesconto.Text = Format(totalParcSemDesconto, "Standard")
        Me.txtTotalDesconto.Text = Format(totalDesconto, "Standard")

        ' When a list is empty, its block is skipped and those text boxes keep whatever text they
        ' already had.
        If TotaisAReceber.Count > 0 Then
            'Quantidade de Parcelas Selecionadas
            Me.txtQtdeParc.Text = totalParcSelecionadas

            'Total Parcelas a Receber
            Me.txtTotPg.Text = Format(TotaisAReceber.Item(0).valorSaldoDevedor, "Standard")
            Me.txtPrincipal.Text = Format(TotaisAReceber.Item(0).valorPrincipal, "Standard")
            Me.txtJuros.Text = Format(TotaisAReceber.Item(0).valorJuros, "Standard")
            Me.txtCorrecao.Text = Format(TotaisAReceber.Item(0).valorCorrecao, "Standard")
            Me.txtMulta.Text = Format(TotaisAReceber.Item(0).valorMulta, "Standard")
            Me.txtJurosAtras.Text = Format(TotaisAReceber.Item(0).valorJurosAtraso, "Standard")
            Me.txtResiduo.Text = Format(TotaisAReceber.Item(0).valorResiduoNaoGerado, "Standard")
            Me.txtOutros.Text = Format(TotaisAReceber.Item(0).outrosValores, "Standard")
            Me.txtTotal.Text = TotaisAReceber.Item(0).totalParcelas
            Me.txtTotalAtrasadas.Text = TotaisAReceber.Item(0).totalParcelasAtrasadas
            Me.txtPorcTotAtras.Text = Format(TotaisAReceber.Item(0).percentualAtrasadas, "Standard") & " %"

        End If

        If TotaisRecebidos.Count > 0 Then
            'Total Parcelas Recebidas
            Me.txtTotalRec.Text = Format(TotaisRecebidos.Item(0).valorTotalRecebido, "Standard")
            Me.txtPrincRec.Text = Format(TotaisRecebidos.Item(0).valorPrincipal, "Standard")
            Me.txtJurosRec.Text = Format(TotaisRecebidos.Item(0).valorJuros, "Standard")
            Me.txtCorrecaoRec.Text = Format(TotaisRecebidos.Item(0).valorCorrecao, "Standard")
            Me.txtMultaRec.Text = Format(TotaisRecebidos.Item(0).valorMulta, "Standard")
            Me.txtJurosAtrasRec.Text = Format(TotaisRecebidos.Item(0).valorJurosAtraso, "Standard")
            Me.txtResiduoRec.Text = Format(TotaisRecebidos.Item(0).valorDescontoAcrescimo, "Standard")
            Me.txtOutrosRec.Text = Format(TotaisRecebidos.Item(0).outrosValores, "Standard")
            Me.txtTotalParcRec.Text = TotaisRecebidos.Item(0).totalParcelas
            Me.txtRecAtraso.Text = TotaisRecebidos.Item(0).totalRecebidasAtrasadas
            Me.txtRecAdiantadas.Text = TotaisRecebidos.Item(0).totalRecebidasAdiantadas
            Me.txtPorcRecAdian.Text = Format(TotaisRecebidos.Item(0).percentualRecebidasAdiantadas, "Standard") & " %"
            Me.txtPorcRecAtraso.Text = Format(TotaisRecebidos.Item(0).percentualRecebidasAtrasadas, "Standard") & " %"
            Me.txtMediaDiaAdiant.Text = TotaisRecebidos.Item(0).mediaDiasAdiantamento
        End If

        ' The overall count is obtained by parsing the two counts already written to the text
        ' boxes above, so it depends on both holding whole-number text. For example, 36 to receive
        ' and 24 received gives 60.
        Me.txtTotParc.Text = CInt(Me.txtTotal.Text) + CInt(Me.txtTotalParcRec.Text)

    End Sub

#End Region

End Class
