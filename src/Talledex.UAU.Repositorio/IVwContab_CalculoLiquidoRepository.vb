#Region "using"
#End Region

Partial Public Interface IVwContab_CalculoLiquidoRepository

End Interface
