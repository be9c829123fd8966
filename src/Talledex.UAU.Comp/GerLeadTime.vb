' Manages lead time records (a number of days per nation, UF and lead time type) and derives
' delivery or approval dates from them. ConsultarPelaChave backs the duplicate check in Inserir,
' while Inserir, Alterar and Excluir each record a public comment through GravarComentario under a
' key built by MontaChaveComentario, so all changes to one nation/UF/type share one comment
' history. The approval path runs from VerificarPedidoEmergencialLeadTimeAprovacao to
' RetornarDataLeadTimeAprovacao to ConsultarDiasLeadTimeUFPorObra to ConsultarLeadTimePorUFTipo,
' falling back from the works' location to the company's location and then to a general setting.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.BusinessEntity
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Enumeradores
<ComClass()>
Public Class GerLeadTime
    ''' <summary>
    ''' Prefix of every comment key, so lead time comments are kept apart from other comments stored
    ''' in the same table.
    ''' </summary>
    Private Const _CHAVE_COMENTARIO As String = "LEADTIME"

    Public Const DESCRICAO_PEDIDO_DE_COMPRA_DE_MATERIAL As String = "Pedido de compra de material"
    Public Const DESCRICAO_PEDIDO_DE_COMPRA_DE_SERVICO As String = "Pedido de compra de serviço"
    Public Const DESCRICAO_PEDIDO_DE_COMPRA_DE_MATERIAL_APROVACAO As String = "Aprovação de pedido de compra de material"
    Public Const DESCRICAO_PEDIDO_DE_COMPRA_DE_SERVICO_APROVACAO As String = "Aprovação de edido de compra de serviço"

    Public Function CHAVE_COMENTARIO() As String
        Return _CHAVE_COMENTARIO
    End Function

    ''' <summary>
    ''' Builds the shared comment key from the prefix, the nation, the UF and the numeric value of
    ''' the type; for example nation "BRA", UF "SP" and a type whose value is 3 give "LEADTIME
    ''' BRA-SP-3".
    ''' </summary>
    Public Function MontaChaveComentario(nacao As String, uf As String, tipo As Enumeradores.TipoLeadTime) As String
        Try
            Return String.Format("{0} {1}-{2}-{3}", CHAVE_COMENTARIO(), nacao, uf, CInt(tipo))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontaMensagemComentario(qtdeDiasAnterior As Integer, qtdeDiasNovo As Integer) As String
        Try
            Return String.Format("Quantidade de dias anterior: {0} dias.{1}Quantidade de dias atual: {2} dias.", qtdeDiasAnterior, vbNewLine, qtdeDiasNovo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps each of the four known types to its description and returns an empty string for any
    ''' other value, so callers still get a string for an unmapped type.
    ''' </summary>
    Public Function ObtenhaDescricaoTipoLeadTime(tipo As Enumeradores.TipoLeadTime) As String
        Try
            Select Case tipo
                Case Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterial
                    Return DESCRICAO_PEDIDO_DE_COMPRA_DE_MATERIAL
                Case Enumeradores.TipoLeadTime.PedidoDeCompraDeServico
                    Return DESCRICAO_PEDIDO_DE_COMPRA_DE_SERVICO
                Case Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao
                    Return DESCRICAO_PEDIDO_DE_COMPRA_DE_MATERIAL_APROVACAO
                Case Enumeradores.TipoLeadTime.PedidoDeCompraDeServicoAprovacao
                    Return DESCRICAO_PEDIDO_DE_COMPRA_DE_SERVICO_APROVACAO
                Case Else
                    Return String.Empty
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up a record by nation, UF and type combined with AND and returns its data, or Nothing
    ''' when no row matches.
    ''' </summary>
    Public Function ConsultarPelaChave(nacao As String, uf As String, tipo As Enumeradores.TipoLeadTime) As LeadTimeUFInfo
        Try
            Using repositorio As New LeadTimeUF
                With repositorio
                    .Where.CodNacaoUF_leaduf.Value = nacao
                    .Where.DescUF_leaduf.Value = uf
                    .Where.Tipo_leaduf.Value = tipo

                    .Query.Load("AND")
                    If .RowCount > 0 Then
                        Return .GetInfoData()
                    End If

                    Return Nothing
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Refuses a second record for the same nation/UF/type by returning Sucesso = False with a
    ''' message instead of throwing; a new record is stamped with the user and the current time.
    ''' </summary>
    Public Function Inserir(nacao As String, uf As String, tipo As Enumeradores.TipoLeadTime, dias As Integer, usuario As String) As ResultadoExecucao
        Dim leadTime As LeadTimeUFInfo = New LeadTimeUFInfo
        Dim resultado As New ResultadoExecucao
        Try
            If Not ConsultarPelaChave(nacao, uf, tipo) Is Nothing Then
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("Já existe um lead time do tipo '{0} - {1}' cadastrado para a Nação/UF: '{2}/{3}'.", CInt(tipo), ObtenhaDescricaoTipoLeadTime(tipo), nacao, uf)
                Return resultado
            End If
            ' The record is inserted only after the duplicate check has passed.
            leadTime = New LeadTimeUFInfo(Nothing, nacao, uf, tipo, dias, usuario, DateTime.Now, Nothing)
            Using repositorio As New LeadTimeUF
                repositorio.Insert(leadTime)
            End Using

            ' The key reuses the values from the new record, so it matches the key that earlier
            ' records for the same nation/UF/type wrote their comments under.
            Dim chave, comentario As String
            chave = MontaChaveComentario(leadTime.CodNacaoUF_leaduf, leadTime.DescUF_leaduf, leadTime.Tipo_leaduf)
            Using gerComentario As New Comentario
                gerComentario.Where.NumDoc_Com.Value = chave
                gerComentario.Query.Load("AND")

                ' Existing comments under this key mean a record for this nation/UF/type was
                ' recorded before, so the insert is logged as a reinsertion; a first-time insert
                ' writes no comment.
                If gerComentario.RowCount > 0 Then
                    chave = MontaChaveComentario(leadTime.CodNacaoUF_leaduf, leadTime.DescUF_leaduf, leadTime.Tipo_leaduf)
                    comentario = "Registro reinserido!"
                    GravarComentario(chave, comentario, usuario)
                End If
            End Using

            resultado.Sucesso = True
            resultado.Mensagem = "Dados inseridos com sucesso!"


            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates only the day count and the change stamp of a record found by primary key; a missing
    ''' record gives Sucesso = False rather than an exception.
    ''' </summary>
    Public Function Alterar(numero As Integer, dias As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim leadTime As LeadTimeUFInfo
        Dim qtdeDias As Integer
        Try
            Using repositorio As New LeadTimeUF()
                repositorio.LoadByPrimaryKey(numero)

                If repositorio.RowCount <= 0 Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "O lead time informado não existe no banco de dados para ser alterado."
                    Return resultado
                End If

                leadTime = repositorio.GetInfoData()
                ' The old day count is captured before it is overwritten so the comment can show
                ' both the previous and the new value.
                qtdeDias = leadTime.QtdeDias_leaduf
                leadTime.QtdeDias_leaduf = dias
                leadTime.UsuarioAlt_leaduf = usuario
                leadTime.DataAlt_leaduf = DateTime.Now

                repositorio.Alter(leadTime)
            End Using

            Dim chave, comentario As String
            chave = MontaChaveComentario(leadTime.CodNacaoUF_leaduf, leadTime.DescUF_leaduf, leadTime.Tipo_leaduf)
            ' For example, changing 10 days to 15 logs "Alteração:", then "Quantidade de dias
            ' anterior: 10 dias." and "Quantidade de dias atual: 15 dias." on separate lines.
            comentario = String.Format("Alteração:{0}Quantidade de dias anterior: {1} dias.{2}Quantidade de dias atual: {3} dias.", vbNewLine, qtdeDias, vbNewLine, dias)
            GravarComentario(chave, comentario, usuario)

            resultado.Sucesso = True
            resultado.Mensagem = "Dados alterados com sucesso!"
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a record by primary key and logs the deletion under its comment key; a missing
    ''' record gives Sucesso = False.
    ''' </summary>
    Public Function Excluir(numero As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Using repositorio As New LeadTimeUF()
                repositorio.LoadByPrimaryKey(numero)

                If repositorio.RowCount <= 0 Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "O lead time informado não existe no banco de dados para ser excluido."
                    Return resultado
                End If

                Dim chave, comentario As String
                ' The key is built and the comment written while the row is still loaded, before
                ' Delete removes it.
                chave = MontaChaveComentario(repositorio.GetInfoData.CodNacaoUF_leaduf, repositorio.GetInfoData.DescUF_leaduf, repositorio.GetInfoData.Tipo_leaduf)
                comentario = "Registro excluido!"
                GravarComentario(chave, comentario, usuario)
                repositorio.Delete(numero)
            End Using

            resultado.Sucesso = True
            resultado.Mensagem = "Lead time excluído com sucesso!"
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every record with the nation description and the UF name; because both joins are
    ''' inner joins, records with no matching nation or UF row are left out of the result.
    ''' </summary>
    Public Function ListarLeadTimes() As UAUADODB.Recordset
        Try
            Using repositorio As New LeadTimeUF
                With repositorio
                    .Query.AddResultColumn("Num_leaduf")
                    .Query.AddResultColumn("CodNacaoUF_leaduf")
                    .Query.AddResultColumn("DescUF_leaduf")
                    .Query.AddResultColumn("Tipo_leaduf")
                    .Query.AddResultColumn("QtdeDias_leaduf")
                    .Query.AddResultColumn("UsuarioAlt_leaduf")
                    .Query.AddResultColumn("DataAlt_leaduf")
                    .Query.AddResultColumn("Anexo_leaduf")

                    .Query.AddResultColumn("Descr_Nacao")
                    .Query.AddResultColumn("Nome_uf")
                    .Joins.Add("Nacao", enumJoinType.InnerJoin)
                    .Joins("Nacao").CodNacaoUF_leaduf.JoinColumn = "Codigo_Nacao"
                    .Joins.Add("CadastroUF", enumJoinType.InnerJoin)
                    ' The UF table is matched on both the UF description and the nation code,
                    ' since the UF description alone is not used as the match.
                    .Joins("CadastroUF").DescUF_leaduf.JoinColumn = "Desc_uf"
                    .Joins("CadastroUF").CodNacaoUF_leaduf.JoinColumn = "CodNacao_uf"

                    .Query.Load("AND")
                    Return .DefaultView
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes a public comment stamped with the current time under the given key, then updates the
    ''' comment links for that key.
    ''' </summary>
    Public Sub GravarComentario(chave As String, mensagem As String, usuario As String)
        Try
            Using anexo As New GerAnexo
                anexo.InserirComentario(GerAnexo.TipoComentario.Publica, chave, mensagem, DateTime.Now, usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "0", True)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the lead time days for a works, or 0 when no record matches.
    ''' </summary>
    Public Function ConsultarDiasLeadTimeUFPorObra(empresa As Short, obra As String, tipo As Enumeradores.TipoLeadTime) As Double
        Try
            Dim gerLeadTimeUF As New LeadTimeUF
            Dim localidade As New GerLocalidade
            Dim infoUFNacao As New CadastroUFInfo
            Dim quantidadeDias As Double = 0

            infoUFNacao = localidade.RetornarUFNacaoPorObra(empresa, obra)
            ' When the works gives no UF or no nation, the company's UF and nation are used
            ' instead.
            If String.IsNullOrEmpty(infoUFNacao.Desc_uf) OrElse String.IsNullOrEmpty(infoUFNacao.CodNacao_uf) Then
                infoUFNacao = localidade.RetornarUFNacaoPorEmpresa(empresa)
            End If

            gerLeadTimeUF = ConsultarLeadTimePorUFTipo(infoUFNacao.Desc_uf, infoUFNacao.CodNacao_uf, tipo)
            If gerLeadTimeUF.RowCount > 0 Then
                quantidadeDias = gerLeadTimeUF.QtdeDias_leaduf
            End If

            Return quantidadeDias

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarLeadTimePorUFTipo(uf As String, nacao As String, tipo As Enumeradores.TipoLeadTime) As LeadTimeUF
        Try
            Using repositorio As New LeadTimeUF
                With repositorio
                    .Where.DescUF_leaduf.Value = uf
                    .Where.CodNacaoUF_leaduf.Value = nacao
                    .Where.Tipo_leaduf.Value = tipo
                    .Query.Load("AND")
                End With

                Return repositorio
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns today plus the lead time days for the works; only the material approval type reads
    ''' the material approval setting, and every other type reads the service approval setting.
    ''' </summary>
    Public Function RetornarDataLeadTimeAprovacao(empresa As Short, obra As String, tipoLeadTime As Enumeradores.TipoLeadTime) As Date
        Try
            Dim gerConfiguraoesUAU As New GerConfiguracoesUAU
            ' A Long set to Nothing holds 0, so the check below treats both "no record" and a
            ' stored 0 as missing.
            Dim diasLeadTime As Long = Nothing
            Dim gerenciadorLeadTime As New GerLeadTime
            Dim datatempo As String

            diasLeadTime = gerenciadorLeadTime.ConsultarDiasLeadTimeUFPorObra(empresa, obra, tipoLeadTime)
            If tipoLeadTime = Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao Then
                datatempo = "WDiasEntregaAprovacaoPedido"
            Else
                datatempo = "WDiasInicioServicoAprovacao"
            End If
            If diasLeadTime = Nothing Then
                'aqui se o tipo de leadtime vier zerado então eu pego a configuração geral
                diasLeadTime = gerConfiguraoesUAU.ConsultarConfigGerais("ConfGeral", datatempo, "-1")
                If diasLeadTime = -1 Then
                    'se for -1 é porque não tem configuração dessa chave na configuração geral então eu zero para não dar erro
                    diasLeadTime = 0
                End If
            End If

            ' For example, 5 days returns today plus 5 days; with no record and no setting the
            ' result is today itself.
            Return DateAdd(DateInterval.Day, diasLeadTime, Date.Today)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the order type to use, based on the lead time approval date for material orders.
    ''' </summary>
    Public Function VerificarPedidoEmergencialLeadTimeAprovacao(empresa As String, obra As String, data As Date, pedidoEmergencial As Boolean, tipoPedido As Byte) As Integer
        Dim resultadoExec As New ResultadoExecucao
        Dim gerenciadorLeadTime As New GerLeadTime
        Dim configEmpresa As New ConfigEmpresas
        Dim dataDeEntregaAprovacao As Date
        Dim tipoPedidoRetorno As Integer
        Dim itensPedidos As New GerItensPedidos

        Dim gerConfiguracoes As New GerConfiguracoesUAU

        Try
            resultadoExec.Sucesso = True


            tipoPedidoRetorno = tipoPedido
            Dim validaAprovacao As ConfigEmpresas = gerConfiguracoes.ConsultarConfigEmpresaPorChave(empresa, 0, "wstrconfirmacot", 0)
            ' Values are compared as strings here; the lead time check runs only when the setting
            ' compares greater than "0", otherwise the given order type is returned unchanged.
            If validaAprovacao.Valor_cfg > "0" Then
                dataDeEntregaAprovacao = gerenciadorLeadTime.RetornarDataLeadTimeAprovacao(empresa, obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao)
                ' A date equal to today means no lead time was found anywhere, and the method
                ' returns -1 at once.
                If dataDeEntregaAprovacao = Date.Today Then
                    Return -1
                End If
                ' The last argument is True only when the incoming order type is 1.
                tipoPedidoRetorno = itensPedidos.RetornarTipoPedidoLeadTimeAprovacao(data, dataDeEntregaAprovacao, tipoPedidoRetorno, tipoPedidoRetorno = 1)

            End If

            resultadoExec.Sucesso = True
            ' When the helper returns -1, the original order type is returned instead.
            Return IIf(tipoPedidoRetorno = -1, tipoPedido, tipoPedidoRetorno)


        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
