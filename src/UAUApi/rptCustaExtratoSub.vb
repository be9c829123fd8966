' Lays out a subreport of installment records as one row of optional columns, set by a
' configuration DataSet. The constructor stores that DataSet and binds the DataView as the data
' source. When ActiveReports raises DataInitialize, the handler registers the calculated fields
' and calls ConfiguraColunas. ConfiguraColunas reads the configuration's first table to choose
' which label/text-box pairs show and packs them left to right. FetchData then runs for each
' record: it fills the calculated fields and hides rows whose tipo is neither "1" nor "2". The
' layout step needs _ConfigExtrato, so it must be assigned before the report runs.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section

Public Class rptCustaExtratoSub

    ''' <summary>
    ''' Configuration read only by ConfiguraColunas. Its first table lists one row per column to
    ''' show, with the column code in Campo_exc.
    ''' </summary>
    Dim _ConfigExtrato As DataSet

    ''' <summary>
    ''' Both arguments are kept for the report run. Nothing is read from the configuration until
    ''' DataInitialize fires, so a DataSet without a first table fails only then.
    ''' </summary>
    Sub New(ConfiguracaoExtrato As DataSet, DataSource As DataView)

        InitializeComponent()
        _ConfigExtrato = ConfiguracaoExtrato
        Me.DataSource = DataSource
    End Sub

    ''' <summary>
    ''' Runs once before any record is fetched. The added fields must exist before FetchData assigns
    ''' them, so they are registered here rather than per record.
    ''' </summary>
    Private Sub rptCustaExtratoSub_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize

        Try

            ' These names are calculated fields with no column behind them. FetchData fills them
            ' from the bound columns of each record.
            With Me.Fields 'Variáveis para o relatório

                .Add("Parcela")
                .Add("DataDep")
                .Add("PrincJur")
                .Add("TotalParcela")
                .Add("subTotalCustas")
                .Add("subTotalPrincipal")
            End With

            ' Column visibility and positions are fixed once for the whole run. Every record of
            ' the subreport shares the same layout.
            ConfiguraColunas()
            GroupHeader1.Visible = False
        Catch ex As Exception


            ' Rethrows with the original stack trace, so a layout or field error stops the report
            ' instead of rendering a partial one.
            Throw

        End Try
    End Sub


    ''' <summary>
    ''' Fires once per record. It reads bound columns and writes the calculated fields registered in
    ''' DataInitialize.
    ''' </summary>
    Private Sub rptCustaExtratoSub_FetchData(sender As Object, eArgs As FetchEventArgs) Handles Me.FetchData
        ' The comparisons are on string values. Only records of type "1" or "2" are printed; every
        ' other record passes through silently.
        If (Me.Fields("tipo").Value = "1") Or (Me.Fields("tipo").Value = "2") Then
            Detalhe.Visible = True
            ' Copies of ValorParcela and Principal. Because the Else branch sets them to 0, any
            ' total over these two fields adds nothing for hidden records.
            Me.Fields("subTotalCustas").Value = Me.Fields("ValorParcela").Value
            Me.Fields("subTotalPrincipal").Value = Me.Fields("Principal").Value
            ' Builds a label such as "1 3/12" from Tipo = 1, NumParc = 3 and TotalGrupo = 12.
            Me.Fields("Parcela").Value = Me.Fields("Tipo").Value & " " & Me.Fields("NumParc").Value & "/" & Me.Fields("TotalGrupo").Value
            ' Concatenating with "" turns a missing deposit date into an empty string, which is
            ' then shown as the placeholder "__/__/__". Otherwise the original value is kept.
            Me.Fields("DataDep").Value = If(Me.Fields("DataDeposito").Value & "" = "", "__/__/__", Me.Fields("DataDeposito").Value)

            'Calculo do principal + juros
            Me.Fields("PrincJur").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value
            'Calculo do total da parcela Principal + Juros + Correcao 
            Me.Fields("TotalParcela").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value + Me.Fields("Correcao").Value

        Else
            ' The detail band is hidden, but the record is still fetched. Zeroing the two subtotal
            ' fields keeps it out of any sums over them.
            Detalhe.Visible = False
            Me.Fields("subTotalCustas").Value = 0
            Me.Fields("subTotalPrincipal").Value = 0
        End If

    End Sub

    ''' <summary>
    ''' Works in two passes. First it hides every column pair. Then it turns each configuration
    ''' row's Campo_exc code into a fixed display rank, sorts the ranks, and places the chosen pairs
    ''' in rank order. The order of rows in the configuration table therefore never affects the
    ''' printed column order.
    ''' </summary>
    Private Sub ConfiguraColunas()
        'controlando colunas pela configuração do usuário, para ficar mais rápido, escondo todas
        Dim DsExtrato = _ConfigExtrato
        ' Running left edge for the next visible column. It starts at a 0.03 margin, and each
        ' placed column advances it by its text box width plus a 0.01 gap.
        Dim Ajuste As Single = 0.03

        ' Every pair starts hidden, so only codes present in the configuration end up visible. An
        ' empty configuration table leaves every column hidden.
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

        lblValorParcela.Visible = False
        txtValorParcela.Visible = False
        ' The total text boxes share the visibility of their column, so a hidden column also hides
        ' its total.
        txtTotalCustas.Visible = False

        lblPrincipal.Visible = False
        txtPrincipal.Visible = False
        txtSubTotalPrincipal.Visible = False

        lblJurParc.Visible = False
        txtJurosParcela.Visible = False

        lblPrincipalJuros.Visible = False
        txtPrincipalJuros.Visible = False

        lblCorrecao.Visible = False
        txtCorrecao.Visible = False

        lblMulta.Visible = False
        txtMulta.Visible = False

        lblJurosPorAtraso.Visible = False
        txtJurosPorAtraso.Visible = False

        lblAcrescimo.Visible = False
        txtAcrescimo.Visible = False

        lblOutros.Visible = False
        txtOutros.Visible = False

        lblDescontoPorAntecipacao.Visible = False
        txtDescontoPorAntecipacao.Visible = False

        lblResiduo.Visible = False
        txtResiduo.Visible = False

        lblCorrecaoPorAtraso.Visible = False
        txtCorrecaoPorAtraso.Visible = False

        lblDtProrrogacao.Visible = False
        txtDtProrrogacao.Visible = False

        'ordenando as colunas para mostrar
        Dim i As Integer = 0
        ' One slot per configuration row. Slots start at 0 for Integer, so a row whose code is not
        ' listed below keeps rank 0. That rank sorts first and matches no case in the placement
        ' loop.
        Dim rows As Array = Array.CreateInstance(GetType(Integer), DsExtrato.Tables(0).Rows.Count)
        For Each row As DataRow In DsExtrato.Tables(0).Rows
            ' Maps a stored code to a display rank, which is not the same number. For example,
            ' code 28 ranks 3 (just after Descricao), code 25 ranks 5 and code 29 ranks 7, so
            ' these columns print among the date columns.
            Select Case row("Campo_exc")
                Case 1
                    rows.SetValue(1, i)
                Case 2
                    rows.SetValue(2, i)
                Case 28
                    rows.SetValue(3, i)
                Case 3
                    rows.SetValue(4, i)
                Case 25
                    rows.SetValue(5, i)
                Case 4
                    rows.SetValue(6, i)
                Case 29
                    rows.SetValue(7, i)
                Case 5
                    rows.SetValue(8, i)
                Case 6
                    rows.SetValue(9, i)
                Case 22
                    rows.SetValue(10, i)
                Case 23
                    rows.SetValue(11, i)
                Case 7
                    rows.SetValue(12, i)
                Case 8
                    rows.SetValue(13, i)
                Case 9
                    rows.SetValue(14, i)
                Case 10
                    rows.SetValue(15, i)
                Case 11
                    rows.SetValue(16, i)
                Case 12
                    rows.SetValue(17, i)
                Case 13
                    rows.SetValue(18, i)
                Case 14
                    rows.SetValue(19, i)
                Case 15
                    rows.SetValue(20, i)
                Case 16
                    rows.SetValue(21, i)
                Case 17
                    rows.SetValue(22, i)
                Case 18
                    rows.SetValue(23, i)
                Case 19
                    rows.SetValue(24, i)
                Case 20
                    rows.SetValue(25, i)
            End Select
            i = i + 1
        Next

        ' Sorting by rank sets the left-to-right order. For example, codes 3, 1 and 28 give ranks
        ' 4, 1 and 3, which sort to 1, 3, 4: Parcela, then DtCompetencia, then DtVencimento.
        Array.Sort(rows)
        ' With an empty configuration table the upper bound is -1, so the loop below never runs.
        Dim y As Integer = rows.GetUpperBound(0)
        i = 0

        ' Handles ranks 1 to 20 only. Ranks 21 to 25 (codes 16 to 20) and rank 0 show no column. A
        ' repeated code places the same pair again further right and advances Ajuste a second
        ' time.
        While (i <= y)
            Select Case rows.GetValue(i)
                Case 1 'Parcela
                    lblParcela.Visible = True
                    txtParcela.Visible = True

                    ' Worked example: Parcela lands at 0.03. If its text box is 1.0 wide, the next
                    ' visible column starts at 0.03 + 1.0 + 0.01 = 1.04.
                    lblParcela.Left = Ajuste
                    txtParcela.Left = lblParcela.Left
                    ' The step uses the text box width, not the label width. A label wider than
                    ' its text box can overlap the next column.
                    Ajuste = Ajuste + txtParcela.Width + 0.01
                Case 2 'Descricao
                    lblDescricao.Visible = True
                    txtDescricao.Visible = True
                    lblDescricao.Left = Ajuste
                    txtDescricao.Left = lblDescricao.Left
                    Ajuste = Ajuste + txtDescricao.Width + 0.01

                Case 3 ' dt competencia
                    lblDtCompetencia.Visible = True
                    txtDtCompetencia.Visible = True
                    lblDtCompetencia.Left = Ajuste
                    txtDtCompetencia.Left = lblDtCompetencia.Left
                    Ajuste = Ajuste + txtDtCompetencia.Width + 0.01

                Case 4 'dt vencimento
                    lblDtVencimento.Visible = True
                    txtDtVencimento.Visible = True
                    lblDtVencimento.Left = Ajuste
                    txtDtVencimento.Left = lblDtVencimento.Left
                    Ajuste = Ajuste + txtDtVencimento.Width + 0.01

                Case 5 ' dt prorrogacao
                    lblDtProrrogacao.Visible = True
                    txtDtProrrogacao.Visible = True
                    lblDtProrrogacao.Left = Ajuste
                    txtDtProrrogacao.Left = lblDtProrrogacao.Left
                    Ajuste = Ajuste + txtDtProrrogacao.Width + 0.01

                Case 6 ' dt recebimento
                    lblDtRecebimento.Visible = True
                    txtDtRecebimento.Visible = True
                    lblDtRecebimento.Left = Ajuste
                    txtDtRecebimento.Left = lblDtRecebimento.Left
                    Ajuste = Ajuste + txtDtRecebimento.Width + 0.01

                Case 7 ' dt deposito
                    lblDtDeposito.Visible = True
                    txtDtDeposito.Visible = True
                    lblDtDeposito.Left = Ajuste
                    txtDtDeposito.Left = lblDtDeposito.Left
                    Ajuste = Ajuste + txtDtDeposito.Width + 0.01

                Case 8 'Principal + juros + correção
                    lblPrincipalJurosCorrecao.Visible = True
                    txtPrincipalJurosCorrecao.Visible = True
                    lblPrincipalJurosCorrecao.Left = Ajuste
                    txtPrincipalJurosCorrecao.Left = lblPrincipalJurosCorrecao.Left
                    Ajuste = Ajuste + txtPrincipalJurosCorrecao.Width + 0.01

                Case 9 'valor parcela
                    lblValorParcela.Visible = True
                    txtValorParcela.Visible = True
                    ' The total for this column is aligned under the same left edge as its label,
                    ' so the total stays under its values.
                    txtTotalCustas.Visible = True
                    lblValorParcela.Left = Ajuste
                    txtValorParcela.Left = lblValorParcela.Left
                    txtTotalCustas.Left = lblValorParcela.Left
                    Ajuste = Ajuste + txtValorParcela.Width + 0.01

                Case 10 ' principal
                    lblPrincipal.Visible = True
                    txtPrincipal.Visible = True
                    ' The principal subtotal box follows the principal column's visibility and
                    ' left edge.
                    txtSubTotalPrincipal.Visible = True
                    lblPrincipal.Left = Ajuste
                    txtPrincipal.Left = Ajuste
                    txtSubTotalPrincipal.Left = lblPrincipal.Left
                    Ajuste = Ajuste + txtPrincipal.Width + 0.01

                Case 11 'juros
                    lblJurParc.Visible = True
                    txtJurosParcela.Visible = True
                    lblJurParc.Left = Ajuste
                    txtJurosParcela.Left = Ajuste
                    Ajuste = Ajuste + txtJurosParcela.Width + 0.01

                Case 12 'principal + juros
                    lblPrincipalJuros.Visible = True
                    txtPrincipalJuros.Visible = True
                    lblPrincipalJuros.Left = Ajuste
                    txtPrincipalJuros.Left = lblPrincipalJuros.Left
                    Ajuste = Ajuste + txtPrincipalJuros.Width + 0.01

                Case 13 'correcao
                    lblCorrecao.Visible = True
                    txtCorrecao.Visible = True
                    lblCorrecao.Left = Ajuste
                    txtCorrecao.Left = lblCorrecao.Left
                    Ajuste = Ajuste + txtCorrecao.Width + 0.01

                Case 14 'multa
                    lblMulta.Visible = True
                    txtMulta.Visible = True
                    lblMulta.Left = Ajuste
                    txtMulta.Left = lblMulta.Left
                    Ajuste = Ajuste + txtMulta.Width + 0.01
                Case 15 'juros por atraso
                    lblJurosPorAtraso.Visible = True
                    txtJurosPorAtraso.Visible = True
                    lblJurosPorAtraso.Left = Ajuste
                    txtJurosPorAtraso.Left = lblJurosPorAtraso.Left
                    Ajuste = Ajuste + txtJurosPorAtraso.Width + 0.01
                Case 16 'acrescimo
                    lblAcrescimo.Visible = True
                    txtAcrescimo.Visible = True
                    lblAcrescimo.Left = Ajuste
                    txtAcrescimo.Left = lblAcrescimo.Left
                    Ajuste = Ajuste + txtAcrescimo.Width + 0.01
                Case 17 'outros
                    lblOutros.Visible = True
                    txtOutros.Visible = True
                    lblOutros.Left = Ajuste
                    txtOutros.Left = lblOutros.Left
                    Ajuste = Ajuste + txtOutros.Width + 0.01

                Case 18 'desc por antecipacao
                    lblDescontoPorAntecipacao.Visible = True
                    txtDescontoPorAntecipacao.Visible = True
                    lblDescontoPorAntecipacao.Left = Ajuste
                    txtDescontoPorAntecipacao.Left = lblDescontoPorAntecipacao.Left
                    Ajuste = Ajuste + txtDescontoPorAntecipacao.Width + 0.01
                Case 19 ' residuo
                    lblResiduo.Visible = True
                    txtResiduo.Visible = True
                    lblResiduo.Left = Ajuste
                    txtResiduo.Left = lblResiduo.Left
                    Ajuste = Ajuste + txtResiduo.Width + 0.01

                Case 20 ' correcao por atraso 
                    lblCorrecaoPorAtraso.Visible = True
                    txtCorrecaoPorAtraso.Visible = True
                    lblCorrecaoPorAtraso.Left = Ajuste
                    txtCorrecaoPorAtraso.Left = lblCorrecaoPorAtraso.Left
                    Ajuste = Ajuste + txtCorrecaoPorAtraso.Width + 0.01

            End Select
            ' Advances through the sorted ranks. Ajuste carries over between iterations, so each
            ' case depends on every column placed before it.
            i = i + 1

        End While
    End Sub
End Class
