' Builds a client's debt-evolution report with ActiveReports. ReportStart fills the header from
' the sale and financing data and chooses which columns appear, and DataInitialize registers the
' field names. Each detail row's Format adds into running totals kept in the private fields. The
' group footer's Format copies the financed amount into the footer, and its BeforePrint then
' combines those totals with footer field values into the balances still owed by the client and on
' the financing. The footer reads what the detail rows left behind, so it depends on the engine's
' order: report start, then the detail rows, then footer Format, then footer BeforePrint.
Imports GrapeCity.ActiveReports.Document.Section

Partial Public Class rptEvolucaoSaldoDevedor
    Inherits GrapeCity.ActiveReports.SectionReport

    Private _CodigoEmpresaUauWeb As String
    Private _Usuario As String
    Private _ValorFinanciado As Double
    Private _ValorPreFinanciamento As Double
    Private _ValorResFinanc As Double
    ''' <summary>
    ''' Difference between the financed value and the system value. The group footer subtracts the
    ''' displayed financed amount from it, and it is shown only when the result is positive and
    ''' _blnUtilizarDifFinancUau is True.
    ''' </summary>
    Private _dblValorDifFinancEUau As Double
    ''' <summary>
    ''' ReportStart sets this to False. While it stays False, the footer forces the difference to
    ''' zero.
    ''' </summary>
    Private _blnUtilizarDifFinancUau As Boolean
    ''' <summary>
    ''' Holds the interest text of the most recent detail row. In the footer the received interest
    ''' is added to it, and it is reset to zero when the balance is not positive.
    ''' </summary>
    Private _dblValorJuros As Double
    ''' <summary>
    ''' Running sum of the month's index column for rows whose month text has no "*". Nothing shown
    ''' here resets these running fields, so each report run needs a new instance.
    ''' </summary>
    Private _dblSomaIndice As Double
    ''' <summary>
    ''' Running sum of the same index column, but for pre-financing rows, which are the ones whose
    ''' month text contains "*".
    ''' </summary>
    Private _dblSomaValorPagoPreFin As Double
    Private _dblSaldoDevedor As Double
    Private _dblValorCorrigido As Double
    ''' <summary>
    ''' Principal taken from the first non-"*" row whose principal is non-zero. While it is 0, every
    ''' later normal row tries again.
    ''' </summary>
    Private _dblValorPrincipalUau As Double

    ''' <summary>
    ''' When this is 0, the percentage index column is shown. Any other value shows the retroaction
    ''' index with two decimals and a "%" suffix.
    ''' </summary>
    Private _bytTipoIndiceGeral As Byte

    Private _dblValorTotalCreditoCorrecao As Double

#Region "Seções do relatório de cada página"
    Friend WithEvents txtPrincipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtIndiceMes As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label67 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents GrpCliente As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents GFtrCliente As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private txtMes As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtPrincipalJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtCorrrecaoEJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtValorCorrigido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtPagamentoCEF As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private PagamentoCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtSomaPagamentoCEFCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtPrincipalParcela As GrapeCity.ActiveReports.SectionReportModel.TextBox

#If False Then ' the same controls are declared as fields in rptEvolucaoSaldoDevedor.designer.vb and .2.designer.vb
    Private Property imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private Property txtHoras As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtDataRelatorio As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtValorFinanciado As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtRetroacao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property lblValorPreFinanciado As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtValorPreFinanciado As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Label35 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label38 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label39 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label42 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label43 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label69 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label41 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label36 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label37 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label44 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label68 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label45 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property lblPreFinanciamento As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label51 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property lblDif As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Label40 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Property Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Property Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Property txtPrincipalRecebido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtJurosRecebido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtSaldoDevedor As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtIndice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Property txtRetroacaoParc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtIndiceRetroacao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtIndiceAcumulado As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtIndicePercentual As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field24 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field23 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field25 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Field22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtValorPreFin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtTotalIndice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtTotalPagoCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtResFin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtTotalCreditoCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtSaldoAPagar As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtValorFinanciamento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtTotalPagamentoCef As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtSaldoFinanciadoAPagar As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtSaldoDevedorTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property txtDif As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Property Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Property lineVirada As GrapeCity.ActiveReports.SectionReportModel.Line
#End If

#End Region

#Region "Relatório - Página"
    Private Sub rptResumoVenda_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        Dim logoImagemEmpresa As String
        ' The logo path is the configured logo folder plus the company code plus "\logo.jpg". The
        ' image is loaded only when the helper returns a non-empty string.
        logoImagemEmpresa = Utilitarios.GetLogoEmpresa(System.Configuration.ConfigurationManager.AppSettings("CaminhoPastaLogotipos") & Me._CodigoEmpresaUauWeb & "\logo.jpg")
        If Not String.IsNullOrEmpty(logoImagemEmpresa) Then
            Dim imgStream As IO.MemoryStream
            imgStream = Utilitarios.ImageToStream(logoImagemEmpresa)
            Me.imgLogoEmp.Image = System.Drawing.Image.FromStream(imgStream)
        End If
        Me.txtEmpresa.Text = NomeEmpresaUauWeb
        Me.TextBox6.Text = NomeCliente
        Me.TextBox8.Text = Venda
        Me.TextBox7.Text = DescricaoEmpreendimento
        Me.TextBox9.Text = Format(DataVenda, "dd/MM/yyyy")
        Me.TextBox11.Text = Unidade
        Me.txtValorFinanciado.Text = Format(ValorFinanciado, "STANDARD")
        Me.TextBox13.Text = DataFinanciamento
        ' Retroaction date is the financing date moved back by Retroacao months. For example, a
        ' financing date of 15/06/2020 with Retroacao 3 gives 15/03/2020. CDate parses the text in
        ' the current culture, so an unparseable non-empty date throws.
        If DataFinanciamento <> "" Then
            Me.txtRetroacao.Text = DateAdd("M", Retroacao * -1, CDate(DataFinanciamento))
        Else
            Me.txtRetroacao.Text = ""
        End If
        Me._blnUtilizarDifFinancUau = False
        Me.TextBox14.Text = NumeroContrato
        ' This visibility choice is overridden by the later check on _ValorPreFinanciamento, which
        ' runs last and decides what is finally shown.
        If ValorPreFinanciamento = 0 Then
            Me.txtValorPreFinanciado.Visible = False
            Me.lblValorPreFinanciado.Visible = False
        Else
            Me.txtValorPreFinanciado.Visible = True
            Me.txtValorPreFinanciado.Text = Format(ValorPreFinanciamento, "STANDARD")
            Me.lblValorPreFinanciado.Visible = True
        End If

        Me.txtUsuarioRel.Text = _Usuario.ToUpper
        ' The parts are not zero-padded, so 9:05:03 displays as 9:5:3.
        Me.txtHoras.Text = Now.Hour & ":" & Now.Minute & ":" & Now.Second
        ' The culture's long date format is used, with only its first character upper-cased.
        Me.txtDataRelatorio.Text = Format(Now.Date, "Long Date").Substring(0, 1).ToUpper & Format(Now.Date, "Long Date").Substring(1)

        ' This overwrites the earlier text, so the header finally shows the private
        ' _ValorFinanciado field.
        Me.txtValorFinanciado.Text = Format(_ValorFinanciado, "STANDARD")

        If _bytTipoIndiceGeral = 0 Then
            Me.Label45.Visible = True
            Me.txtIndicePercentual.Visible = True
        Else
            Me.txtIndiceRetroacao.OutputFormat = "#,##0.00"
        End If

        ' Concatenating with "" turns the number into a string, and that string is compared with 0
        ' through implicit conversion.
        If _ValorPreFinanciamento & "" = 0 Then
            Me.lblValorPreFinanciado.Visible = False
            Me.txtValorPreFinanciado.Visible = False
        Else
            Me.lblValorPreFinanciado.Visible = True
            Me.txtValorPreFinanciado.Visible = True
            Me.txtValorPreFinanciado.Text = Format(_ValorPreFinanciamento, "STANDARD")
        End If

        ' Must run after the visibility settings above, since it hides several of the same
        ' controls, such as Label45 and txtIndicePercentual.
        If Me.RelSimplificado = True Then
            ConfigurarRelatorioSimplificado()
        End If

    End Sub

#End Region

#Region "Relatório - Dados"

    Private Sub rptResumoVenda_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
        Try
            ' Registers the field names the data source binds to. A failure to add one is rethrown
            ' to the caller.
            With Fields
                .Add("Selecionado")
                .Add("NumParc")
                .Add("TipoParcela")
                .Add("Vencimento")
                .Add("ValorReajustado")
                .Add("ValorComDesconto")
            End With
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Runs once per detail row, in data order. Numbers are read back from control text, so an
    ''' empty or non-numeric text here throws an InvalidCastException.
    ''' </summary>
    Private Sub Detalhe_Format(sender As Object, e As EventArgs) Handles Detalhe.Format

        _dblValorCorrigido = (txtValorCorrigido.Text)
        _dblSaldoDevedor = CDbl((txtSaldoDevedor.Text))


        ' A "*" in the month text marks a pre-financing row. For example, for rows "01/2020*" with
        ' index 100, "02/2020" with 50 and "03/2020" with 60, the pre-financing sum ends at 100
        ' and _dblSomaIndice ends at 110.
        If InStr(1, txtMes.Text, "*") = 0 Then
            _dblSomaIndice += txtIndiceMes.Text
        End If

        If InStr(1, txtMes.Text, "*") <> 0 Then
            _dblSomaValorPagoPreFin += txtIndiceMes.Text
            Me.lblPreFinanciamento.Visible = True
            Me.txtValorPreFin.Visible = True
        ElseIf _dblValorPrincipalUau = 0 Then
            _dblValorPrincipalUau = (txtPrincipal.Text)
        End If

        Me.lineVirada.Visible = False

        ' A "#" in the month text marks a turning row, which draws lineVirada. The marker is then
        ' removed, so "03/2020#" prints as "03/2020". The line is hidden first so that it does not
        ' carry over from the previous row.
        If InStr(1, txtMes.Text, "#") <> 0 Then
            Me.lineVirada.Visible = True
        End If
        txtMes.Text = Replace(txtMes.Text, "#", "")

        ' This is overwritten on every row, so after the last row it holds only that row's
        ' interest, which the footer uses.
        _dblValorJuros = CDbl(txtJuros.Text)

        ' The "%" is appended to the bound text on each row's format. The text is not parsed again
        ' after this.
        Me.txtIndicePercentual.Text &= "%"

        If _bytTipoIndiceGeral <> 0 Then Me.txtIndiceRetroacao.Text &= "%"

    End Sub

    ''' <summary>
    ''' Runs after GFtrCliente_Format, so txtValorFinanciamento already holds the financed amount
    ''' when the balances below are computed.
    ''' </summary>
    Private Sub GFtrCliente_BeforePrint(sender As Object, e As EventArgs) Handles GFtrCliente.BeforePrint

        _dblValorDifFinancEUau -= txtValorFinanciado.Text

        If Not _blnUtilizarDifFinancUau Then
            _dblValorDifFinancEUau = 0
        End If


        If _dblValorDifFinancEUau > 0 Then
            Me.txtDif.Visible = True
            Me.lblDif.Visible = True
            Me.txtDif.Text = Format(_dblValorDifFinancEUau, "STANDARD")
        Else
            ' When there is no positive difference, the "*" that refers to the difference note is
            ' removed from the label.
            Me.Label51.Text = Replace(Me.Label51.Text, "*", "")
        End If

        ' Shows the last row's interest before the received interest is added on the next line.
        Me.Field24.Text = Format(_dblValorJuros, "STANDARD")
        _dblValorJuros += CDbl(Me.txtJurosRecebido.Text)

        ' Both sides go through Format with an empty style and back to Double. A zero or negative
        ' outstanding balance drops the interest from the totals below.
        If CDbl(Format(CDbl(txtSaldoDevedor.Text), "")) <= CDbl(Format(0, "")) Then _dblValorJuros = 0

        ' Total = index sum + interest + difference + Field22, which is converted implicitly from
        ' its text.
        Me.txtTotalIndice.Text = Format(_dblSomaIndice + _dblValorJuros + (_dblValorDifFinancEUau) + (Field22.Text), "STANDARD")
        Me.txtValorPreFin.Text = Format(_dblSomaValorPagoPreFin, "STANDARD")
        Me.txtResFin.Text = Format(_ValorResFinanc, "STANDARD")
        Me.txtTotalCreditoCorrecao.Text = Format(_dblValorTotalCreditoCorrecao, "STANDARD")
        Me.txtTotalPagoCliente.Text = Format(Me.Field19.Text, "STANDARD")
        ' Client balance = total index − total paid by the client − residual financing −
        ' correction credit. For example, 1000 − 600 − 100 − 50 gives 250.00. Each operand is
        ' parsed back from the text just formatted above.
        Me.txtSaldoAPagar.Text = Format((CDbl(txtTotalIndice.Text) - (CDbl(txtTotalPagoCliente.Text)) - (CDbl(txtResFin.Text)) - (CDbl(txtTotalCreditoCorrecao.Text))), "STANDARD")
        Me.txtTotalPagamentoCef.Text = Format(Me.Field18.Text, "STANDARD")
        ' Financing balance = financed amount − total paid by the bank.
        Me.txtSaldoFinanciadoAPagar.Text = Format((CDbl(txtValorFinanciamento.Text) - (CDbl(txtTotalPagamentoCef.Text))), "STANDARD")

        ' A leftover of exactly plus or minus one cent counts as fully paid. For example,
        ' 50,000.00 − 49,999.99 leaves 0.01, so the paid total becomes 50,000.00 and the balance
        ' becomes 0.00.
        If CDbl(Format(CDbl(Me.txtSaldoFinanciadoAPagar.Text), "")) = CDbl(Format(0.01, "")) Or CDbl(Format(CDbl(Me.txtSaldoFinanciadoAPagar.Text), "")) = CDbl(Format(0.01 * -1, "")) Then
            Me.txtTotalPagamentoCef.Text = Me.txtValorFinanciamento.Text
            Me.txtSaldoFinanciadoAPagar.Text = Format(0, "STANDARD")
        End If

        Me.Field23.Text = Format(_dblSomaIndice, "STANDARD")
        ' Corrected total = interest + Field22 + index sum. This is the same sum as txtTotalIndice
        ' but without the difference.
        Me.Field25.Text = Format(_dblValorJuros + CDbl(Me.Field22.Text) + (_dblSomaIndice), "STANDARD")

        ' The overall debt is the client's balance plus the financing balance. Both are read from
        ' the formatted text set above, so this must stay last.
        Me.txtSaldoDevedorTotal.Text = Format((CDbl(Me.txtSaldoAPagar.Text) + (CDbl(Me.txtSaldoFinanciadoAPagar.Text))), "STANDARD")

    End Sub

    Private Sub GFtrCliente_Format(sender As Object, e As EventArgs) Handles GFtrCliente.Format

        ' Copies the financed amount into the footer box that BeforePrint subtracts the bank
        ' payments from.
        Me.txtValorFinanciamento.Text = Format(Me.txtValorFinanciado.Text, "STANDARD")

    End Sub

    ''' <summary>
    ''' Hides the principal, interest, corrected value, payment sum, received, balance and
    ''' accumulated or percentage index columns. It then moves the remaining index, payment and
    ''' retroaction columns and the divider lines to the left, in inches, to close the gaps.
    ''' </summary>
    Private Sub ConfigurarRelatorioSimplificado()

        Try

            Me.Label67.Visible = False
            Me.txtPrincipalParcela.Visible = False

            Me.Label14.Visible = False
            Me.txtJuros.Visible = False
            Me.Field24.Visible = False

            Me.Label35.Visible = False
            Me.txtPrincipalJuros.Visible = False

            Me.Label69.Visible = False
            Me.txtCorrrecaoEJuros.Visible = False
            Me.Field25.Visible = False

            Me.Label16.Visible = False
            Me.txtValorCorrigido.Visible = False

            Me.Label38.Visible = False
            Me.txtSomaPagamentoCEFCliente.Visible = False
            Me.Field20.Visible = False

            Me.Label39.Visible = False
            Me.txtPrincipalRecebido.Visible = False
            Me.Field21.Visible = False

            Me.Label40.Visible = False
            Me.txtJurosRecebido.Visible = False
            Me.Field22.Visible = False

            Me.Label42.Visible = False
            Me.txtSaldoDevedor.Visible = False

            Me.Label68.Visible = False
            Me.txtIndiceAcumulado.Visible = False

            Me.Label45.Visible = False
            Me.txtIndicePercentual.Visible = False


            ' Moves the month index column and its footer total into the space freed by the hidden
            ' columns.
            Me.Label41.Left = 1.28
            Me.txtIndiceMes.Left = 1.28
            Me.Field23.Left = 1.28


            ' Both ends of each divider line get the same X, so each line stays vertical at the
            ' new position.
            Me.Line14.X1 = 2.2
            Me.Line14.X2 = 2.2

            Me.Line15.X1 = 2.2
            Me.Line15.X2 = 2.2


            Me.Label36.Left = 2.3
            Me.txtPagamentoCEF.Left = 2.3
            Me.Field18.Left = 2.3

            Me.Label37.Left = 3.1
            Me.PagamentoCliente.Left = 3.1
            Me.Field19.Left = 3.1

            Me.Line16.X1 = 3.9
            Me.Line16.X2 = 3.9

            Me.Line17.X1 = 3.9
            Me.Line17.X2 = 3.9

            Me.Label13.Left = 4
            Me.txtIndice.Left = 4

            Me.Label43.Left = 4.5
            Me.txtRetroacaoParc.Left = 4.5

            Me.Label44.Left = 5.2
            Me.txtIndiceRetroacao.Left = 5.2

        Catch ex As Exception
            Throw

        End Try

    End Sub

End Class
