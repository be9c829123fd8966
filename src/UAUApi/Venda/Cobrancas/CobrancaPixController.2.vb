' Turns a Pix charge request into a list of charge DTOs. Installments are grouped by a text key;
' the first installment of each group supplies the charge header, and every installment of the
' group is attached as a DTOInfoParcela.
Imports Talledex.UAU.Vendas.DTOs.Cobrancas

Namespace Venda.Cobrancas

    Partial Public Class CobrancaPixController

        ''' <summary>
        ''' One Pix charge per installment, or, with AgruparParcelas, one per sale, client, charge
        ''' setting and due date (the extension date), numbered in GrupoParcela from 1. The charge
        ''' holds each installment's value, its adjustment as the surcharge and its discount.
        ''' </summary>
        Private Function AgruparCobrancasPix(dtoPedido As DTOPedidoCobrancaPix) As List(Of DTOPixGenerico)
            Dim cobrancas As New List(Of DTOPixGenerico)
            ' Keys join their fields with "|". The grouped key uses only the day of the extension
            ' date, so times of day never split a group. The ungrouped key holds the installment's
            ' own number, general number and type, so each installment gets its own charge unless
            ' two rows repeat that key. An empty Parcelas list gives an empty result.
            Dim grupos = dtoPedido.Parcelas.GroupBy(Function(p) If(dtoPedido.AgruparParcelas,
                                                                   String.Join("|", p.Empresa, p.Obra, p.NumeroVenda, p.ClienteParcela, p.PadraoCobranca, p.DataProrrogacaoParcela.ToString("yyyyMMdd")),
                                                                   String.Join("|", p.Empresa, p.Obra, p.NumeroVenda, p.NumeroParcela, p.NumeroParcelaGeral, p.TipoParcela)))

            For Each grupo In grupos
                ' Bank, client, CPF/CNPJ, name and due date come from this first installment only.
                ' Differing values in later rows of the group are ignored.
                Dim primeira = grupo.First()
                Dim pix As New DTOPixGenerico()
                pix.CodigoEmpresa = CInt(primeira.Empresa)
                pix.CodigoBanco = primeira.NumeroBanco
                pix.CodigoCliente = primeira.ClienteParcela
                pix.CodigoPadraoCobranca = primeira.PadraoCobranca
                pix.CodigoObra = primeira.Obra
                pix.DataCalculo = dtoPedido.DataDeCalculo
                pix.TipoContrato = CByte(dtoPedido.OrigemCobranca)
                ' Groups come out in the order their first installment appears in Parcelas, so the
                ' first gets 1, the next 2, and so on.
                pix.GrupoParcela = cobrancas.Count + 1
                pix.Calendario.DataVencimento = primeira.DataProrrogacaoParcela
                pix.Devedor.CpfCnpj = primeira.CpfCnpj
                pix.Devedor.Nome = primeira.NomeCliente
                pix.InfoCobranca.UsuarioCadastro = AutenticadorHandler.UsuarioAutenticado

                For Each parcela In grupo
                    Dim info As New DTOInfoParcela()
                    info.Empresa = CInt(parcela.Empresa)
                    info.Obra = parcela.Obra
                    info.NumVenda = parcela.NumeroVenda
                    info.NumParcela = parcela.NumeroParcela
                    info.NumParcelaGeral = parcela.NumeroParcelaGeral
                    info.TipoParcela = parcela.TipoParcela
                    info.DescTipoParcela = parcela.DescTipoParcela
                    info.TotalGrupoParcela = parcela.TotalGrupoParcela
                    info.DataVencimento = parcela.DataVencimento
                    info.DataCalculo = dtoPedido.DataDeCalculo
                    info.Antecipacao = dtoPedido.Antecipar
                    info.ValorParcela = parcela.ValorParcela
                    ' For example, ValorParcela 1000 and ValorReajustado 1035 give a surcharge of
                    ' 35. An adjusted value below the original gives a negative surcharge.
                    info.ValorAcrecimo = parcela.ValorReajustado - parcela.ValorParcela
                    info.ValorDesconto = parcela.ValorDesconto
                    pix.AdicionarParcela(info)
                Next
                cobrancas.Add(pix)
            Next

            Return cobrancas
        End Function

    End Class

End Namespace
