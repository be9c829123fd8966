' Pairs two lists, parametroParcelas and Parc_Geradas; neither is created here, so both start as
' Nothing.
Imports UAUApi.Models.ModeloVenda
Imports UAUApi.Models.Venda.RenegociarVenda

Namespace UAUApi.Models.ModeloRenegociacao

    Public Class ModeloRenegociacao

        Public Property parametroParcelas As List(Of PropostaParamModeloVenda)

        Public Property Parc_Geradas As List(Of ParcelaRenegociacaoRequest)


    End Class

End Namespace
