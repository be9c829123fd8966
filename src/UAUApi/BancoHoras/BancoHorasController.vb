' Records hour-bank credits and debits for employees. A list of entries is validated in two
' stages, field rules and then formats, and any failure is returned as a ResultadoExecucao with
' Sucesso False through ResponseHandler.OkResultadoExecusao without touching storage. Valid
' entries are mapped to EntidadeBancoDeHora, with employee code and training record looked up per
' item, and the whole list is saved in one call to
' GerBancoHoras.GravarLancamentoBancoHorasFuncionario. Exceptions, including those from lookups,
' become ResponseHandler.ServerError.
Imports System.Net
Imports System.Web.Http
Imports UAUApi.Infraestrutura._ApiController
Imports UAUApi.Models.BancoHoras
Imports UAUApi.Infraestrutura
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports UAUApi.Infraestrutura.AtributosAPI
Imports Talledex.UAU.Comp.Folha.BancoHoras

Namespace BancoHoras
''' <summary>
''' Actions here are reached under api/v{version}/BancoHoras.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/BancoHoras")>
Public Class BancoHorasController
    Inherits System.Web.Http.ApiController

    <Route("LancarBancoHorasFuncionario")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Lançamento de banco de horas.", Type:=GetType(Talledex.UAU.Comp.ResultadoExecucao))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
    Public Function LancarBancoHorasFuncionario(request As BancoHorasRequest) As IHttpActionResult
        Dim ResultadoOperacao As New ResultadoExecucao
        Dim Gerbancohoras As New GerBancoHoras
        Dim le_bancodehoras As New List(Of EntidadeBancoHoras)
        Dim le_bancodehoras_c As New List(Of EntidadeBancoDeHora)
        Dim Msg As String = ""

        Try
            ' Uppercased once and stamped as usuario on every mapped entry.
            Dim usuario As String = AutenticadorHandler.UsuarioAutenticado.ToUpper()

            ' validações dos campos
            If request.ListaBancoHoras.FindAll(Function(x) x.Empresa <= 0).Count > 0 Then
                Msg &= "O código da empresa deve ser maior que zero." & vbCrLf
            End If

            ' Calling Equals on an Obra that is Nothing throws, which ends in ServerError instead
            ' of this validation message.
            If request.ListaBancoHoras.FindAll(Function(x) x.Obra.Equals("")).Count > 0 Then
                Msg &= "O código da obra deve ser informado." & vbCrLf
            End If

            ' A length of 6 or more is rejected, so "OBR01" passes while "OBRA01" fails.
            If request.ListaBancoHoras.FindAll(Function(x) x.Obra.ToString.Length >= 6).Count > 0 Then
                Msg &= "O código da obra deve possuir no máximo 5 caracteres." & vbCrLf
            End If

            If request.ListaBancoHoras.FindAll(Function(x) x.Matricula <= 0).Count > 0 Then
                Msg &= "O código da matrícula deve ser maior que zero." & vbCrLf
            End If

            ' Any Tipo above 1 is rejected here.
            If request.ListaBancoHoras.FindAll(Function(x) x.Tipo > 1).Count > 0 Then
                Msg &= "O tipo de lançamento pode ser somente (0 - Crédito/ 1 - Débito)." & vbCrLf
            End If

            ' With any message collected, the reply is returned before any format check, lookup or
            ' save runs.
            If Not Msg.Equals("") Then
                ResultadoOperacao.Mensagem = Msg
                ResultadoOperacao.Sucesso = False
                Return ResponseHandler.OkResultadoExecusao(ResultadoOperacao, "")
            Else
                ' The count of items passing all three format checks must equal the list count, so
                ' one bad item rejects the whole request. And (not AndAlso) evaluates all three
                ' checks for each item; DataLancamento is formatted with a 12-hour "hh" and
                ' re-parsed by IsDate in the current culture.
                If request.ListaBancoHoras.FindAll(Function(x) Gerbancohoras.HoraValida(x.HorasMinutosLanc) And IsDate(x.MesFolha) And IsDate((x.DataLancamento.ToString("dd/MM/yyyy hh:mm")))).Count <> request.ListaBancoHoras.Count Then
                    ResultadoOperacao.Mensagem = "Formato inválido para lançamento de horas." & vbCrLf &
                                                 "Horas: HH:mm." & vbCrLf &
                                                 "Mês folha: dd/mm/aaaa." & vbCrLf &
                                                 "Data de lançamento: dd/mm/aaaa hh:mm."
                    ResultadoOperacao.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(ResultadoOperacao, "")
                End If

                ' The employee code and record number are looked up once per item from company, site
                ' and registration number. The hour quantity is made positive with Math.Abs, so
                ' whether it is a credit or a debit comes only from Tipo. New entries start with Status 0.
                le_bancodehoras_c = request.ListaBancoHoras.AsEnumerable().Select(Function(item) New EntidadeBancoDeHora With {
                                                                                       .Empresa = item.Empresa,
                                                                                       .Obra = item.Obra,
                                                                                       .CodFuncionario = Gerbancohoras.BuscarCodFuncionarioPorEmpresaObraMatricula(item.Empresa, item.Obra, CStr(item.Matricula)),
                                                                                       .NumCapRH = (From p In New GerCapacitacao().ConsultarFuncPorEmpresaObraMatricula(item.Empresa, item.Obra, CStr(item.Matricula)).GetDataSet().Tables(0).AsEnumerable() Select CInt(p("Num_CapRH"))).FirstOrDefault(),
                                                                                       .MatriculaFuncionario = CStr(item.Matricula),
                                                                                       .MesFolha = item.MesFolha,
                                                                                       .QuantidadeHoras = Math.Abs(Gerbancohoras.RetornarQtdeHorasLancamento(item.HorasMinutosLanc)),
                                                                                       .Tipo = item.Tipo,
                                                                                       .Status = 0,
                                                                                       .HorasLanc = Gerbancohoras.RetornarHoras(item.HorasMinutosLanc),
                                                                                       .MinutosLanc = Gerbancohoras.RetornarMinutos(item.HorasMinutosLanc),
                                                                                        .usuario = usuario,
                                                                                       .DataLancamento = item.DataLancamento}).ToList()
            End If

            ' Reached only after both validation stages pass; the whole mapped list goes to the
            ' manager in one call and its ResultadoExecucao is returned as is.
            ResultadoOperacao = Gerbancohoras.GravarLancamentoBancoHorasFuncionario(le_bancodehoras_c)
            Return ResponseHandler.OkResultadoExecusao(ResultadoOperacao, "")
        Catch ex As Exception
            ' Also catches failures from the per-item employee and training lookups made during
            ' mapping.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class


End Namespace
