' Serves read-only queries over the person registry as HTTP endpoints, and fills response models
' for individuals and companies from repository rows. The three Preencher helpers copy each
' non-null column into a matching model property and leave the rest at their defaults. Each
' endpoint asks a GerPessoas component for data, wraps the result in a DataSet, and returns it
' through RetornaDataSetJson. Any exception is turned into ResponseHandler.ServerError. The
' endpoints that take a person code record an LGPD consultation in their Finally block, so the
' access is logged whether the query succeeded or failed.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Web.UI.WebControls
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data
Imports System.Data.OleDb
Imports Talledex.UAU.Comp
Imports System.Runtime.InteropServices.Marshal
Imports UAUApi.Models.Pessoas
Imports UAUApi.Models.FORs
Imports UAUApi.Models.Fornecedor
Imports Swashbuckle.Swagger.Annotations


Namespace Pessoas

    Partial Public Class PessoasController
        Inherits ApiController

        ''' <summary>
        ''' Builds a PessoaFisicaCondicao from the current row of repPessoas by checking each "_pf"
        ''' column and copying it when it holds a value. Each value from GetColumn is implicitly
        ''' converted to the type of its target property, so a value that cannot convert throws.
        ''' </summary>
        Private Function PreencherObjetoRetornoPessoaFisica(ByVal repPessoas As Repositorio.Pessoas) As UAUApi.Models.Pessoas.PessoaFisicaCondicao
            Try
                Dim pessoaFisica As New UAUApi.Models.Pessoas.PessoaFisicaCondicao

                ' Testing for null before reading leaves null columns at the value New gave the
                ' property, instead of assigning a database null to a typed member; every block
                ' below follows the same pattern.
                If Not repPessoas.IsColumnNull("cod_pf") Then
                    pessoaFisica.CodigoPessoa = repPessoas.GetColumn("cod_pf")
                End If

                If Not repPessoas.IsColumnNull("lotacao_pf") Then
                    pessoaFisica.LotacaoPessoa = repPessoas.GetColumn("lotacao_pf")
                End If

                If Not repPessoas.IsColumnNull("cargo_pf") Then
                    pessoaFisica.CargoPessoa = repPessoas.GetColumn("cargo_pf")
                End If

                If Not repPessoas.IsColumnNull("dtadm_pf") Then
                    pessoaFisica.DataAdmissao = repPessoas.GetColumn("dtadm_pf")
                End If

                If Not repPessoas.IsColumnNull("corresp_pf") Then
                    pessoaFisica.EnderecoCorrespondencia = repPessoas.GetColumn("corresp_pf")
                End If

                If Not repPessoas.IsColumnNull("estciv_pf") Then
                    pessoaFisica.EstadoCivil = repPessoas.GetColumn("estciv_pf")
                End If

                If Not repPessoas.IsColumnNull("doc_pf") Then
                    pessoaFisica.DocumentoPessoa = repPessoas.GetColumn("doc_pf")
                End If

                If Not repPessoas.IsColumnNull("tdoc_pf") Then
                    pessoaFisica.TipoDocumento = repPessoas.GetColumn("tdoc_pf")
                End If

                If Not repPessoas.IsColumnNull("dtdoc_pf") Then
                    pessoaFisica.DataDocumento = repPessoas.GetColumn("dtdoc_pf")
                End If

                If Not repPessoas.IsColumnNull("sexo_pf") Then
                    pessoaFisica.SexoPessoa = repPessoas.GetColumn("sexo_pf")
                End If

                If Not repPessoas.IsColumnNull("nacion_pf") Then
                    pessoaFisica.NacionalidadePessoa = repPessoas.GetColumn("nacion_pf")
                End If

                If Not repPessoas.IsColumnNull("numdep_pf") Then
                    pessoaFisica.NumeroDependentes = repPessoas.GetColumn("numdep_pf")
                End If

                If Not repPessoas.IsColumnNull("pai_pf") Then
                    pessoaFisica.NomePai = repPessoas.GetColumn("pai_pf")
                End If

                If Not repPessoas.IsColumnNull("dtpai_pf") Then
                    pessoaFisica.DataNascimentoPai = repPessoas.GetColumn("dtpai_pf")
                End If

                If Not repPessoas.IsColumnNull("mae_pf") Then
                    pessoaFisica.NomeMae = repPessoas.GetColumn("mae_pf")
                End If

                If Not repPessoas.IsColumnNull("dtmae_pf") Then
                    pessoaFisica.DataNascimentoMae = repPessoas.GetColumn("dtmae_pf")
                End If

                If Not repPessoas.IsColumnNull("naturalid_pf") Then
                    pessoaFisica.NaturalidadePessoa = repPessoas.GetColumn("naturalid_pf")
                End If

                If Not repPessoas.IsColumnNull("CodNacao_pf") Then
                    pessoaFisica.CodigoNacao = repPessoas.GetColumn("CodNacao_pf")
                End If

                If Not repPessoas.IsColumnNull("CodGrau_pf") Then
                    pessoaFisica.CodigoGrauInstrucao = repPessoas.GetColumn("CodGrau_pf")
                End If

                If Not repPessoas.IsColumnNull("CodRaca_pf") Then
                    pessoaFisica.CodigoRaca = repPessoas.GetColumn("CodRaca_pf")
                End If

                If Not repPessoas.IsColumnNull("CodSMil_pf") Then
                    pessoaFisica.CodigoSituacaoMilitar = repPessoas.GetColumn("CodSMil_pf")
                End If

                If Not repPessoas.IsColumnNull("UfNasc_pf") Then
                    pessoaFisica.UfNascimento = repPessoas.GetColumn("UfNasc_pf")
                End If

                If Not repPessoas.IsColumnNull("CidadeNat_pf") Then
                    pessoaFisica.CidadeNatal = repPessoas.GetColumn("CidadeNat_pf")
                End If

                If Not repPessoas.IsColumnNull("FatorRH_pf") Then
                    pessoaFisica.FatorRH = repPessoas.GetColumn("FatorRH_pf")
                End If

                If Not repPessoas.IsColumnNull("RegCasamento_pf") Then
                    pessoaFisica.RegistroCasamento = repPessoas.GetColumn("RegCasamento_pf")
                End If

                If Not repPessoas.IsColumnNull("Cdi_pf") Then
                    pessoaFisica.NumeroCdi = repPessoas.GetColumn("Cdi_pf")
                End If

                If Not repPessoas.IsColumnNull("NumPro_pf") Then
                    pessoaFisica.NumeroProfissao = repPessoas.GetColumn("NumPro_pf")
                End If

                If Not repPessoas.IsColumnNull("UniaoEstavel_pf") Then
                    pessoaFisica.UniaoEstavel = repPessoas.GetColumn("UniaoEstavel_pf")
                End If

                If Not repPessoas.IsColumnNull("DetalhaNacao_pf") Then
                    pessoaFisica.DetalhaNacao = repPessoas.GetColumn("DetalhaNacao_pf")
                End If

                If Not repPessoas.IsColumnNull("CodNacaoOrigem_pf") Then
                    pessoaFisica.CodigoNacaoOrigem = repPessoas.GetColumn("CodNacaoOrigem_pf")
                End If

                If Not repPessoas.IsColumnNull("CodMunicNasc_pf") Then
                    pessoaFisica.CodigoMunicipalNascimento = repPessoas.GetColumn("CodMunicNasc_pf")
                End If

                If Not repPessoas.IsColumnNull("IndicativoFiscal_pf") Then
                    pessoaFisica.NumeroIndicativoFiscal = repPessoas.GetColumn("IndicativoFiscal_pf")
                End If

                If Not repPessoas.IsColumnNull("FormaTributacao_pf") Then
                    pessoaFisica.CodigoFormaTributacao = repPessoas.GetColumn("FormaTributacao_pf")
                End If

                ' Only the properties whose columns were non-null have been set; a row with every
                ' column null yields a freshly constructed object.
                Return pessoaFisica
            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace, so the Try adds no handling of its own and callers see the failure
                ' unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Adds currency and income from a SalarioFunc row to a PessoaFisicaCondicao that was
        ''' already built, changing and returning that same instance rather than a copy. Because the
        ''' function has no As clause, its declared return type is Object, so a caller that needs
        ''' the typed model must cast it or keep its own reference.
        ''' </summary>
        Private Function PreencherObjetoRetornoPessoaFisicaMoedaRenda(ByVal salF As Repositorio.SalarioFunc, ByVal pessoaFisica As PessoaFisicaCondicao)
            Try
                ' A null Moeda_SalF or Renda_SalF leaves whatever value pessoaFisica already held,
                ' so calling this twice with a partly null row keeps the earlier values.
                If Not salF.IsColumnNull("Moeda_SalF") Then
                    pessoaFisica.Moeda = salF.GetColumn("Moeda_SalF")
                End If

                If Not salF.IsColumnNull("Renda_SalF") Then
                    pessoaFisica.Renda = salF.GetColumn("Renda_SalF")
                End If

                Return pessoaFisica
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a PessoaJuridicaCondicao from the "_pj" columns of the current repPessoas row,
        ''' using the same null-skipping rule as the individual-person helper.
        ''' </summary>
        Private Function PreencherObjetoRetornoPessoaJuridica(ByVal repPessoas As Repositorio.Pessoas) As PessoaJuridicaCondicao
            Try
                Dim pessoaJuridica As New PessoaJuridicaCondicao

                If Not repPessoas.IsColumnNull("cod_pj") Then
                    pessoaJuridica.CodigoPessoa = repPessoas.GetColumn("cod_pj")
                End If

                If Not repPessoas.IsColumnNull("contato_pj") Then
                    pessoaJuridica.ContatoPessoa = repPessoas.GetColumn("contato_pj")
                End If

                If Not repPessoas.IsColumnNull("contato2_pj") Then
                    pessoaJuridica.ContatoPessoa2 = repPessoas.GetColumn("contato2_pj")
                End If

                If Not repPessoas.IsColumnNull("InsSuframa_pj") Then
                    pessoaJuridica.InscricaoSuframa = repPessoas.GetColumn("InsSuframa_pj")
                End If

                If Not repPessoas.IsColumnNull("Natureza_pj") Then
                    pessoaJuridica.NaturezaPessoa = repPessoas.GetColumn("Natureza_pj")
                End If

                If Not repPessoas.IsColumnNull("OptanteSimples_pj") Then
                    pessoaJuridica.OptanteSimples = repPessoas.GetColumn("OptanteSimples_pj")
                End If

                If Not repPessoas.IsColumnNull("ANS_pj") Then
                    pessoaJuridica.CodigoANS = repPessoas.GetColumn("ANS_pj")
                End If

                ' With all seven columns null, the result is a default PessoaJuridicaCondicao.
                Return pessoaJuridica
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Route("ConsultarDadosAdicionaisPessoaPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=Nothing, Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarDadosAdicionaisPessoaPorChave(ByVal request As ConsultarDadosAdicionaisPessoaPorChaveRequest) As IHttpActionResult
            ' The component is declared outside the Try so that the Finally block can still reach
            ' it after a Return or an exception.
            Dim repGerPessoas As New GerPessoas
            Try
                ' The DefaultView of the component's result is wrapped into a DataSet by
                ' RetornaDataSet before serialization. A Nothing request makes
                ' request.codigo_pessoa throw here, and the Catch below answers that with a server
                ' error.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repGerPessoas.ConsultarDadosAdicionaisPessoa(request.codigo_pessoa).DefaultView))
            Catch ex As Exception
                ' The empty second argument is passed unchanged to ServerError; the exception
                ' itself is the only detail supplied.
                Return ResponseHandler.ServerError(ex, "")
            Finally
                ' The audit write sits in Finally, so it runs after the Return above has been
                ' evaluated and also after a failure. Using disposes the logger even if GravarLog
                ' throws.
                Using logAuditoria As New LogAuditoriaLgpd()
                    ' The Nothing check keeps the Finally block from throwing a second exception
                    ' when the request was missing. Codes of zero or less are not logged: with
                    ' codigo_pessoa = 0 the query still runs, but no audit entry is written.
                    If request IsNot Nothing AndAlso request.codigo_pessoa > 0 Then
                        logAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, New TipoContexto().CadastroPessoaAPI, request.codigo_pessoa)
                    End If

                End Using
                If repGerPessoas IsNot Nothing Then
                    repGerPessoas = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns an individual's data together with salary data. This endpoint has no Finally
        ''' block, so it writes no LGPD audit entry.
        ''' </summary>
        <Route("ConsultarDadosPessoaFisicaPorCodigo")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=Nothing, Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarDadosPessoaFisicaPorCodigo(ByVal request As ConsultarDadosPessoaFisicaPorCodigoRequest) As IHttpActionResult
            Try
                ' Unlike the neighbouring endpoints, the component is created inside the Try, so a
                ' failure while constructing it is also turned into a server error.
                Dim repGerPessoas As New Comp.GerPessoas

                ' The DataSet starts empty and receives its only table from PreencherComRecordset
                ' on the next call.
                Dim ds As New DataSet


                ' PreencherComRecordset reads from an ADO Recordset, so ConsultarPesFisComSalario
                ' has to return one. The rows land in a DataTable named PesFis.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, repGerPessoas.ConsultarPesFisComSalario(request.codigopessoa_fis), "PesFis")

                ' The DataSet is serialized as filled; if the recordset has no rows, the PesFis
                ' table is empty but still present.
                Return RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Looks up one person and the related salary data by code, and logs the consultation the
        ''' same way as ConsultarDadosAdicionaisPessoaPorChave.
        ''' </summary>
        <Route("ConsultarPessoaPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=Nothing, Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarPessoaPorChave(ByVal request As ConsultarPessoaPorChaveRequest) As IHttpActionResult
            Dim repGerPessoas As New Comp.GerPessoas
            Try
                ' The string "cod_pes" is passed unchanged as the second argument. Unlike the
                ' other lookups, the result is given to RetornaDataSet directly rather than
                ' through DefaultView.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repGerPessoas.ConsultarPessoaComSalario(request.codigo_pessoa, "cod_pes")))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                Using logAuditoria As New LogAuditoriaLgpd()
                    ' The same guard as the other audited endpoints applies: there is no log entry
                    ' for a missing request or for a non-positive code.
                    If request IsNot Nothing AndAlso request.codigo_pessoa > 0 Then
                        logAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, New TipoContexto().CadastroPessoaAPI, request.codigo_pessoa)
                    End If

                End Using
                If repGerPessoas IsNot Nothing Then
                    repGerPessoas = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Takes no parameters and identifies no single person, so it writes no LGPD audit record;
        ''' the list is returned in a table named "Pessoas".
        ''' </summary>
        <Route("ConsultarPessoasComVenda")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=GetType(String), Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarPessoasComVenda() As IHttpActionResult
            Dim repGerPessoas As New Comp.GerPessoas
            Try
                ' The second argument of RetornaDataSet sets that table name, so clients can find
                ' the list under "Pessoas" in the returned JSON.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repGerPessoas.ConsultarPessoasComVenda.DefaultView, "Pessoas"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                If repGerPessoas IsNot Nothing Then
                    repGerPessoas = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns the addresses of one person, filtered by tipoEndereco.
        ''' </summary>
        <Route("ConsultarEnderecoPessoasPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=Nothing, Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarEnderecoPessoasPorChave(ByVal request As ConsultarEnderecoPessoasPorChaveRequest) As IHttpActionResult
            Dim repGerPessoas As New Comp.GerPessoas
            Try
                ' Both codigoPessoa and tipoEndereco go straight to the component with no checks
                ' here. The audit entry below is keyed only by codigoPessoa, so queries for
                ' different address types of the same person log identically.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repGerPessoas.ConsultarEnderecoPessoasPorChave(request.codigoPessoa, request.tipoEndereco).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                Using logAuditoria As New LogAuditoriaLgpd()
                    If request IsNot Nothing AndAlso request.codigoPessoa > 0 Then
                        logAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, New TipoContexto().CadastroPessoaAPI, request.codigoPessoa)
                    End If

                End Using
                If repGerPessoas IsNot Nothing Then
                    repGerPessoas = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Lists address types for one person without an audit record or a Finally block; a Nothing
        ''' request is answered with a server error by the Catch.
        ''' </summary>
        <Route("ConsultarTipoEndereco")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=Nothing, Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarTipoEndereco(ByVal request As ConsultarTipoEnderecoRequest) As IHttpActionResult
            Dim repGerPessoas As New Comp.GerPessoas
            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repGerPessoas.ConsultarTipoEndereco(request.codigoPessoa).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the phone numbers of one person and audits the access by codigoPessoa.
        ''' </summary>
        <Route("ConsultarTelefonePesPorChave")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Type:=GetType(String), Description:="Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Verifique se a condição para realizar a consulta está correta. - Os campos string devem conter as aspas simples.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
        Public Function ConsultarTelefonePesPorChave(request As ConsultarTelefonePesPorChaveRequest) As IHttpActionResult
            Dim rep As New PesTel
            Dim repCom As New Comp.GerPessoas

            Try
                ' The query goes through the GerPessoas component, and its DefaultView is wrapped
                ' the same way as in the other lookups.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(repCom.ConsultarTelefonePesPorChave(request.codigoPessoa).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                Using logAuditoria As New LogAuditoriaLgpd()
                    ' The audit record is written only for a non-Nothing request with a positive
                    ' codigoPessoa, and it is written even when the query above threw.
                    If request IsNot Nothing AndAlso request.codigoPessoa > 0 Then
                        logAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, New TipoContexto().CadastroPessoaAPI, request.codigoPessoa)
                    End If

                End Using
                If repCom IsNot Nothing Then
                    repCom = Nothing
                End If
            End Try
        End Function

    End Class

End Namespace
