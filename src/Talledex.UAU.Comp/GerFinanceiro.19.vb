' Keeps per-process installment data in step with the database and matches bank-statement entries
' against cached configuration and financial controls. Installment renumbering deletes and
' rebuilds the SequenciaParcelaProcesso rows for one company, obra and process, then copies the
' highest sequence into DadosProcParam, so the count is always taken from freshly rebuilt rows.
' Two loaders fill DTO lists once, and the search methods then work only on those in-memory lists,
' removing matched entries so they can't be matched twice. The remaining methods return SQL text
' or check a CAP code, doubling single quotes in every string value placed in the SQL.
Option Strict Off

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerFinanceiro

    ''' <summary>
    ''' Metodo para atualizar sequencia de parcela e Quantidade de parcelas
    ''' </summary>
    Public Sub AtualizarSequenciaParcelas(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer)
        Dim objSQL As New System.Text.StringBuilder
        Dim objSeqParc As New SequenciaParcelaProcesso

        Try
            ' Clears any earlier numbering for the process so that the INSERT below can't create
            ' duplicate sequence rows.
            objSQL.AppendLine(String.Format(
                               " DELETE FROM SequenciaParcelaProcesso WHERE Empresa_pps = {0} " &
                               " AND Obra_pps = '{1}' AND NumProc_pps = {2}", empresa, Replace(obra, "'", "''"), processo))

            objSeqParc.ExecuteSql(objSQL.ToString())

            ' The builder is not cleared, so the second call sends the DELETE again followed by
            ' the INSERT. The rows are removed once more in the same batch before being
            ' regenerated.
            objSQL.AppendLine(String.Format(
                               " INSERT INTO SequenciaParcelaProcesso (Empresa_pps, Obra_pps, NumProc_pps, NumParc_pps, NumSeqParcela_pps)
                             SELECT Empresa_proc, Obra_proc, Num_Proc, NumParc_proc, 
                                ROW_NUMBER() OVER (ORDER BY Empresa_proc, Obra_proc, DtVencParc_Proc) AS Sequencia 
                             FROM ( 
                                  SELECT Empresa_proc, Obra_proc, Num_Proc, NumParc_proc, DtVencParc_Proc 
                                  FROM Parc_Proc 
                                  WHERE StatusParc_proc <> 2 
                                  UNION 
                                  SELECT Empresa_pag, ObraProc_Pag, NumProc_pag, NumParc_pag, DataEmissao_Pag 
                                  FROM ContasPagas 
                                 ) Processos 
                             WHERE Empresa_proc = {0}
                                AND Obra_proc = '{1}'
                                AND Num_Proc = {2}", empresa, Replace(obra, "'", "''"), processo))

            objSeqParc.ExecuteSql(objSQL.ToString())

            ' Must run after the insert, because it reads the maximum sequence just written.
            AtualizaQtdeParcelasDadosProcParam(empresa, obra, processo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizaQtdeParcelasDadosProcParam(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer)
        Dim objSQL As New System.Text.StringBuilder
        Dim objDadosProcParam As New DadosProcParam

        Try
            ' The inner join on the grouped maximum means a process with no sequence rows matches
            ' nothing, and its QtdeParcelas_ProcPar keeps its old value. Three sequence rows
            ' numbered 1 to 3 set it to 3.
            objSQL.AppendLine(String.Format(
                              " UPDATE DadosProcParam 
                               SET QtdeParcelas_ProcPar = MaximoNumSeqParcela_pps 
                               FROM ( SELECT Empresa_pps, Obra_pps, NumProc_pps, MAX(NumSeqParcela_pps) AS MaximoNumSeqParcela_pps 
                                     FROM SequenciaParcelaProcesso 
                                     WHERE Empresa_pps = {0}
                               And Obra_pps = '{1}'
                                        AND NumProc_pps = {2}
                                     GROUP BY Empresa_pps, Obra_pps, NumProc_pps) 
                               AS TotalProcesso 
                               INNER JOIN DadosProcParam 
                                  ON TotalProcesso.Empresa_pps = DadosProcParam.Empresa_ProcPar 
                                  AND TotalProcesso.Obra_pps = DadosProcParam.Obra_ProcPar 
                                  AND TotalProcesso.NumProc_pps = DadosProcParam.NumProc_ProcPar  ", empresa, Replace(obra, "'", "''"), processo))

            objDadosProcParam.ExecuteSql(objSQL.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every tariff configuration row into the DTO, which must happen before
    ''' BuscarConfigTarifaAuditoria searches lista.ListaInfo.
    ''' </summary>
    Public Sub CarregarListaDTOTarifaAuditoriaCategoriaCapInfo(ByVal lista As DTOTarifaAuditoriaCategoriaCapInfo)
        Dim objTarifaAuditoriaCategoriaCap As New TarifaAuditoriaCategoriaCap
        objTarifaAuditoriaCategoriaCap.LoadAll()

        lista.ListaInfo = objTarifaAuditoriaCategoriaCap.GetToList(Of TarifaAuditoriaCategoriaCapInfo)
    End Sub

    ''' <summary>
    ''' Searches in three tiers and returns the first hit or Nothing. The tiers are an exact history
    ''' match, then a stored history that begins desc ignoring case (only where
    ''' ConsideraParteDescricao_tac is true), then a row for the code and bank whose history is
    ''' null. For example, desc "Tarifa DOC 123" matches a stored "TARIFA DOC" only in the second
    ''' tier.
    ''' </summary>
    Public Function BuscarConfigTarifaAuditoria(ByVal cod As String, ByVal banco As Int16, ByVal desc As String, lista As DTOTarifaAuditoriaCategoriaCapInfo) As Talledex.UAU.Repositorio.TarifaAuditoriaCategoriaCapInfo
        Dim tarifa As TarifaAuditoriaCategoriaCapInfo

        ' Carregar a lista que está em memória
        Dim listaInfo = lista.ListaInfo

        ' Buscar com histórico completo
        tarifa = listaInfo.Where(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") _
                                 AndAlso x.NumCatLancExt_tac = cod _
                                 AndAlso Not x.IsColumnNull("Banco_tac") _
            AndAlso x.Banco_tac = banco _
                                 AndAlso Not x.IsColumnNull("HistlancExtrato_tac") _
                                 AndAlso x.HistlancExtrato_tac = desc).FirstOrDefault

        If tarifa IsNot Nothing Then
            Return tarifa
        End If

        ' Buscar com histórico parcial
        tarifa = listaInfo.Where(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") _
                                 AndAlso x.NumCatLancExt_tac = cod _
                                 AndAlso Not x.IsColumnNull("Banco_tac") _
            AndAlso x.Banco_tac = banco _
                                 AndAlso Not x.IsColumnNull("HistlancExtrato_tac") _
                                 AndAlso desc.ToLower().StartsWith(x.HistlancExtrato_tac.ToLower()) _
                            AndAlso (Not x.IsColumnNull("ConsideraParteDescricao_tac") AndAlso x.ConsideraParteDescricao_tac)).FirstOrDefault

        If tarifa IsNot Nothing Then
            Return tarifa
        End If

        ' Buscar lançamentos somente por categoria cap e banco 
        Return listaInfo.Where(Function(x) Not x.IsColumnNull("NumCatLancExt_tac") _
                                 AndAlso x.NumCatLancExt_tac = cod _
                                 AndAlso Not x.IsColumnNull("Banco_tac") _
            AndAlso x.Banco_tac = banco _
                                 AndAlso x.IsColumnNull("HistlancExtrato_tac")).FirstOrDefault
    End Function
    ''' <summary>
    ''' Restricts rows to non-manual entries (LancManual_es = 0) with TipoControle_es 11 on the
    ''' given statement date. The date text comes from MetodosGerais.FormatarDataBD.
    ''' </summary>
    Public Function ConsultarControleFinancJuroDeObra(ByVal empresa As Integer, ByVal banco As Integer, ByVal conta As String, ByVal data As Date) As EntSaiEmpAplic
        Dim juroObra As New EntSaiEmpAplic
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine(String.Format(" SELECT  * 
                            FROM  EntSaiEmpAplic 
                            WHERE  Empresa_es = {0}
                            AND Banco_es = {1}
                            AND Conta_es = '{2}'
                            AND DataExtratoAud_es =  {3}
                            AND LancManual_es =  0
                            AND TipoControle_es = 11
                            ORDER BY Empresa_es, Banco_es, Conta_es, LancManual_es ", empresa, banco, Replace(conta, "'", "''"), MetodosGerais.FormatarDataBD(data, False)))
            juroObra.loadDefaultView(sql.ToString)

            Return juroObra
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills the list that ExisteControleFinanceiroJuroDeObraNaLista consumes, so this call must
    ''' come first for the same company, bank, account and date.
    ''' </summary>
    Public Sub CarregarListaJuroDeObrasDTOEntSaiEmpAplicInfo(ByVal listaJurosDeObra As DTOEntSaiEmpAplicInfo, empresa As Integer, banco As Integer, conta As String, ByVal data As Date)

        Dim entSai As New EntSaiEmpAplic
        Try
            entSai = ConsultarControleFinancJuroDeObra(empresa, banco, conta, data)
            listaJurosDeObra.ListaInfo = entSai.GetToList(Of EntSaiEmpAplicInfo)()

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns True and removes the matched entries either when all entries of tipoOperacao
    ''' together sum to valor, or when one entry equals valor exactly. With entries 100 and 50,
    ''' valor 150 removes both and valor 50 removes only the 50. Doubles are compared exactly, and
    ''' an empty list sums to 0, so valor 0 returns True without removing anything.
    ''' </summary>
    Public Function ExisteControleFinanceiroJuroDeObraNaLista(ByVal valor As Double, ByVal tipoOperacao As Byte, ByVal listaJurosDeObra As DTOEntSaiEmpAplicInfo) As Boolean

        Dim juroObras As New EntSaiEmpAplicInfo
        Dim lista As New List(Of EntSaiEmpAplicInfo)

        Try
            If (listaJurosDeObra.ListaInfo.Where(Function(x) x.EntSai_es = tipoOperacao).Sum(Function(x) x.Valor_es) = valor) Then

                ' ToList materialises the matches, so the loop walks a separate list rather than
                ' ListaInfo itself.
                lista = listaJurosDeObra.ListaInfo.Where(Function(x) x.EntSai_es = tipoOperacao).ToList

                For Each item In lista
                    listaJurosDeObra.RemoverEntSaiEmpAp(item)
                Next
                Return True

            Else
                juroObras = listaJurosDeObra.ListaInfo.Where(Function(x) x.Valor_es = valor AndAlso x.EntSai_es = tipoOperacao).FirstOrDefault
                If juroObras Is Nothing Then
                    Return False

                Else
                    listaJurosDeObra.RemoverEntSaiEmpAp(juroObras)
                    Return True

                End If
            End If

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Only builds the query text and doesn't run it. ChaveTributo_proc joins the number and type
    ''' with a hyphen, so NumTri_tvp 15 with TipoTri_tvp 2 gives "15-2".
    ''' </summary>
    Public Function MontaConsultaTributoVincProc(ByVal empresa As Integer,
                                                 ByVal obra As String,
                                                 ByVal processo As Integer,
                                                 ByVal parcela As Integer) As String

        Dim sql As String

        sql = String.Format("SELECT TributoVincProc .*, 
                        (CAST(TributoVincProc.NumTri_tvp AS VARCHAR) + '-' + CAST(TributoVincProc.TipoTri_tvp AS VARCHAR)) AS ChaveTributo_proc 
                 FROM TributoVincProc 
                 WHERE Empresa_tvp = {0} 
                    AND ObraProc_tvp = '{1}' 
                    AND NumProc_tvp = {2} 
                    AND NumParcProc_tvp = {3} ", empresa, Replace(obra, "'", "''"), processo, parcela)

        Return sql
    End Function

    ''' <summary>
    ''' The LEFT JOIN keeps parameter rows without a linked CodigoImposto, returning nulls in the
    ''' code columns. Tax types outside the listed set, such as 6, are excluded unless null.
    ''' lngEmpresaTributo fills the company filter.
    ''' </summary>
    Public Function MontaConsultaCodigoPagamentoConfigurado(ByVal obra As String,
                                                            ByVal lngEmpresaTributo As Integer,
                                                            ByVal lngNumProcesso As Integer) As String


        Dim sql As String


        sql = String.Format("SELECT Num_Cimp, CodImposto_Cimp, TipoImposto_ProcPar, Variacao_Cimp,
                        Periodicidade_Cimp, DebitoScpInc_Cimp, EnviarDCTF_Cimp
                 FROM DadosProcParam
                 LEFT JOIN CodigoImposto
                    ON DadosProcParam.NumCimp_procpar = CodigoImposto.Num_Cimp
                 WHERE Empresa_ProcPar = {0}
                    AND Obra_ProcPar = '{1}'
                    AND NumProc_ProcPar = {2} 
                    AND (TipoImposto_ProcPar IS NULL OR TipoImposto_ProcPar IN (0, 1, 2, 3, 4, 5, 7, 8, 9, 10, 11))", lngEmpresaTributo,
                            Replace(obra, "'", "''"), lngNumProcesso)

        Return sql
    End Function
    ''' <summary>
    ''' The parentheses make the filter match either code or description, with both restricted to
    ''' TipoCap_Cger 1. Any exception also yields an empty string, so callers can't tell a failure
    ''' apart from no match.
    ''' </summary>
    Public Function ValidaERetornaCodCAP(filtro As String) As String

        Try

            Dim sql = "SELECT * FROM CAP " +
                String.Format("WHERE (Codigo_cger = '{0}' ", Replace(filtro, "'", "''")) +
                String.Format("OR Desc_cger = '{0}') ", Replace(filtro, "'", "''")) +
                "AND TipoCap_Cger = 1"


            Dim objCategoria As New CAP
            objCategoria.loadDefaultView(sql)

            If Not String.IsNullOrEmpty(objCategoria.Codigo_cger) Then
                Return objCategoria.Codigo_cger
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' InStr returns a 1-based position or 0, and under Option Strict Off that integer converts to
    ''' Boolean. For example, InStr("ABC", "B") gives 2 and therefore True.
    ''' </summary>
    Public Function ValidaDVQ(ByVal DVQ As String, ByVal Validar As String) As Boolean

        If InStr(DVQ, Validar) Then
            ValidaDVQ = True
        Else
            ValidaDVQ = False
        End If
    End Function

End Class
