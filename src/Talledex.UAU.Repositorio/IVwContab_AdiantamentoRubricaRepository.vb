#Region "using"
#End Region

Partial Public Interface IVwContab_AdiantamentoRubricaRepository

End Interface
