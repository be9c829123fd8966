' Event handlers and helpers for a sales statement section report. The page header and detail
' sections adjust visibility and colour just before printing, and the client group footer derives
' combined totals while it is formatted. PreencheCabecalho copies header data from dtCabecalho
' into report fields, and OcultaTotalizadorAPagarEGeral hides the receivable and general total
' controls. Neither helper handles an event, so they act only when other report code calls them.
Imports System.Data
Imports GrapeCity.ActiveReports.Document.Section
Imports UAU.Repositorio
Imports UAU.Repositorio.ClassesDTO

Partial Public Class rptExtrato
    Inherits GrapeCity.ActiveReports.SectionReport

#Region "Totalizador no rodape do relatorio"
    Private Sub CabecalhoPagina_BeforePrint(sender As Object, e As EventArgs) Handles CabecalhoPagina.BeforePrint
        ' The label follows the text box's visibility on every page, so hiding the box also hides
        ' its caption.
        If txtMostrarValAPag.Visible Then 'So mostrar o label de Mostrar Valores a Conta de acordo com o txtMostrarValAPag
            lblMostrarValAPag.Visible = True
        Else
            lblMostrarValAPag.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides both the receivable (Rec) and general (Ger) totals and their two labels; this routine
    ''' only hides and never makes anything visible again.
    ''' </summary>
    Private Sub OcultaTotalizadorAPagarEGeral()
        lblTotGer.Visible = False
        lblTotRec.Visible = False
        txtTotalPrincipalJurosCorrecaoRec.Visible = False
        txtTotalPrincipalJurosCorrecaoGer.Visible = False
        txtTotalValorParcelaRec.Visible = False
        txtTotalValorParcelaGer.Visible = False
        txtTotalPrincipalJurosRec.Visible = False
        txtTotalPrincipalJurosGer.Visible = False
        txtTotalCorrecaoRec.Visible = False
        txtTotalCorrecaoGer.Visible = False
        txtTotalMultaRec.Visible = False
        txtTotalMultaGer.Visible = False
        txtTotalJurosPorAtrasoRec.Visible = False
        txtTotalJurosPorAtrasoGer.Visible = False
        txtTotalAcrescimoRec.Visible = False
        txtTotalAcrescimoGer.Visible = False
        txtTotalOutrosRec.Visible = False
        txtTotalOutrosGer.Visible = False
        txtTotalDescontoPorAntecipacaoRec.Visible = False
        txtTotalDescontoPorAntecipacaoGer.Visible = False
        txtTotalResiduoRec.Visible = False
        txtTotalResiduoGer.Visible = False
        txtTotalCorrecaoPorAtrasoRec.Visible = False
        txtTotalCorrecaoPorAtrasoGer.Visible = False
        txtTotalPrincipalRec.Visible = False
        txtTotalPrincipalGer.Visible = False
        txtTotalJurParcRec.Visible = False
        txtTotalJurParcGer.Visible = False
    End Sub

#End Region

#Region "Preenchimento dos dados cabecalho"
    Private Sub PreencheCabecalho()
        ' Every row overwrites the same fields, so with several rows the last one wins; with no
        ' rows the fields and _tipoVenda keep their earlier values.
        For Each dtrow As DataRow In dtCabecalho.Rows
            Me.Fields("NumVenda").Value = dtrow("Venda").ToString
            Me.Fields("Endereco").Value = dtrow("Endereco").ToString & " " & dtrow("NumeroEnd").ToString
            Me.Fields("NomeCliente").Value = dtrow("Cliente").ToString
            Me.Fields("Cidade").Value = dtrow("Cidade").ToString
            Me.Fields("UF").Value = dtrow("UF").ToString
            Me.Fields("CEP").Value = dtrow("CEP").ToString
            ' The "d" format gives the current culture's short date pattern.
            Me.Fields("DataVenda").Value = Format(dtrow("DataVenda"), "d")
            Me.Fields("Setor").Value = dtrow("Setor").ToString
            Me.Fields("FoneCom").Value = dtrow("FoneCom").ToString
            Me.Fields("FoneRes").Value = dtrow("FoneRes").ToString
            Me.Fields("FoneCel").Value = dtrow("FoneCel").ToString
            Me.Fields("ValorVenda").Value = dtrow("ValorVenda").ToString
            Me.Fields("StatusVenda").Value = dtrow("StatusVenda").ToString
            ' TipoVenda must convert to a Byte, from 0 to 255.
            _tipoVenda = CType(dtrow("TipoVenda"), Byte)
        Next
    End Sub
#End Region

#Region "GFtrClinet com Format especial"
    Private Sub GFtrCliente_Format(sender As Object, e As EventArgs) Handles GFtrCliente.Format
        If txtSaldoCessaoDireito.Visible Then
            ' Example: a balance of 1000 plus 500 paid gives 1500, which is then reformatted with
            ' the regional default number of decimals; adding a receivable total of 200 below
            ' gives 1700.
            txtRecebidoERecOutros.Text = CDbl(txtSaldoCessaoDireito.Text) + CDbl(txtTotalValorParcelaPagas.Text)
            txtRecebidoERecOutros.Text = FormatNumber(txtRecebidoERecOutros.Text, -1)

            ' Reads back the text it just formatted, so CDbl must parse the culture's grouping and
            ' decimal separators.
            txtRecECessaDireitoAReceber.Text = FormatNumber((CDbl(txtRecebidoERecOutros.Text) + CDbl(txtTotalValorParcelaRec.Text)), -1)
        End If

        ' Adds the receivable residue into the general instalment total, so the flag must be set
        ' before the footer is formatted.
        If residuoVaiComporValorTotal Then
            txtTotalValorParcelaGer.Text = FormatNumber(CDbl(txtTotalValorParcelaGer.Text) + CDbl(txtTotalResiduoRec.Text), -1)
        End If
    End Sub
#End Region

#Region "Margens de erros"
    Private Sub Detalhe_BeforePrint(sender As Object, e As EventArgs) Handles Detalhe.BeforePrint
        ' Example: a due date of yesterday with a blank receipt date turns red. A due date of
        ' today or later, or any receipt date that parses, stays black. The colour is set for
        ' every row because the same control prints each row.
        If CDate(txtDtVencimento.Text) < Date.Today And Not IsDate(txtDtRecebimento.Text) Then
            txtDtVencimento.ForeColor = System.Drawing.Color.Red
        Else
            txtDtVencimento.ForeColor = System.Drawing.Color.Black
        End If
    End Sub
#End Region

End Class
