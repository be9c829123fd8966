' Runs payment-process queries and checks for GerProcessoPagamento. Each method builds SQL text
' from process keys, runs it through a repository entity or DAL.SqlClientEntity, and returns a
' recordset, a loaded entity or a ResultadoExecucao. Keys come in two shapes: comma-separated
' lists, which go to fn_ListEmpObrNum or are rebuilt by MontarListaChaves, and a pipe-separated
' single installment key used by the duplicate check. Text values are embedded with their single
' quotes doubled. Both duplicate validators run ConsultarDuplicidadeCodigoBarrasEPixCopiaECola
' only when the setting equals SIM, and they differ in which matching rows they ignore.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

Partial Public Class GerProcessoPagamento
    Implements IDisposable
    'Mantis.7638-Devolver-Processo-Externo---INÍCIO
#Region "Métodos Privados"
    ''' <summary>
    ''' Returns every DadosBancarioParcProc row whose concatenated key appears in the list built by
    ''' MontarListaChaves. The key order is process number, obra, empresa, installment, so
    ''' "12-OB01-1-3" matches NumProc 12, Obra OB01, Empresa 1, installment 3.
    ''' </summary>
    Private Function ExisteVinculoDadosBanccarioParcProc(ChaveProcesso As String) As Recordset

        ' This empty Recordset is replaced by the one LoadSqlRecordset returns.
        Dim rs As New Recordset
        Dim objTable As New DAL.SqlClientEntity
        ' Numeric columns are cast to VARCHAR so that + concatenates text instead of adding
        ' numbers. Each part is joined with "-" to form a single comparable key.
        Dim strSql As String = "SELECT * " & vbCrLf &
                               "FROM   DadosBancarioParcProc " & vbCrLf &
                               "WHERE  CAST(NumProc_dbp AS VARCHAR) + '-' " & vbCrLf &
                               "       + Obra_dbp + '-' " & vbCrLf &
                               "       + CAST(Empresa_dbp AS VARCHAR) + '-' " & vbCrLf &
                               "       + CAST(NumParcProc_dbp AS VARCHAR) IN (" & MontarListaChaves(ChaveProcesso) & ")"

        rs = objTable.LoadSqlRecordset(strSql)

        Return rs

    End Function

    ''' <summary>
    ''' Normalises a comma-separated key list into a SQL IN list of quoted literals. Input such as
    ''' "'A', B ,'C''D'" becomes "'A','B','C''D'". Already-quoted and bare items therefore end up in
    ''' the same form. A Nothing argument throws when Split is called.
    ''' </summary>
    Private Function MontarListaChaves(ByVal chaves As String) As String

        Dim itens As New List(Of String)

        ' Splitting only on commas means a comma inside a key would break that key into two items.
        For Each item As String In chaves.Split(","c)
            Dim valor As String = item.Trim()
            ' The length check stops a lone "'" from being treated as both the opening and the
            ' closing quote, which would make Substring receive a negative length.
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            ' Every item is re-quoted with its inner quotes doubled, so the literal stays well
            ' formed in the IN clause.
            itens.Add("'" & valor.Replace("'", "''") & "'")
        Next

        Return String.Join(",", itens)

    End Function

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Returns False when the processes listed in chaveProc have more than one distinct IntExt_Proc
    ''' value, that is, a mix of kinds. An empty or Nothing chaveProc skips the query and returns
    ''' True.
    ''' </summary>
    Public Function ValidarConfirmacaoProcessoExtInt(ByVal listParc As List(Of Parc_ProcInfo), ByVal chaveProc As String) As Boolean

        Try

            Dim objDAL As New Parc_Proc

            'Inicia o retorno como true
            Dim isOriginal As Boolean = True
            Dim sql As New System.Text.StringBuilder

            If Not String.IsNullOrEmpty(chaveProc) Then
                ' fn_ListEmpObrNum is called with the key list and a comma delimiter. The join on
                ' its Empresa, Obra and Numero columns restricts Dados_Proc to the listed
                ' processes. Quotes are doubled so the list stays inside the '{0}' literal.
                sql.Append(String.Format(" SELECT DISTINCT IntExt_Proc  FROM Dados_Proc 
                           INNER JOIN fn_ListEmpObrNum ('{0}', ',') FiltroProc  
                            ON FiltroProc.Empresa = Dados_Proc.Empresa_proc  AND FiltroProc.Obra = Dados_Proc.Obra_Proc        
                            AND FiltroProc.Numero = Dados_Proc.Num_Proc", Replace(chaveProc, "'", "''")))

                objDAL.loadDefaultView(sql.ToString)

                ' DISTINCT leaves one row per IntExt_Proc value. One row means all processes share
                ' a kind. Zero rows, when none are found, also keeps True.
                If (objDAL.RowCount > 1) Then
                    isOriginal = False
                End If

            End If

            'Retorna se é original ou não
            Return isOriginal

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a comma-separated list of "empresa-obra/numero" keys from the installments. For
    ''' example, Empresa 1, Obra OB01, process 5 gives "1-OB01/5". An empty list returns an empty
    ''' string.
    ''' </summary>
    Public Function RetornaChaveProcesso(ByVal list As List(Of Parc_ProcInfo)) As String
        Try

            'Retorno
            Dim chave As String = String.Empty

            'Coloca o retorno em uma lista
            Dim result As New List(Of Parc_ProcInfo)

            ' Group By followed by From i In g re-expands every group, so result still holds every
            ' item of list. Items of the same process are only made adjacent, in order of first
            ' appearance. A process with three installments therefore appears three times in the
            ' key.
            result.AddRange(From item In list
                            Group By item.Empresa_proc, item.Obra_Proc, item.Num_Proc Into g = Group
                            From i In g
                            Select i)

            If result.Count > 0 Then
                For Each p As Parc_ProcInfo In result
                    chave &= CStr(p.Empresa_proc) + "-" + p.Obra_Proc + "/" + CStr(p.Num_Proc) + ","
                Next
                ' Drops the trailing comma that the loop appends after the last key. This is
                ' reached only when result is not empty, so Substring never gets a negative
                ' length.
                chave = chave.Substring(0, chave.Length - 1)
            End If

            Return chave

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads Dados_Proc with company, obra, number and IntExt_Proc for each process in the
    ''' comma-separated key list, using the same fn_ListEmpObrNum join as
    ''' ValidarConfirmacaoProcessoExtInt.
    ''' </summary>
    Public Function ConsultarDadosProcPorChaveLista(ByVal chaveProcessos As String) As Dados_Proc
        Try
            Dim dadosProc As New Dados_Proc
            Dim strSql As String =
                String.Format("SELECT Empresa_proc, Obra_Proc, Num_Proc, IntExt_Proc FROM dados_proc 
                    INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_proc = Empresa AND Obra_Proc = Obra AND Num_Proc = Numero", Replace(chaveProcessos, "'", "''"))

            dadosProc.CarregarConsulta(strSql)

            Return dadosProc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the VincProcVend rows whose process side (EmpresaProc_Vpv, ObraProc_Vpv, Proc_Vpv)
    ''' matches a listed process. This gives the sales linked to those processes.
    ''' </summary>
    Public Function ConsultarProcessoVinculadoVenda(ByVal chaveProcessos As String) As VincProcVend
        Try

            Dim vincProcVend As New VincProcVend
            Dim strSql As String =
                String.Format("SELECT Empresa_Vpv, ObraVen_Vpv, Venda_Vpv, EmpresaProc_Vpv, ObraProc_Vpv, Proc_Vpv FROM VincProcVend 
                    INNER JOIN fn_ListEmpObrNum ('{0}', ',') FiltroProc  
                    ON FiltroProc.Empresa = VincProcVend.EmpresaProc_Vpv  AND FiltroProc.Obra = VincProcVend.ObraProc_Vpv        
                    AND FiltroProc.Numero = VincProcVend.Proc_Vpv", Replace(chaveProcessos, "'", "''"))

            vincProcVend.CarregarConsulta(strSql)

            Return vincProcVend

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the Boolean from ConsultarNotaFiscalProvisionamento into a ResultadoExecucao. Sucesso
    ''' stays True unless the installment fails that check, in which case one explanatory message is
    ''' added.
    ''' </summary>
    Public Function VerificarNotaFiscalProvisionamento(empresa As Integer, obra As String, processo As Integer,
                                                       parcela As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim objDALNotaFiscal As New Repositorio.NotasFiscaisEnt

            resultado.Sucesso = True

            If Not ConsultarNotaFiscalProvisionamento(empresa, obra, processo, parcela) Then
                resultado.AddMensagem("Não há nota fiscal vinculada a parcela selecionada. Para enviar o processo para emissão é necessário que uma nota fiscal seja lançada.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads DocFiscal_Proc and ProvParc_Proc for a single installment and returns False only when
    ''' both conditions hold: the fiscal document is empty, and ProvParc_Proc is not 2. An empty
    ''' document with ProvParc_Proc = 2 still returns True.
    ''' </summary>
    Public Function ConsultarNotaFiscalProvisionamento(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Boolean
        Dim strSql As String = ""

        Dim objDALPar_Proc As New Repositorio.Parc_Proc
        Dim objDalCofigEmpresa As New Repositorio.ConfigEmpresas

        Try

            Dim isPossuiNota As Boolean = True

            strSql = String.Format("SELECT DocFiscal_Proc, ProvParc_Proc FROM Parc_Proc
                    WHERE Empresa_proc = {0} AND Obra_proc = '{1}' AND Num_Proc = {2} AND NumParc_Proc = {3}", empresa, Replace(obra, "'", "''"), processo, parcela)
            ' loadDefaultView fills the entity, and its DocFiscal_Proc and ProvParc_Proc
            ' properties are read right after.
            objDALPar_Proc.loadDefaultView(strSql.ToString)

            'Caso não haja documento fiscal e a parcela não seja de provisionamento, retorna false
            If (String.IsNullOrEmpty(objDALPar_Proc.DocFiscal_Proc) And objDALPar_Proc.ProvParc_Proc <> 2) Then
                isPossuiNota = False
            End If

            Return isPossuiNota

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists every stored use of a barcode or Pix copy-and-paste code. It combines open
    ''' installments from Parc_Proc (StatusParc_proc &lt;&gt; 2, TIPO '1', with their group) and
    ''' ContasPagas rows (TIPO '2', empty group). The compared column is chosen by whether
    ''' codigoFormaPagamento is PixCopiaECola.
    ''' </summary>
    Public Function ConsultarDuplicidadeCodigoBarrasEPixCopiaECola(ByVal codigoFormaPagamento As Integer, ByVal codigoBarrasPixCopiaECola As String) As Recordset
        Try
            Dim objT As New DAL.SqlClientEntity
            ' The code is escaped once here, before both IIf branches embed it in the two SELECTs.
            codigoBarrasPixCopiaECola = Replace(codigoBarrasPixCopiaECola, "'", "''")
            Dim strSql As String = " SELECT Empresa_proc AS emp, Obra_Proc AS obra, Num_Proc AS numProc, NumParc_Proc AS numParc,
                     CodigoBarra_Proc AS codBarra, pixCopiaCola_Proc As PixCopiaECola, Grupo_Proc AS grupo, '1' AS TIPO, StatusParc_proc AS status FROM Parc_Proc WHERE StatusParc_proc <> 2 " &
                 IIf(codigoFormaPagamento = TiposFormasPagamento.PixCopiaECola, "    AND PixCopiaCola_Proc = '" & codigoBarrasPixCopiaECola & "'", "     AND CodigoBarra_Proc = '" & codigoBarrasPixCopiaECola & "'") &
                 " UNION ALL" &
                 " SELECT Empresa_pag AS emp, ObraProc_Pag AS obra, NumProc_Pag AS numProc, NumParc_Pag AS numParc," &
                 "    CodigoBarra_pag AS codBarra, pixCopiaCola_pag As PixCopiaECola, '' AS grupo, '2' AS TIPO, Status_Pag AS status" &
                 " FROM ContasPagas " &
                 IIf(codigoFormaPagamento = TiposFormasPagamento.PixCopiaECola, " WHERE PixCopiaCola_pag = '" & codigoBarrasPixCopiaECola & "'", " WHERE CodigoBarra_pag = '" & codigoBarrasPixCopiaECola & "'")

            Return objT.LoadSqlRecordset(strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the installments of one process from three sources joined by UNION. These are
    ''' Parc_Proc joined to Dados_Proc, ContasPagas, and ItemProcSI sums of excluded installment
    ''' values, which have a NULL Parcela and a blank Conf_Proc. Afterwards the recordset is rebuilt
    ''' through MetodosGerais.MontarFieldsRecordset.
    ''' </summary>
    Public Function ConsultarParcelasPorProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Recordset

        Try

            Dim strSql As New System.Text.StringBuilder
            Dim objT As New DAL.SqlClientEntity
            Dim rs As Recordset
            Dim listIndex As New List(Of Double)

            ' For ContasPagas, the value is ValorProc_pag - AcrescParc_pag + DescParc_pag, so 100
            ' paid with 10 surcharge and 5 discount gives 95. UNION and the outer GROUP BY
            ' collapse identical rows. The filter on empresa, obra and processo is applied only to
            ' the combined set.
            strSql.Append(String.Format("SELECT  Empresa, Obra, Processo, Parcela, ValorParcela, Conf_Proc,  CAST(' ' AS VARCHAR(100)) Localizacao FROM ( 
                             SELECT   Parc_Proc.Empresa_proc AS Empresa, Parc_Proc.Obra_Proc AS Obra, Parc_Proc.Num_Proc AS Processo, 
                                COALESCE(Parc_Proc.NumParc_Proc, 0) AS Parcela,  
                                conf_proc as Conf_Proc,  
                                SUM(COALESCE(Parc_Proc.ValorParc_Proc, 0)) AS ValorParcela,  
                                COALESCE(Dados_Proc.OrdemCompra_Proc, 0) AS OrdemCompra,  
                                COALESCE(Dados_Proc.CodMed_Proc,0) AS Medicao,  
                                COALESCE(Dados_Proc.Contrato_Proc,0) AS Contrato,  
                                COALESCE(Dados_Proc.NumCot_Proc, 0) As Cotacao
                          From Dados_Proc  
                          INNER JOIN Parc_Proc  
                             ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc  
                             AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc  
                             AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc  
                          GROUP BY Parc_Proc.Empresa_proc,  conf_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc,  
                      Dados_Proc.OrdemCompra_Proc , Dados_Proc.CodMed_Proc, Dados_Proc.Contrato_Proc, Dados_Proc.NumCot_Proc 
                           UNION 
                          SELECT  Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, NumParc_pag AS Parcela,   
                                confproc_pag,   
                                SUM(COALESCE(((ValorProc_pag - AcrescParc_pag) + DescParc_pag), 0)) AS ValorParcela,   
                                COALESCE(OrdemCompra_pag, 0) AS OrdemCompra ,   
                                COALESCE(CodMed_pag, 0) AS Medicao,   
                                COALESCE(Contrato_pag, 0) AS Contrato,   
                                COALESCE(NumCot_pag, 0) As Cotacao  
                          From ContasPagas  
                          GROUP BY Empresa_pag, ObraProc_pag, confproc_pag, NumProc_pag, NumParc_pag, OrdemCompra_pag, CodMed_pag, Contrato_pag, NumCot_pag
                          UNION
                          SELECT ips.Empresa_itsi, ips.Obra_itsi, ips.NumProc_itsi, NULL Parcela,' ' Conf_Proc, 
                                 SUM(ips.ValParcelaExcluida_itsi) ValorParcela, NULL OrdemCompra, NULL Medicao, NULL Contrato, NULL Cotacao
						     FROM ItemProcSI ips
						    WHERE ips.ValParcelaExcluida_itsi > 0
					     GROUP BY ips.Empresa_itsi, ips.Obra_itsi, ips.NumProc_itsi
                          ) AS TABELA   
                       WHERE Empresa = {0}
                         AND Obra = '{1}'
                         AND Processo = {2}
                       GROUP BY Empresa, Obra, Processo, Parcela, ValorParcela, Conf_Proc ", empresa, Replace(obra, "'", "''"), processo))

            rs = objT.LoadSqlRecordset(strSql.ToString)

            ' An empty result is returned as loaded, without being rebuilt.
            If rs.RecordCount <> 0 Then

                Do While Not rs.EOF
                    ' listIndex ends up as 1..n, one entry per row. For example, three rows give
                    ' 1, 2, 3.
                    listIndex.Add(listIndex.Count + 1)
                    rs.MoveNext()
                Loop

                ' The seven column names and the row indexes are passed to MontarFieldsRecordset.
                ' Its result is rewound with MoveFirst because the counting loop left the original
                ' recordset at EOF.
                rs = MetodosGerais.MontarFieldsRecordset(rs, ("Empresa, Obra, Processo, Parcela, ValorParcela, Conf_Proc, Localizacao").Split(",").ToList, listIndex)
                rs.MoveFirst()

            End If


            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarDuplicidadeCodigoBarrasEPixCopiaECola(ByVal codigoFormaPagamento As Integer, ByVal codigoBarrasPixCopiaECola As String, ByVal chaveProcesso As String, ByVal strGrupo As String, Optional ByVal qtdRegistroValidar As Integer = 1, Optional ByVal configConsultaDuplicidade As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim objDal As Recordset
            Dim listaDadosDriverBanc() As String
            Dim configDudplicidade As String
            Dim objGerConf As New GerConfiguracoesUAU
            resultado.Sucesso = True

            'Verifica ser possui codigo de barras informado, caso não tenha, não há necessidade de verificar a duplicidade 
            If String.IsNullOrEmpty(codigoBarrasPixCopiaECola) Then
                ' With no code there is nothing to compare, so the result stays successful with no
                ' message.
                Return resultado
            End If

            If (String.IsNullOrEmpty(configConsultaDuplicidade)) Then
                ' A non-empty configConsultaDuplicidade lets the caller skip the settings lookup.
                ' Otherwise the setting defaults to "Nao", which leaves the check off.
                configDudplicidade = objGerConf.ConsultarConfigGerais("ConfGeral", "WValidarDuplicidadeCodBarras", "Nao")
            Else
                configDudplicidade = configConsultaDuplicidade
            End If


            'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-INÍCIO-
            If configDudplicidade.ToUpper() = "SIM" Then
                'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-FIM-

                chaveProcesso = chaveProcesso.Replace("'", "")

                listaDadosDriverBanc = chaveProcesso.Split("|")

                If (codigoFormaPagamento = TiposFormasPagamento.PixCopiaECola) Then
                    resultado.Mensagem = Environment.NewLine & "Os seguintes processos já utilizam o Pix Copia e Cola '" & codigoBarrasPixCopiaECola & "' do processo que está sendo alterado:" + Environment.NewLine
                Else
                    ' The header shows the code as typed. Spaces and dots are removed only
                    ' afterwards, and only for barcodes, so "123.45 6" is searched as "123456".
                    resultado.Mensagem = Environment.NewLine & "Os seguintes processos já utilizam o código de barras '" & codigoBarrasPixCopiaECola & "' do processo que está sendo alterado:" + Environment.NewLine

                    'Removendo se possuir pontos e espaços
                    codigoBarrasPixCopiaECola = Replace(codigoBarrasPixCopiaECola, " ", "")
                    codigoBarrasPixCopiaECola = Replace(codigoBarrasPixCopiaECola, ".", "")

                End If


                'MANTIS.8622-INTEGRACAO-INÍCIO
                objDal = ConsultarDuplicidadeCodigoBarrasEPixCopiaECola(codigoFormaPagamento, codigoBarrasPixCopiaECola)

                resultado.Sucesso = True

                ' With the default threshold of 1, a single match, normally the installment being
                ' edited, passes without inspection. Two or more matches trigger the row checks.
                If (objDal.RecordCount > qtdRegistroValidar) Then

                    While Not objDal.EOF
                        ' Skips the row for the caller's own installment, which requires all four
                        ' key parts to be equal.
                        If Not (listaDadosDriverBanc(0).Equals(objDal.Fields("emp").Value.ToString) And listaDadosDriverBanc(1).Equals(objDal.Fields("obra").Value.ToString) And listaDadosDriverBanc(2).Equals(objDal.Fields("numProc").Value.ToString) And listaDadosDriverBanc(3).Equals(objDal.Fields("numParc").Value.ToString)) Then
                            ' Also skips open Parc_Proc rows (TIPO "1") of the same non-empty
                            ' group. Installments sharing a group may therefore reuse a code,
                            ' while paid rows of that group still count.
                            If Not (objDal.Fields("grupo").Value & "" = strGrupo And strGrupo <> "" And objDal.Fields("TIPO").Value = "1") Then
                                resultado.Mensagem = " Empresa " & objDal.Fields("emp").Value & ", Obra " & objDal.Fields("obra").Value & ", Processo " & objDal.Fields("numProc").Value & ", Parcela " & objDal.Fields("numParc").Value
                                ' Status codes 0 to 3 map to a location label. Any other status
                                ' adds no label but still marks the check as failed.
                                Select Case objDal.Fields("status").Value
                                    Case "0"
                                        resultado.Mensagem = " - Contas a pagar" & Environment.NewLine
                                    Case "1"
                                        resultado.Mensagem = " - Emissão de pagamentos" & Environment.NewLine
                                    Case "2"
                                        resultado.Mensagem = " - Contas pagas" & Environment.NewLine
                                    Case "3"
                                        resultado.Mensagem = " - Enviado para banco" & Environment.NewLine
                                End Select
                                resultado.Sucesso = False
                            End If
                        End If
                        objDal.MoveNext()
                    End While

                End If
                'MANTIS.8622-INTEGRACAO-FIM
                'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-INÍCIO-
            End If
            'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-FIM-
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    'Mantis.7876-CÓDIGO-DE-BARRA-IGUAL-Lançamento-Inicio
    Public Function ValidarDuplicidadeCodigoBarrasEPixCopiaEColaLancamento(ByVal codigoFormaPagamento As Integer, ByVal codigoBarrasPixCopiaECola As String) As ResultadoExecucao
        ' At launch, any stored row with the same code fails the check. The caller's own
        ' installment and group are not excluded. Here the setting is compared with "SIM"
        ' after ToUpper, so the test is case-insensitive.
        Try
            Dim resultado As New ResultadoExecucao()
            Dim objDal As Recordset
            Dim objGerConf As New GerConfiguracoesUAU
            resultado.Sucesso = True

            'Verifica ser possui codigo de barras informado, caso não tenha, não há necessidade de verificar a duplicidade 
            If String.IsNullOrEmpty(codigoBarrasPixCopiaECola) Then
                Return resultado
            End If


            'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-INÍCIO-
            If objGerConf.ConsultarConfigGerais("ConfGeral", "WValidarDuplicidadeCodBarras", "Nao").ToUpper() = "SIM" Then
                'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-FIM-

                If (codigoFormaPagamento = TiposFormasPagamento.PixCopiaECola) Then
                    resultado.Mensagem = Environment.NewLine & "Os seguintes processos já utilizam o Pix Copia e Cola '" & codigoBarrasPixCopiaECola & "' do processo que está sendo alterado:" + Environment.NewLine
                Else
                    resultado.Mensagem = Environment.NewLine & "Os seguintes processos já utilizam o código de barras '" & codigoBarrasPixCopiaECola & "' do processo que está sendo alterado:" + Environment.NewLine

                    'Removendo se possuir pontos e espaços
                    codigoBarrasPixCopiaECola = Replace(codigoBarrasPixCopiaECola, " ", "")
                    codigoBarrasPixCopiaECola = Replace(codigoBarrasPixCopiaECola, ".", "")

                End If

                ' The launch check uses the same query, but with no own-installment key and no
                ' threshold, so the first match is enough.
                objDal = ConsultarDuplicidadeCodigoBarrasEPixCopiaECola(codigoFormaPagamento, codigoBarrasPixCopiaECola)


                ' Any row at all is reported. For example, one stored match gives Sucesso False.
                If (objDal.RecordCount > 0) Then


                    While Not objDal.EOF
                        resultado.Mensagem = " Empresa " & objDal.Fields("emp").Value & ", Obra " & objDal.Fields("obra").Value & ", Processo " & objDal.Fields("numProc").Value & ", Parcela " & objDal.Fields("numParc").Value
                        Select Case objDal.Fields("status").Value
                            Case "0"
                                resultado.Mensagem = " - Contas a pagar" & Environment.NewLine
                            Case "1"
                                resultado.Mensagem = " - Emissão de pagamentos" & Environment.NewLine
                            Case "2"
                                resultado.Mensagem = " - Contas pagas" & Environment.NewLine
                            Case "3"
                                resultado.Mensagem = " - Enviado para banco" & Environment.NewLine
                        End Select
                        resultado.Sucesso = False
                        ' CampoValidado is set to 0 only when some match is found. Without matches
                        ' it keeps whatever value ResultadoExecucao starts with.
                        resultado.CampoValidado = 0
                        objDal.MoveNext()
                    End While
                End If

                'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-INÍCIO-
            End If
            'Mantis.8387-Parametrização-para-desabilitar-alerta-de-duplicidade-de-Código-de-Barras-FIM-

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    'Mantis.7876-CÓDIGO-DE-BARRA-IGUAL-Lançamento-Fim
#End Region
    'Mantis.7638-Devolver-Processo-Externo---FIM

End Class
