' Implements two attachment repositories on top of a GerAnexo manager, one manager per repository
' instance. The query methods turn the manager's result sets into Info arrays and return an empty
' array, never Nothing, when there are no rows. Linking and unlinking a file both run in the
' thread's transaction, where the manager write and a history row are committed together. The
' history action is 0 for a link and 1 for a removal. Any exception rolls the transaction back and
' is rethrown.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.GestaoArmazenamentos.Repositorios
Imports Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos

Namespace ProxyComponentes.GestaoArmazenamento

    Friend Class ArquivoVinculadoRepository
        Implements IArquivoVinculadoRepository

        Private gerenciadora As New GerAnexo

        Public Function ConsultarArquivosPorChave(identificador_arq As String, Optional empresa_arq As Integer = 0) As ArquivoVinculadoInfo() Implements IArquivoVinculadoRepository.ConsultarArquivosPorChave
            ' An empresa_arq of 0 is replaced by an empty string before the lookup; for example, 0
            ' becomes "" while 5 is passed as 5.
            Dim anexos As ArquivoVinculado = gerenciadora.ConsultarArquivoPorIdentificador(identificador_arq, IIf(empresa_arq = 0, "", empresa_arq))
            If anexos.RowCount > 0 Then
                Return anexos.GetToList(Of ArquivoVinculadoInfo)().ToArray()
            Else
                ' A bound of -1 creates a zero-length array, so callers can loop over the result
                ' without checking for Nothing.
                Return New ArquivoVinculadoInfo(-1) {}
            End If
        End Function

        Public Function ConsultarArquivosPorCaminho(caminho_arq As String, empresa_arq As Integer) As ArquivoVinculadoInfo() Implements IArquivoVinculadoRepository.ConsultarArquivosPorCaminho
            ' Note that the manager takes the company first and the path second, the reverse of
            ' this method's parameters.
            Dim anexos As ArquivoVinculado = gerenciadora.ConsultaArquivoPorCaminho(empresa_arq, caminho_arq)
            If anexos.RowCount > 0 Then
                Return anexos.GetToList(Of ArquivoVinculadoInfo)().ToArray()
            Else
                Return New ArquivoVinculadoInfo(-1) {}
            End If
        End Function

        Public Function GravarVinculoArquivo(arquivo As IDTOArquivoVinculado) As Boolean Implements IArquivoVinculadoRepository.GravarVinculoArquivo

            Dim arq As New ArquivoVinculadoInfo

            Dim trancoes = DAL.TransactionMgr.ThreadTransactionMgr()
            Try
                trancoes.BeginTransaction()

                ' The number is set to -1 before the save, and the value left in arq afterwards is
                ' copied to the caller's DTO.
                arq.Num_arq = -1

                ' A missing parent number becomes an empty string; otherwise the number is passed
                ' in its text form.
                Dim NumArcPai_arq As String = IIf(Not arquivo.NumArc_arq.HasValue OrElse IsDBNull(arquivo.NumArc_arq), String.Empty, arquivo.NumArc_arq.GetValueOrDefault())

                ' The registration date is sent as text using ToString, so its format follows the
                ' current culture.
                Dim retorno = gerenciadora.GravarCaminhoArqVinculado(arquivo.Identificador_arq,
                                                               arquivo.Caminho_arq,
                                                               arquivo.UsrCad_arq,
                                                               arquivo.Empresa_arq.GetValueOrDefault(),
                                                               arquivo.DataCad_arq.ToString(),
                                                               arquivo.Origem_arq, False, NumArcPai_arq, arquivo.Compactado_arq, arq)

                arquivo.Num_arq = arq.Num_arq


                ' Action 0 marks a link in the history, and the date is cut down to the day.
                Dim historicoArquivoErrAuto As New HistoricoArquivoVinculadoInfo
                historicoArquivoErrAuto.Acao_harq = 0
                historicoArquivoErrAuto.Caminho_harq = arquivo.CaminhoCompleto
                historicoArquivoErrAuto.DataCad_harq = Date.Now.Date

                ' When there is no company, the column is set to null explicitly instead of taking
                ' a default value.
                If Not arquivo.Empresa_arq.HasValue Then
                    historicoArquivoErrAuto.SetColumnNull(historicoArquivoErrAuto.ColumnNames.Empresa_harq)
                Else
                    historicoArquivoErrAuto.Empresa_harq = arquivo.Empresa_arq.GetValueOrDefault
                End If

                historicoArquivoErrAuto.Identificador_harq = arquivo.Identificador_arq
                historicoArquivoErrAuto.Origem_harq = arquivo.Origem_arq
                historicoArquivoErrAuto.UsrCad_harq = arquivo.UsrCad_arq
                gerenciadora.GravarHistoricoArquivoVinculado(historicoArquivoErrAuto)

                ' The commit happens only after both the link and its history row are written.
                trancoes.CommitTransaction()

                ' An empty reply counts as success, and so does a reply containing the "já esta
                ' vinculado ao registro!" text after the first character, meaning a duplicate link
                ' returns True. Any other message returns False even though the transaction has
                ' already been committed.
                Return String.IsNullOrEmpty(retorno) OrElse retorno.IndexOf("já esta vinculado ao registro!") > 0
            Catch ex As Exception
                ' The rollback runs before Throw, and Throw rethrows with the original stack
                ' trace.
                trancoes.RollbackTransaction()
                Throw
            End Try

        End Function

        Public Function ExcluirVinculo(arquivo As IDTOArquivoVinculado) As Boolean Implements IArquivoVinculadoRepository.ExcluirVinculo
            Dim trancoes = DAL.TransactionMgr.ThreadTransactionMgr()
            Try
                trancoes.BeginTransaction()

                ' This stays an empty string when the DTO has no company, and that empty value is
                ' what the lookup and the field update receive.
                Dim empresa_arq = String.Empty

                Dim historicoArquivoErrAuto As New HistoricoArquivoVinculadoInfo
                ' Action 1 marks a removal in the history.
                historicoArquivoErrAuto.Acao_harq = 1

                historicoArquivoErrAuto.Caminho_harq = arquivo.CaminhoCompleto
                historicoArquivoErrAuto.DataCad_harq = Date.Now.Date

                If Not arquivo.Empresa_arq.HasValue Then
                    historicoArquivoErrAuto.SetColumnNull(historicoArquivoErrAuto.ColumnNames.Empresa_harq)
                Else
                    empresa_arq = arquivo.Empresa_arq.GetValueOrDefault
                    historicoArquivoErrAuto.Empresa_harq = arquivo.Empresa_arq.GetValueOrDefault
                End If

                historicoArquivoErrAuto.Identificador_harq = arquivo.Identificador_arq
                historicoArquivoErrAuto.Origem_harq = arquivo.Origem_arq
                historicoArquivoErrAuto.UsrCad_harq = arquivo.UsrCad_arq

                Dim anexoLocacao = gerenciadora.ConsultarArquivoPorIdentificador(arquivo.Identificador_arq, empresa_arq)
                ' The record's attachment field is cleared only when the identifier has fewer than
                ' two files, counting the one being removed. For example, with one file it is
                ' cleared, and with three files it stays because others remain. A result of
                ' Nothing is treated like no rows.
                If anexoLocacao Is Nothing OrElse anexoLocacao.RowCount < 2 Then
                    gerenciadora.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(
                        GerAnexo.TipoAnexo.Arquivos, arquivo.Identificador_arq,
                    empresa_arq, GerAnexo.TipoAtualizacaoAnexo.Remove, True)
                End If

                ' The deletion must come after the count above, because the count has to include
                ' the file being removed.
                gerenciadora.ExcluirAnexo(arquivo.Num_arq)

                gerenciadora.GravarHistoricoArquivoVinculado(historicoArquivoErrAuto)

                trancoes.CommitTransaction()
                ' On success this always returns True, and failures arrive as exceptions.
                Return True
            Catch ex As Exception
                trancoes.RollbackTransaction()
                Throw
            End Try
        End Function
    End Class

    Friend Class AnexoChaveVinculoRepository
        Implements IAnexoChaveVinculoRepository

        Private gerenciadora As New GerAnexo

        Public Function ConsultarAnexoChaveVinculo(constante As String) As AnexoChaveVinculoInfo() Implements IAnexoChaveVinculoRepository.ConsultarAnexoChaveVinculo
            ' An empty string is always passed as the second filter argument.
            Dim anexos As AnexoChaveVinculo = gerenciadora.ConsultarAnexoChaveVinculo(constante, "")
            If anexos.RowCount > 0 Then
                Return anexos.GetToList(Of AnexoChaveVinculoInfo)().ToArray()
            Else
                Return New AnexoChaveVinculoInfo(-1) {}
            End If
        End Function
    End Class

End Namespace
