' Handles one HTTP request that creates or updates a person record, together with its addresses,
' phones, individual or company details, document and income, and hands all of them to a single
' save call on Comp.GerPessoas. When the request carries an existing code, the stored document
' number is compared first. A change can be refused by a configuration flag combined with a
' financial-movement check, or by a confirmed-instalment validation. Request sections are copied
' field by field into data objects, with omitted optional values turned into database nulls, and
' absent sections stay Nothing. After saving, an LGPD audit entry is written and, on success, the
' person is linked to an obra identified by a company code and an obra code.
Imports System.Web.Http
Imports UAUApi.Models
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUApi.Extensions
Imports Talledex.UAU.Obras


Namespace Pessoas
    Partial Public Class PessoasController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' <para>Cadastrar e/ou Atualizar dados de uma pessoa.</para>
        ''' </summary>
        ''' <param name="request">Objeto <see cref="GravarPessoaRequest"></see></param>
        ''' <returns>Verdadeiro ou Falso + Mensagem de erro</returns>
        <Route("GravarPessoa")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Resultado))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPessoa(ByVal request As Models.Pessoas.GravarPessoaRequest) As IHttpActionResult

            ' Holds the result of the confirmed-instalment check and is later replaced by the save
            ' result, whose Sucesso and Mensagem go into the response.
            Dim execucao As New Comp.ResultadoExecucao()
            ' Reused cursor for the address sections: after each section queues its object, a
            ' fresh instance is assigned, so a later section never overwrites an address already
            ' in the list.
            Dim infopesendereco As PesEnderecoInfo = Nothing 'alterada a variável, para possibilitar múltiplos CRUD de endereço ñ automático
            Dim listaPesendereco As New List(Of PesEnderecoInfo)
            ' Captured from info_pes while copying and used only after the save, for the obra
            ' link; 0 and the empty string both mean that no link is made.
            Dim _siglaEmp As Long = 0
            Dim _siglaObr As String = String.Empty
            Dim compConsulta As New Comp.GerPessoas

            ' Read once per request. The lock below applies only when the value is "SIM" in any
            ' letter case; any other value, including the "-1" passed as default, leaves it off.
            Dim cpfBloqueado = New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WBloquearAlteracaoCpfCnpj", "-1")

            ' Becomes True whenever the code refers to a stored record, even when the document is
            ' unchanged. From then on it suppresses the blank default addresses, which are queued
            ' only for new people.
            Dim atualizarCPF As Boolean = False

            ' Stays False when info_pes is missing or cod_pes is not positive, but it is read only
            ' inside the branch that assigns it.
            Dim mesmoDoc As Boolean
            If request.info_pes IsNot Nothing AndAlso request.info_pes.cod_pes > 0 Then 'Esta verificação melhora a performance para cadastros de pessoas que não precisam alterar o documento.
                Dim PessoasPorCpf = compConsulta.ConsultarPessoasPorChave(request.info_pes.cod_pes)
                If PessoasPorCpf.RowCount > 0 Then
                    Dim cadastroAtual As _Pessoas
                    cadastroAtual = PessoasPorCpf

                    ' Plain string equality, so any difference in punctuation, spacing or case
                    ' counts as a changed document and triggers the checks below.
                    mesmoDoc = cadastroAtual.Cpf_pes.Equals(request.info_pes.cpf_pes)

                    ' Refused only when all four conditions hold: the lock is configured, the new
                    ' document is not empty, it differs from the stored one, and the person has
                    ' financial movement. An emptied document, or a change while the lock is off,
                    ' falls to the ElseIf instead.
                    If cpfBloqueado.ToUpper.Equals("SIM") AndAlso Not String.IsNullOrEmpty(request.info_pes.cpf_pes) AndAlso
                        Not mesmoDoc AndAlso compConsulta.VerificaSePessoaTemMovimentacaoFinanceira(request.info_pes.cod_pes) Then
                        Return ResponseHandler.BadRequest("Alteração de CPF/CNPJ bloqueada para pessoa com movimentação financeira.", "")
                    ElseIf Not mesmoDoc Then
                        ' Any other document change must pass the confirmed-instalment validation
                        ' for the authenticated user, whose message is returned as the BadRequest
                        ' text. These checks run before the outer Try, so an exception here is not
                        ' wrapped with the request dump.
                        execucao = compConsulta.ValidarPessoaEmParcelaConfirmada(request.info_pes.cod_pes, AutenticadorHandler.UsuarioAutenticado)
                        If Not execucao.Sucesso Then
                            Return ResponseHandler.BadRequest(execucao.Mensagem, "")
                        End If
                    End If
                    atualizarCPF = True
                Else
                    ' The lookup is by code alone, so a changed document reaches the checks above. An
                    ' update whose record no longer exists is rejected here, before anything is saved.
                    Return ResponseHandler.BadRequest("O registro atual não existe ou foi excluído. A operação solicitada pelo aplicativo requer um registro atual.", "")
                End If
            End If

            ' Principal address. The nullable columns CodEmp, NumBrr, NumCid, NumEnd, NumLogr,
            ' Proprio and TipoEndEmp are explicitly set to database null when omitted. The text
            ' fields are copied exactly as sent.
            If request.info_pesendereco_principal IsNot Nothing Then
                infopesendereco = New PesEnderecoInfo

                infopesendereco.Bairro_pend = request.info_pesendereco_principal.Bairro_pend
                infopesendereco.CEP_pend = request.info_pesendereco_principal.CEP_pend
                infopesendereco.Cidade_pend = request.info_pesendereco_principal.Cidade_pend

                If request.info_pesendereco_principal.CodEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.CodEmp_pend)
                Else : infopesendereco.CodEmp_pend = request.info_pesendereco_principal.CodEmp_pend
                End If

                infopesendereco.CodPes_pend = request.info_pesendereco_principal.CodPes_pend
                infopesendereco.ComplEndereco_pend = request.info_pesendereco_principal.ComplEndereco_pend
                infopesendereco.Endereco_pend = request.info_pesendereco_principal.Endereco_pend
                infopesendereco.NomeEmp_pend = request.info_pesendereco_principal.NomeEmp_pend

                If request.info_pesendereco_principal.NumBrr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumBrr_pend)
                Else : infopesendereco.NumBrr_pend = request.info_pesendereco_principal.NumBrr_pend
                End If

                If request.info_pesendereco_principal.NumCid_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumCid_pend)
                Else : infopesendereco.NumCid_pend = request.info_pesendereco_principal.NumCid_pend
                End If

                If request.info_pesendereco_principal.NumEnd_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumEnd_pend)
                Else : infopesendereco.NumEnd_pend = request.info_pesendereco_principal.NumEnd_pend
                End If

                If request.info_pesendereco_principal.NumLogr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumLogr_pend)
                Else : infopesendereco.NumLogr_pend = request.info_pesendereco_principal.NumLogr_pend
                End If

                If request.info_pesendereco_principal.Proprio_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.Proprio_pend)
                Else : infopesendereco.Proprio_pend = request.info_pesendereco_principal.Proprio_pend
                End If

                infopesendereco.ReferEnd_pend = request.info_pesendereco_principal.ReferEnd_pend

                If request.info_pesendereco_principal.TipoEndEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.TipoEndEmp_pend)
                Else : infopesendereco.TipoEndEmp_pend = request.info_pesendereco_principal.TipoEndEmp_pend
                End If

                infopesendereco.Tipo_pend = request.info_pesendereco_principal.Tipo_pend
                infopesendereco.UF_pend = request.info_pesendereco_principal.UF_pend

                ' Queued addresses keep the order principal, cobrança, comercial, and that is the
                ' order of PesenderecoArray in the save call.
                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo

            ElseIf Not atualizarCPF Then
                ' For a new person who sent no principal address, a blank one with Tipo_pend 0 and
                ' Proprio_pend 1 is queued. For an existing record, nothing is queued here.
                infopesendereco = New PesEnderecoInfo
                infopesendereco.Tipo_pend = 0
                infopesendereco.Proprio_pend = 1

                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo

            End If

            ' Cobrança address, mapped with the same null rules as the principal one.
            If request.infopesendereco_cobranca IsNot Nothing Then
                ' infopesendereco is still Nothing here only when the principal block was skipped
                ' for an existing record. In every other path a fresh instance was already
                ' assigned.
                If infopesendereco Is Nothing Then infopesendereco = New PesEnderecoInfo
                infopesendereco.Bairro_pend = request.infopesendereco_cobranca.Bairro_pend
                infopesendereco.CEP_pend = request.infopesendereco_cobranca.CEP_pend
                infopesendereco.Cidade_pend = request.infopesendereco_cobranca.Cidade_pend

                If request.infopesendereco_cobranca.CodEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.CodEmp_pend)
                Else : infopesendereco.CodEmp_pend = request.infopesendereco_cobranca.CodEmp_pend
                End If

                infopesendereco.CodPes_pend = request.infopesendereco_cobranca.CodPes_pend
                infopesendereco.ComplEndereco_pend = request.infopesendereco_cobranca.ComplEndereco_pend
                infopesendereco.Endereco_pend = request.infopesendereco_cobranca.Endereco_pend
                infopesendereco.NomeEmp_pend = request.infopesendereco_cobranca.NomeEmp_pend

                If request.infopesendereco_cobranca.NumBrr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumBrr_pend)
                Else : infopesendereco.NumBrr_pend = request.infopesendereco_cobranca.NumBrr_pend
                End If

                If request.infopesendereco_cobranca.NumCid_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumCid_pend)
                Else : infopesendereco.NumCid_pend = request.infopesendereco_cobranca.NumCid_pend
                End If

                If request.infopesendereco_cobranca.NumEnd_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumEnd_pend)
                Else : infopesendereco.NumEnd_pend = request.infopesendereco_cobranca.NumEnd_pend
                End If

                If request.infopesendereco_cobranca.NumLogr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumLogr_pend)
                Else : infopesendereco.NumLogr_pend = request.infopesendereco_cobranca.NumLogr_pend
                End If

                If request.infopesendereco_cobranca.Proprio_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.Proprio_pend)
                Else : infopesendereco.Proprio_pend = request.infopesendereco_cobranca.Proprio_pend
                End If

                infopesendereco.ReferEnd_pend = request.infopesendereco_cobranca.ReferEnd_pend

                If request.infopesendereco_cobranca.TipoEndEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.TipoEndEmp_pend)
                Else : infopesendereco.TipoEndEmp_pend = request.infopesendereco_cobranca.TipoEndEmp_pend
                End If

                infopesendereco.Tipo_pend = request.infopesendereco_cobranca.Tipo_pend
                infopesendereco.UF_pend = request.infopesendereco_cobranca.UF_pend

                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo


            ElseIf Not atualizarCPF Then
                ' Blank cobrança default with Tipo_pend 1, again queued only for a new person.
                infopesendereco = New PesEnderecoInfo
                infopesendereco.Tipo_pend = 1

                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo
            End If

            ' Taken only when tipo_pes is 0. With info_pes or tipo_pes missing, the
            ' null-propagating comparison yields Nothing, which If treats as False. Example:
            ' tipo_pes = 1 with a commercial address sent means the address is ignored.
            If request.infopesendereco_comercial IsNot Nothing AndAlso request.info_pes?.tipo_pes = 0 Then
                If infopesendereco Is Nothing Then infopesendereco = New PesEnderecoInfo
                infopesendereco.Bairro_pend = request.infopesendereco_comercial.Bairro_pend
                infopesendereco.CEP_pend = request.infopesendereco_comercial.CEP_pend
                infopesendereco.Cidade_pend = request.infopesendereco_comercial.Cidade_pend

                If request.infopesendereco_comercial.CodEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.CodEmp_pend)
                Else : infopesendereco.CodEmp_pend = request.infopesendereco_comercial.CodEmp_pend
                End If

                infopesendereco.CodPes_pend = request.infopesendereco_comercial.CodPes_pend
                infopesendereco.ComplEndereco_pend = request.infopesendereco_comercial.ComplEndereco_pend
                infopesendereco.Endereco_pend = request.infopesendereco_comercial.Endereco_pend
                infopesendereco.NomeEmp_pend = request.infopesendereco_comercial.NomeEmp_pend

                If request.infopesendereco_comercial.NumBrr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumBrr_pend)
                Else : infopesendereco.NumBrr_pend = request.infopesendereco_comercial.NumBrr_pend
                End If

                If request.infopesendereco_comercial.NumCid_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumCid_pend)
                Else : infopesendereco.NumCid_pend = request.infopesendereco_comercial.NumCid_pend
                End If

                If request.infopesendereco_comercial.NumEnd_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumEnd_pend)
                Else : infopesendereco.NumEnd_pend = request.infopesendereco_comercial.NumEnd_pend
                End If

                If request.infopesendereco_comercial.NumLogr_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.NumLogr_pend)
                Else : infopesendereco.NumLogr_pend = request.infopesendereco_comercial.NumLogr_pend
                End If

                If request.infopesendereco_comercial.Proprio_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.Proprio_pend)
                Else : infopesendereco.Proprio_pend = request.infopesendereco_comercial.Proprio_pend
                End If

                infopesendereco.ReferEnd_pend = request.infopesendereco_comercial.ReferEnd_pend

                If request.infopesendereco_comercial.TipoEndEmp_pend Is Nothing Then
                    infopesendereco.SetColumnNull(infopesendereco.ColumnNames.TipoEndEmp_pend)
                Else : infopesendereco.TipoEndEmp_pend = request.infopesendereco_comercial.TipoEndEmp_pend
                End If

                infopesendereco.Tipo_pend = request.infopesendereco_comercial.Tipo_pend
                infopesendereco.UF_pend = request.infopesendereco_comercial.UF_pend

                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo

            ElseIf Not atualizarCPF AndAlso request.info_pes?.tipo_pes = 0 Then
                ' Blank commercial default (Tipo_pend 2, TipoEndEmp_pend 1) for a new person with
                ' tipo_pes 0. A new person of any other type gets only the two defaults above.
                infopesendereco = New PesEnderecoInfo
                infopesendereco.Tipo_pend = 2
                infopesendereco.TipoEndEmp_pend = 1

                listaPesendereco.Add(infopesendereco)
                infopesendereco = New PesEnderecoInfo
            End If

            ' The save call takes an array. For an existing record that sent no address sections
            ' the list is empty, so a zero-length array is passed.
            Dim PesenderecoArray() As PesEnderecoInfo
            If listaPesendereco Is Nothing Then
                ReDim PesenderecoArray(-1)
            Else
                PesenderecoArray = listaPesendereco.ToArray()
            End If

            ' From here on, any unhandled exception is caught below and rethrown with the
            ' serialized request. The Return statements inside still reach the client as
            ' BadRequest.
            Try

                ' Performs the salary lookups and the save, and afterwards exposes CodigoPessoa,
                ' which feeds the audit log, the obra link and the response.
                Dim compPessoas As New Comp.GerPessoas

                ' Stays Nothing until the first phone row is read, so a request without phones
                ' passes Nothing to the save call.
                Dim PesTelInfo As PesTel

                ' Records whether a principal phone has already been seen, so that a second one
                ' can be rejected.
                Dim existeprincipal As Boolean = False

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Novo Objeto de telefone
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim telefone As PesTelInfo

                Try
                    ' Rows are read only from the table named "PesTel". If the dataset has tables
                    ' but none with that name, Tables("PesTel") returns Nothing, and the resulting
                    ' exception is reported by the catch as a malformed phone object.
                    If Not IsNothing(request.dspes_tel) AndAlso request.dspes_tel.Tables.Count > 0 Then
                        For Each r As DataRow In request.dspes_tel.Tables("PesTel").Rows
                            telefone = New PesTelInfo
                            ' CType on DBNull or on a non-convertible value throws, which also
                            ' ends in the catch below.
                            telefone.Ddd_tel = CType(r.Item("Ddd_tel"), String)
                            telefone.Fone_tel = CType(r.Item("Fone_tel"), String)

                            ' The extension is the only phone field that accepts DBNull; it
                            ' becomes a database null.
                            If r.Item("Ram_tel").Equals(DBNull.Value) Then
                                telefone.SetColumnNull("Ram_tel")
                            Else : telefone.Ram_tel = CType(r.Item("Ram_tel"), String)
                            End If

                            ' Tipo_tel must convert to Byte, so a value outside 0 to 255 throws
                            ' and lands in the catch.
                            telefone.Tipo_tel = CType(r.Item("Tipo_tel"), Byte)

                            ' Incluir o cadastro do telefone principal, caso tenha sido marcada no portal e ou na descrição de telefones
                            If request.dspes_tel.Tables("PesTel").Columns.Contains("Principal_tel") Then
                                ' When the column exists, every row must carry 0 or 1, and at most
                                ' one row may carry 1. Example: rows with 0, 1, 1 fail on the
                                ' third row with the "more than one principal" message, and a row
                                ' with 2 fails on its own.
                                telefone.Principal_tel = CType(r.Item("Principal_tel"), Byte)

                                If telefone.Principal_tel <> 1 And telefone.Principal_tel <> 0 Then
                                    Return ResponseHandler.BadRequest("O telefone principal deve ser informado. 0 ou 1.", "")
                                End If

                                If (telefone.Principal_tel = 1 And existeprincipal = True) Then
                                    Return ResponseHandler.BadRequest("Existe mais de um telefone definido como principal.", "")
                                End If

                                If telefone.Principal_tel = 1 Then existeprincipal = True
                            Else
                                ' Without the column, every phone is stored as non-principal.
                                telefone.Principal_tel = 0
                            End If

                            If PesTelInfo Is Nothing Then PesTelInfo = New PesTel
                            PesTelInfo.AddNew(telefone)
                        Next
                    End If
                Catch ex As Exception
                    ' Every failure while reading the phone rows, whatever its cause, produces
                    ' this single message.
                    Return ResponseHandler.BadRequest("O objeto referente aos dados do telefone está incorreto, por favor verifique a documentação e parâmetros da propriedade [dspes_tel_json].", "")
                End Try
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                Dim PessoasInfo As New PessoasInfo

                ' When info_pes is absent, an empty PessoasInfo is still passed to the save call
                ' and no obra codes are captured.
                If request.info_pes Is Nothing Then
                Else
                    If request.info_pes.anexos_pes Is Nothing Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.Anexos_pes)
                    Else : PessoasInfo.Anexos_pes = request.info_pes.anexos_pes
                    End If

                    PessoasInfo.AtInat_pes = request.info_pes.atinat_pes
                    PessoasInfo.CadastradoPrefeituraGyn_pes = request.info_pes.cadastradoprefeituragyn_pes

                    If String.IsNullOrEmpty(request.info_pes.cei_pes) Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.CEI_Pes)
                    Else : PessoasInfo.CEI_Pes = request.info_pes.cei_pes
                    End If

                    PessoasInfo.CNAE_pes = request.info_pes.cnae_pes
                    ' Copied as sent. A cod_pes of 0 is the value treated as a new person, both
                    ' for DataCadPortal_pes below and for the income row.
                    PessoasInfo.Cod_pes = request.info_pes.cod_pes
                    PessoasInfo.Cpf_pes = request.info_pes.cpf_pes

                    If Not request.info_pes.dataalt_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.DataAlt_pes)
                    Else : PessoasInfo.DataAlt_pes = request.info_pes.dataalt_pes.Value
                    End If

                    ' For a new person, the portal registration date is kept only when a login is
                    ' supplied; without a login it is nulled even if it was sent. For an existing
                    ' person it follows datacadportal_pes as given.
                    If request.info_pes.cod_pes = 0 Then
                        If String.IsNullOrEmpty(request.info_pes.login_pes) Then
                            PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.DataCadPortal_pes)
                        Else
                            If request.info_pes.datacadportal_pes Is Nothing Then
                                PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.DataCadPortal_pes)
                            Else : PessoasInfo.DataCadPortal_pes = request.info_pes.datacadportal_pes
                            End If
                        End If
                    Else
                        If Not request.info_pes.datacadportal_pes.HasValue Then
                            PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.DataCadPortal_pes)
                        Else : PessoasInfo.DataCadPortal_pes = request.info_pes.datacadportal_pes
                        End If
                    End If

                    If Not request.info_pes.dtcad_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.Dtcad_pes)
                    Else : PessoasInfo.Dtcad_pes = request.info_pes.dtcad_pes
                    End If

                    If Not request.info_pes.dtnasc_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.Dtnasc_pes)
                    Else : PessoasInfo.Dtnasc_pes = request.info_pes.dtnasc_pes
                    End If

                    ' Retirar da lista de email eventuais espaços em branco
                    PessoasInfo.Email_pes = Replace(request.info_pes.email_pes, Chr(32), "")

                    PessoasInfo.EndWWW_pes = request.info_pes.endwww_pes
                    PessoasInfo.HabilitadoRiscoSacado_pes = request.info_pes.habilitadoriscosacado_pes
                    PessoasInfo.Inscrest_pes = request.info_pes.inscrest_pes
                    PessoasInfo.InscrMunic_pes = request.info_pes.inscrmunic_pes


                    If Not request.info_pes.intext_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.IntExt_pes)
                    Else : PessoasInfo.IntExt_pes = request.info_pes.intext_pes
                    End If

                    PessoasInfo.Login_pes = request.info_pes.login_pes
                    PessoasInfo.Matricula_Pes = request.info_pes.matricula_pes
                    PessoasInfo.NomeFant_Pes = request.info_pes.nomefant_pes
                    ' The name passes through MetodosGerais.TrocarCaracteresEspeciais, so the
                    ' stored name can differ from the one sent. The other text fields are copied
                    ' unchanged.
                    PessoasInfo.Nome_pes = Comp.MetodosGerais.TrocarCaracteresEspeciais(request.info_pes.nome_pes)
                    PessoasInfo.Senha_pes = request.info_pes.senha_pes

                    ' Kept in a local for the obra link after the save. A missing siglaemp_pes
                    ' leaves 0, which skips the link.
                    If request.info_pes.siglaemp_pes.HasValue Then
                        _siglaEmp = request.info_pes.siglaemp_pes.Value
                    End If

                    _siglaObr = request.info_pes.siglaobr_pes

                    If Not request.info_pes.status_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.Status_pes)
                    Else : PessoasInfo.Status_pes = request.info_pes.status_pes
                    End If

                    ' Tipo_pes is nulled when omitted. The commercial-address rule above reads the
                    ' same request value, so an omitted type also means no commercial address.
                    If Not request.info_pes.tipo_pes.HasValue Then
                        PessoasInfo.SetColumnNull(PessoasInfo.ColumnNames.Tipo_pes)
                    Else : PessoasInfo.Tipo_pes = request.info_pes.tipo_pes
                    End If

                    PessoasInfo.Tratamento_pes = request.info_pes.tratamento_pes
                    PessoasInfo.UsrAlt_pes = request.info_pes.usralt_pes
                    PessoasInfo.UsrCad_pes = request.info_pes.usrcad_pes

                End If

                ' PesFisInfo, PesJurInfo and PessoasDocInfo stay Nothing when their request
                ' sections are absent, and are passed to the save call as Nothing.
                Dim PesFisInfo As PesFisInfo

                If request.info_pesfis Is Nothing Then
                Else
                    PesFisInfo = New PesFisInfo
                    PesFisInfo.Cargo_pf = request.info_pesfis.cargo_pf
                    PesFisInfo.Cdi_pf = request.info_pesfis.cdi_pf

                    If Not request.info_pesfis.cidadenat_pf Is Nothing Then
                        ' Zero means no city and is stored as null. A missing value leaves the
                        ' column untouched, unlike CodMunicNasc_pf below, which is nulled in both
                        ' cases.
                        If request.info_pesfis.cidadenat_pf.Equals(0) Then PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.CidadeNat_pf) Else PesFisInfo.CidadeNat_pf = request.info_pesfis.cidadenat_pf

                    End If

                    If request.info_pesfis.codgrau_pf Is Nothing Then
                        PesFisInfo.SetColumnNull("CodGrau_pf")
                    Else
                        ' The empty string and "0" both become null. CodRaca_pf follows the same
                        ' rule, while CodSMil_pf nulls only the empty string, so a codsmil_pf of
                        ' "0" is stored as "0".
                        If request.info_pesfis.codgrau_pf = "" Or request.info_pesfis.codgrau_pf = "0" Then
                            PesFisInfo.SetColumnNull("CodGrau_pf")
                        Else
                            PesFisInfo.CodGrau_pf = request.info_pesfis.codgrau_pf
                        End If
                    End If

                    If Not request.info_pesfis.codmunicnasc_pf Is Nothing Then
                        If request.info_pesfis.codmunicnasc_pf.Equals(0) Then
                            PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.CodMunicNasc_pf)
                        Else : PesFisInfo.CodMunicNasc_pf = request.info_pesfis.codmunicnasc_pf
                        End If
                    Else : PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.CodMunicNasc_pf)
                    End If

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Inclusão da coluna Código da nacionalidade
                    '-----------------------------------------------------------------------
                    PesFisInfo.CodNacaoOrigem_pf = request.info_pesfis.codnacaoorigem_pf

                    ' An empty nationality code becomes null, whereas CodNacaoOrigem_pf above is
                    ' copied as is.
                    If String.IsNullOrEmpty(request.info_pesfis.codnacao_pf) Then
                        PesFisInfo.SetColumnNull("CodNacao_pf")
                    Else : PesFisInfo.CodNacao_pf = request.info_pesfis.codnacao_pf
                    End If

                    If request.info_pesfis.codraca_pf Is Nothing Then
                        PesFisInfo.SetColumnNull("CodRaca_pf")
                    Else
                        If request.info_pesfis.codraca_pf = "" Or request.info_pesfis.codraca_pf = "0" Then
                            PesFisInfo.SetColumnNull("CodRaca_pf")
                        Else
                            PesFisInfo.CodRaca_pf = request.info_pesfis.codraca_pf
                        End If
                    End If

                    If request.info_pesfis.codsmil_pf Is Nothing Then
                        PesFisInfo.SetColumnNull("CodSMil_pf")
                    Else
                        If request.info_pesfis.codsmil_pf = "" Then
                            PesFisInfo.SetColumnNull("CodSMil_pf")
                        Else
                            PesFisInfo.CodSMil_pf = request.info_pesfis.codsmil_pf
                        End If
                    End If

                    PesFisInfo.Cod_pf = request.info_pesfis.cod_pf

                    If Not request.info_pesfis.corresp_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Corresp_pf)
                    Else : PesFisInfo.Corresp_pf = request.info_pesfis.corresp_pf
                    End If

                    If Not request.info_pesfis.detalhanacao_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.DetalhaNacao_pf)
                    Else : PesFisInfo.DetalhaNacao_pf = request.info_pesfis.detalhanacao_pf
                    End If

                    PesFisInfo.Doc_pf = request.info_pesfis.doc_pf

                    If Not request.info_pesfis.dtadm_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Dtadm_pf)
                    Else : PesFisInfo.Dtadm_pf = request.info_pesfis.dtadm_pf
                    End If

                    If Not request.info_pesfis.dtdoc_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Dtdoc_pf)
                    Else : PesFisInfo.Dtdoc_pf = request.info_pesfis.dtdoc_pf
                    End If

                    If Not request.info_pesfis.dtmae_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Dtmae_pf)
                    Else : PesFisInfo.Dtmae_pf = request.info_pesfis.dtmae_pf
                    End If

                    If Not request.info_pesfis.dtpai_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Dtpai_pf)
                    Else : PesFisInfo.Dtpai_pf = request.info_pesfis.dtpai_pf
                    End If

                    If Not request.info_pesfis.estciv_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Estciv_pf)
                    Else : PesFisInfo.Estciv_pf = request.info_pesfis.estciv_pf
                    End If

                    PesFisInfo.FatorRH_pf = request.info_pesfis.fatorrh_pf

                    If request.info_pesfis.indicativofiscal_pf Is Nothing Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.IndicativoFiscal_pf)
                    Else : PesFisInfo.IndicativoFiscal_pf = request.info_pesfis.indicativofiscal_pf
                    End If


                    If request.info_pesfis.formatributacao_pf Is Nothing Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.FormaTributacao_pf)
                    Else : PesFisInfo.FormaTributacao_pf = request.info_pesfis.formatributacao_pf
                    End If

                    PesFisInfo.Lotacao_pf = request.info_pesfis.lotacao_pf
                    PesFisInfo.Mae_pf = request.info_pesfis.mae_pf
                    PesFisInfo.Nacion_pf = request.info_pesfis.nacion_pf

                    If request.info_pesfis.naturalid_pf Is Nothing Then
                        ' Never stored as null: a missing value becomes an empty string.
                        PesFisInfo.Naturalid_pf = String.Empty
                    Else : PesFisInfo.Naturalid_pf = request.info_pesfis.naturalid_pf
                    End If

                    If Not request.info_pesfis.numdep_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Numdep_pf)
                    Else : PesFisInfo.Numdep_pf = request.info_pesfis.numdep_pf
                    End If

                    If Not request.info_pesfis.numpro_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.NumPro_pf)
                    Else : PesFisInfo.NumPro_pf = request.info_pesfis.numpro_pf
                    End If

                    PesFisInfo.Pai_pf = request.info_pesfis.pai_pf

                    If Not request.info_pesfis.regcasamento_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.RegCasamento_pf)
                    Else : PesFisInfo.RegCasamento_pf = request.info_pesfis.regcasamento_pf
                    End If

                    If Not request.info_pesfis.sexo_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.Sexo_pf)
                    Else : PesFisInfo.Sexo_pf = request.info_pesfis.sexo_pf
                    End If

                    PesFisInfo.Tdoc_pf = request.info_pesfis.tdoc_pf

                    If String.IsNullOrEmpty(request.info_pesfis.ufnasc_pf) Then
                        PesFisInfo.SetColumnNull("UfNasc_pf")
                    Else : PesFisInfo.UfNasc_pf = request.info_pesfis.ufnasc_pf
                    End If

                    If Not request.info_pesfis.uniaoestavel_pf.HasValue Then
                        PesFisInfo.SetColumnNull(PesFisInfo.ColumnNames.UniaoEstavel_pf)
                    Else : PesFisInfo.UniaoEstavel_pf = request.info_pesfis.uniaoestavel_pf
                    End If
                End If

                ' Pessoa Física - Renda
                Dim SalarioFuncInfo As Object

                ' Income is built only when renda_pf is present; otherwise SalarioFuncInfo stays
                ' Nothing. It is typed Object, so its members are resolved at run time.
                If request.info_pesfis?.renda_pf IsNot Nothing Then

                    SalarioFuncInfo = New SalarioFuncInfo

                    Dim renda = request.info_pesfis?.renda_pf
                    With renda
                        If renda IsNot Nothing Then
                            If .moeda_renda_pf Is Nothing Then
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.Moeda_SalF)
                            Else
                                ' The currency code is stored uppercased.
                                SalarioFuncInfo.Moeda_SalF = request.info_pesfis.renda_pf.moeda_renda_pf.ToUpper
                            End If

                            If .valor_renda_pf Is Nothing Then
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.Renda_SalF)
                            Else
                                SalarioFuncInfo.Renda_SalF = request.info_pesfis.renda_pf.valor_renda_pf
                            End If

                            ' When both values are missing, the key and audit columns are nulled
                            ' as well. When only one is sent, neither this block nor the next
                            ' runs, so only that value is set.
                            If .moeda_renda_pf Is Nothing And .valor_renda_pf Is Nothing Then
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.CodPes_SalF)
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.Num_SalF)
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.DataCad_SalF)
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.UsrCad_SalF)
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.DataAlt_SalF)
                                SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.UsrAlt_SalF)
                            End If
                            If .moeda_renda_pf IsNot Nothing And .valor_renda_pf IsNot Nothing Then
                                ' When both values are sent, the row is keyed by the person code
                                ' from info_pes, which must therefore be present.
                                SalarioFuncInfo.CodPes_SalF = request.info_pes.cod_pes
                                ' A new person gets income number 1 with no alteration data. For
                                ' an existing person the number comes from
                                ' ConsultaNumeroSalarioComCapNull, and the alteration date and
                                ' user are filled only when ExisteSalarioComCapNull returns True;
                                ' otherwise both are nulled.
                                If request.info_pes.cod_pes = 0 Then 'Inserir (1/1)
                                    SalarioFuncInfo.Num_SalF = 1
                                    SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.DataAlt_SalF)
                                    SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.UsrAlt_SalF)
                                Else
                                    SalarioFuncInfo.Num_SalF = compPessoas.ConsultaNumeroSalarioComCapNull(SalarioFuncInfo.CodPes_SalF)
                                    If compPessoas.ExisteSalarioComCapNull(SalarioFuncInfo.CodPes_SalF) Then
                                        SalarioFuncInfo.DataAlt_SalF = request.info_pes.dataalt_pes
                                        ' The user name is stored uppercased, as is UsrCad_SalF
                                        ' below.
                                        SalarioFuncInfo.UsrAlt_SalF = request.info_pes.usralt_pes.ToUpper
                                    Else
                                        SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.DataAlt_SalF)
                                        SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.UsrAlt_SalF)
                                    End If
                                End If
                                ' The registration date and user come from the person section,
                                ' from dtcad_pes and usrcad_pes.
                                SalarioFuncInfo.DataCad_SalF = request.info_pes.dtcad_pes
                                SalarioFuncInfo.UsrCad_SalF = request.info_pes.usrcad_pes.ToUpper
                            End If
                        Else
                            SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.Moeda_SalF)
                            SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.Renda_SalF)
                        End If
                        ' NumCapRH_SalF is nulled on every path that reaches this point.
                        SalarioFuncInfo.SetColumnNull(SalarioFuncInfo.ColumnNames.NumCapRH_SalF)

                    End With

                End If

                ' Pessoa Jurídica

                Dim PesJurInfo As PesJurInfo

                ' Company details: only Natureza_pj and OptanteSimples_pj can become null; the
                ' other fields are copied as sent.
                If request.infopes_jur Is Nothing Then
                Else
                    PesJurInfo = New PesJurInfo

                    PesJurInfo.ANS_pj = request.infopes_jur.ans_pj
                    PesJurInfo.Cod_pj = request.infopes_jur.cod_pj
                    PesJurInfo.Contato2_pj = request.infopes_jur.contato2_pj
                    PesJurInfo.Contato_pj = request.infopes_jur.contato_pj
                    PesJurInfo.InsSuframa_pj = request.infopes_jur.inssuframa_pj

                    If Not request.infopes_jur.natureza_pj.HasValue Then
                        PesJurInfo.SetColumnNull(PesJurInfo.ColumnNames.Natureza_pj)
                    Else : PesJurInfo.Natureza_pj = request.infopes_jur.natureza_pj
                    End If

                    If Not request.infopes_jur.optantesimples_pj.HasValue Then
                        PesJurInfo.SetColumnNull(PesJurInfo.ColumnNames.OptanteSimples_pj)
                    Else : PesJurInfo.OptanteSimples_pj = request.infopes_jur.optantesimples_pj
                    End If

                End If

                'Pessoas Doc
                Dim PessoasDocInfo As PessoasDocInfo

                ' Document details: the emission date, validity date and TipoEntClasse_Doc become
                ' null when omitted, while DataAlt_Doc is copied directly.
                If request.infopes_doc Is Nothing Then
                Else
                    PessoasDocInfo = New PessoasDocInfo
                    PessoasDocInfo.Categoria_Doc = request.infopes_doc.categoria_doc
                    PessoasDocInfo.CodNacao_Doc = request.infopes_doc.codnacao_doc
                    PessoasDocInfo.CodPes_Doc = request.infopes_doc.codpes_doc
                    PessoasDocInfo.DataAlt_Doc = request.infopes_doc.dataalt_doc

                    If Not request.infopes_doc.dataemissao_doc.HasValue Then
                        PessoasDocInfo.SetColumnNull(PessoasDocInfo.ColumnNames.DataEmissao_Doc)
                    Else : PessoasDocInfo.DataEmissao_Doc = request.infopes_doc.dataemissao_doc
                    End If

                    If Not request.infopes_doc.datavalidade_doc.HasValue Then
                        PessoasDocInfo.SetColumnNull(PessoasDocInfo.ColumnNames.DataValidade_Doc)
                    Else : PessoasDocInfo.DataValidade_Doc = request.infopes_doc.datavalidade_doc
                    End If

                    PessoasDocInfo.OrgaoEmissor_Doc = request.infopes_doc.orgaoemissor_doc
                    PessoasDocInfo.Registro_Doc = request.infopes_doc.registro_doc
                    PessoasDocInfo.Secao_Doc = request.infopes_doc.secao_doc
                    PessoasDocInfo.SeqConselho_Doc = request.infopes_doc.seqconselho_doc

                    If Not request.infopes_doc.tipoentclasse_doc.HasValue Then
                        PessoasDocInfo.SetColumnNull(PessoasDocInfo.ColumnNames.TipoEntClasse_Doc)
                    Else : PessoasDocInfo.TipoEntClasse_Doc = request.infopes_doc.tipoentclasse_doc
                    End If

                    PessoasDocInfo.Tipo_Doc = request.infopes_doc.tipo_doc
                    PessoasDocInfo.UF_Doc = request.infopes_doc.uf_doc
                    PessoasDocInfo.UsrAlt_Doc = request.infopes_doc.usralt_doc
                    PessoasDocInfo.ZonaEleit_Doc = request.infopes_doc.zonaeleit_doc
                End If


                ' A single call saves every part, and execucao reports its success and message.
                ' nao_validar_campos_obrigatorios is passed through unchanged. Afterwards the
                ' person's code is read from compPessoas.CodigoPessoa, not from the request.
                execucao = compPessoas.GravarPessoa(PessoasInfo,
                                                     PesFisInfo,
                                                     PesJurInfo,
                                                     PesTelInfo,
                                                     PessoasDocInfo,
                                                     PesenderecoArray,
                                                     SalarioFuncInfo,
                                                     request.nao_validar_campos_obrigatorios)

                ' The audit entry depends only on CodigoPessoa being positive, not on
                ' execucao.Sucesso. The Using block disposes the logger whether or not GravarLog
                ' throws.
                Using aux = New LogAuditoriaLgpd()
                    If compPessoas.CodigoPessoa > 0 Then
                        Dim contexto = New TipoContexto()
                        aux.GravarLog(0, contexto.CadastroPessoaAPI, compPessoas.CodigoPessoa)
                    End If
                End Using

                Dim GerObras As New Comp.GerObras

                ' Both codes are required for the link. It is made for CodigoPessoa only
                ' when execucao.Sucesso is True.
                If execucao.Sucesso AndAlso _siglaObr <> String.Empty And _siglaEmp > 0 Then

                    ' The result of this call is not examined, so the response reflects only the
                    ' save.
                    GerObras.InserirVinculoObraPessoa(compPessoas.CodigoPessoa, _siglaEmp, _siglaObr)

                End If

                ' The status is 200 OK whenever the save returns. A failed save shows only as
                ' Sucesso = False with its Mensagem, so clients must check Sucesso.
                Return Ok(Of Resultado)(New Resultado() With {.Sucesso = execucao.Sucesso,
                                                              .Mensagem = execucao.Mensagem,
                                                              .CodigoPessoa = compPessoas.CodigoPessoa})

            Catch ex As Exception
                ' The password is cleared on the request object itself before it is serialized
                ' into the exception text, so it does not appear in that message.
                If request?.info_pes IsNot Nothing Then request.info_pes.senha_pes = Nothing
                ' The new exception carries only the caught exception's message, not the caught
                ' exception itself.
                Throw New Exception("Error. Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(request) + " --- " + ex.Message)
            End Try

        End Function

    End Class
End Namespace
