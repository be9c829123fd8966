Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes

Partial Public Class GerControleFisicoOrcamento

#Region "Comentarios"
    '     ID.Documentação: ANL-CG00-PED-0025 Gerar Pedido de Compra
    '---------------------- 
    '     ID.Documentação: ANL-CG00-PMC-0002 : Parcelas do Contrato - Insumos que compõem a parcela 
    '**********************************************************************************************************************
    ' "Estrutura dos Programas de Controle de Custos de Obras" -> "Lista de Controle Físico/Financeiro do Orçamento" 
    '**********************************************************************************************************************
    '  A unidade de controle físico do orçamento (qtde orçada, saldos, qtdes realizadas, programadas, 
    '  contratadas, etc) sempre será feita pela unidade do insumo. Se o insumo cadastrado no item iten_iac, 
    '  for insumo não controlado, significa, que não possui unidade. Então neste caso, iremos utilizar o insumo do 
    '  item orçado para recuperar a unidade e controlar as qtdes realizadas, programadas, contratada, etc. 
    '  Ou seja, as quantidades serão armazenadas na tabela itensControleFisicoOrcamento 
    '  de acordo com os itens controlados (insumos por unidade), a partir da tabela itens_iac, porém a 
    '  chave primária da tabela itensControleFisicoOrcamento é o número da linha orçamentária e o código do insumo 
    '  controlado no item_iac. Como podemos ter no orçamento vários itens com insumos não controlados, porém isso 
    '  acarretará em várias linhas na itensControleFisicoOrcamento com o mesmo insumo por unidade, iremos realizar 
    '  uma regra a qual não permitirá inserir o que já está inserido a partir da tela Lista de Controle Físico/Financeiro. 
    '  Ou seja, exemplo 'item Insumo Íten b e c' são insumos não controlados do 'item A', porém todos esses itens 
    '  compõem a linha 49 do orçamento, então no momento do inserir, irá realizar a carga de todos os itens da 
    '  linha e quando houver vários itens não controlados com o mesmo insumo do item controlado, será validado o 
    '  insumo não controlado existente também no item_iac veio 02 vezes ou mais. Sendo que existindo o fato, este 
    '  item não controlado, será ignorado, ou seja, não será possível carregá-lo à lista enquanto já estiver inserido. 
    '  Esta regra entra devido que na tela, será inserida ou alterada quantidade a nível de linha orçamentária, 
    '  e por padrão a grid não permite agrupar itens quando são diferentes do seu item principal, então neste caso, 
    '  para ser trabalhado, esses itens não controlados não serão apresentados caso possuírem o mesmo insumo do 
    '  item principal. Isso não irá prejudicar o usuário, e caso ele queira terá acesso a todos itens não controlados 
    '  na tela contrato/pedido por insumo, onde mesmo de forma separada, terá acesso para realizar a geração física.
    ' Diagrama de Atividades:
    '     img: ".\img\img008.jpg"
    '     img: ".\img\img002.jpg"
    '     Diagrama de sequencia.
    '     img: ".\img\img004.jpg"
    '**********************************************************************************************************************
    '"Lista de Controle Físico/Financeiro do Orçamento" -> "Gerar Contrato Físico"
    '**********************************************************************************************************************
    '     ID.Documentação: ANL-CG00-PMC-0002 : Parcelas do Contrato - Insumos que compõem a parcela 
    '     Diagrama de Atividades:
    '     img: ".\img\img009.jpg"
    '     img: ".\img\Img003.jpg"
    '     Diagrama de sequencia.
    '     img: ".\img\Img005.jpg"
    '
#End Region


#Region "Geração de Pedido"

    ''' <summary>
    ''' Checks run in a fixed order: ABC link, target price, registered justification, then
    ''' extrapolation. The first failure returns at once, so later checks never run for that
    ''' call. oInsumoCompraControleFisico is refilled by AdicionarInsumoCompraControleFisico, so
    ''' the caller sees the rebuilt list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ValidarControleFisicoGerarPedido(listaInsumoCompra As List(Of InsumoCompraPedido), empresa As Short, obra As String,
                                                     ByRef oInsumoCompraControleFisico As InsumoCompraControleFisico) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim msgCustomizada As New System.Text.StringBuilder
        Dim validaPermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Try
            resultado.Sucesso = True

            'Gera Lista de insumos.
            AdicionarInsumoCompraControleFisico(listaInsumoCompra, empresa, obra, oInsumoCompraControleFisico)

            ' With an empty list, no check runs and the result stays successful. This also
            ' happens when no item of the order is linked to the curve.
            If oInsumoCompraControleFisico.CountListaInsumos > 0 Then

                'Não gera o pedido quando o Controle Físico não estiver vinculado à curva ABC
                resultado = oInsumoCompraControleFisico.VerificarControleFisicoSemVinculo(empresa, obra)
                If Not resultado.Sucesso Then
                    msgCustomizada.AppendLine("Não será possível gerar pedido de compra, pois não existe vínculo de controle físico com a curva ABC. Verique a lista de controle físico e realize o vínculo com a curva ABC para os seguintes insumos:")
                    msgCustomizada.AppendLine(resultado.Mensagem)
                    ' The detail is read into the header before the result is cleared.
                    ' Swapping these steps would drop the item list from the message.
                    resultado.LimparMensagem()
                    resultado.AddMensagem(msgCustomizada.ToString)
                    Return resultado
                End If

                'Valida preço meta dos insumos financeiros do pedido incluídos na LFF
                resultado = oInsumoCompraControleFisico.ValidarPrecoMetaInsumoTipoFinanceiro
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                'Verifica se o código da justificativa informada pelo pedido existe na tabela JustificativaPadrao
                resultado = Me.ValidarJustificativaCadastrada(oInsumoCompraControleFisico._listaInsumosCompra)
                If Not resultado.Sucesso Then
                    msgCustomizada.AppendLine("O Código da Justificativa informado, não está Cadastrado no Sistema.")
                    msgCustomizada.AppendLine(resultado.Mensagem)
                    resultado.LimparMensagem()
                    resultado.AddMensagem(msgCustomizada.ToString)
                    Return resultado
                End If

                'Verifica os insumos extrapolados e se o usuário possui permissão para informar a justificativa
                resultado = oInsumoCompraControleFisico.VerificarInsumoCompraExtrapolado(empresa, obra, oInsumoCompraControleFisico._listaInsumosCompra, True, validaPermissao, False)

                ' The permission check runs before resultado.Sucesso is looked at. When
                ' TemPermissao is False, the permission text replaces whatever the
                ' extrapolation check returned, and the result is forced to failure.
                ' validaPermissao is filled in by the VerificarInsumoCompraExtrapolado call
                ' just above.
                If validaPermissao.TemPermissao = False Then
                    resultado.LimparMensagem()
                    resultado.AddMensagem("Existem insumos com quantidade extrapolada em relação a curva ABC do orçamento. Para prosseguir e informar a justificativa é necessário ter permissão. Segue os detalhes da permissão atual:")
                    resultado.AddMensagem(validaPermissao.MensValidacao)
                    resultado.Sucesso = False
                    Return resultado
                End If

                If Not resultado.Sucesso Then
                    msgCustomizada.AppendLine("Não será possível gerar pedido de compra, pois a quantidade (físico) ou valor (financeiro) está extrapolado em relação a curva ABC do orçamento. Preencha o código da justificativa para geração do pedido ou ajuste o valor da curva ABC para os seguintes insumos: ")
                    msgCustomizada.AppendLine(resultado.Mensagem)
                    resultado.LimparMensagem()
                    resultado.AddMensagem(msgCustomizada.ToString)
                    Return resultado
                End If
            End If

            Return resultado

        Catch generatedExceptionName As Exception
            Throw generatedExceptionName
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub AdicionarInsumoCompraControleFisico(listaInsumosPedido As List(Of InsumoCompraPedido), empresa As Short, obra As String,
                                                   ByRef oInsumoCompraControleFisico As InsumoCompraControleFisico)

        Dim oItensControleFisicoOrcamento As New ItensControleFisicoOrcamento
        Dim qtdeFinanceiro As Double = 0.0
        Try
            ' Must run before the loop. Without it, a second call on the same object would
            ' append the same items again.
            oInsumoCompraControleFisico.limparListaConsumoInsumo() 'Sempre limpar para não duplicar registro
            For Each insumoDoPedido In listaInsumosPedido
                'capturar os itens vinculados com a curva ABC
                oItensControleFisicoOrcamento = obterItensControleFisicoVinculoCurvaAbcPedidos(empresa, obra, $"'{Replace(insumoDoPedido.codigoInsumo & "", "'", "''")}'", False)
                ' Items with no row linked to the ABC curve are skipped and never reach the
                ' list. They are therefore left out of every later check in
                ' ValidarControleFisicoGerarPedido.
                If oItensControleFisicoOrcamento.RowCount > 0 Then
                    'Verifica se é controle físico ou se é controle financeiro | Pode realizar a compra com mais de um item, pois está agrupado e já verificou se existe item de curva ABC de controle físico e financeiro no pedido
                    If {CByte(1)}.Contains(oItensControleFisicoOrcamento.GetColumn("TipoControle_icfo")) Then
                        qtdeFinanceiro = [Dbl](insumoDoPedido.quantidade * insumoDoPedido.preco)
                    Else
                        qtdeFinanceiro = [Dbl](insumoDoPedido.quantidade)
                    End If

                    'temValoresComValor: -1
                    oInsumoCompraControleFisico.adicionarListaInsumos(insumoDoPedido.codigoInsumo, insumoDoPedido.unidade, oItensControleFisicoOrcamento.GetColumn("CodigoInsumo_iabc") & "", qtdeFinanceiro,
                                           0, CInt(
                                           [Dbl](If(oItensControleFisicoOrcamento.GetColumn("NumIabc_icfo") & "" = "", "0",
                                           oItensControleFisicoOrcamento.GetColumn("NumIabc_icfo")))), insumoDoPedido.justificativa, 'Adicionando o código da justificativa
                                           empresa, obra, Nothing, oItensControleFisicoOrcamento.GetColumn("TipoControle_icfo"),
                                           insumoDoPedido.codJustificativa, -1) 'Verificar disponibilidade do insumo de controle físico/financeiro pelo Pedido
                End If

            Next

        Catch generatedExceptionName As Exception
            Throw generatedExceptionName
        End Try
    End Sub

    'Exibir dados abaixo no assistente de pedido:
    Public Function ConsultarJustificativaPadraoPorCodigo(codigo As Integer) As Repositorio.JustificativasPadrao

        Dim oJustificativa As Repositorio.JustificativasPadrao

        oJustificativa = New Repositorio.JustificativasPadrao

        Try

            'Filtra apenas as justificativas cadastradas.
            oJustificativa.loadDefaultView($" SELECT * FROM JustificativasPadrao WHERE Num_jp = {codigo} ")

            Return oJustificativa

        Catch generatedExceptionName As Exception
            Throw generatedExceptionName
        End Try

    End Function
    ''' <summary>
    ''' Only builds and returns SQL; nothing is executed here. Only servico and categoria
    ''' produce text; any other filter returns an empty string.
    ''' </summary>
    Public Function ConsultaServOuCategDoOrcamentoParaAssistPedido(empresa As String, obra As String, numOrcamento As Integer,
                                                                   tipofiltro As enmFiltroAssistPedido) As String
        Try

            Dim sql As New System.Text.StringBuilder
            With sql

                If tipofiltro = enmFiltroAssistPedido.servico Then
                    .AppendLine("SELECT " &
                                " PlanOrc.Serv_pla As Servico, " &
                                " PlanOrc.descr_pla As Desc_Servico " &
                                " FROM Planilha  PlanOrc")
                    ' Val turns a non-numeric empresa into 0. Such a query then matches only
                    ' company 0.
                    .AppendLine($" Where PlanOrc.empresa_pla = {Val(empresa)}") 'Filtro empresa
                    ' Single quotes in obra are doubled so the value stays inside its SQL
                    ' literal.
                    .AppendLine($"    And  PlanOrc.Obra_pla = '{Replace(obra, "'", "''")}'") 'Filtro Obra
                    .AppendLine($"    And  PlanOrc.NumOrca_pla = {numOrcamento}") 'Filtro orçamento
                    .AppendLine("     And  PlanOrc.Serv_pla <> '-1'") 'Filtro tipo serviço
                    .AppendLine("GROUP  BY  PlanOrc.serv_pla,  PlanOrc.descr_pla")
                End If


                If tipofiltro = enmFiltroAssistPedido.categoria Then
                    'Não existe obra e empresa na tabela CategoriasDeComposicao
                    .AppendLine("SELECT PlanOrc.CodCateg_Pla As Categoria , CatgComp.Desc_cger As Desc_Categoria   " &
                                "FROM Planilha As PlanOrc")
                    ' LEFT JOIN keeps categories that have no entry in CategoriasDeComposicao;
                    ' their description comes back as NULL.
                    .AppendLine("  LEFT JOIN CategoriasDeComposicao CatgComp ON (PlanOrc.CodCateg_Pla= CatgComp.Codigo_cger)") 'Left join
                    .AppendLine($"   Where PlanOrc.empresa_pla = {Val(empresa)}") 'Filtro empresa
                    .AppendLine($"     And PlanOrc.Obra_pla = '{Replace(obra, "'", "''")}'") 'Filtro Obra
                    .AppendLine($"     And PlanOrc.NumOrca_pla = {numOrcamento}") 'Filtro orçamento
                    .AppendLine("      And PlanOrc.Serv_pla <> '-1'") 'Filtro tipo serviço
                    ' Rows with no category are excluded, so every returned row carries a
                    ' category code.
                    .AppendLine("      And PlanOrc.CodCateg_Pla Is Not Null")
                    .AppendLine("GROUP  BY PlanOrc.CodCateg_Pla , CatgComp.Desc_cger")
                End If

            End With

            Return sql.ToString

        Catch generatedExceptionName As Exception
            Throw generatedExceptionName
        End Try
    End Function
    'Regra: 
    'Validar que, existindo justificativa, o usuário deve preencher apenas com o que está no cadastro de justificativas padrão;
    Public Function ValidarJustificativaCadastrada(itens As List(Of ControleFisicoMod.Classes.InsumoCompra)) As Comp.ResultadoExecucao

        Dim oJustificativaPadrao As New Repositorio.JustificativasPadrao
        Dim resultado As New Comp.ResultadoExecucao

        Try

            resultado.Sucesso = True

            For Each cIns In itens

                ' A code of zero or less is taken as no justification and is not looked up.
                If cIns.codJustificativa > 0 Then

                    If ConsultarJustificativaPadraoPorCodigo(cIns.codJustificativa).RowCount = 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem($"Código: {cIns.codJustificativa}")
                        ' Stops at the first unknown code, so the message names only one code
                        ' even if more are invalid.
                        Exit For
                    End If

                End If

            Next

            Return resultado

        Catch generatedExceptionName As Exception
            Throw generatedExceptionName
        End Try
    End Function


#If False Then
    ''' <summary>
    ''' Values are explicit, so reordering members does not change their stored numbers.
    ''' </summary>
    Public Enum enmFiltroAssistPedido
        categoria = 0
        servico = 1
        trimestre = 2
        orcamento = 3 'Exibe in natura apartir de uma obra da empresa fixa
    End Enum
#End If

#End Region

#Region "Validação e Listas de Controle Físico"
    Public Function ValidarInsumosListaFisicoFinanceiro(empresa As Short, obra As String, insumosDTO As List(Of DTOInsumosValidarLFF), Optional retornaSomenteInsumos As Boolean = False, Optional requisicao As Boolean = False, Optional pagamento As Boolean = False, Optional processo As Integer = 0) As Comp.ResultadoExecucao

        Dim codigosInsumosLista As List(Of String)
        Dim resultado As New Comp.ResultadoExecucao
        Dim _ItensControleFisicoOrcamento As New Repositorio.ItensControleFisicoOrcamento
        Dim _GerInsumosGeral As New Comp.GerInsumosGeral
        Dim _Obras As New Repositorio.Obras
        Dim tipoValidacao As enmTipoValidacaoLFF

        Try

            resultado.Sucesso = True

            ' An empty input list counts as valid and skips all database reads.
            If insumosDTO.Count = 0 Then Return resultado

            _ItensControleFisicoOrcamento.LoadFromSqlRepository(_GerInsumosGeral.MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra, ""), Nothing)
            codigosInsumosLista = _ItensControleFisicoOrcamento.GetToList(Of Repositorio.ItensControleFisicoOrcamentoInfo).Select(Function(x) x.CodIns_icfo).ToList
            ' Keeps only items missing from the list. A new list is assigned to the ByVal
            ' parameter, so the caller's list is not modified.
            insumosDTO = insumosDTO.Where(Function(x) Not codigosInsumosLista.Contains(x.CodigoInsumo)).ToList

            If insumosDTO.Count > 0 Then

                resultado.Sucesso = False

                ' In this mode the message is only the item lines, each indented by four
                ' spaces and joined with CRLF, with no title or obra header.
                If retornaSomenteInsumos = True Then
                    resultado.Mensagem = $"    {String.Join($"{vbCrLf}    ", insumosDTO.Select(Function(x) $"{x.CodigoInsumo} - {x.DescricaoInsumo}").ToList)}"
                Else
                    'busca o tipo para montagem da mensagem
                    Select Case True
                        Case requisicao
                            tipoValidacao = enmTipoValidacaoLFF.requisicao
                        Case pagamento
                            tipoValidacao = enmTipoValidacaoLFF.pagamento
                        Case processo > 0
                            tipoValidacao = enmTipoValidacaoLFF.integracao
                        Case Else
                            tipoValidacao = enmTipoValidacaoLFF.pedido
                    End Select

                    'Obras
                    _Obras.LoadByPrimaryKey(obra, empresa)

                    resultado.Mensagem = TituloMensagemValidacaoLFF(False, tipoValidacao)
                    resultado.Mensagem = " "
                    resultado.Mensagem = $"Empresa: {empresa}"
                    resultado.Mensagem = $"Obra: {obra} - {_Obras.Descr_obr}"
                    ' The process line is included only for a positive process number, the
                    ' same condition that selects integracao above.
                    If processo > 0 Then
                        resultado.Mensagem = $"Processo: {processo}"
                    End If
                    resultado.Mensagem = " "
                    resultado.Mensagem = "Insumo(s):"
                    resultado.Mensagem = $"    {String.Join($"{vbCrLf}    ", insumosDTO.Select(Function(x) $"{x.CodigoInsumo} - {x.DescricaoInsumo}").ToList)}"

                End If
            End If

            Return resultado
        Catch generatedExceptionName As Exception
            Throw
        End Try

    End Function

    Public Function VerificarSeInsumoEstaNaListaFisicoFinanceiro(empresa As Short, obra As String, insumo As String) As Boolean

        Dim _ItensControleFisicoOrcamento As New Repositorio.ItensControleFisicoOrcamento
        Dim _GerInsumosGeral As New Comp.GerInsumosGeral
        Try

            _ItensControleFisicoOrcamento.LoadFromSqlRepository(_GerInsumosGeral.MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra, insumo), Nothing)
            ' True as soon as at least one row for the item exists in the obra's list.
            Return _ItensControleFisicoOrcamento.RowCount > 0

        Catch generatedExceptionName As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the obra controls purchases by the list, has physical control,
    ''' and the item is not in the list. Every other path allows it.
    ''' </summary>
    Public Function VerificarSeInsumoPodeSerUsadoAssistPag(empresa As Short, obra As String, insumo As String, faturamentoDireto As Boolean) As Boolean

        Dim _ObraOrcamento As New ObraOrcamento
        Dim _ObraOrcamentoInfo As ObraOrcamentoInfo
        Dim _ItensControleFisicoOrcamento As New Repositorio.ItensControleFisicoOrcamento
        Dim _GerInsumosGeral As New Comp.GerInsumosGeral

        Try
            'Se tiver sem controle de lista, não valida.
            _ObraOrcamento.LoadByPrimaryKey(empresa, obra)
            ' An obra without an ObraOrcamento row is not checked.
            If _ObraOrcamento.RowCount = 0 Then
                Return True
            End If

            _ObraOrcamentoInfo = _ObraOrcamento.GetToItem(Of ObraOrcamentoInfo)()
            ' Allowed when the list does not control purchases, or when the purchase is direct
            ' billing and the obra does not consume list balance for direct billing.
            If _ObraOrcamentoInfo.ControlarComprasLFF_obrOrc = False Or (faturamentoDireto = True _
                AndAlso _ObraOrcamentoInfo.ConsumirSaldoListaFatDireto_obrOrc = False) Then
                'Não controla via Lista, portanto compra
                Return True
            End If

            ' Runs only after the obra settings above have required list control.
            If PossuiControleFisico(empresa, obra) = False Then
                'Se não possui controle fisico não valida
                Return True
            End If

            'Tendo lista. Obra com compras controladas por lista e obra com controle físico
            _ItensControleFisicoOrcamento.LoadFromSqlRepository(_GerInsumosGeral.MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra, insumo), Nothing)
            If _ItensControleFisicoOrcamento.RowCount = 0 Then
                Return False
            End If
            Return True

        Catch generatedExceptionName As Exception
            Throw
        End Try
    End Function
#If False Then
    ''' <summary>
    ''' No explicit values, so pedido is 0 through integracao as 4, following declaration order.
    ''' </summary>
    Enum enmTipoValidacaoLFF
        pedido
        requisicao
        pagamento
        contrato
        integracao
    End Enum
#End If

    ''' <summary>
    ''' msgInformativa True gives a notice that a log will be recorded. False gives a blocking
    ''' text, with the "not allowed" line placed before the base text.
    ''' </summary>
    Public Function TituloMensagemValidacaoLFF(msgInformativa As Boolean, tipoValidacao As enmTipoValidacaoLFF) As String

        'compra = pedido ou requisição de compra
        Dim lMsg As String = ""

        Dim ls As New System.Text.StringBuilder
        Dim lsMsg As New System.Text.StringBuilder
        Try

            'BASE
            lsMsg.AppendLine("A obra está com a seguinte configuração habilitada: Controlar todas as compras pela lista de controle físico/financeiro.")
            lsMsg.AppendLine("Localizada em: Cadastro da obra --> Folder Suprimentos --> Dados Gerais.")
            lsMsg.AppendLine(" ")

            If msgInformativa = True Then

                'Processo de integração
                Select Case tipoValidacao
                    ' Only integracao changes the wording in the notice; every other type is
                    ' worded as a purchase.
                    Case enmTipoValidacaoLFF.integracao
                        lMsg = "integração de processo de pagamento"
                    Case Else
                        lMsg = "compra"
                End Select

                lsMsg.AppendLine($"Os itens listados abaixo não estão incluídos na LFF - Lista de Controle Físico/Financeiro, neste caso ao finalizar a {lMsg}, o sistema irá registrar o log da {lMsg} na lista de eventos.")

                Return lsMsg.ToString
            Else

                'Impeditiva
                Select Case tipoValidacao
                    Case enmTipoValidacaoLFF.pedido
                        lMsg = "o pedido."
                    Case enmTipoValidacaoLFF.requisicao
                        lMsg = "a requisição de compra."
                    Case enmTipoValidacaoLFF.pagamento
                        lMsg = "o processo de pagamento."
                    Case enmTipoValidacaoLFF.integracao
                        lMsg = "a integração de processo de pagamento."
                    Case enmTipoValidacaoLFF.contrato
                        lMsg = "a inserção do item."
                End Select

                lsMsg.AppendLine($"Os itens listados abaixo não estão incluídos na LFF - Lista de Controle Físico/Financeiro. Por favor, adicione-os à lista para continuar com {lMsg}")

                ls.AppendLine($"Não será permitido realizar {lMsg}")
                ls.Append(lsMsg.ToString)

                Return ls.ToString
            End If

        Catch generatedExceptionName As Exception
            Throw
        End Try
    End Function

#End Region
End Class
