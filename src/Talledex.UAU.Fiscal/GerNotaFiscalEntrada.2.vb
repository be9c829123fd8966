' Reads incoming fiscal notes (NotasFiscaisEnt) and their links to payment processes, cash entries
' and material returns, and saves a note that arrives through the API. Most methods either set
' Where filters on a data-access object and call Query.Load("AND"), or hand raw SQL to
' loadDefaultView, ExecuteSql or LoadSqlRecordset, and then return the loaded object or recordset
' for the caller to read. GravarNotaFiscalAPI drives the write path inside the current thread's
' TransactionMgr: GravarDados, then VincularNotaFiscalAoPocesso, an internal comment, and optional
' file placement through CopiarMoverArquivo (guarded by CaminhoDentroDaPasta) or a Base64 payload.
' Any failure message or exception rolls that transaction back. No state is kept between calls,
' because every method builds its own local objects.
Imports System.Data.Odbc
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.IO

Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' consulta processos por Nota Fiscal Entrada
    ''' </summary>
    ''' <returns>TO: Notfisc_Proc</returns>
    Public Function ConsultarProcessosPorNotaFiscalEntrada(ByVal codigoEmpresa As Int32, ByVal numeroNotaFiscal As Int32) As Notfisc_Proc
        ' The bare Throw in each Catch of this file rethrows with the original stack trace, so
        ' callers see the underlying data-access exception unchanged.
        Try
            Dim notaFiscalEntradaProcesso As New Notfisc_Proc
            Dim notaFiscalEntrada As New NotasFiscaisEnt

            'Montagem da query

            notaFiscalEntradaProcesso.Query.AddResultColumn("Empresa_proc")
            notaFiscalEntradaProcesso.Query.AddResultColumn("Obra_Proc")
            notaFiscalEntradaProcesso.Query.AddResultColumn("Num_Proc")
            notaFiscalEntradaProcesso.Query.AddResultColumn("NumNfe_Proc")

            ' Load("AND") combines these two filters, so only links of this company whose note
            ' number matches are read.
            notaFiscalEntradaProcesso.Where.Empresa_proc.Value = codigoEmpresa
            notaFiscalEntradaProcesso.Where.NumNfe_Proc.Value = numeroNotaFiscal

            ' Grouping on exactly the four selected columns returns one row per distinct process
            ' linked to the note. A process linked through several parcels (NumParc_Proc)
            ' therefore appears only once.
            notaFiscalEntradaProcesso.Query.AddGroupBy("Empresa_proc")
            notaFiscalEntradaProcesso.Query.AddGroupBy("Obra_Proc")
            notaFiscalEntradaProcesso.Query.AddGroupBy("Num_Proc")
            notaFiscalEntradaProcesso.Query.AddGroupBy("NumNfe_Proc")

            notaFiscalEntradaProcesso.Query.Load("AND")

            Return notaFiscalEntradaProcesso

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ConsultarNotasFiscaisEntradaPorNumeroNota(ByVal codigoEmpresa As Int32, ByVal codigoFornecedorProc As Int32, ByVal numeroNotaFiscal As Int32) As NotasFiscaisEnt
        Try
            Dim notasFiscaisEntrada As New NotasFiscaisEnt

            'Montagem da query

            notasFiscaisEntrada.Where.Empresa_nfe.Value = codigoEmpresa

            ' The supplier is matched on CodPes_nfe, so the same note number issued by another
            ' supplier in the same company is not returned.
            notasFiscaisEntrada.Where.CodPes_nfe.Value = codigoFornecedorProc

            notasFiscaisEntrada.Where.Num_nfe.Value = numeroNotaFiscal

            notasFiscaisEntrada.Query.Load("AND")

            Return notasFiscaisEntrada

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ConsultarNotasFiscaisEntradaPorFornecedor(ByVal codigoFornecedor As Int32) As NotasFiscaisEnt
        Dim notasFiscaisEntrada As New NotasFiscaisEnt
        Try
            'Montagem da query

            With notasFiscaisEntrada

                .Query.AddResultExpression("Nome_pes")
                ' The CASE maps Tipo_nfe 0 to '0 - Estadual' and 1 to '1 - Municipal'. Any other
                ' value, including 2 or NULL, falls through both WHEN branches to '2 - Mista'.
                .Query.AddResultExpression("CASE WHEN Tipo_nfe = 0 THEN '0 - Estadual' ELSE CASE WHEN Tipo_nfe = 1 THEN '1 - Municipal' ELSE '2 - Mista' END END AS TipoNotaFiscal")

                ' An inner join, so notes whose CodPes_nfe has no matching Cod_pes in Pessoas are
                ' left out of the result.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodPes_nfe.JoinColumn = "Cod_pes"

                ' A supplier code of zero or less adds no supplier filter, so every note that
                ' joins to Pessoas is loaded.
                If codigoFornecedor > 0 Then
                    .Where.CodPes_nfe.Value = codigoFornecedor
                    .Where.CodPes_nfe.UseParameter = False
                End If

                .Query.Load("AND")

            End With

        Catch ex As Exception
            Throw

        End Try

        Return notasFiscaisEntrada
    End Function

    Public Function ConsultarNumeroNFEntradaPorNumeroAuxiliar(ByVal codigoEmpresa As Int32, ByVal codigoFornecedor As Int32, ByVal numeroNfAuxiliar As String) As NotasFiscaisEnt
        Try
            Dim notasFiscaisEntrada As New NotasFiscaisEnt

            'Montagem da query
            notasFiscaisEntrada.Where.Empresa_nfe.Value = codigoEmpresa
            notasFiscaisEntrada.Where.CodPes_nfe.Value = codigoFornecedor
            ' The auxiliary number is matched as a string rather than a number, so it must equal
            ' the stored NumNfAux_nfe text.
            notasFiscaisEntrada.Where.NumNfAux_nfe.Value = numeroNfAuxiliar
            notasFiscaisEntrada.Query.Load("AND")

            Return notasFiscaisEntrada
        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Sucesso is set True only when no material-return row that is not marked deleted references
    ''' the note. Otherwise it keeps the value ResultadoExecucao starts with.
    ''' </summary>
    Public Function ConsultarVinculoNotaFiscalEntrada(ByVal empresa As Int16, ByVal num_nfe As Int32) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim query As String = ""

        Dim devolucaoMaterial As New DevolucaoMaterial
        Dim procesoPagamento As New GerProcessoPagamento
        Try
            ' Both arguments are integers, so formatting yields plain digits. For example, empresa
            ' 1 and num_nfe 250 give "nfe.Empresa_nfe = 1 AND nfe.Num_nfe = 250". Rows with
            ' Excluido_devm other than 0 do not count as links.
            query = String.Format("SELECT * FROM NotasFiscaisEnt AS nfe
                    INNER JOIN DevolucaoMaterial AS dm ON dm.Empresa_devm = nfe.Empresa_nfe AND dm.NumNfEnt_devm = nfe.Num_nfe
                    WHERE nfe.Empresa_nfe = {0} AND nfe.Num_nfe = {1} AND dm.Excluido_devm = 0", empresa, num_nfe)
            devolucaoMaterial.loadDefaultView(query.ToString)

            ' Any returned row means the note is tied to a material return, and the result is then
            ' not marked successful.
            If devolucaoMaterial.RowCount = 0 Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Function ConsultarNotasFiscaisEnt(empresa As Int16, numNfe As Int32) As NotasFiscaisEnt
        Dim notasFiscaisEntrada As New NotasFiscaisEnt
        Try
            ' Both key values are integers formatted straight into the SQL, so a company and
            ' number pair selects at most the rows of that key.
            notasFiscaisEntrada.loadDefaultView(String.Format(" SELECT * FROM NotasFiscaisEnt WHERE Empresa_nfe = {0} AND Num_nfe = {1} ", empresa, numNfe))

            Return notasFiscaisEntrada
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarNotasFiscaisEntPorChaveXML(chave As String) As NotasFiscaisEnt
        Dim notasFiscaisEntrada As New NotasFiscaisEnt
        Try
            ' Nothing becomes an empty string and single quotes are doubled so the literal stays
            ' valid SQL. For example, ab'c becomes 'ab''c'.
            notasFiscaisEntrada.loadDefaultView(String.Format(" SELECT * FROM NotasFiscaisEnt WHERE ChaveNFe_nfe = '{0}'", If(chave, "").Replace("'", "''")))

            Return notasFiscaisEntrada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se já existe notfisc_proc ou notfisc_cx para o titulo informado 
    ''' para evitar a duplicidade da chave nessas tabelas.
    ''' </summary>
    ''' <param name="tipo">
    '''  0 - Notfisc_Proc
    '''  1 - Notfisc_Cx
    '''  2 - Processo Parcela
    ''' </param>
    Public Function ExisteNotaFiscalNoProcessoCxObra(ByVal tipo As Byte, ByVal empresa As Int64, _
                                       Optional ByVal obra As String = "", _
                                       Optional ByVal numProcesso As Int32 = Nothing, _
                                       Optional ByVal NumParcela As Int32 = Nothing, _
                                       Optional ByVal NumCaixaObr As Int32 = Nothing) As Boolean


        Dim strQuery As String = String.Empty
        Dim _NotasFiscaisEnt As New NotasFiscaisEnt
        Dim _dbRecordset As New UAUADODB.Recordset

        Try

            ' Omitted optional Int32 arguments arrive as 0, so a call without numProcesso or
            ' NumParcela compares those columns against 0.
            Select Case tipo

                ' Tipo 0 and 2 run the same Notfisc_Proc query, which includes the parcel. For
                ' example, empresa 1, obra OB'1, process 10 and parcel 2 give "Obra_Proc = 'OB''1'
                ' AND Num_Proc = 10 AND NumParc_Proc = 2".
                Case 0, 2 ' Notfisc_Proc - se ja existe nota fiscal para o processo

                    strQuery = "SELECT Num_nfe FROM NotasFiscaisEnt " & _
                               " INNER JOIN Notfisc_Proc " & _
                               " ON NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc " & _
                               " AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc" & _
                               " WHERE Empresa_proc = " & empresa & _
                               " AND Obra_Proc = '" & If(obra, "").Replace("'", "''") & "'" & _
                               " AND Num_Proc = " & numProcesso & _
                               " AND NumParc_Proc = " & NumParcela

                ' The CaixaObra check filters only by company, work and process; NumParcela and
                ' NumCaixaObr play no part in it.
                Case 1

                    'Notfisc_cx - Se ja existe nota fiscal para o processo 
                    strQuery = "SELECT NumNfe_cx FROM NotasFiscaisEnt " & _
                               " INNER JOIN CaixaObra " & _
                               " ON NotasFiscaisEnt.Empresa_nfe = CaixaObra.Empresa_Cx" & _
                               " AND NotasFiscaisEnt.Num_nfe = CaixaObra.NumNfe_Cx" & _
                               " WHERE Empresa_cx = " & empresa & _
                               " And CodObr_Cx =  '" & If(obra, "").Replace("'", "''") & "'" & _
                               " And NumProc_Cx = " & numProcesso

            End Select

            ' EOF on the returned recordset means no matching row, so the method reports False. A
            ' single matching row is enough for True.
            If _NotasFiscaisEnt.ExecuteSql(strQuery.ToString, Nothing, CommandTypeEnum.adCmdText).EOF Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the 44-character key entries of the given company that belong to a supplier other
    ''' than the one passed in. A non-empty recordset therefore means the key is already used by
    ''' someone else.
    ''' </summary>
    Public Function ConsultarNotaFiscalPelaChave(empresa As Integer, chaveNFe As String, fornecedor As Integer) As Recordset

        Dim sqlCommand As New StringBuilder
        Dim _NotasFiscaisEnt As New NotasFiscaisEnt

        Try

            sqlCommand.AppendLine(" SELECT * ")
            sqlCommand.AppendLine(" FROM ( ")
            sqlCommand.AppendLine("     SELECT ChaveNFe_nfe, Empresa_nfe, Num_nfe, Obra_Proc, Num_Proc, CodPes_nfe ")
            sqlCommand.AppendLine("     FROM NotasFiscaisEnt ")
            sqlCommand.AppendLine("     INNER JOIN Notfisc_Proc ")
            sqlCommand.AppendLine("        ON Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
            sqlCommand.AppendLine("       AND Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
            ' Only full 44-character keys are compared. Shorter or padded values stored in either
            ' source never match.
            sqlCommand.AppendLine("     WHERE LEN(ChaveNFe_nfe) = 44 ")
            sqlCommand.AppendLine("     UNION ALL ")
            ' Keys typed on process parameters (DadosProcParam) have no note number, so 0 stands
            ' in the Num_nfe position to keep both UNION ALL branches column-compatible.
            sqlCommand.AppendLine("     SELECT ChaveNFe_ProcPar, Empresa_ProcPar, 0, Obra_ProcPar, NumProc_ProcPar, CodForn_Proc ")
            sqlCommand.AppendLine("     FROM DadosProcParam ")
            sqlCommand.AppendLine("     INNER JOIN ")
            sqlCommand.AppendLine("        ( ")
            sqlCommand.AppendLine("            SELECT Empresa_proc, Obra_Proc, Num_Proc, CodForn_Proc ")
            sqlCommand.AppendLine("            FROM Dados_Proc ")
            ' UNION rather than UNION ALL collapses a process present in both Dados_Proc and
            ' ContasPagas into one row. Without it, each parameter key would be listed twice.
            sqlCommand.AppendLine("            UNION ")
            sqlCommand.AppendLine("            SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, CodForn_Pag ")
            sqlCommand.AppendLine("            FROM ContasPagas ")
            sqlCommand.AppendLine("        ) AS Processos ")
            sqlCommand.AppendLine("       ON DadosProcParam.Empresa_ProcPar = Processos.Empresa_proc ")
            sqlCommand.AppendLine("       AND DadosProcParam.Obra_ProcPar = Processos.Obra_Proc ")
            sqlCommand.AppendLine("       AND DadosProcParam.NumProc_ProcPar = Processos.Num_Proc ")
            sqlCommand.AppendLine("     WHERE LEN(ChaveNFe_ProcPar) = 44 ")
            sqlCommand.AppendLine(" ) AS Notas ")
            sqlCommand.AppendLine(String.Format(" WHERE Notas.Empresa_nfe = {0}", empresa))
            sqlCommand.AppendLine(String.Format(" AND Notas.ChaveNFe_nfe = '{0}' ", If(chaveNFe, "").Replace("'", "''")))
            ' Excluding the caller's own supplier leaves only conflicting uses of the key.
            sqlCommand.AppendLine(String.Format(" AND Notas.CodPes_nfe <> {0} ", fornecedor))

            Return _NotasFiscaisEnt.LoadSqlRecordset(sqlCommand.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GravarNotaFiscalAPI(DTONotaFiscalEntrada As DTONotaFiscalEntrada, usuarioLogado As String, empresa As Integer, obra As String, numeroProcesso As Integer, numeroParcela As Integer?,
                                        nomeArquivo As String, caminhoOrigemArquivoLocal As String, caminhoDestinoArquivo As String,
                                        arqNotaFiscal As String, copiarArquivo As Boolean, vincularNotaDescontos As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim tm As TransactionMgr = Nothing
        Dim gpp As New GerProcessoPagamento
        Dim gerAnexo As New GerAnexo
        Dim mensagemRetorno As String = String.Empty
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim bllParcProc As New Parc_Proc
        Dim idTransacaoArquivoVinculado As String = ""
        Dim gerAnexoArquivoVinc As New GerAnexo

        Try
            ' The manager bound to the current thread is used. Every exit below either commits it
            ' or rolls it back, including the exception path.
            tm = TransactionMgr.ThreadTransactionMgr
            tm.BeginTransaction()

            'GRAVAR NA TABELA NotasFiscaisEnt
            resultado = GravarDados(DTONotaFiscalEntrada, True, True, usuarioLogado)

            If resultado.Sucesso Then
                'VINCULAR NOTA FISCAL AO PROCESSO E TODOS OS DESCONTOS VINCULADOS A ELE
                VincularNotaFiscalAoPocesso(empresa, obra, numeroProcesso, numeroParcela,
                                            vincularNotaDescontos, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataEmis_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe,
                                            DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe)

                ' The comment key is upper-cased text. For example, note 123 gives
                ' "NOTASFISCAISENT 123".
                Dim idTransacao = String.Format("NotasFiscaisEnt {0}", DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe).ToUpper()

                gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, idTransacao, "Nota fiscal de entrada gerada pela API /ProcessoPagamento/GerarNotaFiscal.",
                                           Now, usuarioLogado.ToUpper(), empresa, , CInt(GerAnexo.TipoSelecaoComentario.Usuario))
                gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, idTransacao, empresa, True) 'indica que VÁ TRABALHAR COM TODOS AS EMPRESAS DISPONÍVEIS DO USUÁRIO

                ' The file is placed only when both a file name and a source folder are given. A
                ' Nothing destination is passed on as an empty relative folder.
                If Not String.IsNullOrEmpty(nomeArquivo) And Not String.IsNullOrEmpty(caminhoOrigemArquivoLocal) Then
                    CopiarMoverArquivo(nomeArquivo, caminhoOrigemArquivoLocal, If(caminhoDestinoArquivo, ""), copiarArquivo)

                    ' The link key uses the process number and work code as given. For example,
                    ' process 10 of work OB1 gives "PROCESSO 10-OB1".
                    idTransacaoArquivoVinculado = String.Format("PROCESSO {0}-{1}", numeroProcesso, obra)
                    ' The recorded path is the destination folder plus the file name. It does not
                    ' include the configured base folder that CopiarMoverArquivo prepends.
                    Dim caminhoComNomeArquivo = String.Concat(caminhoDestinoArquivo, "\", nomeArquivo)

                    mensagemRetorno = gerAnexoArquivoVinc.GravarCaminhoArqVinculado(idTransacaoArquivoVinculado, caminhoComNomeArquivo, usuarioLogado.ToUpper(), empresa, , 1, , , )

                    ' GravarCaminhoArqVinculado signals failure with a non-empty message. That
                    ' message is returned to the caller after the whole transaction, including the
                    ' saved note, is rolled back.
                    If Not String.IsNullOrEmpty(mensagemRetorno) Then
                        tm.RollbackTransaction()
                        resultado.Mensagem = mensagemRetorno
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If

                If Not String.IsNullOrEmpty(arqNotaFiscal) And Not String.IsNullOrEmpty(nomeArquivo) Then 'tratamento antigo usado para anexar nota fiscal em base64
                    ' Text that is not valid Base64 makes FromBase64String throw, which reaches
                    ' the Catch and rolls the transaction back. This branch can run in addition to
                    ' the file copy above when all four values are present.
                    Dim arqBytes = Convert.FromBase64String(arqNotaFiscal)
                    mensagemRetorno = gpp.VincularArquivosAoProcesso(arqBytes, nomeArquivo, numeroProcesso, usuarioLogado.ToUpper(), empresa, obra, If(caminhoOrigemArquivoLocal, ""), If(caminhoDestinoArquivo, ""))

                    If Not String.IsNullOrEmpty(mensagemRetorno) Then
                        tm.RollbackTransaction()
                        resultado.Mensagem = mensagemRetorno
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If

                ' The commit happens only after the note, the process link, the comment and any
                ' attachment steps have all finished without a failure message.
                tm.CommitTransaction()
            Else
                tm.RollbackTransaction()
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            tm.RollbackTransaction()
            Throw
        End Try

    End Function

    Private Sub CopiarMoverArquivo(nomeArquivo As String, caminhoOrigem As String, caminhoDestino As String, copiarArquivo As Boolean)
        Dim caixadeDialogo As New WUI.CaixaDeDialogo.CaixaDeDialogo
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU

        Try
            ' The base folder comes from the general setting wcaminhofoto, with an empty default.
            Dim pastaBase = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")
            ' The two parts are joined without inserting a separator, so the destination must
            ' start with one or the base must end with one. For example, C:\Fotos plus \NF gives
            ' C:\Fotos\NF.
            Dim rootPath = pastaBase + caminhoDestino
            ' This rejects a destination that resolves outside the base folder, such as ..\Outro,
            ' and a file name that resolves outside the destination, such as ..\x.pdf, before any
            ' file is touched.
            If Not CaminhoDentroDaPasta(pastaBase, rootPath) OrElse Not CaminhoDentroDaPasta(rootPath, Path.Combine(rootPath, nomeArquivo)) Then
                Throw New ArgumentException("Caminho de destino do arquivo inválido.")
            End If
            If copiarArquivo = True Then
                ' The third argument True lets the copy overwrite a file of the same name already
                ' in the destination.
                File.Copy(Path.Combine(caminhoOrigem, nomeArquivo), Path.Combine(rootPath, nomeArquivo), True)
            Else
                caixadeDialogo.MoverArquivo(caminhoOrigem, nomeArquivo, rootPath)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both paths are resolved to absolute form, with an empty value resolving to the current
    ''' directory, and trailing separators are trimmed. The check passes when the paths are equal or
    ''' the path starts with the folder plus a separator, ignoring case. The added separator keeps
    ''' C:\Fotos2 from counting as inside C:\Fotos.
    ''' </summary>
    Private Shared Function CaminhoDentroDaPasta(pasta As String, caminho As String) As Boolean
        Dim pastaCompleta = Path.GetFullPath(If(String.IsNullOrEmpty(pasta), ".", pasta)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim caminhoCompleto = Path.GetFullPath(If(String.IsNullOrEmpty(caminho), ".", caminho)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Return String.Equals(caminhoCompleto, pastaCompleta, StringComparison.OrdinalIgnoreCase) OrElse
               caminhoCompleto.StartsWith(pastaCompleta & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function


    Public Function VincularNotaFiscalAoPocesso(empresa As Integer, obra As String, numeroProcesso As Integer, numeroParcela As Integer?,
                                                vincularNotaDescontos As Boolean, dataEmissao As DateTime, dataSaida As DateTime,
                                                numNota As String, numNotaAux As String, valorNota As Double) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gpp As New GerProcessoPagamento
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim bllParcProc As New Parc_Proc


        Try

            Dim dataProcesso As DateTime

            ' With wdataproclancfiscal at 0, which is also the default when unset, the process is
            ' dated by the emission date. Any other value uses the exit/entry date.
            If gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = "0" Then
                dataProcesso = dataEmissao
            Else
                dataProcesso = dataSaida
            End If

            gpp.VincularNotaFiscalEntradaAoProcesso(empresa, obra, numeroProcesso, numeroParcela, numNota, numNotaAux, valorNota, dataProcesso)

            ' Discounts are linked only when no parcel is given, or when the process has at most
            ' one parcel. With two or more parcels, the flag is forced off.
            If Not IsNothing(numeroParcela) Then
                If gpp.ConsultarParcelasPorProcesso(empresa, obra, numeroProcesso, False).RowCount > 1 Then 'se for processo com mais de uma parcela não pode usar a opção "vincularNotaDescontos"
                    vincularNotaDescontos = False
                End If
            End If

            ' All linked discount processes receive the same note number, value and process date
            ' as the main process.
            If vincularNotaDescontos Then
                VincularNotaFiscalTodosProcessoDescontoVinculado(empresa, obra, numeroProcesso, numNota, numNotaAux, valorNota, dataProcesso)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarNotasEntrada(ByVal CodigoEmpresa As Int16?, ByVal CodigoFornecedor As String, ByVal CnpjFornecedor As String, ByVal CodigoObra As String,
                                          ByVal DataInicial As DateTime?, ByVal DataFinal As DateTime?, ByVal TipoPeriodo As Int16,
                                          ByVal NumeroNotaFiscal As Int32?, ByVal NumeroNotaFiscalEletronica As String) As NotasFiscaisEnt
        ' Every filter is optional. With all arguments empty, every note that joins to Pessoas is
        ' returned, together with the supplier's Cpf_pes.
        Dim notasFiscaisEntrada As New NotasFiscaisEnt
        Dim pessoa As New Pessoas

        notasFiscaisEntrada.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
        notasFiscaisEntrada.Joins("Pessoas").CodPes_nfe.JoinColumn = "Cod_pes"
        notasFiscaisEntrada.Query.Joins("Pessoas").AddResultColumnFromJoinedTable("Cpf_pes")

        If CodigoEmpresa.HasValue Then
            notasFiscaisEntrada.Where.Empresa_nfe.Value = CodigoEmpresa
        End If

        If NumeroNotaFiscal.HasValue Then
            notasFiscaisEntrada.Where.Num_nfe.Value = NumeroNotaFiscal
        End If

        If Not String.IsNullOrEmpty(NumeroNotaFiscalEletronica) Then
            notasFiscaisEntrada.Where.NumNfAux_nfe.Value = NumeroNotaFiscalEletronica
        End If

        If Not String.IsNullOrEmpty(CodigoFornecedor) Then
            notasFiscaisEntrada.Where.CodPes_nfe.Value = CodigoFornecedor
        End If

        ' The CNPJ filter is built on a separate Pessoas object and added as a Where parameter of
        ' the note query, so it applies to the joined Pessoas row.
        If Not String.IsNullOrEmpty(CnpjFornecedor) Then
            pessoa.Where.Cpf_pes.Value = CnpjFornecedor
            notasFiscaisEntrada.Query.AddWhereParemeter(pessoa.Where.Cpf_pes)
        End If

        If Not String.IsNullOrEmpty(CodigoObra) Then
            notasFiscaisEntrada.Where.Obra_nfe.Value = CodigoObra
        End If

        ' Only DataInicial switches the period filter on. TipoPeriodo 2 filters by emission date,
        ' and any other value filters by the exit/entry date. DataFinal is passed as given.
        If DataInicial.HasValue Then
            If TipoPeriodo = 2 Then
                notasFiscaisEntrada.Where.DataEmis_nfe.Operator = WhereParameter.Operand.Between
                notasFiscaisEntrada.Where.DataEmis_nfe.SetBetweenBeginValue(DataInicial)
                notasFiscaisEntrada.Where.DataEmis_nfe.SetBetweenEndValue(DataFinal)
            Else
                notasFiscaisEntrada.Where.DataSaiEnt_nfe.Operator = WhereParameter.Operand.Between
                notasFiscaisEntrada.Where.DataSaiEnt_nfe.SetBetweenBeginValue(DataInicial)
                notasFiscaisEntrada.Where.DataSaiEnt_nfe.SetBetweenEndValue(DataFinal)
            End If
        End If

        notasFiscaisEntrada.Query.Load("AND")

        Return notasFiscaisEntrada
    End Function

    ''' <summary>
    ''' The second argument filters NumNfe_Proc, so callers must pass a note number even though the
    ''' parameter is called NumeroProcesso.
    ''' </summary>
    Public Function ConsultaNotfiscProc(ByVal CodigoEmpresa As Int16, ByVal NumeroProcesso As Int32) As Notfisc_Proc
        Dim notaFiscalProcesso As New Notfisc_Proc

        notaFiscalProcesso.Where.Empresa_proc.Value = CodigoEmpresa
        notaFiscalProcesso.Where.NumNfe_Proc.Value = NumeroProcesso
        notaFiscalProcesso.Query.Load("AND")

        Return notaFiscalProcesso
    End Function

    ''' <summary>
    ''' As in ConsultaNotfiscProc, NumeroProcesso is compared with the note-number column, here
    ''' NumNfe_nfee.
    ''' </summary>
    Public Function ConsultaNotasFiscaisEntEndereco(ByVal CodigoEmpresa As Int16, ByVal NumeroProcesso As Int32) As NotasFiscaisEntEndereco
        Dim notaFiscalEndereco As New NotasFiscaisEntEndereco

        notaFiscalEndereco.Where.Empresa_nfee.Value = CodigoEmpresa
        notaFiscalEndereco.Where.NumNfe_nfee.Value = NumeroProcesso
        notaFiscalEndereco.Query.Load("AND")

        Return notaFiscalEndereco
    End Function

    ''' <summary>
    ''' The lookup is keyed by company and the note number held in NumNfe_nfets.
    ''' </summary>
    Public Function ConsultaNotaFiscalEntTotalServico(ByVal CodigoEmpresa As Int16, ByVal NumeroProcesso As Int32) As NotaFiscalEntTotalServico
        Dim totalServico As New NotaFiscalEntTotalServico

        totalServico.Where.Empresa_nfets.Value = CodigoEmpresa
        totalServico.Where.NumNfe_nfets.Value = NumeroProcesso
        totalServico.Query.Load("AND")

        Return totalServico
    End Function

    ''' <summary>
    ''' The lookup is keyed by company and the note number held in NumNfe_nfetp.
    ''' </summary>
    Public Function ConsultaNotaFiscalEntTotalProduto(ByVal CodigoEmpresa As Int16, ByVal NumeroProcesso As Int32) As NotaFiscalEntTotalProduto
        Dim totalProduto As New NotaFiscalEntTotalProduto

        totalProduto.Where.Empresa_nfetp.Value = CodigoEmpresa
        totalProduto.Where.NumNfe_nfetp.Value = NumeroProcesso
        totalProduto.Query.Load("AND")

        Return totalProduto
    End Function

    ''' <summary>
    ''' Returns every item row of the note identified by company and the number held in Num_infe.
    ''' </summary>
    Public Function ConsultaItensNotaFiscalEnt(ByVal CodigoEmpresa As Int16, ByVal NumeroProcesso As Int32) As ItensNotaFiscalEnt
        Dim itensNotaFiscal As New ItensNotaFiscalEnt

        itensNotaFiscal.Where.EmpresaNfe_infe.Value = CodigoEmpresa
        itensNotaFiscal.Where.Num_infe.Value = NumeroProcesso
        itensNotaFiscal.Query.Load("AND")

        Return itensNotaFiscal
    End Function

End Class
