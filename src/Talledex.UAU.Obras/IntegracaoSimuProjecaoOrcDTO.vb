' Carries one row's values through the ISimulacaoProjecaoOrcDTO contract with no logic; nullable
' fields keep a missing value distinct from zero.
Imports Talledex.UAU.Dal.Interfaces.Dto

Public Class IntegracaoSimuProjecaoOrcDTO
	Implements ISimulacaoProjecaoOrcDTO

    ''' <summary>
    ''' Unlike DataPagamento, kept as unparsed text.
    ''' </summary>
    Public Property DataSolicitacao As String Implements ISimulacaoProjecaoOrcDTO.DataSolicitacao
	Public Property DataPagamento As Date? Implements ISimulacaoProjecaoOrcDTO.DataPagamento
	Public Property QtdeSolicitada As Double? Implements ISimulacaoProjecaoOrcDTO.QtdeSolicitada
	Public Property Preco As Double? Implements ISimulacaoProjecaoOrcDTO.Preco
	''' <summary>
	''' Stored as given, not derived from QtdeSolicitada and Preco.
	''' </summary>
	Public Property Total As Double? Implements ISimulacaoProjecaoOrcDTO.Total
	Public Property TipoParcela As Byte? Implements ISimulacaoProjecaoOrcDTO.TipoParcela

End Class
