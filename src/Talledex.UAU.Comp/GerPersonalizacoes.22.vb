' Validates a spreadsheet of unit personalizations, held in an ADO recordset, before it is
' applied, and reports the outcome through a ResultadoExecucao. It first rejects an empty
' recordset and checks the ID columns, then checks every row's permissions according to the
' matched unit's sale status. It then scans the column names, collecting approved "_unid" columns
' into the caller's camposAtualizaveis list and checking extra permissions for the price and
' key-delivery columns. The recordset is left on its first row.
Option Strict Off
Option Explicit On


Imports UAUADODB
Imports System.Linq

Imports System.Collections.Generic

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' listaPer supplies the units that rows are matched against. camposAtualizaveis must already
    ''' exist, because columns are appended to it.
    ''' </summary>
    Private Function ValidarCamposPlanPersonalizacoes(ByVal empresa As String,
                                                      ByVal obra As String,
                                                      ByVal usrLogin As String,
                                                      ByVal rsPersonalizacoes As Recordset,
                                                      ByRef listaPer As List(Of Repositorio.UnidadePerInfo),
                                                      ByRef camposAtualizaveis As List(Of String)) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim resultadoExecucao2 As New ResultadoExecucao
        Dim strFieldName As String
        Dim contador As Integer
        Dim oPermissao As New GerPermissoes
        Dim validador As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao
        Dim intVendido As Integer
        Dim unidade As Repositorio.UnidadePerInfo

        Try

            ' Starts as success. Each later check either returns early or flips this flag.
            resultadoExecucao.Sucesso = True

            ' This check comes before the column check, so an empty file reports the no-data
            ' message.
            If rsPersonalizacoes.RecordCount = 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "O arquivo não contém dados para processar."
                Return resultadoExecucao
            End If

            ' Replaces the result object with the column validator's own result, so on success the
            ' later checks work on that object.
            resultadoExecucao = ValidarColunasIDPersonalizacoes(rsPersonalizacoes)
            If resultadoExecucao.Sucesso = False Then
                Return resultadoExecucao
            End If


            ' Rewinds because the loop walks exactly RecordCount rows with MoveNext.
            rsPersonalizacoes.MoveFirst()
            For contador = 0 To rsPersonalizacoes.RecordCount - 1
                ' A row matches a unit by work, product and personalization numbers. A row with no match in
                ' listaPer skips the sale-status permission checks.
                unidade = listaPer.Where(Function(x) x.Obra_unid = rsPersonalizacoes("cod_OBRA")?.Value AndAlso
                                                               x.Prod_unid = rsPersonalizacoes("prod_unid")?.Value AndAlso
                                                               x.NumPer_unid = rsPersonalizacoes("cod_prop")?.Value).FirstOrDefault

                If Not unidade Is Nothing Then
                    intVendido = unidade.Vendido_unid

                    ' Units with status 1, 4 or 5 need Autorizacao_Aprovacao on both GEPERPROD and
                    ' GEPERPRODATUALIZAR. For example, a unit with status 4 is checked at approval
                    ' level, while status 2 falls to the Alteracao branch below.
                    If intVendido = 1 Or
                       intVendido = 4 Or
                       intVendido = 5 Then

                        ' The first permission missing on any row ends validation at once,
                        ' returning that permission's message.
                        validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, obra, "GEPERPROD", EnumPermissaoUAU.Autorizacao_Aprovacao)
                        If validador.TemPermissao = False Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = validador.MensValidacao
                            Return resultadoExecucao
                        Else
                            validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, obra, "GEPERPRODATUALIZAR", EnumPermissaoUAU.Autorizacao_Aprovacao)
                            If validador.TemPermissao = False Then
                                resultadoExecucao.Sucesso = False
                                resultadoExecucao.Mensagem = validador.MensValidacao
                                Return resultadoExecucao
                            End If
                        End If
                    Else
                        validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, obra, "GEPERPROD", EnumPermissaoUAU.Alteracao)
                        If validador.TemPermissao = False Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = validador.MensValidacao
                            Return resultadoExecucao
                        Else
                            validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, obra, "GEPERPRODATUALIZAR", EnumPermissaoUAU.Alteracao)
                            If validador.TemPermissao = False Then
                                resultadoExecucao.Sucesso = False
                                resultadoExecucao.Mensagem = validador.MensValidacao
                                Return resultadoExecucao
                            End If
                        End If
                    End If
                End If

                rsPersonalizacoes.MoveNext()
            Next
            ' Rewinds so that the column pass reads Prod_unid from the first row, and so the
            ' caller gets the recordset positioned at its start.
            rsPersonalizacoes.MoveFirst()

            For contador = 0 To rsPersonalizacoes.Fields.Count - 1
                ' Names are lowercased, so "Valor_UNID" and "valor_unid" compare the same.
                strFieldName = LCase(rsPersonalizacoes.Fields(contador).Name)
                ' These status and audit columns are never added as updatable and skip the
                ' permission checks below.
                If strFieldName <> "vendido_unid" AndAlso
                  strFieldName <> "usrcad_unid" AndAlso
                  strFieldName <> "datacad_unid" Then

                    ' The suffix test accepts any name ending in "_unid", such as "codigo_unid".
                    ' That column is therefore both restriction-checked here and
                    ' permission-checked below.
                    If Right(strFieldName, 5) = "_unid" Then
                        ' The restriction check uses only the first row's product, whatever the
                        ' other rows hold.
                        resultadoExecucao2 = VerificaRestricoesAlterarProduto(usrLogin, empresa, rsPersonalizacoes.Fields("Prod_unid").Value, strFieldName)
                        If resultadoExecucao2.Sucesso = True Then
                            camposAtualizaveis.Add(strFieldName)
                        Else
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = resultadoExecucao2.Mensagem
                            ' A restriction failure stops the column scan, and that failure is
                            ' returned by the final Return.
                            Exit For
                        End If
                    End If

                    ' A permission failure here does not stop the loop or remove the column from
                    ' camposAtualizaveis. A later failing column overwrites the message, so only
                    ' the last one is reported.
                    If strFieldName = "codigo_unid" Or
                     strFieldName = "porcentpr_unid" Then
                        validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, "", "OBVLCATPRECO", EnumPermissaoUAU.Alteracao)
                        If validador.TemPermissao = False Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = validador.MensValidacao & vbNewLine & "Para a coluna: " & strFieldName.ToUpper & " da planilha." & vbNewLine
                        End If

                    ElseIf strFieldName = "dataentregachaves_unid" Or
                        strFieldName = "datareconhecimentoreceitamapa_unid" Then
                        validador = oPermissao.UsuarioPossuiPermissao(usrLogin, empresa, "", "GEPERPRODENTCHAVES", EnumPermissaoUAU.Inclusao)
                        If validador.TemPermissao = False Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = validador.MensValidacao & vbNewLine & "Para a coluna: " & strFieldName.ToUpper & " da planilha." & vbNewLine
                        End If

                    End If

                End If
            Next

            ' The "at least one column" error applies only when no earlier failure message was
            ' set; otherwise the earlier failure stands.
            If camposAtualizaveis.Count < 1 And resultadoExecucao.Mensagem = "" Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "O arquivo deve conter ao menos um campo para atualização!"
                Return resultadoExecucao
            End If

            Return resultadoExecucao

        Catch excecao As Exception
            ' Rethrows the exception unchanged, keeping the original stack trace for the caller.
            Throw
        Finally
            ' Runs on every exit path, including the early returns inside the row loop.
            oPermissao = Nothing
            unidade = Nothing

        End Try
    End Function

End Class
