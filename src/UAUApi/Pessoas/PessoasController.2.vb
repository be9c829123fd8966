' Exposes Web API routes that look up people, their documents and addresses, manage pending UAU
' web users and create web credentials. It also holds private helpers that check person XML
' against the Pessoas XSD, deserialize it and map a deserialized tcPessoa into a Pessoa import
' object. Each route builds its own business component per call and makes one query or command. It
' returns the result either as DataSet JSON through Utilitarios.RetornaDataSetJson or as a model
' converted with ConvertModelOrInfo. Every route turns any exception into
' ResponseHandler.ServerError. The only state shared across calls is the assembly-resolve hook
' that the shared constructor registers once for the whole application domain.
Imports System.Web.Http
Imports Talledex.UAU.Comp.ImportaDados
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models

Namespace Pessoas
Partial Public Class PessoasController
    Inherits ApiController

    ''' <summary>
    ''' Returns the validator's result only when it reports no errors. If ErrosValidacaoCount is
    ''' above zero, it throws instead, with a header line followed by each error message and a blank
    ''' line after each, so callers get either a result or an exception carrying every message.
    ''' </summary>
    Private Function XmlValido(ByVal xml As String) As Boolean
        Dim ValidadorXML As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLValidador()
        ' Validation uses a single schema, the Pessoas import XSD, paired by position with the
        ' single entry of the target-namespace array below.
        Dim pListaArquivosXSD() As String = {Talledex.UAU.Comp.MetodosGerais.Importacao_PessoasXSD}
        Dim pListaTargetNameSpace() As String = {""}
        Dim sbErrosValidacao As New System.Text.StringBuilder

        Try
            XmlValido = ValidadorXML.ValidarXML(xml, pListaArquivosXSD, pListaTargetNameSpace)
            If ValidadorXML.ErrosValidacaoCount > 0 Then
                sbErrosValidacao.AppendLine("Existem informações que não estão de acordo com o arquivo XSD de Pessoas. Por favor, verfique: " & vbCrLf)
                sbErrosValidacao.AppendLine()
                For count As Int16 = 0 To ValidadorXML.ErrosValidacaoCount - 1
                    sbErrosValidacao.AppendLine(ValidadorXML.Erros(count))
                    sbErrosValidacao.AppendLine()
                Next
                Throw New Exception(sbErrosValidacao.ToString())
            End If
        Catch e As Exception
            ' A bare Throw keeps the original stack trace, including for the exception built just
            ' above.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The deserialized object comes back through the ByRef classeDeRetorno argument, and the
    ''' Boolean comes straight from Deserializar.
    ''' </summary>
    Private Function DeserializouXML(ByVal xml As String, ByRef classeDeRetorno As Object) As Boolean
        Dim Serializador As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()
        Dim pExcecao As Exception = Nothing

        Try
            DeserializouXML = Serializador.Deserializar(xml, classeDeRetorno, pExcecao)
            ' Deserializar reports failure through the out parameter rather than by throwing, so
            ' it is turned into a thrown exception here. Only its Message is carried over, not its
            ' type or stack.
            If pExcecao IsNot Nothing Then Throw New Exception(pExcecao.Message)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies a deserialized tcPessoa into a new Pessoa and its sub-objects (legal-person, ID
    ''' document, natural-person, main and billing addresses, commercial data, sale options and
    ''' phones). The text fields that go through the same Replace chain get apostrophes and double
    ''' quotes turned into an acute accent and pipes into spaces.
    ''' </summary>
    Private Function PreencherClassePessoaParaImportacao(ByVal tcPes As tcPessoa) As Pessoa
        Dim PessoaImportar As New Pessoa
        Dim telefone As TelefonePessoa
        Dim TelpessoaImpDados As New PesTelImpDados
        Dim ValorPf As Decimal
        Try
            With PessoaImportar
                ' Descricao is cleaned with no null check, so it must be present in the input or
                ' Replace throws. For example, O'Neil|Ltda becomes O´Neil Ltda.
                .Nome_pes = tcPes.Descricao.Replace("'", "´").Replace("""", "´").Replace("|", " ") 'nome da pessoa
                ' CpfCnpj is read through its Item member, so CpfCnpj itself must not be Nothing.
                .Cpf_pes = tcPes.CpfCnpj.Item 'CPF ou CNPJ da pessoa
                .Tipo_pes = tcPes.FisJur
                .DtNasc_pes = tcPes.DtNasc
                .NomeFant_pes = tcPes.NomeFantasia
                .InscrMunic_pes = tcPes.InscMunicipal
                .InscrEst_pes = tcPes.InscEstadual
                .Email_pes = tcPes.Email
                .EndWWW_pes = tcPes.HomePage
                .HabilitadoRiscoSacado_pes = tcPes.HabilitaRiscoSacado 'SIM-> True, Nao = false
            End With

            With PessoaImportar.PesJur
                .Contato_pj = tcPes.PessoaJuridica.Contato1
                .Contato2_pj = tcPes.PessoaJuridica.Contato2
            End With

            With PessoaImportar.PessoaDocCI
                .Registro_Doc = tcPes.PessoaFisica.NumeroRG
                .DataEmissao_Doc = tcPes.PessoaFisica.DataEmissaoRG
                .OrgaoEmissor_Doc = tcPes.PessoaFisica.OrgaoExpRG
                .UF_Doc = tcPes.PessoaFisica.UfRG
            End With

            With PessoaImportar.PesFis
                ' A profession of 0 is treated as absent, so NumPro_pf keeps whatever default
                ' Pessoa gives it.
                If tcPes.PessoaFisica.Profissao <> 0 Then .NumPro_pf = tcPes.PessoaFisica.Profissao
                .Cargo_pf = tcPes.PessoaFisica.Cargo
                .Dtadm_pf = tcPes.PessoaFisica.DataAdmissao
                .Sexo_pf = tcPes.PessoaFisica.Sexo
                .EstCiv_Pf = tcPes.PessoaFisica.EstadoCivil
                .RegCasamento_Pf = tcPes.PessoaFisica.RegimeCasamento
                ' A missing Naturalidade is copied through as Nothing, because calling Replace on
                ' it would throw. Only present values are cleaned.
                If IsNothing(tcPes.PessoaFisica.Naturalidade) Then
                    .Naturalid_pf = tcPes.PessoaFisica.Naturalidade
                Else
                    .Naturalid_pf = tcPes.PessoaFisica.Naturalidade.Replace("'", "´").Replace("""", "´").Replace("|", " ")
                End If
                .UfNasc_pf = tcPes.PessoaFisica.UFNaturalidade
                .Nacion_pf = tcPes.PessoaFisica.Nacionalidade
                ' Mother and father names are assigned only when non-empty, so an empty value
                ' leaves the target field at its default rather than setting it to empty.
                If Not String.IsNullOrEmpty(tcPes.PessoaFisica.NomeMae) Then .Mae_pf = tcPes.PessoaFisica.NomeMae.Replace("'", "´").Replace("""", "´").Replace("|", " ")
                If Not String.IsNullOrEmpty(tcPes.PessoaFisica.NomePai) Then .Pai_pf = tcPes.PessoaFisica.NomePai.Replace("'", "´").Replace("""", "´").Replace("|", " ")
                .UniaoEstavel_pf = tcPes.PessoaFisica.UniaoEstavel
                If Not String.IsNullOrEmpty(tcPes.PessoaFisica.Moeda) Then .Moeda_pf = tcPes.PessoaFisica.Moeda
                ValorPf = tcPes.PessoaFisica.Valor
                If Not String.IsNullOrEmpty(ValorPf.ToString) Then .Valor_pf = tcPes.PessoaFisica.Valor
            End With

            With PessoaImportar.PesEnderecoPrincipal
                .Endereco_pend = tcPes.Endereco
                .Bairro_pend = tcPes.Setor
                .Cidade_pend = tcPes.Cidade
                .UF_pend = tcPes.Uf

                ' A CEP of 0 means no postal code and is stored as an empty string. Any other
                ' number is converted to its text, so 74000000 is stored as "74000000".
                If tcPes.Cep = 0 Then
                    .CEP_pend = String.Empty
                Else
                    .CEP_pend = tcPes.Cep
                End If
                .NumEnd_pend = tcPes.Numero
                ' Same null-safe cleaning as for Naturalidade: Nothing passes through and a
                ' present Complemento is cleaned.
                If IsNothing(tcPes.Complemento) Then
                    .ComplEndereco_pend = tcPes.Complemento
                Else
                    .ComplEndereco_pend = tcPes.Complemento.Replace("'", "´").Replace("""", "´").Replace("|", " ")

                End If
                .ReferEnd_pend = tcPes.Referencia
                ' The main address counts as filled if the concatenation of its eight fields has
                ' any characters. Nothing parts concatenate as empty, so a record with every field
                ' empty and CEP 0 gives length 0 and False.
                .EnderecoPreenchido = Len(.Endereco_pend & .Bairro_pend & .Cidade_pend & .UF_pend &
                                          .CEP_pend & .NumEnd_pend & .ComplEndereco_pend & .ReferEnd_pend) > 0
            End With

            ' The billing address is copied only when the input flags it as specified, and it is
            ' then marked filled even if all its fields are empty.
            If tcPes.EnderecoCobrancaSpecified Then ' End Cobranca
                With PessoaImportar.PesEnderecoCobranca
                    .Endereco_pend = tcPes.EnderecoCobranca.Endereco
                    .Bairro_pend = tcPes.EnderecoCobranca.Bairro
                    .Cidade_pend = tcPes.EnderecoCobranca.Cidade
                    .UF_pend = tcPes.EnderecoCobranca.Uf
                    If tcPes.EnderecoCobranca.Cep = 0 Then
                        .CEP_pend = String.Empty
                    Else
                        .CEP_pend = tcPes.EnderecoCobranca.Cep
                    End If
                    .NumEnd_pend = tcPes.EnderecoCobranca.Numero
                    If IsNothing(tcPes.EnderecoCobranca.Complemento) Then
                        .ComplEndereco_pend = tcPes.EnderecoCobranca.Complemento
                    Else
                        .ComplEndereco_pend = tcPes.EnderecoCobranca.Complemento.Replace("'", "´").Replace("""", "´").Replace("|", " ")
                    End If
                    .ReferEnd_pend = tcPes.EnderecoCobranca.Referencia
                    .EnderecoPreenchido = True
                End With
            End If

            ' Commercial data is filled when either the company code or the company name is
            ' non-empty. Both are copied as given, so one of them may be empty or Nothing.
            If Not String.IsNullOrEmpty(tcPes.PessoaFisica.CodigoEmpresa) Or Not String.IsNullOrEmpty(tcPes.PessoaFisica.NomeEmpresa) Then
                PessoaImportar.PesEnderecoComercial.CodEmp_pend = tcPes.PessoaFisica.CodigoEmpresa
                PessoaImportar.PesEnderecoComercial.NomeEmp_pend = tcPes.PessoaFisica.NomeEmpresa
                PessoaImportar.PesEnderecoComercial.EnderecoPreenchido = True
            End If

            ' Sale settings for receiving slips by mail or email are copied only when PessoaVenda
            ' is flagged as specified.
            If tcPes.PessoaVendaSpecified Then
                PessoaImportar.PesVenda.RecebeBoletoCorreio_pven = tcPes.PessoaVenda.RecebeBoletoCorreio
                PessoaImportar.PesVenda.RecebeBoletoEmail_pven = tcPes.PessoaVenda.RecebeBoletoEmail
                PessoaImportar.PesVenda.PesVendaPreenchido = True
            End If

            ' Telefones is enumerated directly, so it must not be Nothing. Every phone is added to
            ' one shared PesTelImpDados, which is attached to the person once after the loop.
            For Each tel As tcTelefone In tcPes.Telefones
                telefone = New TelefonePessoa()
                telefone.DDD_tel = tel.DDD
                telefone.Fone_tel = tel.Fone
                telefone.Ram_tel = tel.Ramal
                telefone.Tipo_tel = tel.Tipo
                telefone.Principal_tel = tel.Principal

                TelpessoaImpDados.AdicionarTelefonesPessoas(telefone)
            Next
            ' The phone container is attached only when its list exists, so the Nothing check on
            ' ListaTelefonesPessoas decides whether TelPesImpDados is set.
            If TelpessoaImpDados.ListaTelefonesPessoas IsNot Nothing Then PessoaImportar.TelPesImpDados = TelpessoaImpDados
        Catch ex As Exception
            Throw
        End Try
        ' The result is assigned after the Try block, so it is only reached when no mapping step
        ' threw.
        PreencherClassePessoaParaImportacao = PessoaImportar
    End Function

    ''' <summary>
    ''' Searches people by name and person type. The returned view is copied into a DataSet and sent
    ''' back as JSON.
    ''' </summary>
    <Route("ConsultarPessoasPorNome")>
    Function ConsultarPessoasPorNome(ByVal request As Models.Pessoas.ConsultarPessoasPorNomeRequest) As IHttpActionResult
        Dim pessoasBus As New Talledex.UAU.Repositorio.Pessoas
        Dim DadosPessoas As New Talledex.UAU.Comp.GerPessoas
        Try
            Dim Dataset = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(DadosPessoas.ConsultarPessoasPorNome(request.nome, request.tipo_pessoa).DefaultView)
            Return Utilitarios.RetornaDataSetJson(Dataset)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        Finally
            ' Clears the local reference once the response is built, whether or not the query
            ' failed.
            If Not DadosPessoas Is Nothing Then DadosPessoas = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the name search, keyed by the person code, with address data included in the
    ''' query result.
    ''' </summary>
    <Route("ConsultarPessoaComEnderecoPorChave")>
    Function ConsultarPessoaComEnderecoPorChave(ByVal request As Models.Pessoas.ConsultarPessoaComEnderecoPorChaveRequest) As IHttpActionResult
        Dim DadosPessoas As New Talledex.UAU.Comp.GerPessoas
        Try
            Dim Dataset = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(DadosPessoas.ConsultarPessoasComEnderecoPorChave(request.codigo_pessoa).DefaultView)
            Return Utilitarios.RetornaDataSetJson(Dataset)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        Finally
            If Not DadosPessoas Is Nothing Then DadosPessoas = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one person by code. If no row is found, the freshly constructed, empty info object is
    ''' kept, so the null checks below still run and the caller gets a model made of defaults rather
    ''' than an error.
    ''' </summary>
    <Route("ConsultarPessoasPorChave")>
    Function ConsultarPessoasPorChave(ByVal request As Models.Pessoas.ConsultarPessoasPorChaveRequest) As IHttpActionResult
        Try
            Dim DadosPessoas As Talledex.UAU.Comp.GerPessoas = New Talledex.UAU.Comp.GerPessoas()
            Dim pessoasBusiness As New Talledex.UAU.Repositorio.Pessoas
            Dim pessoasInfo As New Talledex.UAU.Repositorio.PessoasInfo

            pessoasBusiness = DadosPessoas.ConsultarPessoasPorChave(request.codigo_pessoa)
            If pessoasBusiness.RowCount > 0 Then
                pessoasInfo = pessoasBusiness.GetInfoData()
            End If

            ' Null columns are replaced with fixed defaults before conversion, so the model
            ' receives a value instead of a null column. Birth date becomes DateTime.MinValue, the
            ' IntExt and Status codes become 0 and Tratamento becomes an empty string.
            If pessoasInfo.IsColumnNull(pessoasInfo.ColumnNames.Dtnasc_pes) Then
                pessoasInfo.Dtnasc_pes = DateTime.MinValue
            End If

            If pessoasInfo.IsColumnNull(pessoasInfo.ColumnNames.IntExt_pes) Then
                pessoasInfo.IntExt_pes = 0
            End If

            If pessoasInfo.IsColumnNull(pessoasInfo.ColumnNames.Status_pes) Then
                pessoasInfo.Status_pes = 0
            End If

            If pessoasInfo.IsColumnNull(pessoasInfo.ColumnNames.Tratamento_pes) Then
                pessoasInfo.Tratamento_pes = ""
            End If

            Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.Pessoas.Pessoas)(pessoasInfo, Nothing))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Loads one document of a person, always asking for document type 1. As with the person
    ''' lookup, an empty result still yields a model filled with the defaults below.
    ''' </summary>
    <Route("ConsultarRgPesssoaFis")>
    Function ConsultarRgPesssoaFis(ByVal request As Models.Pessoas.ConsultarRgPesssoaFisRequest) As IHttpActionResult
        Try
            Dim DadosPessoas As Talledex.UAU.Comp.GerPessoas = New Talledex.UAU.Comp.GerPessoas()
            Dim pessoasDocBusiness As New Talledex.UAU.Repositorio.PessoasDoc
            Dim pessoasDocInfo As New Talledex.UAU.Repositorio.PessoasDocInfo

            ' The document type is fixed at 1, and the first matching row, if any, is taken
            ' through GetInfoData.
            pessoasDocBusiness = DadosPessoas.ConsultaPessoaDocPorTipoDocumento(request.codigo_pessoa, 1)
            If pessoasDocBusiness.RowCount > 0 Then
                pessoasDocInfo = pessoasDocBusiness.GetInfoData()
            End If

            ' Each null text column becomes String.Empty and each null numeric column becomes 0,
            ' so every field of the returned model has a value.
            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.Categoria_Doc) Then
                pessoasDocInfo.Categoria_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.CodNacao_Doc) Then
                pessoasDocInfo.CodNacao_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.CodPes_Doc) Then
                pessoasDocInfo.CodPes_Doc = 0
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.OrgaoEmissor_Doc) Then
                pessoasDocInfo.OrgaoEmissor_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.Registro_Doc) Then
                pessoasDocInfo.Registro_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.Secao_Doc) Then
                pessoasDocInfo.Secao_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.SeqConselho_Doc) Then
                pessoasDocInfo.SeqConselho_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.Tipo_Doc) Then
                pessoasDocInfo.Tipo_Doc = 0
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.TipoEntClasse_Doc) Then
                pessoasDocInfo.TipoEntClasse_Doc = 0
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.UF_Doc) Then
                pessoasDocInfo.UF_Doc = String.Empty
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.UsrAlt_Doc) Then
                pessoasDocInfo.UsrAlt_Doc = 0
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.ZonaEleit_Doc) Then
                pessoasDocInfo.ZonaEleit_Doc = String.Empty
            End If

            ' For the three date columns, a null value or a value equal to the midnight-only date
            ' literal is normalised to DateTime.MinValue before conversion.
            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.DataAlt_Doc) OrElse pessoasDocInfo.DataAlt_Doc = CDate("#12:00:00 AM#") Then
                pessoasDocInfo.DataAlt_Doc = DateTime.MinValue
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.DataEmissao_Doc) OrElse pessoasDocInfo.DataEmissao_Doc = CDate("#12:00:00 AM#") Then
                pessoasDocInfo.DataEmissao_Doc = DateTime.MinValue
            End If

            If pessoasDocInfo.IsColumnNull(pessoasDocInfo.ColumnNames.DataValidade_Doc) OrElse pessoasDocInfo.DataValidade_Doc = CDate("#12:00:00 AM#") Then
                pessoasDocInfo.DataValidade_Doc = DateTime.MinValue
            End If


            Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.Pessoas.PessoasDoc)(pessoasDocInfo, Nothing))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the login and person code may access UAU web. The call is tagged with the API
    ''' origin value of EnumLocalChamada, and the result is wrapped by OkResultadoExecusao.
    ''' </summary>
    <Route("ValidaLoginAcessoUauWeb")>
    Function ValidaLoginAcessoUauWeb(ByVal request As Models.Pessoas.ValidaLoginAcessoUauWebRequest) As IHttpActionResult
        Dim Cliente As New Talledex.UAU.Comp.GerUsuarioUAUWeb()
        Try
            Return ResponseHandler.OkResultadoExecusao(Cliente.ValidaLoginAcessoUauWeb(request.login, request.codigo_pessoa, Talledex.UAU.Comp.GerUsuarioUAUWeb.EnumLocalChamada.API), "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Converts the request's info model into the repository info type before saving the pending
    ''' user. On success it returns 200 with no body.
    ''' </summary>
    <Route("GravarUsuarioPendenteUauWeb")>
    Function GravarUsuarioPendenteUauWeb(ByVal request As Models.Pessoas.GravarUsuarioPendenteUauWebRequest) As IHttpActionResult
        Dim Cliente As New Talledex.UAU.Comp.GerUsuarioUAUWeb
        Try
            Cliente.GravarUsuarioPendenteUauWeb(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.UsuarioPendenteUauWebInfo)(request.info, Nothing))
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Deletes the pending UAU web user identified by person code and login. On success it returns
    ''' 200 with no body.
    ''' </summary>
    <Route("ExcluirUsuarioPendenteUauWebPorChave")>
    Function ExcluirUsuarioPendenteUauWebPorChave(ByVal request As Models.Pessoas.ExcluirUsuarioPendenteUauWebPorChaveRequest) As IHttpActionResult
        Dim Cliente As New Talledex.UAU.Comp.GerUsuarioUAUWeb
        Try
            Cliente.ExcluirUsuarioPendenteUauWebPorChave(request.codigo_pessoa, request.login)
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Looks up a pending user by login and client code, takes the first row through GetInfoData
    ''' and converts it to the UsuarioPendenteUauWeb model.
    ''' </summary>
    <Route("ConsultarUsuarioPendenteUauWebPorChave")>
    Function ConsultarUsuarioPendenteUauWebPorChave(ByVal request As Models.Pessoas.ConsultarUsuarioPendenteUauWebPorChaveRequest) As IHttpActionResult
        Dim Cliente As New Talledex.UAU.Comp.GerUsuarioUAUWeb
        Try
            Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.Pessoas.UsuarioPendenteUauWeb)(Cliente.ConsultarUsuarioPendenteUauWebPorChave(request.login, request.cod_cliente).GetInfoData(), Nothing))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' tipo_pend selects which of the person's addresses is returned, and the first matching row is
    ''' converted to PesEndereco.
    ''' </summary>
    <Route("ConsultarEnderecoPessoa")>
    Function ConsultarEnderecoPessoa(ByVal request As Models.Pessoas.ConsultarEnderecoPessoaRequest) As IHttpActionResult
        Try
            Dim PessoasBus As New Talledex.UAU.Comp.GerPessoas()
            Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.Pessoas.PesEndereco)(PessoasBus.ConsultarEnderecoPessoasPorChave(request.codigo_pessoa, request.tipo_pend).GetInfoData, Nothing))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Passes the unreconciled-installment filter and the day count straight to the business query,
    ''' and names the DataSet table "Pessoas" before JSON conversion.
    ''' </summary>
    <Route("ConsultarPessoasInadimplentesUAU")>
    Public Function ConsultarPessoasInadimplentesUAU(request As Models.Pessoas.ConsultarPessoasInadimplentesUAURequest) As IHttpActionResult
        Dim Cliente As New Talledex.UAU.Comp.GerPessoas
        Try
            Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(Cliente.BuscarPessoasInadimplentesPorStatusParcela(request.parcelasnao_conciliadas, request.qtd_dias), "Pessoas"))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Unlike the routes, this helper has no Try block, so query errors propagate to its caller.
    ''' </summary>
    Private Function BuscaPessoaPorLogin(ByVal Loinportal As String) As DataSet
        Dim DadosPessoas As New Talledex.UAU.Comp.GerPessoas
        Dim retorno = DadosPessoas.ConsultarPessoasPorLoginPortal(Loinportal)
        BuscaPessoaPorLogin = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(retorno.DefaultView)
    End Function

    ''' <summary>
    ''' Runs once, before the first use of the controller type, so the resolve handler is added a
    ''' single time for the whole application domain.
    ''' </summary>
    Shared Sub New()
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly
    End Sub

    Private Shared Function ResolveAssembly(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly
        Dim nomeArquivo As String = New System.Reflection.AssemblyName(args.Name).Name & ".dll"
        Dim caminhoArquivo As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory & "\bin", nomeArquivo)
        If System.IO.File.Exists(caminhoArquivo) Then
            ResolveAssembly = System.Reflection.Assembly.LoadFrom(caminhoArquivo)
        Else
            ' Returning Nothing leaves the load failure to the runtime's normal handling.
            ResolveAssembly = Nothing
        End If
    End Function

    <Route("CriarCredenciaisUAUWeb")>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Integracao>
    Public Function CriarCredenciaisUAUWeb(ByVal request As Models.Pessoas.CriarCredenciaisUAUWebRequest) As IHttpActionResult
        ' Checks run in a fixed order, and the first failure ends the call: missing request body,
        ' missing authenticated UAU site user, business validation of CPF, birth date, login and
        ' email, and then the company setting. Credentials are written only after all of them
        ' pass.
        Try

            Dim cliente As New Talledex.UAU.Comp.GerPessoas
            Dim MsgErro As String
            Dim clWeb As New Talledex.UAU.Comp.GerConfiguracoesUAU
            ' cliente and clWeb are created before this check, so a missing request body still
            ' builds both components before returning 400.
            If IsNothing(request) Then
                Return BadRequest("Dados do request não informados.")
            End If

            If AutenticadorHandler.UsuarioUAU() = "" Then
                Return BadRequest("Não foi fornecido UsuarioUAUSite válido na autenticação.")
            End If

            ' Any non-empty message from the business validation is returned as-is as a 400 body.
            MsgErro = cliente.ValidaCriacaoCredenciaisUAUWeb(request.CPF, request.DataNascimento, request.Login, request.Email)
            If MsgErro <> "" Then
                Return BadRequest(MsgErro)
            End If
            ' Only the exact setting value "Nao" blocks self-registration. That case returns 200
            ' with an explanatory text, so callers must read the message to tell it apart from
            ' success.
            If clWeb.ConsultarConfigGerais("ConfGeral", "WPermitirCadastroAutomatico", "-1") = "Nao" Then
                Return Me.Ok("A empresa está configurada para não aceitar cadastros automáticos de clientes. Qualquer dúvida entre em contato com a empresa.")
            End If
            ' Only CPF, birth date, login and password are written. The email is used in
            ' validation above but is not passed here.
            cliente.AlteraCredenciaisUAUWeb(request.CPF, request.DataNascimento, request.Login, request.Senha)

            Return Me.Ok("Login e senha criados com sucesso.")

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


End Class
End Namespace
