' Exposes prospect queries and prospect document writes as Web API actions on one partial
' controller, most of them routed by a Route attribute to a single business call. Read actions
' create a GerProspect, GerPessoas or GerLocalAtendimento object and fetch a repository object
' from it. They then copy that object's DefaultView recordset into a new DataSet under a fixed
' name and pass the DataSet to Utilitarios.RetornaDataSetJson. Write actions build a
' ProspectDocInfo from the request, mark absent optional values as column nulls, and hand it to
' GerProspect together with the request's update flag and logged-in user. No field of the
' controller is used, so calls share no state, and most actions turn any exception into a
' ResponseHandler.ServerError result.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Prospect
Imports UAUADODB

Namespace Prospect
   Partial Public Class ProspectController
      Inherits ApiController

#Region "Prospects - Telefone"
      ''' <summary>
      ''' No HTTP verb attribute is given and the name starts with no verb prefix, so Web API's
      ''' convention treats this action as POST, and the complex request parameter is read from the
      ''' body.
      ''' </summary>
      <Route("ConsultarTelefonePorProspect")>
      Public Function ConsultarTelefonePorProspect(request As ConsultarTelefonePorProspectRequest) As IHttpActionResult
         Try
            ' Overload resolution on the Integer argument sends this to the Friend overload below,
            ' which returns a DataSet. Any exception thrown there is caught in this method.
            Return Utilitarios.RetornaDataSetJson(Me.ConsultarTelefonePorProspect(request.num_prosp))

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      ''' <summary>
      ''' Shared by other members of the partial class that need the prospect's phones as a DataSet
      ''' rather than an HTTP result. It does no error handling of its own, so callers must catch.
      ''' </summary>
      Friend Function ConsultarTelefonePorProspect(num_prosp As Integer) As DataSet
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            Dim objTel As Talledex.UAU.Repositorio.ProspectTel
            objBus = New Talledex.UAU.Comp.GerProspect
            objTel = New Talledex.UAU.Repositorio.ProspectTel
            ' The object created just above is replaced by the one returned from the business
            ' layer, and only the returned object is read afterwards.
            objTel = objBus.ConsultarTelefonePorProspect(num_prosp)
            Dim ds As DataSet
            ds = New DataSet
            ' The recordset behind objTel is added to the fresh DataSet with the name ProspectTel,
            ' so the returned DataSet holds only what this one call supplies.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objTel.DefaultView, "ProspectTel")
            Return ds
         Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so the public overload's
            ' handler sees the business-layer exception unchanged.
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Has no Route attribute, unlike the other public actions here. The local below is never
      ''' assigned, so Ok receives the enum's default value (0).
      ''' </summary>
      Public Function RetornaEnumTipoTelefoneProspect() As IHttpActionResult
         Dim EnumTipoTelefoneProspect As Talledex.UAU.Comp.GerProspect.EnumTipoTelefoneProspect
         Try
            Return Ok(EnumTipoTelefoneProspect)

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      ''' <summary>
      ''' Despite sitting in the telephone region, this queries people, not prospects, using the
      ''' phone number, area code and a validation flag from the request, all passed through
      ''' unchanged.
      ''' </summary>
      <Route("ConsultarPessoaPorTelefone")>
      Public Function ConsultarPessoaPorTelefone(request As ConsultarPessoaPorTelefoneRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerPessoas
            Dim objPes As Talledex.UAU.Repositorio.Pessoas
            objBus = New Talledex.UAU.Comp.GerPessoas
            objPes = New Talledex.UAU.Repositorio.Pessoas
            ' The three request values go to GerPessoas in this order: telefone, d_d_d, then
            ' valida_pessoa_prosp. Any filtering they imply happens inside the business layer.
            objPes = objBus.ConsultarPessoasPorTelefone(request.telefone, request.d_d_d, request.valida_pessoa_prosp)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objPes.DefaultView, "Pessoas")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      ''' <summary>
      ''' Returns two result sets for one person code: the person record and that person's phones.
      ''' </summary>
      <Route("ConsultarPessoasTelefonePorCodigo")>
      Public Function ConsultarPessoasTelefonePorCodigo(request As ConsultarPessoasTelefonePorCodigoRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerPessoas
            Dim objPes As Talledex.UAU.Repositorio.Pessoas
            Dim objTel As Talledex.UAU.Repositorio.PesTel
            objBus = New Talledex.UAU.Comp.GerPessoas
            objPes = New Talledex.UAU.Repositorio.Pessoas
            ' Both lookups use the same cod_pes, so the two tables describe one person. An unknown
            ' code still yields a DataSet with both names added, backed by whatever the business
            ' calls return.
            objPes = objBus.ConsultarPessoasPorChave(request.cod_pes)
            objTel = New Talledex.UAU.Repositorio.PesTel
            objTel = objBus.ConsultarTelefonePesPorChave(request.cod_pes)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objPes.DefaultView, "Pessoas")
            ' Both recordsets go into the same DataSet, Pessoas first and PesTel second, so the
            ' response carries both under distinct names.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objTel.DefaultView, "PesTel")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function
#End Region

      <Route("ConsultarPessoasPorProspect")>
      Public Function ConsultarPessoasPorProspect(request As ConsultarPessoasPorProspectRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerPessoas
            Dim objPes As Talledex.UAU.Repositorio.Pessoas
            objBus = New Talledex.UAU.Comp.GerPessoas
            objPes = New Talledex.UAU.Repositorio.Pessoas
            ' Arguments go in the order nome_pes, tipo_pes, num_prosp. How each one narrows the
            ' search is decided in GerPessoas.
            objPes = objBus.ConsultarPessoasPorProspect(request.nome_pes, request.tipo_pes, request.num_prosp)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objPes.DefaultView, "Pessoas")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("RetornarNomePessoa")>
      Public Function RetornarNomePessoa(request As RetornarNomePessoaRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerPessoas
            Dim objPes As Talledex.UAU.Repositorio.Pessoas
            objBus = New Talledex.UAU.Comp.GerPessoas
            objPes = New Talledex.UAU.Repositorio.Pessoas
            ' Looks up by primary key, so at most the current record of the result is read below.
            objPes = objBus.ConsultarPessoasPorChave(request.cod_pes)

            ' With no row, the action answers Ok with an empty string, not an error. For example,
            ' a cod_pes that matches nothing gives "" while a match gives that row's Nome_pes.
            If objPes.RowCount > 0 Then
               Dim objRec As RecordsetClass
               objRec = objPes.DefaultView
               ' Reads the Nome_pes field of the recordset's current record and returns its raw
               ' Value object.
               Return Ok(objRec.Fields("Nome_pes").Value)
            Else
               Return Ok("")
            End If

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("RetornarCodResponsavel")>
      Public Function RetornarCodResponsavel(request As RetornarCodResponsavelRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            objBus = New Talledex.UAU.Comp.GerProspect
            ' Whatever RetornarCodResponsavel returns for the login is returned as-is in the Ok
            ' body. No conversion or empty check happens here.
            Return Ok(objBus.RetornarCodResponsavel(request.login))
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ConsultarHierarquiaIntegrantePorCodigoPes")>
      Public Function ConsultarHierarquiaIntegrantePorCodigoPes(request As ConsultarHierarquiaIntegrantePorCodigoPesRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            Dim objHie As Talledex.UAU.Repositorio.HierarquiaIntegrante
            objBus = New Talledex.UAU.Comp.GerProspect
            objHie = New Talledex.UAU.Repositorio.HierarquiaIntegrante
            ' The three request values are passed in the order cod_pes, sub_hierarquia, cod_hrq.
            objHie = objBus.ConsultarHierarquiaIntegrantePorCodigoPes(request.cod_pes, request.sub_hierarquia, request.cod_hrq)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objHie.DefaultView, "HierarquiaIntegrante")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ConsultarHierarquiaPorCodigoPes")>
      Public Function ConsultarHierarquiaPorCodigoPes(request As ConsultarHierarquiaPorCodigoPesRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            Dim objHie As Talledex.UAU.Repositorio.Hierarquia
            objBus = New Talledex.UAU.Comp.GerProspect
            objHie = New Talledex.UAU.Repositorio.Hierarquia
            ' Only cod_pes is used here; the result is the Hierarquia repository, not the
            ' integrant one used by the action above.
            objHie = objBus.ConsultarHierarquiaPorCodigoPes(request.cod_pes)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objHie.DefaultView, "Hierarquia")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("VerificaVendedorEstruturaComissao")>
      Public Function VerificaVendedorEstruturaComissao(request As VerificaVendedorEstruturaComissaoRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            objBus = New Talledex.UAU.Comp.GerProspect
            ' Passes empresa, obra and cod_pes, in that order, and returns the business result
            ' directly in the Ok body.
            Return Ok(objBus.VerificaVendedorEstruturaComissao(request.empresa, request.obra, request.cod_pes))
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ConsultarHierarquiaIntegrantePorNivelEstrutura")>
      Public Function ConsultarHierarquiaIntegrantePorNivelEstrutura(request As ConsultarHierarquiaIntegrantePorNivelEstruturaRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            Dim objHie As Talledex.UAU.Repositorio.HierarquiaIntegrante
            objBus = New Talledex.UAU.Comp.GerProspect
            objHie = New Talledex.UAU.Repositorio.HierarquiaIntegrante
            ' Filters by hierarchy code, position code and the superior user's person code, in
            ' that order, and then fills a table named HierarquiaIntegrante, like
            ' ConsultarHierarquiaIntegrantePorCodigoPes.
            objHie = objBus.ConsultarHierarquiaIntegrantePorNivelEstrutura(request.cod_hierarquia, request.cod_cargo, request.codusuariopes_super)
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objHie.DefaultView, "HierarquiaIntegrante")
            Return Utilitarios.RetornaDataSetJson(ds)
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

#Region "Origem"

      ''' <summary>
      ''' Takes no request, so every call asks GerProspect for the same unfiltered channel list.
      ''' </summary>
      <Route("ConsultarCanalDeComunicacao")>
      Public Function ConsultarCanalDeComunicacao() As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            Dim objOrg As Talledex.UAU.Repositorio.CanalComunicacao
            objBus = New Talledex.UAU.Comp.GerProspect
            objOrg = New Talledex.UAU.Repositorio.CanalComunicacao
            objOrg = objBus.ConsultarCanalDeComunicacao()
            Dim ds As DataSet
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, objOrg.DefaultView, "CanalDeComunicacao")
            Return Utilitarios.RetornaDataSetJson(ds)

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ConsultarVeiculoDeDivulgacao")>
      Public Function ConsultarVeiculoDeDivulgacao(request As ConsultarVeiculoDeDivulgacaoRequest) As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerProspect
            objBus = New Talledex.UAU.Comp.GerProspect
            Dim objDivulgacao As New Talledex.UAU.Repositorio.Divulgacao
            ' The enumat_inat_divulg value from the request is the only filter passed to the
            ' business call.
            objDivulgacao = objBus.ConsultarVeiculoDeDivulgacao(request.enumat_inat_divulg)
            ' Uses MetodosGerais.RetornaDataSet to build the DataSet in one call, instead of the
            ' explicit New DataSet plus PreencherComRecordset pair used by the earlier actions.
            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objDivulgacao.DefaultView, "Divulgacao"))
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ConsultarLocalAtendimento")>
      Public Function ConsultarLocalAtendimento() As IHttpActionResult
         Try
            Dim objBus As Talledex.UAU.Comp.GerLocalAtendimento
            objBus = New Talledex.UAU.Comp.GerLocalAtendimento
            Dim objLocal As New Talledex.UAU.Repositorio.LocalAtendimento
            objLocal = objBus.ConsultarLocalAtendimento(Talledex.UAU.Comp.GerLocalAtendimento.EnumOrderLocalAtendimento.NumLocal, Talledex.UAU.Comp.GerLocalAtendimento.EnumConsultaStatusLocalAtendimento.Todos)

            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objLocal.DefaultView, "LocaisAtendimento"))
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

#End Region

      <Route("ConsultarDocumentosProspect")>
      Public Function ConsultarDocumentosProspect(request As ConsultarDocumentosProspectRequest) As IHttpActionResult
         Try
            ' Using requires GerProspect to be IDisposable, and Dispose runs even when the Return
            ' inside the block leaves early or an exception is thrown.
            Using objBus As New Talledex.UAU.Comp.GerProspect
               Dim objDocumentos As New Talledex.UAU.Repositorio.ProspectDoc
               objDocumentos = objBus.ConsultarDocumentosProspect(request.cod_prospect)
               Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objDocumentos.DefaultView, "Documentos"))
            End Using
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try

      End Function

#Region "Documento"

      ''' <summary>
      ''' Copies the request's document fields into a ProspectDocInfo one by one. Nullable and
      ''' reference values that are missing are written as column nulls, not as default values.
      ''' </summary>
      <Route("GravarDocumentoProspect")>
      Public Function GravarDocumentoProspect(request As GravarDocumentoProspectRequest) As IHttpActionResult
         Try
            Using objBus As New Talledex.UAU.Comp.GerProspect
               Dim objDoc As New Talledex.UAU.Repositorio.ProspectDocInfo
               ' numProspect and tipoProspect are read with .Value without a check. If either is
               ' missing, an InvalidOperationException is raised and reported through the catch
               ' below.
               objDoc.NumPpt_ppd = request.prospectdoc_info.numProspect.Value
               objDoc.Tipo_ppd = request.prospectdoc_info.tipoProspect.Value
               objDoc.Registro_ppd = request.prospectdoc_info.registro

               ' Only Nothing becomes a database null. An empty string is not Nothing, so it is
               ' stored as an empty string.
               If IsNothing(request.prospectdoc_info.orgaoEmissor) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.OrgaoEmissor_ppd)
               Else
                  objDoc.OrgaoEmissor_ppd = request.prospectdoc_info.orgaoEmissor
               End If

               objDoc.CodNacao_ppd = request.prospectdoc_info.codigoNacao

               If IsNothing(request.prospectdoc_info.UF) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.UfDoc_ppd)
               Else
                  objDoc.UfDoc_ppd = request.prospectdoc_info.UF
               End If

               ' For a Nullable Date, Equals(Nothing) is True exactly when it has no value, so
               ' .Value in the Else branch is only read when a date was sent.
               If request.prospectdoc_info.dataCadastro.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataDoc_ppd)
               Else
                  objDoc.DataDoc_ppd = request.prospectdoc_info.dataCadastro.Value
               End If

               If request.prospectdoc_info.dataValidade.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataValidade_ppd)
               Else
                  objDoc.DataValidade_ppd = request.prospectdoc_info.dataValidade.Value
               End If

               If request.prospectdoc_info.dataAlteracao.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataAlt_ppd)
               Else
                  objDoc.DataAlt_ppd = request.prospectdoc_info.dataAlteracao.Value
               End If

               objDoc.UsrAlt_ppd = request.prospectdoc_info.usuarioAlterou

               ' The document is handed over only after every column has been set or nulled,
               ' together with atualizardocumento_pessoas and usuario_logado.
               objBus.GravarDocumentosProspect(objDoc, request.atualizardocumento_pessoas, request.usuario_logado)
               ' Ok carries no body, so callers learn of success only from the status, and any
               ' business failure arrives through the catch.
               Return Ok()
            End Using
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      ''' <summary>
      ''' Builds the ProspectDocInfo with the same field-by-field rules as GravarDocumentoProspect,
      ''' so a change to one mapping must be repeated in the other.
      ''' </summary>
      <Route("AlterarDocumentoProspect")>
      Public Function AlterarDocumentoProspect(request As AlterarDocumentoProspectRequest) As IHttpActionResult
         Try
            Using objBus As New Talledex.UAU.Comp.GerProspect
               Dim objDoc As New Talledex.UAU.Repositorio.ProspectDocInfo
               ' Same unchecked .Value reads as in the insert action, so a missing number or type
               ' ends in the catch.
               objDoc.NumPpt_ppd = request.prospectdoc_info.numProspect.Value
               objDoc.Tipo_ppd = request.prospectdoc_info.tipoProspect.Value
               objDoc.Registro_ppd = request.prospectdoc_info.registro

               If IsNothing(request.prospectdoc_info.orgaoEmissor) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.OrgaoEmissor_ppd)
               Else
                  objDoc.OrgaoEmissor_ppd = request.prospectdoc_info.orgaoEmissor
               End If

               objDoc.CodNacao_ppd = request.prospectdoc_info.codigoNacao

               If IsNothing(request.prospectdoc_info.UF) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.UfDoc_ppd)
               Else
                  objDoc.UfDoc_ppd = request.prospectdoc_info.UF
               End If

               ' True only when dataCadastro has no value, which keeps the Value read below from
               ' throwing.
               If request.prospectdoc_info.dataCadastro.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataDoc_ppd)
               Else
                  objDoc.DataDoc_ppd = request.prospectdoc_info.dataCadastro.Value
               End If

               If request.prospectdoc_info.dataValidade.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataValidade_ppd)
               Else
                  objDoc.DataValidade_ppd = request.prospectdoc_info.dataValidade.Value
               End If

               If request.prospectdoc_info.dataAlteracao.Equals(Nothing) Then
                  objDoc.SetColumnNull(objDoc.ColumnNames.DataAlt_ppd)
               Else
                  objDoc.DataAlt_ppd = request.prospectdoc_info.dataAlteracao.Value
               End If

               objDoc.UsrAlt_ppd = request.prospectdoc_info.usuarioAlterou

               ' This request type names its flag atualizadocumento_pessoas, spelled differently
               ' from the insert request's atualizardocumento_pessoas.
               objBus.AlterarDocumentoProspect(objDoc, request.atualizadocumento_pessoas, request.usuario_logado)
               Return Ok()
            End Using
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ExisteDocumentoCadastrado")>
      Public Function ExisteDocumentoCadastrado(request As ExisteDocumentoCadastradoRequest) As IHttpActionResult
         Try
            Using objBus As New GerProspect()
               ' Looks up one document by prospect code and document type, and the answer depends
               ' only on whether any row came back.
               Dim objProspDoc As Talledex.UAU.Repositorio.ProspectDoc = objBus.ConsultarDocumentoProspectPorChave(request.cod_prospect, request.tipo_doc)
               ' For example, a prospect with a document of the requested type yields True, and
               ' one without yields False. Neither case is an error.
               If objProspDoc.RowCount > 0 Then
                  Return Ok(True)
               Else
                  Return Ok(False)
               End If
            End Using

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

      <Route("ExcluirDocumentoProspectPorChave")>
      Public Function ExcluirDocumentoProspectPorChave(request As ExcluirDocumentoProspectPorChaveRequest) As IHttpActionResult
         ' No Try surrounds this block, so an exception from the delete leaves the method after
         ' Using has disposed objBus.
         Using objBus As New Talledex.UAU.Comp.GerProspect

            ' Passes the prospect code, document type, atualizar_pessoas flag and logged-in user,
            ' in that order.
            objBus.ExcluirDocumentoProspectPorChave(request.cod_prospect, request.tipo_doc,
                                                    request.atualizar_pessoas, request.usuario_logado)

         End Using
         Return Ok()
      End Function

      ''' <summary>
      ''' Normalizes a ProspectDocInfo in place: empty text fields become Nothing, and each date
      ''' column ends up holding a concrete Date.
      ''' </summary>
      Private Sub VerificaCamposDocumento(prospectDocInfo As ProspectDocInfo)

         ' IsNullOrEmpty covers both Nothing and "", so either one is reassigned as Nothing.
         If String.IsNullOrEmpty(prospectDocInfo.OrgaoEmissor_ppd) Then
            prospectDocInfo.OrgaoEmissor_ppd = Nothing
         End If

         If String.IsNullOrEmpty(prospectDocInfo.UfDoc_ppd) Then
            prospectDocInfo.UfDoc_ppd = Nothing
         End If

         ' The date is checked only when the column is not null and its value passes IsDate.
         ' AndAlso skips IsDate for null columns.
         If Not prospectDocInfo.IsColumnNull(prospectDocInfo.ColumnNames.DataDoc_ppd) AndAlso IsDate(prospectDocInfo.DataDoc_ppd) Then
            ' New Date() is the default Date, midnight on 1 January 0001, which is also
            ' Date.MinValue.
            If Date.MinValue.Equals(prospectDocInfo.DataDoc_ppd) Then
               prospectDocInfo.DataDoc_ppd = New Date()
            End If
         Else
            ' A null or non-date column is overwritten with the default Date, so afterwards the
            ' column is no longer null.
            prospectDocInfo.DataDoc_ppd = New Date()
         End If

         ' Applies the same null, IsDate and MinValue rules to DataValidade_ppd as to DataDoc_ppd
         ' above.
         If Not prospectDocInfo.IsColumnNull(prospectDocInfo.ColumnNames.DataValidade_ppd) AndAlso IsDate(prospectDocInfo.DataValidade_ppd) Then
            If Date.MinValue.Equals(prospectDocInfo.DataValidade_ppd) Then
               prospectDocInfo.DataValidade_ppd = New Date()
            End If
         Else
            prospectDocInfo.DataValidade_ppd = New Date()
         End If

      End Sub

#End Region

#Region "#Dependentes"

      <Route("ConsultarDependentesParaProspect")>
      Public Function ConsultarDependentesParaProspect(request As ConsultarDependentesParaProspectRequest) As IHttpActionResult
         Try
            Using objBus As New Talledex.UAU.Comp.GerProspect
               Dim objDependente As New Talledex.UAU.Repositorio.Prospect
               ' The business call returns a Prospect repository, so the Dependentes table has the
               ' shape of prospect rows, unlike ConsultarDependentesProspect below.
               objDependente = objBus.ConsultarDependentesParaProspect(request.cod_prospect)
               Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objDependente.DefaultView, "Dependentes"))
            End Using
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

#End Region

#Region "ProspectDependentes"

      <Route("ConsultarDependentesProspect")>
      Public Function ConsultarDependentesProspect(request As ConsultarDependentesProspectRequest) As IHttpActionResult
         Try
            Using objBus As New Talledex.UAU.Comp.GerProspect
               Dim objDependente As New Talledex.UAU.Repositorio.ProspectDependente
               ' Returns ProspectDependente rows for the prospect under the table name
               ' Dependentes, the same name the action above uses.
               objDependente = objBus.ConsultarDependentesProspect(request.cod_prospect)
               Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objDependente.DefaultView, "Dependentes"))
            End Using
         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

#End Region

#Region "Conjuge"

      <Route("ProspectPossuiConjuge")>
      Public Function ProspectPossuiConjuge(request As ProspectPossuiConjugeRequest) As IHttpActionResult
         Try
            Using objBus As New Talledex.UAU.Comp.GerProspect
               ' A spouse counts as present when the lookup returns at least one row, so an
               ' unknown prospect code gives False, not an error.
               Dim objConjugeProspect As Talledex.UAU.Repositorio.Prospect = objBus.ConsultarConjugeProspect(request.cod_prospect)
               If objConjugeProspect.RowCount > 0 Then
                  Return Ok(True)
               Else
                  Return Ok(False)
               End If
            End Using

         Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
         End Try
      End Function

#End Region

   End Class

End Namespace
