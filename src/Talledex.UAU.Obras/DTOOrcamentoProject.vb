' Plain data holder that implements IOrcamentoProjectDTO, so code typed against that interface can
' read and write these nine values. Each property is auto-implemented and stores exactly what it
' is given, with no checks or derived values.
Imports Talledex.UAU.Dal.Interfaces.Dto

Public Class DTOOrcamentoProject
    Implements IOrcamentoProjectDTO
    Public Property Item As String Implements IOrcamentoProjectDTO.Item
    Public Property Servico As String Implements IOrcamentoProjectDTO.Servico
    Public Property Descricao As String Implements IOrcamentoProjectDTO.Descricao
    Public Property Sequencia As String Implements IOrcamentoProjectDTO.Sequencia
    Public Property Duracao As Integer Implements IOrcamentoProjectDTO.Duracao
    Public Property PercentualAcompanhado As Double Implements IOrcamentoProjectDTO.PercentualAcompanhado
    Public Property DataInicio As Date Implements IOrcamentoProjectDTO.DataInicio
    Public Property DataFim As Date Implements IOrcamentoProjectDTO.DataFim
    Public Property Predecessoras As String Implements IOrcamentoProjectDTO.Predecessoras

End Class
