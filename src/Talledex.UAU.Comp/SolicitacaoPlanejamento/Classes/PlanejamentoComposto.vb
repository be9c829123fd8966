' Groups an original list and a current list of PlanejamentoModelo with a CausouImpacto flag, all
' of which it only stores.
Namespace SolicitacaoPlanejamento.Classes
    Public Class PlanejamentoComposto

        Public Property listOriginalPl As Generic.List(Of PlanejamentoModelo)
        Public Property listAtualPl As Generic.List(Of PlanejamentoModelo)
        Public Property CausouImpacto As Boolean

    End Class

End Namespace
