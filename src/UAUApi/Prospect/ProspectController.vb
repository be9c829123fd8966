' Exposes HTTP endpoints that read, validate and change prospect data. Each action creates its own
' GerProspect or repository object, makes one query or command call, and turns the result into a
' response. Recordset results are copied into a DataSet under fixed table names and serialized
' with RetornaDataSetJson. Scalar or object results are wrapped in Ok. Nothing is shared between
' actions. Most actions catch exceptions and return ResponseHandler.ServerError, but the ones
' without a Try block, and the paging action that rethrows, let exceptions reach the Web API
' pipeline.
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports System.Web.Http
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Prospect

Namespace Prospect
    <RoutePrefix("api/v{version:apiVersion}/Prospect")>
    Partial Public Class ProspectController
        Inherits ApiController

        <Route("ConsultarDendentesParaProspect")>
        Public Function ConsultarDendentesParaProspect(request As ConsultarDendentesParaProspectRequest) As IHttpActionResult
            ' There is no Try block, so an exception from the query escapes to the pipeline
            ' instead of going through ResponseHandler.ServerError; the Using block still disposes
            ' GerProsp on the way out.
            Using GerProsp As New GerProspect
                ' The query result's DefaultView is turned into a DataSet table named "Prospect"
                ' by MetodosGerais.RetornaDataSet, and that DataSet is what gets serialized.
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(GerProsp.ConsultarDependentesParaProspect(request.cod_prospect).DefaultView, "Prospect")
                Return ds.RetornaDataSetJson()
            End Using
        End Function

        <Route("ConsultarProspectPorCodigo")>
        Public Function ConsultarProspectPorCodigo(request As ConsultarProspectPorCodigoRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim prosp As New Repositorio.Prospect
                ' The prospect is looked up by its key, and only the DefaultView of the returned
                ' object is copied into the "Prospect" table.
                prosp = GerProspect.ConsultarProspectPorChave(request.cod_prospect)
                Dim ds As New DataSet
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, prosp.DefaultView, "Prospect")
                Dim json = ds.RetornaDataSetJson
                Return json
            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("ConsultarProspect")>
        Public Function ConsultarProspect(request As ConsultarProspectRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim ds As New DataSet
                ' Only the option, code, view and permission come from the request; the two
                ' trailing False arguments are fixed for this route.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, GerProspect.ConsultarProspect(request.enum_opcao, request.codigo_prospect, request.enum_visao, request.permissao, False, False), "Prospect")
                Dim json = ds.RetornaDataSetJson
                Return json
            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("ConsultarProspectsTelefonePorCodigo")>
        Public Function ConsultarProspectsTelefonePorCodigo(request As ConsultarProspectsTelefonePorCodigoRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim prosp As New Repositorio.Prospect
                ' Both lookups use the same num_prosp, so one DataSet carries two tables:
                ' "Prospect" with the prospect row and "ProspectTel" with its phones.
                prosp = GerProspect.ConsultarProspectPorChave(request.num_prosp)
                Dim telefones As New Repositorio.ProspectTel
                telefones = GerProspect.ConsultarTelefonePorProspect(request.num_prosp)

                Dim ds As New DataSet
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, prosp.DefaultView, "Prospect")
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, telefones.DefaultView, "ProspectTel")

                Dim json = ds.RetornaDataSetJson
                Return json

            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("ConsultarProspectEndereco")>
        Public Function ConsultarProspectEndereco(request As ConsultarProspectEnderecoRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim enderecoPri As Repositorio.ProspectEndereco
                Dim enderecoCob As Repositorio.ProspectEndereco
                Dim ds As New DataSet


                enderecoPri = New Repositorio.ProspectEndereco
                ' The second argument selects the address: 0 fills "EnderecoPrincipal" and 1 fills
                ' "EnderecoCobranca". These two tables are added even when their recordsets are
                ' empty.
                enderecoPri = GerProspect.ConsultarEnderecoProspectPorChave(request.num_ppt, 0)
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, enderecoPri.DefaultView, "EnderecoPrincipal")

                enderecoCob = New Repositorio.ProspectEndereco
                enderecoCob = GerProspect.ConsultarEnderecoProspectPorChave(request.num_ppt, 1)
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, enderecoCob.DefaultView, "EnderecoCobranca")

                ' Address 2 is queried only when tipo_ppt is EnumTipoPessoa.Fisica. Its
                ' "EnderecoComercial" table is added only if that query returned a row (EOF
                ' false), so clients must handle the table being absent.
                If request.tipo_ppt = GerPessoas.EnumTipoPessoa.Fisica Then
                    'endereco comercial
                    Dim enderecoCom As New Repositorio.ProspectEndereco
                    enderecoCom = GerProspect.ConsultarEnderecoProspectPorChave(request.num_ppt, 2)
                    If Not enderecoCom.DefaultView.EOF Then
                        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, enderecoCom.DefaultView, "EnderecoComercial")
                    End If
                End If


                Dim json = ds.RetornaDataSetJson
                Return json

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarProspectPorOpcao")>
        Public Function ConsultarProspectPorOpcao(request As ConsultarProspectPorOpcaoRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim ds As DataSet
                Dim prosp As New Repositorio.Prospect

                ' For name and CPF searches the filter text passes through
                ' SubstituirAsteriscoPorPorcento before the query; every other option sends
                ' conteudo_filtro unchanged. The request object itself is modified.
                Select Case request.enumopcons_prosp
                    Case EnumOpcaoConsProsp.NomeProspect, EnumOpcaoConsProsp.CPFProspect
                        request.conteudo_filtro = Utilitarios.SubstituirAsteriscoPorPorcento(request.conteudo_filtro)
                End Select

                ds = MetodosGerais.RetornaDataSet(GerProspect.ConsultarProspectPorOpcao(request.enumopcons_prosp, request.conteudo_filtro, request.enumopconstodos_prosp, request.codigo_prospect).DefaultView, "Prospect")

                Return ds.RetornaDataSetJson

            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("ConsultarProspectPorResponsavel")>
        Public Function ConsultarProspectPorResponsavel(request As ConsultarProspectPorResponsavelRequest) As IHttpActionResult
            Dim GerProspect As New GerProspect
            Dim prosp As New Repositorio.Prospect
            Try
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(GerProspect.ConsultarProspectPorResponsavel(request.cod_responsavel).DefaultView, "Prospect")
                Return ds.RetornaDataSetJson
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ExcluirProspect")>
        Public Function ExcluirProspect(request As ExcluirProspectRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect()
                ' Whatever ExcluirProspect returns is wrapped in Ok, so an outcome reported
                ' through that value still comes back as HTTP 200; only an exception produces
                ' ServerError.
                Return Ok(GerProspect.ExcluirProspect(request.num_ppt))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ExisteProspectComEsteEmail")>
        Public Function ExisteProspectComEsteEmail(request As ExisteProspectComEsteEmailRequest) As IHttpActionResult
            Try
                Dim gerProspect = New GerProspect

                ' Returns true when ConsultarProspectComEmailRepetido finds at least one row for
                ' this num_ppt and e-mail, and false when it finds none.
                If (gerProspect.ConsultarProspectComEmailRepetido(request.num_ppt, request.email_ppt).RowCount = 0) Then
                    Return Ok(False)
                End If

                Return Ok(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidarEmailDuplicadoProspect")>
        Public Function ValidarEmailDuplicado(request As ValidarEmailDuplicadoProspectRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim resultadoExecucao As New ResultadoExecucao
                ' The ResultadoExecucao from PermiteEmailDuplicadoProspect is returned as it is,
                ' so callers read the decision and message from that object, not from the HTTP
                ' status.
                resultadoExecucao = GerProspect.PermiteEmailDuplicadoProspect(request.num_ppt, request.email_ppt)
                Return Ok(resultadoExecucao)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidaEmailProspect")>
        Public Function ValidaEmailProspect(request As ValidaEmailProspectRequest) As Boolean
            Try
                ' Unlike the other actions, this returns a plain Boolean, the Sucesso flag of
                ' GerMailInterno.ValidaEmail, and passes any exception on instead of mapping it to
                ' ServerError.
                Return New GerMailInterno().ValidaEmail(request.email_prospect).Sucesso
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        <Route("ValidarCPFCNPJProspect")>
        Public Function ValidarCPFCNPJProspect(request As ValidarCPFCNPJProspectRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Return Ok(GerProspect.ValidarCPFCNPJProspect(request.num_prosp, request.cp_f, request.cod_pes))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornarCodPesUsuario")>
        Public Function RetornarCodPesUsuario(request As RetornarCodPesUsuarioRequest) As IHttpActionResult
            Try
                Dim Usuarios As New Talledex.UAU.Repositorio.Usuarios
                ' Usuarios is filtered by exact login and loaded. The result is 0 when no user has
                ' that login, -1 when the user exists but CodPes_usr is null, and otherwise the
                ' user's CodPes_usr.
                Usuarios.Where.Login_usr.Value = request.login
                Usuarios.Query.Load()

                If Not Usuarios.DefaultView.EOF Then
                    If Usuarios.IsColumnNull(Usuarios.ColumnNamesCOM().CodPes_usr) Then
                        Return Ok(-1)
                    Else
                        Return Ok(Usuarios.CodPes_usr)
                    End If
                End If

                Return Ok(0)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarProspectsComFiltroEPaginacao")>
        Public Function ConsultarProspectsComFiltroEPaginacao(request As ConsultarProspectsComFiltroEPaginacaoRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim rstProspects As UAUADODB.Recordset

                Dim ProspectPaginacaoModel = New ProspectPaginacaoModel
                Dim listProspectsModel = New List(Of ProspectPaginacaoModel)
                Dim prospectPaginacao = New ProspectPaginacao

                ' All filter, ordering and paging values are forwarded unchanged, and the returned
                ' recordset is walked row by row below.
                rstProspects = GerProspect.ConsultarProspectsComFiltroEPaginacao(request.enum_opcao, request.enumop_visao,
            request.enumbuscar_por, request.sem_responsavel, request.uf_prosp, request.cod_responsavel, request.valor_pesquisar, request.qtd_registros,
            request.num_pagina, request.total_registros, request.order_by, request.todos_prospect)


                ' Each pass copies one row into a new ProspectPaginacaoModel. MoveNext at the end
                ' is the only thing that advances the cursor; without it the loop would never
                ' leave the first row.
                While Not rstProspects.EOF

                    ProspectPaginacaoModel = New ProspectPaginacaoModel

                    ProspectPaginacaoModel.Num_ppt = rstProspects.Fields("Num_ppt").Value

                    ' A value that fails IsDate, such as DBNull, or that equals Date.MinValue is
                    ' stored as Nothing. IIf evaluates both branches, so the field is read either
                    ' way. DataAcomp_ppa below follows the same rule.
                    ProspectPaginacaoModel.DataCad_ppt = IIf(Not IsDate(rstProspects.Fields("DataCad_ppt").Value) OrElse Date.MinValue.Equals(rstProspects.Fields("DataCad_ppt").Value),
                         Nothing, rstProspects.Fields("DataCad_ppt").Value)

                    ProspectPaginacaoModel.Nome_ppt = rstProspects.Fields("Nome_ppt").Value.ToString

                    ProspectPaginacaoModel.CPF_ppt = rstProspects.Fields("CPF_ppt").Value.ToString

                    ProspectPaginacaoModel.DataAcomp_ppa = IIf(Not IsDate(rstProspects.Fields("DataAcomp_ppa").Value) OrElse Date.MinValue.Equals(rstProspects.Fields("DataAcomp_ppa").Value),
                         Nothing, rstProspects.Fields("DataAcomp_ppa").Value)

                    ' DBNull.ToString gives an empty string, so a null CodPes_ppt becomes Nothing;
                    ' any other value is assigned as the raw field value. CodPesRespons_ppt below
                    ' is handled the same way.
                    ProspectPaginacaoModel.CodPes_ppt = IIf(String.IsNullOrEmpty(rstProspects.Fields("CodPes_ppt").Value.ToString), Nothing, rstProspects.Fields("CodPes_ppt").Value)

                    ProspectPaginacaoModel.CodPesRespons_ppt = IIf(String.IsNullOrEmpty(rstProspects.Fields("CodPesRespons_ppt").Value.ToString), Nothing, rstProspects.Fields("CodPesRespons_ppt").Value)

                    ProspectPaginacaoModel.Nome_pes = rstProspects.Fields("Nome_pes").Value.ToString

                    listProspectsModel.Add(ProspectPaginacaoModel)
                    rstProspects.MoveNext()
                End While

                prospectPaginacao.prospects = listProspectsModel
                ' The total is request.total_registros as it stands after the query call, not a
                ' count of the rows mapped on this page.
                prospectPaginacao.totalRegistros = request.total_registros

                Return Ok(prospectPaginacao)

            Catch ex As Exception
                Throw

            End Try
        End Function

        <Route("RetornarResponsavelProspect")>
        Public Function RetornarResponsavelProspect(request As RetornarResponsavelProspectRequest) As IHttpActionResult
            Dim GerProspect As New GerProspect
            Try
                Return Ok(GerProspect.RetornarResponsavelProspect(request.cod_prospect))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornaCodPessoaPorCodProspect")>
        Public Function RetornaCodPessoaPorCodProspect(request As RetornaCodPessoaPorCodProspectRequest) As IHttpActionResult
            Try
                Using GerProspect As New GerProspect
                    ' The LGPD audit entry is a Consulta on CadastroProspectAPI referencing
                    ' cod_prospect. It is written only when a person code above zero is found;
                    ' zero or a negative code is returned without logging.
                    Dim codPessoa As Integer = GerProspect.RetornaCodPessoaPorCodProspect(request.cod_prospect)

                    'IMPLEMENTAR LOG DE AUDITORIA API
                    Using gerLogLgpd = New LogAuditoriaLgpd()
                        If codPessoa > 0 Then gerLogLgpd.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, (New TipoContexto).CadastroProspectAPI, request.cod_prospect)
                    End Using
                    ' FIM - IMPLEMENTAR LOG DE AUDITORIA API
                    Return Ok(codPessoa)
                End Using
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarProspectProdutos")>
        Public Function ConsultarProspectProdutos() As IHttpActionResult
            Using GerProspect As New GerProspect
                ' Takes no request and lists products of interest into a table named "PrdSrv".
                ' Like the UF variant below, it has no Try block, so exceptions are not turned
                ' into ServerError.
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(GerProspect.ConsultarProspectInterresseProduto.DefaultView, "PrdSrv")
                Return ds.RetornaDataSetJson()
            End Using
        End Function

        <Route("ConsultarProspectProdutosUf")>
        Public Function ConsultarProspectProdutosUf() As IHttpActionResult
            Using GerProspect As New GerProspect
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(GerProspect.ConsultarProspectInteresseProdutoUF.DefaultView, "PrdSrv")
                Return ds.RetornaDataSetJson()
            End Using
        End Function

        <Route("AlterarProspectHistoricoRespons")>
        Public Function AlterarProspectHistoricoRespons(request As AlterarProspectHistoricoResponsRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim ProspectHistoricoRespons As New Repositorio.ProspectHistoricoResponsInfo

                ' The request's prospect_histinfo model is converted to
                ' ProspectHistoricoResponsInfo by Utilitarios.ConvertModelOrInfo before the
                ' update.
                GerProspect.AlterarProspectHistoricoRespons(Utilitarios.ConvertModelOrInfo(Of Repositorio.ProspectHistoricoResponsInfo)(request.prospect_histinfo))
                Return Ok()
            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("ConsultarHistoricoResponsPorProspect")>
        Public Function ConsultarHistoricoResponsPorProspect(request As ConsultarHistoricoResponsPorProspectRequest) As IHttpActionResult
            Try
                Dim GerProspect As New GerProspect
                Dim hist_respons As New Repositorio.ProspectHistoricoRespons
                ' The third argument is fixed to False for this route; the prospect and the
                ' responsible person come from the request.
                hist_respons = GerProspect.ConsultarHistoricoResponsPorProspect(request.num_prosp, request.codpes_respons, False)
                Dim ds As New DataSet
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, hist_respons.DefaultView, "ProspectHistoricoRespons")
                Dim json = ds.RetornaDataSetJson
                Return json
            Catch Ex As Exception
                Return ResponseHandler.ServerError(Ex)
            End Try
        End Function

        <Route("GerenciarRetiradaResponsTempo")>
        Public Function GerenciarRetiradaResponsTempo(request As GerenciarRetiradaResponsTempoRequest) As IHttpActionResult
            Try
                Dim gerProspect As New GerProspect
                ' The user name is upper-cased before being passed on, as DefinirResponsavel below
                ' also does.
                gerProspect.GerenciarRetiradaResponsPorTempo(UCase(request.usr_cad))
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("DefinirResponsavel")>
        Public Function DefinirResponsavel(request As DefinirResponsavelRequest) As IHttpActionResult
            Try
                Dim gerProspect As New GerProspect
                gerProspect.DefinirResponsavel(request.cod_responsavel, request.num_prosp, UCase(request.usr_cad), True, GerProspect.GerarHistPara.Todos)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("ValidarTelefoneProspect")>
        Public Function ValidarTelefoneProspect(request As ValidarTelefoneProspectRequest) As IHttpActionResult
            Try
                Dim ProspectInfo = New Repositorio.ProspectTel

                ' Rebuilds the phone list from the "ProspectTel" table of the request DataSet, and
                ' each row becomes a ProspectTelInfo tied to request.num_prosp. Ramal_ptl goes
                ' through ToString, so DBNull becomes an empty string. Tipo_ptl is parsed with
                ' CByte, so an empty or non-numeric value throws and ends in ServerError.
                For Each itemSelect As DataRow In request.dsprosp_tel().Tables("ProspectTel").Rows
                    Dim objPrTel = New ProspectTelInfo
                    objPrTel.NumProsp_ptl = request.num_prosp
                    objPrTel.DDD_ptl = itemSelect("DDD_ptl")
                    objPrTel.Fone_ptl = itemSelect("Fone_ptl")
                    objPrTel.Ramal_ptl = itemSelect("Ramal_ptl").ToString
                    objPrTel.Tipo_ptl = CByte(itemSelect("Tipo_ptl").ToString)
                    ProspectInfo.AddNew(objPrTel)
                    ProspectInfo.DefaultView.Filter = ""
                Next

                Dim gerProspect = New GerProspect
                ' A cod_pes of zero or less is passed as -1. Both branches pass False as the last
                ' argument.
                If request.cod_pes > 0 Then
                    Return Ok(gerProspect.ValidarTelefoneProspect(request.num_prosp, request.d_d_d, request.telefone, ProspectInfo, request.cod_pes, False))
                Else
                    Return Ok(gerProspect.ValidarTelefoneProspect(request.num_prosp, request.d_d_d, request.telefone, ProspectInfo, -1, False))
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
    End Class
End Namespace
