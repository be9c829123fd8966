' Exposes a prospect lookup endpoint and builds the repository records used to save a prospect.
' ConsultarTodosProspects asks the GerProspect component for a recordset, walks it row by row and
' turns each row into a ProspectResponsavel, returned with HTTP 200; any exception becomes a
' server-error response. The three private Preenche methods go the other way: they copy request
' models into ProspectInfo, ProspectFisInfo and ProspectEnderecoInfo. They share one rule: an
' empty string, or a value that compares equal to Nothing, marks the column null instead of being
' written. The physical-person and address builders take the prospect number as a separate
' argument, so the caller supplies the key their rows link to.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Net
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations

Namespace Prospect
    Partial Public Class ProspectController
        Inherits ApiController

#Region "Methods"
        ''' <summary>
        ''' Routed as ConsultarTodosProspects. The Swagger attributes only document the possible
        ''' responses: a list of ProspectResponsavel on success, and ResponseHandler bodies for the
        ''' error statuses.
        ''' </summary>
        <Route("ConsultarTodosProspects")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Models.Prospect.ProspectResponsavel)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarTodosProspects(ByVal request As Models.Prospect.ConsultarTodosProspectsRequest) As IHttpActionResult
            ' Everything, including reading the request, sits inside the Try. A missing request
            ' body therefore fails when its fields are read and comes back as a server error, not
            ' as an unhandled exception.
            Try
                Dim geracaoUau As New Comp.GerProspect
                ' This repository instance is never read below; only the component and the
                ' recordset take part in the query.
                Dim prospectRepositorio As New Repositorio.Prospect
                Dim pesquisaProspect As Models.Prospect.ProspectResponsavel
                Dim listaProspect As New List(Of Models.Prospect.ProspectResponsavel)
                Dim rsProspect As UAUrecordset

                ' The four arguments are passed in this order: the request's option value, its
                ' prospect code, a fixed False, and its seller code. The component's result is
                ' cast to DAL.BusinessEntity, and its DefaultView is used as a forward-only
                ' recordset. If the result is not a BusinessEntity, the cast throws and the Catch
                ' turns it into a server error.
                rsProspect = CType(geracaoUau.ConsultarTodosProspects(request.enumOpcaoTodos, request.codigoProspect, False, request.codigoVendedor), DAL.BusinessEntity).DefaultView

                ' Reads until EOF with MoveNext at the bottom of the loop, so each row is visited
                ' once. An empty result skips the loop and returns an empty list with 200 OK, not
                ' an error.
                Do While Not rsProspect.EOF
                    ' A new object is made for each row. Reusing one instance would make every
                    ' list entry point to the same object, which would end up holding only the
                    ' last row's values.
                    pesquisaProspect = New Models.Prospect.ProspectResponsavel()

                    ' Each column is checked with IsDBNull before conversion, because CType on a
                    ' DBNull value throws. A null column leaves that property at its default, so a
                    ' caller cannot tell a null from an unset value.
                    If Not IsDBNull(rsProspect.Fields("num_ppt").Value) Then
                        pesquisaProspect.numeroProspect = CType(rsProspect.Fields("num_ppt").Value, Integer)
                    End If
                    If Not IsDBNull(rsProspect.Fields("nome_ppt").Value) Then
                        pesquisaProspect.nomeProspect = CType(rsProspect.Fields("nome_ppt").Value, String)
                    End If
                    If Not IsDBNull(rsProspect.Fields("cpf_ppt").Value) Then
                        pesquisaProspect.cpfCnpj = CType(rsProspect.Fields("cpf_ppt").Value, String)
                    End If
                    ' This value is assigned without an explicit CType, so VB's implicit
                    ' conversion to the property's type is applied at run time. An incompatible
                    ' value fails here and ends up in the Catch.
                    If Not IsDBNull(rsProspect.Fields("codpesrespons_ppt").Value) Then
                        pesquisaProspect.numeroResponsavel = rsProspect.Fields("codpesrespons_ppt").Value
                    End If
                    If Not IsDBNull(rsProspect.Fields("nome_pes").Value) Then
                        pesquisaProspect.nomeResponsavel = CType(rsProspect.Fields("nome_pes").Value, String)
                    End If
                    ' The column is narrowed to Byte; a stored value above 255 or below 0 throws
                    ' an overflow, which aborts the whole request, not just this row.
                    If Not IsDBNull(rsProspect.Fields("tipo_ppt").Value) Then
                        pesquisaProspect.naturezaJuridica = CType(rsProspect.Fields("tipo_ppt").Value, Byte)
                    End If
                    If Not IsDBNull(rsProspect.Fields("datacad_ppt").Value) Then
                        pesquisaProspect.dataCadastro = CType(rsProspect.Fields("datacad_ppt").Value, Date)
                    End If
                    If Not IsDBNull(rsProspect.Fields("usrcad_ppt").Value) Then
                        pesquisaProspect.usuarioCadastro = CType(rsProspect.Fields("usrcad_ppt").Value, String)
                    End If
                    ' Like the responsible-person number, this is assigned without an explicit
                    ' conversion and relies on implicit conversion.
                    If Not IsDBNull(rsProspect.Fields("numccm_ppt").Value) Then
                        pesquisaProspect.canalComunicacao = rsProspect.Fields("numccm_ppt").Value
                    End If
                    If Not IsDBNull(rsProspect.Fields("datanasc_ppt").Value) Then
                        pesquisaProspect.dataNascimento = CType(rsProspect.Fields("datanasc_ppt").Value, Date)
                    End If
                    If Not IsDBNull(rsProspect.Fields("email_ppt").Value) Then
                        pesquisaProspect.email = CType(rsProspect.Fields("email_ppt").Value, String)
                    End If
                    ' Also converted implicitly; the client number comes from codpes_ppt, separate
                    ' from the responsible-person code read above.
                    If Not IsDBNull(rsProspect.Fields("codpes_ppt").Value) Then
                        pesquisaProspect.numeroCliente = rsProspect.Fields("codpes_ppt").Value
                    End If
                    If Not IsDBNull(rsProspect.Fields("contato_ppt").Value) Then
                        pesquisaProspect.contato = CType(rsProspect.Fields("contato_ppt").Value, String)
                    End If
                    If Not IsDBNull(rsProspect.Fields("anexos_ppt").Value) Then
                        pesquisaProspect.anexo = CType(rsProspect.Fields("anexos_ppt").Value, Byte)
                    End If
                    ' Narrowed to Int16, so values outside −32768..32767 throw and fail the
                    ' request. The same applies to the service location below.
                    If Not IsDBNull(rsProspect.Fields("coddvg_ppt").Value) Then
                        pesquisaProspect.veiculoDivulgacao = CType(rsProspect.Fields("coddvg_ppt").Value, Int16)
                    End If
                    If Not IsDBNull(rsProspect.Fields("numlca_ppt").Value) Then
                        pesquisaProspect.localAtendimento = CType(rsProspect.Fields("numlca_ppt").Value, Int16)
                    End If

                    ' The row is added to the list before MoveNext, so the order of the list
                    ' matches the order of the recordset.
                    listaProspect.Add(pesquisaProspect)
                    rsProspect.MoveNext()
                Loop

                ' Drops the local reference to the recordset once the loop has finished; the list
                ' already holds copies of all values read.
                rsProspect = Nothing

                Return Ok(listaProspect)
            Catch ex As Exception
                ' Every exception type, conversion failures included, is turned into the same
                ' server-error result by ResponseHandler.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Maps the API prospect model onto the repository row. The login is used as the creating
        ''' user only when the prospect has no number yet; otherwise the model's own usuarioCadastro
        ''' is kept.
        ''' </summary>
        Private Function PreencheDadosProspect(ByVal prospect As Models.Prospect.Prospect, ByVal login As String) As Repositorio.ProspectInfo
            Dim prospectInfo As New Repositorio.ProspectInfo

            Try
                With prospectInfo
                    ' Number and name are copied as they are, with no null handling. The number is
                    ' then tested below to tell a new prospect from an existing one.
                    .Num_ppt = prospect.numeroProspect
                    .Nome_ppt = prospect.nomeProspect

                    ' String fields treat Nothing and "" the same way: both mark the column null,
                    ' so an empty e-mail is never stored as an empty string.
                    If String.IsNullOrEmpty(prospect.email) Then
                        .SetColumnNull(prospectInfo.ColumnNames.Email_ppt)
                    Else
                        .Email_ppt = prospect.email
                    End If

                    If String.IsNullOrEmpty(prospect.contato) Then
                        .SetColumnNull(prospectInfo.ColumnNames.Contato_ppt)
                    Else
                        .Contato_ppt = prospect.contato
                    End If

                    If String.IsNullOrEmpty(prospect.cpfCnpj) Then
                        .SetColumnNull(prospectInfo.ColumnNames.CPF_ppt)
                    Else
                        .CPF_ppt = prospect.cpfCnpj
                    End If

                    ' A number equal to Nothing (the default of its type, for example 0 for an
                    ' integer) is taken as a new prospect. The attachments column is then forced
                    ' null whatever the model says, and the caller's login is recorded as the
                    ' creating user.
                    If .Num_ppt = Nothing Then
                        .SetColumnNull(prospectInfo.ColumnNames.Anexos_ppt)
                        .UsrCad_ppt = login
                    Else
                        ' For an existing prospect, the attachments flag is written only when the
                        ' model carries a value that does not compare equal to Nothing; otherwise
                        ' the column is nulled.
                        If prospect.anexo.Equals(Nothing) Then
                            .SetColumnNull(prospectInfo.ColumnNames.Anexos_ppt)
                        Else
                            .Anexos_ppt = prospect.anexo
                        End If

                        .UsrCad_ppt = prospect.usuarioCadastro
                    End If

                    ' The registration date always receives a value and is never nulled. A missing
                    ' date, or one matching the literal on the next line, falls back to today's
                    ' date.
                    If Not prospect.dataCadastro.Equals(Nothing) Then
                        If prospect.dataCadastro = "#12:00:00 AM#" Then
                            .DataCad_ppt = Date.Today
                        Else
                            ' FormatDateTime yields short-date text. Assigning it back to the date
                            ' column converts it again, so any time-of-day part of the incoming
                            ' value is dropped.
                            .DataCad_ppt = FormatDateTime(prospect.dataCadastro, DateFormat.ShortDate)
                        End If
                    Else
                        .DataCad_ppt = Date.Today
                    End If

                    ' Unlike the registration date, a missing birth date becomes a null column
                    ' rather than a default.
                    If prospect.dataNascimento.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.DataNasc_ppt)
                    Else
                        .DataNasc_ppt = FormatDateTime(prospect.dataNascimento, DateFormat.ShortDate)
                    End If

                    ' The numeric and code fields that follow all use the same test: when
                    ' Equals(Nothing) is true the column is nulled, otherwise the model value is
                    ' copied unchanged.
                    If prospect.numeroResponsavel.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.CodPesRespons_ppt)
                    Else
                        .CodPesRespons_ppt = prospect.numeroResponsavel
                    End If

                    If prospect.numeroCliente.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.CodPes_ppt)
                    Else
                        .CodPes_ppt = prospect.numeroCliente
                    End If

                    If prospect.veiculoDivulgacao.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.CodDvg_ppt)
                    Else
                        .CodDvg_ppt = prospect.veiculoDivulgacao
                    End If

                    If prospect.localAtendimento.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.NumLca_ppt)
                    Else
                        .NumLca_ppt = prospect.localAtendimento
                    End If

                    If prospect.canalComunicacao.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.NumCcm_ppt)
                    Else
                        .NumCcm_ppt = prospect.canalComunicacao
                    End If

                    If prospect.naturezaJuridica.Equals(Nothing) Then
                        .SetColumnNull(prospectInfo.ColumnNames.Tipo_ppt)
                    Else
                        .Tipo_ppt = prospect.naturezaJuridica
                    End If
                End With

                Return prospectInfo
            Catch ex As Exception
                ' Rethrows the original exception with its stack, so callers see the same failure
                ' they would see without the Try.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the physical-person row for the given prospect number. When no physical-person
        ''' data is supplied, only the key and a False stable-union flag are set, and every other
        ''' column is left as the new ProspectFisInfo starts.
        ''' </summary>
        Private Function PreencheDadosProspectFis(ByVal prospectFis As Models.Prospect.ProspectFis, ByVal numeroProspect As Integer) As Repositorio.ProspectFisInfo
            Dim prospectFisInfo As New Repositorio.ProspectFisInfo

            Try
                If IsNothing(prospectFis) Then
                    prospectFisInfo.NumPpt_ppf = numeroProspect
                    ' Stable union is never null: both the missing-object path and the
                    ' missing-field path below store False.
                    prospectFisInfo.UniaoEstavel_ppf = False
                Else
                    With prospectFisInfo
                        ' The key comes from the argument, not from the model, so the row links to
                        ' whatever prospect number the caller passes.
                        .NumPpt_ppf = numeroProspect

                        ' Sex, marital status, property regime, profession, income and birthplace
                        ' each become null when their model value compares equal to Nothing.
                        If prospectFis.sexo.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Sexo_ppf)
                        Else
                            .Sexo_ppf = prospectFis.sexo
                        End If

                        If prospectFis.estadoCivil.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.EstCiv_ppf)
                        Else
                            .EstCiv_ppf = prospectFis.estadoCivil
                        End If

                        If prospectFis.regimeDeBens.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RegCasamento_ppf)
                        Else
                            .RegCasamento_ppf = prospectFis.regimeDeBens
                        End If

                        If prospectFis.numeroProfissao.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.NumPro_ppf)
                        Else
                            .NumPro_ppf = prospectFis.numeroProfissao
                        End If

                        If prospectFis.valorRenda.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Renda_ppf)
                        Else
                            .Renda_ppf = prospectFis.valorRenda
                        End If

                        If prospectFis.numeroNaturalidade.Equals(Nothing) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.NumCidNatural_ppf)
                        Else
                            .NumCidNatural_ppf = prospectFis.numeroNaturalidade
                        End If

                        ' Here a missing value is written as False instead of null, matching the
                        ' default set when the whole object is absent.
                        If prospectFis.uniaoEstavel.Equals(Nothing) Then
                            .UniaoEstavel_ppf = False
                        Else
                            .UniaoEstavel_ppf = prospectFis.uniaoEstavel
                        End If

                        If String.IsNullOrEmpty(prospectFis.nomeMae) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Mae_ppf)
                        Else
                            .Mae_ppf = prospectFis.nomeMae
                        End If

                        If String.IsNullOrEmpty(prospectFis.nomePai) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Pai_ppf)
                        Else
                            .Pai_ppf = prospectFis.nomePai
                        End If

                        ' The income currency is uppercased before storing. For example, "brl" is
                        ' stored as "BRL", so case in the request does not produce different
                        ' codes.
                        If String.IsNullOrEmpty(prospectFis.moedaRenda) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Moeda_ppf)
                        Else
                            .Moeda_ppf = prospectFis.moedaRenda.ToUpper()
                        End If

                        If String.IsNullOrEmpty(prospectFis.cargo) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.Cargo_ppf)
                        Else
                            .Cargo_ppf = prospectFis.cargo
                        End If

                        ' The nationality code is also uppercased; an empty or missing code is
                        ' stored as null.
                        If String.IsNullOrEmpty(prospectFis.codigoNacionalidade) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.CodigoNacao_ppf)
                        Else
                            .CodigoNacao_ppf = prospectFis.codigoNacionalidade.ToUpper()
                        End If

                        ' Each personal reference has three separate columns (name, area code,
                        ' phone), and each is nulled independently. A reference can therefore be
                        ' stored with a name but no phone.
                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal1) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal1_ppf)
                        Else
                            .RefPessoal1_ppf = prospectFis.referenciaPessoal1
                        End If

                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal1DDD) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal1DDD_ppf)
                        Else
                            .RefPessoal1DDD_ppf = prospectFis.referenciaPessoal1DDD
                        End If

                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal1Telefone) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal1Fone_ppf)
                        Else
                            .RefPessoal1Fone_ppf = prospectFis.referenciaPessoal1Telefone
                        End If

                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal2) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal2_ppf)
                        Else
                            .RefPessoal2_ppf = prospectFis.referenciaPessoal2
                        End If

                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal2DDD) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal2DDD_ppf)
                        Else
                            .RefPessoal2DDD_ppf = prospectFis.referenciaPessoal2DDD
                        End If

                        If String.IsNullOrEmpty(prospectFis.referenciaPessoal2Telefone) Then
                            .SetColumnNull(prospectFisInfo.ColumnNames.RefPessoal2Fone_ppf)
                        Else
                            .RefPessoal2Fone_ppf = prospectFis.referenciaPessoal2Telefone
                        End If
                    End With
                End If

                ' The row is returned even when only the key was filled, so the caller always gets
                ' a physical-person record to save.
                Return prospectFisInfo
            Catch ex As Exception
                ' Rethrows the original exception unchanged to the caller.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the main address row for the given prospect number. Without an address object,
        ''' only the key, address type 0 and the owned flag 1 are set.
        ''' </summary>
        Private Function PreencheDadosProspectEnderecoPrincipal(ByVal prospectEnderecoPrincipal As Models.Prospect.ProspectEndereco, ByVal numeroProspect As Integer) As Repositorio.ProspectEnderecoInfo
            Dim prospectEnderecoPrincipalInfo As New Repositorio.ProspectEnderecoInfo

            Try
                If IsNothing(prospectEnderecoPrincipal) Then
                    prospectEnderecoPrincipalInfo.NumPpt_pend = numeroProspect
                    ' Type 0 and owned 1 are the defaults used on both paths: when no object is
                    ' given, and when the matching fields compare equal to Nothing below.
                    prospectEnderecoPrincipalInfo.Tipo_pend = 0
                    prospectEnderecoPrincipalInfo.Proprio_pend = 1
                Else
                    With prospectEnderecoPrincipalInfo
                        ' As in the physical-person builder, the key comes from the argument
                        ' rather than from the address model.
                        .NumPpt_pend = numeroProspect

                        ' City, neighbourhood and street codes become null when their model value
                        ' compares equal to Nothing. The free-text city, neighbourhood and street
                        ' columns below are handled separately.
                        If prospectEnderecoPrincipal.numeroCidade.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.NumCid_pend)
                        Else
                            .NumCid_pend = prospectEnderecoPrincipal.numeroCidade
                        End If

                        If prospectEnderecoPrincipal.numeroBairro.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.NumBrr_pend)
                        Else
                            .NumBrr_pend = prospectEnderecoPrincipal.numeroBairro
                        End If

                        If prospectEnderecoPrincipal.numeroLogradouro.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.NumLogr_pend)
                        Else
                            .NumLogr_pend = prospectEnderecoPrincipal.numeroLogradouro
                        End If

                        ' Address type is never nulled; a missing value becomes 0.
                        If prospectEnderecoPrincipal.tipoEndereco.Equals(Nothing) Then
                            .Tipo_pend = 0
                        Else
                            .Tipo_pend = prospectEnderecoPrincipal.tipoEndereco
                        End If

                        ' The owned flag is never nulled; a missing value becomes 1.
                        If prospectEnderecoPrincipal.enderecoProprio.Equals(Nothing) Then
                            .Proprio_pend = 1
                        Else
                            .Proprio_pend = prospectEnderecoPrincipal.enderecoProprio
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.logradouro) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.Endereco_pend)
                        Else
                            .Endereco_pend = prospectEnderecoPrincipal.logradouro
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.bairro) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.Bairro_pend)
                        Else
                            .Bairro_pend = prospectEnderecoPrincipal.bairro
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.cidade) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.Cidade_pend)
                        Else
                            .Cidade_pend = prospectEnderecoPrincipal.cidade
                        End If

                        ' The state abbreviation is uppercased, so "sp" is stored as "SP"; an
                        ' empty value becomes null.
                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.uf) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.UF_pend)
                        Else
                            .UF_pend = prospectEnderecoPrincipal.uf.ToUpper()
                        End If

                        ' Postcode, street number, complement and reference are stored as text
                        ' exactly as received. Only null or empty values are turned into null
                        ' columns.
                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.cep) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.CEP_pend)
                        Else
                            .CEP_pend = prospectEnderecoPrincipal.cep
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.numero) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.NumEnd_pend)
                        Else
                            .NumEnd_pend = prospectEnderecoPrincipal.numero
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.complemento) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.ComplEndereco_pend)
                        Else
                            .ComplEndereco_pend = prospectEnderecoPrincipal.complemento
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoPrincipal.referencia) Then
                            .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.ReferEnd_pend)
                        Else
                            .ReferEnd_pend = prospectEnderecoPrincipal.referencia
                        End If

                        ' When an address object is supplied, the three employer columns are
                        ' always nulled, whatever the model contains. On the path without an
                        ' object they are not touched.
                        .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.CodEmp_pend)
                        .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.NomeEmp_pend)
                        .SetColumnNull(prospectEnderecoPrincipalInfo.ColumnNames.TipoEndEmp_pend)
                    End With
                End If

                ' One address row is always returned: either the defaults-only row or the fully
                ' mapped one.
                Return prospectEnderecoPrincipalInfo
            Catch ex As Exception
                ' Rethrows the original exception with its stack intact.
                Throw
            End Try
        End Function
#End Region

    End Class
End Namespace
