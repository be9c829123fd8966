' Looks up sales for the renegotiation wizard and finalizes a renegotiation. The search builds one
' SQL string: open and received sales are merged with a UNION, then joins chosen by search type
' narrow the rows by client or unit-owner name. The price-group method reads the sale type first
' and uses it to pick an installment-category filter; it returns SQL text and never runs it.
' Finalizing builds a renegotiated sale from the wizard DTO and locks it for maintenance. It then
' validates and finalizes through GerVenda, and updates the sale tables only when that succeeds.
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.DAL

Namespace Gerenciadores
<ComClass()>
Partial Public Class GerRenegociacao

    ''' <summary>
    ''' Consulta as vendas 
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Número da obra</param>
    ''' <param name="statusDaVenda">Status da venda</param>
    ''' <param name="cliente">Cliente da venda</param>
    ''' <param name="tipoPesquisa">Tipo da pesquisa</param>
    ''' <param name="opcaoDoAssistente">Opção do assistente (Modificação de condições de pagamento ou Troca de unidades)</param>
    ''' <param name="numeroVenda">Número da venda</param>
    ''' <returns>Resultado da pesquisa</returns>
    Public Function ConsultaVendasParaRenegociacao(empresa As Integer, obra As String, statusDaVenda As Int16, cliente As String, tipoPesquisa As Byte, opcaoDoAssistente As Int16, Optional ByVal numeroVenda As Integer = 0) As UAUADODB.Recordset
        ' The query is built up piece by piece in these strings, and the order they are
        ' concatenated in is the order of the SQL clauses.
        Dim strSelect As String = String.Empty
        Dim strFrom As String = String.Empty
        Dim strCamposDaSelect As String = String.Empty
        Dim strWhere As String = String.Empty
        Dim strWhereCliente As String = String.Empty

        ' The repository is used here only to run the finished SQL text through LoadSqlRecordset.
        Dim reposVendas As New Repositorio.Vendas
        Dim rs As UAUADODB.Recordset
        Try

            ' The column list uses the placeholder suffix _UAU, which is replaced by _ven and by
            ' _vrec so that both UNION branches project the same columns in the same order. Adding
            ' or reordering a column here changes both branches together. Column names come from
            ' the first branch, so outer clauses refer to _ven names.
            strCamposDaSelect = "Empresa_UAU, Obra_UAU, Num_UAU, Contrato_UAU, Vendedor_UAU, " & vbCrLf _
                              & "Cliente_UAU, ValorTot_UAU, Juros_UAU, Multa_UAU, Desconto_UAU, " & vbCrLf _
                              & "User_UAU, IntExt_UAU, Data_UAU, Status_UAU, UserStatus_UAU, " & vbCrLf _
                              & "Acrescimo_UAU, PlanoIndexador_UAU, JurContrato_UAU, Adiantamento_UAU, " & vbCrLf _
                              & "COALESCE(StatusEscritura_UAU,'') AS StatusEscritura_UAU, COALESCE(StatusCobranca_UAU, '') AS StatusCobranca_UAU, " & vbCrLf _
                              & "VlrCorretagem_UAU, VlrLiberarCorretor_UAU, ReajusteAnual_UAU, GerarResiduo_UAU, " & vbCrLf _
                              & "CarenciaAtraso_UAU, RetroagirIdx_UAU, DataBaseResiduo_UAU, " & vbCrLf _
                              & "CorrecaoAtr_UAU, CorrecaoProRata_UAU, Anexos_UAU, DataCessao_UAU, " & vbCrLf _
                              & "DataCancel_UAU, CodDvg_UAU, NumFin_UAU, AniversarioContr_UAU, " & vbCrLf _
                              & "CobrarTaxaBol_UAU, DataCad_UAU, AlmoxCentral_UAU, ObraFiscal_UAU, " & vbCrLf _
                              & "TipoVenda_UAU, DiaRepasse_UAU, ValProvisaoCurto_UAU, " & vbCrLf _
                              & "CapProvisaoCurto_UAU, ValProvisaoLongo_UAU, CapProvisaoLongo_UAU, " & vbCrLf _
                              & "CobrarJurosRecPosChave_UAU, CarenciaAtrasoCorrecao_UAU, AntecipaCorrecao_UAU, DataIniContrato_UAU, DataFimContrato_UAU," & vbCrLf _
                              & "TipoFianca_UAU , Txt1Fianca_UAU, Txt2Fianca_UAU, Txt3Fianca_UAU, ValFianca_UAU," & vbCrLf _
                              & "DataFianca_UAU, NomeSegIncendio_UAU , ApoliceSegIncendio_UAU, ValSegIncendio_UAU, DataVencSegIncendio_UAU, MultaFracionada_UAU, " & vbCrLf _
                              & "AntecipaJurosLinear_UAU, ValDescontoImposto_UAU, PeriodoMesReajuste_UAU, HistLanc_UAU, HistLancRec_UAU, HistLancJurosCorrecao_UAU, " & vbCrLf _
                              & "ZerarCorrecaoNegativa_UAU, JuroAtrasoMensal_UAU, CorrecaoCrescente_UAU, CorrecaoAtrasoPerson_UAU, ContratoCEF_UAU, SPEDPisCofins_UAU, Atividade_UAU," & vbCrLf _
                              & "ValProvisaoCurtoBaixa_UAU, ValProvisaoLongoBaixa_UAU, ValProvisaoCurtoCessao_UAU, ValProvisaoLongoCessao_UAU, CapProvisaoCurtoBaixa_UAU, " & vbCrLf _
                              & "CapProvisaoLongoBaixa_UAU, HistLancBaixaProvisao_UAU, JurosAnual_UAU, PeriodoMesJuros_UAU, ValPrestServico_UAU, AnteciparCorrecaoProxPer_UAU, RET_UAU, NumRet_UAU, " & vbCrLf _
                              & "UtilizarDescUltimaParc_UAU "

            ' DISTINCT collapses the duplicate rows produced when a sale matches several
            ' VendaClientes, ItensVenda or owner rows in the joins appended below.
            strSelect = " SELECT DISTINCT Vendas.*, Pessoas.nome_pes, " & vbCrLf _
                      & "CodAtividade_vsh, ContratoCto_vsh, BaseAluguelPercentual_vsh," & vbCrLf _
                      & "Area_vsh, Frente_vsh , Profundidade_vsh, NumLocal_vsh, TipoReceitaInformada_vsh, ValBaseFPP_vsh, ValBaseCRD_vsh, AluguelPercent_vsh, ValPercenFPP_vsh" & vbCrLf _
                      & " FROM ( "

            ' The left join to ContratoVendaMedicaoFaturado leaves NumVenda_cvmf null for sales
            ' with no billed measurement record, and the filters below test that null.
            strSelect &= vbCrLf & "   SELECT NumVenda_cvmf, " & Replace(strCamposDaSelect, "_UAU", "_ven") & vbCrLf _
                       & "   FROM Vendas " & vbCrLf _
                       & "   LEFT JOIN ContratoVendaMedicaoFaturado ON ContratoVendaMedicaoFaturado.Empresa_cvmf = Empresa_Ven " & vbCrLf _
                       & "      AND ContratoVendaMedicaoFaturado.Obra_cvmf = ObraFiscal_Ven " & vbCrLf _
                       & "      AND ContratoVendaMedicaoFaturado.NumVenda_cvmf = Num_Ven " & vbCrLf _
                       & "   WHERE TipoVenda_Ven IN ("

            ' The wizard option selects the sale types: option 0 gives types 1, 2 and 5, option 5
            ' gives 0 and 5, and every other option gives only type 0.
            Select Case opcaoDoAssistente
                Case 0
                    strSelect &= "1, 2, 5"
                Case 5
                    strSelect &= "0, 5"
                Case Else
                    strSelect &= "0"
            End Select

            ' statusDaVenda is numeric, so it is concatenated without quotes.
            strSelect &= vbCrLf & ") AND Status_Ven = " & CStr(statusDaVenda)

            ' Options 0, 2, 3, 4 and 5 keep every sale. Any other option drops sales that have a
            ' billed measurement record. For example, option 1 keeps only type 0 sales whose
            ' NumVenda_cvmf is null.
            Select Case opcaoDoAssistente
                Case 0, 2, 3, 4, 5
                Case Else
                    strSelect &= "      AND NumVenda_cvmf IS NULL "
            End Select


            strSelect &= vbCrLf & "   UNION "

            ' The received-sales branch checks only whether the option is 0, so option 5 here
            ' yields type 0 alone, while the Vendas branch also includes type 5.
            strSelect = strSelect &
                        vbCrLf & "   SELECT NumVenda_cvmf, " & Replace(strCamposDaSelect, "_UAU", "_vrec") & vbCrLf _
                                & "   FROM VendasRecebidas " & vbCrLf _
                                & "   LEFT JOIN ContratoVendaMedicaoFaturado ON ContratoVendaMedicaoFaturado.Empresa_cvmf = Empresa_VRec " & vbCrLf _
                                & "      AND ContratoVendaMedicaoFaturado.Obra_cvmf = ObraFiscal_VRec " & vbCrLf _
                                & "      AND ContratoVendaMedicaoFaturado.NumVenda_cvmf = Num_VRec " & vbCrLf _
                                & "   WHERE TipoVenda_VRec IN (" & IIf(opcaoDoAssistente = 0, "1, 2, 5", "0") & ")" & vbCrLf _
                                & "      AND Status_VRec = " & statusDaVenda

            ' In this branch every non-zero option drops sales with a billed measurement record,
            ' including options 2 to 5, which the first branch does not filter.
            If opcaoDoAssistente <> 0 Then
                strSelect &= "      AND NumVenda_cvmf IS NULL "
            End If

            ' The merged result is aliased Vendas, so the joins and WHERE below refer to
            ' Vendas._ven columns whether a row came from Vendas or VendasRecebidas.
            strSelect &= vbCrLf & "   ) AS Vendas "

            ' The item and owner joins are LEFT joins from ItensVenda to owners, so sales whose
            ' units have no owner stay, with a null owner name. The INNER join to ItensVenda still
            ' drops sales without items.
            strFrom = "INNER JOIN ItensVenda
   ON ItensVenda.NumVend_Itv = Vendas.Num_Ven 
   AND ItensVenda.Obra_Itv = Vendas.Obra_Ven 
   AND ItensVenda.Empresa_itv = Vendas.Empresa_ven
LEFT JOIN UnidadeProprietario 
	ON ItensVenda.Empresa_itv = UnidadeProprietario.Empresa_unp 
	AND ItensVenda.Produto_Itv = UnidadeProprietario.Prod_unp 
	AND ItensVenda.CodPerson_Itv = UnidadeProprietario.NumPer_unp 
LEFT JOIN pessoas AS Proprietarios 
	ON Proprietarios.cod_pes = UnidadeProprietario.CodPes_unp 
"

            ' These are INNER joins, so when this block is appended, sales without a VendaClientes
            ' row disappear. OutrasPessoas carries the name of each related client.
            strWhereCliente = "INNER JOIN VendaClientes 
	ON VendaClientes.Empresa_cven = Vendas.Empresa_ven 
	AND VendaClientes.Obra_CVen = Vendas.Obra_Ven 
	AND VendaClientes.Num_CVen = Vendas.Num_Ven 
INNER JOIN Pessoas AS ClienteDaVenda 
	ON ClienteDaVenda.cod_pes = Vendas.Cliente_Ven 
INNER JOIN pessoas AS OutrasPessoas
   ON OutrasPessoas.cod_pes = VendaClientes.Cliente_CVen
"

            ' Search types 0 to 2 search clients, 3 searches unit owners, and 4 searches both. Any
            ' other value appends no join, and the name filter further down then adds no
            ' condition.
            Select Case tipoPesquisa
                Case 0, 1, 2
                    strSelect &= strWhereCliente
                Case 3
                    strSelect &= strFrom
                Case 4
                    strSelect &= strWhereCliente
                    strSelect &= strFrom
            End Select

            ' This Pessoas join gives nome_pes, the name of the sale's main client, which is the
            ' column used for the final ORDER BY.
            strSelect &= vbCrLf & "INNER JOIN Pessoas " _
                      & vbCrLf & "   ON Vendas.Cliente_Ven = Pessoas.cod_pes "

            ' A LEFT join, so the _vsh columns in the outer select are null for sales without a
            ' vendaShopping row.
            strSelect &= vbCrLf & "LEFT JOIN vendaShopping 
ON vendas.Empresa_ven = vendaShopping.Empresa_vsh
AND vendas.Obra_ven = vendaShopping.Obra_vsh 
AND vendas.Num_ven = vendaShopping.NumVend_vsh"

            ' Company is an integer and concatenated as is. In the obra text, single quotes are
            ' doubled before it is wrapped in quotes.
            strSelect = strSelect &
                        vbCrLf & "WHERE Empresa_Ven = " & empresa _
                            & vbCrLf & "   AND Obra_Ven = '" & Replace(obra, "'", "''") & "'"

            ' For an Integer, Nothing equals 0, so passing 0, the default, applies no sale-number
            ' filter.
            If numeroVenda <> Nothing Then
                strSelect &= vbCrLf & "   AND Num_ven = " & numeroVenda
            End If

            ' A VB string comparison with Nothing treats Nothing and the empty string as equal, so
            ' both skip the name filter.
            If cliente <> Nothing Then

                ' The user's * and ? wildcards become SQL % and _, and quotes are doubled. The
                ' value is then wrapped in % on both sides for a substring match, so Jo*o becomes
                ' LIKE '%Jo%o%'.
                cliente = cliente.Replace("*", "%")
                cliente = cliente.Replace("?", "_")
                cliente = cliente.Replace("'", "''")
                Select Case tipoPesquisa
                    Case 0, 1, 2
                        ' Tipo_Cven must equal the search type itself, so types 0, 1 and 2 each
                        ' match one client role in VendaClientes.
                        strSelect = strSelect & "AND (Tipo_Cven = " & tipoPesquisa & " AND OutrasPessoas.nome_pes LIKE '%" & cliente & "%')"
                    Case 3
                        strSelect = strSelect & "AND Proprietarios.nome_pes LIKE '%" & cliente & "%'"
                    Case 4
                        strSelect = strSelect & "AND (Proprietarios.nome_pes LIKE '%" & cliente & "%' OR OutrasPessoas.nome_pes LIKE '%" & cliente & "%')"
                End Select

            End If

            ' The whole query is wrapped as a derived table so that ORDER BY nome_pes applies to
            ' the final distinct rows.
            strSelect = "SELECT * FROM (" & strSelect & ") AS Vendas " & "ORDER BY nome_pes"

            ' The result is returned as a UAUADODB recordset, so callers read the combined columns
            ' from both UNION branches through the _ven names.
            rs = reposVendas.LoadSqlRecordset(strSelect, Nothing, 4)

            Return rs

        Catch ex As Exception
            ' Rethrowing with Throw alone keeps the original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    '''     Retorna a consulta do grupo price.
    ''' </summary>
    ''' <param name="venda">    Número da venda. </param>
    ''' <param name="empresa">  Número da empresa. </param>
    ''' <param name="obra">     Número da obra. </param>
    ''' <param name="blnContratoExcecao">Boolean que indica se devemos pegar os valores original do contrato exceção
    ''' para o grupo price</param>
    ''' <returns>   A consulta do grupo price. </returns>
    Public Function ConsultaGrupoPrice(venda As Integer, empresa As Integer, obra As String, Optional blnContratoExcecao As Boolean = False) As String

        Dim strSqlGrupoPrice As String
        Dim strSelect As String

        Dim reposVendas As New Repositorio.Vendas
        Dim strCategoriasParcela As String
        Try

            ' Only TipoVenda_Ven is loaded for the sale identified by company, obra and number,
            ' with the conditions joined by AND.
            reposVendas.Query.AddResultColumn("TipoVenda_Ven")
            reposVendas.Where.Empresa_ven.Value = empresa
            reposVendas.Where.Obra_Ven.Value = obra
            reposVendas.Where.Num_Ven.Value = venda
            reposVendas.Query.Load("AND")

            ' For sale type 5, installment categories are limited to 3, 4 and 5, or widened to 0
            ' through 7 when blnContratoExcecao is set. Other sale types get no category filter.
            If reposVendas.TipoVenda_Ven = 5 Then
                If blnContratoExcecao Then
                    strCategoriasParcela = " IN (0,1,2,3,4,5,6,7)"
                Else
                    strCategoriasParcela = " IN (3,4,5)"
                End If
            Else
                strCategoriasParcela = String.Empty
            End If

            ' The first branch takes parameter rows from VendasLogParc whose group matches a
            ' receivable. It excludes receivable types R, A, 1 and 2 and rows with a nonzero
            ' ValDescontoCusta_Prc. The join can repeat a log row once per matching receivable.
            strSelect = " SELECT Obra_Vlp,NumVen_Vlp,NumParam_Vlp,Tipo_Vlp,NumParc_Vlp,Valor_Vlp,Juros_Vlp,     Empresa_Vlp, Amort_Vlp,DtJuros_Vlp,Como_Vlp,IdxReaj_Vlp,BeginEnd_Vlp,DtParc_Vlp,DtReaj_Vlp,     DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp, CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp  FROM VendasLogParc " & _
                        "  INNER JOIN ContasReceber     ON (VendasLogParc.NumParam_Vlp = ContasReceber.GrupoParc_Prc)     AND (VendasLogParc.Empresa_Vlp = ContasReceber.Empresa_Prc)     AND (VendasLogParc.Obra_Vlp = ContasReceber.Obra_Prc)     AND (VendasLogParc.NumVen_Vlp = ContasReceber.NumVend_Prc)  " &
                         "INNER JOIN Parcelas ON Parcelas.Tipo_par = ContasReceber.Tipo_Prc " &
                        "WHERE (NumVen_Vlp = " & venda & ")     AND (Obra_Vlp = '" & Replace(obra, "'", "''") & "')     AND (Empresa_Vlp = " & empresa & ")     AND (Tipo_Prc NOT IN('R','A','1', '2')     AND (ValDescontoCusta_Prc = 0)) "

            If strCategoriasParcela <> String.Empty Then
                strSelect &= "  AND Parcelas.CategParc_par " & strCategoriasParcela
            End If

            ' Grouping by every selected column removes the log-row duplicates created by the
            ' receivable join.
            strSelect &= " GROUP BY Obra_Vlp, NumVen_Vlp, NumParam_Vlp, Tipo_Vlp, NumParc_Vlp, Valor_Vlp, Juros_Vlp,      Empresa_Vlp, Amort_Vlp, DtJuros_Vlp, Como_Vlp, IdxReaj_Vlp, BeginEnd_Vlp, DtParc_Vlp,DtReaj_Vlp,     DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp, CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp "

            ' The second branch adds the current receivables of types 0 and 1 in the same column
            ' order as the log branch. The category filter is not applied here, and UNION drops
            ' rows identical to log rows.
            strSelect = strSelect & " UNION " & _
                        " SELECT Obra_Prc, NumVend_prc, GrupoParc_Prc,Tipo_Prc, NumParc_Prc, Valor_Prc, JurosParc_Prc, Empresa_prc, AmortParc_Prc,  DtJurParc_Prc, ComoParc_Prc, IdxReaj_Prc, BegEndParc_Prc, Data_Prc, DtIdxParc_Prc,  DtJurosComJuros_Prc, DataSegJuros_prc,  PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc " & _
                         " FROM ContasReceber  INNER JOIN Parcelas ON Parcelas.Tipo_par = ContasReceber.Tipo_Prc " & _
                         " WHERE (NumVend_prc = " & venda & ")   AND (Obra_prc = '" & Replace(obra, "'", "''") & "')   AND (Empresa_prc = " & empresa & ")   AND (Tipo_Prc IN('0', '1'))" & _
                         "  GROUP BY Obra_Prc, NumVend_prc, GrupoParc_Prc,Tipo_Prc, NumParc_Prc,Valor_Prc, JurosParc_Prc, Empresa_prc, AmortParc_Prc, DtJurParc_Prc, " & _
                         " ComoParc_Prc, IdxReaj_Prc, BegEndParc_Prc, Data_Prc, DtIdxParc_Prc, " & _
                         " DtJurosComJuros_Prc, DataSegJuros_prc, PorcSegJuros_prc, " & _
                         " CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc "


            strSqlGrupoPrice = strSelect

            ' The caller receives SQL text and is responsible for running it.
            Return strSqlGrupoPrice

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna os caps configurados no modelo de venda.
    ''' </summary>
    ''' <param name="numeroModeloVenda">Número do modelo da venda</param>
    ''' <returns></returns>
    Public Function ConsultarCapsDoModeloDeVendaPorModelo(numeroModeloVenda As Integer) As Repositorio.ModVenCap

        ' The returned repository holds every cap row whose NumMven_mvc matches the model number,
        ' and callers read the rows from it.
        Dim reposModVenCap As New Repositorio.ModVenCap

        Try

            reposModVenCap.Where.NumMven_mvc.Value = numeroModeloVenda
            reposModVenCap.Query.Load("AND")

            Return reposModVenCap

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finaliza a renegociação da venda informada no assistente.
    ''' </summary>
    ''' <returns>Resultado da execução das rotinas de renegociação</returns>
    Public Function FinalizarRenegociacaoDesktop(dtoAssistenteRenegociacao As Talledex.UAU.Vendas.DTOs.DTOAssistenteRenegociacao, ByRef parcDesvSecuritizadas As String, tipoRenegociacao As Byte, Optional ByRef retornoEnvioSpc As String = "") As Talledex.UAU.Comp.ResultadoExecucao

        ' geradorVenda validates and finalizes. The Talledex.UAU.Comp.GerVenda created below is a
        ' different class, used only for the lock call.
        Dim geradorVenda = New GerVenda
        Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
        Dim vendaRenegociada As ObjetosDeNegocio.Venda.VendaRenegociada
        Dim chavesParcelas As List(Of DTOChaveParcela)

        Try

            ' The parcels in the sale object are replaced by the result of
            ' AjustarDataReferenciaSeguro, which combines them with the wizard's selected parcels.
            ' The keys taken from that same selection are what validation and finalization
            ' receive.
            vendaRenegociada = Me.RetornaDadosVendaRenegociacao(dtoAssistenteRenegociacao, tipoRenegociacao)
            vendaRenegociada.Parcelas = Me.AjustarDataReferenciaSeguro(dtoAssistenteRenegociacao.ParcelasSelecionadas, vendaRenegociada.Parcelas)
            chavesParcelas = Me.RetornaListaChaveParcelasSelecionadas(dtoAssistenteRenegociacao)

            ' Items from the wizard replace the sale's items only when EditarItens is set;
            ' otherwise the items loaded with the sale are kept.
            If vendaRenegociada.EditarItens = True Then
                vendaRenegociada.ItensDaVenda = Me.TraduzListaDTOItemEmItens(dtoAssistenteRenegociacao)
            End If

            ' The maintenance lock is requested before validation, and the Using block disposes
            ' the component as soon as the call returns.
            Using oGerVenda = New Talledex.UAU.Comp.GerVenda
                oGerVenda.GerenciaBloqueioVendaEmManutenco(vendaRenegociada.Empresa, vendaRenegociada.Obra, vendaRenegociada.Numero, vendaRenegociada.Usuario, True)
            End Using


            ' Validation fills vendaRenegociada.Inconsistencias when it fails. In that case
            ' FinalizarRenegociacao is never called and nothing is written.
            If geradorVenda.ValidarDadosDadosVendaRenegociada(vendaRenegociada, chavesParcelas, 2) Then
                resultado = geradorVenda.FinalizarRenegociacao(vendaRenegociada, chavesParcelas, parcDesvSecuritizadas, True, retornoEnvioSpc)

                ' Vendas, VendasRecebidas and the financing-contract signature date are updated in
                ' that order, only after a successful finalization.
                If resultado.Sucesso Then
                    Me.AtualizarVendas(dtoAssistenteRenegociacao)
                    Me.AtualizarVendasRecebidas(dtoAssistenteRenegociacao)
                    Me.AtualizarDataAssinaturaContratoFinanciamento(dtoAssistenteRenegociacao)
                End If
            Else
                ' On failed validation the message lists every inconsistency, one per line.
                resultado.Sucesso = False
                resultado.Mensagem = String.Join(vbCrLf, vendaRenegociada.Inconsistencias.ToArray)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one key per selected parcel from its company, obra, sale number, parcel group, parcel
    ''' number and type, for validation and finalization.
    ''' </summary>
    Private Function RetornaListaChaveParcelasSelecionadas(dtoRenegociacao As DTOAssistenteRenegociacao) As List(Of DTOChaveParcela)
        Return (From parcela In dtoRenegociacao.ParcelasSelecionadas Select New DTOChaveParcela(parcela.Empresa, parcela.Obra, parcela.NumeroVenda, parcela.GrupoParcela, parcela.Parcela, parcela.Tipo)).AsParallel.ToList
    End Function

End Class
End Namespace
