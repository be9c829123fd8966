' Repairs the registration dates (DataCad) of current and history instalment and receipt rows,
' then copies receipts into the history tables for each sale version that has receipts but no
' RecebidasHist rows yet. PreencherRecebimentosHistorico drives the run.
' CorrigirDataCadastroParcelas first rewrites dates through direct UPDATE batches.
' BuscarHistoricos then lists the versions to fill and asks InserirRecebimentos for one SQL batch
' per version, and those batches, kept in VendasHistoricos, are executed in one transaction each.
' Each batch inserts RecebidasHist rows before the RecebePgtoDivHist rows that join to them, so
' the two INSERTs must keep that order.
Imports Talledex.UAU.Repositorio
Namespace HistoricoRecebimento
''' <summary>
''' ComClass exposes the public members (Dispose, VendasHistoricos and
''' PreencherRecebimentosHistorico) to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class PreencherRecebidas
    Implements IDisposable

#Region "IDisposableImplementation"
    ''' <summary>
    ''' Set on the first Dispose call so that later calls skip the body; only Dispose reads it.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no connection or handle of its own, so disposing only records that the
        ' call happened.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o Descartável padrão.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no Dispose(disposing como Boolean) acima.
        Call Dispose(True)
        Call GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "PropriedadeGetSet"
    ''' <summary>
    ''' This holds one SQL batch per history version. PreencherRecebimentosHistorico clears it before
    ''' building the batches, so a second call on the same instance runs only the batches built by
    ''' that call.
    ''' </summary>
    Public Property VendasHistoricos As New List(Of String)
#End Region

#Region "MetodosSubPrivados"

#Region "VendaHistoricoSQL"
    ''' <summary>
    ''' Returns one row per sale version (empresa, obra, venda, version number, maintenance date)
    ''' that has rows in Recebidas but no RecebidasHist rows under that version number. For example,
    ''' a sale with versions 1, 2 and 3 whose history already holds rows for 1 and 2 yields only
    ''' version 3, and a sale with no Recebidas rows yields nothing. DISTINCT removes the repeats
    ''' caused by joining one version to many Recebidas rows.
    ''' </summary>
    Private Function ConsultarVendaHistoricoSQL() As String
        Try
            Return "
 SELECT DISTINCT VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist, VendaHist.Num_vhist, VendaHist.DataMnt_vhist
 FROM VendaHist
 INNER JOIN Recebidas
    ON  VendaHist.Empresa_vhist = Recebidas.Empresa_rec
    AND VendaHist.Obra_vhist    = Recebidas.Obra_Rec
    AND VendaHist.NumVend_vhist = Recebidas.NumVend_Rec
 LEFT JOIN RecebidasHist
    ON  VendaHist.Empresa_vhist = RecebidasHist.Empresa_rec
    AND VendaHist.Obra_vhist    = RecebidasHist.Obra_Rec
    AND VendaHist.NumVend_vhist = RecebidasHist.NumVend_Rec
    AND VendaHist.Num_vhist     = RecebidasHist.NumVhist_rec
 WHERE  RecebidasHist.Empresa_rec IS NULL ;
"
        Catch ex As Exception
            ' The Catch blocks here only rethrow with Throw, which keeps the stack trace, so
            ' failures reach PreencherRecebimentosHistorico or the COM caller unchanged.
            Throw
        End Try
    End Function
#End Region

#Region "InserirRecebimentosHistHist"
    ''' <summary>
    ''' Builds the INSERT that copies into RecebidasHist, under version numHist, the Recebidas rows
    ''' matched to dbo.fn_ReceberRecebidaHistorico output for this sale and maintenance date whose
    ''' TIPO is 2. The function's rows are joined back to Recebidas on company, work, sale,
    ''' instalment, general instalment and type to take the full column set. The LEFT JOIN on
    ''' RecebidasHist_1 skips instalments already stored for that version, so running the statement
    ''' again adds no rows for them.
    ''' </summary>
    Private Function InsertRecebidasHist(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHist As Integer, ByVal dataMnt As Date) As String
        Try
            ' Placeholders {0} and {5} both receive numHist, once as the stored NumVhist_rec and
            ' once as the key for the skip. The obra value has each single quote doubled before it
            ' is placed between quotes, so O'X becomes 'O''X'. The date is inserted unquoted, as
            ' MetodosGerais.FormatarDataBD returns it, and the function's fourth argument is fixed
            ' at 0.
            Return String.Format("
 INSERT INTO dbo.RecebidasHist
   ( NumVhist_rec,           Empresa_rec,           Obra_Rec,           NumVend_Rec,           NumParc_Rec,           NumParcGer_Rec,           Tipo_Rec,           ParcType_Rec,           NumReceb_Rec,           Data_Rec,           PorcentVl_Rec,           Valor_Rec,           ValorConf_Rec,           VlCorrecao_Rec,           VlCorrecaoConf_Rec,           VlMulta_Rec,           VlMultaConf_Rec,           VlJurosParc_Rec,           VlJurosParcConf_Rec,           VlJuros_Rec,           VlJurosConf_Rec,           VlDesconto_Rec,           VlDescontoConf_Rec,           VlAcresConf_Rec,           VlAcres_Rec,           Status_Rec,           User_Rec,           UserDesc_Rec,           OrigParc_Rec,           DataVenci_Rec,           Cliente_Rec,           EParte_Rec,           JurosParc_Rec,           ComoParc_Rec,           IdxReaj_Rec,           AmortParc_Rec,           BegEndParc_Rec,           DtIdxParc_Rec,           DtJurParc_Rec,           Cap_Rec,           TotParc_Rec,           DtParc_Rec,           ValorResiduo_Rec,           GrupoIdx_Rec,           GrupoParc_Rec,           DtCalReaj_Rec,           VlrDescAdiant_Rec,           VlCorrecaoAtrConf_Rec,           VlCorrecaoAtr_Rec,           CapCorrecaoAtr_Rec,           CapJuros_Rec,           CapCorrecao_Rec,           CapMulta_Rec,           CapJurosAtr_Rec,           CapAcrescimo_Rec,           CapDesconto_Rec,           Anexos_Rec,           CapDescontoAntec_Rec,           VlJurosParcEmb_Rec,           VlJurosParcEmbConf_Rec,           VlCorrecaoEmb_Rec,           VlCorrecaoEmbConf_Rec,           CapTaxaBol_Rec,           VlTaxaBol_Rec,           VlTaxaBolConf_Rec,           NumCtp_Rec,           OrigemCusta_Rec,           CobrarMulta_rec,           CobrarJurosAtr_rec,           CobrarTxAdm_rec,           CobrarImposto_rec,           CobrarCorrecao_rec,           CobrarCPMF_rec,           RepassarLocador_rec,           ValDescontoCusta_rec,           ValDescontoCustaConf_rec,           CapDescontoCusta_rec,           ValDescontoImposto_rec,           ValDescontoImpostoConf_rec,           TotParcGrupo_rec,           DataCad_Rec,           DtJurosComJuros_Rec,           Obs_rec,           DataIniPeriodoAluguel_rec,           CapRepasse_Rec,           NumeroBanco_rec,           ContaBanco_rec,           NumPcb_rec,           DataSegJuros_rec,           PorcSegJuros_rec,           CarenciaAtraso_rec,           CarenciaAtrasoCorrecao_rec,           CobrarJurosProRata_rec,           TipoSeguro_rec,           ValorPrincipalPrice_rec,           ValorJurosPrice_rec,           CobrarJurosProRataPrimeiroMes_rec,           CapDescontoCondicional_rec,           ValDescontoCondicional_rec,           ValDescontoCondicionalConf_rec )
 SELECT {0}, Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, Recebidas.NumParc_Rec, Recebidas.NumParcGer_Rec, Recebidas.Tipo_Rec, Recebidas.ParcType_Rec, Recebidas.NumReceb_Rec, Recebidas.Data_Rec, Recebidas.PorcentVl_Rec, Recebidas.Valor_Rec, Recebidas.ValorConf_Rec, Recebidas.VlCorrecao_Rec, Recebidas.VlCorrecaoConf_Rec, Recebidas.VlMulta_Rec, Recebidas.VlMultaConf_Rec, Recebidas.VlJurosParc_Rec, Recebidas.VlJurosParcConf_Rec, Recebidas.VlJuros_Rec, Recebidas.VlJurosConf_Rec, Recebidas.VlDesconto_Rec, Recebidas.VlDescontoConf_Rec, Recebidas.VlAcresConf_Rec, Recebidas.VlAcres_Rec, Recebidas.Status_Rec, Recebidas.User_Rec, Recebidas.UserDesc_Rec, Recebidas.OrigParc_Rec, Recebidas.DataVenci_Rec, Recebidas.Cliente_Rec, Recebidas.EParte_Rec, Recebidas.JurosParc_Rec, Recebidas.ComoParc_Rec, Recebidas.IdxReaj_Rec, Recebidas.AmortParc_Rec, Recebidas.BegEndParc_Rec, Recebidas.DtIdxParc_Rec, Recebidas.DtJurParc_Rec, Recebidas.Cap_Rec, Recebidas.TotParc_Rec, Recebidas.DtParc_Rec, Recebidas.ValorResiduo_Rec, Recebidas.GrupoIdx_Rec, Recebidas.GrupoParc_Rec, Recebidas.DtCalReaj_Rec, Recebidas.VlrDescAdiant_Rec, Recebidas.VlCorrecaoAtrConf_Rec, Recebidas.VlCorrecaoAtr_Rec, Recebidas.CapCorrecaoAtr_Rec, Recebidas.CapJuros_Rec, Recebidas.CapCorrecao_Rec, Recebidas.CapMulta_Rec, Recebidas.CapJurosAtr_Rec, Recebidas.CapAcrescimo_Rec, Recebidas.CapDesconto_Rec, Recebidas.Anexos_Rec, Recebidas.CapDescontoAntec_Rec, Recebidas.VlJurosParcEmb_Rec, Recebidas.VlJurosParcEmbConf_Rec, Recebidas.VlCorrecaoEmb_Rec, Recebidas.VlCorrecaoEmbConf_Rec, Recebidas.CapTaxaBol_Rec, Recebidas.VlTaxaBol_Rec, Recebidas.VlTaxaBolConf_Rec, Recebidas.NumCtp_Rec, Recebidas.OrigemCusta_Rec, Recebidas.CobrarMulta_rec, Recebidas.CobrarJurosAtr_rec, Recebidas.CobrarTxAdm_rec, Recebidas.CobrarImposto_rec, Recebidas.CobrarCorrecao_rec, Recebidas.CobrarCPMF_rec, Recebidas.RepassarLocador_rec, Recebidas.ValDescontoCusta_rec, Recebidas.ValDescontoCustaConf_rec, Recebidas.CapDescontoCusta_rec, Recebidas.ValDescontoImposto_rec, Recebidas.ValDescontoImpostoConf_rec, Recebidas.TotParcGrupo_rec, Recebidas.DataCad_Rec, Recebidas.DtJurosComJuros_Rec, Recebidas.Obs_rec, Recebidas.DataIniPeriodoAluguel_rec, Recebidas.CapRepasse_Rec, Recebidas.NumeroBanco_rec, Recebidas.ContaBanco_rec, Recebidas.NumPcb_rec, Recebidas.DataSegJuros_rec, Recebidas.PorcSegJuros_rec, Recebidas.CarenciaAtraso_rec, Recebidas.CarenciaAtrasoCorrecao_rec, Recebidas.CobrarJurosProRata_rec, Recebidas.TipoSeguro_rec, Recebidas.ValorPrincipalPrice_rec, Recebidas.ValorJurosPrice_rec, Recebidas.CobrarJurosProRataPrimeiroMes_rec, Recebidas.CapDescontoCondicional_rec, Recebidas.ValDescontoCondicional_rec, Recebidas.ValDescontoCondicionalConf_rec
  FROM dbo.fn_ReceberRecebidaHistorico({1}, '{2}', {3}, 0, {4}) AS RecebidasNow
  INNER JOIN dbo.Recebidas
     ON  RecebidasNow.Empresa_Prc    = Recebidas.Empresa_rec   
     AND RecebidasNow.Obra_Prc       = Recebidas.Obra_Rec
     AND RecebidasNow.NumVend_Prc    = Recebidas.NumVend_Rec
     AND RecebidasNow.NumParc_Prc    = Recebidas.NumParc_Rec
     AND RecebidasNow.NumParcGer_Prc = Recebidas.NumParcGer_Rec
     AND RecebidasNow.Tipo_Prc       = Recebidas.Tipo_Rec
  LEFT JOIN dbo.RecebidasHist AS RecebidasHist_1  
     ON  {5}                   = RecebidasHist_1.NumVhist_rec
     AND RecebidasNow.Empresa_Prc    = RecebidasHist_1.Empresa_rec   
     AND RecebidasNow.Obra_Prc       = RecebidasHist_1.Obra_Rec
     AND RecebidasNow.NumVend_Prc    = RecebidasHist_1.NumVend_Rec
     AND RecebidasNow.NumParc_Prc    = RecebidasHist_1.NumParc_Rec
     AND RecebidasNow.NumParcGer_Prc = RecebidasHist_1.NumParcGer_Rec
     AND RecebidasNow.Tipo_Prc       = RecebidasHist_1.Tipo_Rec
  WHERE  RecebidasHist_1.Empresa_rec IS NULL
     AND RecebidasNow.TIPO = 2
;", numHist,
                              empresa,
                              Replace(obra, "'", "''"),
                              venda,
                              MetodosGerais.FormatarDataBD(dataMnt, False),
                              numHist)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "InserirRecebePgtoDivHist"
    ''' <summary>
    ''' Builds the INSERT that copies into RecebePgtoDivHist, under version numHist, every
    ''' RecebePgtoDiv row whose instalment, ParcType included, has a RecebidasHist row for that sale
    ''' and version. It adds the deposit bank, date, agency, account and reconciliation date taken
    ''' from the parent RecebePgto row.
    ''' </summary>
    Private Function InsertRecebePgtoDivHist(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHist As Integer, ByVal dataMnt As Date) As String
        Try
            ' BuscarHistoricos selects only versions with no RecebidasHist rows, so the history
            ' rows this SELECT joins for numHist are those inserted by the InsertRecebidasHist
            ' statement placed just before it in the same batch.
            Return String.Format("
 INSERT   INTO RecebePgtoDivHist 
   ( NumVhist_rpd,               Empresa_Rpd,               Obra_Rpd,               NumVend_Rpd,               NumParc_Rpd,               NumParcGer_Rpd,               Tipo_Rpd,               ParcType_Rpd,               NumReceb_Rpd,               TipoRpg_Rpd,               NumCont_Rpd,               ObraFiscal_Rpd,               HistLancRec_Rpd,               DataContabil_Rpd,               PercentValor_Rpd,               PercentPrinc_Rpd,               PercentCorr_Rpd,               PercentJurComp_Rpd,               PercentJurAtr_Rpd,               PercentMultaAtr_Rpd,               PercentAcres_Rpd,               PercentDesc_Rpd,               PercentCorrAtr_Rpd,               PercentDescAntec_Rpd,               PercentJurCompEmb_Rpd,               PercentCorrEmb_Rpd,               PercentTaxaBol_Rpd,               PercentDescontoCusta_Rpd,               PercentDescontoImposto_Rpd,               PercentDescontoCondicional_rpd,               ValorPrincipalPrice_rpd,               ValorJurosPrice_rpd,               Cap_Rpd,               CapCorrecaoAtr_Rpd,               CapJuros_Rpd,               CapCorrecao_Rpd,               CapMulta_Rpd,               CapJurosAtr_Rpd,               CapAcrescimo_Rpd,               CapDesconto_Rpd,               CapDescontoAntec_Rpd,               CapTaxaBol_Rpd,               CapDescontoCusta_Rpd,               CapRepasse_Rpd,               CapDescontoCondicional_rpd,            BancoDep_Rpd,            DataDep_Rpd,            AgenciaDep_Rpg,            ContaDep_Rpg,            DataConciliacao_Rpd)
 SELECT {0}, RecebePgtoDiv.Empresa_Rpd, RecebePgtoDiv.Obra_Rpd, RecebePgtoDiv.NumVend_Rpd, RecebePgtoDiv.NumParc_Rpd, RecebePgtoDiv.NumParcGer_Rpd, RecebePgtoDiv.Tipo_Rpd, RecebePgtoDiv.ParcType_Rpd, RecebePgtoDiv.NumReceb_Rpd, RecebePgtoDiv.TipoRpg_Rpd, RecebePgtoDiv.NumCont_Rpd, RecebePgtoDiv.ObraFiscal_Rpd, RecebePgtoDiv.HistLancRec_Rpd, RecebePgtoDiv.DataContabil_Rpd, RecebePgtoDiv.PercentValor_Rpd, RecebePgtoDiv.PercentPrinc_Rpd, RecebePgtoDiv.PercentCorr_Rpd, RecebePgtoDiv.PercentJurComp_Rpd, RecebePgtoDiv.PercentJurAtr_Rpd, RecebePgtoDiv.PercentMultaAtr_Rpd, RecebePgtoDiv.PercentAcres_Rpd, RecebePgtoDiv.PercentDesc_Rpd, RecebePgtoDiv.PercentCorrAtr_Rpd, RecebePgtoDiv.PercentDescAntec_Rpd, RecebePgtoDiv.PercentJurCompEmb_Rpd, RecebePgtoDiv.PercentCorrEmb_Rpd, RecebePgtoDiv.PercentTaxaBol_Rpd, RecebePgtoDiv.PercentDescontoCusta_Rpd, RecebePgtoDiv.PercentDescontoImposto_Rpd, RecebePgtoDiv.PercentDescontoCondicional_rpd, RecebePgtoDiv.ValorPrincipalPrice_rpd, RecebePgtoDiv.ValorJurosPrice_rpd, RecebePgtoDiv.Cap_Rpd, RecebePgtoDiv.CapCorrecaoAtr_Rpd, RecebePgtoDiv.CapJuros_Rpd, RecebePgtoDiv.CapCorrecao_Rpd, RecebePgtoDiv.CapMulta_Rpd, RecebePgtoDiv.CapJurosAtr_Rpd, RecebePgtoDiv.CapAcrescimo_Rpd, RecebePgtoDiv.CapDesconto_Rpd, RecebePgtoDiv.CapDescontoAntec_Rpd, RecebePgtoDiv.CapTaxaBol_Rpd, RecebePgtoDiv.CapDescontoCusta_Rpd, RecebePgtoDiv.CapRepasse_Rpd, RecebePgtoDiv.CapDescontoCondicional_rpd, RecebePgto.BancoDep_Rpg, RecebePgto.DataDep_Rpg, RecebePgto.AgenciaDep_Rpg, RecebePgto.ContaDep_Rpg, RecebePgto.DataConciliacao_Rpg
 FROM dbo.RecebePgto
 INNER JOIN dbo.RecebePgtoDiv
    ON  RecebePgto.Empresa_rpg  = RecebePgtoDiv.Empresa_Rpd
    AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd
    AND RecebePgto.Tipo_Rpg     = RecebePgtoDiv.TipoRpg_Rpd
    AND RecebePgto.NumCont_Rpg  = RecebePgtoDiv.NumCont_Rpd
 INNER JOIN dbo.RecebidasHist
    ON  RecebePgtoDiv.Empresa_Rpd    = RecebidasHist.Empresa_rec
    AND RecebePgtoDiv.Obra_Rpd       = RecebidasHist.Obra_Rec
    AND RecebePgtoDiv.NumVend_Rpd    = RecebidasHist.NumVend_Rec
    AND RecebePgtoDiv.NumParc_Rpd    = RecebidasHist.NumParc_Rec
    AND RecebePgtoDiv.NumParcGer_Rpd = RecebidasHist.NumParcGer_Rec
    AND RecebePgtoDiv.Tipo_Rpd       = RecebidasHist.Tipo_Rec
    AND RecebePgtoDiv.ParcType_Rpd   = RecebidasHist.ParcType_Rec
 WHERE  RecebidasHist.Empresa_rec  = {1}
    AND RecebidasHist.Obra_Rec     ='{2}'
    AND RecebidasHist.NumVend_Rec  = {3}
    AND RecebidasHist.NumVhist_rec = {4}
;", numHist,
                              empresa,
                              Replace(obra, "'", "''"),
                              venda,
                              numHist)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The current tables are corrected first, then the history tables. Recebidas must be corrected
    ''' before BuscarHistoricos builds the copy statements.
    ''' </summary>
    Private Sub CorrigirDataCadastroParcelas()
        Try
            ' Each correction loads its candidate rows, builds all its UPDATEs into one text and
            ' executes that text directly on DAL.UAUADODBUtil.Cnuau. All four run before the first
            ' BeginTransaction call in PreencherRecebimentosHistorico.
            CorrigirDataCadastroContasReceber()
            CorrigirDataCadastroRecebidas()
            CorrigirDataCadastroContasReceberHist()
            CorrigirDataCadastroRecebidasHist()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills VendasHistoricos with one copy batch per version returned by
    ''' ConsultarVendaHistoricoSQL, in the order the rows are read, and executes nothing itself.
    ''' When the load returns False the list keeps what it held, which is nothing after the Clear in
    ''' PreencherRecebimentosHistorico.
    ''' </summary>
    Private Sub BuscarHistoricos()
        Try
            Dim objVendaHist As New VendaHist
            If objVendaHist.LoadFromSqlRepository(ConsultarVendaHistoricoSQL()) Then
                Do While Not objVendaHist.DefaultView.EOF
                    ' Num_vhist becomes numHist, and DataMnt_vhist becomes the date passed to
                    ' fn_ReceberRecebidaHistorico.
                    VendasHistoricos.Add(Me.InserirRecebimentos(objVendaHist.Empresa_vhist, objVendaHist.Obra_vhist, objVendaHist.NumVend_vhist, objVendaHist.Num_vhist, objVendaHist.DataMnt_vhist))
                    objVendaHist.DefaultView.MoveNext()
                Loop
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins the two INSERTs into one batch string. The RecebidasHist statement must come first
    ''' because the RecebePgtoDivHist statement selects through the history rows it creates.
    ''' </summary>
    Private Function InserirRecebimentos(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHist As Integer, ByVal dataMnt As Date) As String
        Try
            Return InsertRecebidasHist(empresa, obra, venda, numHist, dataMnt) & InsertRecebePgtoDivHist(empresa, obra, venda, numHist, dataMnt)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resets history instalments whose DataCad_Prc matches neither the version's sale date
    ''' DataVen_vhist nor its maintenance date DataMnt_vhist. For example, take a version with sale
    ''' date 01/05 and maintenance date 03/10 that holds an instalment dated 02/07. That version is
    ''' selected, and every instalment of it, including any dated 03/10, is set to 01/05. A NULL
    ''' DataCad_Prc makes the NOT(...) condition unknown, so such rows are not selected.
    ''' </summary>
    Private Sub CorrigirDataCadastroContasReceberHist()
        Try
            Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            'o retorno deve conter somente parcelas que existem no historico mas que a data de cadastro é diferente da data de cadastro da parcelas
            ' e que a data de cadastro seja diferente da data de modificação do historico

            strSQL.Append("
SELECT DISTINCT 
       ContasReceberHist.Empresa_prc, ContasReceberHist.Obra_Prc, ContasReceberHist.NumVend_prc, ContasReceberHist.NumVhist_prc, VendaHist.DataVen_vhist
FROM  ContasReceberHist 
INNER JOIN VendaHist 
   ON  VendaHist.Empresa_vhist = ContasReceberHist.Empresa_prc 
   AND VendaHist.Obra_vhist    = ContasReceberHist.Obra_Prc 
   AND VendaHist.NumVend_vhist = ContasReceberHist.NumVend_prc 
   AND VendaHist.Num_vhist     = ContasReceberHist.NumVhist_prc 
WHERE NOT (     ContasReceberHist.DataCad_Prc = VendaHist.DataVen_vhist
             OR ContasReceberHist.DataCad_Prc = VendaHist.DataMnt_vhist)
ORDER BY ContasReceberHist.Empresa_prc, ContasReceberHist.Obra_Prc, ContasReceberHist.NumVend_prc, ContasReceberHist.NumVhist_prc, VendaHist.DataVen_vhist
;")

            Dim objRecebidas As New ContasReceberHist
            If objRecebidas.LoadFromSqlRepository(strSQL.ToString) Then
                ' The builder is reused: the SELECT text is cleared once the rows are loaded, so
                ' from here on it holds only UPDATE statements.
                strSQL.Clear()
                Do While Not objRecebidas.DefaultView.EOF
                    ' Adds one UPDATE per selected version, keyed only on company, work, sale and
                    ' version, so it rewrites all instalments of that version. The date is
                    ' formatted as MM/dd/yyyy and placed in quotes.
                    strSQL.Append(String.Format("
UPDATE ContasReceberHist   SET ContasReceberHist.DataCad_Prc = '{0}'
WHERE  ContasReceberHist.Empresa_prc  =  {1}
   AND ContasReceberHist.Obra_Prc     = '{2}'
   AND ContasReceberHist.NumVend_prc  =  {3}
   AND ContasReceberHist.NumVhist_prc =  {4}
;",
                       Format(objRecebidas.DefaultView.Fields("DataVen_vhist").Value, "MM/dd/yyyy"),
                       objRecebidas.DefaultView.Fields("Empresa_prc").Value,
                       Replace(Convert.ToString(objRecebidas.DefaultView.Fields("Obra_Prc").Value), "'", "''"),
                       objRecebidas.DefaultView.Fields("NumVend_prc").Value,
                       objRecebidas.DefaultView.Fields("NumVhist_prc").Value))
                    objRecebidas.MoveNext()
                Loop

                ' A load that returns True but yields no rows leaves the builder empty after
                ' Clear, and this check then skips the database call.
                If strSQL.Length > 0 Then
                    ' All UPDATEs for the table go to the server as a single command text.
                    Call DAL.UAUADODBUtil.Cnuau.Execute(strSQL.ToString)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the ContasReceberHist rule to RecebidasHist. A version with a receipt dated neither
    ''' DataVen_vhist nor DataMnt_vhist gets all its receipts set to DataVen_vhist. The rows are
    ''' loaded through a Recebidas object, so the field names read below must match the column names
    ''' the SELECT returns.
    ''' </summary>
    Private Sub CorrigirDataCadastroRecebidasHist()
        Try
            Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            'o retorno deve conter somente Recebimentos que existem no historico mas que a data de cadastro é diferente da data de cadastro dos Recebidas
            ' e que a data de cadastro seja diferente da data de modificação do historico

            strSQL.Append("
SELECT DISTINCT
       RecebidasHist.Empresa_rec, RecebidasHist.Obra_rec, RecebidasHist.NumVend_rec, RecebidasHist.NumVhist_rec, VendaHist.DataVen_vhist
FROM VendaHist
INNER JOIN dbo.RecebidasHist
   ON  VendaHist.Empresa_vhist = RecebidasHist.Empresa_rec
   AND VendaHist.Obra_vhist    = RecebidasHist.Obra_Rec
   AND VendaHist.NumVend_vhist = RecebidasHist.NumVend_Rec
   AND VendaHist.Num_vhist     = RecebidasHist.NumVhist_rec
WHERE NOT (    RecebidasHist.DataCad_rec = VendaHist.DataVen_vhist
            OR RecebidasHist.DataCad_rec = VendaHist.DataMnt_vhist)
ORDER BY RecebidasHist.Empresa_rec, RecebidasHist.Obra_rec, RecebidasHist.NumVend_rec, VendaHist.DataVen_vhist
;")

            Dim objRecebidas As New Recebidas
            If objRecebidas.LoadFromSqlRepository(strSQL.ToString) Then
                strSQL.Clear()
                Do While Not objRecebidas.DefaultView.EOF
                    ' Unlike the other three corrections, this template puts no quotes around the
                    ' date; the text from MetodosGerais.FormatarDataBD is inserted as it is. CDate
                    ' never receives a NULL here, because a NULL DataVen_vhist makes the NOT(...)
                    ' condition false or unknown and the row is never selected.
                    strSQL.Append(String.Format("
UPDATE RecebidasHist  SET RecebidasHist.DataCad_Rec = {0}
WHERE  RecebidasHist.Empresa_rec  = {1}
   AND RecebidasHist.Obra_Rec     ='{2}'
   AND RecebidasHist.NumVend_Rec  = {3}
   AND RecebidasHist.NumVhist_rec = {4}
;",
                       MetodosGerais.FormatarDataBD(CDate(objRecebidas.DefaultView.Fields("DataVen_vhist").Value), False),
                       objRecebidas.DefaultView.Fields("Empresa_rec").Value,
                       Replace(Convert.ToString(objRecebidas.DefaultView.Fields("Obra_Rec").Value), "'", "''"),
                       objRecebidas.DefaultView.Fields("NumVend_Rec").Value,
                       objRecebidas.DefaultView.Fields("NumVhist_rec").Value))
                    objRecebidas.MoveNext()
                Loop

                If strSQL.Length > 0 Then
                    Call DAL.UAUADODBUtil.Cnuau.Execute(strSQL.ToString)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' VendaHist is LEFT JOINed only on versions whose maintenance date equals the instalment date.
    ''' A sale is selected when an instalment date differs from Data_Ven and from the maintenance
    ''' date of every version, which includes sales with no history at all.
    ''' </summary>
    Private Sub CorrigirDataCadastroContasReceber()
        Try
            Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Example: a sale with Data_Ven 01/05 has one version maintained on 03/10. Instalments
            ' dated 01/05 and 03/10 are not selected. One dated 02/07 finds no version with that
            ' maintenance date, so the sale is selected.
            strSQL.Append("
SELECT DISTINCT 
       ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, Vendas.Data_Ven
FROM  ContasReceber 
INNER JOIN Vendas
   ON  Vendas.Empresa_ven = ContasReceber.Empresa_prc
   AND Vendas.Obra_Ven    = ContasReceber.Obra_Prc   
   AND Vendas.Num_Ven     = ContasReceber.NumVend_prc
LEFT JOIN VendaHist 
   ON  VendaHist.Empresa_vhist = Vendas.Empresa_ven 
   AND VendaHist.Obra_vhist    = Vendas.Obra_Ven    
   AND VendaHist.NumVend_vhist = Vendas.Num_Ven     
   AND VendaHist.DataMnt_vhist = ContasReceber.DataCad_Prc
WHERE  ContasReceber.DataCad_Prc <> Vendas.Data_Ven
   AND VendaHist.Empresa_vhist IS NULL
ORDER BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, Vendas.Data_Ven
;")

            Dim objRecebidas As New ContasReceber
            If objRecebidas.LoadFromSqlRepository(strSQL.ToString) Then
                strSQL.Clear()
                Do While Not objRecebidas.DefaultView.EOF
                    ' The UPDATE has no instalment key, so once a sale is selected every
                    ' ContasReceber row of it receives Data_Ven, including the 03/10 row in the
                    ' example above.
                    strSQL.Append(String.Format("
UPDATE ContasReceber  SET ContasReceber.DataCad_Prc = '{0}'
WHERE  ContasReceber.Empresa_prc =  {1}
   AND ContasReceber.Obra_Prc    = '{2}'
   AND ContasReceber.NumVend_prc =  {3}
;",
                       Format(objRecebidas.DefaultView.Fields("Data_Ven").Value, "MM/dd/yyyy"),
                       objRecebidas.DefaultView.Fields("Empresa_prc").Value,
                       Replace(Convert.ToString(objRecebidas.DefaultView.Fields("Obra_Prc").Value), "'", "''"),
                       objRecebidas.DefaultView.Fields("NumVend_prc").Value))
                    objRecebidas.MoveNext()
                Loop

                If strSQL.Length > 0 Then
                    Call DAL.UAUADODBUtil.Cnuau.Execute(strSQL.ToString)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The same join rule applies here. A sale with no VendaHist row is selected when its date
    ''' differs from Data_vrec. Rows with a NULL DataCad_rec are not selected.
    ''' </summary>
    Private Sub CorrigirDataCadastroRecebidas()
        Try
            Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Receipts are compared with the sale date held in VendasRecebidas (Data_vrec) rather
            ' than in Vendas. As with ContasReceber, a match with the maintenance date of any
            ' version of the sale excuses the mismatch.
            strSQL.Append("
SELECT DISTINCT
       Recebidas.Empresa_rec, Recebidas.Obra_rec, Recebidas.NumVend_rec, VendasRecebidas.Data_vrec
FROM Recebidas
INNER JOIN VendasRecebidas 
   ON  VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec
   AND VendasRecebidas.Obra_vrec    = Recebidas.Obra_rec
   AND VendasRecebidas.Num_vrec     = Recebidas.NumVend_rec
LEFT JOIN VendaHist 
   ON  VendaHist.Empresa_vhist = VendasRecebidas.Empresa_vrec
   AND VendaHist.Obra_vhist    = VendasRecebidas.Obra_vrec
   AND VendaHist.NumVend_vhist = VendasRecebidas.Num_vrec
   AND VendaHist.DataMnt_vhist = Recebidas.DataCad_rec
WHERE  Recebidas.DataCad_rec <> VendasRecebidas.Data_vrec
   AND VendaHist.Empresa_vhist IS NULL
ORDER BY Recebidas.Empresa_rec, Recebidas.Obra_rec, Recebidas.NumVend_rec, VendasRecebidas.Data_vrec
;")

            Dim objRecebidas As New Recebidas
            If objRecebidas.LoadFromSqlRepository(strSQL.ToString) Then
                strSQL.Clear()
                Do While Not objRecebidas.DefaultView.EOF
                    ' Every Recebidas row of a selected sale is set to Data_vrec, formatted as
                    ' MM/dd/yyyy in quotes. BuscarHistoricos and the RecebidasHist copies read
                    ' these rows afterwards and carry the corrected DataCad_Rec into the history.
                    strSQL.Append(String.Format("
UPDATE Recebidas  SET Recebidas.DataCad_Rec = '{0}'
WHERE  Recebidas.Empresa_rec = {1}
   AND Recebidas.Obra_Rec    ='{2}'
   AND Recebidas.NumVend_Rec = {3}
;",
                       Format(objRecebidas.DefaultView.Fields("Data_vrec").Value, "MM/dd/yyyy"),
                       objRecebidas.DefaultView.Fields("Empresa_rec").Value,
                       Replace(Convert.ToString(objRecebidas.DefaultView.Fields("Obra_Rec").Value), "'", "''"),
                       objRecebidas.DefaultView.Fields("NumVend_Rec").Value))
                    objRecebidas.MoveNext()
                Loop

                If strSQL.Length > 0 Then
                    Call DAL.UAUADODBUtil.Cnuau.Execute(strSQL.ToString)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "MetodosPublicos"
    ''' <summary>
    ''' Runs the whole job: date corrections, then rebuilding VendasHistoricos, then executing each
    ''' batch in its own transaction. If batch three of five fails, batches one and two stay
    ''' committed. A rerun then skips the versions that gained RecebidasHist rows through them.
    ''' </summary>
    Public Sub PreencherRecebimentosHistorico()
        ' The transaction manager is the one bound to the current thread; this method begins,
        ' commits and rolls back on it.
        Dim trans As Talledex.UAU.DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try
            Call Me.CorrigirDataCadastroParcelas()
            Me.VendasHistoricos.Clear()
            Call Me.BuscarHistoricos()

            ' This VendaHist object serves only to execute each batch text.
            Dim objRH As New VendaHist
            ' Batches run in list order, and each is committed before the next one begins.
            For Each strSQL As String In Me.VendasHistoricos
                trans.BeginTransaction()
                Call objRH.ExecuteSql(strSQL)
                trans.CommitTransaction()
            Next
        Catch ex As Exception
            ' Rolls back the batch in progress, leaves earlier committed batches in place, and
            ' then rethrows the same exception.
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub
#End Region

End Class
End Namespace
