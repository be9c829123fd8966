' Records a comment against a business record, chosen by a kind name and a comma-separated string
' of key fields. Chave selects the kind (sale, contract, person, site cash, proposal, payment
' process, measurement, service item, material item, simulation), and Parametros carries that
' record's key fields in a fixed order per kind. A first field of "Mobile" skips the kind dispatch
' entirely. Each branch checks the field count, loads or checks the record, confirms the user
' exists, then writes the comment through InserirComentario under an uppercase comment key, and
' most branches then refresh the record's attachment links. Outcomes are reported in a
' ResultadoExecucao rather than as exceptions.
Imports ADODB
Imports System.Web
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports MimeKit
Imports System.Web.UI
Imports UAU.Cobranca.Services
Imports Talledex.UAU.EmprestimoFolha

Partial Public Class GerAnexo

    ''' <summary>
    ''' An omitted TipoComentario defaults to a public comment on the Mobile path and to an internal
    ''' one in every kind branch. Inside the Try, every failure turns into Sucesso False with a
    ''' message, so callers never receive an exception from the dispatch.
    ''' </summary>
    Public Function GravarComentarioAnexo(ByVal Chave As String, ByVal Parametros As String, ByVal Comentario As String, ByVal Usuario As String, Optional ByVal TipoComentario As String = Nothing, Optional ByVal tipoSelecaoComent As Comp.GerAnexo.TipoSelecaoComentario = GerAnexo.TipoSelecaoComentario.Usuario, Optional ByVal usrGrp As String = Nothing) As ResultadoExecucao
        Dim objAnexo As New GerAnexo
        Dim objVenda As New GerVenda
        Dim objPessoa As New GerPessoas
        Dim resultado As New ResultadoExecucao
        Dim comen As String
        Dim objUsuario As New GerUsuarios

        ' All spaces are removed before splitting on commas, e.g. " 1, 20 ,300" gives
        ' {"1","20","300"}. This runs before the Try, so a Nothing Parametros throws to the caller
        ' instead of producing a result.
        Dim camposChave = Split(Parametros.Replace(" ", ""), ",")

        Try
            ' Mobile path: Chave itself becomes the comment key and the second field becomes the
            ' company. Only the user is checked, not the record. With fewer than two fields
            ' GetValue(1) throws, and the catch returns the generic failure.
            If camposChave.GetValue(0) = "Mobile" Then 'comentários relacionados ao APP
                If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                    objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Publica, TipoComentario), Chave, Comentario, Date.Now, Usuario.ToUpper, camposChave.GetValue(1), Nothing, tipoSelecaoComent, usrGrp)
                    resultado.Sucesso = True
                    resultado.AddMensagem("Gravação feita com sucesso!")
                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("Usuário inválido!")
                End If
                Return resultado
            End If

            ' Kind names match case-insensitively; any other value falls through to Case Else.
            Select Case Chave.ToLower
                Case "venda"
                    ' Sale fields are Empresa, Obra and Venda in that order. The key puts the sale
                    ' number first, e.g. 1,20,300 gives "VENDAS 300-20", and the first field is
                    ' stored as the company.
                    If camposChave.length = 3 Then
                        If objVenda.VerificarSeVendaExiste(camposChave.GetValue(0), camposChave.GetValue(1), camposChave.GetValue(2)) Then
                            If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                comen = UCase("VENDAS " & camposChave.GetValue(2) & "-" & camposChave.GetValue(1))
                                objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), camposChave.GetValue(0), Nothing, tipoSelecaoComent, usrGrp)
                                ' Attachment flags are refreshed for both the Vendas and the
                                ' VendasRecebidas variants of the sale; this branch does not call
                                ' AtualizarVinculos. The sale number goes through CInt, so a
                                ' non-numeric value reaches the catch.
                                objVenda.AtualizarAnexosVendas(camposChave.GetValue(0), camposChave.GetValue(1), CInt(camposChave.GetValue(2)), GerVenda.EnumAtualizarAnexo.Vendas, True)
                                objVenda.AtualizarAnexosVendas(camposChave.GetValue(0), camposChave.GetValue(1), CInt(camposChave.GetValue(2)), GerVenda.EnumAtualizarAnexo.VendasRecebidas, True)
                                resultado.Sucesso = True
                                resultado.AddMensagem("Gravação feita com sucesso!")
                            Else
                                resultado.Sucesso = False
                                resultado.AddMensagem("Usuário inválido!")
                            End If
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros inválidos - Empresa, Obra ou Venda inexistentes!")
                        End If
                    Else
                        resultado.Sucesso = False
                        resultado.AddMensagem("Parâmetros fora do padrão (Empresa, Obra, venda)!")
                    End If

                ' Contract fields are company and contract number, converted with CShort and CInt,
                ' so non-numeric or out-of-range text ends in the generic failure. The company
                ' stored with the comment comes from the loaded contract row, not from the
                ' parameter.
                Case "contrato"
                    Using objContratos As New GerContratos
                        Dim objContratoVend As New Contratos
                        If camposChave.length = 2 Then
                            With camposChave
                                objContratoVend = objContratos.ConsultarContratoPorChave(CShort(.getvalue(0)), CInt(.getvalue(1)))

                                If objContratoVend.RowCount > 0 Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("CONTRATO {0}", .getvalue(1)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper, Comentario, Date.Now, Usuario.ToUpper, objContratoVend.GetColumn("Empresa_cont"), Nothing, tipoSelecaoComent, usrGrp)
                                        ' The same key used for the comment is passed to
                                        ' AtualizarVinculos, so the link refresh targets exactly
                                        ' that comment key.
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objContratoVend.GetColumn("Empresa_cont"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar a (Contrato)!")
                                End If
                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Contrato)!")
                        End If
                    End Using
                ' A person needs exactly one field, and its comment is stored with no company and
                ' no link refresh. A successful write returns immediately, which gives the same
                ' result as the shared Return at the end.
                Case "pessoa"
                    If camposChave.length = 1 Then
                        If objPessoa.VerificarSePessoaExiste(camposChave.getValue(0)) Then
                            If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                comen = UCase("PESSOAS " & camposChave.GetValue(0))
                                objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), Nothing, Nothing, tipoSelecaoComent, usrGrp)
                                resultado.Sucesso = True
                                resultado.AddMensagem("Gravação feita com sucesso!")
                                Return resultado
                            Else
                                resultado.Sucesso = False
                                resultado.AddMensagem("Usuário inválido!")
                            End If
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros inválidos - Pessoa inexistente!")
                        End If
                    Else
                        resultado.AddMensagem("Parâmetros fora do padrão (Pessoas)!")
                    End If

                ' Site cash expects two fields, but only the second is used, both for the lookup
                ' and for the key. The company comes from the loaded row's Empresa_Cx, and no link
                ' refresh follows.
                Case "caixaobra"
                    If camposChave.length = 2 Then
                        Using objCaixaObra As New GerCaixaObra
                            Dim caixa As CaixaObra = objCaixaObra.ConsultarPorChave(camposChave.GetValue(1))
                            If caixa.RowCount > 0 Then
                                If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                    comen = UCase("CAIXAOBRA " & camposChave.GetValue(1))
                                    objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), caixa.GetColumn("Empresa_Cx"), Nothing, tipoSelecaoComent, usrGrp)
                                    resultado.Sucesso = True
                                    resultado.AddMensagem("Gravação feita com sucesso!")
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Usuário inválido!")
                                End If
                            Else
                                resultado.Sucesso = False
                                resultado.AddMensagem("Parâmetros inválidos - Empresa ou caixa de obra inexistentes!")
                            End If
                        End Using
                    Else
                        resultado.Sucesso = False
                        resultado.AddMensagem("Parâmetros fora do padrão (Empresa, Caixa de obra)!")
                    End If

                ' A proposal is looked up by its single field. Permission on the proposal's
                ' company is checked before the user-existence check, so an unknown user may get
                ' the permission message instead. A missing proposal and a wrong field count
                ' produce the same text.
                Case "proposta"
                    Using objProp As New GerPropostaVenda
                        If camposChave.length = 1 Then
                            Dim objPropostaVenda = objProp.ConsultarPropostaVendaPorChave(camposChave.getValue(0))
                            If objPropostaVenda.RowCount > 0 Then
                                If objUsuario.UsuarioTemPermEmpresa(Usuario, objPropostaVenda.Empresa_pven) Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase("PROPOSTAVENDA " & camposChave.GetValue(0))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), objPropostaVenda.GetColumn("Empresa_pven"), Nothing, tipoSelecaoComent, usrGrp)
                                        ' Proposal attachments are refreshed through the proposal
                                        ' manager instead of AtualizarVinculos.
                                        objProp.AtualizarAnexosProposta(camposChave.getValue(0))
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Usuário não possui permissão na empresa/obra da proposta")
                                End If
                            Else
                                resultado.Sucesso = False
                                resultado.AddMensagem("Parâmetros fora do padrão (Proposta)!")
                            End If
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Proposta)!")
                        End If
                    End Using

                ' Three fields are required. The lookup receives them in the order 0, 2, 1, while
                ' the key uses fields 1 and 2, e.g. 1,20,55 gives "PROCESSO 20-55". The company
                ' comes from the loaded row's Empresa_proc.
                Case "processopagar"
                    Using objPro As New GerProcessoPagamento
                        Dim objProcessoPagar As New Dados_Proc
                        If camposChave.length = 3 Then
                            With camposChave
                                objProcessoPagar = objPro.ConsultarDadosProcessoPorChave(.getvalue(0), .getvalue(2), .getvalue(1))
                                If objProcessoPagar.RowCount > 0 Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("PROCESSO {0}-{1}", .GetValue(1), .getvalue(2)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), objProcessoPagar.GetColumn("Empresa_proc"), Nothing, tipoSelecaoComent, usrGrp)
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objProcessoPagar.GetColumn("Empresa_proc"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar o (Processo de Pagamento)!")
                                End If

                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Processo de Pagamento)!")
                        End If
                    End Using

                ' A measurement passes its three fields in their given order to both the lookup
                ' and the key, e.g. 1,20,3 gives "MEDICAO: 1-20-3".
                Case "medicao"
                    Using objMedicao As New GerMedicao
                        Dim objMedicaoVend As New Medicoes
                        If camposChave.length = 3 Then
                            With camposChave
                                objMedicaoVend = objMedicao.ConsultarMedicaoPorChave(.getvalue(0), .getvalue(1), .getvalue(2))
                                If objMedicaoVend.RowCount > 0 Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("MEDICAO: {0}-{1}-{2}", .getvalue(0), .getvalue(1), .getvalue(2)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), objMedicaoVend.GetColumn("Empresa_med"), Nothing, tipoSelecaoComent, usrGrp)
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objMedicaoVend.GetColumn("Empresa_med"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar a (Medição)!")
                                End If
                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Medição)!")
                        End If
                    End Using

                ' The four fields fill Empresa, Obra, NumPedido and Serv of an info object, and
                ' LoadByPrimaryKey reads them in the order company, order, work, service. The key
                ' omits the company, e.g. 1,20,7,S01 gives "ITEMPEDIDOSERV 20-7-S01".
                Case "itempedidoservico"
                    Using objItPedServ As New GerItensCotacaoServ
                        Dim objItPedServVend As New ItensCotServ_temp
                        Dim objItPedServVendInfo As New ItensCotServ_tempInfo
                        If camposChave.length = 4 Then
                            With objItPedServVendInfo
                                .Empresa_ServTemp = camposChave.getvalue(0)
                                .Obra_ServTemp = camposChave.getvalue(1)
                                .NumPedido_ServTemp = camposChave.getvalue(2)
                                .Serv_ServTemp = camposChave.getvalue(3)
                            End With
                            With camposChave
                                ' A False from LoadByPrimaryKey means no such item, which is
                                ' reported with the not-found message below.
                                If objItPedServVend.LoadByPrimaryKey(objItPedServVendInfo.Empresa_ServTemp, objItPedServVendInfo.NumPedido_ServTemp, objItPedServVendInfo.Obra_ServTemp, objItPedServVendInfo.Serv_ServTemp) Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("ITEMPEDIDOSERV {0}-{1}-{2}", .getvalue(1), .getvalue(2), .getvalue(3)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper, Comentario, Date.Now, Usuario.ToUpper, objItPedServVend.GetColumn("Empresa_ServTemp"), Nothing, tipoSelecaoComent, usrGrp)
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objItPedServVend.GetColumn("Empresa_ServTemp"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar a (Item Pedido Servico)!")
                                End If
                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Item Pedido Servico)!")
                        End If
                    End Using

                ' A material item needs five fields, passed to the lookup in the order 0, 1, 3, 2,
                ' 4. The key uses fields 1 to 4 in their original order and leaves out the
                ' company.
                Case "itempedidomaterial"
                    Using objItPedMat As New GerItensCotacao
                        Dim objItPedMatVend As New ItensCot_temp
                        If camposChave.length = 5 Then
                            With camposChave
                                objItPedMatVend = objItPedMat.ConsultarItensCot_Temp(.getvalue(0), .getvalue(1), .getvalue(3), .getvalue(2), .getvalue(4))
                                If objItPedMatVend.RowCount > 0 Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("ITEMPEDIDOMAT {0}-{1}-{2}-{3}", .getvalue(1), .getvalue(2), .getvalue(3), .getvalue(4)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper, Comentario, Date.Now, Usuario.ToUpper, objItPedMatVend.GetColumn("Empresa_temp"), Nothing, tipoSelecaoComent, usrGrp)
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objItPedMatVend.GetColumn("Empresa_temp"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar a (Item Pedido Material)!")
                                End If
                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Item Pedido Material)!")
                        End If
                    End Using

                ' A simulation needs three fields. The lookup takes the order 0, 2, 1, and the key
                ' uses fields 1 and 2, e.g. 1,20,4 gives "SIMULACOES 20-4".
                Case "simulacoes"
                    Using objSimulacao As New GerSimulacao
                        Dim objSimulacoes As New Simulacoes
                        If camposChave.length = 3 Then
                            With camposChave
                                objSimulacoes = objSimulacao.ConsultarSimulacoes(.getvalue(0), .getvalue(2), .getvalue(1))
                                If objSimulacoes.RowCount > 0 Then
                                    If objUsuario.VerificarSeUsuarioExiste(Usuario) Then
                                        comen = UCase(String.Format("SIMULACOES {0}-{1}", .getvalue(1), .getvalue(2)))
                                        objAnexo.InserirComentario(IIf(IsNothing(TipoComentario), GerAnexo.TipoComentario.Interna, TipoComentario), comen.ToUpper(), Comentario, Date.Now, Usuario.ToUpper(), objSimulacoes.GetColumn("Empresa_sml"), Nothing, tipoSelecaoComent, usrGrp)
                                        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comen, objSimulacoes.GetColumn("Empresa_sml"), True)
                                        resultado.Sucesso = True
                                        resultado.AddMensagem("Gravação feita com sucesso!")
                                    Else
                                        resultado.Sucesso = False
                                        resultado.AddMensagem("Usuário inválido!")
                                    End If
                                Else
                                    resultado.Sucesso = False
                                    resultado.AddMensagem("Parâmetros fora do padrão, não foi possível encontrar a (Simulação)!")
                                End If
                            End With
                        Else
                            resultado.Sucesso = False
                            resultado.AddMensagem("Parâmetros fora do padrão (Simulação)!")
                        End If
                    End Using

                ' An unknown kind fails before any record is loaded or any comment is written.
                Case Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("Chave de gravação inválida!")
            End Select
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.AddMensagem("Problema na Execução!")
            Return resultado
        End Try
    End Function

End Class
