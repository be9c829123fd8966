' Implements the business operations for construction site diaries ("DiarioObra"), the catalogue
' of site occurrences ("OcorrenciasObra") and the link rows that attach occurrences to a diary
' ("OcorrenciaDiarioObra"), all through the repository entities. Query methods either load an
' entity and hand it back for the caller to read, or only build and return SQL text for the caller
' to run. The diary save methods check a user permission on "OBDIARIOOBRA" before writing and
' report a refusal in a ResultadoExecucao rather than by throwing. Deleting a diary first removes
' its occurrence links through the link methods, and attachment upload stores a file and links its
' relative path to the diary.
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports UAUADODB

''' <summary>
''' ComClass exposes this class and its public members to COM callers, so public signatures here are
''' part of that interface.
''' </summary>
<ComClass()>
Public Class GerDiarioObra

#Region "Métodos de Consulta"
    ''' <summary>
    ''' Returns the loaded entity, not a list, so the caller walks its rows; diaries come ordered by
    ''' number ascending.
    ''' </summary>
    Public Function ConsultarDiarioObra(empresa_dob As Integer, obra_dob As String) As DiarioObra
        Dim ent As New DiarioObra
        Try
            ' Both Where values are combined with AND by Load, so only diaries of this company and
            ' this work are loaded.
            With ent.Where
                .Empresa_dob.Value = empresa_dob
                .Obra_dob.Value = obra_dob
            End With

            With ent.Query
                .AddOrderBy(_DiarioObra.ColumnNames.Num_dob, WhereParameter.Dir.ASC)
                .Load("AND")
            End With

            Return ent
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads one diary by its number and returns its data as a DiarioObraInfo; ExcluirDiarioObra
    ''' relies on this to tell whether the diary exists.
    ''' </summary>
    Public Function ConsultarDiarioObraPelaChave(numero_dob As Integer) As DiarioObraInfo
        Dim ent As New DiarioObra
        Try
            ent.LoadByPrimaryKey(numero_dob)

            Return ent.GetInfoData()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Finds the diary of a company and work on a given date and returns its number, or 0 when
    ''' there is none, so 0 acts as "not found" for callers.
    ''' </summary>
    Public Function ConsultarNumeroDiarioObra(ByVal empresa_dob As Integer, ByVal obra_dob As String,
                                    ByVal data_dob As Date) As Integer
        Dim ent As New DiarioObra
        Try
            With ent.Where
                .Empresa_dob.Value = empresa_dob
                .Obra_dob.Value = obra_dob
                .Data_dob.Value = data_dob
            End With

            ent.Query.Load("AND")

            ' When more than one row matches, Num_dob is read from the entity's current row.
            If ent.RowCount = 0 Then
                Return 0
            Else
                Return ent.Num_dob
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds the SELECT text for the diary grid of one company and work without running it; the
    ''' caller executes the returned string.
    ''' </summary>
    Public Function RetornarConsultaDiarioObra(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String,
                                                Status As String) As String
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strWhere As StringBuilder = New StringBuilder()
        Try
            Using em As New DiarioObra
                With em.Query
                    .AddResultColumn(_DiarioObra.ColumnNames.Empresa_dob)
                    .AddResultColumn(_Empresas.ColumnNames.Desc_emp)
                    .AddResultColumn(_DiarioObra.ColumnNames.Obra_dob)
                    .AddResultColumn(_Obras.ColumnNames.Descr_obr)
                    .AddResultColumn(_DiarioObra.ColumnNames.Data_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.Status_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.Num_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.UsrCad_dob)
                    ' Anexos_dob is added by its literal name rather than through ColumnNames.
                    .AddResultColumn("Anexos_dob")
                End With

                ' The inner joins drop any diary whose company or company-and-work pair has no
                ' matching row in Empresas or Obras.
                With em
                    .Joins.Add(_Empresas.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(_Empresas.Schema.Name).Empresa_dob.JoinColumn = _Empresas.ColumnNames.Codigo_emp

                    .Joins.Add(_Obras.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(_Obras.Schema.Name).Empresa_dob.JoinColumn = _Obras.ColumnNames.Empresa_obr
                    .Joins(_Obras.Schema.Name).Obra_dob.JoinColumn = _Obras.ColumnNames.Cod_obr
                End With

                ' The filter is written by hand and appended right after the generated SELECT and
                ' joins.
                strSQL.Append(em.Query.GenerateSQL("AND"))

                ' CodigoEmpresa is a Short, so it is formatted as a bare number with no quoting.
                strWhere.AppendFormat(" WHERE {0} = {1} ", _DiarioObra.ColumnNames.Empresa_dob, CodigoEmpresa)
                ' Quotes inside the work code are doubled so the value stays one SQL string
                ' literal, for example O'1 becomes 'O''1'.
                strWhere.AppendFormat(" AND {0} = '{1}' ", _DiarioObra.ColumnNames.Obra_dob, Replace(CodigoObra, "'", "''"))
                ' An empty or Nothing Status leaves out the status filter, so all statuses are
                ' listed.
                If Not String.IsNullOrEmpty(Status) Then
                    strWhere.AppendFormat(" AND {0} IN({1}) ", _DiarioObra.ColumnNames.Status_dob, FormatarListaStatus(Status))
                End If

                strSQL.Append(strWhere.ToString())

                ' All three keys use the same direction argument {1}, so the rows are ordered by
                ' company, work and date, each descending.
                strSQL.AppendFormat(" ORDER BY {0} {1}, {2} {1}, {3} {1}", _DiarioObra.ColumnNames.Empresa_dob,
                                    WhereParameter.Dir.DESC.ToString(),
                                    _DiarioObra.ColumnNames.Obra_dob, _DiarioObra.ColumnNames.Data_dob)

                Return strSQL.ToString()
            End Using
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            strWhere = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same grid query as RetornarConsultaDiarioObra but for many works at once, taken from a text
    ''' list of company and work pairs.
    ''' </summary>
    Public Function RetornarConsultaDiarioObraMultiObra(ByVal strEmpresaObra As String,
                                               Status As String) As String
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strWhere As StringBuilder = New StringBuilder()
        Try
            Using em As New DiarioObra
                With em.Query
                    .AddResultColumn(_DiarioObra.ColumnNames.Empresa_dob)
                    .AddResultColumn(_Empresas.ColumnNames.Desc_emp)
                    .AddResultColumn(_DiarioObra.ColumnNames.Obra_dob)
                    .AddResultColumn(_Obras.ColumnNames.Descr_obr)
                    .AddResultColumn(_DiarioObra.ColumnNames.Data_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.Status_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.Num_dob)
                    .AddResultColumn(_DiarioObra.ColumnNames.UsrCad_dob)
                    .AddResultColumn("Anexos_dob")
                End With

                With em
                    .Joins.Add(_Empresas.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(_Empresas.Schema.Name).Empresa_dob.JoinColumn = _Empresas.ColumnNames.Codigo_emp

                    .Joins.Add(_Obras.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(_Obras.Schema.Name).Empresa_dob.JoinColumn = _Obras.ColumnNames.Empresa_obr
                    .Joins(_Obras.Schema.Name).Obra_dob.JoinColumn = _Obras.ColumnNames.Cod_obr

                    ' Joins the rows returned by fn_ListEmpObr for the pair list split on commas,
                    ' with quotes in the list doubled, so only diaries of the listed pairs remain.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(strEmpresaObra, "'", "''") & "',',')",
                        "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    ' The function's Empresa and Obra columns are matched to the diary's company
                    ' and work columns.
                    .Joins("EmpObras").Empresa_dob.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_dob.JoinColumn = "Obra"
                End With

                strSQL.Append(em.Query.GenerateSQL("AND"))

                ' Here the status filter opens the WHERE clause itself, because the pair
                ' restriction already comes from the join.
                If Not String.IsNullOrEmpty(Status) Then
                    strWhere.AppendFormat(" WHERE {0} IN({1}) ", _DiarioObra.ColumnNames.Status_dob, FormatarListaStatus(Status))
                End If

                strSQL.Append(strWhere.ToString())

                strSQL.AppendFormat(" ORDER BY {0} {1}, {2} {1}, {3} {1}", _DiarioObra.ColumnNames.Empresa_dob,
                                    WhereParameter.Dir.DESC.ToString(),
                                    _DiarioObra.ColumnNames.Obra_dob, _DiarioObra.ColumnNames.Data_dob)

                Return strSQL.ToString()
            End Using
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            strWhere = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Turns a comma-separated status list into SQL IN items. Numbers are written bare and
    ''' everything else as a quoted string literal. For example "1, 'A', B'" gives 1,'A','B''' and
    ''' "-3" stays -3.
    ''' </summary>
    Private Shared Function FormatarListaStatus(Status As String) As String
        Dim itens As New List(Of String)
        ' An empty entry, as in "1,,2", is not numeric and becomes '' in the output.
        For Each item As String In Status.Split(","c)
            Dim valor As String = item.Trim()
            Dim numero As Long
            ' Only a sign is allowed around the digits, and the trim has already removed spaces;
            ' "+5" is written back as 5, and a value too large for Long is treated as text.
            If Long.TryParse(valor, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, numero) Then
                itens.Add(numero.ToString(CultureInfo.InvariantCulture))
            Else
                ' An entry already wrapped in quotes is unwrapped and its doubled quotes undone
                ' first, so it is not quoted twice.
                If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                    valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
                End If
                ' Any quote left inside the value is doubled before wrapping, keeping each entry
                ' one literal.
                itens.Add("'" & valor.Replace("'", "''") & "'")
            End If
        Next
        ' Nothing is returned when Status has no items, so a single call always yields at least
        ' one item; Split never returns an empty array.
        Return String.Join(",", itens)
    End Function
    ''' <summary>
    ''' Ordernar is used as the name of the sort column, ascending, over the whole occurrence
    ''' catalogue.
    ''' </summary>
    Public Function ConsultarOcorrenciasCadastradasGeral(Ordernar As String) As OcorrenciasObra
        Dim ent As New OcorrenciasObra
        Try
            With ent.Query
                .AddOrderBy(Ordernar, WhereParameter.Dir.ASC)
                .Load("AND")
            End With

            Return ent
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Lists the catalogue occurrences not yet linked to the given diary, as a Recordset for
    ''' picking new links.
    ''' </summary>
    Public Function ConsultarOcorrenciasCadastradasGeralNaoDiario(NumDiario As Integer) As Recordset
        Dim ent As New OcorrenciaDiarioObra
        Try

            ' NumDiario is an Integer, so concatenating it puts a plain number into the subquery.
            Dim strSql As String = "SELECT Num_ocob, Descricao_ocob FROM OcorrenciasObra " &
                                   "WHERE Num_ocob NOT IN(SELECT NumOco_odo FROM OcorrenciaDiarioObra WHERE NumDiario_odo = " & NumDiario & ") " &
                                   "ORDER BY Num_ocob"
            Return ent.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the entity loaded by the occurrence number; when no row matches, the caller sees a
    ''' RowCount of zero.
    ''' </summary>
    Public Function ConsultarOcorrenciasObraPelaChave(NumeroOco As Integer) As OcorrenciasObra
        Dim ent As New OcorrenciasObra
        Try
            ent.LoadByPrimaryKey(NumeroOco)

            Return ent
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads the occurrences linked to one diary with their catalogue descriptions, ordered by
    ''' occurrence number ascending; ExcluirDiarioObra uses its RowCount to decide whether links
    ''' must be deleted.
    ''' </summary>
    Public Function ConsultarOcorrenciaDiarioObra(NumeroDiario As Integer) As OcorrenciaDiarioObra
        Dim ent As New OcorrenciaDiarioObra
        Try
            With ent.Query
                .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.NumDiario_odo)
                .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.NumOco_odo)
                .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.Motivo_odo)
                .AddResultColumn(_OcorrenciasObra.ColumnNames.Descricao_ocob)

                ' The inner join leaves out links whose occurrence number has no row in the
                ' catalogue.
                ent.Joins.Add(_OcorrenciasObra.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                ent.Joins(_OcorrenciasObra.Schema.Name).NumOco_odo.JoinColumn = _OcorrenciasObra.ColumnNames.Num_ocob

                ' The diary filter is set on the entity's Where before Load.
                ent.Where.NumDiario_odo.Value = NumeroDiario

                .AddOrderBy(_OcorrenciaDiarioObra.ColumnNames.NumOco_odo, WhereParameter.Dir.ASC)
                .Load("AND")
            End With

            Return ent
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True when this exact diary and occurrence pair is already linked, for example to avoid
    ''' inserting a duplicate link.
    ''' </summary>
    Public Function VerificarExisteOcorrenciaDiario(NumeroDiario As Integer,
                                           NumeroOco As Integer) As Boolean
        Dim ent As New OcorrenciaDiarioObra
        Try
            With ent.Where
                .NumDiario_odo.Value = NumeroDiario
                .NumOco_odo.Value = NumeroOco
            End With

            ent.Query.Load("AND")

            Return ent.RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True when the occurrence is linked to any diary, for example before removing it from the
    ''' catalogue.
    ''' </summary>
    Public Function VerificarExisteOcorrenciaDiario(NumeroOco As Integer) As Boolean
        Dim ent As New OcorrenciaDiarioObra
        Try
            With ent.Where
                .NumOco_odo.Value = NumeroOco
            End With

            ent.Query.Load("AND")

            Return ent.RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds, without running, the SELECT for the occurrences of one diary, with the same columns
    ''' and join as ConsultarOcorrenciaDiarioObra.
    ''' </summary>
    Public Function RetornarConsultaOcorrenciasDiarioObra(NumDiario As Integer) As String
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strWhere As StringBuilder = New StringBuilder()
        Try
            Using em As New OcorrenciaDiarioObra
                With em.Query
                    .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.NumDiario_odo)
                    .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.NumOco_odo)
                    .AddResultColumn(_OcorrenciaDiarioObra.ColumnNames.Motivo_odo)
                    .AddResultColumn(_OcorrenciasObra.ColumnNames.Descricao_ocob)

                End With

                With em
                    .Joins.Add(_OcorrenciasObra.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(_OcorrenciasObra.Schema.Name).NumOco_odo.JoinColumn = _OcorrenciasObra.ColumnNames.Num_ocob
                End With

                strSQL.Append(em.Query.GenerateSQL("AND"))

                ' NumDiario is an Integer, so it is formatted as a bare number.
                strWhere.AppendFormat(" WHERE {0} = {1} ", _OcorrenciaDiarioObra.ColumnNames.NumDiario_odo, NumDiario)
                strSQL.Append(strWhere.ToString())

                ' Unlike ConsultarOcorrenciaDiarioObra, this text orders by occurrence number
                ' descending.
                strSQL.AppendFormat(" ORDER BY {0} {1}", _OcorrenciaDiarioObra.ColumnNames.NumOco_odo,
                                    WhereParameter.Dir.DESC.ToString())

                Return strSQL.ToString()
            End Using
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            strWhere = Nothing
        End Try
    End Function

#End Region

#Region "Métodos de Persistencia"

    ''' <summary>
    ''' Inserts a new diary when the user stored in Info.UsrCad_dob holds the inclusion permission;
    ''' otherwise it returns Sucesso False with the permission message and writes nothing.
    ''' </summary>
    Public Function GravarDiarioObra(Info As DiarioObraInfo) As ResultadoExecucao
        Try
            Dim oRes As New ResultadoExecucao
            Dim ValidadePermissao As New ValidadePermissao
            Dim GerPermissoes As New GerPermissoes

            ' The user checked is the one recorded on the diary itself, not a separate parameter
            ' as in the update and delete methods.
            ValidadePermissao = GerPermissoes.UsuarioPossuiPermissao(Info.UsrCad_dob,
                                                                     "OBDIARIOOBRA",
                                                                     EnumPermissaoUAU.Inclusao)
            If Not ValidadePermissao.TemPermissao Then
                oRes.Mensagem = ValidadePermissao.MensValidacao
                oRes.Sucesso = False

                Return oRes
            End If


            Dim ent As New DiarioObra
            ent.Insert(Info)

            oRes.Sucesso = True
            Return oRes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Updates a diary when the given user holds the alteration permission, with the same refusal
    ''' result as GravarDiarioObra.
    ''' </summary>
    Public Function AtualizarDiarioObra(Info As DiarioObraInfo, Usuario As String) As ResultadoExecucao
        Try
            Dim oRes As New ResultadoExecucao
            Dim ValidadePermissao As New ValidadePermissao
            Dim GerPermissoes As New GerPermissoes

            ' Here the permission is checked for the Usuario argument, which may differ from the
            ' diary's creator.
            ValidadePermissao = GerPermissoes.UsuarioPossuiPermissao(Usuario,
                                                                     "OBDIARIOOBRA",
                                                                     EnumPermissaoUAU.Alteracao)
            If Not ValidadePermissao.TemPermissao Then
                oRes.Mensagem = ValidadePermissao.MensValidacao
                oRes.Sucesso = False

                Return oRes
            End If

            Dim ent As New DiarioObra
            ent.Alter(Info)

            oRes.Sucesso = True
            Return oRes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Deletes a diary and its occurrence links when the user holds the exclusion permission.
    ''' </summary>
    Public Function ExcluirDiarioObra(Numero As Integer, Usuario As String) As ResultadoExecucao
        Try
            Dim oRes As New ResultadoExecucao
            Dim ValidadePermissao As New ValidadePermissao
            Dim GerPermissoes As New GerPermissoes
            Dim Info As DiarioObraInfo = New DiarioObraInfo()

            ' The diary is looked up first; a number that loads nothing leaves UsrCad_dob as
            ' Nothing.
            Info = ConsultarDiarioObraPelaChave(Numero)

            ' When UsrCad_dob is Nothing, no permission check or delete runs and the method still
            ' returns Sucesso True.
            If Not IsNothing(Info.UsrCad_dob) Then
                ValidadePermissao = GerPermissoes.UsuarioPossuiPermissao(Usuario,
                                                                         "OBDIARIOOBRA",
                                                                         EnumPermissaoUAU.Exclusao)
                If Not ValidadePermissao.TemPermissao Then
                    oRes.Mensagem = ValidadePermissao.MensValidacao
                    oRes.Sucesso = False

                    Return oRes
                End If

                ' Links are removed before the diary so that no link row is left pointing at a
                ' removed diary.
                If ConsultarOcorrenciaDiarioObra(Numero).RowCount > 0 Then
                    ExcluirOcorrenciaDiarioObra(Numero)
                End If

                Dim ent As New DiarioObra
                ent.Delete(Numero)
            End If

            oRes.Sucesso = True
            Return oRes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves an uploaded file under the configured base folder and links its path to a diary by a
    ''' description built from the diary number.
    ''' </summary>
    Public Sub VincularArquivosAoDiarioObraUAUWeb(arquivo As Byte(), nomeArquivo As String, numDiario As Integer, usuario As String)
        Dim objConfiguracoesUAU As New GerConfiguracoesUAU()
        Dim objAnexo As New GerAnexo()

        Try
            Dim strCaminho As String
            ' For diary 15 the description is "DIARIOOBRA 15", which identifies the diary the
            ' attachment belongs to.
            Dim dmDescricao As String = "DIARIOOBRA " & numDiario
            ' Reads the base folder from the wcaminhofoto setting in the ConfGeral group.
            Dim caminhoUAUWeb As String = objConfiguracoesUAU.ConsultarConfigGerais("ConfGeral",
                                                                                            "wcaminhofoto", "-1")
            strCaminho = objAnexo.GravarArquivos(arquivo, nomeArquivo, caminhoUAUWeb)
            ' Removing the base folder from the returned path leaves a path relative to it;
            ' Replace removes every occurrence of that text, not only the leading one.
            strCaminho = Replace(strCaminho, caminhoUAUWeb, String.Empty)
            objAnexo.GravarCaminhoArqVinculado(dmDescricao, strCaminho, usuario, 0, "", 1, False, "", False, Nothing)
        Catch ex As Exception
            Throw ex
        Finally
            objConfiguracoesUAU = Nothing
            objAnexo = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Adds an occurrence to the catalogue; errors from the insert are passed on to the caller.
    ''' </summary>
    Public Sub GravarOcorrenciaObra(Info As OcorrenciasObraInfo)
        Try
            Dim ent As New OcorrenciasObra
            ent.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns True after the update; a failure surfaces as an exception, not as False.
    ''' </summary>
    Public Function AtualizarOcorrenciaObra(Info As OcorrenciasObraInfo) As Boolean
        Try
            Dim ent As New OcorrenciasObra
            ent.Alter(Info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Removes a catalogue occurrence by number; VerificarExisteOcorrenciaDiario(NumeroOco) can
    ''' tell first whether any diary still uses it.
    ''' </summary>
    Public Sub ExcluirOcorrenciaObra(NumeroOco As Integer)
        Try
            Dim ent As New OcorrenciasObra
            ent.Delete(NumeroOco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Links an occurrence to a diary as one OcorrenciaDiarioObra row.
    ''' </summary>
    Public Sub GravarOcorrenciaDiarioObra(Info As OcorrenciaDiarioObraInfo)
        Try
            Dim ent As New OcorrenciaDiarioObra
            ent.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Removes one link identified by diary and occurrence.
    ''' </summary>
    Public Sub ExcluirOcorrenciaDiarioObra(NumeroDiario As Integer, NumeroOco As Integer)
        Try
            Dim ent As New OcorrenciaDiarioObra
            ' The entity's Delete takes the occurrence number first, then the diary number, the
            ' reverse of this method's parameters.
            ent.Delete(NumeroOco, NumeroDiario)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Removes the links of one diary; ExcluirDiarioObra calls it before deleting the diary.
    ''' </summary>
    Public Sub ExcluirOcorrenciaDiarioObra(NumeroDiario As Integer)
        Try
            Dim ent As New OcorrenciaDiarioObra

            With ent.Where
                .NumDiario_odo.Value = NumeroDiario
            End With

            ' Only the rows of this diary are loaded, so the deletes below are limited to its
            ' links.
            ent.Query.Load("AND")

            With ent.DefaultView
                While Not .EOF
                    ' Each delete takes the occurrence number from the current row of the loaded
                    ' view together with the diary number.
                    ent.Delete(CInt(.Fields(_OcorrenciaDiarioObra.ColumnNames.NumOco_odo).Value), NumeroDiario)
                End While
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
