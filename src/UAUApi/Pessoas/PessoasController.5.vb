' Serves person endpoints: it updates a person's portal login, password and e-mail, looks people
' up by CPF/CNPJ, and runs a caller-supplied condition that returns people with their addresses.
' Every action creates a GerPessoas and delegates the work to it. The update maps the outcome to
' 200, 400 or 500 and writes a data-protection audit entry in Finally. The condition query reads
' flat rows, each a person joined with one address, and groups them into one PessoasCondicao per
' person. The private fillers copy the non-null columns of the current repository row into
' response models.
Imports System.Net
Imports System.Web.Http
Namespace Pessoas

    Partial Public Class PessoasController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Ajusta o login, senha  e e-mail de uma pessoa já cadastrado.
        ''' </summary>
        ''' <param name="request">Cliente desejado.</param>
        ''' <returns code="200">Requisição realizada com sucesso.</returns>
        ''' <returns code="400">Não foi possível realizar sua requisição. Verifique os parâmetros da requisição.</returns>
        ''' <returns code="500">Ocorreu um erro ao processar sua requisição.</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possível realizar sua requisição. Verifique os parâmetros da requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("AlterarPessoaAcessoPortal")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarPessoaAcessoPortal(request As Models.Pessoas.AlterarPessoaAcessoPortalRequest) As System.Web.Http.IHttpActionResult
            ' This instance is only a placeholder; the call inside Try replaces it with the result
            ' from GerPessoas.
            Dim _rex As New Talledex.UAU.Comp.ResultadoExecucao
            Dim _gerpessoa As New Talledex.UAU.Comp.GerPessoas
            Try
                ' A Nothing request throws here, which the Catch turns into a 500, and the audit
                ' check in Finally then skips logging.
                _rex = _gerpessoa.AlterarPessoaAcessoPortal(request.codigo_pessoa, request.login, request.senha, request.email)
                ' A failed update is reported to the caller as a 400 carrying the message from
                ' GerPessoas, not as an exception.
                If _rex.Sucesso Then
                    Return Ok(_rex)
                Else
                    Return ResponseHandler.BadRequest(_rex.Mensagem, "")
                End If
            Catch ex As Exception
                ' Any exception, including one thrown by GerPessoas, becomes the 500 response
                ' declared in the attributes.
                Return ResponseHandler.ServerError(ex, "")
            Finally
                ' Finally runs after the result is chosen, so the audit entry is written whether
                ' the update succeeded, failed or threw. The caller still receives the result
                ' built in Try or Catch.
                Using _logLgpd As New Talledex.UAU.Comp.LogAuditoriaLgpd
                    ' Only positive person codes are logged, and a Nothing request is checked
                    ' first so the property read cannot throw.
                    If request IsNot Nothing AndAlso request.codigo_pessoa > 0 Then
                        ' This action records an Inclusao action type, where the lookup actions in
                        ' this class record Consulta.
                        _logLgpd.GravarLog(Talledex.UAU.Comp.LogAuditoriaLgpd.TipoAcao.Inclusao,
                        New Talledex.UAU.Comp.TipoContexto().CadastroPessoaAPI, request.codigo_pessoa)
                    End If
                End Using
                ' Clears the local reference to the business object once the request is done, as
                ' the other actions do.
                If _gerpessoa IsNot Nothing Then
                    _gerpessoa = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Consulta pessoas a partir do seu CPF/CNPJ
        ''' </summary>
        ''' <param name="request">Cliente desejado.</param>
        ''' <returns code="200">Requisição realizada com sucesso.</returns>
        ''' <returns code="400">Não foi possível realizar sua requisição. Verifique se a condição para realizar a consulta é um padrão que contém select.</returns>
        ''' <returns code="500">Ocorreu um erro ao processar sua requisição.</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possível realizar sua requisição. Verifique se a condição para realizar a consulta é um padrão que contém select.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarPessoasPorCPFCNPJ")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPessoasPorCPFCNPJ(request As Models.Pessoas.ConsultarPessoasPorCPFCNPJRequest) As System.Web.Http.IHttpActionResult
            ' Created outside Try so that Finally can reach it.
            Dim _gerpessoa As New Talledex.UAU.Comp.GerPessoas
            Try
                ' The person rows found by document number and status go into a DataSet table
                ' named "Pessoas", which is then serialized to JSON.
                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(_gerpessoa.ConsultarPessoaComSalarioPorCPFCNPJ(request.cpf_cnpj, request.status), "Pessoas"))
            Catch ex As Exception
                ' Unlike the other actions, a failure is not turned into a ResponseHandler result.
                ' A new exception escapes the action, with the serialized request and the original
                ' message in its text. The original exception is not attached, so its type and
                ' stack trace are lost.
                Throw New Exception("Error. --- Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(request) + " --- " + ex.Message)
            Finally
                ' This action writes no audit entry, so only the reference cleanup runs here.
                If _gerpessoa IsNot Nothing Then
                    _gerpessoa = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Consulta pessoas por condição e traz os dados de endereço também
        ''' </summary>
        ''' <param name="request">Cliente desejado.</param>
        ''' <returns code="200">Requisição realizada com sucesso.</returns>
        ''' <returns code="400">Verifique se a condição para realizar a consulta está correta. - Os campos string devem contar as aspas simples.</returns>
        ''' <returns code="500">Ocorreu um erro ao processar sua requisição.</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Verifique se a condição para realizar a consulta está correta. - Os campos string devem contar as aspas simples.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarPessoasPorCondicao")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Models.Pessoas.PessoasCondicao)))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Verifique se a condição para realizar a consulta está correta. - Os campos string devem contar as aspas simples.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPessoasPorCondicao(request As Models.Pessoas.ConsultarPessoasPorCondicaoRequest) As System.Web.Http.IHttpActionResult
            ' Every local is declared inside Try, so a failure anywhere, setup included, reaches
            ' the single Catch below.
            Try
                Dim _gerpessoa As New Talledex.UAU.Comp.GerPessoas
                Dim _repPessoas As New Talledex.UAU.Repositorio.Pessoas
                Dim _pessoasCondicao As New Models.Pessoas.PessoasCondicao
                Dim _pessoaEnderecoCondicao As Models.Pessoas.PessoaEnderecoCondicao
                Dim _ListPessoaEnderecoCondicao As New List(Of Models.Pessoas.PessoaEnderecoCondicao)
                Dim _pesJuridica As Models.Pessoas.PessoaJuridicaCondicao
                Dim _pessoaFisica As Models.Pessoas.PessoaFisicaCondicao
                Dim _ListdadosPessoas As New List(Of Models.Pessoas.PessoasCondicao)
                ' Holds the code of the person being built. Starting at 0 means the first row
                ' opens a new person whenever its code is nonzero.
                Dim _codPessoa As Integer = 0

                ' The condition is checked before it reaches the data layer. A rejected condition
                ' gets a 400 from ApiController.BadRequest, not a ResponseHandler body.
                If Utilitarios.BloquearInjection(request.condicaoConsultarPessoa) Then
                    Return BadRequest("Verifique os parâmetros da requisição.")
                End If
                ' The condition text is passed through as given. The 400 text in the API docs says
                ' string values in it must carry single quotes.
                _repPessoas = _gerpessoa.ConsultarPessoasPorCondicao(request.condicaoConsultarPessoa)
                ' With no rows, the loop is skipped and the caller gets 200 with an empty list.
                If _repPessoas.RowCount > 0 Then
                    ' Rows for one person must be adjacent. A code that comes back after another
                    ' person's rows starts a second entry for the same person. Example: codes 5,
                    ' 7, 5 give three entries.
                    Do While Not _repPessoas.DefaultView.EOF
                        ' A change of code marks the first row of a new person. Person-level data
                        ' is filled only from that row, and later rows of the same person add only
                        ' their addresses.
                        If _codPessoa <> _repPessoas.Cod_pes Then
                            _pessoasCondicao = New Models.Pessoas.PessoasCondicao
                            _pessoasCondicao = PreencherObjetoRetornoPessoa(_repPessoas)

                            ' A Tipo_pes of 0 is treated as an individual, and any other value as
                            ' a legal entity. Each person object gets exactly one entry in one of
                            ' the two lists.
                            If _repPessoas.Tipo_pes = 0 Then
                                _pessoaFisica = PreencherObjetoRetornoPessoaFisica(_repPessoas)

                                ' Currency and income are looked up with one extra query for each
                                ' individual, not for each row.
                                Dim _repMoedaPessoaFisica As Talledex.UAU.Repositorio.SalarioFunc = _gerpessoa.ConsultarRendaMoedaPessoa(_repPessoas.Cod_pes)
                                ' When there is no salary row, Moeda and Renda keep whatever
                                ' PreencherObjetoRetornoPessoaFisica left, normally their
                                ' defaults.
                                If _repMoedaPessoaFisica.RowCount > 0 Then
                                    ' The filler writes into the same instance it receives and
                                    ' hands it back.
                                    _pessoaFisica = PreencherObjetoRetornoPessoaFisicaMoedaRenda(_repMoedaPessoaFisica, _pessoaFisica)
                                End If

                                _pessoasCondicao.ListaDadosPessoFisica.Add(_pessoaFisica)
                            Else
                                _pesJuridica = PreencherObjetoRetornoPessoaJuridica(_repPessoas)
                                _pessoasCondicao.ListaDadosPessoaJuridica.Add(_pesJuridica)
                            End If
                            ' Recording the code here means that later rows with the same code
                            ' skip the person block above.
                            _codPessoa = _repPessoas.Cod_pes
                        End If
                        ' Runs for every row, the first row of a person included, so each row
                        ' contributes exactly one address.
                        _pessoaEnderecoCondicao = PreencherObjetoRetornoEnderecoPessoa(_repPessoas)
                        _ListPessoaEnderecoCondicao.Add(_pessoaEnderecoCondicao)
                        ' This branch is the only place the final person is added, so it depends
                        ' on the last row's position equaling RecordCount. Example: with codes 5,
                        ' 5, 7 and a RecordCount of 3, the check matches only on row 3, and person
                        ' 7 is added with its single address.
                        If _repPessoas.DefaultView.AbsolutePosition = _repPessoas.DefaultView.RecordCount Then
                            _pessoasCondicao.ListaDadosPessoaEndereco.AddRange(_ListPessoaEnderecoCondicao)
                            _ListdadosPessoas.Add(_pessoasCondicao)
                        End If
                        ' The row after the move is inspected below, so the current person is
                        ' closed before the loop returns and opens the next one.
                        _repPessoas.MoveNext()
                        ' Looking at the next row before it is processed is how a person's
                        ' addresses are flushed. At EOF nothing is flushed here, so the last
                        ' person is not added twice.
                        If Not _repPessoas.DefaultView.EOF Then
                            ' Example with codes 5, 5, 7: after row 1 the next code is still 5, so
                            ' nothing happens. After row 2 the next code is 7, so person 5 gets
                            ' both addresses and is added.
                            If _codPessoa <> _repPessoas.Cod_pes Then
                                _pessoasCondicao.ListaDadosPessoaEndereco.AddRange(_ListPessoaEnderecoCondicao)
                                _ListdadosPessoas.Add(_pessoasCondicao)
                                ' A fresh list is needed because AddRange copied the items, not
                                ' the list. Reusing the list would pile one person's addresses
                                ' onto the next.
                                _ListPessoaEnderecoCondicao = New List(Of Models.Pessoas.PessoaEnderecoCondicao)
                            End If
                        End If

                    Loop
                End If
                Return Ok(_ListdadosPessoas)
            Catch ex As Exception
                ' The original exception is replaced by a fixed message. The caller learns only
                ' that the condition should be checked, whatever actually failed.
                Return ResponseHandler.ServerError(New Exception("verifique a condição informada para buscar os dados da pessoa"), "")
            End Try
        End Function
#Region "PRIVATE"

        ''' <summary>
        ''' Copies the person columns of the current row. A null column is skipped, so its property
        ''' keeps the model's default. Only Cod_pes is needed by the grouping loop, and it is read
        ''' from the repository directly, not from this object.
        ''' </summary>
        Private Function PreencherObjetoRetornoPessoa(repPessoas As Talledex.UAU.Repositorio.Pessoas) As Models.Pessoas.PessoasCondicao
            Try
                Dim _pessoaCondicao As New Models.Pessoas.PessoasCondicao
                With repPessoas
                    ' Person columns are read through typed properties named by ColumnNamesCOM,
                    ' while the address filler uses literal column names.
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Cod_pes) Then
                        _pessoaCondicao.CodigoPessoa = repPessoas.Cod_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Nome_pes) Then
                        _pessoaCondicao.NomePessoa = repPessoas.Nome_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Tipo_pes) Then
                        _pessoaCondicao.TipoPessoa = repPessoas.Tipo_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Cpf_pes) Then
                        _pessoaCondicao.CpfPessoa = repPessoas.Cpf_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Dtcad_pes) Then
                        _pessoaCondicao.DataCadastroPessoa = repPessoas.Dtcad_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Dtnasc_pes) Then
                        _pessoaCondicao.DataNascimentoPessoa = repPessoas.Dtnasc_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.IntExt_pes) Then
                        _pessoaCondicao.InternoExterno = repPessoas.IntExt_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.UsrCad_pes) Then
                        _pessoaCondicao.UsuarioCadastro = repPessoas.UsrCad_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.UsrAlt_pes) Then
                        _pessoaCondicao.UsuarioAlteracao = repPessoas.UsrAlt_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Status_pes) Then
                        _pessoaCondicao.StatusPessoa = repPessoas.Status_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Tratamento_pes) Then
                        _pessoaCondicao.TratamentoPessoa = repPessoas.Tratamento_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Email_pes) Then
                        _pessoaCondicao.EmailPessoa = repPessoas.Email_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.EndWWW_pes) Then
                        _pessoaCondicao.EnderecoEletronicoPessoa = repPessoas.EndWWW_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Matricula_Pes) Then
                        _pessoaCondicao.MatriculaPessoa = repPessoas.Matricula_Pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.AtInat_pes) Then
                        _pessoaCondicao.AtivoInativo = repPessoas.AtInat_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.DataAlt_pes) Then
                        _pessoaCondicao.DataAlteracaoPessoa = repPessoas.DataAlt_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.NomeFant_Pes) Then
                        _pessoaCondicao.NomeFantasia = repPessoas.NomeFant_Pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Anexos_pes) Then
                        _pessoaCondicao.AnexosPessoa = repPessoas.Anexos_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.InscrMunic_pes) Then
                        _pessoaCondicao.InscricaoMunicipal = repPessoas.InscrMunic_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Inscrest_pes) Then
                        _pessoaCondicao.InscricaoEstadual = repPessoas.Inscrest_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Login_pes) Then
                        _pessoaCondicao.LoginPessoa = repPessoas.Login_pes
                    End If
                    ' The stored password is never copied. When the column has a value, the
                    ' response carries an empty string, and when it is null the property keeps its
                    ' default.
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.Senha_pes) Then
                        _pessoaCondicao.SenhaLoginPessoa = String.Empty
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.CNAE_pes) Then
                        _pessoaCondicao.CnaePessoa = repPessoas.CNAE_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.DataCadPortal_pes) Then
                        _pessoaCondicao.DataCadastroPortal = repPessoas.DataCadPortal_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.CadastradoPrefeituraGyn_pes) Then
                        _pessoaCondicao.PessoaCadastradoPrefeituraGyn = repPessoas.CadastradoPrefeituraGyn_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.HabilitadoRiscoSacado_pes) Then
                        _pessoaCondicao.HabilitarRiscoSacado = repPessoas.HabilitadoRiscoSacado_pes
                    End If
                    If Not .IsColumnNull(repPessoas.ColumnNamesCOM.CEI_Pes) Then
                        _pessoaCondicao.CeiPessoa = repPessoas.CEI_Pes
                    End If
                End With
                Return _pessoaCondicao

            Catch ex As Exception
                ' Rethrows the exception unchanged, so ConsultarPessoasPorCondicao's Catch still
                ' sees the original failure.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Reads the joined address columns (suffix _pend) from the same row as the person data. It
        ''' is called once per row, so every row must carry its own address columns.
        ''' </summary>
        Private Function PreencherObjetoRetornoEnderecoPessoa(repPessoas As Talledex.UAU.Repositorio.Pessoas) As Models.Pessoas.PessoaEnderecoCondicao
            Try
                Dim _pessoaEnderecoCondicao As New Models.Pessoas.PessoaEnderecoCondicao
                With repPessoas
                    ' Each value comes from GetColumn by name, so the condition query has to
                    ' return columns with exactly these names for the address fields to be filled.
                    If Not .IsColumnNull("CodPes_pend") Then
                        _pessoaEnderecoCondicao.CodigoPessoa = .GetColumn("CodPes_pend")
                    End If
                    If Not .IsColumnNull("Tipo_pend") Then
                        _pessoaEnderecoCondicao.TipoEndereco = .GetColumn("Tipo_pend")
                    End If
                    If Not .IsColumnNull("Endereco_pend") Then
                        _pessoaEnderecoCondicao.EnderecoPessoa = .GetColumn("Endereco_pend")
                    End If

                    If Not .IsColumnNull("Bairro_pend") Then
                        _pessoaEnderecoCondicao.BairroPessoa = .GetColumn("Bairro_pend")
                    End If

                    If Not .IsColumnNull("Cidade_pend") Then
                        _pessoaEnderecoCondicao.CidadePessoa = .GetColumn("Cidade_pend")
                    End If

                    If Not .IsColumnNull("UF_pend") Then
                        _pessoaEnderecoCondicao.UfPessoa = .GetColumn("UF_pend")
                    End If
                    If Not .IsColumnNull("CEP_pend") Then
                        _pessoaEnderecoCondicao.CepPessoa = .GetColumn("CEP_pend")
                    End If
                    If Not .IsColumnNull("NumEnd_pend") Then
                        _pessoaEnderecoCondicao.NumeroEnderecoPessoa = .GetColumn("NumEnd_pend")
                    End If

                    If Not .IsColumnNull("ComplEndereco_pend") Then
                        _pessoaEnderecoCondicao.ComplementoEndereco = .GetColumn("ComplEndereco_pend")
                    End If

                    If Not .IsColumnNull("ReferEnd_pend") Then
                        _pessoaEnderecoCondicao.ReferenciaEndereco = .GetColumn("ReferEnd_pend")
                    End If

                    If Not .IsColumnNull("Proprio_pend") Then
                        _pessoaEnderecoCondicao.EnderecoProprio = .GetColumn("Proprio_pend")
                    End If

                    If Not .IsColumnNull("NumCid_pend") Then
                        _pessoaEnderecoCondicao.NumeroCidadeEndereco = .GetColumn("NumCid_pend")
                    End If

                    If Not .IsColumnNull("NumBrr_pend") Then
                        _pessoaEnderecoCondicao.NumeroBairroEndereco = .GetColumn("NumBrr_pend")
                    End If

                    If Not .IsColumnNull("NumLogr_pend") Then
                        _pessoaEnderecoCondicao.NumeroLogadouroEndereco = .GetColumn("NumLogr_pend")
                    End If

                    If Not .IsColumnNull("CodEmp_pend") Then
                        _pessoaEnderecoCondicao.CodigoEmpresaPessoa = .GetColumn("CodEmp_pend")
                    End If

                    If Not .IsColumnNull("NomeEmp_pend") Then
                        _pessoaEnderecoCondicao.NomeEmpresaPessoa = .GetColumn("NomeEmp_pend")
                    End If

                    If Not .IsColumnNull("TipoEndEmp_pend") Then
                        _pessoaEnderecoCondicao.TipoEnderecoEmpresa = .GetColumn("TipoEndEmp_pend")
                    End If
                End With
                ' An address whose columns are all null still yields an object, with every
                ' property at its default, and that object is still added to the person's list.
                Return _pessoaEnderecoCondicao
            Catch ex As Exception
                ' Rethrows as is, for the same reason as the person filler above.
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
