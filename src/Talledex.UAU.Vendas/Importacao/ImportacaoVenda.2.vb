' Loads one sale's child rows from the import staging tables and turns each row into a `Venda`
' child object: insurance, commission, guarantees, clients, index plans and items. Each private
' `ConsultaTabelaTemporaria*` query filters its table, named through `TabelaImportacao` and a
' sheet constant, by company, project and sale number. It then opens a forward-only, read-only
' recordset on `UAUADODBUtil.Cnuau`. The matching public `Preencher*` method walks that recordset.
' It fills each writable property through `PreencherPropriedadeComValorCampoTabelaTemp`, using the
' column map from `DicionarioDePlanilhasDeImportacaoDeVendas`, then normalizes some text fields.
' It closes the recordset in `Finally`, so a caller must hand it a freshly opened recordset and
' not read it afterwards.
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.Validacoes

Namespace Importacao
Partial Public Class ImportacaoVenda

    ''' <summary>
    ''' Each sheet name is the same key passed to `TabelaImportacao` to get the staging table and to
    ''' `DicionarioDePlanilhasDeImportacaoDeVendas` to get that sheet's column map, so both lookups
    ''' must know the name.
    ''' </summary>
    Private Const PLAN_CONTASRECEBER As String = "ContasReceber"
    Private Const PLAN_ITENSVENDA As String = "ItensVenda"
    Private Const PLAN_PLANOINDEXADOR As String = "PlanoIndexador"
    Private Const PLAN_VENDACLIENTES As String = "VendaClientes"
    Private Const PLAN_CONTROLECOMISSAO As String = "ControleComissao"
    Private Const PLAN_VENDASSEGURO As String = "VendasSeguro"
    Private Const PLAN_VENDASFIANCAS As String = "VendasFiancas"

#Region "SEGURO"

    ''' <summary>
    ''' Single quotes in `obra` are doubled so the value stays inside its SQL literal, while
    ''' `empresa` and `NumeroVenda` are integers and are concatenated as is. Rows come sorted by
    ''' `Tipo_Vseg`, and that order carries into the list built by `PreencherSegurosDasVendas`.
    ''' </summary>
    Private Function ConsultaTabelaTemporariaSeguro(empresa As Integer, obra As String, NumeroVenda As Integer) As Recordset
        Dim TabelaTempSeguro As Recordset
        TabelaTempSeguro = New Recordset
        Dim sqlComplemento As String = String.Empty

        Try

            sqlComplemento = " WHERE Empresa_Vseg = " & empresa & " AND Obra_Vseg = '" & Replace(obra, "'", "''") & "' AND NumVend_Vseg = " & NumeroVenda & " ORDER BY Tipo_Vseg"
            TabelaTempSeguro.Open("SELECT * FROM " & TabelaImportacao(PLAN_VENDASSEGURO) & sqlComplemento, UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return TabelaTempSeguro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one `Venda.Seguro` per row in recordset order; an empty recordset yields an empty
    ''' list and is still closed.
    ''' </summary>
    Public Function PreencherSegurosDasVendas(rsSeguros As Recordset) As List(Of Venda.Seguro)
        Dim listaDeSeguros = New List(Of Venda.Seguro)

        Try
            Do While Not rsSeguros.EOF

                Dim seguro = New Venda.Seguro

                ' Reflection visits every property of the object, and only those with a setter are
                ' handed to the shared filler along with this sheet's column map.
                For Each propriedade In seguro.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(seguro, propriedade, rsSeguros, PLAN_VENDASSEGURO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDASSEGURO))
                Next

                ' The filler writes raw cell text, so the user name and `Cap` are cleaned
                ' afterwards. `Cap` uses the letter-table rule, while the user name uses the
                ' default routine.
                If (seguro.UsuarioDeCadastro IsNot Nothing) AndAlso (Not String.IsNullOrWhiteSpace(seguro.UsuarioDeCadastro)) Then
                    seguro.UsuarioDeCadastro = MetodosGerais.TrocarCaracteresEspeciais(seguro.UsuarioDeCadastro)
                End If

                If (seguro.Cap IsNot Nothing) AndAlso (Not String.IsNullOrWhiteSpace(seguro.Cap)) Then
                    seguro.Cap = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(seguro.Cap, enmRegraParaCaracteresEspeciais.A_PARTIR_DA_TABELA_DA_LETRA_A_ATE_O_Z)
                End If

                listaDeSeguros.Add(seguro)
                rsSeguros.MoveNext()
            Loop
            Return listaDeSeguros
        Catch ex As Exception

            Throw

        Finally
            ' Runs on success and on error, so the recordset is never left open. Setting the
            ' parameter to `Nothing` only clears this method's copy of the reference; the caller's
            ' variable still points at the closed recordset.
            rsSeguros.Close()
            rsSeguros = Nothing
        End Try
    End Function

#End Region

#Region "COMISSAO"

    ''' <summary>
    ''' Same filter pattern as the other staging queries, ordered by `CodCargo_Ctrc` so commission
    ''' numbering follows role code.
    ''' </summary>
    Private Function ConsultaTabelaTemporariaComissoes(empresa As Integer, obra As String, NumeroVenda As Integer) As Recordset
        Dim TabelaTempComissoes As Recordset
        TabelaTempComissoes = New Recordset
        Dim sqlComplemento As String = String.Empty

        Try
            sqlComplemento = String.Format(" WHERE Empresa_Ctrc = {0} AND Obra_Ctrc = '{1}' AND NumVend_Ctrc = {2} ORDER BY CodCargo_Ctrc ", empresa, Replace(obra, "'", "''"), NumeroVenda)

            TabelaTempComissoes.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_CONTROLECOMISSAO), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return TabelaTempComissoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Numbers commissions in the order the query returned them, starting at 1.
    ''' </summary>
    Public Function PreencherComissoesDasVendas(rsComissoes As Recordset) As List(Of Venda.ControleDeComissaoDaVenda)
        Dim ListaDeComissoes = New List(Of Venda.ControleDeComissaoDaVenda)
        Dim objControleComiss As Venda.ControleDeComissaoDaVenda
        Dim NumeroComissao As Integer = 1
        Try

            Do While Not rsComissoes.EOF
                objControleComiss = New Venda.ControleDeComissaoDaVenda
                ' The sequence number is set before the mapped columns are copied. For example,
                ' three rows sorted by `CodCargo_Ctrc` become commissions 1, 2 and 3.
                objControleComiss.NumeroComissao = NumeroComissao
                For Each propriedade In objControleComiss.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(objControleComiss, propriedade, rsComissoes, PLAN_CONTROLECOMISSAO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_CONTROLECOMISSAO))
                Next
                NumeroComissao = NumeroComissao + 1
                ' Text cleanup for commission fields happens only after mapping, because the
                ' mapping overwrites properties with raw sheet values.
                TratarCamposTextoControlComiss(objControleComiss)
                ListaDeComissoes.Add(objControleComiss)
                rsComissoes.MoveNext()
            Loop
            Return ListaDeComissoes
        Catch ex As Exception
            Throw
        Finally
            rsComissoes.Close()
            rsComissoes = Nothing
        End Try
    End Function

#End Region

#Region "FIANCAS"

    Private Function ConsultaTabelaTemporariaFiancas(empresa As Integer, obra As String, NumeroVenda As Integer) As Recordset
        Dim TabelaTempFiancas As Recordset
        TabelaTempFiancas = New Recordset
        Dim sqlComplemento As String = String.Empty

        Try
            ' Sorted by `TipoFianca_vf`, which fixes the order in which
            ' `PreencherFiancasDasVendas` assigns its running `TipoFianca`.
            sqlComplemento = " WHERE Empresa_vf = " & empresa & " AND Obra_vf = '" & Replace(obra, "'", "''") & "' AND NumVen_vf = " & NumeroVenda & " ORDER BY TipoFianca_vf"

            TabelaTempFiancas.Open(String.Format("SELECT * FROM {0} {1} ", TabelaImportacao(PLAN_VENDASFIANCAS), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return TabelaTempFiancas

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreencherFiancasDasVendas(rsFiancas As Recordset) As List(Of Venda.FiancasDaVenda)
        Dim ListaDeFiancas = New List(Of Venda.FiancasDaVenda)
        Dim fiancasDaVenda As Venda.FiancasDaVenda
        ' `TipoFianca` is a row counter starting at 1, not read from the sheet. The first
        ' guarantee row gets 1, the second 2, and so on.
        Dim TipoFianca As Integer = 1

        Try
            Do While Not rsFiancas.EOF
                fiancasDaVenda = New Venda.FiancasDaVenda
                fiancasDaVenda.TipoFianca = TipoFianca
                For Each propriedade In fiancasDaVenda.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(fiancasDaVenda, propriedade, rsFiancas, PLAN_VENDASFIANCAS, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDASFIANCAS))
                Next

                ' Each of the three guarantee texts is cleaned only when its matching
                ' `DadosFianca*Specified` flag is set and the text is not blank. The rule keeps
                ' only letters A–Z and digits. `And` evaluates both sides, which is harmless
                ' because `IsNullOrWhiteSpace` accepts `Nothing`.
                If (fiancasDaVenda.DadosFianca1Specified And Not String.IsNullOrWhiteSpace(fiancasDaVenda.Txt1Fianca)) Then fiancasDaVenda.Txt1Fianca = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(fiancasDaVenda.Txt1Fianca, enmRegraParaCaracteresEspeciais.APENAS_DA_LETRA_A_ATE_O_Z_E_NUMEROS)

                If (fiancasDaVenda.DadosFianca2Specified And Not String.IsNullOrWhiteSpace(fiancasDaVenda.Txt2Fianca)) Then fiancasDaVenda.Txt2Fianca = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(fiancasDaVenda.Txt2Fianca, enmRegraParaCaracteresEspeciais.APENAS_DA_LETRA_A_ATE_O_Z_E_NUMEROS)

                If (fiancasDaVenda.DadosFianca3Specified And Not String.IsNullOrWhiteSpace(fiancasDaVenda.Txt3Fianca)) Then fiancasDaVenda.Txt3Fianca = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(fiancasDaVenda.Txt3Fianca, enmRegraParaCaracteresEspeciais.APENAS_DA_LETRA_A_ATE_O_Z_E_NUMEROS)

                TipoFianca = TipoFianca + 1
                ListaDeFiancas.Add(fiancasDaVenda)
                rsFiancas.MoveNext()
            Loop
            Return ListaDeFiancas
        Catch ex As Exception
            Throw
        Finally
            rsFiancas.Close()
            rsFiancas = Nothing
        End Try
    End Function

#End Region

#Region "CLIENTES"

    Private Function ConsultaTabelaTemporariaClientes(empresa As Integer, obra As String, NumeroVenda As Integer) As Recordset
        Dim TabelaTempClientes As Recordset
        TabelaTempClientes = New Recordset
        Dim sqlComplemento As String = String.Empty

        Try
            ' Unlike the other staging queries, this one upper-cases `obra` with `CustomToUpper`
            ' before escaping it, so it matches project codes stored in upper case in the clients
            ' sheet.
            sqlComplemento = String.Format(" WHERE Empresa_CVen = {0} AND Obra_CVen = '{1}' AND Num_CVen = {2} ORDER BY Tipo_CVen ", empresa, Replace(obra.CustomToUpper(), "'", "''"), NumeroVenda)

            TabelaTempClientes.Open(String.Format("SELECT * FROM {0} {1} ", TabelaImportacao(PLAN_VENDACLIENTES), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return TabelaTempClientes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' `codigoClientePrincipal` decides which client rows are flagged as the main buyer; all other
    ''' rows are marked as secondary.
    ''' </summary>
    Public Function PreencherClientesDasVendas(rsClientes As Recordset, codigoClientePrincipal As Integer) As List(Of Venda.ClienteDaVenda)
        Dim ListaDeClientes = New List(Of Venda.ClienteDaVenda)

        Try
            Do While Not rsClientes.EOF
                Dim clienteDaVenda = New Venda.ClienteDaVenda
                For Each propriedade In clienteDaVenda.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(clienteDaVenda, propriedade, rsClientes, PLAN_VENDACLIENTES, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDACLIENTES))
                Next

                ' `Principal` is always overwritten here, whatever the sheet held. With a
                ' principal of 1020, rows for clients 1020 and 1035 end with 1 and 0. If two rows
                ' share code 1020, both are flagged.
                clienteDaVenda.Principal = 0
                If clienteDaVenda.CodigoCliente.Equals(codigoClientePrincipal) Then clienteDaVenda.Principal = 1

                ' The CPF/CNPJ is normalized only when the sheet supplied it
                ' (`CpfCnpjDoClienteSpecified`) and it has content.
                If clienteDaVenda.CpfCnpjDoClienteSpecified And Not String.IsNullOrWhiteSpace(clienteDaVenda.CpfCnpjDoCliente) Then clienteDaVenda.CpfCnpjDoCliente = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(clienteDaVenda.CpfCnpjDoCliente, enmRegraParaCaracteresEspeciais.A_PARTIR_DA_TABELA_DA_LETRA_A_ATE_O_Z)

                ListaDeClientes.Add(clienteDaVenda)
                rsClientes.MoveNext()
            Loop
            Return ListaDeClientes
        Catch ex As Exception
            Throw
        Finally
            rsClientes.Close()
            rsClientes = Nothing
        End Try
    End Function

#End Region

#Region "PlanoIndexador"

    Private Function ConsultaTabelaTemporariaPlanoIndexador(empresa As Integer, obra As String, NumeroVenda As Integer) As Recordset
        Dim TabelaTempPlanoIndexador As Recordset
        TabelaTempPlanoIndexador = New Recordset
        Dim sqlComplemento As String = String.Empty

        Try

            ' Sorted by `Data_pidx`, so index plans come back in date order.
            sqlComplemento = " WHERE Empresa_pidx = " & empresa & " AND ObraVen_pidx = '" & Replace(obra, "'", "''") & "' AND NumVen_pidx = " & NumeroVenda & " ORDER BY Data_pidx"

            TabelaTempPlanoIndexador.Open("SELECT * FROM " & TabelaImportacao(PLAN_PLANOINDEXADOR) & sqlComplemento, UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return TabelaTempPlanoIndexador

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PreencherPlanosIndexadoresDeUmaVenda(rsPlanos As Recordset) As List(Of Venda.PlanoIndexadorDaVenda)
        Dim ListaDePlanosIndexador = New List(Of Venda.PlanoIndexadorDaVenda)

        Try
            Do While Not rsPlanos.EOF
                Dim planoIndexador = New Venda.PlanoIndexadorDaVenda
                For Each propriedade In planoIndexador.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(planoIndexador, propriedade, rsPlanos, PLAN_PLANOINDEXADOR, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_PLANOINDEXADOR))
                Next

                ' The adjustment index is upper-cased before cleanup so that codes in different
                ' letter cases end up identical.
                If planoIndexador.IndiceReajuste IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(planoIndexador.IndiceReajuste) Then
                    planoIndexador.IndiceReajuste = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(planoIndexador.IndiceReajuste.CustomToUpper(), enmRegraParaCaracteresEspeciais.A_PARTIR_DA_TABELA_DA_LETRA_A_ATE_O_Z)
                End If

                ListaDePlanosIndexador.Add(planoIndexador)
                rsPlanos.MoveNext()
            Loop
            Return ListaDePlanosIndexador
        Catch ex As Exception
            Throw
        Finally
            rsPlanos.Close()
            rsPlanos = Nothing
        End Try
    End Function

#End Region

#Region " ITENSVENDA "

    Private Function ConsultaTabelaTemporariaItensVenda(empresa As Integer, obra As String, numeroVenda As Integer) As Recordset
        Dim tabelaTempItensVenda As Recordset = New Recordset()
        Dim sqlComplemento As String = String.Empty

        Try

            sqlComplemento = " WHERE Empresa_Itv = " & empresa & " AND Obra_Itv = '" & Replace(obra, "'", "''") & "' AND NumVend_Itv = " & numeroVenda & " ORDER BY Produto_Itv"

            ' Sorted by `Produto_Itv`, so items are built in product-code order.
            tabelaTempItensVenda.Open(String.Format("SELECT * FROM {0} {1}", Me.TabelaImportacao(PLAN_ITENSVENDA), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return tabelaTempItensVenda

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Not filtered by sale. It returns every distinct company/project/product triple in the items
    ''' sheet, sorted by those three columns, for checks that span the whole sheet.
    ''' </summary>
    Private Function ConsultaTabelaTemporariaItensDaPlanilha() As Recordset
        Dim tabelaTempItensVenda As Recordset = New Recordset()
        Dim sqlComplemento As String = String.Empty

        Try
            sqlComplemento = " ORDER BY Empresa_itv, Obra_Itv, Produto_Itv"
            tabelaTempItensVenda.Open(String.Format("SELECT DISTINCT Empresa_itv, Obra_Itv, Produto_Itv FROM {0} {1} ", TabelaImportacao(PLAN_ITENSVENDA), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return tabelaTempItensVenda

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a key list from every distinct item triple through `MontarChaveListEmpObrNum`, then
    ''' passes that list to `PreencherListaDeVpsNegativas` and returns its result unchanged.
    ''' </summary>
    Private Function PreencherListaDeVpsNegativasExcel() As List(Of PlanVenInfo)

        Dim valida As ValidacoesDaVenda = New ValidacoesDaVenda()

        Dim rsItens As Recordset = ConsultaTabelaTemporariaItensDaPlanilha()

        Dim listaChaves As String = valida.MontarChaveListEmpObrNum(rsItens)

        Dim listaDeVps = valida.PreencherListaDeVpsNegativas(listaChaves)

        Return listaDeVps

    End Function

    ''' <summary>
    ''' `gerProds` is created once per call and reused for every row's planning lookup. `empresa`
    ''' must fit in a `Short`, or `CShort` throws an `OverflowException`.
    ''' </summary>
    Public Function PreencherItensDeUmaVenda(rsItens As Recordset, empresa As Integer, obra As String) As List(Of Venda.ItemDaVenda)
        Dim ListaDeItens = New List(Of Venda.ItemDaVenda)
        Dim objItem As Venda.ItemDaVenda
        Dim gerProds As GerProdutoServico = New GerProdutoServico()

        Try
            Do While Not rsItens.EOF
                objItem = New Venda.ItemDaVenda

                For Each propriedade In objItem.GetType().GetProperties()
                    If propriedade.CanWrite Then PreencherPropriedadeComValorCampoTabelaTemp(objItem, propriedade, rsItens, PLAN_ITENSVENDA, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_ITENSVENDA))
                Next

                ' Looks up the planning records for the item's product. When at least one exists,
                ' the item takes `Contrato_ppl` and `Item_ppl` from `GetInfoData`; otherwise it
                ' keeps whatever the sheet gave it.
                Dim planProds As PlanProd = gerProds.ConsultarPlanejamentosDoProduto(CShort(empresa), obra, objItem.CodigoProduto)
                If planProds.RowCount > 0 Then
                    Dim contrato = planProds.GetInfoData.Contrato_ppl
                    Dim item = planProds.GetInfoData.Item_ppl
                    objItem.Contrato = contrato
                    objItem.NumeroItem = item
                End If

                ' The item percentage is reset to 0 for every row, replacing any mapped value.
                objItem.PercentualDoItem = 0
                ' Unit status is read only for items with a customization code. `Using` disposes
                ' each `GerPersonalizacoes` before the next row.
                If objItem.CodigoPersonalizacao > 0 Then
                    Using gerPersonalizacoes = New GerPersonalizacoes()
                        ' `Int` rounds down before `CShort` converts, so a status of 2.7 becomes
                        ' 2. Without it, `CShort` alone would round it to 3.
                        objItem.VendidoUnidOrg = CShort(Int(gerPersonalizacoes.ConsultarStatusUnidade(CShort(empresa), objItem.CodigoProduto, objItem.CodigoPersonalizacao)))
                    End Using
                End If

                ListaDeItens.Add(objItem)
                rsItens.MoveNext()
            Loop

            Return ListaDeItens
        Catch ex As Exception
            Throw
        Finally
            rsItens.Close()
            rsItens = Nothing
        End Try
    End Function

#End Region

#Region " CONTASRECEBER "

    ''' <summary>
    ''' `empresa` is a `Short` here, unlike the other queries. Rows are ordered by `NumParc_Prc`, so
    ''' installments come back in ascending installment number.
    ''' </summary>
    Private Function ConsultaTabelaTemporariaContasReceber(empresa As Short, obra As String, numeroVenda As Integer) As Recordset
        Dim tabelaTempContasReceber As Recordset = New Recordset()
        Dim sqlComplemento As String = String.Empty

        Try

            sqlComplemento = String.Format(" WHERE Empresa_Prc = {0} AND Obra_Prc = '{1}' AND NumVend_Prc = {2} ORDER BY NumParc_Prc ", empresa, Replace(obra, "'", "''"), numeroVenda)

            tabelaTempContasReceber.Open(String.Format("SELECT * FROM {0} {1}", Me.TabelaImportacao(PLAN_CONTASRECEBER), sqlComplemento), UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenForwardOnly, UAUADODB.LockTypeEnum.adLockReadOnly)

            Return tabelaTempContasReceber

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
