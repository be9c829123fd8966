Imports System.IO
Imports System.Drawing.Imaging
Imports Talledex.UAU.ApiHelpers
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Criptografia
Imports Talledex.UAU.Helpers.Conversor
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Helpers.ExtensaoString
Imports Talledex.UAU.Repositorio
Imports System.IO.Compression
Imports C1.C1Zip
Imports Talledex.UAU.Utils.Excel
Imports System.Text
Imports Bibliotecas.TalledexComp.Enuns
Imports Talledex.UAU.Helpers.ListaGenericaHelper
Imports System.Data.OleDb
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerAnexo
#Region " Métodos Públicos "

    ''' <summary>
    ''' Returns (path, origin) pairs for the files linked to chave. empresa 0 skips the company
    ''' filter. OneDrive paths are returned as stored. Other paths are placed under diretorio.
    ''' </summary>
    Public Function ConsultarCaminhoPorChave(
                            ByVal chave As String,
                            ByVal empresa As Integer,
                            ByVal diretorio As String) As List(Of (Caminho As String, Origem As String))

        Try
            Dim Query As String
            Dim RS As New UAUADODB.Recordset
            Dim objData As New DAL.SqlClientEntity
            Dim listaRetorno As New List(Of String)
            Dim chaveSql As String = Replace(chave, "'", "''")

            If empresa <> 0 Then
                Query = $"SELECT Num_arq, Identificador_arq, Caminho_arq, Origem_arq " &
                        $"FROM ArquivoVinculado " &
                        $"WHERE Identificador_arq = '{chaveSql}' AND Empresa_arq = {empresa}"
            Else
                Query = $"SELECT Num_arq, Identificador_arq, Caminho_arq, Origem_arq " &
                        $"FROM ArquivoVinculado " &
                        $"WHERE Identificador_arq = '{chaveSql}'"
            End If

            RS = objData.LoadSqlRecordset(Query)
            ' No rows gives an empty list, never Nothing.
            If RS Is Nothing OrElse RS.EOF Then
                Return New List(Of (String, String))()
            End If

            Dim listaCaminhos As New List(Of (String, String))

            Do Until RS.EOF
                ' A leading "\\" is cut to a single "\", so "\\srv\share" becomes "\srv\share".
                ' After the first pass the value no longer starts with "\\", so running this on
                ' every row changes it only once.
                If diretorio.StartsWith("\\") Then diretorio = "\" & diretorio.Substring(2)
                Dim caminhoArquivo As String = RS.Fields("Caminho_arq").Value.ToString()
                Dim origem As Integer
                ' A missing or non-numeric origin is treated as 0.
                If Not Integer.TryParse(RS.Fields("Origem_arq").Value.ToString(), origem) Then
                    origem = 0
                End If

                If origem <> Enumerador.TipoOrigem.OneDrive Then
                    ' Path.Combine returns the second argument alone when it starts with a
                    ' backslash, so the leading backslash is removed first. Otherwise a stored
                    ' path like "\docs\a.pdf" would drop diretorio entirely.
                    If caminhoArquivo.StartsWith("\") Then caminhoArquivo = caminhoArquivo.Substring(1)
                    caminhoArquivo = Path.Combine(diretorio, caminhoArquivo)
                End If

                listaCaminhos.Add((caminhoArquivo, CStr(origem)))

                RS.MoveNext()
            Loop

            RS.Close()

            Return listaCaminhos

        Catch ex As Exception
            ' The message gets the method name added, and the original exception is kept as the
            ' inner exception.
            Throw New Exception($"{ex.Message} - ConsultarCaminhoPorChave", ex)

        End Try
    End Function

    ' Cria uma Info e chama o método Insert.
    ' Como o objetivo ao inserir um comentário é sempre guardá-lo, não podemos permitir que ocorra 
    ' uma Violação de PK (pode ser que o usuário incluiu duas vezes um comentário no mesmo tempo)
    ' Este método apenas insere um comentário. Para inserir um anexo, usar o método "AnexarArquivo"
    ''' <summary>
    ''' Este método apenas insere um comentário. Para inserir um anexo, usar o método "AnexarArquivo"
    ''' </summary>
    ''' <param name="tipoComent">Tipo do comentário. 1- Privado; 2- Público; 3- Interno</param>
    ''' <param name="constanteChave">Chave em que o comentário será gravado. No Explorer, é a pasta.</param>
    ''' <param name="mensagem">Mensagem a ser gravada. Se não houver mensagem, põe-se o nome do arquivo</param>
    ''' <param name="dataHoraCad">Data e hora do cadastro. Se não for solicitado, grava-se a data e hora
    ''' a partir do servidor, podendo diferir da data e hora local.</param>
    ''' <param name="usuarioAlteracao">Usuário Alteração/Inclusão</param>
    ''' <remarks>Acredito que o usuário não tenha incluído dois comentários no mesmo milésimo, por exemplo.
    ''' Caso você tenha incluído duas vezes um comentário, a segunda inclusão será alterada para que não
    ''' ocorra violação de Primary Key</remarks>
    Public Sub InserirComentario(
                    ByVal tipoComent As TipoComentario,
                    ByVal constanteChave As String,
                    ByVal mensagem As String,
                    ByVal dataHoraCad As Date,
                    ByVal usuarioAlteracao As String,
                    Optional ByVal empresa As Integer = Nothing,
                    Optional ByVal categoria As String = Nothing,
                    Optional ByVal tipoSelecaoComent As TipoSelecaoComentario = TipoSelecaoComentario.Grupo,
                    Optional ByVal usrGrp As String = Nothing)

        Dim InfoComentario As New ComentarioInfo
        Dim Coment As New Comentario

        Try
            ' The comment is built and its timestamp adjusted before the insert, so a second
            ' comment in the same second is stored one second later.
            InfoComentario = MontarComentario(tipoComent, constanteChave, mensagem, dataHoraCad, usuarioAlteracao, empresa, categoria, tipoSelecaoComent, usrGrp)
            Coment.Insert(InfoComentario)

        Catch ex As Exception
            Throw

        Finally
            If Not (InfoComentario Is Nothing) Then
                InfoComentario = Nothing
            End If
            If Not (Coment Is Nothing) Then
                Coment = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Este método apenas monta (cria e retorna uma infoComentario). Para inserir um comentário, usar o método "InserirComentario"
    ''' </summary>
    ''' <param name="tipoComent">Tipo do comentário. 1- Privado; 2- Público; 3- Interno</param>
    ''' <param name="constanteChave">Chave em que o comentário será gravado. No Explorer, é a pasta.</param>
    ''' <param name="mensagem">Mensagem a ser gravada. Se não houver mensagem, põe-se o nome do arquivo</param>
    ''' <param name="dataHoraCad">Data e hora do cadastro. Se não for solicitado, grava-se a data e hora
    ''' a partir do servidor, podendo diferir da data e hora local.</param>
    ''' <param name="usuarioAlteracao">Usuário Alteração/Inclusão</param>
    ''' <remarks>Acredito que o usuário não tenha incluído dois comentários no mesmo milésimo, por exemplo.
    ''' Caso você tenha incluído duas vezes um comentário, a segunda inclusão será alterada para que não
    ''' ocorra violação de Primary Key</remarks>
    Public Function MontarComentario(
                    ByVal tipoComent As TipoComentario,
                    ByVal constanteChave As String,
                    ByVal mensagem As String,
                    ByVal dataHoraCad As Date,
                    ByVal usuarioAlteracao As String,
                    Optional ByVal empresa As Integer = Nothing,
                    Optional ByVal categoria As String = Nothing,
                    Optional ByVal tipoSelecaoComent As TipoSelecaoComentario = TipoSelecaoComentario.Grupo,
                    Optional ByVal usrGrp As String = Nothing) As ComentarioInfo

        Dim infoComentario As New ComentarioInfo
        Dim coment As New Comentario

        Try
            With infoComentario
                .NumDoc_Com = constanteChave
                .User_Com = usuarioAlteracao
                .DataHora_Com = dataHoraCad
                .Tipo_Com = tipoComent
                .Comentario_Com = mensagem

                Select Case tipoComent
                    Case TipoComentario.Privada
                        If tipoSelecaoComent = TipoSelecaoComentario.Usuario Then
                            .UsrLogin_Com = usrGrp
                            .CodGrupo_Com = String.Empty
                        Else
                            .UsrLogin_Com = String.Empty
                            .CodGrupo_Com = usrGrp
                        End If
                    Case Else
                        .UsrLogin_Com = "Todos"
                        .CodGrupo_Com = "Todos"
                End Select

                ' An internal comment never stores a category, even when one is passed.
                If tipoComent = TipoComentario.Interna Then
                    infoComentario.SetColumnNull(infoComentario.ColumnNames.Categoria_Com)
                Else
                    If String.IsNullOrEmpty(categoria) Then
                        infoComentario.SetColumnNull(infoComentario.ColumnNames.Categoria_Com)
                    Else
                        .Categoria_Com = categoria
                    End If
                End If

                ' empresa is an Integer, so Nothing means 0, and 0 is stored as NULL.
                If empresa = Nothing Then
                    infoComentario.SetColumnNull(infoComentario.ColumnNames.Empresa_Com)
                Else
                    .Empresa_Com = empresa
                End If
                .Excluido_Com = 0
            End With

            ' The timestamp may be moved forward here, so the returned DataHora_Com can differ
            ' from dataHoraCad.
            PreencheDataComentarioValida(infoComentario)

            Return infoComentario

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Insere comentário de uso da API por Integrador. Insere mensagem com API usada e nome do integrador.
    ''' </summary>
    ''' <param name="tipoComent">Tipo do comentário. 1- Privado; 2- Público; 3- Interno</param>
    ''' <param name="constanteChave">Chave em que o comentário será gravado. No Explorer, é a pasta.</param>
    ''' <param name="assuntoAPI">Assunto da utilização da API pelo Integrador.</param>
    ''' <param name="usuario">Usuário Alteração/Inclusão</param>
    ''' <param name="codDesenvolvedor">Codigo do desenvolvedor do integrador</param>
    Public Sub InserirComentarioUsoAPIPorIntegrador(
                    ByVal tipoComent As TipoComentario,
                    ByVal constanteChave As String,
                    ByVal assuntoAPI As String,
                    ByVal codDesenvolvedor As String,
                    ByVal usuario As String,
                    ByVal empresa As Integer)
        Try
            'Monta a mensagem do Comentário
            Dim mensagem As String = "API: " + assuntoAPI
            ' An empty code gives the private-token message. A non-empty code must be integer
            ' text, or Integer.Parse throws.
            If String.IsNullOrEmpty(codDesenvolvedor) Then
                mensagem = mensagem + " Integrador não identificado, uso de Token privado."
            Else
                Using gerDesenvolvedores As New Comp.GerDesenvolvedores
                    Dim AppDesenvolvedor As New Repositorio.Desenvolvedores
                    AppDesenvolvedor = gerDesenvolvedores.ConsultarDesenvolvedorPorChave(Integer.Parse(codDesenvolvedor))
                    ' If no developer matches the code, the message stays as "API: " plus the
                    ' subject.
                    If AppDesenvolvedor.RowCount > 0 Then
                        mensagem = mensagem + " ação realizada pelo Integrador: " + codDesenvolvedor + " - " + AppDesenvolvedor.Nome_des
                    End If
                End Using

            End If

            'Insere o Comentário
            InserirComentario(
                        tipoComent,
                        constanteChave,
                        mensagem,
                        DateAndTime.Now,
                        usuario,
                        empresa)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um comentário
    ''' </summary>
    ''' <param name="infoComentario">Comentário a ser excluído</param>
    Public Sub ExcluirComentario(ByVal infoComentario As ComentarioInfo)
        Try
            Using appComentario As New UAU.Repositorio.Comentario
                appComentario.Delete(infoComentario)
            End Using

        Catch ex As Exception
            Throw

        Finally
            If Not (infoComentario Is Nothing) Then
                infoComentario = Nothing
            End If

        End Try

    End Sub

    Public Sub ExcluindoComentario(ByVal chave As String)
        Try
            Dim objGerAnexo As New GerAnexo
            Dim objComentario As New ComentarioInfo
            Dim appComentario As New Repositorio.Comentario

            ' Each comment found is deleted one at a time through ExcluirComentario.
            appComentario = objGerAnexo.ConsultarComentarioPorNumDoc(chave, "", -1)
            While Not appComentario.DefaultView.EOF
                objComentario = appComentario.GetInfoData
                objGerAnexo.ExcluirComentario(objComentario)
                appComentario.DefaultView.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica a data do último comentário de um determinado número de documento do legado, armazena o valor e soma 1 segundo (para realização de novo comentário pelo mesmo usuário)
    ''' </summary>
    Private Sub PreencheDataComentarioValida(ByRef comentarioInfo As ComentarioInfo)
        Try
            Dim comentario As New Repositorio.Comentario
            ' This finds the latest DataHora_Com among comments with the same document, type,
            ' login and user. Grouping by NumDoc_Com, which is also filtered, gives at most one
            ' row.
            comentario.Query.AddResultExpression("MAX(DataHora_Com)", "ultimaData")
            comentario.Query.AddResultColumn("NumDoc_Com")
            comentario.Where.NumDoc_Com.Value = comentarioInfo.NumDoc_Com

            comentario.Where.Tipo_Com.Value = comentarioInfo.Tipo_Com
            comentario.Where.UsrLogin_Com.Value = comentarioInfo.UsrLogin_Com
            comentario.Where.User_Com.Value = comentarioInfo.User_Com

            comentario.Query.AddGroupBy("NumDoc_Com")
            comentario.Query.Load("AND")

            If comentario.RowCount > 0 Then
                ' FormatDateTime keeps whole seconds and drops the milliseconds, so the check
                ' works at one-second precision. For example, an existing 10:00:05.300 and a new
                ' 10:00:05.900 count as equal, and the new comment becomes 10:00:06.300.
                If (DateTime.Compare(FormatDateTime(comentario.DefaultView.Fields("ultimaData").Value), FormatDateTime(comentarioInfo.DataHora_Com)) > -1) Then
                    Dim dataMaxCom As DateTime = CDate(comentario.DefaultView.Fields("ultimaData").Value)
                    ' The new time becomes the latest stored time plus one second, not the
                    ' requested time plus one. If the last comment was at 10:00:05 and the new one
                    ' asks for 10:00:03, the new one is stored at 10:00:06.
                    comentarioInfo.DataHora_Com = dataMaxCom.AddSeconds(1)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the INSERT text only and runs nothing.
    ''' </summary>
    Public Function GerarSqlInserirComentario(
                    ByVal usuarioLogado As String,
                    ByVal empresa As Integer,
                    ByVal tipoComentario As TipoComentario,
                    ByVal constanteChave As String,
                    ByVal mensagem As String) As String
        Dim SQL As New StringBuilder
        Dim comentarioInfo As New ComentarioInfo
        Dim comentario As New Repositorio.Comentario
        Try
            comentarioInfo = MontarComentario(tipoComentario, constanteChave, mensagem, DateTime.Now, usuarioLogado, empresa, Nothing, TipoSelecaoComentario.Grupo, Nothing)

            With SQL
                .AppendLine("INSERT INTO Comentario ( ")
                .Append("NumDoc_Com" & ",")
                .Append("User_Com" & ",")
                .Append("DataHora_Com" & ",")
                .Append("Tipo_Com" & ",")
                .Append("Comentario_Com" & ",")
                .Append("UsrLogin_Com" & ",")
                .Append("CodGrupo_Com" & ",")
                ' The column list and the value list must stay in the same order. Empresa_Com
                ' appears in both only when empresa is not 0.
                If empresa <> 0 Then
                    .Append("Empresa_Com" & ",")
                End If
                .Append("Excluido_Com")
                .AppendLine(") VALUES (")
                ' Text values have their single quotes doubled. Numeric values are written without
                ' quotes.
                .AppendFormat("'{0}',", Replace(comentarioInfo.NumDoc_Com, "'", "''"))
                .AppendFormat("'{0}',", Replace(comentarioInfo.User_Com, "'", "''"))
                .AppendFormat("'{0}',", Format(comentarioInfo.DataHora_Com, "MM/dd/yyyy HH:mm:ss.fff"))
                .AppendFormat("{0},", comentarioInfo.Tipo_Com)
                .AppendFormat("'{0}',", Replace(comentarioInfo.Comentario_Com, "'", "''"))
                .AppendFormat("'{0}',", Replace(comentarioInfo.UsrLogin_Com, "'", "''"))
                .AppendFormat("'{0}',", Replace(comentarioInfo.CodGrupo_Com, "'", "''"))

                If empresa <> 0 Then
                    .AppendFormat("{0},", comentarioInfo.Empresa_Com)
                End If
                .AppendFormat("{0}", comentarioInfo.Excluido_Com)

                .Append(");")

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw

        Finally
            If Not (comentarioInfo Is Nothing) Then
                comentarioInfo = Nothing
            End If

            If Not (comentario Is Nothing) Then
                comentario = Nothing
            End If

        End Try
    End Function

    Public Sub ExcluirAnexos(ByVal chave As String,
                             Optional empresa As Integer = Nothing,
                             Optional executar As Boolean = True,
                             Optional ByRef listaSql As List(Of String) = Nothing)
        Dim sql As New StringBuilder
        Dim appPendencia As New Repositorio.Pendencia
        Try

            Dim resultado As String = ExcluirAnexosRetornaSQL(chave, empresa)
            If Not String.IsNullOrEmpty(resultado) Then
                ' When executar is False the SQL is added to listaSql, so listaSql must be
                ' supplied in that case.
                If executar Then
                    appPendencia.ExecuteSql(resultado, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                    sql.Clear()
                Else
                    listaSql.Add(resultado)
                End If
            End If

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Returns one batch of statements that removes the attachments, questionnaires, comments and
    ''' pending workflow rows for chave.
    ''' </summary>
    Public Function ExcluirAnexosRetornaSQL(ByVal chave As String, Optional empresa As Integer = Nothing) As String
        Dim sql As New StringBuilder
        Dim appPendencia As New Repositorio.Pendencia
        Dim chaveSql As String = Replace(chave, "'", "''")

        ' Excluir os arquivos da tabela ArquivoVinculado
        Dim SQLLocal As String = "DELETE FROM ArquivoVinculado WHERE Identificador_arq LIKE " & " '" & chaveSql & "'"
        ' empresa is an Integer, so Nothing means 0, and 0 means no company filter in every
        ' statement below.
        If empresa <> Nothing Then
            SQLLocal = SQLLocal & " AND Empresa_arq = " & empresa
        End If
        sql.Append(SQLLocal & ";")

        ' Excluindo os vinculos do questionário
        SQLLocal = "DELETE FROM RespostasQuest "
        If empresa = Nothing Then
            SQLLocal &= "WHERE IdentQuest_Resp LIKE '" & chaveSql & "'"
        Else
            ' The questionnaire tables identify a document as "chave-empresa", so chave "ABC" with
            ' empresa 3 matches "ABC-3". ArquivoVinculado and Comentario filter on a separate
            ' company column instead.
            SQLLocal &= "WHERE IdentQuest_Resp LIKE '" & chaveSql & "-" & empresa & "'"
        End If
        sql.Append(SQLLocal & ";")

        SQLLocal = "DELETE FROM Questionario "
        If empresa = Nothing Then
            SQLLocal &= "WHERE Identificador_Quest LIKE '" & chaveSql & "'"
        Else
            SQLLocal &= "WHERE Identificador_Quest LIKE '" & chaveSql & "-" & empresa & "'"
        End If
        sql.Append(SQLLocal & ";")

        SQLLocal = "DELETE FROM QuestionarioPocket "
        If empresa = Nothing Then
            SQLLocal &= "WHERE Identificador_qtp LIKE '" & chaveSql & "'"
        Else
            SQLLocal &= "WHERE Identificador_qtp LIKE '" & chaveSql & "-" & empresa & "'"
        End If
        sql.Append(SQLLocal & ";")

        SQLLocal = "DELETE FROM Comentario WHERE Comentario.NumDoc_Com LIKE '" & chaveSql & "'"
        If empresa <> Nothing Then
            SQLLocal = SQLLocal & " AND Empresa_Com = " & empresa
        End If
        sql.Append(SQLLocal + ";")


        ' Excluindo vínculo da pendência com o workflow
        Dim objPendencia As Repositorio.Pendencia


        objPendencia = ConsultarPendenciaPorNumDoc(chave, empresa)
        While (Not objPendencia.DefaultView.EOF)

            Dim quemRSql As String = Replace(Convert.ToString(objPendencia.DefaultView.Fields("QuemR_Pen").Value), "'", "''")

            SQLLocal = "UPDATE PassoWorkflowPend SET " &
                       "QuemRPen_pwfp = NULL " &
                       ", QdoLPen_pwfp = NULL " &
                       ", NumPen_pwfp = NULL " &
                       "WHERE QuemRPen_pwfp = '" & quemRSql & "'" & " AND QdoLPen_pwfp = '" & Format(objPendencia.DefaultView.Fields("QdoL_pen").Value, "yyyy-MM-dd HH:mm:ss") & "'" & " AND NumPen_pwfp = " & objPendencia.DefaultView.Fields("Num_pen").Value & ";"
            sql.Append(SQLLocal)

            ' Observations are deleted before the pending row they refer to. Every statement in
            ' this loop matches on the same three values: QuemR, QdoL formatted to whole seconds,
            ' and Num.
            SQLLocal = "DELETE FROM PendenciaObs WHERE QuemRPen_pdo = '" & quemRSql & "'" & "AND QdoLPen_pdo = " & "'" & Format(objPendencia.DefaultView.Fields("QdoL_pen").Value, "yyyy-MM-dd HH:mm:ss") & "'" & "AND NumPen_pdo = " & objPendencia.DefaultView.Fields("Num_pen").Value & ";"
            sql.Append(SQLLocal)

            SQLLocal = "DELETE FROM Pendencia WHERE QuemR_Pen = '" & quemRSql & "'" & "AND QdoL_Pen = " & "'" & Format(objPendencia.DefaultView.Fields("QdoL_pen").Value, "yyyy-MM-dd HH:mm:ss") & "'" & "AND Num_Pen = " & objPendencia.DefaultView.Fields("Num_pen").Value & ";"
            sql.Append(SQLLocal)

            ' Desc_pent is matched on its prefix up to the first ")". The key has the shape
            ' "(#usr1# #<QdoL>#-7)", with QdoL month first, as GerPendencia writes the notice.
            SQLLocal = "(#" & quemRSql & "# #" & Format(objPendencia.DefaultView.Fields("QdoL_pen").Value, "MM/dd/yyyy HH:mm:ss") + "#-" & objPendencia.DefaultView.Fields("Num_pen").Value & ")"
            SQLLocal = "DELETE FROM PendenTemp WHERE (((SUBSTRING(Desc_pent, 1, CHARINDEX(')', Desc_pent, 0))) = '" & SQLLocal & "'));"
            sql.Append(SQLLocal)

            ' The text returned here joins the same batch, once for each pending row.
            sql.Append(AtualizarVinculos(TipoAnexo.Pendencia, Trim(objPendencia.DefaultView.Fields("NumDoc_pen").Value), String.Empty, False))

            objPendencia.MoveNext()
        End While

        Dim vsql As String = sql.ToString

        ' All statements are joined into one ";"-separated string, and only the final ";" is
        ' removed.
        If vsql <> "" AndAlso vsql(vsql.Length - 1) = ";" Then
            vsql = vsql.Substring(0, vsql.Length - 1)
        End If

        Return vsql
    End Function

    ''' <summary>
    ''' Exclui um arquivo anexado.
    ''' </summary>
    ''' <param name="numeroArquivo">Chave primária do arquivo a ser excluído.</param>
    Public Sub ExcluirAnexo(ByVal numeroArquivo As Integer)
        Try
            Using appArquivoVinculado As New UAU.Repositorio.ArquivoVinculado
                appArquivoVinculado.Delete(numeroArquivo)
            End Using
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Exclui arquivos anexados.
    ''' </summary>
    ''' <param name="identificador">Identificador do arquivo a ser excluído.</param>
    ''' <param name="nomesArquivos">Lista de nomes de arquivos a serem excluídos separados por vírgula (sem espaço). 
    ''' Se vier nulo ou vazio, excluirá todos os arquivos vinculado ao Identificador.</param>
    ''' <param name="origem">Origem do arquivo.</param>
    ''' <param name="encontrados">Parâmetro de retorno. Total de arquivos encontrados.</param>
    ''' <param name="excluidos">Parâmetro de retorno. Total de arquivos excluídos com sucesso.</param>
    ''' <param name="falhas">Parâmetro de retorno. Total de arquivos que falharam na exclusão.</param>
    ''' <param name="itensExcluidos">Parâmetro de retorno. Lista dos caminhos completos dos arquivos que foram excluídos do banco.</param>
    ''' <param name="itensFalha">Parâmetro de retorno. Lista dos caminhos completos dos arquivos que não foram excluídos. 
    ''' São adicionados em um padrão "caminho - mensagem" no despero do erro ocorrido.</param>
    Public Function ExcluirAnexos(ByVal identificador As String,
                                  ByVal nomesArquivos As String,
                                  Optional ByVal origem As Int32 = Enumerador.Origem.Servidor,
                                  Optional ByRef encontrados As Int32 = Nothing,
                                  Optional ByRef excluidos As Int32 = Nothing,
                                  Optional ByRef falhas As Int32 = Nothing,
                                  Optional ByRef itensExcluidos As List(Of String) = Nothing,
                                  Optional ByRef itensFalha As List(Of String) = Nothing) As Boolean

        Try
            ' A blank identifier returns False without touching encontrados or the lists.
            If String.IsNullOrWhiteSpace(identificador) Then Return False
            itensExcluidos = If(itensExcluidos, New List(Of String))
            itensFalha = If(itensFalha, New List(Of String))

            Dim ds As New DataSet
            Dim appArquivoVinculado As ArquivoVinculado
            If String.IsNullOrEmpty(nomesArquivos) Then
                appArquivoVinculado = ConsultarArquivoPorIdentificadorOrigem(identificador, origem, "")
            Else
                ' A single backslash is prepended to nomesArquivos before the path lookup.
                appArquivoVinculado = ConsultarArquivoVinculadoPorIdentificadorECaminho(identificador, "\" & nomesArquivos, origem)
            End If
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, appArquivoVinculado.DefaultView, "ArquivoVinculado")

            ' encontrados is set to 0 only here. A blank identifier leaves it unchanged.
            If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
                encontrados = 0
                Return False
            End If

            encontrados = ds.Tables(0).Rows.Count
            For Each row As DataRow In ds.Tables(0).Rows
                Dim numero = CType(row("Num_arq"), Integer)
                Dim caminhoCompleto = Convert.ToString(row("Caminho_arq"))
                ' Each file has its own Try block, so one failure does not stop the others from
                ' being deleted.
                Try
                    ExcluirAnexo(numero)
                    AtualizarVinculos(TipoAnexo.Arquivos, identificador, Convert.ToString(row("Empresa_arq")), True)
                    Dim mensagem = $"[Exclusão de anexo] - Caixa de obras.{vbCrLf}" &
                                    $"Identificador: {identificador}{vbCrLf}" &
                                    $"Arquivo: {caminhoCompleto}{vbCrLf}"
                    GravarComentarioAnexo(
                                            "caixaobra",
                                            identificador.Replace(" ", ","),
                                            mensagem,
                                            UAUInfra.ContextoSeguranca.UsuarioUAU,
                                            Nothing,
                                            TipoSelecaoComentario.Usuario,
                                            Nothing)
                    ' The counters and lists add to whatever the caller passed in. They are never
                    ' reset to zero.
                    excluidos += 1
                    itensExcluidos.Add(caminhoCompleto)
                Catch erro As Exception
                    ' A file counts as a failure even when ExcluirAnexo succeeded and only the
                    ' comment insert failed. In that case the row is already gone but is listed in
                    ' itensFalha.
                    falhas += 1
                    itensFalha.Add($"{caminhoCompleto} - {erro.Message}")
                End Try
            Next

            ' Returns True only when every row found was both deleted and commented.
            Return falhas = 0
        Catch ex As Exception
            Throw

        End Try
    End Function

#End Region

End Class
