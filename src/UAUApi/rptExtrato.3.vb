' Builds a sales statement as an ActiveReports section report, with a header, unit, holder and
' optional cost subreports, and one detail row per installment. DataInitialize registers
' calculated fields and binds the subreports. FetchData runs for each record and fills those
' fields. It routes every installment into either the paid set of fields (Origem = 1) or the
' to-receive set, and sets the other set to Nothing so each group sum counts a row on one side
' only. ReportStart loads the logo, user and time labels, the work description and the visibility
' of the cost footers. The destacarCustas flag links all three handlers: it adds the cost
' subreport, hides some rows with their subtotals zeroed, and shows the cost group footers.
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Export.Html
Partial Public Class rptExtrato
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Calculated fields must be added here before FetchData can assign them. Names that FetchData
    ''' reads but this list never adds, such as Principal, Juros, Tipo or Origem, have to come from
    ''' the bound data source.
    ''' </summary>
    Private Sub rptExtrato_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Try
            With Me.Fields
                .Add("PrincJur")
                .Add("Parcela")
                .Add("TotAno")
                .Add("TotParcelRec")
                .Add("TotParcelARec")

                .Add("ValorParcela") 'Valores com Giro
                .Add("DescrParc")
                .Add("TotalParcela")
                .Add("DataRec")
                .Add("DataDep")

                .Add("TotPrinc") 'Giro de Totais por Parcela
                .Add("TotJurParc")

                .Add("subTotalPrincipal") 'Campos usados para somar valores sem custas (bug: "[Principal] + [Juros]" não estah funcionando).
                .Add("subTotalParcela")


                .Add("ValorParcelaRec") 'Valores da Parcela Recebidos
                .Add("TotalParcelaRec")
                .Add("PrincJurRec")

                .Add("TotCorrecaoRec") 'Getaum de Totais de Parcela Recebidas 
                .Add("TotMultaRec")
                .Add("TotJurosRec")
                .Add("TotAcrescRec")
                .Add("TotOutrosRec")
                .Add("TotDescRec")
                .Add("ValorResiduo_RecRec")
                .Add("TotCorrAtrRec")
                .Add("TotARNConf")

                .Add("TotPrincipalRec")
                .Add("TotJurParcRec")

                .Add("ValorParcelaPagas") 'Valores da Parcela Paga
                .Add("TotalParcelaPagas")
                .Add("PrincJurPagas")

                .Add("TotCorrecaoPagas") 'Getaum de Totais de Parcela Pagas
                .Add("TotMultaPagas")
                .Add("TotJurosPagas")
                .Add("TotAcrescPagas")
                .Add("TotOutrosPagas")
                .Add("TotDescPagas")
                .Add("ValorResiduo_RecPagas")
                .Add("TotCorrAtrPagas")
                .Add("ValorRececidoNaoCompensado")

                .Add("TotPrincipalPagas")
                .Add("TotJurParcPagas")

                .Add("NumVenda") 'Cabecalho
                .Add("Endereco")
                .Add("NomeCliente")
                .Add("Cidade")
                .Add("UF")
                .Add("CEP")
                .Add("DataVenda")
                .Add("Setor")
                .Add("FoneCom")
                .Add("FoneRes")
                .Add("FoneCel")
                .Add("DataCalc")
                .Add("ValorVenda")
                .Add("StatusVenda")
            End With

            ' The unit subreport reads dtUnidade, and the holder subreport gets _tipoVenda through
            ' its constructor before DtTitular is bound.
            Dim rptUnid As New rptUnidadesExtratoSub
            rptUnid.DataSource = dtUnidade
            Me.sbrUnidades.Report = rptUnid

            Dim rptTitu As New rptTitularesVendaSub(_tipoVenda)
            rptTitu.DataSource = DtTitular
            Me.subTitular.Report = rptTitu

            ' The cost subreport gets the main DataSource cast to DataView, so when destacarCustas
            ' is set the report must be bound to a DataView or CType throws InvalidCastException.
            If destacarCustas Then
                Dim rptCustas As New rptCustaExtratoSub(Me._ConfigExtrato, CType(Me.DataSource, System.Data.DataView))

                Me.subCustas.Report = rptCustas
            End If


        Catch ex As Exception
            ' A bare Throw rethrows the original exception and keeps its stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per fetched record, after the bound columns hold that record's values, and derives
    ''' all calculated fields from them.
    ''' </summary>
    Private Sub rptExtrato_FetchData(ByVal sender As Object, ByVal eArgs As GrapeCity.ActiveReports.SectionReport.FetchEventArgs) Handles Me.FetchData

        Try
            ' With costs shown separately, rows of Tipo "1" or "2" are hidden and add 0 to both
            ' subtotals. Any other row adds its own values; for example, with destacarCustas True,
            ' Tipo "1" and ValorParcela 500, subTotalParcela is 0, and with Tipo "3" it is 500. Or
            ' does not short-circuit, so both comparisons are always evaluated.
            If (Me.Fields("Tipo").Value = "1" Or Me.Fields("Tipo").Value = "2") And destacarCustas Then
                Me.Detalhe.Visible = False
                Me.Fields("subTotalParcela").Value = 0
                Me.Fields("subTotalPrincipal").Value = 0
            Else
                Me.Detalhe.Visible = True
                Me.Fields("subTotalParcela").Value = Me.Fields("ValorParcela").Value
                Me.Fields("subTotalPrincipal").Value = Me.Fields("Principal").Value
            End If


            ' The sum is done here rather than as a field expression, in line with the note above.
            ' For example, Principal 1000, Juros 50 and Correcao 20 give PrincJur 1050 and
            ' TotalParcela 1070.
            Me.Fields("PrincJur").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value

            Me.Fields("TotalParcela").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value + Me.Fields("Correcao").Value

            ' Builds the installment label; Tipo "P", NumParc 3 and TotalGrupo 12 give "P 3/12".
            Me.Fields("Parcela").Value = Me.Fields("Tipo").Value & " " & Me.Fields("NumParc").Value & "/" & Me.Fields("TotalGrupo").Value

            ' Origem = 1 selects the paid branch, which fills the *Pagas fields and clears the
            ' *Rec ones. The Else branch does the reverse, so a running sum over either set never
            ' includes the other side's rows.
            If (Me.Fields("Origem").Value = 1) Then
                Me.Fields("DataRec").Value = Me.Fields("DataRecebimento").Value
                ' Appending "" turns a missing deposit date into an empty string, so it shows the
                ' "__/__/__" placeholder instead of a blank.
                Me.Fields("DataDep").Value = IIf((Me.Fields("DataDeposito").Value & "") = "", "__/__/__", Me.Fields("DataDeposito").Value)

                Me.Fields("ValorParcelaPagas").Value = Me.Fields("ValorParcela").Value
                Me.Fields("TotalParcelaPagas").Value = Me.Fields("TotalParcela").Value
                Me.Fields("PrincJurPagas").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value

                Me.Fields("ValorRececidoNaoCompensado").Value = Me.Fields("TotalNaoConfirmado").Value

                ' Paid rows are grouped by the year they were received. CDate throws when
                ' DataRecebimento is empty or not a date, and the Catch below rethrows it.
                Me.Fields("TotAno").Value = CDate(Me.Fields("DataRecebimento").Value).Year

                ' Exactly one of TotParcelRec and TotParcelARec carries ValorParcela for each row,
                ' and the other is 0, so the two month sums split received from pending amounts.
                Me.Fields("TotParcelRec").Value = Me.Fields("ValorParcela").Value 'Soma dentro do grupo “Recebimentos de parcelas” que estão dentro do grupo “Datas” páginada por “Mês”
                Me.Fields("TotParcelARec").Value = 0 'Soma dentro do grupo “Recebimentos de parcelas” que estão dentro do grupo “Datas” páginada por “Mês”

                Me.Fields("TotCorrecaoPagas").Value = Me.Fields("Correcao").Value
                Me.Fields("TotMultaPagas").Value = Me.Fields("Multa").Value
                Me.Fields("TotJurosPagas").Value = Me.Fields("JurosAtraso").Value
                Me.Fields("TotAcrescPagas").Value = Me.Fields("Acrescimo").Value
                Me.Fields("TotOutrosPagas").Value = Me.Fields("Outros").Value
                Me.Fields("TotDescPagas").Value = Me.Fields("DescontoPorAdiantamento").Value
                Me.Fields("ValorResiduo_RecPagas").Value = Me.Fields("Residuo").Value

                Me.Fields("TotCorrAtrPagas").Value = Me.Fields("CorrecaoAtraso").Value

                Me.Fields("TotPrincipalPagas").Value = Me.Fields("Principal").Value
                Me.Fields("TotJurParcPagas").Value = Me.Fields("Juros").Value

                'Zera campos para parcelas recebidas
                Me.Fields("ValorParcelaRec").Value = Nothing
                Me.Fields("TotalParcelaRec").Value = Nothing
                Me.Fields("PrincJurRec").Value = Nothing


                Me.Fields("TotCorrecaoRec").Value = Nothing
                Me.Fields("TotMultaRec").Value = Nothing
                Me.Fields("TotJurosRec").Value = Nothing
                Me.Fields("TotAcrescRec").Value = Nothing
                Me.Fields("TotOutrosRec").Value = Nothing
                Me.Fields("TotDescRec").Value = Nothing
                Me.Fields("ValorResiduo_RecRec").Value = Nothing
                Me.Fields("TotCorrAtrRec").Value = Nothing

                Me.Fields("TotPrincipalRec").Value = Nothing
                Me.Fields("TotJurParcRec").Value = Nothing


                ' For paid rows TotARNConf carries TotalNaoConfirmado, while the Else branch sets
                ' it to the to-receive value. Both kinds of row therefore add into the same total.
                Me.Fields("TotARNConf").Value = Me.Fields("TotalNaoConfirmado").Value
            Else
                ' Rows not yet received have no receipt or deposit date, so both show the
                ' placeholder.
                Me.Fields("DataRec").Value = "__/__/__"
                Me.Fields("DataDep").Value = "__/__/__"

                ' The residue joins the value only when residuoVaiComporValorTotal is set;
                ' ValorParcela 300 with Residuo 5 gives 305, or 300 otherwise. IIf evaluates both
                ' branches, so Residuo is read either way.
                Me.Fields("ValorParcelaRec").Value = Me.Fields("ValorParcela").Value + IIf(Me.residuoVaiComporValorTotal, Me.Fields("Residuo").Value, 0)
                Me.Fields("TotalParcelaRec").Value = Me.Fields("TotalParcela").Value
                Me.Fields("PrincJurRec").Value = Me.Fields("Principal").Value + Me.Fields("Juros").Value

                Me.Fields("TotARNConf").Value = Me.Fields("ValorParcelaRec").Value

                Me.Fields("TotCorrecaoRec").Value = Me.Fields("Correcao").Value
                Me.Fields("TotMultaRec").Value = Me.Fields("Multa").Value
                Me.Fields("TotJurosRec").Value = Me.Fields("JurosAtraso").Value
                Me.Fields("TotAcrescRec").Value = Me.Fields("Acrescimo").Value
                Me.Fields("TotOutrosRec").Value = Me.Fields("Outros").Value
                Me.Fields("TotDescRec").Value = Me.Fields("DescontoPorAdiantamento").Value
                Me.Fields("ValorResiduo_RecRec").Value = Me.Fields("Residuo").Value

                Me.Fields("TotCorrAtrRec").Value = Me.Fields("CorrecaoAtraso").Value

                Me.Fields("TotPrincipalRec").Value = Me.Fields("Principal").Value
                Me.Fields("TotJurParcRec").Value = Me.Fields("Juros").Value

                ' Rows still to receive are grouped by due-date year instead of receipt year.
                ' CDate throws on an empty DataVencimento.
                Me.Fields("TotAno").Value = CDate(Me.Fields("DataVencimento").Value).Year

                Me.Fields("TotParcelRec").Value = 0
                Me.Fields("TotParcelARec").Value = Me.Fields("ValorParcela").Value

                'Zera campos para parcelas a recber
                Me.Fields("ValorParcelaPagas").Value = Nothing
                Me.Fields("TotalParcelaPagas").Value = Nothing
                Me.Fields("PrincJurPagas").Value = Nothing

                Me.Fields("TotCorrecaoPagas").Value = Nothing
                Me.Fields("TotMultaPagas").Value = Nothing
                Me.Fields("TotJurosPagas").Value = Nothing
                Me.Fields("TotAcrescPagas").Value = Nothing
                Me.Fields("TotOutrosPagas").Value = Nothing
                Me.Fields("TotDescPagas").Value = Nothing
                Me.Fields("ValorResiduo_RecPagas").Value = Nothing
                Me.Fields("TotCorrAtrPagas").Value = Nothing
                Me.Fields("ValorRececidoNaoCompensado").Value = Nothing

                Me.Fields("TotPrincipalPagas").Value = Nothing
                Me.Fields("TotJurParcPagas").Value = Nothing

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Prefers a company-specific "&lt;code&gt;-logo.jpg" in the configured logo folder and falls
    ''' back to logo.jpg there. Dir returns "" when the file is absent.
    ''' </summary>
    Private Sub rptExtrato_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim ctrl As New AcompContratos.AcompContratosController
        Dim dtsObras As DataSet

        ' Captured once, so the printed time stays the same across all pages.
        Dim DataHoraInicial As Date = Now

        Dim Caminho As String
        Dim Logo As String

        Dim caminhoLogo As String
        Caminho = System.Configuration.ConfigurationManager.AppSettings("CaminhoPastaLogotipos")
        caminhoLogo = Caminho & "\logo.jpg"
        If Dir(Caminho & "\" & _CodigoEmpresaUauWeb & "-logo.jpg") <> "" Then
            caminhoLogo = Caminho & "\" & _CodigoEmpresaUauWeb & "-logo.jpg"
        End If

        Try
            Logo = Utilitarios.GetLogoEmpresa(caminhoLogo)
        Catch ex As Exception
            ' If the logo cannot be loaded, the report still runs, with no image.
            Logo = ""
        End Try

        If Not String.IsNullOrEmpty(Logo) Then
            Dim stream As IO.MemoryStream = Utilitarios.ImageToStream(Logo)
            Me.imgLogoEmp.Image = System.Drawing.Image.FromStream(stream)
        End If

        VerificaPermissoes()
        Me.txtUsuarioRel.Text = _Usuario.ToUpper
        Me.txtHoras.Text = DataHoraInicial.ToLongTimeString
        ' "Short Date" is a named format, so the printed date follows the current culture.
        Me.txtDtBase.Text = Format(Now.Date, "Short Date")

        ' Empresa must parse as Short, or Short.Parse throws. When the lookup returns a row, Obra
        ' becomes, for example, "OB01 - Residencial"; with no table or no row it is left as it
        ' was.
        dtsObras = ctrl.ConsultarObraPorChave(CStr(Me.Fields("Obra").Value), Short.Parse(CStr(Me.Fields("Empresa").Value)))
        If dtsObras.Tables.Count > 0 Then
            If dtsObras.Tables(0).Rows.Count > 0 Then
                Me.Fields("Obra").Value = Me.Fields("Obra").Value & " - " & dtsObras.Tables(0).Rows(0)("Descr_obr")
            End If
        End If

        Me.lblMostrarValAPag.Visible = True
        Me.txtMostrarValAPag.Visible = True

        TXTMENSAGEM.Text = String.Empty

        ' Format "d" renders the calculation date as a culture short date string.
        Me.Fields("DataCalc").Value = Format(Me.dataCalculo, "d")

        PreencheCabecalho()

        ' These footers appear only together with the cost subreport and the zeroed subtotals that
        ' FetchData sets for the same flag.
        Me.GFtrCustas.Visible = destacarCustas
        Me.GFtrSubParcela.Visible = destacarCustas

    End Sub

End Class
