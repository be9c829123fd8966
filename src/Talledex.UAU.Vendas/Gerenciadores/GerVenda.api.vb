Imports System.Collections.Specialized
Imports System.Text

Namespace Gerenciadores

    ''' <summary>
    ''' An item of a sale (ItensVenda) with the description of its product (PrdSrv) and the
    ''' identifier of its unit (UnidadePer).
    ''' </summary>
    Public Class ItensComDescricao
        Inherits Talledex.UAU.Repositorio.ItensVendaInfo

        Public Property Descricao_psc As String
        Public Property Identificador_unid As String
    End Class

    ''' <summary>
    ''' An open slip of an instalment (RecebAuto) with the data of the slip (Boleto); EhBoletoHibrido
    ''' when the slip also carries a Pix (BoletoHibrido).
    ''' </summary>
    Public Class BoletoComVenda
        Inherits Talledex.UAU.Repositorio.RecebAutoInfo

        Public Property SeuNum_Bol As Long
        Public Property Banco_Bol As Short
        Public Property DataVenc_bol As Date
        Public Property ValDoc_Bol As Double
        Public Property EhBoletoHibrido As Boolean
    End Class

    ''' <summary>
    ''' An instalment of an active Pix charge (PixTransacaoCobParcelas) with the data of the charge
    ''' (PixTransacaoCob).
    ''' </summary>
    Public Class PixComVenda
        Inherits Talledex.UAU.Repositorio.PixTransacaoCobParcelasInfo

        Public Property Txid_Ptc As String
        Public Property BancoPixEmissor_ptc As Short
        Public Property DataVencimento_Ptc As Date
        Public Property ValorTotalCob_Ptc As Double
    End Class

    ''' <summary>
    ''' A holder of a sale (VendaClientes, or VendaRecClientes once received); Principal 1 when it is
    ''' the sale's own client (Cliente_Ven).
    ''' </summary>
    Public Class TitularDaVenda
        Inherits Talledex.UAU.Repositorio.VendaClientesInfo

        Public Property Principal As Short
    End Class

    Partial Public Class GerVenda

        ''' <summary>
        ''' The sales not cancelled (Status_Ven other than 1) that still have instalments to receive
        ''' (ContasReceber) of the person with this CPF/CNPJ: as titular client (Tipo_CVen 0), or as
        ''' any client of the sale when pesquisaPorNaoTitulares.
        ''' </summary>
        Public Function ConsultarVendasEmAberto(cpfCnpj As String, pesquisaPorNaoTitulares As Boolean) As List(Of Talledex.UAU.Repositorio.VendasInfo)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CpfCnpj", SqlDbType.VarChar, 14), cpfCnpj)

            sql.AppendLine("SELECT Vendas.*")
            sql.AppendLine("FROM Vendas")
            sql.AppendLine("WHERE Vendas.Status_Ven <> 1")
            sql.AppendLine("  AND EXISTS (SELECT 1 FROM VendaClientes")
            sql.AppendLine("              INNER JOIN Pessoas ON Pessoas.Cod_pes = VendaClientes.Cliente_CVen")
            sql.AppendLine("              WHERE VendaClientes.Empresa_cven = Vendas.Empresa_ven")
            sql.AppendLine("                AND VendaClientes.Obra_CVen = Vendas.Obra_Ven")
            sql.AppendLine("                AND VendaClientes.Num_CVen = Vendas.Num_Ven")
            sql.AppendLine("                AND Pessoas.Cpf_pes = @CpfCnpj")
            If Not pesquisaPorNaoTitulares Then
                sql.AppendLine("                AND VendaClientes.Tipo_CVen = 0")
            End If
            sql.AppendLine("             )")
            sql.AppendLine("  AND EXISTS (SELECT 1 FROM ContasReceber")
            sql.AppendLine("              WHERE ContasReceber.Empresa_prc = Vendas.Empresa_ven")
            sql.AppendLine("                AND ContasReceber.Obra_Prc = Vendas.Obra_Ven")
            sql.AppendLine("                AND ContasReceber.NumVend_prc = Vendas.Num_Ven)")
            sql.AppendLine("ORDER BY Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven")

            Dim vendas As New Talledex.UAU.Repositorio.Vendas
            vendas.LoadFromSql(sql.ToString(), parametros)
            Return vendas.GetToList(Of Talledex.UAU.Repositorio.VendasInfo)()
        End Function

        ''' <summary>
        ''' The items of the sales, with the description of the product and the identifier of the unit.
        ''' </summary>
        Public Overloads Function ConsultarItensVenda(vendas As List(Of Talledex.UAU.Repositorio.VendasInfo)) As List(Of ItensComDescricao)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            sql.AppendLine("SELECT ItensVenda.*, PrdSrv.Descricao_psc, UnidadePer.Identificador_unid")
            sql.AppendLine("FROM ItensVenda")
            sql.AppendLine("LEFT JOIN PrdSrv ON PrdSrv.NumProd_psc = ItensVenda.Produto_Itv")
            sql.AppendLine("LEFT JOIN UnidadePer ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv")
            sql.AppendLine("                    AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv")
            sql.AppendLine("                    AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv")
            sql.AppendLine("WHERE " & CondicaoVendas(vendas, "ItensVenda.Empresa_itv", "ItensVenda.Obra_Itv", "ItensVenda.NumVend_Itv", parametros))

            Dim itens As New Talledex.UAU.Repositorio.ItensVenda
            itens.LoadFromSql(sql.ToString(), parametros)
            Return itens.GetToList(Of ItensComDescricao)()
        End Function

        ''' <summary>
        ''' The instalments to receive (ContasReceber) of the sales, by due date and general number.
        ''' </summary>
        Public Function ConsultarParcelasVenda(vendas As List(Of Talledex.UAU.Repositorio.VendasInfo)) As List(Of Talledex.UAU.Repositorio.ContasReceberInfo)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            sql.AppendLine("SELECT ContasReceber.*")
            sql.AppendLine("FROM ContasReceber")
            sql.AppendLine("WHERE " & CondicaoVendas(vendas, "ContasReceber.Empresa_prc", "ContasReceber.Obra_Prc", "ContasReceber.NumVend_prc", parametros))
            sql.AppendLine("ORDER BY ContasReceber.Data_Prc, ContasReceber.NumParcGer_Prc")

            Dim parcelas As New Talledex.UAU.Repositorio.ContasReceber
            parcelas.LoadFromSql(sql.ToString(), parametros)
            Return parcelas.GetToList(Of Talledex.UAU.Repositorio.ContasReceberInfo)()
        End Function

        ''' <summary>
        ''' The open slips (RecebAuto.Status_Rea 0) of the instalments of the sales, with the slip's
        ''' number, bank, due date and amount, and whether it is a hybrid slip (with Pix).
        ''' </summary>
        Public Function ConsultarBoletosParcelaVenda(vendas As List(Of Talledex.UAU.Repositorio.VendasInfo)) As List(Of BoletoComVenda)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            sql.AppendLine("SELECT RecebAuto.*, Boleto.SeuNum_Bol, Boleto.Banco_Bol, Boleto.DataVenc_bol, Boleto.ValDoc_Bol,")
            sql.AppendLine("       CAST(CASE WHEN EXISTS (SELECT 1 FROM BoletoHibrido")
            sql.AppendLine("                              WHERE BoletoHibrido.Banco_bhc = Boleto.Banco_Bol")
            sql.AppendLine("                                AND BoletoHibrido.SeuNum_bhc = Boleto.SeuNum_Bol)")
            sql.AppendLine("                 THEN 1 ELSE 0 END AS BIT) AS EhBoletoHibrido")
            sql.AppendLine("FROM RecebAuto")
            sql.AppendLine("INNER JOIN Boleto ON Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea AND Boleto.Banco_Bol = RecebAuto.Banco_Rea")
            sql.AppendLine("WHERE RecebAuto.Status_Rea = 0")
            sql.AppendLine("  AND " & CondicaoVendas(vendas, "RecebAuto.Empresa_rea", "RecebAuto.ObraPrc_Rea", "RecebAuto.NumVendPrc_Rea", parametros))

            Dim recebAuto As New Talledex.UAU.Repositorio.RecebAuto
            recebAuto.LoadFromSql(sql.ToString(), parametros)
            Return recebAuto.GetToList(Of BoletoComVenda)()
        End Function

        ''' <summary>
        ''' The instalments of the sales in an active Pix charge (PixTransacaoCob.StatusPixCob_Ptc 1),
        ''' with the charge's txid, issuing bank, due date and total amount.
        ''' </summary>
        Public Function ConsultarPixParcelaVenda(vendas As List(Of Talledex.UAU.Repositorio.VendasInfo)) As List(Of PixComVenda)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            sql.AppendLine("SELECT PixTransacaoCobParcelas.*, PixTransacaoCob.Txid_Ptc, PixTransacaoCob.BancoPixEmissor_ptc,")
            sql.AppendLine("       PixTransacaoCob.DataVencimento_Ptc, PixTransacaoCob.ValorTotalCob_Ptc")
            sql.AppendLine("FROM PixTransacaoCobParcelas")
            sql.AppendLine("INNER JOIN PixTransacaoCob ON PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelas.Id_Ptc")
            sql.AppendLine("WHERE PixTransacaoCob.StatusPixCob_Ptc = 1")
            sql.AppendLine("  AND " & CondicaoVendas(vendas, "PixTransacaoCobParcelas.Empresa_Ptcp", "PixTransacaoCobParcelas.Obra_Ptcp", "PixTransacaoCobParcelas.NumVend_Ptcp", parametros))

            Dim pix As New Talledex.UAU.Repositorio.PixTransacaoCobParcelas
            pix.LoadFromSql(sql.ToString(), parametros)
            Return pix.GetToList(Of PixComVenda)()
        End Function

        ''' <summary>
        ''' The holders (Tipo 0) of the sale, open or received, with Principal 1 for the sale's own client.
        ''' </summary>
        Public Function BuscarTitularesVenda(empresa As Short, obra As String, venda As Integer) As List(Of DTOs.DTOAssistenteVendaCliente)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra", SqlDbType.VarChar, 5), obra)
            parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Venda", SqlDbType.Int), venda)

            sql.AppendLine("SELECT DISTINCT VC.Empresa_cven, VC.Obra_CVen, VC.Num_CVen, VC.Cliente_CVen, VC.Tipo_Cven, VC.PorcTitular_Cven, VC.EmiteBoleto_CVen,")
            sql.AppendLine("       CAST(CASE WHEN V.Cliente_Ven IS NULL THEN 0 ELSE 1 END AS SMALLINT) AS Principal")
            sql.AppendLine("FROM (SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven, PorcTitular_Cven, EmiteBoleto_CVen FROM VendaClientes")
            sql.AppendLine("      UNION ALL")
            sql.AppendLine("      SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc, PorcTitular_Vrc, EmiteBoleto_Vrc FROM VendaRecClientes) VC")
            sql.AppendLine("LEFT JOIN (SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven FROM Vendas")
            sql.AppendLine("           UNION ALL")
            sql.AppendLine("           SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec FROM VendasRecebidas) V")
            sql.AppendLine("  ON V.Empresa_ven = VC.Empresa_cven AND V.Obra_Ven = VC.Obra_CVen AND V.Num_Ven = VC.Num_CVen AND V.Cliente_Ven = VC.Cliente_CVen")
            sql.AppendLine("WHERE VC.Empresa_cven = @Empresa")
            sql.AppendLine("  AND VC.Obra_CVen = @Obra")
            sql.AppendLine("  AND VC.Num_CVen = @Venda")
            sql.AppendLine("  AND VC.Tipo_Cven = 0")

            Dim clientes As New Talledex.UAU.Repositorio.VendaClientes
            clientes.LoadFromSql(sql.ToString(), parametros)
            Return clientes.GetToList(Of TitularDaVenda)().Select(Function(t) New DTOs.DTOAssistenteVendaCliente With {
                .CodigoCliente = t.Cliente_CVen,
                .EmitirBoleto = CShort(If(t.EmiteBoleto_CVen, 1, 0)),
                .PercentualDoTitular = t.PorcTitular_Cven,
                .TipoDeCliente = t.Tipo_Cven,
                .Principal = t.Principal}).ToList()
        End Function

        ''' <summary>
        ''' The billing client among the holders: the only one; else the only one issuing slips; else the
        ''' principal one if it issues slips; else the slip issuer with the largest share, the lowest code
        ''' on a tie; the first holder when none issues slips; 0 without holders.
        ''' </summary>
        Public Function PreencherClienteCobranca(titulares As List(Of DTOs.DTOAssistenteVendaCliente)) As Integer
            If titulares Is Nothing OrElse titulares.Count = 0 Then Return 0
            If titulares.Count = 1 Then Return titulares(0).CodigoCliente

            Dim emitentes = titulares.Where(Function(t) t.EmitirBoleto = 1).ToList()
            If emitentes.Count = 1 Then Return emitentes(0).CodigoCliente

            Dim indiceCobranca As Integer = 0
            Dim maiorPorcentagem As Double = 0
            For i As Integer = 0 To titulares.Count - 1
                If titulares(i).EmitirBoleto = 1 Then
                    If titulares(i).Principal = 1 Then Return titulares(i).CodigoCliente
                    If titulares(i).PercentualDoTitular > maiorPorcentagem Then
                        maiorPorcentagem = titulares(i).PercentualDoTitular
                        indiceCobranca = i
                    ElseIf titulares(i).PercentualDoTitular = maiorPorcentagem AndAlso titulares(i).CodigoCliente < titulares(indiceCobranca).CodigoCliente Then
                        indiceCobranca = i
                    End If
                End If
            Next
            Return titulares(indiceCobranca).CodigoCliente
        End Function

        ''' <summary>
        ''' "(empresa = @Empresa0 AND obra = @Obra0 AND venda = @Venda0) OR …" for the sales, their
        ''' values added to parametros; "1 = 0" when there is no sale.
        ''' </summary>
        Private Function CondicaoVendas(vendas As List(Of Talledex.UAU.Repositorio.VendasInfo), colunaEmpresa As String, colunaObra As String, colunaVenda As String, parametros As ListDictionary) As String
            Dim condicoes As New List(Of String)
            For Each venda In vendas
                Dim i As Integer = condicoes.Count
                parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa" & i, SqlDbType.SmallInt), venda.Empresa_ven)
                parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 5), venda.Obra_Ven)
                parametros.Add(Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Venda" & i, SqlDbType.Int), venda.Num_Ven)
                condicoes.Add(String.Format("({0} = @Empresa{3} AND {1} = @Obra{3} AND {2} = @Venda{3})", colunaEmpresa, colunaObra, colunaVenda, i))
            Next
            If condicoes.Count = 0 Then Return "1 = 0"
            Return "(" & String.Join(" OR ", condicoes) & ")"
        End Function

        ''' <summary>
        ''' The calculation of one instalment row (a sale's: Empresa_ven/Obra_ven/Num_ven; a proposal's:
        ''' the same columns, as BuscaParcelasProposta names them) at dataCalculo, corrected to
        ''' dataCorrecao (valorPresente: present value); a proposal's row takes the proposal's index plan.
        ''' </summary>
        Public Function RetornaValorReajustado(linha As DataRow, dataCalculo As Date, dataCorrecao As Date, valorPresente As Boolean,
                                               tipoContrato As Talledex.UAU.Comp.Enumeradores.TipoContrato) As Global.UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada
            Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
                If tipoContrato = Talledex.UAU.Comp.Enumeradores.TipoContrato.Proposta Then
                    ambiente.CarregarPlanoIndexadorPorProposta(CInt(linha("Num_Ven")))
                End If
                Return ambiente.RetornaCalculoDaParcela(linha, dataCalculo.Date, dataCorrecao.Date, valorPresente, False, False)
            End Using
        End Function

    End Class

End Namespace
