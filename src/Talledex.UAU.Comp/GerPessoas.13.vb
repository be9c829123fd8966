' Reads and writes the address, fiscal and document data of a person record, and copies a person's
' addresses onto a linked prospect. Queries either build SQL text with StringBuilder and hand it
' to a repository's loadDefaultView or ExecuteSql, or fill the repository's Where fields and call
' Query.Load. Saves follow a fixed order: validate the key, look the row up by primary key, then
' call Alter when a row exists and Insert when none does. Address deletion and the prospect copy
' add side effects after the data change: an audit log entry, or an internal comment whose
' attachment links are then refreshed.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports Talledex.UAU.Repositorio

Partial Public Class GerPessoas
    Implements IDisposable

    ''' <summary>
    ''' Loads one person row combined with its individual-person data, one document type, the
    ''' address whose Tipo_pend is 0 and its phone rows. All joins are LEFT JOINs, so a person
    ''' missing any of these still comes back, with those columns null. A person with several phone
    ''' rows yields one result row per phone.
    ''' </summary>
    Public Function ConsultarContadorPorPessoa(codigoPessoa As Integer) As Talledex.UAU.Repositorio.Pessoas
        Try
            Dim objetoRepositorio As New Talledex.UAU.Repositorio.Pessoas()

            Dim sqlCommand As New StringBuilder()
            sqlCommand.AppendLine("Select Pessoas.*, Registro_Doc, UF_Doc, DataValidade_Doc, SeqConselho_Doc, Ddd_tel, Fone_tel, PesEndereco.* ")
            sqlCommand.AppendLine("FROM Pessoas")
            sqlCommand.AppendLine("LEFT JOIN PesFis")
            sqlCommand.AppendLine("   On PesFis.cod_pf = Pessoas.Cod_pes")
            sqlCommand.AppendLine("LEFT JOIN PessoasDoc")
            sqlCommand.AppendFormat("   On PesFis.cod_pf = PessoasDoc.CodPes_Doc And PessoasDoc.Tipo_Doc = {0}", 3)
            sqlCommand.AppendLine("LEFT JOIN PesEndereco")
            sqlCommand.AppendLine("   On Pessoas.Cod_pes = PesEndereco.Codpes_pend ")
            sqlCommand.AppendLine("  And PesEndereco.Tipo_pend = 0 /* Principal */")
            sqlCommand.AppendLine("LEFT JOIN  PesTel")
            sqlCommand.AppendLine("   On PesTel.pes_tel = Pessoas.cod_pes")
            ' The person code is written straight into the SQL text, so it must be a valid
            ' Integer. For example, 15 gives "WHERE Pessoas.cod_pes = 15".
            sqlCommand.AppendFormat("WHERE Pessoas.cod_pes = {0}", codigoPessoa)
            ' The repository returned is filled from this ad hoc SELECT, so its columns are the
            ' ones listed above.
            objetoRepositorio.loadDefaultView(sqlCommand.ToString)
            Return objetoRepositorio
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Primary-key lookup of one address by person code and address type; the result has RowCount 0
    ''' when no such row exists, which GravarEnderecoPessoa uses to choose between insert and
    ''' update.
    ''' </summary>
    Public Function ConsultarEnderecoPessoasPorChave(
         Cod_pend As System.Int32,
         Tipo_pend As System.Int32
     ) As Talledex.UAU.Repositorio.PesEndereco
        Try
            Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesEndereco()
            objetoRepositorio.LoadByPrimaryKey(
                       Cod_pend,
                       Tipo_pend
                    )
            Return objetoRepositorio
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads every address of the person, of any type, with the nationality column from PesFis; a
    ''' person with no PesFis row still gets address rows, with nacion_pf null.
    ''' </summary>
    Public Function ConsultarEnderecoPessoasPorCod(
         Cod_pend As System.Int32
     ) As Talledex.UAU.Repositorio.PesEndereco
        Try
            Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesEndereco()
            Dim sqlCommand As New StringBuilder()
            sqlCommand.AppendLine("Select e.*, p.nacion_pf")
            sqlCommand.AppendLine("FROM PesEndereco As e")
            sqlCommand.AppendLine("LEFT JOIN PesFis As p On p.cod_pf = e.CodPes_pend")
            sqlCommand.AppendFormat("WHERE e.CodPes_pend = {0}", Cod_pend)
            objetoRepositorio.loadDefaultView(sqlCommand.ToString)
            Return objetoRepositorio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Failures come back inside the ResultadoExecucao rather than as exceptions. Validation
    ''' messages are returned unchanged, and any exception's message is added to the result.
    ''' </summary>
    Public Function GravarEnderecoPessoa(Endereco As Repositorio.PesEnderecoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesEndereco
        resultado.Sucesso = True
        Try
            ' The validation result replaces the one created above, so its Sucesso and messages
            ' are what the caller receives when nothing throws.
            resultado = ValidarChavePesEndereco(Endereco)
            If resultado.Sucesso = False Then
                Return resultado
            End If
            ' The lookup runs before the text clean-up, so the existence check uses the key only;
            ' the cleaned street and district are what end up stored by either branch.
            objetoRepositorio = ConsultarEnderecoPessoasPorChave(Endereco.CodPes_pend, Endereco.Tipo_pend)
            Endereco.Endereco_pend = TrocarCaracteresEspeciais(Endereco.Endereco_pend)
            Endereco.Bairro_pend = TrocarCaracteresEspeciais(Endereco.Bairro_pend)

            ' Any row found for this person and type means the address already exists, so it is
            ' updated; otherwise a new row is inserted.
            If objetoRepositorio.RowCount > 0 Then
                AlterarEnderecoPessoa(Endereco)
            Else
                InserirEnderecoPessoa(Endereco)
            End If
            Return resultado
        Catch ex As Exception
            ' Any exception from the lookup, the text clean-up, or the insert or update lands
            ' here, so the caller only sees Sucesso = False and the exception message.
            resultado.Sucesso = False
            resultado.AddMensagem(ex.Message)
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Runs both checks before returning, so a record missing both the person code and the type
    ''' gets two messages in one result.
    ''' </summary>
    Private Function ValidarChavePesEndereco(infoPesEndereco As PesEnderecoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = True
        Try
            If IsDBNull(infoPesEndereco.CodPes_pend) Then
                resultado.AddMensagem("O código da pessoa deve ser informado!")
                resultado.Sucesso = False
            End If
            If IsDBNull(infoPesEndereco.Tipo_pend) Then
                resultado.AddMensagem("O tipo de endereço deve ser informado!")
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates its own repository for each call, so inserts do not share state with the lookup done
    ''' by the caller.
    ''' </summary>
    Public Sub InserirEnderecoPessoa(infoPesEndereco As PesEnderecoInfo)
        Dim objetoRepositorio As New Repositorio.PesEndereco()
        Try
            objetoRepositorio.Insert(infoPesEndereco)
        Catch ex As Exception
            Throw
        Finally
            If Not objetoRepositorio Is Nothing Then
                objetoRepositorio = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors InserirEnderecoPessoa but calls Alter; the row to change is identified by the key
    ''' fields inside infoPesEndereco.
    ''' </summary>
    Public Sub AlterarEnderecoPessoa(infoPesEndereco As PesEnderecoInfo)
        Dim objetoRepositorio As New Repositorio.PesEndereco()
        Try
            objetoRepositorio.Alter(infoPesEndereco)
        Catch ex As Exception
            Throw
        Finally
            If Not objetoRepositorio Is Nothing Then
                objetoRepositorio = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Each address column falls back to the address whose Tipo_pend is 0 belonging to the person
    ''' referenced in CodEmp_pend. For example, a commercial address with a null Cidade_pend and
    ''' CodEmp_pend 42 takes the city from person 42's address with Tipo_pend 0.
    ''' </summary>
    Public Function ConsultarEnderecoPorPessoa(CodPes_pend As Integer, Optional carregarVazio As Boolean = False) As Repositorio.PesEndereco
        Try
            Dim repositorio As New Repositorio.PesEndereco
            Dim sqlCommand As New StringBuilder

            sqlCommand.AppendLine("Select PesEndereco.CodPes_pend, PesEndereco.Tipo_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.Endereco_pend, PesEnderecoComercial.Endereco_pend) As Endereco_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.Bairro_pend, PesEnderecoComercial.Bairro_pend) As Bairro_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.Cidade_pend, PesEnderecoComercial.Cidade_pend) As Cidade_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.UF_pend, PesEnderecoComercial.UF_pend) As UF_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.CEP_pend, PesEnderecoComercial.CEP_pend) As CEP_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.NumEnd_pend, PesEnderecoComercial.NumEnd_pend) As NumEnd_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.ComplEndereco_pend, PesEnderecoComercial.ComplEndereco_pend) As ComplEndereco_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.ReferEnd_pend, PesEnderecoComercial.ReferEnd_pend) As ReferEnd_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.Proprio_pend, PesEnderecoComercial.Proprio_pend) As Proprio_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.NumCid_pend, PesEnderecoComercial.NumCid_pend) As NumCid_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.NumBrr_pend, PesEnderecoComercial.NumBrr_pend) As NumBrr_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.NumLogr_pend, PesEnderecoComercial.NumLogr_pend) As NumLogr_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.CodEmp_pend, PesEnderecoComercial.CodEmp_pend) As CodEmp_pend,")
            ' The name is the one exception to the pattern: when NomeEmp_pend is null it falls
            ' back to the referenced person's nome_pes, not to an address column.
            sqlCommand.AppendLine("	ISNULL(PesEndereco.NomeEmp_pend, Pessoas.nome_pes) As NomeEmp_pend,")
            sqlCommand.AppendLine("	ISNULL(PesEndereco.TipoEndEmp_pend, PesEnderecoComercial.TipoEndEmp_pend) As TipoEndEmp_pend")
            sqlCommand.AppendLine("FROM PesEndereco ")
            sqlCommand.AppendLine("LEFT JOIN Pessoas ")
            ' The Pessoas join is keyed on CodEmp_pend, not on the address owner, so Pessoas here
            ' is the referenced person.
            sqlCommand.AppendLine("	On cod_pes = PesEndereco.CodEmp_pend")
            sqlCommand.AppendLine("LEFT JOIN PesEndereco As PesEnderecoComercial")
            sqlCommand.AppendLine("    On PesEnderecoComercial.CodPes_pend = Pessoas.cod_pes")
            sqlCommand.AppendLine("    And PesEnderecoComercial.Tipo_pend = 0 /* Principal */")

            ' WHERE 0=1 matches no row, so the caller gets an empty repository that still carries
            ' the column layout of this SELECT.
            If carregarVazio Then
                sqlCommand.AppendLine("WHERE 0=1")
            Else
                ' Returns every address type of the person, one row per Tipo_pend, each with its
                ' own fallback values.
                sqlCommand.AppendFormat("WHERE PesEndereco.CodPes_pend = '{0}'", CodPes_pend)
            End If

            repositorio.loadDefaultView(sqlCommand.ToString())
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the address types a person actually has filled in; rows whose Endereco_pend is NULL
    ''' are left out.
    ''' </summary>
    Public Function ConsultarTipoEndereco(CodPes_pend As Integer) As Repositorio.PesEndereco
        Try
            Dim repositorio As New Repositorio.PesEndereco
            Dim sqlCommand As New StringBuilder

            sqlCommand.AppendLine("Select PesEndereco.Tipo_pend")
            sqlCommand.AppendLine("FROM PesEndereco ")
            ' A person with only empty address rows yields an empty result here even though
            ' ConsultarEnderecoPorPessoa would still return those rows.
            sqlCommand.AppendFormat("WHERE PesEndereco.CodPes_pend = '{0}' and Endereco_pend IS NOT NULL", CodPes_pend)

            repositorio.loadDefaultView(sqlCommand.ToString())
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the repository's Where fields instead of SQL text, filtering on both key columns, so at
    ''' most the one matching address is loaded.
    ''' </summary>
    Public Function ConsultarEnderecoPorPessoaETipo(codigoPessoa As Integer, tipoPessoa As Byte) As Repositorio.PesEndereco
        Dim repositorio As New Repositorio.PesEndereco
        Try
            With repositorio
                .Where.CodPes_pend.Value = codigoPessoa
                .Where.Tipo_pend.Value = tipoPessoa
                .Query.Load()
            End With
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes all three address types of the person; each Delete is called by primary key, one per
    ''' type.
    ''' </summary>
    Public Sub ExcluirEnderecoPessoa(intCodPessoa As Integer)
        Dim objetoRepositorio As New Repositorio.PesEndereco()
        Try
            ' The audit entry is written only after all three deletes succeed; an exception from
            ' any delete skips the log and reaches the caller.
            objetoRepositorio.Delete(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Principal)
            objetoRepositorio.Delete(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Cobranca)
            objetoRepositorio.Delete(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Comercial)

            ' The Using block disposes the audit logger even when GravarLog throws.
            Using logAuditoria As New LogAuditoriaLgpd()

                logAuditoria.GravarLog(
                   3,
                         Me.ContextoUsoLGPD.CadastroPessoa, intCodPessoa)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If Not objetoRepositorio Is Nothing Then
                objetoRepositorio = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a prospect's addresses with copies of the person's current addresses, then records
    ''' an internal comment on the prospect.
    ''' </summary>
    Public Sub AtualizarProspectEndereco(intCodPessoa As Integer, intCodProspect As Integer, usuarioLogado As String)

        Try
            Dim objetoRepositorio As New Talledex.UAU.Repositorio.ProspectEndereco()
            Dim objetoProspectEndereco As New Talledex.UAU.Repositorio.ProspectEnderecoInfo

            Dim enderecoPrincipal As Talledex.UAU.Repositorio.PesEnderecoInfo
            Dim enderecoCobranca As Talledex.UAU.Repositorio.PesEnderecoInfo
            Dim enderecoComercial As Talledex.UAU.Repositorio.PesEnderecoInfo
            Dim listaTiposEnderecoPessoa As Enumeradores.TipoEnderecoPessoa
            Dim Gerprospect As New GerProspect
            Dim strComentario As String

            Dim objAnexo As New GerAnexo

            ' A prospect code of -1 means no prospect is linked, so nothing is deleted, copied or
            ' logged.
            If intCodProspect = -1 Then Exit Sub

            ' The prospect's existing addresses are cleared first, so the inserts below never
            ' collide with old rows; if a later step fails, the prospect may be left with fewer
            ' addresses.
            Gerprospect.ExcluirEnderecoProspect(intCodProspect)

            ' GetInfoData is taken from each primary-key lookup; for a type the person lacks, the
            ' info object comes from an empty repository.
            enderecoPrincipal = ConsultarEnderecoPessoasPorChave(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Principal).GetInfoData()
            enderecoCobranca = ConsultarEnderecoPessoasPorChave(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Cobranca).GetInfoData()
            enderecoComercial = ConsultarEnderecoPessoasPorChave(intCodPessoa, Enumeradores.TipoEnderecoPessoa.Comercial).GetInfoData()

            ' Walks the address types from Principal to Comercial and builds one prospect address
            ' per type.
            For listaTiposEnderecoPessoa = Enumeradores.TipoEnderecoPessoa.Principal To Enumeradores.TipoEnderecoPessoa.Comercial
                Select Case listaTiposEnderecoPessoa
                    Case Enumeradores.TipoEnderecoPessoa.Principal
                        objetoProspectEndereco = MontaObjetoPessoaEnderecoProspect(intCodProspect, enderecoPrincipal)
                    Case Enumeradores.TipoEnderecoPessoa.Cobranca
                        objetoProspectEndereco = MontaObjetoPessoaEnderecoProspect(intCodProspect, enderecoCobranca)
                    Case Enumeradores.TipoEnderecoPessoa.Comercial
                        ' Only the commercial address is checked for existence, by testing for a
                        ' person code above 0. When the person has none, nothing is inserted for
                        ' that type; principal and billing copies are always built.
                        If enderecoComercial.CodPes_pend > 0 Then
                            objetoProspectEndereco = MontaObjetoPessoaEnderecoProspect(intCodProspect, enderecoComercial)
                        Else
                            objetoProspectEndereco = Nothing
                        End If
                End Select

                ' Nothing here marks the commercial address as absent, so the check skips the
                ' insert for that case.
                If objetoProspectEndereco IsNot Nothing Then
                    objetoRepositorio.Insert(objetoProspectEndereco)
                End If
            Next
            ' The comment text names both codes. For example, prospect 7 and person 15 give "Os
            ' Endereços do prospect [ 7 ] foram alterados via cadastro da pessoa [ 15 ]
            ' vinculado.".
            strComentario = "Os Endereços do prospect [ " & intCodProspect & " ] foram alterados via cadastro da pessoa [ " & intCodPessoa & " ] vinculado."
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & intCodProspect), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' The comment is grouped under the key "PROSPECT " followed by the code, upper-cased,
            ' and the same key is passed here so the links refresh for that comment group.
            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & intCodProspect), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a prospect address from a person address, field by field. The prospect number becomes
    ''' NumPpt_pend and the type is copied as is.
    ''' </summary>
    Private Function MontaObjetoPessoaEnderecoProspect(
                     ByVal codProspect As Integer,
                     ByVal oPesEnderecoInfo As Talledex.UAU.Repositorio.PesEnderecoInfo
                     ) As Talledex.UAU.Repositorio.ProspectEnderecoInfo

        Dim objetoRepositorio As New Talledex.UAU.Repositorio.ProspectEnderecoInfo

        Try
            With objetoRepositorio
                .NumPpt_pend = codProspect
                .Tipo_pend = oPesEnderecoInfo.Tipo_pend

                ' Each column is checked with IsColumnNull first. Null source columns become null
                ' target columns instead of reading the typed property of a null value, and every
                ' field below repeats this pattern.
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.Endereco_pend)) Then
                    .SetColumnNull(.ColumnNames.Endereco_pend)
                Else
                    .Endereco_pend = oPesEnderecoInfo.Endereco_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.NumEnd_pend)) Then
                    .SetColumnNull(.ColumnNames.NumEnd_pend)
                Else
                    .NumEnd_pend = oPesEnderecoInfo.NumEnd_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.Bairro_pend)) Then
                    .SetColumnNull(.ColumnNames.Bairro_pend)
                Else
                    .Bairro_pend = oPesEnderecoInfo.Bairro_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.Cidade_pend)) Then
                    .SetColumnNull(.ColumnNames.Cidade_pend)
                Else
                    .Cidade_pend = oPesEnderecoInfo.Cidade_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.UF_pend)) Then
                    .SetColumnNull(.ColumnNames.UF_pend)
                Else
                    .UF_pend = oPesEnderecoInfo.UF_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.CEP_pend)) Then
                    .SetColumnNull(.ColumnNames.CEP_pend)
                Else
                    .CEP_pend = oPesEnderecoInfo.CEP_pend
                End If

                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.ComplEndereco_pend)) Then
                    .SetColumnNull(.ColumnNames.ComplEndereco_pend)
                Else
                    .ComplEndereco_pend = oPesEnderecoInfo.ComplEndereco_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.ReferEnd_pend)) Then
                    .SetColumnNull(.ColumnNames.ReferEnd_pend)
                Else
                    .ReferEnd_pend = oPesEnderecoInfo.ReferEnd_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.Proprio_pend)) Then
                    .SetColumnNull(.ColumnNames.Proprio_pend)
                Else
                    .Proprio_pend = oPesEnderecoInfo.Proprio_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.NumCid_pend)) Then
                    .SetColumnNull(.ColumnNames.NumCid_pend)
                Else
                    .NumCid_pend = oPesEnderecoInfo.NumCid_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.NumBrr_pend)) Then
                    .SetColumnNull(.ColumnNames.NumBrr_pend)
                Else
                    .NumBrr_pend = oPesEnderecoInfo.NumBrr_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.NumLogr_pend)) Then
                    .SetColumnNull(.ColumnNames.NumLogr_pend)
                Else
                    .NumLogr_pend = oPesEnderecoInfo.NumLogr_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.CodEmp_pend)) Then
                    .SetColumnNull(.ColumnNames.CodEmp_pend)
                Else
                    .CodEmp_pend = oPesEnderecoInfo.CodEmp_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.NomeEmp_pend)) Then
                    .SetColumnNull(.ColumnNames.NomeEmp_pend)
                Else
                    .NomeEmp_pend = oPesEnderecoInfo.NomeEmp_pend
                End If
                If (oPesEnderecoInfo.IsColumnNull(oPesEnderecoInfo.ColumnNames.TipoEndEmp_pend)) Then
                    .SetColumnNull(.ColumnNames.TipoEndEmp_pend)
                Else
                    .TipoEndEmp_pend = oPesEnderecoInfo.TipoEndEmp_pend
                End If

            End With
            Return objetoRepositorio
        Catch ex As Exception
            Throw
        Finally
            ' Clearing the locals in Finally does not affect the caller, because the Return value
            ' was already evaluated before Finally runs.
            objetoRepositorio = Nothing
            oPesEnderecoInfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up street and district numbers for a postal code and a street name, returning a raw
    ''' ADODB Recordset with the district, street and city identifiers.
    ''' </summary>
    Public Function ConsultarEnderecoPorLogradouroEndereco(ByVal Endereco As String, ByVal Cep As String, Optional carregarVazio As Boolean = False) As Recordset
        Try
            Dim strSQL As New StringBuilder
            Dim Rst As New Recordset
            Dim objEndereco As New LogBairro
            With strSQL
                .Clear()
                .Append(" SELECT LogBairro.NumBrr_logBrr, LogBairro.NumLogr_logBrr, Bairro.NumCid_brr ")
                .Append(" FROM Logradouro ")
                .Append(" INNER JOIN LogBairro ")
                .Append(" ON Logradouro.Num_logr = LogBairro.NumLogr_logBrr ")
                .Append(" INNER JOIN Bairro ")
                .Append(" ON LogBairro.NumBrr_logBrr = Bairro.Num_brr ")
                ' Single quotes in both inputs are doubled so they stay inside the SQL literals.
                ' The street name is trimmed and matched as a substring: for example, " Paulista "
                ' becomes "%Paulista%". The postal code must match exactly.
                .Append(String.Format(" WHERE CEP_Logr = '{0}' AND Desc_Logr Like '%' + '{1}' + '%' ", Replace(Cep, "'", "''"), Replace(Trim(Endereco), "'", "''")))

            End With
            Dim sql As String = strSQL.ToString


            ' The query text already carries its values, so the parameter list passed along is
            ' empty.
            Dim lstParametros As New ListDictionary
            Rst = objEndereco.LoadSqlRecordset(sql, lstParametros, CommandTypeEnum.adCmdText)


            Return Rst
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A code of 0 or below drops the person filter, loading addresses of the given type for every
    ''' person.
    ''' </summary>
    Public Function ConsultarPesEndereco(codigo As Integer, tipo As Integer) As Repositorio.PesEndereco
        Dim repositorio As New Repositorio.PesEndereco
        Try
            With repositorio
                If codigo > 0 Then
                    .Where.CodPes_pend.Value = codigo
                End If
                .Where.Tipo_pend.Value = tipo
                .Query.Load()
            End With
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the RNE rows of one person, or every RNE row when the code is 0 or below.
    ''' </summary>
    Public Function ConsultarPessoasRNE(codigo As Integer) As Repositorio.PessoasRNE
        Dim repositorio As New Repositorio.PessoasRNE
        Try
            With repositorio
                If codigo > 0 Then
                    .Where.CodPes_Rne.Value = codigo
                End If
                .Query.Load()
            End With
            Return repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposing branch releases nothing; only the flag changes, and it is set even on
        ' repeat calls.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' No finalizer work is left to do once Dispose has run, so the object is taken off the
        ' finalization queue.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Saves fiscal data by primary key, updating the row when it exists and inserting it
    ''' otherwise. It returns text rather than a ResultadoExecucao: the result's Mensagem on
    ''' success, a fixed failure message on any exception.
    ''' </summary>
    Public Function GravarPessoaFiscal(PessoaFiscal As Repositorio.PesFiscalInfo) As String
        Dim resultado As New ResultadoExecucao
        Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesFiscal
        Try
            ' The existence check uses only CodPes_pfis, since PesFiscal is looked up by that
            ' single key.
            If ConsultarPessoaFiscalPorChave(PessoaFiscal.CodPes_pfis).RowCount > 0 Then
                AlterarPessoaFiscal(PessoaFiscal)
            Else
                InserirPessoaFiscal(PessoaFiscal)
            End If
            resultado.Sucesso = True
            ' Nothing is added to the result on success, so the caller receives whatever Mensagem
            ' holds on a new ResultadoExecucao.
            Return resultado.Mensagem
        Catch ex As Exception
            resultado.Sucesso = False
            ' The exception itself is not passed on; callers only see this message.
            Return "Falha na gravação dos dados fiscais da pessoa."
        End Try
    End Function

    ''' <summary>
    ''' Primary-key lookup of the fiscal row of one person; RowCount is 0 when the person has none.
    ''' </summary>
    Public Function ConsultarPessoaFiscalPorChave(
    CodPes_pfis As System.Int32
) As Talledex.UAU.Repositorio.PesFiscal
        Try
            Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesFiscal()
            objetoRepositorio.LoadByPrimaryKey(
                        CodPes_pfis)
            Return objetoRepositorio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the person's ICMS contributor type and final-consumer flag as a one-row Recordset,
    ''' with fixed defaults where the fiscal data is missing.
    ''' </summary>
    Public Function ConsultarTipoContribuinteEConsumidorFinalDaPessoaFiscal(CodPessoa As Integer) As Recordset
        Dim objetoRepositorio As New Talledex.UAU.Repositorio.PesFiscal()

        Try
            ' Starting from Pessoas with a LEFT JOIN means a person without a PesFiscal row still
            ' gets one row carrying the defaults 9 and 1; a person code that does not exist
            ' returns no rows.
            Dim sql As String = String.Format("SELECT ISNULL(TipoContribuinteICMS_pfis, 9) AS TipoContribuinteICMS_pfis, 
                           ISNULL(ConsumidorFinal_pfis, 1) AS ConsumidorFinal_pfis 
                    FROM Pessoas
                    LEFT JOIN PesFiscal
                        ON PesFiscal.CodPes_pfis = Pessoas.Cod_pes
                    WHERE cod_pes = {0}", CodPessoa)
            ' The SQL is run through the repository's ExecuteSql with no parameters, and the
            ' Recordset is returned as is.
            Return objetoRepositorio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Private, so fiscal rows are only inserted through GravarPessoaFiscal after its existence
    ''' check.
    ''' </summary>
    Private Sub InserirPessoaFiscal(infoPesFiscal As PesFiscalInfo)
        Dim objetoRepositorio As New PesFiscal()
        Try
            objetoRepositorio.Insert(infoPesFiscal)
        Catch ex As Exception
            Throw
        Finally
            If Not objetoRepositorio Is Nothing Then
                objetoRepositorio = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Private update counterpart of InserirPessoaFiscal, reached only when GravarPessoaFiscal
    ''' found an existing row.
    ''' </summary>
    Private Sub AlterarPessoaFiscal(infoPesFiscal As PesFiscalInfo)
        Dim objetoRepositorio As New PesFiscal()
        Try
            objetoRepositorio.Alter(infoPesFiscal)
        Catch ex As Exception
            Throw
        Finally
            If Not objetoRepositorio Is Nothing Then
                objetoRepositorio = Nothing
            End If
        End Try
    End Sub

End Class
