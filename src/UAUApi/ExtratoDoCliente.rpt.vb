' Lays out the optional columns of a customer statement report from the column selection held in
' the DataSet _ConfigExtrato. VerificaPermissoes first hides every optional label, detail box and
' total box. It then turns each selected row's Campo_exc code into a fixed position code, sorts
' those codes, and walks them in ascending order, showing each chosen column just right of the
' previous one. Some codes switch whole sections or caption pairs on or off instead of adding a
' column, and one fetches a balance through ExtratoDoClienteController. If no code turned the
' amount-to-pay total on, the method ends by calling OcultaTotalizadorAPagarEGeral.
Imports System.Web
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Drawing
Imports UAU.Web.Aplicacao.Modulos.Utilitarios.Relatorios

Partial Public Class rptExtrato
    Inherits GrapeCity.ActiveReports.SectionReport

#Region "Subs"

    ''' <summary>
    ''' Rebuilds visibility and horizontal position of the report's optional controls, so every run
    ''' starts from the reset below rather than from whatever an earlier run left. Column order on
    ''' the page comes from the sorted position codes, not from the order of rows in the selection
    ''' table.
    ''' </summary>
    Private Sub VerificaPermissoes()
        ' Only the first table is read, and only its Campo_exc column. Each row stands for one
        ' selected item.
        Dim ColunasSelecionadas As DataSet = _ConfigExtrato
        ' Running left edge for the next visible column. It starts at 0.03, and each placed column
        ' pushes it right by that column's width plus a 0.01 gap.
        Dim MargemEsquerdaArbarXDefault As Single = 0.03
        ' Holds the balance returned for position code 25. It is only assigned and formatted
        ' inside that case.
        Dim Top As Double
        ' The controller is created on every call, even when position code 25 never comes up.
        Dim extratoDoClienteController As New ExtratoDoCliente.ExtratoDoClienteController()

        ' Reset block: every optional column's caption, detail box and its Pagas, Rec and Ger
        ' total boxes start hidden, so only codes present in the selection turn them back on.
        lblParcela.Visible = False
        txtParcela.Visible = False
        lblDescricao.Visible = False
        txtDescricao.Visible = False
        lblDtCompetencia.Visible = False
        txtDtCompetencia.Visible = False
        lblDtVencimento.Visible = False
        txtDtVencimento.Visible = False
        lblDtRecebimento.Visible = False
        txtDtRecebimento.Visible = False
        lblDtDeposito.Visible = False
        txtDtDeposito.Visible = False
        lblPrincipalJurosCorrecao.Visible = False
        txtPrincipalJurosCorrecao.Visible = False
        txtTotalPrincipalJurosCorrecaoPagas.Visible = False
        txtTotalPrincipalJurosCorrecaoRec.Visible = False
        txtTotalPrincipalJurosCorrecaoGer.Visible = False
        lblValorParcela.Visible = False
        txtValorParcela.Visible = False
        txtTotalValorParcelaPagas.Visible = False
        txtTotalValorParcelaRec.Visible = False
        txtTotalValorParcelaGer.Visible = False
        lblPrincipal.Visible = False
        txtPrincipal.Visible = False
        txtTotalPrincipalPagas.Visible = False
        txtTotalPrincipalRec.Visible = False
        txtTotalPrincipalGer.Visible = False
        lblJurParc.Visible = False
        txtJurosParcela.Visible = False
        txtTotalJurParcPagas.Visible = False
        txtTotalJurParcRec.Visible = False
        txtTotalJurParcGer.Visible = False
        lblPrincipalJuros.Visible = False
        txtPrincipalJuros.Visible = False
        txtTotalPrincipalJurosPagas.Visible = False
        txtTotalPrincipalJurosRec.Visible = False
        txtTotalPrincipalJurosGer.Visible = False
        lblCorrecao.Visible = False
        txtCorrecao.Visible = False
        txtTotalCorrecaoPagas.Visible = False
        txtTotalCorrecaoRec.Visible = False
        txtTotalCorrecaoGer.Visible = False
        lblMulta.Visible = False
        txtMulta.Visible = False
        txtTotalMultaPagas.Visible = False
        txtTotalMultaRec.Visible = False
        txtTotalMultaGer.Visible = False
        lblJurosPorAtraso.Visible = False
        txtJurosPorAtraso.Visible = False
        txtTotalJurosPorAtrasoPagas.Visible = False
        txtTotalJurosPorAtrasoRec.Visible = False
        txtTotalJurosPorAtrasoGer.Visible = False
        lblAcrescimo.Visible = False
        txtAcrescimo.Visible = False
        txtTotalAcrescimoPagas.Visible = False
        txtTotalAcrescimoRec.Visible = False
        txtTotalAcrescimoGer.Visible = False
        lblOutros.Visible = False
        txtOutros.Visible = False
        txtTotalOutrosPagas.Visible = False
        txtTotalOutrosRec.Visible = False
        txtTotalOutrosGer.Visible = False
        lblDescontoPorAntecipacao.Visible = False
        txtDescontoPorAntecipacao.Visible = False
        txtTotalDescontoPorAntecipacaoPagas.Visible = False
        txtTotalDescontoPorAntecipacaoRec.Visible = False
        txtTotalDescontoPorAntecipacaoGer.Visible = False
        lblResiduo.Visible = False
        txtResiduo.Visible = False
        txtTotalResiduoPagas.Visible = False
        txtTotalResiduoRec.Visible = False
        txtTotalResiduoGer.Visible = False
        lblCorrecaoPorAtraso.Visible = False
        txtCorrecaoPorAtraso.Visible = False
        txtTotalCorrecaoPorAtrasoPagas.Visible = False
        txtTotalCorrecaoPorAtrasoRec.Visible = False
        txtTotalCorrecaoPorAtrasoGer.Visible = False
        ' The GFtrAno section starts hidden and is shown only by position code 21.
        GFtrAno.Visible = False
        lblMostrarValAPag.Visible = False
        txtMostrarValAPag.Visible = False
        lblTotAPagar.Visible = False
        txtTotAPagar.Visible = False
        ' These three start visible, unlike the rest. Position codes 23 and 24 are the ones that
        ' hide them, so their default is opt-out rather than opt-in.
        GrpUnidades.Visible = True
        LabelUsu.Visible = True
        txtUsuarioRel.Visible = True
        ' The rights-cession caption and value pairs start hidden and are all shown together by
        ' position code 25.
        LblCessaoDireito.Visible = False
        txtSaldoCessaoDireito.Visible = False
        lblRecebidoERecOutros.Visible = False
        txtRecebidoERecOutros.Visible = False
        lblRecECessaDireitoAReceber.Visible = False
        txtRecECessaDireitoAReceber.Visible = False
        lblDtProrrogacao.Visible = False
        txtDtProrrogacao.Visible = False
        ' i indexes Direta in step with the row loop, so slot i always belongs to row i.
        Dim i As Integer = 0
        Dim Direta As Array
        Dim retorno As Object
        ' One Integer slot per selected row. Slots start at 0, so a row whose Campo_exc matches
        ' none of the branches below keeps 0.
        Direta = Array.CreateInstance(GetType(Integer), ColunasSelecionadas.Tables(0).Rows.Count)
        For Each row As System.Data.DataRow In ColunasSelecionadas.Tables(0).Rows
            ' The raw Campo_exc value is read as Object and compared late-bound against integer
            ' literals.
            retorno = row("Campo_exc")
            ' Translation table from Campo_exc to position code. The position code decides the
            ' left-to-right order and which Select Case branch runs. Most codes map to a different
            ' number, for example Campo_exc 28 maps to 3 and 3 maps to 4, so competence date lands
            ' before due date.
            If retorno = 1 Then
                Direta.SetValue(1, i)
            ElseIf retorno = 2 Then
                Direta.SetValue(2, i)
            ElseIf retorno = 28 Then
                Direta.SetValue(3, i)
            ElseIf retorno = 3 Then
                Direta.SetValue(4, i)
            ElseIf retorno = 25 Then
                Direta.SetValue(5, i)
            ElseIf retorno = 4 Then
                Direta.SetValue(6, i)
            ElseIf retorno = 29 Then
                Direta.SetValue(7, i)
            ElseIf retorno = 5 Then
                Direta.SetValue(8, i)
            ElseIf retorno = 6 Then
                Direta.SetValue(9, i)
            ElseIf retorno = 22 Then
                Direta.SetValue(10, i)
            ElseIf retorno = 23 Then
                Direta.SetValue(11, i)
            ElseIf retorno = 7 Then
                Direta.SetValue(12, i)
            ElseIf retorno = 8 Then
                Direta.SetValue(13, i)
            ElseIf retorno = 9 Then
                Direta.SetValue(14, i)
            ElseIf retorno = 10 Then
                Direta.SetValue(15, i)
            ElseIf retorno = 11 Then
                Direta.SetValue(16, i)
            ElseIf retorno = 12 Then
                Direta.SetValue(17, i)
            ElseIf retorno = 13 Then
                Direta.SetValue(18, i)
            ElseIf retorno = 14 Then
                Direta.SetValue(19, i)
            ElseIf retorno = 15 Then
                Direta.SetValue(20, i)
            ElseIf retorno = 16 Then
                Direta.SetValue(21, i)
            ElseIf retorno = 17 Then
                Direta.SetValue(22, i)
            ElseIf retorno = 18 Then
                Direta.SetValue(23, i)
            ElseIf retorno = 19 Then
                Direta.SetValue(24, i)
            ElseIf retorno = 20 Then
                Direta.SetValue(25, i)
            ElseIf retorno = 30 Then
                Direta.SetValue(30, i)
            End If
            ' Advances i on every row, including unmatched ones, so each row keeps its own slot.
            i += 1
        Next
        ' Sorting fixes the on-screen order. Campo_exc rows 6, 1 and 28 give slots {9, 1, 3},
        ' which sort to {1, 3, 9}: installment at 0.03, then competence date, then installment
        ' value. Unmatched zeros sort to the front and match no case.
        Array.Sort(Direta)
        ' With an empty selection table the array has length 0, so the upper bound is -1 and the
        ' loop below never runs. In that case every optional column stays hidden and the
        ' amount-to-pay totals are handled by the final check.
        Dim numElement As Integer = Direta.GetUpperBound(0)
        Dim j As Integer = 0
        While (j <= numElement)

            ' Cases 1 to 20 each add a column and advance the margin. Cases 21 to 24 and 30 only
            ' toggle visibility and leave the margin unchanged. Case 25 shows the cession pairs
            ' and fills in a balance. A repeated position code runs its case again, repositioning
            ' that column at the later margin.
            Select Case Direta.GetValue(j)
                Case 1
                    lblParcela.Visible = True
                    txtParcela.Visible = True
                    ' The caption and its detail box share one left edge, so the value lines up
                    ' under its heading.
                    lblParcela.Left = MargemEsquerdaArbarXDefault
                    txtParcela.Left = lblParcela.Left
                    ' Example: with the start margin 0.03 and, say, a Parcela width of 0.5, the
                    ' next column begins at 0.03 + 0.5 + 0.01 = 0.54.
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtParcela.Width + 0.01
                Case 2
                    lblDescricao.Visible = True
                    txtDescricao.Visible = True
                    lblDescricao.Left = MargemEsquerdaArbarXDefault
                    txtDescricao.Left = lblDescricao.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDescricao.Width + 0.01
                Case 3
                    lblDtCompetencia.Visible = True
                    txtDtCompetencia.Visible = True
                    lblDtCompetencia.Left = MargemEsquerdaArbarXDefault
                    txtDtCompetencia.Left = lblDtCompetencia.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDtCompetencia.Width + 0.01
                Case 4
                    lblDtVencimento.Visible = True
                    txtDtVencimento.Visible = True
                    lblDtVencimento.Left = MargemEsquerdaArbarXDefault
                    txtDtVencimento.Left = lblDtVencimento.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDtVencimento.Width + 0.01
                Case 5
                    lblDtProrrogacao.Visible = True
                    txtDtProrrogacao.Visible = True
                    lblDtProrrogacao.Left = MargemEsquerdaArbarXDefault
                    txtDtProrrogacao.Left = lblDtProrrogacao.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDtProrrogacao.Width + 0.01
                Case 6
                    lblDtRecebimento.Visible = True
                    txtDtRecebimento.Visible = True
                    lblDtRecebimento.Left = MargemEsquerdaArbarXDefault
                    txtDtRecebimento.Left = lblDtRecebimento.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDtRecebimento.Width + 0.01
                Case 7
                    lblDtDeposito.Visible = True
                    txtDtDeposito.Visible = True
                    lblDtDeposito.Left = MargemEsquerdaArbarXDefault
                    txtDtDeposito.Left = lblDtDeposito.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDtDeposito.Width + 0.01
                Case 8
                    lblPrincipalJurosCorrecao.Visible = True
                    txtPrincipalJurosCorrecao.Visible = True
                    txtTotalPrincipalJurosCorrecaoPagas.Visible = True
                    txtTotalPrincipalJurosCorrecaoRec.Visible = True
                    txtTotalPrincipalJurosCorrecaoGer.Visible = True
                    ' Money columns also align their Pagas, Rec and Ger total boxes to the
                    ' caption's left edge, so the totals fall under the same column.
                    lblPrincipalJurosCorrecao.Left = MargemEsquerdaArbarXDefault
                    txtPrincipalJurosCorrecao.Left = lblPrincipalJurosCorrecao.Left
                    txtTotalPrincipalJurosCorrecaoPagas.Left = lblPrincipalJurosCorrecao.Left
                    txtTotalPrincipalJurosCorrecaoRec.Left = lblPrincipalJurosCorrecao.Left
                    txtTotalPrincipalJurosCorrecaoGer.Left = lblPrincipalJurosCorrecao.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtPrincipalJurosCorrecao.Width + 0.01
                Case 9
                    lblValorParcela.Visible = True
                    txtValorParcela.Visible = True
                    txtTotalValorParcelaPagas.Visible = True
                    txtTotalValorParcelaRec.Visible = True
                    txtTotalValorParcelaGer.Visible = True
                    lblValorParcela.Left = MargemEsquerdaArbarXDefault
                    txtValorParcela.Left = lblValorParcela.Left
                    txtTotalValorParcelaPagas.Left = lblValorParcela.Left
                    txtTotalValorParcelaRec.Left = lblValorParcela.Left
                    txtTotalValorParcelaGer.Left = lblValorParcela.Left
                    ' Also moves txtSubTotalParc under this column. Its visibility is not changed
                    ' anywhere in this method.
                    txtSubTotalParc.Left = lblValorParcela.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtValorParcela.Width + 0.01
                Case 10
                    lblPrincipal.Visible = True
                    txtPrincipal.Visible = True
                    txtTotalPrincipalPagas.Visible = True
                    txtTotalPrincipalRec.Visible = True
                    txtTotalPrincipalGer.Visible = True
                    lblPrincipal.Left = MargemEsquerdaArbarXDefault
                    ' Uses the margin directly instead of the caption's Left, which is the same
                    ' value at this point. txtSubTotalPrincipal is moved here but not shown or
                    ' hidden in this method.
                    txtPrincipal.Left = MargemEsquerdaArbarXDefault
                    txtTotalPrincipalPagas.Left = MargemEsquerdaArbarXDefault
                    txtTotalPrincipalRec.Left = MargemEsquerdaArbarXDefault
                    txtTotalPrincipalGer.Left = MargemEsquerdaArbarXDefault
                    txtSubTotalPrincipal.Left = MargemEsquerdaArbarXDefault
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtPrincipal.Width + 0.01
                Case 11
                    lblJurParc.Visible = True
                    txtJurosParcela.Visible = True
                    txtTotalJurParcPagas.Visible = True
                    txtTotalJurParcRec.Visible = True
                    txtTotalJurParcGer.Visible = True
                    lblJurParc.Left = MargemEsquerdaArbarXDefault
                    txtJurosParcela.Left = MargemEsquerdaArbarXDefault
                    txtTotalJurParcPagas.Left = MargemEsquerdaArbarXDefault
                    txtTotalJurParcRec.Left = MargemEsquerdaArbarXDefault
                    txtTotalJurParcGer.Left = MargemEsquerdaArbarXDefault
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtJurosParcela.Width + 0.01
                Case 12
                    lblPrincipalJuros.Visible = True
                    txtPrincipalJuros.Visible = True
                    txtTotalPrincipalJurosPagas.Visible = True
                    txtTotalPrincipalJurosRec.Visible = True
                    txtTotalPrincipalJurosGer.Visible = True
                    lblPrincipalJuros.Left = MargemEsquerdaArbarXDefault
                    txtPrincipalJuros.Left = lblPrincipalJuros.Left
                    txtTotalPrincipalJurosPagas.Left = lblPrincipalJuros.Left
                    txtTotalPrincipalJurosRec.Left = lblPrincipalJuros.Left
                    txtTotalPrincipalJurosGer.Left = lblPrincipalJuros.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtPrincipalJuros.Width + 0.01
                Case 13
                    lblCorrecao.Visible = True
                    txtCorrecao.Visible = True
                    txtTotalCorrecaoPagas.Visible = True
                    txtTotalCorrecaoRec.Visible = True
                    txtTotalCorrecaoGer.Visible = True
                    lblCorrecao.Left = MargemEsquerdaArbarXDefault
                    txtCorrecao.Left = lblCorrecao.Left
                    txtTotalCorrecaoPagas.Left = lblCorrecao.Left
                    txtTotalCorrecaoRec.Left = lblCorrecao.Left
                    txtTotalCorrecaoGer.Left = lblCorrecao.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtCorrecao.Width + 0.01
                Case 14
                    lblMulta.Visible = True
                    txtMulta.Visible = True
                    txtTotalMultaPagas.Visible = True
                    txtTotalMultaRec.Visible = True
                    txtTotalMultaGer.Visible = True
                    lblMulta.Left = MargemEsquerdaArbarXDefault
                    txtMulta.Left = lblMulta.Left
                    txtTotalMultaPagas.Left = lblMulta.Left
                    txtTotalMultaRec.Left = lblMulta.Left
                    txtTotalMultaGer.Left = lblMulta.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtMulta.Width + 0.01
                Case 15
                    lblJurosPorAtraso.Visible = True
                    txtJurosPorAtraso.Visible = True
                    txtTotalJurosPorAtrasoPagas.Visible = True
                    txtTotalJurosPorAtrasoRec.Visible = True
                    txtTotalJurosPorAtrasoGer.Visible = True
                    lblJurosPorAtraso.Left = MargemEsquerdaArbarXDefault
                    txtJurosPorAtraso.Left = lblJurosPorAtraso.Left
                    txtTotalJurosPorAtrasoPagas.Left = lblJurosPorAtraso.Left
                    txtTotalJurosPorAtrasoRec.Left = lblJurosPorAtraso.Left
                    txtTotalJurosPorAtrasoGer.Left = lblJurosPorAtraso.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtJurosPorAtraso.Width + 0.01
                Case 16
                    lblAcrescimo.Visible = True
                    txtAcrescimo.Visible = True
                    txtTotalAcrescimoPagas.Visible = True
                    txtTotalAcrescimoRec.Visible = True
                    txtTotalAcrescimoGer.Visible = True
                    lblAcrescimo.Left = MargemEsquerdaArbarXDefault
                    txtAcrescimo.Left = lblAcrescimo.Left
                    txtTotalAcrescimoPagas.Left = lblAcrescimo.Left
                    txtTotalAcrescimoRec.Left = lblAcrescimo.Left
                    txtTotalAcrescimoGer.Left = lblAcrescimo.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtAcrescimo.Width + 0.01
                Case 17
                    lblOutros.Visible = True
                    txtOutros.Visible = True
                    txtTotalOutrosPagas.Visible = True
                    txtTotalOutrosRec.Visible = True
                    txtTotalOutrosGer.Visible = True
                    lblOutros.Left = MargemEsquerdaArbarXDefault
                    txtOutros.Left = lblOutros.Left
                    txtTotalOutrosPagas.Left = lblOutros.Left
                    txtTotalOutrosRec.Left = lblOutros.Left
                    txtTotalOutrosGer.Left = lblOutros.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtOutros.Width + 0.01
                Case 18
                    lblDescontoPorAntecipacao.Visible = True
                    txtDescontoPorAntecipacao.Visible = True
                    txtTotalDescontoPorAntecipacaoPagas.Visible = True
                    txtTotalDescontoPorAntecipacaoRec.Visible = True
                    txtTotalDescontoPorAntecipacaoGer.Visible = True
                    lblDescontoPorAntecipacao.Left = MargemEsquerdaArbarXDefault
                    txtDescontoPorAntecipacao.Left = lblDescontoPorAntecipacao.Left
                    txtTotalDescontoPorAntecipacaoPagas.Left = lblDescontoPorAntecipacao.Left
                    txtTotalDescontoPorAntecipacaoRec.Left = lblDescontoPorAntecipacao.Left
                    txtTotalDescontoPorAntecipacaoGer.Left = lblDescontoPorAntecipacao.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtDescontoPorAntecipacao.Width + 0.01
                Case 19
                    lblResiduo.Visible = True
                    txtResiduo.Visible = True
                    txtTotalResiduoPagas.Visible = True
                    txtTotalResiduoRec.Visible = True
                    txtTotalResiduoGer.Visible = True
                    lblResiduo.Left = MargemEsquerdaArbarXDefault
                    txtResiduo.Left = lblResiduo.Left
                    txtTotalResiduoPagas.Left = lblResiduo.Left
                    txtTotalResiduoRec.Left = lblResiduo.Left
                    txtTotalResiduoGer.Left = lblResiduo.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtResiduo.Width + 0.01
                Case 20
                    lblCorrecaoPorAtraso.Visible = True
                    txtCorrecaoPorAtraso.Visible = True
                    txtTotalCorrecaoPorAtrasoPagas.Visible = True
                    txtTotalCorrecaoPorAtrasoRec.Visible = True
                    txtTotalCorrecaoPorAtrasoGer.Visible = True
                    lblCorrecaoPorAtraso.Left = MargemEsquerdaArbarXDefault
                    txtCorrecaoPorAtraso.Left = lblCorrecaoPorAtraso.Left
                    txtTotalCorrecaoPorAtrasoPagas.Left = lblCorrecaoPorAtraso.Left
                    txtTotalCorrecaoPorAtrasoRec.Left = lblCorrecaoPorAtraso.Left
                    txtTotalCorrecaoPorAtrasoGer.Left = lblCorrecaoPorAtraso.Left
                    MargemEsquerdaArbarXDefault = MargemEsquerdaArbarXDefault + txtCorrecaoPorAtraso.Width + 0.01
                Case 21
                    ' Only shows the GFtrAno section. It takes no horizontal space, so the margin
                    ' is left as is.
                    GFtrAno.Visible = True
                Case 22
                    ' Showing txtTotAPagar here decides the final check below: once this case
                    ' runs, OcultaTotalizadorAPagarEGeral is not called.
                    lblTotAPagar.Visible = True
                    txtTotAPagar.Visible = True

                Case 23
                    ' Hides the group that was forced visible in the reset.
                    GrpUnidades.Visible = False
                Case 24
                    ' Hides the user caption and value that were forced visible in the reset.
                    LabelUsu.Visible = False
                    txtUsuarioRel.Visible = False

                Case 25
                    ' Reads Empresa, Obra and NumVenda from the report's Fields at the moment of
                    ' the call. The lookup therefore uses whatever record those fields hold when
                    ' VerificaPermissoes runs.
                    Dim empresa As Integer = CInt(Me.Fields("Empresa").Value)
                    Dim obra As String = CStr(Me.Fields("Obra").Value)
                    Dim numVenda As Integer = CInt(Me.Fields("NumVenda").Value)

                    ' The returned balance is stored in the Double Top and only used to fill
                    ' txtSaldoCessaoDireito below.
                    Top = extratoDoClienteController.ConsultarSaldoCessoesDireitoAnteriores(empresa, obra, numVenda)

                    LblCessaoDireito.Visible = True
                    txtSaldoCessaoDireito.Visible = True

                    lblRecebidoERecOutros.Visible = True
                    txtRecebidoERecOutros.Visible = True
                    ' Format "N" writes the balance with group separators and the culture's
                    ' default decimals. The other two shown pairs get no text here.
                    txtSaldoCessaoDireito.Text = Top.ToString("N")

                    lblRecECessaDireitoAReceber.Visible = True
                    txtRecECessaDireitoAReceber.Visible = True

                Case 30
                    ' Position code 30 shows TextBox1 and Label15, neither of which is touched by
                    ' the reset at the top.
                    TextBox1.Visible = True
                    Label15.Visible = True
            End Select

            ' Steps to the next sorted position code. The loop ends after the index passes the
            ' array's upper bound.
            j += 1
        End While
        ' txtTotAPagar becomes visible only through position code 22, that is Campo_exc 17.
        ' Without it, including for an empty selection, OcultaTotalizadorAPagarEGeral is called
        ' once after every column has been placed.
        If txtTotAPagar.Visible = False Then
            OcultaTotalizadorAPagarEGeral()
        End If


    End Sub

#End Region

End Class
