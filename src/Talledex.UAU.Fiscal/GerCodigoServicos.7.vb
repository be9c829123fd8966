' Builds and runs read-only SQL queries for fiscal service codes, the tax codes attached to them
' and the processes linked to a discount process, and returns each result as an ADO recordset.
' Each public method writes its SQL into a StringBuilder, places integer arguments straight into
' the text and quote-escapes the one string argument. It then hands the text to a new data-access
' object, through either LoadSqlRecordset or loadDefaultView, and returns the resulting view.
' ConsultarParametrosDescontoImposto first calls ConsultarCodigoServicoFiscalPrefeitura to choose
' which city drives its ISS lookup. No state is kept between calls, and every method rethrows any
' exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp.Dal
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI

Partial Public Class GerCodigoServicos

#Region "Método [ConsultarProcessosVinculadosDescontoFiscal]"

    '''<Sumary>
    '''   Consulta todos os processos vinculados a um processo de desconto contratual para o serviço fiscal.
    '''</Sumary>
    ''' <param name="Empresa">Quadro Empresa</param>
    ''' <param name="Obra">Quadro Obra</param>
    ''' <param name="Processo">Quadro Processo</param>
    Public Function ConsultarProcessosVinculadosDescontoFiscal(Empresa As Integer, Obra As String, Processo As Integer) As UAUADODB.Recordset

        ' The text is two SELECT branches joined by UNION ALL: open installments from
        ' Dados_Proc/Parc_Proc and paid ones from ContasPagas, both tied to the same parent
        ' process.
        Dim Sql As New StringBuilder
        Dim Rs As New UAUADODB.Recordset
        ' objProcesso is only the executor here; its LoadSqlRecordset runs the finished text.
        Dim objProcesso As New Dados_Proc

        ' The Catch only rethrows with a bare Throw, which keeps the original stack trace, so
        ' callers see the database error itself.
        Try

            With Sql

                ' SQL matches UNION branches by position and takes the output column names from
                ' this first branch, so both column lists must keep the same order and count.
                .Append(" SELECT Descricao_acd, ")
                .Append("       DtVencParc_Proc AS DataVencimento, ")
                .Append("       TipoImposto_ProcPar, ")
                .Append("       ValorParc_Proc AS ValorProc, ")
                .Append("       DescParc_Proc AS DescontoProc, ")
                .Append("       AcrescParc_Proc AS AcrescProc, ")
                .Append("       Codigo_cger AS CAP, ")
                .Append("       Desc_cger AS DescricaoCAP, ")
                .Append("       Dados_Proc.CodForn_Proc AS CodFornecedor, ")
                .Append("       Nome_pes AS DescricaoFornecedor, ")
                .Append("       ChqNome_Proc, ")
                .Append("       CodInsProc_Item AS ItemProcesso, ")
                .Append("       Descr_ins AS DescricaoItem, ")
                .Append("       ObrFiscal_Proc, ")
                .Append("       Descr_obr, ")
                .Append("       HistLanc_Proc, ")
                .Append("       DtPagParc_Proc, ")
                .Append("       HistLancPago_Proc ")
                .Append(" FROM   Dados_Proc ")
                ' Each installment of the child process produces its own row, matched on company,
                ' work and process number.
                .Append("       INNER JOIN Parc_Proc AS Parc_Proc ")
                .Append("             ON  Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc ")
                .Append("             And Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc ")
                .Append("             And Dados_Proc.Num_Proc = Parc_Proc.Num_Proc ")

                ' Rows multiply by the process items, so a process with 3 items and 2 installments
                ' gives 6 rows before the AcrescDesc_Proc join narrows them.
                .Append("        INNER JOIN Itens_Proc AS Itens_Proc ")
                .Append("             ON  Dados_Proc.Empresa_proc = Itens_Proc.Empresa_item ")
                .Append("             And Dados_Proc.Obra_Proc = Itens_Proc.ObraProc_Item ")
                .Append("             And Dados_Proc.Num_Proc = Itens_Proc.NumProc_Item ")

                .Append("        INNER JOIN Pessoas AS Pessoas ")
                .Append("             ON  Dados_Proc.CodForn_Proc = Pessoas.Cod_pes ")

                ' Although this is a LEFT JOIN, the WHERE test on NumCsf_ProcPar and the Obras
                ' join on Empresa_ProcPar drop any process without a parameter row, so only
                ' processes with a fiscal service code come through.
                .Append("        LEFT JOIN DadosProcParam AS DadosProcParam ")
                .Append("             ON  Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar ")
                .Append("             And Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar ")
                .Append("             And Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar ")

                .Append("        INNER JOIN InsumosGeral AS InsumosGeral ")
                .Append("             ON  Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins ")

                ' The work shown is the process's fiscal work (ObrFiscal_Proc), taken in the
                ' company recorded in DadosProcParam rather than in Dados_Proc.
                .Append("        INNER JOIN Obras AS Obras ")
                .Append("             ON  ObrFiscal_Proc = Obras.Cod_obr ")
                .Append("             And DadosProcParam.Empresa_ProcPar = Obras.Empresa_obr ")

                ' AcrescDesc_Proc links a child installment (ObraFilho/NumProcFilho/NumParcFilho)
                ' to the parent discount process named in the WHERE, which is what makes a row
                ' count as linked to the Processo argument.
                .Append("        INNER JOIN AcrescDesc_Proc AS AcrescDesc_Proc ")
                .Append("             ON  Parc_Proc.Obra_Proc = AcrescDesc_Proc.ObraFilho_Acd ")
                .Append("             And Parc_Proc.Empresa_proc = AcrescDesc_Proc.Empresa_acd ")
                .Append("             And Parc_Proc.Num_Proc = AcrescDesc_Proc.NumProcFilho_Acd ")
                .Append("             And Parc_Proc.NumParc_Proc = AcrescDesc_Proc.NumParcFilho_Acd ")

                ' In this branch the CAP comes from the process item, while the paid branch takes
                ' it from AcrescDesc_Proc.Cap_acd.
                .Append("        LEFT JOIN CAP AS CAP ")
                .Append("             ON  Itens_Proc.CapInsProc_Item = CAP.Codigo_cger ")

                ' Empresa and Processo are Integers and go in as digits, while Obra is quoted with
                ' its single quotes doubled, so a value O'B becomes 'O''B'.
                .Append(String.Format(" WHERE  AcrescDesc_Proc.Empresa_acd = {0} ", Empresa))
                .Append(String.Format(" And AcrescDesc_Proc.Obra_acd = '{0}' ", Replace(Obra, "'", "''")))
                .Append(String.Format(
                    " AND AcrescDesc_Proc.NumProc_acd = {0} ", Processo))
                .Append("        AND DadosProcParam.NumCsf_ProcPar IS NOT NULL ")

                ' UNION ALL keeps every row from both branches and removes no duplicates.
                .Append(" UNION ALL  ")

                ' Paid-side columns are aliased to the open-side names (ValorProc_Pag to
                ' ValorProc, DataPag_pag to DtPagParc_Proc), so callers read a single shape
                ' whether or not the installment is paid.
                .Append(" SELECT Descricao_acd, ")
                .Append("        DataVencParc_Pag AS DataVencimento, ")
                .Append("        TipoImposto_ProcPar, ")
                .Append("        ValorProc_Pag  ValorProc, ")
                .Append("        descParc_Pag  AS DescontoProc, ")
                .Append("        AcrescParc_Pag AS AcrescProc, ")
                .Append("        Codigo_cger AS CAP, ")
                .Append("        Desc_cger AS DescricaoCAP, ")
                .Append("        CodForn_Pag  AS CodFornecedor, ")
                .Append("        Nome_pes AS DescricaoFornecedor, ")
                .Append("        ChqNome_Pag AS ChqNome_Proc, ")
                .Append("        CodInsProc_Item AS ItemProcesso, ")
                .Append("        Descr_ins AS DescricaoItem, ")
                .Append("        ObrFiscal_Pag ObrFiscal_Proc, ")
                .Append("        Descr_obr, ")
                .Append("        HistLanc_Pag AS HistLanc_Proc, ")
                .Append("        DataPag_pag AS DtPagParc_Proc, ")
                .Append("        HistLancPago_Pag AS HistLancPago_Proc ")
                ' ContasPagas carries its own supplier, fiscal work and installment number, so
                ' this branch needs no Dados_Proc or Parc_Proc join.
                .Append(" FROM   ContasPagas  ")

                .Append("        INNER JOIN Itens_Proc AS Itens_Proc ")
                .Append("             ON  ContasPagas.Empresa_pag = Itens_Proc.Empresa_item ")
                .Append("             AND ContasPagas.ObraProc_Pag = Itens_Proc.ObraProc_Item ")
                .Append("             AND ContasPagas.NumProc_Pag = Itens_Proc.NumProc_Item ")

                .Append("        INNER JOIN Pessoas AS Pessoas ")
                .Append("             ON  CodForn_Pag = Pessoas.Cod_pes ")

                .Append("        LEFT JOIN DadosProcParam AS DadosProcParam ")
                .Append("             ON  ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar ")
                .Append("             AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar ")
                .Append("             AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar ")

                .Append("        INNER JOIN InsumosGeral AS InsumosGeral ")
                .Append("             ON  Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins ")

                .Append("        INNER JOIN Obras AS Obras ")
                .Append("             ON  ContasPagas.ObrFiscal_Pag = Obras.Cod_obr ")
                .Append("             AND DadosProcParam.Empresa_ProcPar = Obras.Empresa_obr ")

                ' This is the same parent link as in the first branch, keyed here by the paid
                ' installment number NumParc_Pag.
                .Append("        INNER JOIN AcrescDesc_Proc AS AcrescDesc_Proc ")
                .Append("             ON  ContasPagas.ObraProc_Pag = AcrescDesc_Proc.ObraFilho_Acd ")
                .Append("             AND ContasPagas.Empresa_pag = AcrescDesc_Proc.Empresa_acd ")
                .Append("             AND ContasPagas.NumProc_Pag = AcrescDesc_Proc.NumProcFilho_Acd ")
                .Append("             AND ContasPagas.NumParc_Pag = AcrescDesc_Proc.NumParcFilho_Acd ")

                .Append("        LEFT JOIN CAP AS CAP ")
                .Append("             ON  AcrescDesc_Proc.Cap_acd = CAP.Codigo_cger ")

                ' Each SELECT of a UNION is filtered on its own, so the same three argument
                ' filters and the NumCsf_ProcPar test are repeated here.
                .Append(String.Format(" WHERE  AcrescDesc_Proc.Empresa_acd = {0} ", Empresa))
                .Append(String.Format(" AND AcrescDesc_Proc.Obra_acd = '{0}' ", Replace(Obra, "'", "''")))
                .Append(String.Format(" AND AcrescDesc_Proc.NumProc_acd = {0} ", Processo))
                .Append("        AND DadosProcParam.NumCsf_ProcPar IS NOT NULL ")
            End With
            ' The values are already embedded in the text, so an empty ListDictionary passes no
            ' parameters, and adCmdText tells ADO to run the string as plain SQL.
            Rs = objProcesso.LoadSqlRecordset(Sql.ToString(), New System.Collections.Specialized.ListDictionary(), UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
        Return Rs
    End Function

#End Region

#Region "Método [ConsultarParametrosDescontoImposto]"


    '''<Sumary>
    '''   Consulta os parâmetros dos impostos vinculados ao código de serviço fiscal.
    '''</Sumary>
    ''' <param name="CodigoServico">Código do serviço.</param>
    Public Function ConsultarParametrosDescontoImposto(CodigoServico As Integer, Optional consultarSomenteISS As Boolean = False, Optional numCidadeFornecedor As Integer = 0, Optional ByVal numCidadePrestacao As Integer = 0) As UAUADODB.Recordset
        Try
            Dim Rs As New UAUADODB.Recordset
            ' objDesconto runs the final query and holds the view that is returned.
            Dim objDesconto As New CodigoServicoFiscal
            Dim sqlConsulta As New StringBuilder
            Dim CodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura
            ' The ISS lookup uses the supplier's city by default and switches to the city where
            ' the service is provided only when the check below finds a row.
            Dim numCidadeUtilizar = numCidadeFornecedor

            ' Only whether this result has rows matters here: it is a lookup of the service code
            ' against the provision city.
            Rs = ConsultarCodigoServicoFiscalPrefeitura(CodigoServico, numCidadePrestacao, True, "").DefaultView()

            ' Example: service 12 provided in city 300 with a matching row gives an ISS lookup for
            ' city 300; with no row it falls back to the supplier's city; with both arguments left
            ' at 0 the city is 0.
            If Not Rs.EOF Then
                numCidadeUtilizar = numCidadePrestacao
            End If

            ' CROSS APPLY unpivots each per-tax column of CodigoServicoFiscal into a row tagged
            ' tipoImpostoCad (IRRF 0, PIS 2, CSLL 4, COFINS 3, INSS 5, ISS 6, CBS 7, IBSUF 8,
            ' IBSMun 9), and NULL columns fail the Num_Cimp join. For ISS, TOP 1 ordered by ORIGEM
            ' prefers an active ISS code of the chosen city (ORIGEM 0) over the service's own
            ' NumCimpISS_csf (ORIGEM 1). {0}, {2} and {3} receive CodigoServico and {1} receives
            ' numCidadeUtilizar, and a tax code with several item links yields several rows.
            sqlConsulta.AppendLine(String.Format("SELECT CodImposto_Cimp                             AS CodImposto, 
                                    Descr_Cimp                                  AS DescrCodImposto, 
                                    CodIns_cimpi                                AS ItemProcesso, 
                                    Descr_ins                                   AS DescricaoItem, 
                                    CodFornProc_Cimp                            AS CodFornecedor, 
                                    Nome_pes                                    AS DescricaoFornecedor, 
                                    TipoImposto_imp                             AS TipoImposto, 
                                    NominalProc_Cimp                            AS Nominal, 
                                    CodTv_Cimp                                  AS TipoVenc, 
                                    ISNULL(Cap_cimpi, '')                       AS CAP,
                                    ISNULL(Desc_cger, '')                       AS DescricaoCAP, 
                                    CAST(Num_Cimp AS VARCHAR(10))               AS NumImposto, 
                                    CodigoCMF_Cimp                              AS CodMovFinanc, 
                                    Desc_cmf                                    AS DescricaoCmf, 
                                    TipoPgto_Cimp                               AS TipoPgto, 
                                    HistLanc_Cimp                               AS HistLanc, 
                                    HistLancPago_Cimp                           AS HistLancPago, 
                                    FornProcPrincipal_Cimp                      AS FornProcPrinc, 
                                    CodigoImposto.NumImp_Cimp,
                                    CodigoImposto.tipoImpostoCad
                               FROM CodigoServicoFiscal
                              CROSS APPLY (SELECT CodigoImposto.*, TabAux.tipoImpostoCad
										     FROM CodigoImposto
										    INNER JOIN (SELECT Num_csf, NumCimpIRRF_csf AS NumImposto, 0 tipoImpostoCad  FROM CodigoServicoFiscal 
													     UNION ALL 
													    SELECT Num_csf, NumCimpPIS_csf AS NumImposto, 2 tipoImpostoCad FROM CodigoServicoFiscal 
													     UNION ALL 
													    SELECT Num_csf, NumCimpCOFINS_csf AS NumImposto, 3 tipoImpostoCad FROM CodigoServicoFiscal 
													     UNION ALL 
													    SELECT Num_csf, NumCimpINSS_csf AS NumImposto, 5 tipoImpostoCad FROM CodigoServicoFiscal 
													     UNION ALL 
													    SELECT Num_csf, NumCimpCSLL_csf AS NumImposto, 4 tipoImpostoCad FROM CodigoServicoFiscal 
													     UNION ALL 
													    SELECT IssAux.Num_csf, IssAux.NumImposto, IssAux.tipoImpostoCad FROM (SELECT TOP 1 CodigoImposto.Num_csf, CodigoImposto.NumImposto, CodigoImposto.tipoImpostoCad
                                                        FROM (
                                                                SELECT {0} AS Num_csf, CodigoImposto.Num_Cimp NumImposto, 6 tipoImpostoCad, 0 ORIGEM
														FROM CodigoImposto
														WHERE CodigoImposto.NumCidade_Cimp = {1}
														  AND CodigoImposto.AtInat_Cimp = 0
														  AND EXISTS (SELECT NULL FROM TipoImposto
														               WHERE TipoImposto.Num_Imp = CodigoImposto.NumImp_Cimp
														                 AND TipoImposto.TipoImposto_imp = 6)
													    UNION ALL 
													    SELECT Num_csf, NumCimpISS_csf AS NumImposto, 6 tipoImpostoCad, 1 ORIGEM 
                                                                FROM CodigoServicoFiscal 
                                                                WHERE Num_csf = {2} AND NumCimpISS_csf IS NOT NULL
														) CodigoImposto ORDER BY CodigoImposto.ORIGEM) AS IssAux
                                            UNION ALL
		                                      SELECT Num_csf,NumCimpCBS_csf AS NumImposto,7 tipoImpostoCad FROM CodigoServicoFiscal
		                                      UNION ALL
		                                      SELECT Num_csf,NumCimpIBSUF_csf AS NumImposto,8 tipoImpostoCad FROM CodigoServicoFiscal
		                                      UNION ALL
		                                      SELECT Num_csf,NumCimpIBSMun_csf AS NumImposto,9 tipoImpostoCad FROM CodigoServicoFiscal
											) AS TabAux ON CodigoImposto.Num_Cimp = TabAux.NumImposto 
                                            WHERE Num_csf = CodigoServicoFiscal.Num_csf
                                        ) CodigoImposto
                              INNER JOIN TipoImposto AS TipoImposto 
                                 ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp 
                               LEFT JOIN CodigoImpostoItemProcesso 
                                 ON CodigoImposto.Num_Cimp = CodigoImpostoItemProcesso.NumCimp_cimpi 
                               LEFT JOIN InsumosGeral 
                                 ON CodigoImpostoItemProcesso.CodIns_cimpi = InsumosGeral.Cod_ins 
                               LEFT JOIN Pessoas 
                                 ON CodigoImposto.CodFornProc_Cimp = Pessoas.Cod_pes 
                               LEFT JOIN CAP 
                                 ON CodigoImpostoItemProcesso.Cap_cimpi = CAP.Codigo_cger 
                               LEFT JOIN CategoriasDeMovFin 
                                 ON CodigoImposto.CodigoCMF_Cimp = CategoriasDeMovFin.Codigo_cmf 
                               WHERE CodigoServicoFiscal.Num_csf = {3}",
                                        CodigoServico, numCidadeUtilizar, CodigoServico, CodigoServico))

            ' The extra predicate is appended after the main WHERE with AND, so it must stay at
            ' the end of the text; it keeps only rows whose tax type is 6 (ISS).
            If consultarSomenteISS Then
                sqlConsulta.AppendLine("AND EXISTS (SELECT NULL FROM TipoImposto
                                             WHERE TipoImposto.Num_Imp = CodigoImposto.NumImp_Cimp
                                               AND TipoImposto.TipoImposto_imp = 6)")
            End If

            ' loadDefaultView executes the text, and DefaultView then returns its rows to the
            ' caller.
            objDesconto.loadDefaultView(sqlConsulta.ToString())
            Return objDesconto.DefaultView()

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "Método Buscar Configuração dos Caps na tela de Principal e Código"
    ''' <sumary>
    ''' Buscar configuração
    ''' </sumary>
    ''' <param name="CodigoServicoFiscal">Código do Servico fiscal</param>
    Public Function BuscaConfiguracaoCAPsCodigoServicoFiscal(CodigoServicoFiscal As Integer) As UAUADODB.Recordset

        Try
            Dim SqlConsulta As New StringBuilder
            Dim Rs As New UAUADODB.Recordset
            Dim objDesconto As New CodigoServicoFiscal

            ' Unpivots the nine tax CAP columns into rows tagged TipoCap: ISS 0, IRRF 1, PIS 2,
            ' COFINS 3, CSLL 4, INSS 5, CBS 6, IBSUF 7, IBSMun 8. These numbers differ from
            ' tipoImpostoCad in ConsultarParametrosDescontoImposto, where IRRF is 0 and ISS is 6.
            ' LEFT JOIN CAP keeps a tax row even when its CAP is NULL or unmatched. ORDER BY
            ' TipoCap puts the ISS row first, and an unknown service code gives no rows.
            SqlConsulta.AppendLine(String.Format("
                            SELECT NumServFiscal, NumCodImpServico, CAPServico, CapDescServico, TipoCap
                                FROM (
                                    SELECT Num_csf AS NumServFiscal, NumCimpIRRF_csf AS NumCodImpServico, CapIRRF_csf AS CAPServico, CapIRRF.Desc_cger AS CapDescServico, 1 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapIRRF ON CapIRRF_csf = CapIRRF.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpPIS_csf AS NumCodImpServico, CapPIS_csf AS CAPServico, CapPIS.Desc_cger AS CapDescServico, 2 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapPIS ON CapPIS_csf = CapPIS.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpCOFINS_csf AS NumCodImpServico, CapCOFINS_csf AS CAPServico, CapCOFINS.Desc_cger AS CapDescServico, 3 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapCOFINS ON CapCOFINS_csf = CapCOFINS.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpCSLL_csf AS NumCodImpServico, CapCSLL_csf AS CAPServico, CapCSLL.Desc_cger AS CapDescServico, 4 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapCSLL ON CapCSLL_csf = CapCSLL.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpINSS_csf AS NumCodImpServico, CapINSS_csf AS CAPServico, CapINSS.Desc_cger AS CapDescServico, 5 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapINSS ON CapINSS_csf = CapINSS.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpISS_csf AS NumCodImpServico, CapISS_csf AS CAPServico, CapISS.Desc_cger AS CapDescServico, 0 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapISS ON CapISS_csf = CapISS.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpCBS_csf AS NumCodImpServico, CapCBS_csf AS CAPServico, CapCBS.Desc_cger AS CapDescServico, 6 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapCBS ON CapCBS_csf = CapCBS.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpIBSUF_csf AS NumCodImpServico, CapIBSUF_csf AS CAPServico, CapIBSUF.Desc_cger AS CapDescServico, 7 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapIBSUF ON CapIBSUF_csf = CapIBSUF.Codigo_cger 
                                    UNION ALL
                                    SELECT Num_csf AS NumServFiscal, NumCimpIBSMun_csf AS NumCodImpServico, CapIBSMun_csf AS CAPServico, CapIBSMun.Desc_cger AS CapDescServico, 8 AS TipoCap
                                    FROM CodigoServicoFiscal
                                    LEFT JOIN CAP CapIBSMun ON CapIBSMun_csf = CapIBSMun.Codigo_cger) TabCapCodServico
                                WHERE NumServFiscal = {0}
                                ORDER BY TipoCap
            ", CodigoServicoFiscal))

            ' The view is filled by the same object that returns it on the next line.
            objDesconto.loadDefaultView(SqlConsulta.ToString)

            Return objDesconto.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Método Buscar Configuração do Imposto SRF"

    ''' <sumary>
    ''' Buscar Configuração do Imposto SRF
    ''' </sumary>
    ''' <param name="CodigoSRF">Código do imposto SRF.</param>
    Public Function ConsultarParametrosCodigoSRF(CodigoSRF As Integer, CodServicoFiscal As Integer) As UAUADODB.Recordset

        Try
            Dim Rs As New UAUADODB.Recordset
            Dim objCodigoImposto As New CodigoImposto
            Dim SqlConsulta As New StringBuilder

            ' Reads a single tax code by Num_Cimp, with one row per item link in
            ' CodigoImpostoItemProcesso. Unlike ConsultarParametrosDescontoImposto there is no
            ' ISNULL, so a missing item, supplier, CAP or category comes back as NULL, and
            ' HistLancTxAdm is also returned.
            SqlConsulta.AppendLine(String.Format(
            "SELECT CodImposto_Cimp                     AS CodImposto, 
                                    Descr_Cimp                          AS DescrCodImposto, 
                                    CodIns_cimpi                        AS ItemProcesso,  
                                    Descr_Ins                           AS DescItemProcesso,
                                    CodFornProc_Cimp                    AS CodFornecedor, 
                                    Nome_pes                            AS NomeFornecedor,
                                    NominalProc_Cimp                    AS Nominal, 
                                    CodTv_Cimp                          AS TipoVenc, 
                                    Cap_cimpi                           AS CAP,
                                    Desc_cger                           AS DescCAP,
                                    CAST(Num_Cimp AS VARCHAR(10))       AS NumImposto, 
                                    CodigoCMF_Cimp                      AS CodMovFinanc, 
                                    Desc_cmf                            AS DescMovFinanc,  
                                    FornProcPrincipal_Cimp              AS FornProcPrinc,                                    
                                    HistLanc_Cimp                       As HistLancImposto,
                                    HistLancPago_Cimp                   As HistLancPagoImposto,
                                    TipoPgto_Cimp                       As TipoPgtoImposto,
                                    CodigoImposto.NumImp_Cimp           As NumImp_Cimp,
                                    HistLancTxAdm_Cimp                  As HistLancTxAdm,
                                    TipoImposto_imp                     AS TipoImposto
                               FROM CodigoImposto  
                               INNER JOIN TipoImposto AS TipoImposto 
                                  ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp                                     
                               LEFT JOIN CodigoImpostoItemProcesso 
                                 ON CodigoImposto.Num_Cimp = CodigoImpostoItemProcesso.NumCimp_cimpi                                
                               LEFT JOIN Pessoas 
                                 ON CodigoImposto.CodFornProc_Cimp = Pessoas.cod_pes                               
                               LEFT JOIN CAP
                                 ON CodigoImpostoItemProcesso.Cap_cimpi = CAP.Codigo_cger
                               LEFT JOIN InsumosGeral
                                 ON CodigoImpostoItemProcesso.CodIns_cimpi = InsumosGeral.Cod_ins
                               LEFT  JOIN CategoriasDeMovFin
                                 ON CodigoImposto.CodigoCMF_Cimp = CategoriasDeMovFin.Codigo_cmf
                               WHERE CodigoImposto.Num_Cimp = {0}", CodigoSRF))


            ' loadDefaultView runs the query on objCodigoImposto, whose DefaultView holds the
            ' result that is returned.
            objCodigoImposto.loadDefaultView(SqlConsulta.ToString())

            Return objCodigoImposto.DefaultView()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the public methods, this returns the loaded CodigoImposto object itself rather than
    ''' its DefaultView, so callers read the rows through that object.
    ''' </summary>
    Private Function ConsultarCodigoImpostoISSPorCidade(cidade As Integer) As CodigoImposto

        Try
            Dim objCodigoImposto As New CodigoImposto
            Dim SqlConsulta As New StringBuilder

            ' Keeps only active (AtInat_Cimp = 0) ISS-type codes (type 6) of the given city. The
            ' INNER JOIN to Cidades also requires that the city exists, so an unknown city number
            ' gives an empty result.
            SqlConsulta.AppendLine(String.Format(
            "SELECT CodImposto_Cimp                AS CodImposto, 
                                    CAST(Num_Cimp AS VARCHAR(10))  AS NumImposto, 
                                    NumImp_Cimp                    AS NumImp_Cimp,
                                    TipoImposto_imp                AS TipoImposto
                             FROM CodigoImposto  
                  			 INNER JOIN TipoImposto
                                        ON  TipoImposto.Num_Imp = CodigoImposto.NumImp_Cimp
                             INNER JOIN Cidades 
                                        ON Cidades.Num_cid   = CodigoImposto.NumCidade_Cimp
                             LEFT JOIN Pessoas 
                                 ON CodigoImposto.CodFornProc_Cimp = Pessoas.cod_pes                               
                             WHERE  TipoImposto.TipoImposto_imp = 6
                                    AND AtInat_Cimp = 0
                                    AND CodigoImposto.NumCidade_Cimp = {0}", cidade))


            objCodigoImposto.loadDefaultView(SqlConsulta.ToString())

            Return objCodigoImposto

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Método [ConsultarParametrosDescontoContratoPorCodigoDoImposto]"

    ''' <sumary>
    ''' Consulta os imposto vinculados a um imposto pelo número do código do imposto.
    ''' </sumary>
    ''' <param name="CodigoImposto">Número do código do imposto.</param>
    Public Function ConsultarParametrosDescontoContratoPorCodigoDoImposto(CodigoImposto As Integer) As UAUADODB.Recordset

        Try
            Dim Rs As New UAUADODB.Recordset
            Dim objDesconto As New DescontoContrato
            Dim SqlConsulta As New StringBuilder

            ' DescontoContrato is matched to the tax code only through the shared tax type
            ' (NumImp_DescCon = Num_Imp = NumImp_Cimp), so any contract discount of the same type
            ' qualifies. TOP 1 has no ORDER BY, so when several match, which one is returned is
            ' not fixed by this query, and with none the recordset is empty.
            SqlConsulta.AppendLine(String.Format(
            "SELECT TOP 1 Cod_DescCon, 
                                    Descr_DescCon,
                                    ChqNominal_DescCon, 
                                    Forn_DescCon, 
                                    Nome_pes, 
                                    Cap_DescCon,
                                    Desc_cger,
                                    ItemProc_DescCon,
                                    Descr_Ins,
                                    CodigoCmf_DescCon,
                                    Desc_cmf,
                                    HistLanc_DescCon,
                                    HistLancPago_DescCon,
                                    Venc_DescCon,
                                    TipoPgto_DescCon
                               FROM DescontoContrato
                               INNER JOIN TipoImposto
                                    ON TipoImposto.Num_Imp = DescontoContrato.NumImp_DescCon
                               INNER JOIN CodigoImposto
                                    ON  TipoImposto.Num_Imp = CodigoImposto.NumImp_Cimp
                               LEFT OUTER JOIN CAP
                                    ON DescontoContrato.Cap_DescCon = CAP.Codigo_cger
                               LEFT OUTER JOIN Pessoas
                                    ON DescontoContrato.Forn_DescCon = Pessoas.cod_pes
                               LEFT OUTER JOIN InsumosGeral
                                    ON DescontoContrato.ItemProc_DescCon = InsumosGeral.Cod_ins
                               LEFT OUTER JOIN CategoriasDeMovFin
                                    ON CategoriasDeMovFin.Codigo_cmf = DescontoContrato.CodigoCmf_DescCon
                               WHERE CodigoImposto.Num_Cimp = {0}", CodigoImposto))

            ' The recordset from LoadSqlRecordset is returned directly, and Nothing is passed as
            ' the parameter list because the code number is already in the text.
            Return objDesconto.LoadSqlRecordset(SqlConsulta.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
