#Region "using"
#End Region

Partial Public Interface IVwContab_CalculoRubricaRepository

End Interface
