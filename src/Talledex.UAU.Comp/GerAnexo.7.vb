' Manages attachments: comments, files, linked occurrences and their workflow records, plus the
' history of file paths and the configuration switches for attachments. Occurrence deletion goes
' from ExcluirOcorrenciaVinculada to ExcluirVinculoWorkflow and then ExcluirPendencia, and each
' level reads the rows it needs before it deletes them. MigrarAnexos copies comment and file rows
' from one key to another and asks AtualizarVinculos to refresh counts after each copied row. Most
' queries are built as SQL text, with single quotes doubled, and run through the data-access
' entities; caught exceptions are rethrown to the caller.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.GestaoArmazenamentos.Interfaces
Imports Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
Imports System.IO
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Reflection
Imports System.Text
Imports System.Collections.Generic

Partial Public Class GerAnexo
    Implements IDisposable

    ''' <summary>
    ''' Each value except the aliases is a distinct power of two, so the values can be combined as
    ''' bit flags; Pedido and eObSuprimentos both equal Comentario (1), so they cannot be told apart
    ''' from it.
    ''' </summary>
    Public Enum TipoAnexo

        Comentario = 1
        Pendencia = 2
        Arquivos = 4
        Questionario = 8
        Ocorrencia = 16
        Art = 32
        Pedido = Comentario
        eObSuprimentos = Comentario
    End Enum

    Public Enum TipoValor
        ConstNormal = 1
        ConstNumero = 2
        ValorChave = 3
        ValorEmpresa = 4
        ConstChaveSemEmpresa = 5
    End Enum

    ''' <summary>
    ''' Vinculo is an alias with the value of Grupo (1), so a stored 1 reads back as whichever name
    ''' the caller compares against.
    ''' </summary>
    Public Enum TipoSelecaoComentario
        Usuario = 0
        Grupo = 1
        Nenhum = 2
        Somente_Este_Item = 3
        Sistema = 4
        SelecionadoUsuario = 5
        Manual = 6
        PorLicenca = 7
        Automatico = 8
        SeparadorPonto = 9
        Todos = 10
        Vinculo = Grupo
    End Enum


    ''' <summary>
    ''' Only three distinct values exist: Publica (0), Privada (1) and Interna (2); Pessoal equals
    ''' Publica and every other alias equals Interna, so, for example, Obra = Tarefa is True because
    ''' both are 2.
    ''' </summary>
    Public Enum TipoComentario
        Publica = 0
        Privada = 1
        Interna = 2
        Exibe_Html = Interna
        AlertaAprovacao = Interna
        Tarefa = Interna
        Venda = Interna
        CampanhaDesconto = Interna
        Evento = Interna
        Observacao_Sistema = Interna
        MGS_ANX_COMENTARIO_PARCELA_REMESSA = Interna
        Obra = Interna
        Manutencao = Interna
        TituloProcesso = Interna
        Automatico = Interna
        Comentario = Interna
        Pessoal = Publica
        Procesamento = Interna
        Vinculado = Interna
        ALT_VENC_PARC = Interna
        GeraAnexoEntregas = Interna
        ePedido = Interna
        Alterado = Interna
        Contrato = Interna
        Processo = Interna
        Texto = Interna
    End Enum

    Public Enum TipoAtualizacaoAnexo
        Adiciona = 0
        Remove = 1
    End Enum

    ''' <summary>
    ''' GeraçãoBoleto shares the value 3 with BloqueiaCobraBoleto, so a check for either name
    ''' matches the same restriction.
    ''' </summary>
    Public Enum EnumOcorrenciaRestricao

        ''' <summary>
        ''' Bloqueio na locação/venda do objeto.
        ''' </summary>
        BloqueiaLocacaoVendaObjeto = 1
        ''' <summary>
        ''' Bloqueio na emissão de recibos.
        ''' </summary>
        BloqueiaEmissaoDeRecibos = 2
        ''' <summary>
        ''' Bloqueio na emissão de boletos da CobraBoleto.
        ''' </summary>
        BloqueiaCobraBoleto = 3
        ''' <summary>
        ''' Bloqueio no recebimento de parcelas.
        ''' </summary>
        BloqueiaRecebimentoDeParcela = 4
        ''' <summary>
        ''' Bloqueio na emissão de contrato de locação.
        ''' </summary>
        BloqueiaEmissaoDeContrato = 5
        ''' <summary>
        ''' Bloqueio no menu de gerenciamento de inadimplência.
        ''' </summary>
        BloqueiaRecuperacaoDeInadimplencia = 6

        BloqueiaEmissaoDeCartaCobranca = 7

        BloqueiaEnvioSPC = 8

        BloqueiaEmissaoPagamento = 9

        BloqueiaCadastroDistratoVenda = 10

        BloqueiaCessaoDireitoVenda = 11

        BloqueiaRenegociacaoVenda = 12

        BloqueiaVendaPessoa = 13

        BloqueiaPagamentoComissao = 14

        GeraçãoBoleto = BloqueiaCobraBoleto

    End Enum

    Public Enum EnumStatusOcorrenciaVinculo
        Aberta = 0
        Concluida = 1
        Ambos = 2
    End Enum

    ''' <summary>
    ''' Holds a file's content as raw bytes; EstruturaAnexoBase64 below holds the same kind of data
    ''' as a Base64 string and adds an Extension field.
    ''' </summary>
    Public Structure EstruturaAnexo
        Public Property ConteudoArquivo As Byte()
        Public Property NomeArquivo As String
        Public Property CaminhoArquivo As String
        Public Property Identificador As String
        Public Property Origem As Integer
        Public Property NomeBucker As String

    End Structure
    Public Structure EstruturaAnexoBase64
        Public Property ConteudoArquivo As String
        Public Property NomeArquivo As String
        Public Property CaminhoArquivo As String
        Public Property Extension As String
        Public Property Identificador As String
    End Structure

    ''' <summary>
    ''' Reads every OcorrenciaVinculo row whose NumDoc_ocv matches numDoc before deleting them all,
    ''' so the loop still has the rows' data after the delete has run.
    ''' </summary>
    Public Sub ExcluirOcorrenciaVinculada(numDoc As String, usuario As String, empresa As Short)

        Dim reg As UAUADODB.Recordset
        Dim sql As String
        Dim auxDescrEv As String
        Dim vinculoOcorrencia As GerAnexo
        auxDescrEv = ""

        Dim infoOcorrenciaVinculo As New OcorrenciaVinculo
        ' The subquery adds the occurrence description as column descr_oco, which the loop reads
        ' to build the event text.
        sql = "SELECT OcorrenciaVinculo.*, " &
                    "(SELECT oco.descr_oco " &
                     "FROM Ocorrencia oco " &
                     "WHERE oco.Num_oco = OcorrenciaVinculo.NumOco_ocv) descr_oco " &
              "FROM OcorrenciaVinculo " &
              "WHERE NumDoc_ocv LIKE '" & Replace(numDoc, "'", "''") & "'"
        Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
        Dim objRec As New UAUADODB.Recordset
        objRec = objSql.LoadSqlRecordset(sql)
        ' This delete must come after LoadSqlRecordset, because the rows are needed to clean up
        ' attendances and workflows below.
        sql = "DELETE FROM OcorrenciaVinculo WHERE NumDoc_ocv LIKE '" & Replace(numDoc, "'", "''") & "'"
        objSql.ExecuteSql(sql)

        Do Until objRec.EOF
            Dim objAtd As New UAUADODB.Recordset
            ' auxDescrEv is not reset inside the loop, so the event for the second row carries the
            ' text of both the first and the second row.
            auxDescrEv = auxDescrEv & "Número da ocorrência: " & objRec("Num_ocv").Value & vbCrLf &
                                      "Número do documento: " & objRec("NumDoc_ocv").Value & vbCrLf &
                                      "Observação: " & objRec("Obs_ocv").Value & vbCrLf &
                                      "Usuário cadastro ocorrência: " & objRec("Num_ocv").Value & vbCrLf &
                                      "Status ocorrência: " & objRec("Status_ocv").Value & vbCrLf &
                                      "Ocorrência: " & objRec("Descr_oco").Value & vbCrLf

            sql = "SELECT * FROM Atendimento WHERE NumVtwf_atd = " & objRec("NumVtwf_ocv").Value
            objAtd = objSql.LoadSqlRecordset(sql)
            ' Only the first Atendimento row found for the workflow has its attachments removed.
            If objAtd.EOF = False Then
                ExcluirAnexosRetornaSQL("ATENDIMENTO " & objAtd("Num_atd").Value, 900)
            End If

            ExcluirVinculoWorkflow(objRec("NumVtwf_ocv").Value)

            ' An event is recorded only for documents whose key starts with "VENDA"; other keys
            ' lose their links without any event.
            If Mid(numDoc, 1, 5) = "VENDA" Then
                GravaEventos("Exclusão de ocorrência: " & numDoc, "Ocorrência", "Exclusão", "ExcluirOcorrenciaVinc", usuario, auxDescrEv)
            End If
            objRec.MoveNext()
        Loop
        ' Called once after the loop, even when no rows matched, so the occurrence count for
        ' numDoc is refreshed in every case.
        AtualizarVinculos(GerAnexo.TipoAnexo.Ocorrencia, numDoc, empresa, True)

    End Sub


    ''' <summary>
    ''' A value of zero or less means there is no workflow link, so nothing is read or deleted.
    ''' </summary>
    Public Sub ExcluirVinculoWorkflow(vincWorkflow As Long)

        If vincWorkflow <= 0 Then Exit Sub

        Dim objRecPassoPend As New UAUADODB.Recordset
        ' Loads the pending items of the workflow steps, joined on the three key columns of
        ' pendencia, before anything is deleted, because the delete batch below removes the step
        ' rows that link to them.
        Dim sql As String = "SELECT quemrpen_pwfp, qdolpen_pwfp, numpen_pwfp, NumDoc_pen, Empresa_pen "
        sql = sql & "FROM passoWorkFlowPend"
        sql = sql & " INNER JOIN pendencia"
        sql = sql & " ON quemrpen_pwfp = quemr_pen"
        sql = sql & " AND qdolpen_pwfp = qdol_pen"
        sql = sql & " AND numpen_pwfp = num_pen"
        sql = sql & " WHERE numvtwf_pwfp = " & vincWorkflow

        Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
        Dim objRec As New UAUADODB.Recordset
        objRec = objSql.LoadSqlRecordset(sql)

        ' Builds one semicolon-separated batch that runs only at the end; the pending items are
        ' deleted one by one inside the loop, before the batch runs.
        sql = "DELETE FROM PassoWorkFlowSeqPend WHERE NumVtwf_pwsp = " & vincWorkflow & ";"
        sql = sql & "DELETE FROM Atendimento WHERE NumVtwf_atd = " & vincWorkflow & ";"

        Do Until objRec.EOF
            ' The pending item's date is formatted as dd/MM/yyyy HH:mm:ss and then passed to a
            ' Date parameter, so the conversion back depends on the current culture accepting that
            ' format.
            ExcluirPendencia(objRec("numpen_pwfp").Value, objRec("quemrpen_pwfp").Value, Format(objRec("qdolpen_pwfp").Value, "dd/MM/yyyy HH:mm:ss"))
            objRec.MoveNext()
        Loop

        sql = sql & "DELETE FROM PassoWorkflowPendRespostas WHERE NumVtwf_pwpr = " & vincWorkflow & ";"
        sql = sql & "DELETE FROM PassoWorkFlowPend WHERE NumVtwf_pwfp = " & vincWorkflow & ";"
        ' The VinculoTabelaWorkFlow row is deleted last in the batch, after the tables that refer
        ' to it by NumVtwf.
        sql = sql & "DELETE FROM VinculoTabelaWorkFlow Where Num_vtwf = " & vincWorkflow

        objSql.ExecuteSql(sql)
    End Sub


    ''' <summary>
    ''' Hands the work to GerPendencia, which receives the pending item's number, responsible user
    ''' and posting date as its key.
    ''' </summary>
    Public Sub ExcluirPendencia(numPendencia As Long, responsavelPendencia As String, dataLancamentoPendencia As Date)
        Dim objGerPend As New GerPendencia
        objGerPend.ExcluirPendencia(numPendencia, responsavelPendencia, dataLancamentoPendencia)
    End Sub

    ''' <summary>
    ''' Data_ev and Hora_ev both take the current time; the description is trimmed and passed
    ''' through ValidaDescricao before it is inserted.
    ''' </summary>
    Public Sub GravaEventos(ChaveEv As String, ObjetoEv As String, EventoEv As String, OrigemEv As String, usuarioLogado As String, Optional strDescrEv As String = "")

        Dim objGerEv As New GerEventos
        Dim ObjInf As New EventosInfo

        ObjInf.Chave_ev = ChaveEv
        ObjInf.Objeto_ev = ObjetoEv
        ObjInf.Data_ev = Date.Now
        ObjInf.Hora_ev = Now
        ObjInf.Evento_ev = EventoEv
        ObjInf.Usuario_ev = Trim(usuarioLogado)
        ObjInf.Origem_ev = OrigemEv
        ObjInf.Descricao_ev = ValidaDescricao(Trim(strDescrEv))
        objGerEv.InserirEventos(ObjInf)

    End Sub

    ''' <summary>
    ''' Swaps characters that would break the stored text: both kinds of quote become a backtick,
    ''' and the pipe and Chr(144) become spaces; for example, it's|"ok" becomes it`s `ok`.
    ''' </summary>
    Public Function ValidaDescricao(strDescr As String) As String

        strDescr = Replace(strDescr, "'", "`")
        strDescr = Replace(strDescr, """", "`")
        strDescr = Replace(strDescr, "|", " ")
        strDescr = Replace(strDescr, Chr(144), " ")
        ValidaDescricao = strDescr

    End Function

    ''' <summary>
    ''' Copies the records rather than moving them: the source comments and files stay, and a copy
    ''' is inserted under chaveDestino. When empresaDestino is 0 or less, each copy keeps its source
    ''' company.
    ''' </summary>
    Public Sub MigrarAnexos(chaveOrigem As String, chaveDestino As String, Optional empresaOrigem As Integer = 0, Optional empresaDestino As Integer = 0)
        Dim vinculoComentarios As New Comentario
        Dim vinculoComentariosInfo As New ComentarioInfo

        Dim vinculoArquivos As New ArquivoVinculado
        Dim vinculoArquivosInfo As New ArquivoVinculadoInfo

        Try

            'comentários
            vinculoComentarios = ConsultarComentarioPorNumDoc(chaveOrigem, empresaOrigem, -1)
            ' Each source row is read into an info object, given the new key and inserted;
            ' AtualizarVinculos runs once per copied row, so three comments cause three refreshes.
            Do Until vinculoComentarios.DefaultView.EOF
                vinculoComentariosInfo = vinculoComentarios.GetInfoData
                vinculoComentariosInfo.NumDoc_Com = chaveDestino
                If empresaDestino > 0 Then vinculoComentariosInfo.Empresa_Com = empresaDestino
                vinculoComentarios.Insert(vinculoComentariosInfo)

                'solicita que o informativo atualize suas tabelas com número de anexos
                AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveDestino, empresaDestino, True)
                vinculoComentarios.MoveNext()
            Loop


            'arquivos
            vinculoArquivos = ConsultarArquivoPorIdentificador(chaveOrigem, empresaOrigem)
            Do Until vinculoArquivos.DefaultView.EOF
                vinculoArquivosInfo = vinculoArquivos.GetInfoData
                vinculoArquivosInfo.Identificador_arq = chaveDestino
                If empresaDestino > 0 Then vinculoArquivosInfo.Empresa_arq = empresaDestino

                'remove o número do registro, para que o sql server crie um novo registro 
                '(não usar pk do sistema de origem, para não interferir na tabela existente no destino, com pk com o mesmo número)
                vinculoArquivosInfo.SetColumnNull(vinculoArquivosInfo.ColumnNames.Num_arq)

                ' With Num_arq set to null, the insert gets a new key from the database instead of
                ' repeating the source row's key.
                vinculoArquivos.Insert(vinculoArquivosInfo)

                'solicita que o informativo atualize suas tabelas com número de anexos
                AtualizarVinculos(GerAnexo.TipoAnexo.Arquivos, chaveDestino, empresaDestino, True)
                vinculoArquivos.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Reads the file into bytes with RetornaArquivoEmBytes and encodes them; a file holding the
    ''' bytes "AB" gives "QUI=".
    ''' </summary>
    Public Function ConverterArquivoParaStringBase64(arquivo As String) As String
        Try
            Return Convert.ToBase64String(RetornaArquivoEmBytes(arquivo))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decodes Base64 and reads the bytes as UTF-8, so "QUI=" gives "AB"; input that is not valid
    ''' Base64 raises a FormatException, which is rethrown.
    ''' </summary>
    Public Function ConverterStringBase64ParaString(base64 As String) As String
        Dim textoString As String
        Try
            Dim data As Byte()

            data = Convert.FromBase64String(base64)

            textoString = System.Text.Encoding.UTF8.GetString(data)

        Catch ex As Exception
            Throw
        End Try
        Return textoString
    End Function

#Region " Implementação de ArquivosVector"

    ''' <summary>
    ''' A Date parameter left out equals Nothing (01/01/0001), which is what the checks below
    ''' compare against to decide whether a date was given.
    ''' </summary>
    Public Function ConsultarHistoricoArquivoVinculado(Optional CaminhoArq As List(Of String) = Nothing, Optional DataInicio As Date = Nothing, Optional DataFim As Date = Nothing) As HistoricoArquivoVinculado
        Try
            Dim vinculoHistorico As New HistoricoArquivoVinculado
            Dim strSQL As New StringBuilder

            Dim ConfigLocal As New GerConfiguracoesUAU

            ' Local_arq and Caminho_harq come back as empty strings, and the stored path is
            ' returned under the alias CaminhoNomeArq.
            strSQL.AppendLine("SELECT '' As Local_arq, Num_harq, Identificador_harq , Caminho_harq AS CaminhoNomeArq,
                             '' AS Caminho_harq, Empresa_harq, Acao_harq, UsrCad_harq, DataCad_harq, Origem_harq ")

            strSQL.AppendLine("From HistoricoArquivoVinculado Left Join Empresas On Codigo_emp = Empresa_harq ")

            ' With paths and both dates, only the first path is used, together with the date
            ' range.
            If CaminhoArq IsNot Nothing AndAlso CaminhoArq.Count > 0 And DataInicio <> Nothing And DataFim <> Nothing Then
                strSQL.AppendLine(" WHERE ")
                strSQL.AppendLine(" Caminho_harq like '%" + Replace(CaminhoArq(0), "'", "''") + "%'")
                ' DATEADD(DAY, 0, DATEDIFF(DAY, 0, x)) cuts the time off DataCad_harq, so BETWEEN
                ' includes the whole last day; for example, a range from 2020-01-01 to 2020-01-01
                ' matches any time on that day.
                strSQL.AppendLine(" and DATEADD(DAY, 0, DATEDIFF(DAY,0, DataCad_harq)) BETWEEN '" + DataInicio.Date.ToString("yyyy-MM-dd") + "' AND '" + DataFim.Date.ToString("yyyy-MM-dd") + "'")
            Else
                If CaminhoArq IsNot Nothing AndAlso CaminhoArq.Count > 0 And DataInicio = Nothing And DataFim = Nothing Then
                    strSQL.AppendLine(" WHERE ")
                    strSQL.AppendLine(" Caminho_harq like '%" + Replace(CaminhoArq(0), "'", "''") + "%'")
                    ' The first path is matched twice, once before the loop and once in it; this
                    ' repeats a condition in the OR chain but does not change the result.
                    For Each item In CaminhoArq
                        strSQL.AppendLine(" or  Caminho_harq like '%" + Replace(item, "'", "''") + "%'")
                    Next
                Else
                    If DataInicio <> Nothing And DataFim <> Nothing Then
                        strSQL.AppendLine(" WHERE DATEADD(DAY, 0, DATEDIFF(DAY,0, DataCad_harq)) BETWEEN '" + DataInicio.Date.ToString("yyyy-MM-dd") + "' AND '" + DataFim.Date.ToString("yyyy-MM-dd") + "'")
                    Else
                        ' When no filter applies, for example paths given with only one date, or
                        ' no arguments at all, the condition 1=0 returns an empty set instead of
                        ' the whole history.
                        strSQL.AppendLine(" WHERE 1=0 ")
                    End If
                End If
            End If

            strSQL.AppendLine("Order by DataCad_harq Desc ")

            vinculoHistorico.loadDefaultView(strSQL.ToString)
            Return vinculoHistorico
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarHistoricoArquivoVinculado(HistArqVinInfo As HistoricoArquivoVinculadoInfo)
        Try
            Dim histArqVinc As New HistoricoArquivoVinculado()
            histArqVinc.Insert(HistArqVinInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Both tables use LIKE with no wildcards added, so an old path matches exactly unless it
    ''' contains % or _ itself.
    ''' </summary>
    Public Sub AtualizarCaminhoArquivoVinculado(CaminhoArq As String, CaminhoArqNovo As String)
        Try
            Dim arquivoVinculado As New ArquivoVinculado
            Dim strSQL As New StringBuilder

            strSQL.Append("UPDATE ArquivoVinculado SET Caminho_arq = '" & Replace(CaminhoArqNovo, "'", "''") & "'")
            strSQL.Append(" WHERE Caminho_arq LIKE '" & Replace(CaminhoArq, "'", "''") & "'")
            arquivoVinculado.ExecuteSql(strSQL.ToString)


            ' The builder is cleared so the second statement does not carry the first one's text.
            strSQL.Clear()

            ' Adicionar atualização na UnidadeEspelho
            strSQL.Append("UPDATE UnidadeEspelho SET Caminho_une = '" & Replace(CaminhoArqNovo, "'", "''") & "'")
            strSQL.Append(" WHERE Caminho_une LIKE '" & Replace(CaminhoArq, "'", "''") & "'")
            arquivoVinculado.ExecuteSql(strSQL.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Uses equality rather than LIKE, so only rows whose Caminho_arq exactly equals caminho are
    ''' loaded.
    ''' </summary>
    Public Function ConsultarArqVincPorCaminho(caminho As String) As ArquivoVinculado
        Try
            Dim arquivoVinculado As New ArquivoVinculado
            Dim strSQL As New StringBuilder

            strSQL.Append("SELECT * FROM arquivovinculado where Caminho_arq = '" & Replace(caminho, "'", "''") & "'")

            arquivoVinculado.loadDefaultView(strSQL.ToString)

            Return arquivoVinculado
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "ArquivosConfig"

    ''' <summary>
    ''' Reads configuration 0 and returns True only when the key, secret and bucket name are all
    ''' non-empty and the configuration is active; if any of these is missing, the result is False.
    ''' </summary>
    Public Function ExisteArquivosEmNuvensConfigurado() As Boolean
        Try
            Dim configAwsS3 = FabricaServicos.CriarInstanciaObjeto(Of IConfiguracoesAWSS3)()

            configAwsS3.ConsultarConfiguracao(0)

            Return Not String.IsNullOrEmpty(configAwsS3.AWSKey) AndAlso
                    Not String.IsNullOrEmpty(configAwsS3.AWSSecret) AndAlso
                    Not String.IsNullOrEmpty(configAwsS3.BucketName) AndAlso
                    configAwsS3.IsAtivo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se na tabela IntegracaoConfig os anexos aparecerão para usuários que não pertencem 
    ''' a estrutura do anexo. Por exemplo é possível vizualizar arquivos de venda para usuários de 
    ''' contrato. O tipo de parâmetro solicitado é o DesativarVisaoAnexo os valores que ele pode 
    ''' receber são 'SIM' para desativar visão e 'NAO' para não desativar visão.
    ''' </summary>
    ''' <returns>Boolean.</returns>
    Public Function DesativarVisaoAnexos() As Boolean
        Try
            Dim configuracao = "DesativarVisaoAnexo"
            Dim objConfig As New IntegracaoConfig
            Dim strSQL As New StringBuilder
            strSQL.AppendLine("SELECT IntegracaoConfig.Valor_intc FROM Integracao ")
            strSQL.AppendLine("INNER JOIN IntegracaoConfig ON IntegracaoConfig.NumInt_intc = Integracao.Num_int ")
            strSQL.AppendLine($"WHERE Nome_int = '{Repositorio.Integracao.ChavesIntegracao.AnexoLocal}' AND Configuracao_intc = '{configuracao}'")
            objConfig.LoadFromSqlRepository(strSQL.ToString())
            ' If the setting has no row, or its value is anything other than "SIM", the view of
            ' attachments stays enabled (False).
            If objConfig.RowCount > 0 AndAlso objConfig.Valor_intc = "SIM" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterCaminhoTemporarioUsuario() As String
        Try
            ' CodeBase is a file URI, so the Uri is used to turn its directory into a local path;
            ' TempFiles is created beside the running assembly and is shared by all callers, not
            ' per user.
            Dim basePath As String = New Uri(Path.GetDirectoryName([Assembly].GetExecutingAssembly().CodeBase)).LocalPath
            basePath = Path.Combine(basePath, "TempFiles")
            If Not Directory.Exists(basePath) Then
                Directory.CreateDirectory(basePath)
            End If
            Return basePath
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "IDisposable Support"

    ' Esse código adicionado por Visual Basic para implementar o padrão Descartar corretamente.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are released here; the method only sets disposedValue, so further calls
        ' just set it again.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código adicionado por Visual Basic para implementar o padrão Descartar corretamente.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing as Boolean).
        Dispose(True)
        ' Finalization is suppressed because Dispose(True) has already run, so the object needs no
        ' finalizer pass.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
