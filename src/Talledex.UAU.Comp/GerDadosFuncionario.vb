' Maintains a set of reference tables through repository classes from the imported namespace.
' Seven sections (TipoOcorrencia, TipoVacinas, TipoRescisao, Raca, Trecho, GrauInstrucao,
' GrauParentesco) offer single-record insert, alter and delete, each opening and disposing its own
' repository, plus queries that hand back a loaded repository and a one-record upsert that checks
' the key before writing. Every section except Trecho also has an Atualiza method that takes a
' built-in list from the TabelasDeReferencia field and passes it to a Gravar method. Gravar
' validates each entry, maps it to an info object and inserts or alters it by primary key. Calls
' need no particular order.
Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposed to COM through ComClass. Apart from the reference fields created with each instance, the
''' methods keep no state between calls, so one instance can serve any sequence of calls. The
''' IDisposable implementation only sets a flag.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class GerDadosFuncionario
    Implements IDisposable

    ''' <summary>
    ''' Supplies the lists that the Atualiza methods pass to their Gravar counterparts. It is
    ''' created once per instance, so repeated Atualiza calls on the same instance read from the
    ''' same TabelasDeReferencia object.
    ''' </summary>
    Dim tabReferencia As New TabelasDeReferencia()
    Dim codReferencia As New CodigosDeReferencia()
    Dim gerTabelaFef As New GerTabelaReferencia
    Dim gerCodigoRef As New GerCodigoReferencia

#Region "Tipo Ocorrencia Mov Func"

    ''' <summary>
    ''' Inserts one TipoOcorrencia record. The repository lives only inside the Using block, so it
    ''' is disposed when the insert returns or throws.
    ''' </summary>
    Public Sub InserirTipoOcorrencia(ByVal infoTipo As TipoOcorrenciaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoOcorrencia
                repositorio.Insert(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the stored TipoOcorrencia row described by infoTipo. No lookup comes first, so the
    ''' caller decides that the row exists; GravandoTipoOcorrencia makes that choice for a single
    ''' record.
    ''' </summary>
    Public Sub AlterarTipoOcorrencia(ByVal infoTipo As TipoOcorrenciaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoOcorrencia
                repositorio.Alter(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row described by infoTipo as given, through a repository scoped to this call.
    ''' </summary>
    Public Sub ExcluirTipoOcorrencia(ByVal infoTipo As TipoOcorrenciaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoOcorrencia
                repositorio.Delete(infoTipo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole TipoOcorrencia table, because no Where criterion is set. It returns the
    ''' repository itself without disposing it, so the caller owns the loaded rows and the object.
    ''' </summary>
    Public Function ConsultarTipoOcorrencia() As TipoOcorrencia
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoOcorrencia
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets the Num_Toc criterion before Query.Load, so the returned repository holds only the row
    ''' with that code, or none. Callers test for the empty case through DefaultView.EOF, as
    ''' GravandoTipoOcorrencia does.
    ''' </summary>
    Public Function ConsultarTipoOcorrenciaPorChave(codigo As Integer) As TipoOcorrencia
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoOcorrencia
            repositorio.Where.Num_Toc.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert keyed on Num_Toc. It chooses between InserirTipoOcorrencia and
    ''' AlterarTipoOcorrencia from a keyed lookup, so the caller need not know whether the record
    ''' exists.
    ''' </summary>
    Public Function GravandoTipoOcorrencia(infoTipo As TipoOcorrenciaInfo) As ResultadoExecucao
        Dim TipoOcorrencia As New TipoOcorrencia
        Dim resultado As New ResultadoExecucao

        Try
            ' Because any exception is rethrown, a result that is returned always carries Sucesso
            ' True. Failures reach the caller only as exceptions.
            resultado.Sucesso = False

            ' EOF is True when the keyed query found no row. Example: for Num_Toc 7 with nothing
            ' stored, EOF is True and the insert runs; once row 7 exists, the same call goes to
            ' the alter path.
            If ConsultarTipoOcorrenciaPorChave(infoTipo.Num_Toc).DefaultView.EOF Then
                InserirTipoOcorrencia(infoTipo)
            Else
                AlterarTipoOcorrencia(infoTipo)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in TipoOcorrencia list held by tabReferencia and passes usuario through
    ''' unchanged. A null or empty user name is replaced inside GravarTipoOcorrencia, not here.
    ''' </summary>
    Public Function AtualizaTipoOcorrencia(usuario As String) As ResultadoExecucao

        Try
            Return GravarTipoOcorrencia(tabReferencia.TipoOcorrencia, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert. Each DTOTabela is validated, mapped to a new TipoOcorrenciaInfo with fixed
    ''' defaults, then altered if its code already exists or inserted if not. The value returned is
    ''' the validation result of the last item, so an earlier invalid entry goes unreported once a
    ''' later one passes. An empty list returns the ResultadoExecucao constructed at the start.
    ''' </summary>
    Public Function GravarTipoOcorrencia(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New TipoOcorrenciaInfo()
        ' One repository serves the whole loop. LoadByPrimaryKey reloads it for each item, so
        ' RowCount reflects only the current code and not rows loaded for earlier items.
        Dim repositorio As New TipoOcorrencia()


        Try
            ' A null or empty user name falls back to Suporte; a name made only of spaces is kept
            ' as it is.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' Entries that fail validation are skipped without any write, but their result
                ' still replaces resultadoExecucao.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    ' A fresh info object for each item keeps values set for a previous entry from
                    ' carrying over into this one.
                    infoRepositorio = New TipoOcorrenciaInfo()

                    infoRepositorio.Num_Toc = item.Codigo
                    infoRepositorio.Descricao_Toc = item.Descricao
                    ' Every entry gets Anexos_Toc as database null, Movimentacao_Toc 0 and
                    ' Fixo_Toc True. The same object goes to Alter, so these values are passed for
                    ' existing rows as well as new ones.
                    infoRepositorio.SetColumnNull(infoRepositorio.ColumnNames.Anexos_Toc)
                    infoRepositorio.Movimentacao_Toc = 0
                    infoRepositorio.Fixo_Toc = True
                    ' Now is read separately for each item, so entries in one call can receive
                    ' slightly different registration times. DataCad_Toc and UsrCad_Toc are
                    ' assigned before the insert-or-alter choice, so both paths receive them.
                    infoRepositorio.DataCad_Toc = Now
                    infoRepositorio.UsrCad_Toc = Usuario

                    ' Example: for items with codes 3 and 9 where only 3 is stored, code 3 loads
                    ' one row and goes to Alter, and code 9 loads none and goes to Insert.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Num_Toc)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Throw without an operand rethrows the exception with its original stack trace. Items
            ' already written before the failing one are not undone here.
            Throw
        End Try
    End Function

#End Region

#Region "Tipo Vacinas"

    ''' <summary>
    ''' Inserts one TipoVacinas record through a repository that is disposed when the Using block
    ''' ends.
    ''' </summary>
    Public Sub InserirTipoVacinas(ByVal infoTipo As TipoVacinasInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoVacinas
                repositorio.Insert(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the TipoVacinas row matching infoTipo without checking first that it exists.
    ''' </summary>
    Public Sub AlterarTipoVacinas(ByVal infoTipo As TipoVacinasInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoVacinas
                repositorio.Alter(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the TipoVacinas row described by infoTipo, using a repository scoped to this call.
    ''' </summary>
    Public Sub ExcluirTipoVacinas(ByVal infoTipo As TipoVacinasInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoVacinas
                repositorio.Delete(infoTipo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns every TipoVacinas row in an undisposed repository; the caller is responsible for
    ''' disposing it.
    ''' </summary>
    Public Function ConsultarTipoVacinas() As TipoVacinas
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoVacinas
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on Num_TVac before loading, so the result holds at most the rows with that code;
    ''' GravandoTipoVacinas reads it only for emptiness.
    ''' </summary>
    Public Function ConsultarTipoVacinasPorChave(codigo As Integer) As TipoVacinas
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoVacinas
            repositorio.Where.Num_TVac.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert keyed on Num_TVac: no stored row leads to InserirTipoVacinas, otherwise
    ''' AlterarTipoVacinas. As with the other Gravando methods, a returned result always has Sucesso
    ''' True, since errors are rethrown.
    ''' </summary>
    Public Function GravandoTipoVacinas(infoTipo As TipoVacinasInfo) As ResultadoExecucao
        Dim TipoVacinas As New TipoVacinas
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            ' The lookup and the write use separate repository objects, so the choice rests on
            ' what was stored at the moment of the query.
            If ConsultarTipoVacinasPorChave(infoTipo.Num_TVac).DefaultView.EOF Then
                InserirTipoVacinas(infoTipo)
            Else
                AlterarTipoVacinas(infoTipo)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in TipoVacinas list from tabReferencia through GravarTipoVacinas.
    ''' </summary>
    Public Function AtualizaTipoVacinas(usuario As String) As ResultadoExecucao

        Try
            Return GravarTipoVacinas(tabReferencia.TipoVacinas, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for TipoVacinas, following the same steps as GravarTipoOcorrencia. The result
    ''' returned is the last item's validation result, and an empty list returns the initial
    ''' ResultadoExecucao.
    ''' </summary>
    Public Function GravarTipoVacinas(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New TipoVacinasInfo()
        Dim repositorio As New TipoVacinas()


        Try
            ' Suporte replaces a missing user name so that UsrCad_TVac always receives some text.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' A failed validation skips the item, and the result is overwritten again by the
                ' next item.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New TipoVacinasInfo()

                    ' Only code, description and the registration date and user are set here,
                    ' fewer fields than in the TipoOcorrencia mapping.
                    infoRepositorio.Num_TVac = item.Codigo
                    infoRepositorio.Descricao_TVac = item.Descricao
                    ' Now is taken for each item and is passed on the alter path as well as on
                    ' insert.
                    infoRepositorio.DataCad_TVac = Now
                    infoRepositorio.UsrCad_TVac = Usuario

                    ' Reloading the shared repository by the current code decides between Alter
                    ' and Insert for this item alone.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Num_TVac)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows with the original stack trace; rows written for earlier items stay written.
            Throw
        End Try
    End Function

#End Region

#Region "Tipo Rescisao"

    ''' <summary>
    ''' Inserts one TipoRescisao record through a repository disposed at the end of the call.
    ''' </summary>
    Public Sub InserirTipoRescisao(ByVal infoTipo As TipoRescisaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoRescisao
                repositorio.Insert(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the TipoRescisao row matching infoTipo; existence is not checked here.
    ''' </summary>
    Public Sub AlterarTipoRescisao(ByVal infoTipo As TipoRescisaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoRescisao
                repositorio.Alter(infoTipo)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the TipoRescisao row described by infoTipo.
    ''' </summary>
    Public Sub ExcluirTipoRescisao(ByVal infoTipo As TipoRescisaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TipoRescisao
                repositorio.Delete(infoTipo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads all TipoRescisao rows and returns the repository without disposing it, so ownership
    ''' passes to the caller.
    ''' </summary>
    Public Function ConsultarTipoRescisao() As TipoRescisao
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoRescisao
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Restricts the load to Codigo_Tres equal to codigo, giving either the matching row or an
    ''' empty set.
    ''' </summary>
    Public Function ConsultarTipoRescisaoPorChave(codigo As Integer) As TipoRescisao
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New TipoRescisao
            repositorio.Where.Codigo_Tres.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert keyed on Codigo_Tres. An empty lookup (EOF True) inserts and any found
    ''' row alters.
    ''' </summary>
    Public Function GravandoTipoRescisao(infoTipo As TipoRescisaoInfo) As ResultadoExecucao
        Dim TipoRescisao As New TipoRescisao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            If ConsultarTipoRescisaoPorChave(infoTipo.Codigo_Tres).DefaultView.EOF Then
                InserirTipoRescisao(infoTipo)
            Else
                AlterarTipoRescisao(infoTipo)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in TipoRescisao list from tabReferencia through GravarTipoRescisao.
    ''' </summary>
    Public Function AtualizaTipoRescisao(usuario As String) As ResultadoExecucao

        Try
            Return GravarTipoRescisao(tabReferencia.TipoRescisao, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for TipoRescisao, validating and then inserting or altering each entry by
    ''' Codigo_Tres. The returned result comes from the last item only.
    ''' </summary>
    Public Function GravarTipoRescisao(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New TipoRescisaoInfo()
        Dim repositorio As New TipoRescisao()


        Try
            ' The user name is defaulted here but never copied into TipoRescisaoInfo, so it does
            ' not reach the stored row.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' Entries failing RegistroValido are left out, and the next item overwrites their
                ' result.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New TipoRescisaoInfo()

                    infoRepositorio.Codigo_Tres = item.Codigo
                    infoRepositorio.Descricao_Tres = item.Descricao
                    ' CodSefip_Tres is always written as database null, including when an existing
                    ' row is altered with this object.
                    infoRepositorio.SetColumnNull(infoRepositorio.ColumnNames.CodSefip_Tres)

                    ' LoadByPrimaryKey replaces the shared repository's rows with those for the
                    ' current code, so RowCount answers for this item only.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_Tres)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows unchanged; earlier items already inserted or altered remain in place.
            Throw
        End Try
    End Function

#End Region

#Region "Raca"

    ''' <summary>
    ''' Inserts one Raca record with a repository disposed when the Using block ends.
    ''' </summary>
    Public Sub InserirRaca(ByVal infoRaca As RacaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Raca
                repositorio.Insert(infoRaca)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the Raca row matching infoRaca without a prior existence check.
    ''' </summary>
    Public Sub AlterarRaca(ByVal infoRaca As RacaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Raca
                repositorio.Alter(infoRaca)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the Raca row described by infoRaca.
    ''' </summary>
    Public Sub ExcluirRaca(ByVal infoRaca As RacaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Raca
                repositorio.Delete(infoRaca)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads every Raca row into a repository that the caller must dispose.
    ''' </summary>
    Public Function ConsultarRaca() As Raca
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New Raca
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on Codigo_Raca before loading; an unknown code yields an empty repository, not an
    ''' error.
    ''' </summary>
    Public Function ConsultarRacaPorChave(codigo As Integer) As Raca
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New Raca
            repositorio.Where.Codigo_Raca.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert for Raca keyed on Codigo_Raca, choosing insert or alter from the keyed
    ''' lookup.
    ''' </summary>
    Public Function GravandoRaca(infoRaca As RacaInfo) As ResultadoExecucao
        Dim Raca As New Raca
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            If ConsultarRacaPorChave(infoRaca.Codigo_Raca).DefaultView.EOF Then
                InserirRaca(infoRaca)
            Else
                AlterarRaca(infoRaca)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in Raca list from tabReferencia through GravarRaca.
    ''' </summary>
    Public Function AtualizaRaca(usuario As String) As ResultadoExecucao

        Try
            Return GravarRaca(tabReferencia.Raca, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for Raca by Codigo_Raca, reporting only the last item's validation result.
    ''' </summary>
    Public Function GravarRaca(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New RacaInfo()
        Dim repositorio As New Raca()


        Try
            ' Suporte stands in for a null or empty user name, which then fills UsrAlt_Raca.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' An invalid entry is skipped, and its result survives only if it is the last
                ' item.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New RacaInfo()

                    infoRepositorio.Codigo_Raca = item.Codigo
                    infoRepositorio.Descricao_Raca = item.Descricao
                    ' This mapping fills DataAlt_Raca and UsrAlt_Raca, not registration fields,
                    ' and they are set on both the insert and alter paths. Now is read anew for
                    ' each item.
                    infoRepositorio.DataAlt_Raca = Now
                    infoRepositorio.UsrAlt_Raca = Usuario

                    ' Example: if codes 1 and 2 arrive and only 2 is stored, code 1 is inserted
                    ' and code 2 is altered.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_Raca)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows with the original stack trace, leaving earlier writes in place.
            Throw
        End Try
    End Function

#End Region

#Region "Trecho"

    ''' <summary>
    ''' Inserts one Trecho record through a repository scoped to this call.
    ''' </summary>
    Public Sub InserirTrecho(ByVal infoTrecho As TrechoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Trecho
                repositorio.Insert(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' TrechoDePara and TrechoFuncionario have only insert, alter and delete in this class; there
    ''' is no query, upsert or bulk path for them.
    ''' </summary>
    Public Sub InserirTrechoDePara(ByVal infoTrecho As TrechoDeParaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoDePara
                repositorio.Insert(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one TrechoFuncionario record and disposes the repository afterwards.
    ''' </summary>
    Public Sub InserirTrechoFuncionario(ByVal infoTrecho As TrechoFuncionarioInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoFuncionario
                repositorio.Insert(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the Trecho row matching infoTrecho, with no lookup first.
    ''' </summary>
    Public Sub AlterarTrecho(ByVal infoTrecho As TrechoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Trecho
                repositorio.Alter(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the TrechoDePara row described by infoTrecho.
    ''' </summary>
    Public Sub AlterarTrechoDePara(ByVal infoTrecho As TrechoDeParaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoDePara
                repositorio.Alter(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the TrechoFuncionario row described by infoTrecho.
    ''' </summary>
    Public Sub AlterarTrechoFuncionario(ByVal infoTrecho As TrechoFuncionarioInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoFuncionario
                repositorio.Alter(infoTrecho)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the Trecho row described by infoTrecho.
    ''' </summary>
    Public Sub ExcluirTrecho(ByVal infoTrecho As TrechoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New Trecho
                repositorio.Delete(infoTrecho)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the TrechoDePara row described by infoTrecho.
    ''' </summary>
    Public Sub ExcluirTrechoDePara(ByVal infoTrecho As TrechoDeParaInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoDePara
                repositorio.Delete(infoTrecho)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the TrechoFuncionario row described by infoTrecho.
    ''' </summary>
    Public Sub ExcluirTrechoFuncionario(ByVal infoTrecho As TrechoFuncionarioInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New TrechoFuncionario
                repositorio.Delete(infoTrecho)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads all Trecho rows and returns the repository for the caller to dispose.
    ''' </summary>
    Public Function ConsultarTrecho() As Trecho
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New Trecho
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on Num_Trec before loading, giving the matching row or none.
    ''' </summary>
    Public Function ConsultarTrechoPorChave(codigo As Integer) As Trecho
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New Trecho
            repositorio.Where.Num_Trec.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Single-record upsert keyed on Num_Trec. Trecho has no Atualiza or Gravar bulk method, so
    ''' this is its only insert-or-alter path.
    ''' </summary>
    Public Function GravandoTrecho(infoTrecho As TrechoInfo) As ResultadoExecucao
        Dim Trecho As New Trecho
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            ' EOF True means no Trecho with this Num_Trec exists yet, so the insert runs;
            ' otherwise the alter runs.
            If ConsultarTrechoPorChave(infoTrecho.Num_Trec).DefaultView.EOF Then
                InserirTrecho(infoTrecho)
            Else
                AlterarTrecho(infoTrecho)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

#End Region


#Region "GrauInstrucao"

    ''' <summary>
    ''' Inserts one GrauInstrucao record through a repository disposed at the end of the call.
    ''' </summary>
    Public Sub InserirGrauInstrucao(ByVal infoGrau As GrauInstrucaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauInstrucao
                repositorio.Insert(infoGrau)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the GrauInstrucao row matching infoGrau without checking that it exists.
    ''' </summary>
    Public Sub AlterarGrauInstrucao(ByVal infoGrau As GrauInstrucaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauInstrucao
                repositorio.Alter(infoGrau)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the GrauInstrucao row described by infoGrau.
    ''' </summary>
    Public Sub ExcluirGrauInstrucao(ByVal infoGrau As GrauInstrucaoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauInstrucao
                repositorio.Delete(infoGrau)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole GrauInstrucao table and returns the undisposed repository.
    ''' </summary>
    Public Function ConsultarGrauInstrucao() As GrauInstrucao
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New GrauInstrucao
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters on Codigo_grau before loading; GravandoGrauInstrucao relies on an empty result
    ''' meaning the code is new.
    ''' </summary>
    Public Function ConsultarGrauInstrucaoPorChave(codigo As Integer) As GrauInstrucao
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New GrauInstrucao
            repositorio.Where.Codigo_grau.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert keyed on Codigo_grau, inserting when the keyed lookup is empty and
    ''' altering otherwise.
    ''' </summary>
    Public Function GravandoGrauInstrucao(infoGrau As GrauInstrucaoInfo) As ResultadoExecucao
        Dim GrauInstrucao As New GrauInstrucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            If ConsultarGrauInstrucaoPorChave(infoGrau.Codigo_grau).DefaultView.EOF Then
                InserirGrauInstrucao(infoGrau)
            Else
                AlterarGrauInstrucao(infoGrau)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in GrauInstrucao list from tabReferencia through GravarGrauInstrucao.
    ''' </summary>
    Public Function AtualizaGrauInstrucao(usuario As String) As ResultadoExecucao

        Try
            Return GravarGrauInstrucao(tabReferencia.GrauInstrucao, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for GrauInstrucao by Codigo_grau; like the other Gravar methods, it returns the
    ''' last item's validation result.
    ''' </summary>
    Public Function GravarGrauInstrucao(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New GrauInstrucaoInfo()
        Dim repositorio As New GrauInstrucao()


        Try
            ' Defaulting to Suporte makes sure UsrAlt_grau receives a non-empty value.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' Invalid entries produce no write, and their result is replaced by the next
                ' item's.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New GrauInstrucaoInfo()

                    infoRepositorio.Codigo_grau = item.Codigo
                    infoRepositorio.Descricao_grau = item.Descricao
                    ' DataAlt_grau and UsrAlt_grau are assigned for both new and existing rows,
                    ' each item with its own Now.
                    infoRepositorio.DataAlt_grau = Now
                    infoRepositorio.UsrAlt_grau = Usuario

                    ' The shared repository is reloaded per code, so the insert-or-alter choice
                    ' never uses rows from a previous item.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_grau)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows with the original stack trace; prior items stay written.
            Throw
        End Try
    End Function

#End Region

#Region "GrauParentesco"

    ''' <summary>
    ''' Inserts one GrauParentesco record through a repository scoped to this call.
    ''' </summary>
    Public Sub InserirGrauParentesco(ByVal infoGrau As GrauParentescoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauParentesco
                repositorio.Insert(infoGrau)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alters the GrauParentesco row matching infoGrau.
    ''' </summary>
    Public Sub AlterarGrauParentesco(ByVal infoGrau As GrauParentescoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauParentesco
                repositorio.Alter(infoGrau)
            End Using
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the GrauParentesco row described by infoGrau.
    ''' </summary>
    Public Sub ExcluirGrauParentesco(ByVal infoGrau As GrauParentescoInfo)
        Try
            ' Chamada ao Repositorio.
            Using repositorio As New GrauParentesco
                repositorio.Delete(infoGrau)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads all GrauParentesco rows; the returned repository is not disposed here.
    ''' </summary>
    Public Function ConsultarGrauParentesco() As GrauParentesco
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New GrauParentesco
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Restricts the load to Num_Gpar equal to codigo.
    ''' </summary>
    Public Function ConsultarGrauParentescoPorChave(codigo As Integer) As GrauParentesco
        Try
            ' Chamada ao Repositorio.
            Dim repositorio As New GrauParentesco
            repositorio.Where.Num_Gpar.Value = codigo
            repositorio.Query.Load()
            Return repositorio
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Single-record upsert keyed on Num_Gpar: an empty lookup inserts and a found row alters.
    ''' </summary>
    Public Function GravandoGrauParentesco(infoGrau As GrauParentescoInfo) As ResultadoExecucao
        Dim GrauParentesco As New GrauParentesco
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            If ConsultarGrauParentescoPorChave(infoGrau.Num_Gpar).DefaultView.EOF Then
                InserirGrauParentesco(infoGrau)
            Else
                AlterarGrauParentesco(infoGrau)

            End If

            resultado.Sucesso = True

            ' Retorno Resultado da Execucao
            Return resultado
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the built-in GrauParentesco list from tabReferencia through GravarGrauParentesco.
    ''' </summary>
    Public Function AtualizaGrauParentesco(usuario As String) As ResultadoExecucao

        Try
            Return GravarGrauParentesco(tabReferencia.GrauParentesco, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for GrauParentesco by Num_Gpar. The result reflects only the final item, and an
    ''' empty list returns the initial object.
    ''' </summary>
    Public Function GravarGrauParentesco(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New GrauParentescoInfo()
        Dim repositorio As New GrauParentesco()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' A failing entry is skipped and its result can be overwritten by later items.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New GrauParentescoInfo()

                    infoRepositorio.Num_Gpar = item.Codigo
                    infoRepositorio.Descricao_Gpar = item.Descricao
                    ' DataAlt_Gpar and UsrAlt_Gpar are passed on both paths, with the time read
                    ' for each item.
                    infoRepositorio.DataAlt_Gpar = Now
                    infoRepositorio.UsrAlt_Gpar = Usuario

                    ' Reloading by Num_Gpar makes RowCount 0 for a new code and positive for a
                    ' stored one.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Num_Gpar)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows the exception with its stack trace intact.
            Throw
        End Try
    End Function

#End Region


#Region "SituacaoFunc"

    ''' <summary>
    ''' Writes the built-in SituacaoFunc list from tabReferencia; this section has no single-record
    ''' methods.
    ''' </summary>
    Public Function AtualizaSituacaoFunc(usuario As String) As ResultadoExecucao

        Try
            Return GravarSituacaoFunc(tabReferencia.SituacaoFunc, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for SituacaoFunc by Codigo_SitF, storing only code and description. The returned
    ''' result is the last item's validation result.
    ''' </summary>
    Public Function GravarSituacaoFunc(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New SituacaoFuncInfo()
        Dim repositorio As New SituacaoFunc()


        Try
            ' The defaulted user name is not copied into SituacaoFuncInfo, so it has no effect on
            ' stored data here.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New SituacaoFuncInfo()

                    infoRepositorio.Codigo_SitF = item.Codigo
                    infoRepositorio.Descricao_SitF = item.Descricao

                    ' Example: a code already stored gives RowCount 1 and its description is
                    ' altered; an unseen code is inserted.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_SitF)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
#Region "SituacaoMilitar"

    ''' <summary>
    ''' Writes the built-in SituacaoMilitar list from tabReferencia through GravarSituacaoMilitar.
    ''' </summary>
    Public Function AtualizaSituacaoMilitar(usuario As String) As ResultadoExecucao

        Try
            Return GravarSituacaoMilitar(tabReferencia.SituacaoMilitar, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for SituacaoMilitar by Codigo_SitM with code and description only; any earlier
    ''' invalid entry goes unreported if the last one validates.
    ''' </summary>
    Public Function GravarSituacaoMilitar(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New SituacaoMilitarInfo()
        Dim repositorio As New SituacaoMilitar()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                ' Validation gates each write independently; a failing item does not stop the
                ' loop.
                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New SituacaoMilitarInfo()

                    infoRepositorio.Codigo_SitM = item.Codigo
                    infoRepositorio.Descricao_SitM = item.Descricao

                    ' The shared repository is reloaded for this code before deciding between
                    ' Alter and Insert.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_SitM)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "SituacaoRAIS"

    ''' <summary>
    ''' Writes the built-in SituacaoRAIS list from tabReferencia through GravarSituacaoRAIS.
    ''' </summary>
    Public Function AtualizaSituacaoRAIS(usuario As String) As ResultadoExecucao

        Try
            Return GravarSituacaoRAIS(tabReferencia.SituacaoRAIS, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for SituacaoRAIS by Codigo_SitR, copying code and description only; the user
    ''' name is defaulted but not stored.
    ''' </summary>
    Public Function GravarSituacaoRAIS(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New SituacaoRAISInfo()
        Dim repositorio As New SituacaoRAIS()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New SituacaoRAISInfo()

                    infoRepositorio.Codigo_SitR = item.Codigo
                    infoRepositorio.Descricao_SitR = item.Descricao

                    ' RowCount after this load covers only Codigo_SitR of the current item.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_SitR)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "VinculoTrab"

    ''' <summary>
    ''' Writes the built-in VinculoTrab list from tabReferencia through GravarVinculoTrab.
    ''' </summary>
    Public Function AtualizaVinculoTrab(usuario As String) As ResultadoExecucao

        Try
            Return GravarVinculoTrab(tabReferencia.VinculoTrab, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for VinculoTrab by Codigo_VincT, copying code and description only; it returns
    ''' the final item's validation result.
    ''' </summary>
    Public Function GravarVinculoTrab(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New VinculoTrabInfo()
        Dim repositorio As New VinculoTrab()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New VinculoTrabInfo()

                    infoRepositorio.Codigo_VincT = item.Codigo
                    infoRepositorio.Descricao_VincT = item.Descricao

                    ' Reloading by Codigo_VincT decides the write for this item alone.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_VincT)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "MovimentacaoFunc"

    ''' <summary>
    ''' Writes the built-in MovimentacaoFunc list from tabReferencia through GravarMovimentacaoFunc.
    ''' </summary>
    Public Function AtualizaMovimentacaoFunc(usuario As String) As ResultadoExecucao

        Try
            Return GravarMovimentacaoFunc(tabReferencia.MovimentacaoFunc, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert for MovimentacaoFunc by Codigo_Mov with code and description only; an empty list
    ''' returns the ResultadoExecucao built before the loop.
    ''' </summary>
    Public Function GravarMovimentacaoFunc(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New MovimentacaoFuncInfo()
        Dim repositorio As New MovimentacaoFunc()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New MovimentacaoFuncInfo()

                    infoRepositorio.Codigo_Mov = item.Codigo
                    infoRepositorio.Descricao_Mov = item.Descricao

                    ' The existing row, if any, is found by Codigo_Mov on the shared repository
                    ' before Alter or Insert.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Codigo_Mov)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "HorarioTrabalho"

    ''' <summary>
    ''' Writes the built-in HorarioTrab list from tabReferencia through GravarHorarioTrab.
    ''' </summary>
    Public Function AtualizaHorarioTrab(usuario As String) As ResultadoExecucao

        Try
            Return GravarHorarioTrab(tabReferencia.HorarioTrab, usuario)
        Catch ex As Exception
            ' Repassa Exceção
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Bulk upsert into HorarioTrabalho keyed on Num_HorTr, copying Codigo into Num_HorTr and
    ''' Descricao into Desc_HorTr; the result is the last item's validation result.
    ''' </summary>
    Public Function GravarHorarioTrab(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim infoRepositorio As New HorarioTrabalhoInfo()
        Dim repositorio As New HorarioTrabalho()


        Try
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            'Itens que serão inseridas no Banco
            For Each item As DTOTabela In TabReferencia

                resultadoExecucao = item.RegistroValido()

                If resultadoExecucao.Sucesso Then
                    infoRepositorio = New HorarioTrabalhoInfo()

                    infoRepositorio.Num_HorTr = item.Codigo
                    infoRepositorio.Desc_HorTr = item.Descricao

                    ' Reloading by Num_HorTr gives RowCount 0 for a new schedule code, which leads
                    ' to Insert.
                    repositorio.LoadByPrimaryKey(infoRepositorio.Num_HorTr)

                    If repositorio.RowCount > 0 Then
                        repositorio.Alter(infoRepositorio)
                    Else
                        repositorio.Insert(infoRepositorio)
                    End If

                End If
            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region



#Region "Metodos Uteis"

    ''' <summary>
    ''' Only records that disposal happened; the check on disposedValue has an empty body, so no
    ''' resource is released and repeated calls just set the flag again.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Visual Basic adicionou esse código para implementar adequadamente o padrão Dispose para descartáveis.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' Suppresses finalization for this instance; the class declares no finalizer of its own.
        System.GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " Dispose Pattern "

    ''' <summary>
    ''' Set True by the first Dispose call and never reset.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes.

#End Region

End Class
