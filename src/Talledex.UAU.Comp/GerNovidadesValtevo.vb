' Tracks which items each user has already seen, both in the local NovidadeVersaoValtevoUsuario
' table and through the remote calls reached via AtualizacaoAutomatica. PreencherListaNovidades
' queries the items a user has not yet seen on one screen, within a module and version, and caches
' them in the novidades list. The Retorna* lookups and RemoverDaLista then read that cache by user
' and screen, so it must be filled first. Seen items are written locally by
' VincularUsuarioNovidadeVisualizada and pushed upstream by
' SincronizarNovidadeVersaoValtevoUsuario, which hands each unsynced row to
' EnviarUsuariosNovidadesValtevo and then flags them all as synced. Every insert carries a NOT
' EXISTS guard, so a repeated task and user pair adds no second row.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members of this class to COM callers.
''' </summary>
<ComClass()>
Public Class GerNovidadesValtevo
    ''' <summary>
    ''' Per-instance cache of unseen items for one user and screen, replaced on each
    ''' PreencherListaNovidades call. It stays Nothing until that call runs, and every lookup below
    ''' reads .Count first, so calling one earlier throws NullReferenceException.
    ''' </summary>
    Private novidades As List(Of Novidade)


    ''' <summary>
    ''' One cached row built by PreencherListaNovidades; Usuario and Formulario are stored
    ''' upper-cased so the lookups and RemoverDaLista can match them regardless of case.
    ''' </summary>
    Private Class Novidade


        Public Property NumeroTarefa As Integer

        Public Property DataNovidade As Date

        Public Property LinkNovidade As String

        Public Property LinkEAD As String

        Public Property LinkVirtUAU As String

        Public Property Usuario As String

        Public Property Formulario As String

        Public Property DescricaoNovidade As String


    End Class

    ''' <summary>
    ''' Records that a user has seen a task with a single INSERT ... SELECT into
    ''' NovidadeVersaoValtevoUsuario. Returns True whenever ExecuteSql completes; any exception is
    ''' rethrown, so no path returns False.
    ''' </summary>
    Public Function VincularUsuarioNovidadeVisualizada(ByVal novidadeVersaoValtevoUsuario As NovidadeVersaoValtevoUsuarioInfo) As Boolean

        Dim SQL As New StringBuilder
        Dim novidadeValtevoUsuario As New NovidadeVersaoValtevoUsuario

        Try
            Dim result As Boolean = False

            With SQL
                .AppendLine("INSERT INTO NovidadeVersaoValtevoUsuario (NumTarefa_nvau, UsrCad_nvau, DataCad_nvau, SincronizadoSuporteNet_nvau)")
                .AppendLine(" SELECT " & novidadeVersaoValtevoUsuario.NumTarefa_nvau)
                ' Single quotes in the user name are doubled so the value stays inside its SQL
                ' string literal, e.g. ab'c becomes ab''c.
                .AppendLine(", '" & Replace(novidadeVersaoValtevoUsuario.UsrCad_nvau, "'", "''") & "'")
                ' The date text puts the month before the day and uses a 24-hour clock, following
                ' the MM/dd/yyyy HH:mm:ss pattern.
                .AppendLine(", '" & Format(novidadeVersaoValtevoUsuario.DataCad_nvau, "MM/dd/yyyy HH:mm:ss") & "'")
                ' The Boolean flag becomes a numeric literal: True gives 1, False gives 0.
                .AppendLine(", " & IIf(novidadeVersaoValtevoUsuario.SincronizadoSuporteNet_nvau = True, 1, 0))
                ' NOT EXISTS turns the insert into a no-op when the same task and user pair is
                ' already stored, so calling this twice for one view leaves a single row.
                .AppendLine(" WHERE NOT EXISTS (SELECT * FROM NovidadeVersaoValtevoUsuario WHERE NumTarefa_nvau = " & novidadeVersaoValtevoUsuario.NumTarefa_nvau & " AND UsrCad_nvau = '" & Replace(novidadeVersaoValtevoUsuario.UsrCad_nvau, "'", "''") & "')")

            End With

            novidadeValtevoUsuario.ExecuteSql(SQL.ToString)

            result = True

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Pushes one seen-item record upstream. The INSERT text is built here but not run locally; it
    ''' is handed to InserirNovidadeVersaoValtevoUsuario, and the local transaction is committed
    ''' only after that call returns.
    ''' </summary>
    Public Sub EnviarUsuariosNovidadesValtevo(ByVal novidadeVersaoValtevoUsuario As NovidadeVersaoValtevoUsuarioInfo)
        Dim transmgr As DAL.TransactionMgr = Nothing
        Dim SQL As New StringBuilder

        Try

            Dim registro As New GerRegistro

            ' When VerificarTipoBancoTeste is True the method returns at once, before any
            ' transaction is opened or anything is sent.
            If registro.VerificarTipoBancoTeste Then
                Exit Sub
            End If

            Dim Configuracoes As New GerConfiguracoesUAU

            Try
                ' The transaction manager comes from ThreadTransactionMgr; each handler below
                ' rolls it back before throwing.
                transmgr = DAL.TransactionMgr.ThreadTransactionMgr()
                transmgr.BeginTransaction()

                ' CodigoEmp is concatenated into the SELECT list without quotes, so its text
                ' becomes the NumEmp_nvau value as written.
                Dim CodigoEmp As String = Configuracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)

                With SQL
                    ' Unlike the local insert, this statement fills UsuarioUAU_nvau and
                    ' NumEmp_nvau; UsrCad_nvau from the info object supplies UsuarioUAU_nvau, and
                    ' the NOT EXISTS guard checks that same pair.
                    .AppendLine("INSERT INTO NovidadeVersaoValtevoUsuario (NumTarefa_nvau, UsuarioUAU_nvau, NumEmp_nvau, DataCad_nvau)")
                    .AppendLine(" SELECT " & novidadeVersaoValtevoUsuario.NumTarefa_nvau)
                    .AppendLine(", '" & Replace(novidadeVersaoValtevoUsuario.UsrCad_nvau, "'", "''") & "'")
                    .AppendLine(", " & CodigoEmp)
                    .AppendLine(", '" & Format(novidadeVersaoValtevoUsuario.DataCad_nvau, "MM/dd/yyyy HH:mm:ss") & "'")
                    .AppendLine(" WHERE NOT EXISTS (SELECT * FROM NovidadeVersaoValtevoUsuario WHERE NumTarefa_nvau = " & novidadeVersaoValtevoUsuario.NumTarefa_nvau & " AND UsuarioUAU_nvau = '" & Replace(novidadeVersaoValtevoUsuario.UsrCad_nvau, "'", "''") & "')")

                End With

                AtualizacaoAutomatica.SuporteNetSite.AtuAutomatica.InserirNovidadeVersaoValtevoUsuario(SQL.ToString)

                transmgr.CommitTransaction()

                transmgr = Nothing

                Configuracoes = Nothing

            Catch exWeb As System.Net.WebException

                ' Web failures roll back first, then the cache-policy and proxy statuses get fixed
                ' messages; any other status keeps the original message tagged
                ' ErroLogInconsistencia.
                transmgr.RollbackTransaction()

                Select Case exWeb.Status
                    Case System.Net.WebExceptionStatus.RequestProhibitedByCachePolicy
                        Throw New ExceptionValidacaoUAU("Acesso Negado pela politica de cache!")
                    Case System.Net.WebExceptionStatus.RequestProhibitedByProxy
                        Throw New ExceptionValidacaoUAU("Acesso Negado pelo proxy!")
                    Case Else
                        Throw New ExceptionValidacaoUAU(exWeb.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
                End Select


            Catch ex As System.Web.Services.Protocols.SoapException

                transmgr.RollbackTransaction()
                Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)

            End Try


        Catch ex As Exception
            ' This handler also catches the ExceptionValidacaoUAU thrown by the inner handlers, so
            ' for those RollbackTransaction runs again and the caller receives the message
            ' rewrapped with ErroLogInconsistencia.
            transmgr.RollbackTransaction()
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
        End Try

    End Sub

    ''' <summary>
    ''' Sends upstream every local row whose SincronizadoSuporteNet_nvau is 0, one
    ''' EnviarUsuariosNovidadesValtevo call per row, then marks them synced. If any send throws, the
    ''' loop stops before the UPDATE, so no row is flagged and the whole batch is sent again on the
    ''' next run, each SQL text again carrying its NOT EXISTS guard.
    ''' </summary>
    Public Sub SincronizarNovidadeVersaoValtevoUsuario()

        Try
            Dim NovidadeVersaoValtevoUsuario As New NovidadeVersaoValtevoUsuario

            NovidadeVersaoValtevoUsuario.Where.SincronizadoSuporteNet_nvau.Value = 0
            NovidadeVersaoValtevoUsuario.Query.Load()

            Do While Not NovidadeVersaoValtevoUsuario.DefaultView.EOF

                ' Only the task number, date and user are copied from the current row; the info
                ' object's sync flag keeps its default.
                Dim novidadeUsuarioInfo As New NovidadeVersaoValtevoUsuarioInfo With {
                    .NumTarefa_nvau = NovidadeVersaoValtevoUsuario.DefaultView.Fields("NumTarefa_nvau").Value,
                    .DataCad_nvau = NovidadeVersaoValtevoUsuario.DefaultView.Fields("DataCad_nvau").Value,
                    .UsrCad_nvau = NovidadeVersaoValtevoUsuario.DefaultView.Fields("UsrCad_nvau").Value}

                EnviarUsuariosNovidadesValtevo(novidadeUsuarioInfo)

                NovidadeVersaoValtevoUsuario.DefaultView.MoveNext()

            Loop

            ' One UPDATE flips every 0 flag to 1 instead of updating row by row; it runs only
            ' after the loop has sent all loaded rows.
            Dim SQL As New StringBuilder

            With SQL
                .AppendLine("UPDATE NovidadeVersaoValtevoUsuario SET ")
                .AppendLine(" SincronizadoSuporteNet_nvau = 1 WHERE ")
                .AppendLine(" SincronizadoSuporteNet_nvau = 0 ")
            End With

            NovidadeVersaoValtevoUsuario.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' No return type is declared, so the result of TestarConexaoServicosSite is returned as
    ''' Object.
    ''' </summary>
    Public Function verificarAcessoAsNovidades()

        Dim servidor As New AtualizacaoAutomatica.GerAtualizacaoAutomatica

        Try
            Return servidor.TestarConexaoServicosSite
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the novidades cache in three steps: check for any unseen item on this screen, check
    ''' that some item is recorded for this module at or below the given version, then load the
    ''' items passing both filters. When the first check finds nothing, the cache becomes an empty
    ''' list and no further query runs.
    ''' </summary>
    Public Sub PreencherListaNovidades(ByVal usuario As String, ByVal tela As String, ByVal numModulo As Short, ByVal versao As String)

        Dim novidadeValtevo As New NovidadeVersaoValtevo
        Dim rsNovidade As New UAUADODB.Recordset

        Try
            Dim sqlSelect As String = String.Empty

            ' The LEFT JOIN with nvau.UsrCad_nvau Is NULL keeps only tasks that have no row for
            ' this user; putting the user in the join condition stops other users' rows from
            ' hiding them.
            sqlSelect = String.Format("SELECT  NumTarefa_nva, frmNovidade_nva, DataNovidade_nva, LinkEAD_nva, LinkNovidade_nva, LinkVirtUAU_nva FROM NovidadeVersaoValtevo AS nva                    
                    LEFT JOIN NovidadeVersaoValtevoUsuario AS nvau
                        On nvau.NumTarefa_nvau = nva.NumTarefa_nva
                        And nvau.UsrCad_nvau = '{0}'
                    WHERE nvau.UsrCad_nvau Is NULL AND  frmNovidade_nva = '{1}'
                    ORDER BY DataNovidade_nva, NumTarefa_nva", Replace(usuario, "'", "''"), Replace(tela, "'", "''"))

            rsNovidade = novidadeValtevo.LoadSqlRecordset(sqlSelect)

            ' A count above zero means at least one unseen item exists for this screen, whatever
            ' its version.
            If rsNovidade.RecordCount > 0 Then
                ' Versions are compared as integers after the dots are removed, e.g. '4.10.05'
                ' becomes 41005. This check ignores user and screen and only asks whether any item
                ' exists for the module up to this version.
                sqlSelect = String.Format(" SELECT nva.NumTarefa_nva FROM NovidadeVersaoValtevo AS nva
				            INNER join NovidadesVersao AS nv
				                ON nva.NumTarefa_nva = nv.NumTarefa_NvV
                                WHERE cast(replace(nv.Versao_NvV,'.','') AS INT) <=  CAST(REPLACE('{0}', '.', '') AS INT) AND nv.Modulo_NvV = {1}", Replace(versao, "'", "''"), numModulo)

                rsNovidade = novidadeValtevo.LoadSqlRecordset(sqlSelect)

                ' When nothing is found locally for this module and version,
                ' ConsultarNovidadePorModuloVersaoSuporteNet is called before the final query.
                If rsNovidade.RecordCount = 0 Then

                    Dim GerAutoUAU As New AtualizacaoAutomatica.GerAtualizacaoAutomatica

                    ' Substring drops the last three characters of versao, so '4.10.05' is passed
                    ' as '4.10'; a versao shorter than three characters raises
                    ' ArgumentOutOfRangeException.
                    GerAutoUAU.ConsultarNovidadePorModuloVersaoSuporteNet(numModulo, versao.Substring(0, versao.Length - 3))

                End If
            Else
                novidades = New List(Of Novidade)
                Exit Sub
            End If

            rsNovidade = New UAUADODB.Recordset

            ' Final query combines the unseen-by-user anti-join, the screen filter and the module
            ' and version filter, ordered by date then task number so the oldest item comes first.
            sqlSelect = String.Format("SELECT  NumTarefa_nva, frmNovidade_nva, DataNovidade_nva, LinkEAD_nva, LinkNovidade_nva, LinkVirtUAU_nva FROM NovidadeVersaoValtevo AS nva
                    INNER JOIN NovidadesVersao AS nv
                        On nva.NumTarefa_nva = nv.NumTarefa_NvV
                    LEFT JOIN NovidadeVersaoValtevoUsuario AS nvau
                        On nvau.NumTarefa_nvau = nva.NumTarefa_nva
                        And nvau.UsrCad_nvau = '{0}'
                    WHERE nvau.UsrCad_nvau Is NULL and frmNovidade_nva = '{1}' And cast(replace(nv.Versao_NvV,'.','') AS INT) <=  CAST(REPLACE('{2}', '.', '') AS INT) AND nv.Modulo_NvV = {3}
                    ORDER BY DataNovidade_nva, NumTarefa_nva", Replace(usuario, "'", "''"), Replace(tela, "'", "''"), Replace(versao, "'", "''"), numModulo)

            rsNovidade = novidadeValtevo.LoadSqlRecordset(sqlSelect)
            ' The list is pre-sized from RecordCount and replaces any previous cache contents.
            novidades = New List(Of Novidade)(rsNovidade.RecordCount)

            Do While Not rsNovidade.EOF
                ' User and screen are upper-cased when stored, which RemoverDaLista depends on.
                ' DataNovidade and NumeroTarefa receive strings and are converted implicitly to
                ' Date and Integer.
                novidades.Add(New Novidade With {.Usuario = usuario.ToUpper(), .Formulario = rsNovidade.Fields("frmNovidade_nva").Value?.ToString.ToUpper(), .LinkEAD = rsNovidade.Fields("LinkEAD_nva").Value?.ToString,
                                                 .LinkNovidade = rsNovidade.Fields("LinkNovidade_nva")?.Value.ToString, .LinkVirtUAU = rsNovidade.Fields("LinkVirtUAU_nva")?.Value.ToString,
                                                 .DataNovidade = rsNovidade.Fields("DataNovidade_nva").Value?.ToString, .NumeroTarefa = rsNovidade.Fields("NumTarefa_nva").Value?.ToString})

                rsNovidade.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns every item joined with its version rows, with no user filter, ordered by date and
    ''' task number; the caller receives the loaded recordset.
    ''' </summary>
    Public Function ListaPrincipaisNovidades(ByVal usuario As String) As UAUADODB.Recordset

        Dim novidade As New NovidadeVersaoValtevo
        Dim rsNovidade As UAUADODB.Recordset

        Try

            Dim sql_select As String = "SELECT  NumTarefa_nva, DescricaoNovidade_nva as DescricaoNovidade, Versao_NvV, Modulo_NvV, LinkNovidade_nva, LinkNovidadeLancada_nva FROM NovidadeVersaoValtevo AS nva
                    INNER JOIN NovidadesVersao AS nv
                        On nva.NumTarefa_nva = nv.NumTarefa_NvV                                      
                    ORDER BY DataNovidade_nva, NumTarefa_nva"

            rsNovidade = novidade.LoadSqlRecordset(sql_select)

            Return rsNovidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Forwards module, version, task and user to InserirNovidadeVersaoUsuario, with 1 as the last
    ''' argument on every call.
    ''' </summary>
    Public Sub RegistrarNovidadeVersaoUsuario(ByVal NumeroModulo As Integer, ByVal numVersao As String, ByVal numTarefa As Long, ByVal usuario As String)

        Dim Servidor As New AtualizacaoAutomatica.GerAtualizacaoAutomatica

        Try

            Servidor.InserirNovidadeVersaoUsuario(NumeroModulo, numVersao, numTarefa, usuario, 1)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Upserts one item keyed by NumTarefa_nva: loads any row for that task, inserts when none is
    ''' found and alters it otherwise. The Catch is empty, so a failed load, insert or alter is not
    ''' reported to the caller.
    ''' </summary>
    Public Sub SincronizarNovidadeVersaoValtevo(ByVal novidade As NovidadeVersaoValtevoInfo)

        Try

            Dim NovidadeVersaoValtevo As New NovidadeVersaoValtevo

            With NovidadeVersaoValtevo
                .Where.NumTarefa_nva.Value = novidade.NumTarefa_nva
                .Query.Load()
            End With

            If NovidadeVersaoValtevo.DefaultView.EOF Then
                NovidadeVersaoValtevo.Insert(novidade)
            Else
                NovidadeVersaoValtevo.Alter(novidade)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks the user up by key and returns its s_Nome_usr value; any lookup exception is rethrown.
    ''' </summary>
    Public Function RetornaDescricaoUsuario(ByVal usuario As String) As String

        Dim ObjUsuarios As New GerUsuarios
        Dim descricao As String = ""

        Try

            descricao = ObjUsuarios.ConsultarUsuarioPorChave(usuario).s_Nome_usr

        Catch ex As Exception
            Throw
        End Try

        Return descricao

    End Function

    ''' <summary>
    ''' Cache lookup by user and screen that returns the first match's DescricaoNovidade, or an
    ''' empty string when the cache is empty or nothing matches.
    ''' </summary>
    Public Function RetornaDescricaoNovidade(ByVal usuario As String, ByVal formulario As String) As String
        Dim descricao As String = ""

        If novidades.Count = 0 Then
            Return descricao
        End If

        Try
            Dim novidadesUsuario As List(Of Novidade)
            ' Select projects only the fields needed before filtering; Where upper-cases both
            ' sides, so 'frmabc' matches a stored 'FRMABC'.
            novidadesUsuario = novidades.Select(Function(x) New Novidade With {.DescricaoNovidade = x.DescricaoNovidade, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                                        .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            If novidadesUsuario.Count > 0 Then
                descricao = novidadesUsuario(0).DescricaoNovidade
            End If

        Catch ex As Exception
            Throw
        End Try

        Return descricao
    End Function

    ''' <summary>
    ''' Returns an empty NovidadeVersaoValtevoInfo when the cache is empty. Returns Nothing when the
    ''' user and screen have no match.
    ''' </summary>
    Public Function RetornaLinkNovidade(ByVal usuario As String, ByVal formulario As String) As NovidadeVersaoValtevoInfo
        If novidades.Count = 0 Then
            Return New NovidadeVersaoValtevoInfo
        End If
        Try
            Dim novidadesUsuario As List(Of Novidade)
            novidadesUsuario = novidades.Select(Function(x) New Novidade With {.LinkNovidade = x.LinkNovidade, .DataNovidade = x.DataNovidade, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                                        .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            Dim novidadeRegistrada As New Novidade
            Dim novidadeDados As New NovidadeVersaoValtevoInfo
            Try
                ' The filtered list decides between a filled result and Nothing; a filled result
                ' carries links, date, task number and screen copied from a cached Novidade.
                If novidadesUsuario.Count > 0 Then
                    novidadeRegistrada = novidades(0)

                    novidadeDados = New NovidadeVersaoValtevoInfo With {.LinkEAD_nva = novidadeRegistrada.LinkEAD,
                        .LinkVirtUAUNovidade_nva = novidadeRegistrada.LinkVirtUAU,
                        .DataNovidade_nva = novidadeRegistrada.DataNovidade,
                        .NumTarefa_nva = novidadeRegistrada.NumeroTarefa,
                        .FrmNovidade_nva = novidadeRegistrada.Formulario,
                        .LinkNovidade_nva = novidadeRegistrada.LinkNovidade}
                Else
                    Return Nothing
                End If

                Return novidadeDados

            Catch ex As Exception
                Throw
            End Try

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same cache lookup by user and screen, returning LinkVirtUAU of the first match or an empty
    ''' string.
    ''' </summary>
    Public Function RetornaLinkVirtUAU(ByVal usuario As String, ByVal formulario As String) As String
        Dim link As String = ""

        If novidades.Count = 0 Then
            Return link
        End If

        Try
            Dim linkNovidade As List(Of Novidade)
            linkNovidade = novidades.Select(Function(x) New Novidade With {.LinkVirtUAU = x.LinkVirtUAU, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                                    .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            If linkNovidade.Count > 0 Then
                link = linkNovidade(0).LinkVirtUAU
            End If

        Catch ex As Exception
            Throw
        End Try

        Return link

    End Function

    ''' <summary>
    ''' Same cache lookup by user and screen, returning LinkEAD of the first match or an empty
    ''' string.
    ''' </summary>
    Public Function RetornaLinkEAD(ByVal usuario As String, ByVal formulario As String) As String

        Dim link As String = ""

        If novidades.Count = 0 Then
            Return link
        End If

        Try
            Dim linkEAD As List(Of Novidade)
            linkEAD = novidades.Select(Function(x) New Novidade With {.LinkEAD = x.LinkEAD, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                               .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            If linkEAD.Count > 0 Then
                link = linkEAD(0).LinkEAD
            End If

        Catch ex As Exception
            Throw
        End Try

        Return link

    End Function

    ''' <summary>
    ''' An empty cache and a missing match both yield the default Date (Date.MinValue), since
    ''' Nothing converts to that value and data is never assigned when nothing matches.
    ''' </summary>
    Public Function RetornaDataNovidade(ByVal usuario As String, ByVal formulario As String) As Date

        If novidades.Count = 0 Then
            Return Nothing
        End If

        Dim data As Date

        Try
            Dim dataNovidade As List(Of Novidade)
            dataNovidade = novidades.Select(Function(x) New Novidade With {.DataNovidade = x.DataNovidade, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                                    .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            If dataNovidade.Count > 0 Then
                data = dataNovidade(0).DataNovidade
            End If

        Catch ex As Exception
            Throw
        End Try

        Return data

    End Function

    ''' <summary>
    ''' An empty cache and a missing match both yield 0: Nothing converts to 0 for Integer, and
    ''' numTarefa keeps its default when nothing matches.
    ''' </summary>
    Public Function RetornaNumeroTarefa(ByVal usuario As String, ByVal formulario As String) As Integer

        If novidades.Count = 0 Then
            Return Nothing
        End If

        Dim numTarefa As Integer

        Try
            Dim numeroTarefa As List(Of Novidade)
            numeroTarefa = novidades.Select(Function(x) New Novidade With {.NumeroTarefa = x.NumeroTarefa, .Usuario = x.Usuario, .Formulario = x.Formulario}) _
                                    .Where(Function(g) g.Formulario.ToUpper.Equals(formulario.ToUpper) AndAlso g.Usuario.ToUpper.Equals(usuario.ToUpper)).ToList()

            If numeroTarefa.Count > 0 Then
                numTarefa = numeroTarefa(0).NumeroTarefa
            End If

        Catch ex As Exception
            Throw
        End Try

        Return numTarefa

    End Function

    ''' <summary>
    ''' Removes every cached entry for the user and screen. Only the arguments are upper-cased here,
    ''' so the match depends on PreencherListaNovidades having stored both fields upper-cased; the
    ''' non-short-circuit And evaluates both comparisons for each entry.
    ''' </summary>
    Public Sub RemoverDaLista(ByVal usuario As String, ByVal formulario As String)
        If novidades.Count = 0 Then
            Return
        End If

        Try

            novidades.RemoveAll(Function(x) x.Usuario = usuario.ToUpper And x.Formulario = formulario.ToUpper)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
