' Part of the prospect API controller: it looks up relationship degrees by code, turns incoming
' dependent models into ProspectDependenteInfo records, validates them against stored prospects
' and degrees, and saves them, and it also exposes an endpoint that changes a prospect's
' responsible person. AjustarDadosDeProstDependenteParaInfo produces the list type that
' ValidaListaDeDepentendes and PreencherDadosDeDependentes consume. Both of those call
' BuscarGrauParentescoPorCodigo and treat an empty Codigo as "degree not found". Each method
' builds its own GerProspect, so calls share no state.
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports System.Web.Http.Results
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Prospect
Imports UAUApi.Models.GrauParentesco

Namespace Prospect
    Partial Public Class ProspectController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Método para consulta de grau de parentesco por código
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>Nome e código grauparentesco.</returns>
        <Route("BuscarGrauParentescoPorCodigo")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarGrauParentescoPorCodigo(request As ConsultarGrauParentescoPorChave) As GrauParentescoCodDescricao

            Dim grauParentescoDados As New Talledex.UAU.Repositorio.GrauParentesco
            Dim grauParentescoInfo As New GrauParentescoCodDescricao
            Dim objComp As New Talledex.UAU.Comp.GerProspect
            ' A code of zero or less, or one above 32767, is not registered: Codigo is left empty and
            ' Nome says so.
            If request.Codigo <= 0 OrElse request.Codigo > Short.MaxValue Then
                grauParentescoInfo.Codigo = String.Empty
                grauParentescoInfo.Nome = "Valor não cadastrado"
            Else
                ' Codes above 32767 are handled above, so CShort does not overflow here.
                grauParentescoDados = objComp.ConsultarGrauParentescoPorChave(CShort(request.Codigo))
                ' EOF means no row for the code; both fields are left empty. An empty Codigo is the
                ' signal ValidaListaDeDepentendes and PreencherDadosDeDependentes test for.
                If CType(grauParentescoDados.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    grauParentescoInfo.Codigo = String.Empty
                    grauParentescoInfo.Nome = String.Empty
                Else
                    ' A found row fills both fields from Num_Gpar and Descricao_Gpar, so callers
                    ' can rely on a non-empty Codigo meaning the degree exists.
                    grauParentescoInfo.Codigo = grauParentescoDados.Num_Gpar.ToString
                    grauParentescoInfo.Nome = grauParentescoDados.Descricao_Gpar.ToString
                End If
            End If

            Return grauParentescoInfo
        End Function

        ''' <summary>
        ''' Maps each request item, keeping their order, into a ProspectDependenteInfo; an empty
        ''' list gives an empty result.
        ''' </summary>
        Private Function AjustarDadosDeProstDependenteParaInfo(request As List(Of Models.Prospect.ProspectDependente)) As List(Of ProspectDependenteInfo)

            Dim lista As New List(Of ProspectDependenteInfo)
            For Each itemRequest As Models.Prospect.ProspectDependente In request
                Dim prostDependente As New ProspectDependenteInfo
                ' A missing, zero or negative titular number all become 0, for example -5 gives 0
                ' and 12 stays 12; a 0 titular later skips the titular lookup during validation.
                If IsNothing(itemRequest.numProspect) Then
                    prostDependente.NumPpt_Pdep = 0
                ElseIf itemRequest.numProspect = 0 Then
                    prostDependente.NumPpt_Pdep = 0
                ElseIf itemRequest.numProspect < 0 Then
                    prostDependente.NumPpt_Pdep = 0
                Else
                    prostDependente.NumPpt_Pdep = itemRequest.numProspect.Value
                End If
                ' numDependente and codGrauParentesco are read with .Value and no HasValue check,
                ' so both must be supplied; .Value on an empty Nullable throws
                ' InvalidOperationException.
                prostDependente.NumPptDep_Pdep = itemRequest.numDependente.Value
                ' A missing wedding date defaults to today's date at midnight, as Date.Today has
                ' no time part.
                If itemRequest.dataCasamento.HasValue Then
                    prostDependente.DataCasam_Pdep = itemRequest.dataCasamento.Value
                Else
                    prostDependente.DataCasam_Pdep = Date.Today
                End If
                ' Null and empty notary values are both stored as String.Empty, so the record
                ' never holds Nothing here.
                If String.IsNullOrEmpty(itemRequest.cartorio) = True Then
                    prostDependente.Cartorio_Pdep = String.Empty
                Else
                    prostDependente.Cartorio_Pdep = itemRequest.cartorio
                End If

                prostDependente.UsrCad_Pdep = itemRequest.usuarioCadastrou
                prostDependente.NumGPar_Pdep = itemRequest.codGrauParentesco.Value
                ' A missing registration date also defaults to today.
                If itemRequest.dataCadastro.HasValue Then
                    prostDependente.DataCad_Pdep = itemRequest.dataCadastro.Value
                Else
                    prostDependente.DataCad_Pdep = Date.Today
                End If

                lista.Add(prostDependente)
            Next

            Return lista
        End Function

        ''' <summary>
        ''' Checks items in list order and returns the message of the first failure, so later items
        ''' go unchecked; an empty string means every item passed or the list was empty.
        ''' </summary>
        Private Function ValidaListaDeDepentendes(request As List(Of ProspectDependenteInfo)) As String
            Dim strErroValidacao As String = String.Empty
            Dim objComp As New Talledex.UAU.Comp.GerProspect
            For Each itemRequest As ProspectDependenteInfo In request
                ' Runs before any lookup; with no titular mapped to 0, a dependent number of 0
                ' also fails here.
                If itemRequest.NumPpt_Pdep = itemRequest.NumPptDep_Pdep Then
                    strErroValidacao = "Numero do dependente e do titular precisam ser diferentes."
                    Return strErroValidacao
                End If
                Dim prospecDependente = New Talledex.UAU.Repositorio.Prospect
                ' EOF on the dependent's recordset means no prospect has that number.
                prospecDependente = objComp.ConsultarProspectPorChave(itemRequest.NumPptDep_Pdep)
                If CType(prospecDependente.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    strErroValidacao = "Verifique se o dependente existe."
                    Return strErroValidacao
                End If
                If IsNothing(itemRequest.NumPpt_Pdep) = False Then
                    ' Only a non-zero titular is looked up, so dependents given without a titular
                    ' pass this step.
                    If itemRequest.NumPpt_Pdep <> 0 Then
                        If CType(objComp.ConsultarProspectPorChave(itemRequest.NumPpt_Pdep).DefaultView, UAUADODB.RecordsetClass).EOF Then
                            strErroValidacao = "Verifique se o titular existe."
                            Return strErroValidacao
                        End If
                    End If
                End If
                Dim grauDependecenInfo = New GrauParentescoCodDescricao
                Dim consultarPorCodigo = New ConsultarGrauParentescoPorChave
                ' Going through BuscarGrauParentescoPorCodigo means codes at or below zero, or
                ' above 32767, come back with an empty Codigo and hit the same error as an unknown
                ' degree.
                consultarPorCodigo.Codigo = CInt(itemRequest.NumGPar_Pdep)
                grauDependecenInfo = BuscarGrauParentescoPorCodigo(consultarPorCodigo)
                If String.IsNullOrEmpty(grauDependecenInfo.Codigo) Then
                    strErroValidacao = "Verifique se o grau de dependencia existe."
                    Return strErroValidacao
                End If

            Next

            Return strErroValidacao
        End Function

        ''' <summary>
        ''' Saves each dependent through GravarDependenteProspect and returns the collected failure
        ''' text; an empty result means nothing was reported.
        ''' </summary>
        Private Function PreencherDadosDeDependentes(request As List(Of ProspectDependenteInfo), atualizarPessoas As Boolean) As String
            Dim msgRetorno As String = String.Empty
            Dim msgErroRetorno As String = String.Empty
            Try
                Dim usuario As String = String.Empty
                usuario = AutenticadorHandler.UsuarioAutenticado
                Dim objComp As New Talledex.UAU.Comp.GerProspect

                For Each itemRequest As ProspectDependenteInfo In request
                    ' Items whose titular and dependent numbers match are skipped without a
                    ' message.
                    If itemRequest.NumPpt_Pdep <> itemRequest.NumPptDep_Pdep Then
                        Dim postDepen = New Talledex.UAU.Repositorio.Prospect
                        ' The dependent must load with Num_ppt above 0; otherwise one line is
                        ' appended, for example "Falha ao gravar o 57, dependente precisa possuir
                        ' um cadastro." for dependent 57.
                        If objComp.ConsultarProspectPorChave(itemRequest.NumPptDep_Pdep).Num_ppt > 0 Then
                            Dim graudepen As String
                            Dim consultarPorCodigo = New ConsultarGrauParentescoPorChave
                            graudepen = itemRequest.NumGPar_Pdep.ToString()
                            ' The degree code is turned into a string and parsed back to an
                            ' Integer before the lookup.
                            consultarPorCodigo.Codigo = Integer.Parse(graudepen)
                            Dim grauDependecenInfo = New GrauParentescoCodDescricao
                            grauDependecenInfo = BuscarGrauParentescoPorCodigo(consultarPorCodigo)
                            ' An unknown degree makes the item be skipped silently, with nothing
                            ' added to the returned text.
                            If String.IsNullOrEmpty(grauDependecenInfo.Codigo) = False Then
                                objComp.GravarDependenteProspect(itemRequest, atualizarPessoas, usuario)
                                msgRetorno = msgRetorno & ""
                            End If
                        Else
                            msgRetorno = msgRetorno & String.Format("Falha ao gravar o {0}, dependente precisa possuir um cadastro.", itemRequest.NumPptDep_Pdep) & vbCrLf
                        End If

                    End If
                Next

            Catch ex As Exception
                ' An exception stops the loop, so later items are not processed, and its message
                ' replaces any text collected so far.
                msgRetorno = ex.Message
            End Try


            Return msgRetorno
        End Function

        ''' <summary>
        ''' Permite que um usuário apesar de não ser o autor do prospect altere o campo com o valor do responsável, que é o que é definido no campo.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("AlterarResponsavelProspect")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarResponsavelProspect(request As AlterarResponsavelProspect) As IHttpActionResult
            Try
                Dim objComp As New Talledex.UAU.Comp.GerProspect
                Dim prospectInfo As New ProspectInfo
                Dim usuario As String = String.Empty
                Dim mensagem As String = String.Empty
                Dim Prospect_Care = New Talledex.UAU.Repositorio.Prospect
                Dim permissoes = New GerPermissoes()
                ' The user name is upper-cased before it is used for validation and for the
                ' history record.
                usuario = AutenticadorHandler.UsuarioAutenticado.ToUpper()

                ' A null body gets a 400 before any field of request is read.
                If (IsNothing(request)) Then
                    mensagem = "Requisição está com dados incorretos."
                    Return BadRequest(mensagem)
                End If

                Prospect_Care = objComp.ConsultarProspectPorChave(request.numProspect)

                ' A prospect number that returns no rows gets a 400 naming that number.
                If (Prospect_Care.RowCount <> 0) Then
                    ' The stored record is copied into prospectInfo, and only the responsible code
                    ' is replaced before validation, so every other field is saved unchanged.
                    prospectInfo = Prospect_Care.GetInfoData()
                    prospectInfo.CodPesRespons_ppt = request.novoResponsavel
                    ' ValidaAlterarResponsavelProspect returns an error text, and any non-empty
                    ' text stops the change with a 400.
                    mensagem = objComp.ValidaAlterarResponsavelProspect(prospectInfo, usuario, request.codEmpresa)
                Else
                    mensagem = "O prospect de número [" & request.numProspect & "] não está cadastrado."
                    Return BadRequest(mensagem)
                End If

                If Not String.IsNullOrEmpty(mensagem) Then
                    Return BadRequest(mensagem)
                End If
                ' The prospect is updated first and the history write follows; the history call
                ' receives both the changed info and the repository object the record was read
                ' from.
                objComp.AlterarProspect(prospectInfo)
                objComp.GerenciarGravacaoProspectHistoricoRespons(prospectInfo, Prospect_Care, usuario)
                ' On success, the response carries the prospect's number.
                Return Ok(prospectInfo.Num_ppt)
            Catch ex As Exception
                ' Any exception, including one from the update or history write, becomes a server
                ' error response.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
