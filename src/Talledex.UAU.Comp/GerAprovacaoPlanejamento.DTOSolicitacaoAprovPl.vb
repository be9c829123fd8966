' Adds day counts and a sequence-control flag to the partial request transfer class.
Partial Public Class GerAprovacaoPlanejamento


    Partial Public Class DTOSolicitacaoAprovPl

        Public Property DiasTotais As Integer
        Public Property DiasAprovacao As Integer
        Public Property ControlaSequencia As Boolean


    End Class

End Class
