' Builds the text of INSERT ... SELECT statements that copy a sale's current rows into history
' tables. The statements copy the sale header into VendaHist, its installment parameters into
' VendasLogParcHist and its receivable installments into ContasReceberHist. Each function only
' returns SQL text for the caller to run; none of them touches a connection. The quitada flag
' picks between the active source tables (Vendas, VendasLogParc) and the settled ones
' (VendasRecebidas, VendRecLogParc). The history number is passed in as raw SQL text: the header
' statement stores ConsultaProxNumHist + 1, while the three child statements store
' ConsultaProxNumHist unchanged.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports UAU.Comp.UAUException
Imports UAU.ConfigIntegracao
Imports UAU.DAL
Imports UAU.DAL.Models
Imports UAU.Dal.Interfaces.Services
Imports UAU.Helpers.Utils
Imports UAU.Infra.WcfHelpers
Imports UAU.Injector
Imports UAU.Interfaces.Infra
Imports UAU.RepART.Models
Imports UAU.Repositorio.Endereco.Services
Imports UAU.TeldeLin
Imports UAU.TeldeLin.Dao
Imports UAU.Seguranca.Models

Partial Public Class GerVenda

    ''' <summary>
    ''' Returns one INSERT INTO VendaHist ... SELECT statement that snapshots a single sale,
    ''' identified by empresa, obra and numVenda. Key, user, timestamp, maintenance type and
    ''' renegotiation values are written as literals, and every other column is copied from the
    ''' chosen source row. Only obra and usrLogado are quote-escaped here. ConsultaProxNumHist is
    ''' pasted as an SQL expression and incremented inside the statement.
    ''' </summary>
    Public Function RetornarSQLInsertVendaHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String _
                                                        , usrLogado As String, dataHistorico As Date, Tipo As Byte, dataManutencao As Date, NumNovaVenda As Integer _
                                                        , vlrDescReneg As Double, vlrAscrescReneg As Double, vlrReneg As Double, pendenteValidarAlcada As Boolean, quitada As Boolean, dtAssinaturaCessao As Date, Optional dataCessao As Date = Nothing) As String

        ' One builder holds the whole statement. Clear is called on it again below even though it
        ' is new.
        Dim Comando As New System.Text.StringBuilder
        ' Starts as True and is turned off only when the cession date turns out to be one of the
        ' empty markers checked below.
        Dim blnTemCessao As Boolean = True
        Dim dataAssinaturaCessao As Date = MetodosGerais.ConverterDataNulaVb6ParaNet(dtAssinaturaCessao)
        Dim dataCessaoChanged As Date = MetodosGerais.ConverterDataNulaVb6ParaNet(dataCessao)

        ' Doubling single quotes lets these two values sit inside the '...' literals of the
        ' statement. For example, O'Brien becomes O''Brien.
        obra = Replace(obra, "'", "''")
        usrLogado = Replace(usrLogado, "'", "''")

        ' 1/1/1900 counts as an empty signing date. It is reset to Nothing before it is handed to
        ' FormatarDataBD for the last column.
        If dataAssinaturaCessao = #1/1/1900# Then
            dataAssinaturaCessao = Nothing
        End If

        ' The optional dataCessao defaults to Nothing, so a caller that leaves it out also lands
        ' here. When there is no usable cession date, the SELECT copies the stored DataCessao
        ' column instead of writing a literal.
        If dataCessaoChanged = #1/1/1900# OrElse dataCessaoChanged = Nothing Then
            blnTemCessao = False
        End If

        ' A maintenance date later than the current moment is clamped to Date.Now, so the history
        ' never records a future maintenance date. Only the date part survives, because it is
        ' later formatted as MM/dd/yyyy.
        If Date.Now < dataManutencao Then
            dataManutencao = Date.Now
        End If

        Try
            With Comando
                .Clear()
                ' The INSERT column list and the SELECT list below are matched by position, not by
                ' name. Any column added or removed here needs the same change at the same
                ' position in both SELECT branches.
                .Append(" INSERT INTO VendaHist ")
                .Append("  (Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, UsrCad_vhist, DataCad_vhist, TipoMnt_vhist, ")
                .Append("  NumNovaVend_vhist, Juros_vhist, Multa_vhist, CarenciaAtraso_vhist, RetroagirIdx_vhist,")
                .Append("  DataBaseResiduo_vhist, JurContrato_vhist, GerarResiduo_vhist, ReajusteAnual_vhist, ")
                .Append("  CorrecaoProRata_vhist, CorrecaoAtr_vhist, AniversarioContr_vhist, PlanoIndexador_vhist,")
                .Append("  CarenciaAtrasoCorrecao_vhist, AntecipaCorrecao_vhist, CobrarJurosRecPosChave_vhist, ")
                .Append("  DataMnt_vhist, ObraFiscal_vhist, MultaFracionada_vhist, AntecipaJurosLinear_vhist, ")
                .Append("  PeriodoMesReajuste_vhist, JurosAnual_vhist, PeriodoMesJuros_vhist, ")
                .Append("  Adiantamento_vhist, AlmoxCentral_vhist, Anexos_vhist, ")
                .Append("  ApoliceSegIncendio_vhist, CapProvisaoCurto_vhist, CapProvisaoLongo_vhist, ")
                .Append("  Cliente_vhist, CobrarTaxaBol_vhist, CodDvg_vhist, Contrato_vhist, DataAprovacao_vhist, DataCadVen_vhist, ")
                .Append("  DataCancel_vhist, DataCessao_vhist, DataFianca_vhist, DataFimContrato_vhist, DataIniContrato_vhist, ")
                .Append("  DataVen_vhist, DataVencSegIncendio_vhist, DiaRepasse_vhist, IntExt_vhist, NomeSegIncendio_vhist, NumFin_vhist, ")
                .Append("  StatusCobranca_vhist, StatusEscritura_vhist, StatusVen_vhist, ")
                .Append("  TipoFianca_vhist, TipoVenda_vhist, Txt1Fianca_vhist, Txt2Fianca_vhist, Txt3Fianca_vhist, UsrAprovacao_vhist, ")
                .Append("  UsrCadVen_vhist, UsrStatus_vhist, ValAcrescimo_vhist, ValCorretagem_vhist, ValDesconto_vhist, ")
                .Append("  ValDescontoImposto_vhist, ValFianca_vhist, ValLiberarCorretor_vhist, ValorTot_vhist, ValProvisaoCurto_vhist, ")
                .Append("  ValProvisaoLongo_vhist, ValSegIncendio_vhist, Vendedor_vhist, HistLanc_vhist, HistLancRec_vhist, ")
                .Append("  HistLancJurosCorrecao_vhist, ZerarCorrecaoNegativa_vhist, JuroAtrasoMensal_vhist, CorrecaoCrescente_vhist, SPEDPisCofins_vhist, ")
                .Append("  CorrecaoAtrasoPerson_vhist, ContratoCEF_vhist, Atividade_vhist, ValProvisaoCurtoBaixa_vhist, ValProvisaoLongoBaixa_vhist,")
                .Append("  ValProvisaoCurtoCessao_vhist, ValProvisaoLongoCessao_vhist, CapProvisaoCurtoBaixa_vhist, CapProvisaoLongoBaixa_vhist, HistLancBaixaProvisao_vhist,")
                .Append("  Validador_vhist, ValPrestServico_vhist, AnteciparCorrecaoProxPer_vhist, ValDescontoReneg_vhist, ValAcrescimoReneg_vhist, ValRenegociado_vhist,")
                .Append("  PendenteValidarAlcada_vhist, RET_vhist, NumRet_vhist, NumCsf_vhist, UtilizarDescUltimaParc_vhist,DataAssinaturaCessao_vhist) ")

                'Venda quitada?
                If quitada = False Then
                    ' Sale not settled: the snapshot is read from the active Vendas table.
                    .Append(" SELECT ")
                    ' Literal key values fill the first columns. ConsultaProxNumHist + 1 is
                    ' evaluated by the database. For example, if the expression yields 4, the new
                    ' history row gets number 5.
                    .Append("    " & empresa & ", '" & obra & "', " & numVenda & ", " & ConsultaProxNumHist & " + 1, '" & usrLogado & "',")
                    ' DataCad_vhist gets the current timestamp as a month-first string, such as
                    ' 03/07/2024 14:05:09. A NumNovaVenda of -1 means there is no new sale and
                    ' becomes NULL. Any other value is written as a number.
                    .Append("    '" & Format(Date.Now, "MM/dd/yyyy HH:mm:ss") & "', " & Tipo & ", " & IIf(NumNovaVenda = -1, "NULL", NumNovaVenda) & ", ")

                    .Append("    Juros_ven, Multa_ven, CarenciaAtraso_ven, RetroagirIdx_ven, DataBaseResiduo_ven, JurContrato_ven, ")
                    .Append("    GerarResiduo_ven, ReajusteAnual_ven, CorrecaoProRata_ven, CorrecaoAtr_ven, ")
                    .Append("    AniversarioContr_ven, PlanoIndexador_ven, CarenciaAtrasoCorrecao_ven, AntecipaCorrecao_ven, ")
                    ' This literal lands in DataMnt_vhist, after the date was clamped above.
                    .Append("    CobrarJurosRecPosChave_ven, '" & Format(dataManutencao, "MM/dd/yyyy") & "', ObraFiscal_ven, MultaFracionada_ven, ")
                    .Append("    AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, JurosAnual_ven, PeriodoMesJuros_ven, ")
                    .Append("    Adiantamento_ven, AlmoxCentral_Ven, Anexos_ven, ApoliceSegIncendio_ven, CapProvisaoCurto_Ven, ")
                    .Append("    CapProvisaoLongo_Ven, Cliente_Ven, CobrarTaxaBol_Ven, CodDvg_Ven, Contrato_Ven,  ")

                    ' By position, NULL fills DataAprovacao_vhist and DataCad_Ven fills
                    ' DataCadVen_vhist. The cession column gets either the formatted literal date,
                    ' when one was supplied, or the row's own DataCessao_Ven.
                    .Append("     NULL, DataCad_Ven, DataCancel_Ven, " & IIf(blnTemCessao, MetodosGerais.FormatarDataBD(dataCessaoChanged, False), "DataCessao_Ven") & " AS DataCessao_Ven, DataFianca_ven, DataFimContrato_Ven, ")

                    .Append("    DataIniContrato_Ven, Data_Ven, DataVencSegIncendio_ven, DiaRepasse_Ven, IntExt_Ven, NomeSegIncendio_ven, ")
                    .Append("    NumFin_Ven, StatusCobranca_Ven, StatusEscritura_Ven, Status_Ven, ")
                    ' The logged-in user's name is written into UsrAprovacao_vhist, which is the
                    ' column at this position.
                    .Append("    TipoFianca_ven, TipoVenda_Ven, Txt1Fianca_ven, Txt2Fianca_ven, Txt3Fianca_ven,  '" & usrLogado & "', ")
                    .Append("    User_Ven, UserStatus_Ven, Acrescimo_Ven, VlrCorretagem_Ven, Desconto_Ven, ValDescontoImposto_ven, ")
                    .Append("    ValFianca_ven, VlrLiberarCorretor_Ven, ValorTot_Ven, ValProvisaoCurto_Ven, ValProvisaoLongo_Ven, ")
                    .Append("    ValSegIncendio_ven, Vendedor_Ven, HistLanc_ven, HistLancRec_ven, HistLancJurosCorrecao_ven, ")
                    .Append("    ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CorrecaoCrescente_ven, SPEDPisCofins_ven, CorrecaoAtrasoPerson_ven, ")
                    .Append("    ContratoCEF_ven, Atividade_ven, ValProvisaoCurtoBaixa_ven, ValProvisaoLongoBaixa_ven, ValProvisaoCurtoCessao_ven,")
                    .Append("    ValProvisaoLongoCessao_ven, CapProvisaoCurtoBaixa_ven, CapProvisaoLongoBaixa_ven, HistLancBaixaProvisao_ven, Validador_ven,")
                    ' Str always uses a period as the decimal separator and puts a leading space
                    ' before non-negative values. For example, Str(1250.5) gives " 1250.5". The
                    ' values are quoted, so the database must convert the text into the numeric
                    ' columns. The aliases A to D have no effect, because INSERT ... SELECT maps
                    ' columns by position.
                    .Append("    ValPrestServico_ven, AnteciparCorrecaoProxPer_ven, '" & Str(vlrDescReneg) & "' as A ,'" & Str(vlrAscrescReneg) & "' as B ,")
                    ' The approval-pending flag is sent as the text '1' or '0' into
                    ' PendenteValidarAlcada_vhist.
                    .Append("    '" & Str(vlrReneg) & "' as C ,'" & IIf(pendenteValidarAlcada, 1, 0) & "' as D, RET_ven, NumRet_ven")
                    ' The last column receives the signing date as formatted by FormatarDataBD,
                    ' which may be the Nothing set above for the 1/1/1900 case.
                    .Append("    , NumCsf_ven, UtilizarDescUltimaParc_ven, " & MetodosGerais.FormatarDataBD(dataAssinaturaCessao, False))
                    .Append(" FROM Vendas")
                    ' The filter matches one sale by its key. If no row matches, the INSERT ...
                    ' SELECT inserts zero rows and raises no error.
                    .Append(" WHERE Empresa_ven = " & empresa)
                    .Append("    AND Obra_ven = '" & obra & "'")
                    .Append("    AND Num_ven = " & numVenda)
                Else
                    ' Settled sale: the same columns are read in the same order from
                    ' VendasRecebidas, using the _VRec suffix.
                    .Append(" SELECT")
                    .Append("    " & empresa & ", '" & obra & "', " & numVenda & ", " & ConsultaProxNumHist & " + 1, '" & usrLogado & "', ")
                    .Append("    '" & Format(Date.Now, "MM/dd/yyyy HH:mm:ss") & "', " & Tipo & ", " & IIf(NumNovaVenda = -1, "NULL", NumNovaVenda) & ", ")
                    .Append("    Juros_VRec, Multa_VRec, CarenciaAtraso_VRec, RetroagirIdx_VRec,")
                    .Append("    DataBaseResiduo_VRec, JurContrato_VRec, GerarResiduo_VRec,")
                    .Append("    ReajusteAnual_VRec, CorrecaoProRata_VRec, CorrecaoAtr_VRec,")
                    .Append("    AniversarioContr_VRec, PlanoIndexador_VRec, CarenciaAtrasoCorrecao_VRec,")
                    .Append("    AntecipaCorrecao_VRec, CobrarJurosRecPosChave_VRec, '" & Format(dataManutencao, "MM/dd/yyyy") & "', ObraFiscal_VRec,")
                    .Append("    MultaFracionada_VRec, AntecipaJurosLinear_VRec, PeriodoMesReajuste_VRec, JurosAnual_VRec, PeriodoMesJuros_VRec, ")
                    .Append("    Adiantamento_VRec, AlmoxCentral_VRec, Anexos_VRec, ApoliceSegIncendio_VRec, CapProvisaoCurto_VRec, ")
                    .Append("    CapProvisaoLongo_VRec, Cliente_VRec, CobrarTaxaBol_VRec, CodDvg_VRec, Contrato_VRec,  ")

                    ' The same cession-date choice as the active branch applies, but the fallback
                    ' is the settled table's DataCessao_VRec column.
                    .Append("    NULL, DataCad_VRec, DataCancel_VRec, " & IIf(blnTemCessao, MetodosGerais.FormatarDataBD(dataCessaoChanged, False), "DataCessao_VRec") & " AS DataCessao_VRec, ")

                    .Append("    DataFianca_VRec, DataFimContrato_VRec, ")
                    .Append("    DataIniContrato_VRec, Data_VRec, DataVencSegIncendio_VRec, DiaRepasse_VRec, IntExt_VRec, NomeSegIncendio_VRec, ")
                    .Append("    NumFin_VRec, StatusCobranca_VRec, StatusEscritura_VRec, Status_VRec, ")
                    ' The same literal-user position as in the active branch, again filling
                    ' UsrAprovacao_vhist.
                    .Append("    TipoFianca_VRec, TipoVenda_VRec, Txt1Fianca_VRec, Txt2Fianca_VRec, Txt3Fianca_VRec,  '" & usrLogado & "', ")
                    .Append("    User_VRec, UserStatus_VRec, Acrescimo_VRec, VlrCorretagem_VRec, Desconto_VRec, ValDescontoImposto_VRec, ")
                    .Append("    ValFianca_VRec, VlrLiberarCorretor_VRec, ValorTot_VRec, ValProvisaoCurto_VRec, ValProvisaoLongo_VRec,  ")
                    .Append("    ValSegIncendio_VRec, Vendedor_VRec, HistLanc_vrec, HistLancRec_vrec, HistLancJurosCorrecao_vrec, ")
                    .Append("    ZerarCorrecaoNegativa_VRec, JuroAtrasoMensal_VRec, CorrecaoCrescente_VRec, SPEDPisCofins_vrec, CorrecaoAtrasoPerson_vrec,")
                    .Append("    ContratoCEF_vrec, Atividade_vrec, ValProvisaoCurtoBaixa_vrec,   ValProvisaoLongoBaixa_vrec, ValProvisaoCurtoCessao_vrec, ")
                    .Append("    ValProvisaoLongoCessao_vrec, CapProvisaoCurtoBaixa_vrec, CapProvisaoLongoBaixa_vrec, HistLancBaixaProvisao_vrec, Validador_vrec,")
                    ' The renegotiation values get the same Str formatting and quoting as in the
                    ' active branch.
                    .Append("    ValPrestServico_vrec, AnteciparCorrecaoProxPer_vrec ,'" & Str(vlrDescReneg) & "' as A ,'" & Str(vlrAscrescReneg) & "' as B ,")
                    .Append("    '" & Str(vlrReneg) & "' as C ,'" & IIf(pendenteValidarAlcada, 1, 0) & "' as D, Ret_vrec, NumRet_vrec")
                    .Append("    , NumCsf_VRec,UtilizarDescUltimaParc_VRec, " & MetodosGerais.FormatarDataBD(dataAssinaturaCessao, False))
                    ' Once the sale is settled, the settled-sales table supplies every copied
                    ' column.
                    .Append(" FROM VendasRecebidas")
                    .Append(" WHERE Empresa_VRec = " & empresa)
                    .Append("    AND Obra_VRec = '" & obra & "'")
                    .Append("    AND Num_VRec = " & numVenda)
                End If
            End With

            ' Returns the text only. Running it, and ordering it against the child history
            ' inserts, is up to the caller.
            Return Comando.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an INSERT ... SELECT that copies every installment-parameter row of one sale into
    ''' VendasLogParcHist. Each copied row is tagged with the history number given by
    ''' ConsultaProxNumHist, which is used as is, without the + 1 applied in the header statement.
    ''' The quitada flag picks the active or the settled parameter table.
    ''' </summary>
    Public Function RetornarSQLInsertVendasLogParcHist(empresa As Short, obra As String _
                                                                 , numVenda As Integer, ConsultaProxNumHist As String, quitada As Boolean) As String

        Dim ComandoSQL As New System.Text.StringBuilder

        ' Only obra is embedded as a quoted literal here, so it is the only value that needs its
        ' quotes doubled.
        obra = Replace(obra, "'", "''")

        Try
            With ComandoSQL
                .Clear()
                .Append("INSERT INTO VendasLogParcHist ")
                .Append("  (Empresa_vlp, Obra_Vlp, NumVen_Vlp, NumVhist_vlp, NumParam_Vlp, ")
                .Append("  Tipo_Vlp, NumParc_Vlp, Valor_Vlp, Juros_Vlp, Como_Vlp, ")
                .Append("  IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp, DtJuros_Vlp, ")
                .Append("  DtReaj_Vlp, DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp,")
                .Append("  CobrarJurosProRata_vlp,  CobrarJurosProRataPrimeiroMes_vlp) ")

                'Venda quitada?
                If quitada = False Then
                    ' Active sale: key columns are copied from the source rows themselves, and
                    ' only the history number is injected.
                    .Append(" SELECT Empresa_vlp, Obra_Vlp, NumVen_Vlp, " & ConsultaProxNumHist & " AS NumVhist_vlp, NumParam_Vlp, ")
                    .Append("   Tipo_Vlp, NumParc_Vlp, Valor_Vlp, Juros_Vlp, Como_Vlp, ")
                    .Append("   IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp, DtJuros_Vlp, ")
                    .Append("   DtReaj_Vlp, DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp, CobrarJurosProRata_vlp, ")
                    .Append("   CobrarJurosProRataPrimeiroMes_vlp ")
                    .Append(" FROM VendasLogParc ")
                    ' empresa and numVenda are numeric and are concatenated without quotes.
                    .Append(" WHERE Empresa_vlp = " & empresa)
                    .Append("   AND Obra_vlp = '" & obra & "'")
                    .Append("   AND NumVen_vlp = " & numVenda)
                Else
                    ' Settled sale: the rows come from VendRecLogParc with _vrl columns. The alias
                    ' NumVhist_vlp has no effect, because the target column is fixed by position.
                    .Append(" SELECT Empresa_vrl, Obra_vrl, NumVen_vrl,  " & ConsultaProxNumHist & " AS NumVhist_vlp, NumParam_vrl,")
                    .Append("   Tipo_vrl, NumParc_vrl, Valor_vrl, Juros_vrl, Como_vrl, ")
                    .Append("   IdxReaj_vrl, Amort_vrl, BeginEnd_vrl, DtParc_vrl, DtJuros_vrl, ")
                    .Append("   DtReaj_vrl , DtJurosComJuros_vrl, DataSegJuros_vrl, PorcSegJuros_vrl, CarenciaAtraso_vrl, CarenciaAtrasoCorrecao_vrl, CobrarJurosProRata_vrl, ")
                    .Append("   CobrarJurosProRataPrimeiroMes_vrl ")
                    ' All rows of the sale are copied. If the sale has no parameter rows, the
                    ' statement inserts nothing.
                    .Append(" FROM VendRecLogParc ")
                    .Append(" WHERE Empresa_vrl =  " & empresa)
                    .Append("   AND Obra_vrl = '" & obra & "'")
                    .Append("   AND NumVen_vrl = " & numVenda)
                End If
            End With

            Return ComandoSQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an INSERT ... SELECT that copies every receivable installment of one sale from
    ''' ContasReceber into ContasReceberHist under the history number ConsultaProxNumHist. There is
    ''' no quitada switch, so the source is always ContasReceber. In the copy, Status_Prc is forced
    ''' to 0, Anexos_Prc is set to NULL and Renegociada_prc is forced to 0, while all other columns
    ''' are carried over as stored.
    ''' </summary>
    Public Function RetornarSQLInsertContasReceberHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
        Dim ComandoSQL As New System.Text.StringBuilder

        ' Quote-doubling for the single text literal in the WHERE clause.
        obra = Replace(obra, "'", "''")

        Try
            With ComandoSQL
                .Clear()
                .Append("INSERT INTO ContasReceberHist ")
                .Append("  (Empresa_prc, Obra_prc, NumVend_prc, NumVhist_prc, Tipo_Prc, ")
                .Append("  NumParc_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc, Origem_Prc, ")
                .Append("  DataPror_Prc, ComoParc_Prc, JurosParc_Prc, Cliente_Prc, IdxReaj_Prc, ")
                .Append("  AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, TotParc_Prc, ")
                .Append("  DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
                .Append("  Cap_Prc, CapCorrecaoAtr_Prc, CapDescontoCusta_prc, CapDescontoAntec_Prc, CapDesconto_Prc, ")
                .Append("  CapAcrescimo_Prc, CapJurosAtr_Prc, CapMulta_Prc, CapCorrecao_Prc, CapJuros_Prc, ")
                .Append("  CapTaxaBol_prc, ValorTaxaBol_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, ")
                .Append("  CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ")
                .Append("  ValDescontoCusta_prc, ValDescontoImposto_prc, TotParcGrupo_prc, NumCtp_prc, Status_Prc, ")
                .Append("  Anexos_Prc, DataCad_Prc, DtJurosComJuros_prc, Obs_prc, CapRepasse_prc, NumeroBanco_prc, ContaBanco_prc, ")
                .Append("  NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc,")
                .Append("  TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, DataIniPeriodoAluguel_prc, Renegociada_prc, NumMdrPreferencial_prc) ")
                ' The history number is the only injected value. Empresa, obra and sale number
                ' come from the source rows.
                .Append(" SELECT Empresa_prc, Obra_prc, NumVend_prc, " & ConsultaProxNumHist & " AS NumVhist_prc, Tipo_Prc, ")
                .Append("   NumParc_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc, Origem_Prc, ")
                .Append("   DataPror_Prc, ComoParc_Prc, JurosParc_Prc, Cliente_Prc, IdxReaj_Prc, ")
                .Append("   AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, TotParc_Prc, ")
                .Append("   DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
                .Append("   Cap_Prc, CapCorrecaoAtr_Prc, CapDescontoCusta_prc, CapDescontoAntec_Prc, CapDesconto_Prc, ")
                .Append("   CapAcrescimo_Prc, CapJurosAtr_Prc, CapMulta_Prc, CapCorrecao_Prc, CapJuros_Prc, ")
                .Append("   CapTaxaBol_prc, ValorTaxaBol_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, ")
                .Append("   CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ")
                ' 0 replaces the stored status in the history copy, whatever the installment's
                ' current status is.
                .Append("   ValDescontoCusta_prc, ValDescontoImposto_prc, TotParcGrupo_prc, NumCtp_prc, 0 AS Status_Prc, ")
                .Append("   NULL AS Anexos_Prc, DataCad_Prc, DtJurosComJuros_prc, Obs_prc, CapRepasse_prc, ")
                .Append("   NumeroBanco_prc, ContaBanco_prc, NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc,")
                ' Renegociada_prc is written as 0 in the copy, regardless of its value in the
                ' source row.
                .Append("   CobrarJurosProRata_prc,  TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, DataIniPeriodoAluguel_prc, 0 AS Renegociada_prc, NumMdrPreferencial_prc ")
                .Append(" FROM ContasReceber ")
                .Append(" WHERE Empresa_prc = " & empresa)
                .Append("   AND Obra_prc = '" & obra & "'")
                ' The filter returns every installment of the sale. A sale without receivables
                ' produces zero inserted rows.
                .Append("   AND NumVend_prc = " & numVenda)
            End With

            Return ComandoSQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cession variant of the receivables snapshot. It reads the installments of the sale
    ''' numNovaVenda but writes them under empresa, obra and numVenda, the sale whose history is
    ''' being recorded. The new sale's receivables are therefore stored in the original sale's
    ''' history at number ConsultaProxNumHist.
    ''' </summary>
    Public Function RetornarSQLInsertCessaoContasReceberHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String, numNovaVenda As Integer) As String
        Dim ComandoSQL As New System.Text.StringBuilder

        ' obra appears twice as a literal, in the SELECT list and in the WHERE clause, and both
        ' uses get the escaped value.
        obra = Replace(obra, "'", "''")

        Try
            With ComandoSQL
                .Clear()
                .Append("INSERT INTO ContasReceberHist ")
                .Append("  (Empresa_prc, Obra_prc, NumVend_prc, NumVhist_prc, Tipo_Prc, ")
                .Append("  NumParc_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc, Origem_Prc, ")
                .Append("  DataPror_Prc, ComoParc_Prc, JurosParc_Prc, Cliente_Prc, IdxReaj_Prc, ")
                .Append("  AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, TotParc_Prc, ")
                .Append("  DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
                .Append("  Cap_Prc, CapCorrecaoAtr_Prc, CapDescontoCusta_prc, CapDescontoAntec_Prc, CapDesconto_Prc, ")
                .Append("  CapAcrescimo_Prc, CapJurosAtr_Prc, CapMulta_Prc, CapCorrecao_Prc, CapJuros_Prc, ")
                .Append("  CapTaxaBol_prc, ValorTaxaBol_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, ")
                .Append("  CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ")
                .Append("  ValDescontoCusta_prc, ValDescontoImposto_prc, TotParcGrupo_prc, NumCtp_prc, Status_Prc, ")
                .Append("  Anexos_Prc, DataCad_Prc, DtJurosComJuros_prc, Obs_prc, CapRepasse_prc, NumeroBanco_prc, ContaBanco_prc, ")
                .Append("  NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc,")
                .Append("  TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, DataIniPeriodoAluguel_prc, Renegociada_prc, NumMdrPreferencial_prc) ")
                ' String.Format places literal key values instead of the source key columns. This
                ' is what moves the rows read from numNovaVenda under numVenda.
                .Append(String.Format(" SELECT {0}, '{1}', {2}, {3} AS NumVhist_prc, Tipo_Prc, ", empresa, obra, numVenda, ConsultaProxNumHist))
                .Append("   NumParc_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc, Origem_Prc, ")
                .Append("   DataPror_Prc, ComoParc_Prc, JurosParc_Prc, Cliente_Prc, IdxReaj_Prc, ")
                .Append("   AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, TotParc_Prc, ")
                .Append("   DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
                .Append("   Cap_Prc, CapCorrecaoAtr_Prc, CapDescontoCusta_prc, CapDescontoAntec_Prc, CapDesconto_Prc, ")
                .Append("   CapAcrescimo_Prc, CapJurosAtr_Prc, CapMulta_Prc, CapCorrecao_Prc, CapJuros_Prc, ")
                .Append("   CapTaxaBol_prc, ValorTaxaBol_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, ")
                .Append("   CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ")
                ' As in the plain snapshot, the status is reset to 0, Anexos is set to NULL and
                ' Renegociada is set to 0 in the copied rows.
                .Append("   ValDescontoCusta_prc, ValDescontoImposto_prc, TotParcGrupo_prc, NumCtp_prc, 0 AS Status_Prc, ")
                .Append("   NULL AS Anexos_Prc, DataCad_Prc, DtJurosComJuros_prc, Obs_prc, CapRepasse_prc, ")
                .Append("   NumeroBanco_prc, ContaBanco_prc, NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc,")
                .Append("   CobrarJurosProRata_prc,  TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, DataIniPeriodoAluguel_prc, 0 AS Renegociada_prc, NumMdrPreferencial_prc ")
                .Append(" FROM ContasReceber ")
                .Append(" WHERE Empresa_prc = " & empresa)
                .Append("   AND Obra_prc = '" & obra & "'")
                ' The rows are selected by the new sale's number, not by numVenda. For example,
                ' numVenda 10 with numNovaVenda 25 copies sale 25's installments and stores them
                ' with NumVend_prc = 10.
                .Append("   AND NumVend_prc = " & numNovaVenda)
            End With

            Return ComandoSQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
