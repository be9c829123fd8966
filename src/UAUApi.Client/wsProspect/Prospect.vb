' Wraps the Prospect routes of the remote API as blocking calls that turn typed arguments into
' request models and turn each successful reply back into .NET values. Tabular replies go through
' JsonConvertCustom.DeserializeDataSet, while Booleans, integers, strings, enums and models are
' read with Newtonsoft's JsonConvert.DeserializeObject. Resource and the body live on this one
' inherited object, so each call overwrites the route left by the previous one.
' ConsultarTodosProspects and MigrarProspectPessoa reshape the reply on the client, GravarProspect
' maps blank and marker values to Nothing before sending, and GerenciarValidacoesCustomizadas
' returns non-200 replies as a ResultadoExecucao. Option Compare Text makes string = and <> in
' this file ignore case.
Option Compare Text

Imports RestSharp
Imports UAUApi.Models
Imports Dradevio.Utils
Imports UAUApi.Models.Prospect
Imports Newtonsoft.Json


Namespace wsProspect
''' <summary>
''' Client for the service's Prospect endpoints. This instance is itself the request object: every
''' method sets Resource on it, adds a JSON body when the endpoint takes parameters, and passes Me
''' to req.Execute. Functions and Subs raise WebApiException.CriarException on any status other
''' than 200.
''' </summary>
Public Class Prospect
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Passes the server address and token straight to UAUApiServRequest; this class declares no
    ''' fields of its own, so everything a call needs is set on the inherited members inside each
    ''' method.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends the three keys num_prosp, num_grlc and num_pgr and returns the rows of the grouping
    ''' lookup as a DataSet. No argument is checked locally, so a zero key is posted as 0 and any
    ''' rejection arrives as a non-200 reply.
    ''' </summary>
    Public Function ConsultarAgrupamentoPorProspGrupoRelacionamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarAgrupamentoPorProspGrupoRelacionamento"

            Dim request As New ConsultarAgrupamentoPorProspGrupoRelacionamentoRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr

            ' The model is attached to this same request object, which is what req.Execute
            ' receives on the next line; building the model without this call would post the route
            ' with no body.
            Me.AddJsonBody(request)

            ' Execute gets Me, carrying the Resource and body just set, and returns the
            ' RestResponse whose status and content are inspected below.
            response = req.Execute(Me)

            ' Only exactly 200 counts as success; a 201 or 204 from the server falls into the
            ' exception branch even though it is a 2xx status.
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The JSON text in response.Content becomes the returned DataSet; nothing else
                ' from the response, such as headers, reaches the caller.
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                ' The exception is built from the whole response, so the caller gets an error
                ' carrying the server's status instead of a partial DataSet.
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, so failures from Execute, from
            ' deserialization or from CriarException reach the caller unchanged; the same pattern
            ' closes every method here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same three keys as the grouping lookup plus num_rlc and returns every
    ''' acompanhamento under that relationship as a DataSet parsed from the 200 body.
    ''' </summary>
    Public Function ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento"

            Dim request As New ConsultarTodosAcompanhamentosPorProspGrupoRelacionamentoRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Narrows the lookup to one acompanhamento by adding num_acomp to the four keys used by
    ''' ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento; the result is still a DataSet, not
    ''' a single model.
    ''' </summary>
    Public Function ConsultarAcompanhamentoPorChave(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarAcompanhamentoPorChave"

            Dim request As New ConsultarAcompanhamentoPorChaveRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the acompanhamento number first and the prospect number fifth, an order unlike the
    ''' lookups above, so positional calls must follow this signature. Every argument, including
    ''' ObsAnterior, usrAntigo and the e-mail flag, is copied into the request and nothing is
    ''' returned.
    ''' </summary>
    Public Sub GravarAcompanhamentoDoProspect(intNumAcomp As Integer, intNumPgr As Integer, intNumGrlc As Integer, intNumRlc As Integer, intNumProsp As Integer, strUsrCad As String, dtDataCad As Date, dtDataAcomp As Date, strObsAcomp As String, ObsAnterior As String, usrAntigo As String, blnEmailResponavel As Boolean)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarAcompanhamentoDoProspect"

            ' Both dates are copied as given; unlike GravarProspect, this method does not turn
            ' Date.MinValue into Nothing before sending.
            Dim request As New GravarAcompanhamentoDoProspectRequest()
            request.num_acomp = intNumAcomp
            request.num_pgr = intNumPgr
            request.num_grlc = intNumGrlc
            request.num_rlc = intNumRlc
            request.num_prosp = intNumProsp
            request.usr_cad = strUsrCad
            request.data_cadastro = dtDataCad
            request.data_acomp = dtDataAcomp
            request.obs_acomp = strObsAcomp
            request.obs_anterior = ObsAnterior
            request.usr_antigo = usrAntigo
            request.email_responavel = blnEmailResponavel
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reports the outcome of the exclusion as the EnumExcluiAcompanhamento read from the body, so
    ''' a 200 with any enum value returns normally; only non-200 statuses throw.
    ''' </summary>
    Public Function GerenciarExclusaoAcompanhamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer, strUsrCod As String, blnEnviarEmailResponsavel As Boolean) As EnumExcluiAcompanhamento
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarExclusaoAcompanhamento"

            Dim request As New GerenciarExclusaoAcompanhamentoRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp
            ' strUsrCod travels as usr_cod and blnEnviarEmailResponsavel as
            ' enviaremail_responsavel, the field names the server reads.
            request.usr_cod = strUsrCod
            request.enviaremail_responsavel = blnEnviarEmailResponsavel

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of EnumExcluiAcompanhamento)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses a different field naming from the methods above, num_prospect, num_grupo and
    ''' numgrupo_prospect, for its three integer keys; the reply is a DataSet.
    ''' </summary>
    Public Function ConsultarGrupoDeRelacionamentoDoProspect(intNumProspect As Integer, intNumGrupo As Integer, intNumGrupoProspect As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarGrupoDeRelacionamentoDoProspect"

            Dim request As New ConsultarGrupoDeRelacionamentoDoProspectRequest()
            request.num_prospect = intNumProspect
            request.num_grupo = intNumGrupo
            request.numgrupo_prospect = intNumGrupoProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds num_relacionamento to the three keys of ConsultarGrupoDeRelacionamentoDoProspect and
    ''' returns a DataSet from the ConsultarAgrupRelacionamentoDoProspect route.
    ''' </summary>
    Public Function ConsultarAgrupRelacionamentoDoProspect(intNumProspect As Integer, intNumGrupo As Integer, intNumGrupoProspect As Integer, intNumRelacionamento As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarAgrupRelacionamentoDoProspect"

            Dim request As New ConsultarAgrupRelacionamentoDoProspectRequest()
            request.num_prospect = intNumProspect
            request.num_grupo = intNumGrupo
            request.numgrupo_prospect = intNumGrupoProspect
            request.num_relacionamento = intNumRelacionamento

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the same five keys as ConsultarAcompanhamentoPorChave to its own route; the rows keep
    ''' whatever order the server writes, since this client does not sort the DataSet.
    ''' </summary>
    Public Function ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData"

            Dim request As New ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorDataRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Boolean written in the 200 body, so a body of true yields True; a body that is
    ''' not a JSON Boolean fails inside DeserializeObject and is rethrown.
    ''' </summary>
    Public Function VerificaComentariosNoAcompanhamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\VerificaComentariosNoAcompanhamento"

            Dim request As New VerificaComentariosNoAcompanhamentoRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Posts the comment text and user with the five acompanhamento keys; strComentario and strUsr
    ''' go as comentario and usuario without trimming or length checks here.
    ''' </summary>
    Public Sub GravarComentarioAcompanhamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer, strComentario As String, strUsr As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarComentarioAcompanhamento"

            Dim request As New GravarComentarioAcompanhamentoRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp
            request.comentario = strComentario
            request.usuario = strUsr

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends the five acompanhamento keys with strLogin as login; success is known only from the
    ''' 200 status, since the body is not read.
    ''' </summary>
    Public Sub EnviarEmailInternoExternoComentAcomp(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer, strLogin As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\EnviarEmailInternoExternoComentAcomp"

            Dim request As New EnviarEmailInternoExternoComentAcompRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp
            request.login = strLogin

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Its keys carry a _ppa suffix (num_ppa, num_grlc_ppa, num_pgr_ppa, num_rlc_ppa) alongside
    ''' num_ppt and the integer acao; this method forwards acao without checking its value.
    ''' </summary>
    Public Sub EnviarEmailResponsavelProspect(acao As Integer, Num_ppt As Integer, Num_ppa As Integer, NumGrlc_ppa As Integer, NumPgr_ppa As Integer, NumRlc_ppa As Integer, UsrLogin As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\EnviarEmailResponsavelProspect"

            Dim request As New EnviarEmailResponsavelProspectRequest()
            request.acao = acao
            request.num_ppt = Num_ppt
            request.num_ppa = Num_ppa
            request.num_grlc_ppa = NumGrlc_ppa
            request.num_pgr_ppa = NumPgr_ppa
            request.num_rlc_ppa = NumRlc_ppa
            request.usr_login = UsrLogin

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The first parameter is an array sent whole as intnumgrupo_relac, so several relationship
    ''' groups go in one call together with the end date, the Short shEmpresa, strObra, the
    ''' registration date and the logged user.
    ''' </summary>
    Public Sub GerenciarGravacaoGrupoRelacionamentoDoProspect(intNumGrupoRelac() As Integer, intNumGrupoRelacProsp As Integer, intNumProspect As Integer, dtDataFim As Date, shEmpresa As Short, strObra As String, dtDataCad As Date, strUsrLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarGravacaoGrupoRelacionamentoDoProspect"

            Dim request As New GerenciarGravacaoGrupoRelacionamentoDoProspectRequest()
            request.intnumgrupo_relac = intNumGrupoRelac
            request.numgruporelac_prosp = intNumGrupoRelacProsp
            request.num_prospect = intNumProspect
            request.data_fim = dtDataFim
            request.empresa = shEmpresa
            request.obra = strObra
            request.data_cad = dtDataCad
            request.usr_logado = strUsrLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' numgrupo_relac comes from intNumGrupoRelac and numgruporelac_prosp from
    ''' intNumGrupoRelacProsp; both are Integers, so swapping those two arguments compiles and sends
    ''' different keys.
    ''' </summary>
    Public Sub GerenciarExclusaoGrupoRelacionamentoDoProspect(intNumProsp As Integer, intNumGrupoRelac As Integer, intNumGrupoRelacProsp As Integer, intNumRelac As Integer, intNumAcomp As Integer)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarExclusaoGrupoRelacionamentoDoProspect"

            Dim request As New GerenciarExclusaoGrupoRelacionamentoDoProspectRequest()
            request.num_prosp = intNumProsp
            request.numgrupo_relac = intNumGrupoRelac
            request.numgruporelac_prosp = intNumGrupoRelacProsp
            request.num_relac = intNumRelac
            request.num_acomp = intNumAcomp

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends both dates, the Byte tipo (0 to 255) and the registration date exactly as given; a
    ''' default Date is posted as that date, not as Nothing.
    ''' </summary>
    Public Sub AlterarAgrupRelacionamentoDoProspect(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, dtDataPrev As Date, dtDataFim As Date, bytTipo As Byte, dtDataCad As Date, strUsuario As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\AlterarAgrupRelacionamentoDoProspect"

            Dim request As New AlterarAgrupRelacionamentoDoProspectRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.data_prev = dtDataPrev
            request.data_fim = dtDataFim
            request.tipo = bytTipo
            request.data_cadastro = dtDataCad
            request.usuario = strUsuario

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes the same three keys as ConsultarAgrupamentoPorProspGrupoRelacionamento but posts them
    ''' to the SemDataFim route; any row filtering happens on the server.
    ''' </summary>
    Public Function ConsultarAgrupRelacionamentoDoProspectSemDataFim(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarAgrupRelacionamentoDoProspectSemDataFim"

            Dim request As New ConsultarAgrupRelacionamentoDoProspectSemDataFimRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the same five values as GerenciarExclusaoGrupoRelacionamentoDoProspect, to the same
    ''' field names, but on the Agrup route; its parameters simply lack the int prefix.
    ''' </summary>
    Public Sub GerenciarExclusaoAgrupRelacionamentoDoProspect(NumProsp As Integer, NumGrupoRelac As Integer, NumGrupoRelacProsp As Integer, NumRelac As Integer, NumAcomp As Integer)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarExclusaoAgrupRelacionamentoDoProspect"

            Dim request As New GerenciarExclusaoAgrupRelacionamentoDoProspectRequest()
            request.num_prosp = NumProsp
            request.numgrupo_relac = NumGrupoRelac
            request.numgruporelac_prosp = NumGrupoRelacProsp
            request.num_relac = NumRelac
            request.num_acomp = NumAcomp
            Me.AddJsonBody(request)
            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The XML travels as an ordinary string field of the JSON body, so the serializer escapes its
    ''' quotes and brackets as needed. The 200 body must itself be a JSON string, e.g. a quoted "OK"
    ''' returns OK, while an unquoted word fails to parse.
    ''' </summary>
    Public Function ImportarProspect(xml As String) As String
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ImportarProspect"

            Dim request As New ImportarProspectRequest()
            request.xml = xml
            Me.AddJsonBody(request)
            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Has no parameters and adds no body, so only the route is sent; the reply is deserialized
    ''' into one ConfigAtendimentoUAUWEB model.
    ''' </summary>
    Public Function ConsultarConfiguracaoAtendimentoUAUWEB() As ConfigAtendimentoUAUWEB
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarConfiguracaoAtendimentoUAUWEB"

            response = req.Execute(Me)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of ConfigAtendimentoUAUWEB)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect alone to the ConsultarDendentesParaProspect route and returns its rows as
    ''' a DataSet.
    ''' </summary>
    Public Function ConsultarDendentesParaProspect(codProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarDendentesParaProspect"

            Dim request As New ConsultarDendentesParaProspectRequest()
            request.cod_prospect = codProspect
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds its DataSet locally from a list of ProspectResponsavel models instead of parsing a
    ''' DataSet payload. dadosPopup is not sent; it only decides how many columns the local table
    ''' gets.
    ''' </summary>
    Public Function ConsultarTodosProspects(EnumOpcao As EnumOpcaoConsTodosProsp, strCodProsp As String, dadosPopup As Boolean, codvendedor As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Prospect\ConsultarTodosProspects"

            Dim request As New ConsultarTodosProspectsRequest

            request.enumOpcaoTodos = EnumOpcao
            request.codigoProspect = strCodProsp
            request.codigoVendedor = codvendedor
            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The empty list made here is replaced by the deserialized one on the next line;
                ' if the body is the JSON literal null the variable becomes Nothing and the For
                ' Each below throws NullReferenceException.
                Dim prospLista As New List(Of ProspectResponsavel)
                prospLista = JsonConvert.DeserializeObject(Of List(Of ProspectResponsavel))(response.Content)
                ' Columns are added by name only, so each one gets DataColumn's default type,
                ' String.
                Dim Tabela As New DataTable("Prospect")
                Dim Linha As DataRow
                With Tabela.Columns
                    ' With dadosPopup the table has 4 columns (num_ppt, nome_ppt, cpf_ppt,
                    ' nome_pes); otherwise 16, those four plus twelve detail columns. The fill
                    ' loop writes exactly these names, so a name written there but not added here
                    ' throws ArgumentException.
                    If dadosPopup Then
                        .Add("num_ppt")
                        .Add("nome_ppt")
                        .Add("cpf_ppt")
                        .Add("nome_pes")
                    Else
                        .Add("num_ppt")
                        .Add("nome_ppt")
                        .Add("tipo_ppt")
                        .Add("cpf_ppt")
                        .Add("datacad_ppt")
                        .Add("usrcad_ppt")
                        .Add("datanasc_ppt")
                        .Add("email_ppt")
                        .Add("numccm_ppt")
                        .Add("codpesrespons_ppt")
                        .Add("codpes_ppt")
                        .Add("contato_ppt")
                        .Add("anexos_ppt")
                        .Add("coddvg_ppt")
                        .Add("numlca_ppt")
                        .Add("nome_pes")
                    End If
                End With
                ' One row per model in list order; an empty list yields a table that has its
                ' columns but no rows.
                For Each odr As ProspectResponsavel In prospLista
                    Linha = Tabela.NewRow
                    With odr
                        Linha.Item("num_ppt") = .numeroProspect
                        Linha.Item("nome_ppt") = .nomeProspect
                        Linha.Item("cpf_ppt") = .cpfCnpj
                        ' The twelve detail fields are written only in the layout that created
                        ' their columns, mirroring the Else branch above.
                        If Not dadosPopup Then
                            Linha.Item("tipo_ppt") = .naturezaJuridica
                            Linha.Item("datacad_ppt") = .dataCadastro
                            Linha.Item("usrcad_ppt") = .usuarioCadastro
                            Linha.Item("datanasc_ppt") = .dataNascimento
                            Linha.Item("email_ppt") = .email
                            Linha.Item("numccm_ppt") = .canalComunicacao
                            Linha.Item("codpesrespons_ppt") = .numeroResponsavel
                            Linha.Item("codpes_ppt") = .numeroCliente
                            Linha.Item("contato_ppt") = .contato
                            Linha.Item("anexos_ppt") = .anexo
                            Linha.Item("coddvg_ppt") = .veiculoDivulgacao
                            Linha.Item("numlca_ppt") = .localAtendimento
                        End If
                        ' nome_pes, taken from nomeResponsavel, is written in both layouts, which
                        ' is why it sits outside the If.
                        Linha.Item("nome_pes") = .nomeResponsavel
                    End With
                    Tabela.Rows.Add(Linha)
                Next
                ' For two models and dadosPopup True the result is one DataSet with a single table
                ' named Prospect, 4 columns and 2 rows.
                Dim ds As New DataSet
                ' A copy of the table goes into the DataSet, so the returned set holds its own
                ' table separate from the local Tabela.
                ds.Tables.Add(Tabela.Copy)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends both enums with the permission flag; the code is a String, so it is posted exactly as
    ''' written, leading zeros included.
    ''' </summary>
    Public Function ConsultarProspect(EnumOpcao As EnumOpcaoConsProsp, strCod As String, EnumVisao As EnumVisaoProsp, blnPermissao As Boolean) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspect"

            Dim request As New ConsultarProspectRequest()
            request.enum_opcao = EnumOpcao
            request.codigo_prospect = strCod
            request.enum_visao = EnumVisao
            request.permissao = blnPermissao

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the prospect code as an Integer, unlike ConsultarProspect's String code, and returns
    ''' the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarProspectPorCodigo(intCodProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectPorCodigo"

            Dim request As New ConsultarProspectPorCodigoRequest()
            request.cod_prospect = intCodProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends num_prosp alone and returns the phone rows of that prospect as a DataSet.
    ''' </summary>
    Public Function ConsultarProspectsTelefonePorCodigo(intNumProsp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectsTelefonePorCodigo"

            Dim request As New ConsultarProspectsTelefonePorCodigoRequest()
            request.num_prosp = intNumProsp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tipo_ppt is a Byte, so only 0 to 255 can be passed; it goes as tipo_ppt beside num_ppt.
    ''' </summary>
    Public Function ConsultarProspectEndereco(Num_ppt As Integer, Tipo_ppt As Byte) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectEndereco"

            Dim request As New ConsultarProspectEnderecoRequest()
            request.num_ppt = Num_ppt
            request.tipo_ppt = Tipo_ppt

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps EnumOpConsProsp to enumopcons_prosp and EnumOpConsTodosProsp to enumopconstodos_prosp
    ''' and sends the free-text filter with the code string; how the two options combine is decided
    ''' by the server.
    ''' </summary>
    Public Function ConsultarProspectPorOpcao(EnumOpConsProsp As EnumOpcaoConsProsp, strConteudoFiltro As String, EnumOpConsTodosProsp As EnumOpcaoConsTodosProsp, strCodProsp As String) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectPorOpcao"

            Dim request As New ConsultarProspectPorOpcaoRequest()
            request.enumopcons_prosp = EnumOpConsProsp
            request.conteudo_filtro = strConteudoFiltro
            request.enumopconstodos_prosp = EnumOpConsTodosProsp
            request.codigo_prospect = strCodProsp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_responsavel alone and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarProspectPorResponsavel(intCodResponsavel As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectPorResponsavel"

            Dim request As New ConsultarProspectPorResponsavelRequest()
            request.cod_responsavel = intCodResponsavel

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Copies the caller's prospect data into a fresh Prospect and ProspectFis so that blank and
    ''' marker values can become Nothing without altering the caller's objects. dsProspTel is always
    ''' read and dsProspInterProduto is read whenever oProspInterInfo is set, so each must then hold
    ''' a first table; the JSON integer of the 200 body is returned.
    ''' </summary>
    Public Function GravarProspect(strLogin As String, oProspinfo As UAUApi.Models.Prospect.Prospect, prospectFisInfo As ProspectFis, oProspInterInfo As ProspectInteresse, dsProspTel As DataSet, dsProspInterProduto As DataSet, oProspEnderecoPrincipal As ProspectEndereco, oProspEnderecoCobranca As ProspectEndereco, oProspEnderecoComercial As ProspectEndereco, dsProspInterBairro As DataSet, strResponsavel As String, buscouDePessoas As Boolean, AtualizarPessoas As Boolean, ByRef mensagemRetorno As String) As Integer
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarProspect"

            Dim request As New GravarProspectRequest()
            request.prospect = New UAUApi.Models.Prospect.Prospect
            request.prospectFis = New ProspectFis
            request.login = strLogin
            With request.prospect
                .numeroProspect = oProspinfo.numeroProspect
                .nomeProspect = oProspinfo.nomeProspect
                .naturezaJuridica = oProspinfo.naturezaJuridica
                .usuarioCadastro = oProspinfo.usuarioCadastro

                .dataCadastro = oProspinfo.dataCadastro
                .canalComunicacao = oProspinfo.canalComunicacao
                .numeroCliente = oProspinfo.numeroCliente
                .anexo = oProspinfo.anexo

                ' Empty or Nothing strings become Nothing: a cpfCnpj of "" is set to Nothing while
                ' "123" is copied; email and contato below follow the same rule.
                If String.IsNullOrEmpty(oProspinfo.cpfCnpj) Then
                    .cpfCnpj = Nothing
                Else
                    .cpfCnpj = oProspinfo.cpfCnpj
                End If

                ' A birth date equal to Date.MinValue is set to Nothing instead of copied; any
                ' other date passes unchanged.
                If oProspinfo.dataNascimento = Date.MinValue OrElse oProspinfo.dataNascimento = "#12:00:00 AM#" Then
                    .dataNascimento = Nothing
                Else
                    .dataNascimento = oProspinfo.dataNascimento
                End If

                If String.IsNullOrEmpty(oProspinfo.email) Then
                    .email = Nothing
                Else
                    .email = oProspinfo.email
                End If

                ' For veiculoDivulgacao, numeroResponsavel and localAtendimento a value of 0 means
                ' no value: 0 becomes Nothing, while for instance 7 is copied as 7.
                If oProspinfo.veiculoDivulgacao = 0 Then
                    .veiculoDivulgacao = Nothing
                Else
                    .veiculoDivulgacao = oProspinfo.veiculoDivulgacao
                End If

                If oProspinfo.numeroResponsavel = 0 Then
                    .numeroResponsavel = Nothing
                Else
                    .numeroResponsavel = oProspinfo.numeroResponsavel
                End If

                If String.IsNullOrEmpty(oProspinfo.contato) Then
                    .contato = Nothing
                Else
                    .contato = oProspinfo.contato
                End If

                If oProspinfo.localAtendimento = 0 Then
                    .localAtendimento = Nothing
                Else
                    .localAtendimento = oProspinfo.localAtendimento
                End If
            End With

            ' With no ProspectFis the request's prospectFis is overwritten with Nothing,
            ' discarding the empty instance made above; otherwise each field is copied into that
            ' instance.
            If IsNothing(prospectFisInfo) Then
                request.prospectFis = prospectFisInfo
            Else
                With request.prospectFis
                    .cargo = prospectFisInfo.cargo
                    .codigoNacionalidade = prospectFisInfo.codigoNacionalidade
                    .moedaRenda = prospectFisInfo.moedaRenda
                    .nomeMae = prospectFisInfo.nomeMae
                    .nomePai = prospectFisInfo.nomePai
                    .numeroNaturalidade = prospectFisInfo.numeroNaturalidade
                    .numeroProspect = prospectFisInfo.numeroProspect
                    .referenciaPessoal1 = prospectFisInfo.referenciaPessoal1
                    .referenciaPessoal1DDD = prospectFisInfo.referenciaPessoal1DDD
                    .referenciaPessoal1Telefone = prospectFisInfo.referenciaPessoal1Telefone
                    .referenciaPessoal2 = prospectFisInfo.referenciaPessoal2
                    .referenciaPessoal2DDD = prospectFisInfo.referenciaPessoal2DDD
                    .referenciaPessoal2Telefone = prospectFisInfo.referenciaPessoal2Telefone
                    .uniaoEstavel = prospectFisInfo.uniaoEstavel
                    ' The no-value markers differ per field: 99 for estadoCivil, regimeDeBens and
                    ' sexo, -1 for numeroProfissao and 0 for valorRenda. So numeroProfissao 0 is
                    ' copied as 0, while -1 becomes Nothing.
                    If prospectFisInfo.estadoCivil = 99 Then
                        .estadoCivil = Nothing
                    Else
                        .estadoCivil = prospectFisInfo.estadoCivil
                    End If
                    If prospectFisInfo.numeroProfissao = -1 Then
                        .numeroProfissao = Nothing
                    Else
                        .numeroProfissao = prospectFisInfo.numeroProfissao
                    End If
                    If prospectFisInfo.regimeDeBens = 99 Then
                        .regimeDeBens = Nothing
                    Else
                        .regimeDeBens = prospectFisInfo.regimeDeBens
                    End If
                    If prospectFisInfo.sexo = 99 Then
                        .sexo = Nothing
                    Else
                        .sexo = prospectFisInfo.sexo
                    End If
                    If prospectFisInfo.valorRenda = 0 Then
                        .valorRenda = Nothing
                    Else
                        .valorRenda = prospectFisInfo.valorRenda
                    End If
                End With
            End If

            ' Without interest data all three interest lists are Nothing and both interest
            ' DataSets are ignored, even when they hold rows.
            If IsNothing(oProspInterInfo) Then
                request.prospectInteresse = Nothing
                request.prospectInteresseProdutos = Nothing
                request.prospectInteresseBairros = Nothing
            Else
                request.prospectInteresse = oProspInterInfo
                request.prospectInteresseProdutos = New List(Of ProspectInteresseProduto)
                ' Each product row contributes its NumProd_pip; numeroInteresse is fixed at 0 and
                ' numeroProspect comes from oProspinfo, not from the interest object.
                For Each odr As DataRow In dsProspInterProduto.Tables(0).Rows
                    Dim prospInter As New ProspectInteresseProduto
                    prospInter.numeroInteresse = 0
                    prospInter.numeroProduto = odr.Item("NumProd_pip")
                    prospInter.numeroProspect = oProspinfo.numeroProspect
                    request.prospectInteresseProdutos.Add(prospInter)
                Next

                Dim cont As Integer

                ' cont numbers the bairro entries from 1 in row order, so three rows get
                ' numeroInteresseBairro 1, 2 and 3.
                cont = 1

                ' A missing bairro DataSet leaves only that list as Nothing; the product list
                ' built above is still sent.
                If IsNothing(dsProspInterBairro) Then
                    request.prospectInteresseBairros = Nothing
                Else
                    request.prospectInteresseBairros = New List(Of ProspectInteresseBairro)
                    For Each odr As DataRow In dsProspInterBairro.Tables(0).Rows
                        Dim prospIntBairro As New ProspectInteresseBairro
                        prospIntBairro.numeroProspect = oProspinfo.numeroProspect
                        prospIntBairro.numeroInteresse = 0
                        prospIntBairro.numeroInteresseBairro = cont
                        prospIntBairro.numeroCidade = odr.Item("NumCid_pib")
                        ' A NumBrr_pib of 0 is sent as Nothing while the city is always copied: a
                        ' row with NumCid_pib 10 and NumBrr_pib 0 gives numeroCidade 10 and
                        ' numeroBairro Nothing.
                        If odr.Item("NumBrr_pib") <> 0 Then
                            prospIntBairro.numeroBairro = odr.Item("NumBrr_pib")
                        Else
                            prospIntBairro.numeroBairro = Nothing
                        End If
                        request.prospectInteresseBairros.Add(prospIntBairro)
                        cont += 1
                    Next
                End If
            End If

            Dim prospTel As ProspectTelefone

            ' The phone list is always created, so an empty first table in dsProspTel sends an
            ' empty list rather than Nothing.
            request.prospectTelefones = New List(Of ProspectTelefone)
            For Each odr As DataRow In dsProspTel.Tables(0).Rows
                prospTel = New ProspectTelefone
                ' DDD_ptl, Fone_ptl and Tipo_ptl are copied directly; only Ramal_ptl and
                ' Principal_ptl get DBNull handling below.
                prospTel.ddd = odr.Item("DDD_ptl")
                prospTel.telefone = odr.Item("Fone_ptl")
                prospTel.tipoTelefone = odr.Item("Tipo_ptl")

                ' A DBNull extension becomes Nothing and a DBNull principal flag becomes False, so
                ' a row with neither set goes as a non-principal phone with no complemento.
                If IsDBNull(odr.Item("Ramal_ptl")) Then
                    prospTel.complemento = Nothing
                Else
                    prospTel.complemento = odr.Item("Ramal_ptl")
                End If

                If IsDBNull(odr.Item("Principal_ptl")) Then
                    prospTel.principal = False
                Else
                    prospTel.principal = odr.Item("Principal_ptl")
                End If

                request.prospectTelefones.Add(prospTel)
            Next

            ' The three address objects and the remaining flags are passed through as given, with
            ' none of the Nothing mapping applied to the prospect fields above.
            request.prospectEnderecoPrincipal = oProspEnderecoPrincipal
            request.prospectEnderecoCobranca = oProspEnderecoCobranca
            request.prospectEnderecoComercial = oProspEnderecoComercial
            request.responsavel = strResponsavel
            request.buscouDePessoas = buscouDePessoas
            request.atualizarPessoas = AtualizarPessoas
            request.mensagemRetorno = mensagemRetorno

            Me.AddJsonBody(request)
            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The 200 body must be a JSON integer; that value is this method's result.
                Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends num_ppt and returns the EnumExcluirProspect from the body, so any outcome the server
    ''' reports as an enum value returns normally; only non-200 statuses throw.
    ''' </summary>
    Public Function ExcluirProspect(Num_ppt As Integer) As EnumExcluirProspect
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExcluirProspect"

            Dim request As New ExcluirProspectRequest()
            request.num_ppt = Num_ppt

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of EnumExcluirProspect)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the address as email_prospect and returns the Boolean in the body; no format check is
    ''' done on the client.
    ''' </summary>
    Public Function ValidaEmailProspect(email_ppt As String) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ValidaEmailProspect"

            Dim request As New ValidaEmailProspectRequest()
            request.email_prospect = email_ppt
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends num_ppt together with the address and returns the body as a Boolean.
    ''' </summary>
    Public Function ExisteProspectComEsteEmail(num_ppt As Integer, email_ppt As String) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExisteProspectComEsteEmail"

            Dim request As New ExisteProspectComEsteEmailRequest()
            request.num_ppt = num_ppt
            request.email_ppt = email_ppt
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Posts to ValidarEmailDuplicadoProspect, a route name differing from the method name, and
    ''' returns a ResultadoExecucao model; non-200 replies still throw here, unlike in
    ''' GerenciarValidacoesCustomizadas.
    ''' </summary>
    Public Function ValidarEmailDuplicado(num_ppt As Integer, email_ppt As String) As UAUApi.Models.ResultadoExecucao
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ValidarEmailDuplicadoProspect"

            Dim request As New ValidarEmailDuplicadoProspectRequest()
            request.num_ppt = num_ppt
            request.email_ppt = email_ppt
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of UAUApi.Models.ResultadoExecucao)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The CPF or CNPJ string goes as cp_f and the person code as cod_pes; the verdict is the
    ''' EnumCPFCNPJProspect in the body.
    ''' </summary>
    Public Function ValidarCPFCNPJProspect(intNumProsp As Integer, strCPF As String, intCodPes As Integer) As EnumCPFCNPJProspect
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ValidarCPFCNPJProspect"

            Dim request As New ValidarCPFCNPJProspectRequest()
            request.num_prosp = intNumProsp
            request.cp_f = strCPF
            request.cod_pes = intCodPes
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of EnumCPFCNPJProspect)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the login and returns the JSON integer in the body.
    ''' </summary>
    Public Function RetornarCodPesUsuario(strLogin As String) As Integer
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornarCodPesUsuario"

            Dim request As New RetornarCodPesUsuarioRequest()
            request.login = strLogin
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' blnResponsavel is sent as prospectSemResponsavel and blnTrataSemResponsavel as
    ''' trataSemResponsavel; the name, phone and CPF/CNPJ filters go exactly as typed, with no
    ''' trimming.
    ''' </summary>
    Public Function ConsultarProspectComFiltro(EnumOpcao As EnumOpcaoConsProsp, EnumOpVisao As EnumVisaoProsp, blnResponsavel As Boolean, strUFProsp As String, strCodResp As String, strNome As String, strTelefone As String, strCpfCnpj As String, blnTrataSemResponsavel As Boolean) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectComFiltro"

            Dim request As New ConsultarProspectComFiltroRequest()
            request.numeroOpcao = EnumOpcao
            request.numeroVisao = EnumOpVisao
            request.prospectSemResponsavel = blnResponsavel
            request.ufProsp = strUFProsp
            request.codigoResponsavel = strCodResp
            request.nomePessoa = strNome
            request.telefone = strTelefone
            request.cpfCnpj = strCpfCnpj
            request.trataSemResponsavel = blnTrataSemResponsavel

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one ProspectPaginacao model rather than a DataSet. qtdRegistros is a Short, so at
    ''' most 32767 rows per page can be requested; numPagina picks the page and orderBy is passed
    ''' through as text.
    ''' </summary>
    Public Function ConsultarProspectsComFiltroEPaginacao(EnumOpcao As EnumOpcaoConsProsp, EnumOpVisao As EnumVisaoProsp,
                                                          EnumBuscarPor As EnumBuscarPor, blnSemResponsavel As Boolean,
                                                          strUFProsp As String, strCodResp As String, valorPesquisar As String,
                                                          qtdRegistros As Short, numPagina As Integer, ByRef totalRegistros As String,
                                                          orderBy As String, blnTodosProspect As Boolean) As ProspectPaginacao
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectsComFiltroEPaginacao"

            Dim request As New ConsultarProspectsComFiltroEPaginacaoRequest()

            request.enum_opcao = EnumOpcao
            request.enumop_visao = EnumOpVisao
            request.enumbuscar_por = EnumBuscarPor
            request.sem_responsavel = blnSemResponsavel
            request.uf_prosp = strUFProsp
            request.cod_responsavel = strCodResp
            request.valor_pesquisar = valorPesquisar
            request.qtd_registros = qtdRegistros
            request.num_pagina = numPagina
            ' totalRegistros is a ByRef String; its value at call time is what goes out as
            ' total_registros.
            request.total_registros = totalRegistros
            request.order_by = orderBy
            request.todos_prospect = blnTodosProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of ProspectPaginacao)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect and returns the JSON integer in the body.
    ''' </summary>
    Public Function RetornarResponsavelProspect(CodProspect As Integer) As Integer
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornarResponsavelProspect"

            Dim request As New RetornarResponsavelProspectRequest()
            request.cod_prospect = CodProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect and returns the JSON integer in the body; a body that is not a JSON
    ''' integer fails in DeserializeObject and is rethrown.
    ''' </summary>
    Public Function RetornaCodPessoaPorCodProspect(codProspect As Integer) As Integer
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornaCodPessoaPorCodProspect"

            Dim request As New RetornaCodPessoaPorCodProspectRequest()
            request.cod_prospect = codProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body, so the route alone selects the rows returned as a DataSet.
    ''' </summary>
    Public Function ConsultarProspectProdutos() As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectProdutos"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body; the route alone selects the rows returned as a DataSet.
    ''' </summary>
    Public Function ConsultarProspectProdutosUf() As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProspectProdutosUf"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the caller's ProspectHistoricoRespons object as prospect_histinfo without copying or
    ''' mapping any field.
    ''' </summary>
    Public Sub AlterarProspectHistoricoRespons(ProspectHistinfo As ProspectHistoricoRespons)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\AlterarProspectHistoricoRespons"

            Dim request As New AlterarProspectHistoricoResponsRequest()
            request.prospect_histinfo = ProspectHistinfo

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends num_prosp and codpes_respons and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarHistoricoResponsPorProspect(intNumProsp As Integer, intCodPesRespons As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarHistoricoResponsPorProspect"

            Dim request As New ConsultarHistoricoResponsPorProspectRequest()
            request.num_prosp = intNumProsp
            request.codpes_respons = intCodPesRespons

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the user string is sent, as usr_cad; nothing is read back on success.
    ''' </summary>
    Public Sub GerenciarRetiradaResponsTempo(UsrCad_phr As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarRetiradaResponsTempo"

            Dim request As New GerenciarRetiradaResponsTempoRequest()
            request.usr_cad = UsrCad_phr

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends cod_responsavel, num_prosp and usr_cad; the parameter order puts the responsible code
    ''' before the prospect number.
    ''' </summary>
    Public Sub DefinirResponsavel(intCodResp As Integer, intNumProsp As Integer, strUserCad As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\DefinirResponsavel"

            Dim request As New DefinirResponsavelRequest()
            request.cod_responsavel = intCodResp
            request.num_prosp = intNumProsp
            request.usr_cad = strUserCad

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The phone DataSet is attached through the request's dsprosp_tel_add method rather than a
    ''' property, together with the DDD as d_d_d, the number and the person code; the result is the
    ''' EnumTelefoneProspect in the body.
    ''' </summary>
    Public Function ValidarTelefoneProspect(intNumProsp As Integer, strDDD As String, strTelefone As String, intCodPes As Integer, dsProspTel As DataSet) As EnumTelefoneProspect
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ValidarTelefoneProspect"

            Dim request As New ValidarTelefoneProspectRequest()
            request.num_prosp = intNumProsp
            request.d_d_d = strDDD
            request.telefone = strTelefone
            request.cod_pes = intCodPes
            request.dsprosp_tel_add(dsProspTel)
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of EnumTelefoneProspect)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends num_prosp alone and returns the phone rows as a DataSet.
    ''' </summary>
    Public Function ConsultarTelefonePorProspect(intNumProsp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarTelefonePorProspect"

            Dim request As New ConsultarTelefonePorProspectRequest()
            request.num_prosp = intNumProsp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body; the 200 reply is read as a single EnumTipoTelefoneProspect value.
    ''' </summary>
    Public Function RetornaEnumTipoTelefoneProspect() As EnumTipoTelefoneProspect
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornaEnumTipoTelefoneProspect"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of EnumTipoTelefoneProspect)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The DDD and number go as strings, so formatting such as spaces or dashes reaches the server
    ''' unchanged; blnValidaPessoaProsp goes as valida_pessoa_prosp.
    ''' </summary>
    Public Function ConsultarPessoaPorTelefone(strDDD As String, strTelefone As String, blnValidaPessoaProsp As Boolean) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarPessoaPorTelefone"

            Dim request As New ConsultarPessoaPorTelefoneRequest()
            request.d_d_d = strDDD
            request.telefone = strTelefone
            request.valida_pessoa_prosp = blnValidaPessoaProsp

            Me.AddJsonBody(request)
            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_pes alone and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarPessoasTelefonePorCodigo(intCodPes As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarPessoasTelefonePorCodigo"

            Dim request As New ConsultarPessoasTelefonePorCodigoRequest()
            request.cod_pes = intCodPes

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the name, the Short tipo_pes and num_prosp and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarPessoasPorProspect(strNomePes As String, shTipoPes As Short, intNumProsp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarPessoasPorProspect"

            Dim request As New ConsultarPessoasPorProspectRequest()
            request.nome_pes = strNomePes
            request.tipo_pes = shTipoPes
            request.num_prosp = intNumProsp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the body as a String, so the server must answer with a quoted JSON string.
    ''' </summary>
    Public Function RetornarNomePessoa(intCodPes As Integer) As String
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornarNomePessoa"

            Dim request As New RetornarNomePessoaRequest()
            request.cod_pes = intCodPes

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends only numeroProspect. On 200 the ProspectMigrarPessoa reply is split: mensagemRetorno
    ''' and validouDependentes are written to the ByRef arguments and numeroPessoa is returned. On a
    ''' non-200 reply the exception is thrown before either ByRef argument is touched, so both keep
    ''' the caller's values.
    ''' </summary>
    Public Function MigrarProspectPessoa(intNumProsp As Integer, usuarioLogado As String, ByRef mensagemRetorno As String, ByRef validouDependentes As Boolean) As Integer
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\MigrarProspectPessoa"

            Dim request As New MigrarProspectPessoaRequest()
            request.numeroProspect = intNumProsp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The instance created here is replaced by the deserialized one on the next line.
                Dim ProspectMigrado As New ProspectMigrarPessoa()
                ProspectMigrado = JsonConvert.DeserializeObject(Of ProspectMigrarPessoa)(response.Content)
                mensagemRetorno = ProspectMigrado.mensagemRetorno
                validouDependentes = ProspectMigrado.validouDependentes
                Return ProspectMigrado.numeroPessoa
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the body as a String, whereas RetornarCodPesUsuario, given the same login field,
    ''' returns an Integer.
    ''' </summary>
    Public Function RetornarCodResponsavel(strLogin As String) As String
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\RetornarCodResponsavel"

            Dim request As New RetornarCodResponsavelRequest()
            request.login = strLogin
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' blnSubHierarquia goes as sub_hierarquia beside the person and hierarchy codes; the DataSet
    ''' comes from the 200 body.
    ''' </summary>
    Public Function ConsultarHierarquiaIntegrantePorCodigoPes(intCodPes As Integer, blnSubHierarquia As Boolean, intCodHrq As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Prospect\ConsultarHierarquiaIntegrantePorCodigoPes"

            Dim request As New ConsultarHierarquiaIntegrantePorCodigoPesRequest()
            request.cod_pes = intCodPes
            request.sub_hierarquia = blnSubHierarquia
            request.cod_hrq = intCodHrq
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_pes alone and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarHierarquiaPorCodigoPes(intCodPes As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Prospect\ConsultarHierarquiaPorCodigoPes"

            Dim request As New ConsultarHierarquiaPorCodigoPesRequest()
            request.cod_pes = intCodPes
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the company as an Integer, where GerenciarGravacaoGrupoRelacionamentoDoProspect uses a
    ''' Short, and returns the JSON integer in the body.
    ''' </summary>
    Public Function VerificaVendedorEstruturaComissao(intEmpresa As Integer, strObra As String, intCodPes As Integer) As Integer
        Dim response As RestResponse = Nothing
        Try
            Resource = "Prospect\VerificaVendedorEstruturaComissao"

            Dim request As New VerificaVendedorEstruturaComissaoRequest()
            request.empresa = intEmpresa
            request.obra = strObra
            request.cod_pes = intCodPes
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the hierarchy code, the cargo code string and codusuariopes_super and returns the
    ''' DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarHierarquiaIntegrantePorNivelEstrutura(CodHierarquia As Integer, strCodCargo As String, codUsuarioPesSuper As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Prospect\ConsultarHierarquiaIntegrantePorNivelEstrutura"

            Dim request As New ConsultarHierarquiaIntegrantePorNivelEstruturaRequest()
            request.cod_hierarquia = CodHierarquia
            request.cod_cargo = strCodCargo
            request.codusuariopes_super = codUsuarioPesSuper
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body; the route alone selects the rows returned as a DataSet.
    ''' </summary>
    Public Function ConsultarCanalDeComunicacao() As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarCanalDeComunicacao"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The EnumAtInatDivulg argument goes as enumat_inat_divulg and is the only filter sent.
    ''' </summary>
    Public Function ConsultarVeiculoDeDivulgacao(EnumAtInat As EnumAtInatDivulg) As DataSet
        Dim response As RestResponse = Nothing

        Try
            Resource = "Prospect\ConsultarVeiculoDeDivulgacao"

            Dim request As New ConsultarVeiculoDeDivulgacaoRequest()
            request.enumat_inat_divulg = EnumAtInat

            Me.AddJsonBody(request)

            response = req.Execute(Me)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body; the route alone selects the rows returned as a DataSet.
    ''' </summary>
    Public Function ConsultarLocalAtendimento() As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarLocalAtendimento"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect alone and returns the document rows as a DataSet.
    ''' </summary>
    Public Function ConsultarDocumentosProspect(codProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarDocumentosProspect"

            Dim request As New ConsultarDocumentosProspectRequest()

            request.cod_prospect = codProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the caller's ProspectDoc unchanged with the flag as atualizardocumento_pessoas and the
    ''' user as usuario_logado.
    ''' </summary>
    Public Sub GravarDocumentoProspect(prospectDocInfo As ProspectDoc, AtualizarDocumentoPessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarDocumentoProspect"

            Dim request As New GravarDocumentoProspectRequest()

            request.prospectdoc_info = prospectDocInfo
            request.atualizardocumento_pessoas = AtualizarDocumentoPessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors GravarDocumentoProspect on the Alterar route, but its flag field is named
    ''' atualizadocumento_pessoas, without the r.
    ''' </summary>
    Public Sub AlterarDocumentoProspect(prospectDocInfo As ProspectDoc, atualizaDocumentoPessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\AlterarDocumentoProspect"

            Dim request As New AlterarDocumentoProspectRequest()

            request.prospectdoc_info = prospectDocInfo
            request.atualizadocumento_pessoas = atualizaDocumentoPessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends the prospect code and the Short document type and returns the Boolean in the body.
    ''' </summary>
    Public Function ExisteDocumentoCadastrado(codProspect As Integer, tipoDoc As Short) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExisteDocumentoCadastrado"

            Dim request As New ExisteDocumentoCadastradoRequest()

            request.cod_prospect = codProspect
            request.tipo_doc = tipoDoc

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The document is identified by prospect code and Short type; the AtualizarPessoas flag and
    ''' user travel as atualizar_pessoas and usuario_logado.
    ''' </summary>
    Public Sub ExcluirDocumentoProspectPorChave(codProspect As Integer, tipoDoc As Short, AtualizarPessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExcluirDocumentoProspectPorChave"

            Dim request As New ExcluirDocumentoProspectPorChaveRequest()

            request.cod_prospect = codProspect
            request.tipo_doc = tipoDoc
            request.atualizar_pessoas = AtualizarPessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends cod_prospect to the ConsultarDependentesParaProspect route with its own request type
    ''' and returns a DataSet.
    ''' </summary>
    Public Function ConsultarDependentesParaProspect(codProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarDependentesParaProspect"

            Dim request As New ConsultarDependentesParaProspectRequest()
            request.cod_prospect = codProspect
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect to the ConsultarDependentesProspect route and returns the DataSet from
    ''' the 200 body.
    ''' </summary>
    Public Function ConsultarDependentesProspect(codProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarDependentesProspect"

            Dim request As New ConsultarDependentesProspectRequest()

            request.cod_prospect = codProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect and returns the Boolean in the body.
    ''' </summary>
    Public Function ProspectPossuiConjuge(codProspect As Integer) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ProspectPossuiConjuge"

            Dim request As New ProspectPossuiConjugeRequest()

            request.cod_prospect = codProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes the caller's ProspectDependente model unchanged, with the flag as
    ''' atualizadependente_pessoas and the user as usuario_logado.
    ''' </summary>
    Public Sub GravarDependenteProspect(prospectDependenteInfo As ProspectDependente, atualizaDependentePessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarDependenteProspect"

            Dim request As New GravarDependenteProspectRequest()
            request.prospectdependente_info = prospectDependenteInfo
            request.atualizadependente_pessoas = atualizaDependentePessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same fields as GravarDependenteProspect, sent to the Alterar route.
    ''' </summary>
    Public Sub AlterarDependenteProspect(prospectDependenteInfo As ProspectDependente, atualizaDependentePessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\AlterarDependenteProspect"

            Dim request As New AlterarDependenteProspectRequest

            request.prospectdependente_info = prospectDependenteInfo
            request.atualizadependente_pessoas = atualizaDependentePessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends both codes and returns the Boolean in the body.
    ''' </summary>
    Public Function ExisteVinculoDependente(codProspect As Integer, codDependente As Integer) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExisteVinculoDependente"

            Dim request As New ExisteVinculoDependenteRequest()

            request.cod_prospect = codProspect
            request.cod_dependente = codDependente

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' grauParentesco is a Short sent with both codes, the update flag and the user; nothing is
    ''' read back on success.
    ''' </summary>
    Public Sub ExcluirDependenteProspect(codProspect As Integer, codDependente As Integer, grauParentesco As Short, atualizarPessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ExcluirDependenteProspect"

            Dim request As New ExcluirDependenteProspectRequest()

            request.cod_prospect = codProspect
            request.cod_dependente = codDependente
            request.grau_parentesco = grauParentesco
            request.atualizar_pessoas = atualizarPessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The EnumStatusAtivoInativoFiltro value goes as enumat_inat and is the only filter sent.
    ''' </summary>
    Public Function ConsultarProfissoes(enumAtInat As EnumStatusAtivoInativoFiltro) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarProfissoes"

            Dim request As New ConsultarProfissoesRequest()

            request.enumat_inat = enumAtInat

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds no body; the route alone selects the rows returned as a DataSet.
    ''' </summary>
    Public Function ConsultarGrauParentesco() As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarGrauParentesco"

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_prospect alone and returns the DataSet from the 200 body.
    ''' </summary>
    Public Function ConsultarDadosAdicionaisProspect(codProspect As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarDadosAdicionaisProspect"

            Dim request As New ConsultarDadosAdicionaisProspectRequest()

            request.cod_prospect = codProspect

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the caller's ProspectFis as given; unlike GravarProspect, no 99, -1 or 0 marker is
    ''' turned into Nothing here.
    ''' </summary>
    Public Sub GravarDadosAdicionais(prospectFisInfo As ProspectFis, atualizarPessoas As Boolean, usuarioLogado As String)
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GravarDadosAdicionais"

            Dim request As New GravarDadosAdicionaisRequest()
            request.prospectfis_info = prospectFisInfo
            request.atualizar_pessoas = atualizarPessoas
            request.usuario_logado = usuarioLogado

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' bytTipo is a Byte sent as tipo; the check runs on the server and only its Boolean answer is
    ''' returned.
    ''' </summary>
    Public Function ValidaCPF_CNPJ(strCPF_CNPJ As String, bytTipo As Byte) As Boolean
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ValidaCPF_CNPJ"

            Dim request As New ValidaCPF_CNPJRequest()
            request.cpf_cnpj = strCPF_CNPJ
            request.tipo = bytTipo
            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Both outcomes come back as a ResultadoExecucao, so callers read the returned value for a
    ''' failed validation instead of catching WebApiException.
    ''' </summary>
    Public Function GerenciarValidacoesCustomizadas(codigoProspect As Integer) As UAUApi.Models.ResultadoExecucao
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\GerenciarValidacoesCustomizadas"

            Dim request As New GerenciarValidacoesCustomizadasRequest()
            request.codigo_prospect = codigoProspect
            Me.AddJsonBody(request)

            response = req.Execute(Me)
            ' The route answers 200 with its ResultadoExecucao, which tells whether the prospect passed
            ' the validations; any other reply goes to CriarResultadoExecucao.
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of UAUApi.Models.ResultadoExecucao)(response.Content)
            End If
            ' Because this line returns, a 404 or 500 from this route comes back as a value, and
            ' the Catch only sees errors from Execute, deserialization or CriarResultadoExecucao
            ' itself.
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sends the same five keys as ConsultarAcompanhamentoPorChave to its own route; any ordering
    ''' is applied by the server.
    ''' </summary>
    Public Function ConsultarAcompanhamentoPorChaveOrdenadoPorNumero(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarAcompanhamentoPorChaveOrdenadoPorNumero"

            Dim request As New ConsultarAcompanhamentoPorChaveOrdenadoPorNumeroRequest()
            request.num_prosp = intNumProsp
            request.num_grlc = intNumGrlc
            request.num_pgr = intNumPgr
            request.num_rlc = intNumRlc
            request.num_acomp = intNumAcomp

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strEmpresaObra carries company and obra in one string as empresa_obra, whereas
    ''' ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra sends them as separate fields.
    ''' </summary>
    Public Function ConsultarGrupoDeRelacionamentoPorEmpresaObra(strEmpresaObra As String, intNumProsp As Integer, EnumVisao As EnumVisaoProsp) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarGrupoDeRelacionamentoPorEmpresaObra"

            Dim request As New ConsultarGrupoDeRelacionamentoPorEmpresaObraRequest()
            request.empresa_obra = strEmpresaObra
            request.num_prosp = intNumProsp
            request.enum_visao = EnumVisao

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarGrupoDeRelacionamentoSemEmpresaObra(intNumProsp As Integer, blnTodos As Boolean, EnumVisao As EnumVisaoProsp) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarGrupoDeRelacionamentoSemEmpresaObra"

            Dim request As New ConsultarGrupoDeRelacionamentoSemEmpresaObraRequest()
            request.num_prosp = intNumProsp
            request.todos = blnTodos
            request.enum_visao = EnumVisao

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The company goes as an Integer and the obra as a String in separate fields, together with
    ''' the prospect number and view enum.
    ''' </summary>
    Public Function ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra(intNumProsp As Integer, intEmpresa As Integer, strObra As String, EnumVisao As EnumVisaoProsp) As DataSet
        Dim response As RestResponse = Nothing

        Try

            Resource = "Prospect\ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra"

            Dim request As New ConsultarGrupoDeRelacionamentoDeUmaEmpresaObraRequest()
            request.num_prosp = intNumProsp
            request.empresa = intEmpresa
            request.obra = strObra
            request.enum_visao = EnumVisao

            Me.AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
