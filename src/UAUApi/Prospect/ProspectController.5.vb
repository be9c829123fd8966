' A read-only endpoint that assembles a lead's full record from data-layer recordsets into API
' models: main data, additional personal data, phones, addresses, dependants, documents,
' interests, and the neighbourhood and product lists linked to the interests. Each set is read by
' walking an ADO recordset from its current row until EOF, converting columns one at a time with
' CStr, CInt, CShort, CBool, Double.Parse or DirectCast, and skipping nullable columns that hold
' DBNull. Single-valued parts start as empty models and list parts as empty lists before they are
' read, so missing data appears as those empty values. All recordsets are obtained and read within
' one GerProspect scope, and the looping reads leave their cursors at EOF.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Prospect

Namespace Prospect

    Partial Public Class ProspectController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Descrição: consulta os dados principais de um prospect
        ''' </summary>
        <Route("ConsultarProspectPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ConsultarDadosProspect))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarProspectPorChave(ByVal request As ConsultarProspectPorChaveRequest) As IHttpActionResult
            ' Gathers the lead's main row and then seven related sets into one
            ' ConsultarDadosProspect. Every lookup is keyed by request.codigoProspect, not by the
            ' number read back from the main row. The related sets are queried only when the main
            ' row exists. Any exception at any step leaves through the Catch, including a failed
            ' cast, so a half-built response is never returned.
            Try
                ' Using disposes gerProspect on every exit path, including the Return inside it
                ' and an exception handled by the Catch.
                Using gerProspect As New GerProspect

                    ' The only object returned. Each block below fills one of its properties.
                    Dim dadosProspect As New ConsultarDadosProspect
                    Dim objProspect As New Talledex.UAU.Repositorio.Prospect
                    ' request is read with no check. If the body does not bind, request is
                    ' Nothing, and the resulting exception is answered by the Catch like any other
                    ' failure.
                    objProspect = gerProspect.ConsultarProspectPorChave(request.codigoProspect)

                    ' Holds the mapping of the main row. It is attached to dadosProspect only
                    ' after every main field has converted.
                    Dim produtoRetorno As New Models.Prospect.Prospect
                    With objProspect

                        ' BOF is False only when the main query returned a row. With no row, this
                        ' whole block is skipped. The method still answers 200 with an empty
                        ' ConsultarDadosProspect, every part left unset, rather than a not-found
                        ' status.
                        If ((CType(.DefaultView, UAUADODB.RecordsetClass)).BOF = False) Then
                            ' CInt converts from any numeric or string type the column returns.
                            ' The DirectCast calls below are stricter: they throw
                            ' InvalidCastException unless the boxed value is exactly the target
                            ' type, as when a Short column is read with DirectCast(..., Byte).
                            produtoRetorno.numeroProspect = CInt(.DefaultView.Fields("num_ppt").Value)
                            ' nome_ppt has no null guard either, and CStr of DBNull throws.
                            produtoRetorno.nomeProspect = CStr(.DefaultView.Fields("nome_ppt").Value)
                            ' Fields read without an IsDBNull guard, like this one and the
                            ' registration date and user below, must never be null. CStr or
                            ' DirectCast on DBNull throws, and the whole request then ends in the
                            ' Catch.
                            produtoRetorno.naturezaJuridica = DirectCast(.DefaultView.Fields("tipo_ppt").Value, Byte)
                            ' Nullable columns are guarded one by one. A null leaves the model
                            ' property at its default instead of failing the request.
                            If (IsDBNull(.DefaultView.Fields("cpf_ppt").Value) = False) Then
                                produtoRetorno.cpfCnpj = CStr(.DefaultView.Fields("cpf_ppt").Value)
                            End If
                            ' The registration date must come back as a date value, because
                            ' DirectCast will not parse a string.
                            produtoRetorno.dataCadastro = DirectCast(.DefaultView.Fields("datacad_ppt").Value, DateTime)
                            produtoRetorno.usuarioCadastro = CStr(.DefaultView.Fields("usrcad_ppt").Value)
                            If (IsDBNull(.DefaultView.Fields("datanasc_ppt").Value) = False) Then
                                produtoRetorno.dataNascimento = DirectCast(.DefaultView.Fields("datanasc_ppt").Value, DateTime)
                            End If
                            If (IsDBNull(.DefaultView.Fields("email_ppt").Value) = False) Then
                                produtoRetorno.email = CStr(.DefaultView.Fields("email_ppt").Value)
                            End If
                            ' numccm_ppt is also read without a guard and must arrive as a boxed
                            ' Integer.
                            produtoRetorno.canalComunicacao = DirectCast(.DefaultView.Fields("numccm_ppt").Value, Integer)
                            If (IsDBNull(.DefaultView.Fields("codpesrespons_ppt").Value) = False) Then
                                produtoRetorno.numeroResponsavel = DirectCast(.DefaultView.Fields("codpesrespons_ppt").Value, Integer)
                            End If
                            If (IsDBNull(.DefaultView.Fields("codpes_ppt").Value) = False) Then
                                produtoRetorno.numeroCliente = DirectCast(.DefaultView.Fields("codpes_ppt").Value, Integer)
                            End If
                            If (IsDBNull(.DefaultView.Fields("contato_ppt").Value) = False) Then
                                produtoRetorno.contato = CStr(.DefaultView.Fields("contato_ppt").Value)
                            End If
                            If (IsDBNull(.DefaultView.Fields("anexos_ppt").Value) = False) Then
                                produtoRetorno.anexo = DirectCast(.DefaultView.Fields("anexos_ppt").Value, Byte)
                            End If
                            If (IsDBNull(.DefaultView.Fields("coddvg_ppt").Value) = False) Then
                                produtoRetorno.veiculoDivulgacao = DirectCast(.DefaultView.Fields("coddvg_ppt").Value, Short)
                            End If
                            If (IsDBNull(.DefaultView.Fields("numlca_ppt").Value) = False) Then
                                produtoRetorno.localAtendimento = DirectCast(.DefaultView.Fields("numlca_ppt").Value, Short)
                            End If
                            ' Attached only here, inside the row check. When there is no main row,
                            ' dadosProspect.prospect keeps its default.
                            dadosProspect.prospect = produtoRetorno

                            Dim objProspectFis As New Talledex.UAU.Repositorio.ProspectFis
                            ' Queried only after the main row mapped successfully. A cast failure
                            ' above stops the method before any related query runs.
                            objProspectFis = gerProspect.ConsultarDadosAdicionaisProspect(request.codigoProspect)

                            ' Pre-set to an empty instance so a lead with no additional-data row
                            ' gets an empty object in the response rather than Nothing.
                            dadosProspect.prospectFis = New Models.Prospect.ProspectFis
                            Dim produtoRetornoFis As New Models.Prospect.ProspectFis
                            ' The main row is tested with BOF and this set with EOF. On an empty
                            ' ADO recordset both are True, so either test detects that there are
                            ' no rows.
                            With objProspectFis
                                ' Only the first row is read and the cursor is never advanced
                                ' here, so any further rows for the same lead are ignored.
                                If (DirectCast(.DefaultView.EOF, Boolean) = False) Then
                                    ' NumPpt_ppf is required in the additional-data row and must
                                    ' be a boxed Integer.
                                    produtoRetornoFis.numeroProspect = DirectCast(.DefaultView.Fields("NumPpt_ppf").Value, Integer)
                                    If (IsDBNull(.DefaultView.Fields("Sexo_ppf").Value) = False) Then
                                        produtoRetornoFis.sexo = DirectCast(.DefaultView.Fields("Sexo_ppf").Value, Byte)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("EstCiv_ppf").Value) = False) Then
                                        produtoRetornoFis.estadoCivil = DirectCast(.DefaultView.Fields("EstCiv_ppf").Value, Byte)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RegCasamento_ppf").Value) = False) Then
                                        produtoRetornoFis.regimeDeBens = DirectCast(.DefaultView.Fields("RegCasamento_ppf").Value, Byte)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Mae_ppf").Value) = False) Then
                                        produtoRetornoFis.nomeMae = CStr(.DefaultView.Fields("Mae_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Pai_ppf").Value) = False) Then
                                        produtoRetornoFis.nomePai = CStr(.DefaultView.Fields("Pai_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("NumPro_ppf").Value) = False) Then
                                        produtoRetornoFis.numeroProfissao = DirectCast(.DefaultView.Fields("NumPro_ppf").Value, Integer)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Renda_ppf").Value) = False) Then
                                        ' Income goes through MetodosGerais.Dbl, not the CStr and
                                        ' Double.Parse pair used for the interest prices.
                                        produtoRetornoFis.valorRenda = MetodosGerais.Dbl(.DefaultView.Fields("Renda_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Moeda_ppf").Value) = False) Then
                                        produtoRetornoFis.moedaRenda = CStr(.DefaultView.Fields("Moeda_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Cargo_ppf").Value) = False) Then
                                        produtoRetornoFis.cargo = CStr(.DefaultView.Fields("Cargo_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("CodigoNacao_ppf").Value) = False) Then
                                        produtoRetornoFis.codigoNacionalidade = CStr(.DefaultView.Fields("CodigoNacao_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal1_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal1 = CStr(.DefaultView.Fields("RefPessoal1_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal1DDD_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal1DDD = CStr(.DefaultView.Fields("RefPessoal1DDD_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal1Fone_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal1Telefone = CStr(.DefaultView.Fields("RefPessoal1Fone_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal2_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal2 = CStr(.DefaultView.Fields("RefPessoal2_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal2DDD_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal2DDD = CStr(.DefaultView.Fields("RefPessoal2DDD_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("RefPessoal2Fone_ppf").Value) = False) Then
                                        produtoRetornoFis.referenciaPessoal2Telefone = CStr(.DefaultView.Fields("RefPessoal2Fone_ppf").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("NumCidNatural_ppf").Value) = False) Then
                                        produtoRetornoFis.numeroNaturalidade = DirectCast(.DefaultView.Fields("NumCidNatural_ppf").Value, Integer)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("UniaoEstavel_ppf").Value) = False) Then
                                        ' UniaoEstavel_ppf must be a boxed Boolean for DirectCast.
                                        ' Principal_ptl below goes through CBool instead and
                                        ' accepts numeric flags.
                                        produtoRetornoFis.uniaoEstavel = DirectCast(.DefaultView.Fields("UniaoEstavel_ppf").Value, Boolean)
                                    End If
                                    ' Replaces the pre-set empty model only when an
                                    ' additional-data row was read.
                                    dadosProspect.prospectFis = produtoRetornoFis
                                End If
                            End With

                            Dim objProspectTel As New Talledex.UAU.Repositorio.ProspectTel
                            objProspectTel = gerProspect.ConsultarTelefonePorProspect(request.codigoProspect)
                            ' Created before the loop so a lead with no phones returns an empty
                            ' list, not Nothing.
                            dadosProspect.prospectTelefones = New List(Of Models.Prospect.ProspectTelefone)

                            Dim produtoRetornoTel As New Models.Prospect.ProspectTelefone
                            With objProspectTel
                                ' Each loop reads from the cursor's current position up to EOF and
                                ' depends on the MoveNext at the end of its body. If that call is
                                ' removed or skipped on any path, the loop spins on the same row
                                ' forever.
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    ' A new model per row is needed because the list stores
                                    ' references. Reusing one instance would leave every entry
                                    ' showing the last row's values.
                                    produtoRetornoTel = New Models.Prospect.ProspectTelefone
                                    ' DDD and phone number are read without a null guard; a null
                                    ' in either throws.
                                    produtoRetornoTel.ddd = CStr(.DefaultView.Fields("DDD_ptl").Value)
                                    produtoRetornoTel.telefone = CStr(.DefaultView.Fields("Fone_ptl").Value)
                                    If (IsDBNull(.DefaultView.Fields("Ramal_ptl").Value) = False) Then
                                        produtoRetornoTel.complemento = CStr(.DefaultView.Fields("Ramal_ptl").Value)
                                    End If
                                    ' CType to the enum keeps the stored number as it is. A value
                                    ' with no matching member is still accepted and returned.
                                    produtoRetornoTel.tipoTelefone = CType(.DefaultView.Fields("Tipo_ptl").Value, EnumTipoTelefoneProspect)

                                    ' A null principal flag is reported as False, so every phone
                                    ' carries a definite value.
                                    If IsDBNull(.DefaultView.Fields("Principal_ptl").Value) Then
                                        produtoRetornoTel.principal = False
                                    Else

                                        ' CBool turns a numeric flag into a Boolean: 0 gives False
                                        ' and any other number gives True, so 1 and -1 both mean
                                        ' principal.
                                        produtoRetornoTel.principal = CBool(.DefaultView.Fields("Principal_ptl").Value)
                                    End If

                                    ' Phones are listed in the order the recordset returns them.
                                    ' Nothing here sorts them.
                                    dadosProspect.prospectTelefones.Add(produtoRetornoTel)
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            Dim objProspectEnd As New Talledex.UAU.Repositorio.ProspectEndereco
                            ' The second argument is passed as 0. Each row's address type is then
                            ' handled by the Select below.
                            objProspectEnd = gerProspect.ConsultarEnderecoPorProspect(request.codigoProspect, 0)

                            ' All three start as empty instances, so any address type the lead
                            ' lacks comes back as an empty object. If several rows share a type,
                            ' the last one read replaces the earlier ones.
                            dadosProspect.prospectEnderecoPrincipal = New Models.Prospect.ProspectEndereco
                            dadosProspect.prospectEnderecoComercial = New Models.Prospect.ProspectEndereco
                            dadosProspect.prospectEnderecoCobranca = New Models.Prospect.ProspectEndereco
                            Dim produtoRetornoEnd As New Models.Prospect.ProspectEndereco
                            With objProspectEnd
                                ' Each row is mapped into a fresh model before its type is known,
                                ' so a row with an unrecognised type only produces an empty model
                                ' that is then dropped.
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoEnd = New Models.Prospect.ProspectEndereco

                                    ' Type 0 fills the main address, 1 the billing address and 2
                                    ' the work address. Note that 1 and 2 do not follow the order
                                    ' in which the properties are initialised above. Rows with any
                                    ' other type are read past without being used.
                                    Select Case (.DefaultView.Fields("Tipo_pend").Value)
                                        Case 0
                                            ' Only this branch copies NumPpt_pend and Tipo_pend.
                                            ' The billing and work addresses keep the model
                                            ' defaults for numeroProspect and tipoEndereco.
                                            produtoRetornoEnd.numeroProspect = DirectCast(.DefaultView.Fields("NumPpt_pend").Value, Integer)
                                            ' Since this branch runs only for type 0, tipoEndereco
                                            ' on the main address is always 0.
                                            produtoRetornoEnd.tipoEndereco = DirectCast(.DefaultView.Fields("Tipo_pend").Value, Byte)
                                            If (IsDBNull(.DefaultView.Fields("Endereco_pend").Value) = False) Then
                                                produtoRetornoEnd.logradouro = CStr(.DefaultView.Fields("Endereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Bairro_pend").Value) = False) Then
                                                produtoRetornoEnd.bairro = CStr(.DefaultView.Fields("Bairro_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Cidade_pend").Value) = False) Then
                                                produtoRetornoEnd.cidade = CStr(.DefaultView.Fields("Cidade_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("UF_pend").Value) = False) Then
                                                produtoRetornoEnd.uf = CStr(.DefaultView.Fields("UF_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CEP_pend").Value) = False) Then
                                                produtoRetornoEnd.cep = CStr(.DefaultView.Fields("CEP_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.numero = CStr(.DefaultView.Fields("NumEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ComplEndereco_pend").Value) = False) Then
                                                produtoRetornoEnd.complemento = CStr(.DefaultView.Fields("ComplEndereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ReferEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.referencia = CStr(.DefaultView.Fields("ReferEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Proprio_pend").Value) = False) Then
                                                produtoRetornoEnd.enderecoProprio = DirectCast(.DefaultView.Fields("Proprio_pend").Value, Byte)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumCid_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroCidade = DirectCast(.DefaultView.Fields("NumCid_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumBrr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroBairro = DirectCast(.DefaultView.Fields("NumBrr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumLogr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroLogradouro = DirectCast(.DefaultView.Fields("NumLogr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CodEmp_pend").Value) = False) Then
                                                ' codigoEmpresa uses CShort, so this column may come
                                                ' back in any numeric type, unlike the DirectCast
                                                ' reads around it.
                                                produtoRetornoEnd.codigoEmpresa = CShort(.DefaultView.Fields("CodEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NomeEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.nomeEmpresa = CStr(.DefaultView.Fields("NomeEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("TipoEndEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.empresaEstaCadastrada = DirectCast(.DefaultView.Fields("TipoEndEmp_pend").Value, Byte)
                                            End If
                                            dadosProspect.prospectEnderecoPrincipal = produtoRetornoEnd
                                        Case 1
                                            ' Same field mapping as type 0 apart from the two
                                            ' identifying fields. A change to one branch needs the
                                            ' matching change in the other two.
                                            If (IsDBNull(.DefaultView.Fields("Endereco_pend").Value) = False) Then
                                                produtoRetornoEnd.logradouro = CStr(.DefaultView.Fields("Endereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Bairro_pend").Value) = False) Then
                                                produtoRetornoEnd.bairro = CStr(.DefaultView.Fields("Bairro_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Cidade_pend").Value) = False) Then
                                                produtoRetornoEnd.cidade = CStr(.DefaultView.Fields("Cidade_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("UF_pend").Value) = False) Then
                                                produtoRetornoEnd.uf = CStr(.DefaultView.Fields("UF_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CEP_pend").Value) = False) Then
                                                produtoRetornoEnd.cep = CStr(.DefaultView.Fields("CEP_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.numero = CStr(.DefaultView.Fields("NumEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ComplEndereco_pend").Value) = False) Then
                                                produtoRetornoEnd.complemento = CStr(.DefaultView.Fields("ComplEndereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ReferEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.referencia = CStr(.DefaultView.Fields("ReferEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Proprio_pend").Value) = False) Then
                                                produtoRetornoEnd.enderecoProprio = DirectCast(.DefaultView.Fields("Proprio_pend").Value, Byte)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumCid_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroCidade = DirectCast(.DefaultView.Fields("NumCid_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumBrr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroBairro = DirectCast(.DefaultView.Fields("NumBrr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumLogr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroLogradouro = DirectCast(.DefaultView.Fields("NumLogr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CodEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.codigoEmpresa = CShort(.DefaultView.Fields("CodEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NomeEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.nomeEmpresa = CStr(.DefaultView.Fields("NomeEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("TipoEndEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.empresaEstaCadastrada = DirectCast(.DefaultView.Fields("TipoEndEmp_pend").Value, Byte)
                                            End If
                                            ' Billing rows, type 1, end up in
                                            ' prospectEnderecoCobranca.
                                            dadosProspect.prospectEnderecoCobranca = produtoRetornoEnd
                                        Case 2
                                            If (IsDBNull(.DefaultView.Fields("Endereco_pend").Value) = False) Then
                                                produtoRetornoEnd.logradouro = CStr(.DefaultView.Fields("Endereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Bairro_pend").Value) = False) Then
                                                produtoRetornoEnd.bairro = CStr(.DefaultView.Fields("Bairro_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Cidade_pend").Value) = False) Then
                                                produtoRetornoEnd.cidade = CStr(.DefaultView.Fields("Cidade_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("UF_pend").Value) = False) Then
                                                produtoRetornoEnd.uf = CStr(.DefaultView.Fields("UF_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CEP_pend").Value) = False) Then
                                                produtoRetornoEnd.cep = CStr(.DefaultView.Fields("CEP_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.numero = CStr(.DefaultView.Fields("NumEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ComplEndereco_pend").Value) = False) Then
                                                produtoRetornoEnd.complemento = CStr(.DefaultView.Fields("ComplEndereco_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("ReferEnd_pend").Value) = False) Then
                                                produtoRetornoEnd.referencia = CStr(.DefaultView.Fields("ReferEnd_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("Proprio_pend").Value) = False) Then
                                                produtoRetornoEnd.enderecoProprio = DirectCast(.DefaultView.Fields("Proprio_pend").Value, Byte)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumCid_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroCidade = DirectCast(.DefaultView.Fields("NumCid_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumBrr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroBairro = DirectCast(.DefaultView.Fields("NumBrr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NumLogr_pend").Value) = False) Then
                                                produtoRetornoEnd.numeroLogradouro = DirectCast(.DefaultView.Fields("NumLogr_pend").Value, Integer)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("CodEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.codigoEmpresa = CShort(.DefaultView.Fields("CodEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("NomeEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.nomeEmpresa = CStr(.DefaultView.Fields("NomeEmp_pend").Value)
                                            End If
                                            If (IsDBNull(.DefaultView.Fields("TipoEndEmp_pend").Value) = False) Then
                                                produtoRetornoEnd.empresaEstaCadastrada = DirectCast(.DefaultView.Fields("TipoEndEmp_pend").Value, Byte)
                                            End If
                                            ' Work rows, type 2, end up in
                                            ' prospectEnderecoComercial.
                                            dadosProspect.prospectEnderecoComercial = produtoRetornoEnd
                                    End Select


                                    ' The advance comes after the Select so every row is consumed,
                                    ' including those whose type matches no case.
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            Dim objProspectDependente As New Talledex.UAU.Repositorio.ProspectDependente
                            ' Dependants are fetched with the same request key as every other set.
                            objProspectDependente = gerProspect.ConsultarDependentesProspect(request.codigoProspect)

                            ' Created before the loop so a lead with no dependants returns an
                            ' empty list.
                            dadosProspect.prospectDependente = New List(Of Models.Prospect.ProspectDependente)
                            Dim produtoRetornoDep As New Models.Prospect.ProspectDependente
                            With objProspectDependente
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoDep = New Models.Prospect.ProspectDependente
                                    ' Prospect number, dependant number, registering user, kinship
                                    ' code and registration date are read without a null guard and
                                    ' must be present on every row.
                                    produtoRetornoDep.numProspect = DirectCast(.DefaultView.Fields("NumPpt_Pdep").Value, Integer)
                                    produtoRetornoDep.numDependente = DirectCast(.DefaultView.Fields("NumPptDep_Pdep").Value, Integer)
                                    If (IsDBNull(.DefaultView.Fields("DataCasam_Pdep").Value) = False) Then
                                        produtoRetornoDep.dataCasamento = DirectCast(.DefaultView.Fields("DataCasam_Pdep").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Cartorio_Pdep").Value) = False) Then
                                        produtoRetornoDep.cartorio = CStr(.DefaultView.Fields("Cartorio_Pdep").Value)
                                    End If
                                    produtoRetornoDep.usuarioCadastrou = CStr(.DefaultView.Fields("UsrCad_Pdep").Value)
                                    ' The kinship code must be a boxed Byte. Wider integer types
                                    ' throw on DirectCast.
                                    produtoRetornoDep.codGrauParentesco = DirectCast(.DefaultView.Fields("NumGPar_Pdep").Value, Byte)
                                    produtoRetornoDep.dataCadastro = DirectCast(.DefaultView.Fields("DataCad_Pdep").Value, DateTime)
                                    dadosProspect.prospectDependente.Add(produtoRetornoDep)
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            Dim objProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc
                            ' Documents come from the same table that PreencheDadosProspectDoc
                            ' writes when a lead is saved.
                            objProspectDoc = gerProspect.ConsultarDocumentosProspect(request.codigoProspect)

                            ' Created before the loop so a lead with no documents returns an empty
                            ' list.
                            dadosProspect.prospectDocumento = New List(Of Models.Prospect.ProspectDoc)
                            Dim produtoRetornoDoc As New Models.Prospect.ProspectDoc
                            With objProspectDoc
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoDoc = New Models.Prospect.ProspectDoc
                                    ' Number, type and registration are read without a null guard
                                    ' and must be present on every document row.
                                    produtoRetornoDoc.numProspect = DirectCast(.DefaultView.Fields("NumPpt_ppd").Value, Integer)
                                    ' Tipo_ppd and Registro_ppd are the columns the save fills
                                    ' from tipoProspect and registro. DataDoc_ppd maps back to
                                    ' dataCadastro here, the same pairing used there.
                                    produtoRetornoDoc.tipoProspect = DirectCast(.DefaultView.Fields("Tipo_ppd").Value, Byte)
                                    produtoRetornoDoc.registro = CStr(.DefaultView.Fields("Registro_ppd").Value)
                                    If (IsDBNull(.DefaultView.Fields("OrgaoEmissor_ppd").Value) = False) Then
                                        produtoRetornoDoc.orgaoEmissor = CStr(.DefaultView.Fields("OrgaoEmissor_ppd").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("CodNacao_ppd").Value) = False) Then
                                        produtoRetornoDoc.codigoNacao = CStr(.DefaultView.Fields("CodNacao_ppd").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("UfDoc_ppd").Value) = False) Then
                                        produtoRetornoDoc.UF = CStr(.DefaultView.Fields("UfDoc_ppd").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("DataDoc_ppd").Value) = False) Then
                                        produtoRetornoDoc.dataCadastro = DirectCast(.DefaultView.Fields("DataDoc_ppd").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("DataValidade_ppd").Value) = False) Then
                                        produtoRetornoDoc.dataValidade = DirectCast(.DefaultView.Fields("DataValidade_ppd").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("DataAlt_ppd").Value) = False) Then
                                        ' DataAlt_ppd and UsrAlt_ppd, which the save stamps with
                                        ' the current time and user, come back as dataAlteracao
                                        ' and usuarioAlterou.
                                        produtoRetornoDoc.dataAlteracao = DirectCast(.DefaultView.Fields("DataAlt_ppd").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("UsrAlt_ppd").Value) = False) Then
                                        produtoRetornoDoc.usuarioAlterou = CStr(.DefaultView.Fields("UsrAlt_ppd").Value)
                                    End If


                                    dadosProspect.prospectDocumento.Add(produtoRetornoDoc)
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            Dim objProspectInt As New Talledex.UAU.Repositorio.ProspectInteresse
                            ' Interests are fetched by lead. Their numeroInteresse values are what
                            ' the neighbourhood and product lists refer to.
                            objProspectInt = gerProspect.ConsultarPretensoesProspect(request.codigoProspect)

                            ' Created before the loop so a lead with no interests returns an empty
                            ' list.
                            dadosProspect.prospectInteresses = New List(Of Models.Prospect.ProspectInteresse)
                            Dim produtoRetornoInt As New Models.Prospect.ProspectInteresse
                            With objProspectInt
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoInt = New Models.Prospect.ProspectInteresse
                                    ' The property numeroInteresse carries Num_ppi here and
                                    ' NumPpi_pib and NumPpi_pip in the neighbourhood and product
                                    ' lists below.
                                    produtoRetornoInt.numeroInteresse = DirectCast(.DefaultView.Fields("Num_ppi").Value, Integer)
                                    produtoRetornoInt.numeroProspect = DirectCast(.DefaultView.Fields("NumPpt_ppi").Value, Integer)
                                    If (IsDBNull(.DefaultView.Fields("PrecoIni_ppi").Value) = False) Then
                                        ' The price goes to text with CStr and back with
                                        ' Double.Parse, and both follow the thread's current
                                        ' culture, so they agree. Changing only one side to a
                                        ' fixed culture would misread the decimal separator. For
                                        ' example, "1500,50" written under a comma-decimal culture
                                        ' and parsed as invariant becomes 150050.
                                        produtoRetornoInt.faixaPrecoInicial = Double.Parse(CStr(.DefaultView.Fields("PrecoIni_ppi").Value))
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("PrecoFim_ppi").Value) = False) Then
                                        ' The end price goes through the same CStr and
                                        ' Double.Parse round trip as the start price and depends
                                        ' on the same culture.
                                        produtoRetornoInt.faixaPrecoFinal = Double.Parse(CStr(.DefaultView.Fields("PrecoFim_ppi").Value))
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("TipoImovel_ppi").Value) = False) Then
                                        produtoRetornoInt.interessadoEm = DirectCast(.DefaultView.Fields("TipoImovel_ppi").Value, Byte)
                                    End If
                                    ' Registering user and date are optional here, unlike the main
                                    ' row's registration fields.
                                    If (IsDBNull(.DefaultView.Fields("UsrCad_ppi").Value) = False) Then
                                        produtoRetornoInt.usuarioCadastro = CStr(.DefaultView.Fields("UsrCad_ppi").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("DataCad_ppi").Value) = False) Then
                                        produtoRetornoInt.dataCadastro = DirectCast(.DefaultView.Fields("DataCad_ppi").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Anexos_ppi").Value) = False) Then
                                        produtoRetornoInt.anexos = DirectCast(.DefaultView.Fields("Anexos_ppi").Value, Byte)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Obs_ppi").Value) = False) Then
                                        produtoRetornoInt.observacao = CStr(.DefaultView.Fields("Obs_ppi").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("UsrAltStatus_ppi").Value) = False) Then
                                        produtoRetornoInt.usuarioQueAlterouStatus = CStr(.DefaultView.Fields("UsrAltStatus_ppi").Value)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("DataAltStatus_ppi").Value) = False) Then
                                        produtoRetornoInt.dataQueAlterouStatus = DirectCast(.DefaultView.Fields("DataAltStatus_ppi").Value, DateTime)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("Status_ppi").Value) = False) Then
                                        ' Status must be a boxed Byte when present.
                                        produtoRetornoInt.status = DirectCast(.DefaultView.Fields("Status_ppi").Value, Byte)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("QtdeQuarto_ppi").Value) = False) Then
                                        ' The three quantities must be boxed Short values when
                                        ' present.
                                        produtoRetornoInt.qtdeDeQuartos = DirectCast(.DefaultView.Fields("QtdeQuarto_ppi").Value, Short)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("QtdeSuite_ppi").Value) = False) Then
                                        produtoRetornoInt.qtdeDeSuites = DirectCast(.DefaultView.Fields("QtdeSuite_ppi").Value, Short)
                                    End If
                                    If (IsDBNull(.DefaultView.Fields("QtdeGaragem_ppi").Value) = False) Then
                                        produtoRetornoInt.qtdeDeGaragens = DirectCast(.DefaultView.Fields("QtdeGaragem_ppi").Value, Short)
                                    End If


                                    dadosProspect.prospectInteresses.Add(produtoRetornoInt)
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            ' Neighbourhood interests come back as a flat list. Each row names its
                            ' interest through numeroInteresse, so a client groups them by
                            ' matching that to the interest list.
                            Dim objProspectIntBrr As New Talledex.UAU.Repositorio.ProspectInteresseBairro
                            objProspectIntBrr = gerProspect.ConsultarPretensoesBairroProspect(request.codigoProspect)

                            ' Created before the loop so a lead with no neighbourhood interests
                            ' returns an empty list.
                            dadosProspect.prospectInteressesBairros = New List(Of Models.Prospect.ProspectInteresseBairro)
                            Dim produtoRetornoIntBrr As New Models.Prospect.ProspectInteresseBairro
                            With objProspectIntBrr
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoIntBrr = New Models.Prospect.ProspectInteresseBairro
                                    ' The lead, interest and row numbers have no null guard and
                                    ' must be boxed Integers.
                                    produtoRetornoIntBrr.numeroProspect = DirectCast(.DefaultView.Fields("NumPpt_pib").Value, Integer)
                                    produtoRetornoIntBrr.numeroInteresse = DirectCast(.DefaultView.Fields("NumPpi_pib").Value, Integer)
                                    produtoRetornoIntBrr.numeroInteresseBairro = DirectCast(.DefaultView.Fields("Num_Pib").Value, Integer)
                                    ' The city is required on every row. The neighbourhood may be
                                    ' null, and then it stays at its default.
                                    produtoRetornoIntBrr.numeroCidade = DirectCast(.DefaultView.Fields("NumCid_pib").Value, Integer)
                                    If (IsDBNull(.DefaultView.Fields("NumBrr_pib").Value) = False) Then
                                        produtoRetornoIntBrr.numeroBairro = DirectCast(.DefaultView.Fields("NumBrr_pib").Value, Integer)
                                    End If
                                    dadosProspect.prospectInteressesBairros.Add(produtoRetornoIntBrr)
                                    .DefaultView.MoveNext()
                                Loop
                            End With

                            Dim objProspectIntProd As New Talledex.UAU.Repositorio.ProspectInteresseProduto
                            ' Product interests are likewise flat and linked to their interest by
                            ' numeroInteresse.
                            objProspectIntProd = gerProspect.ConsultarPretensoesProdutoProspect(request.codigoProspect)

                            ' Created before the loop so a lead with no product interests returns
                            ' an empty list. All three columns are read without a null guard.
                            dadosProspect.prospectInteressesProdutos = New List(Of Models.Prospect.ProspectInteresseProduto)
                            Dim produtoRetornoIntProd As New Models.Prospect.ProspectInteresseProduto
                            With objProspectIntProd
                                Do While (DirectCast(.DefaultView.EOF, Boolean) = False)
                                    produtoRetornoIntProd = New Models.Prospect.ProspectInteresseProduto
                                    ' The product number joins the lead and interest numbers as
                                    ' the only data each product row carries.
                                    produtoRetornoIntProd.numeroProduto = DirectCast(.DefaultView.Fields("NumProd_pip").Value, Integer)
                                    produtoRetornoIntProd.numeroProspect = DirectCast(.DefaultView.Fields("NumPpt_pip").Value, Integer)
                                    produtoRetornoIntProd.numeroInteresse = DirectCast(.DefaultView.Fields("NumPpi_pip").Value, Integer)
                                    dadosProspect.prospectInteressesProdutos.Add(produtoRetornoIntProd)
                                    .DefaultView.MoveNext()
                                Loop
                            End With
                        End If
                    End With

                    ' Reached both when the lead was found and when it was not; see the BOF check
                    ' above.
                    Return Ok(dadosProspect)
                End Using
            Catch ex As Exception
                ' This catches every exception type, so cast errors from unexpected column types
                ' or nulls and failures from the data layer are all answered the same way.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
    End Class
End Namespace
