' Implements the sale-history check by packing the sale identifiers and one installment key into a
' DTOParmsVendaHistPendente, querying GerVenda.VendaHistPendente, and returning the inverse of its
' Pendente flag.
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Comp

Namespace Integracoes.Cobrancas
Public Class HistoricoVendaValidation
    Implements IHistoricoVendaValidation

    Public Function ValidarHistoricoVenda(empresa As Integer, obra As String, numeroVenda As Integer, tipoValidacao As Integer, isBoleto As Boolean, tipoParcela As String, parcela As Integer, parcelaGeral As Integer) As Boolean Implements IHistoricoVendaValidation.ValidarHistoricoVenda
        Dim compVenda As New GerVenda
        Dim vendaPendente As GerVenda.VendaPendente

        Dim dto As New DTOParmsVendaHistPendente
        dto.Empresa = empresa
        dto.Obra = obra
        dto.NumeroVenda = numeroVenda
        dto.TipoValidacao = tipoValidacao

        dto.AdicionarChaveParcela(tipoParcela, parcela, parcelaGeral)

        vendaPendente = compVenda.VendaHistPendente(dto)
        ' A pending sale fails the check: Pendente = True returns False, and Pendente = False
        ' returns True.
        If vendaPendente.Pendente Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
