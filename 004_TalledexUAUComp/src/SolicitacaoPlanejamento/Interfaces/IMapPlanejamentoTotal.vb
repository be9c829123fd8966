Namespace SolicitacaoPlanejamento.Interfaces
''' <summary>
''' Interface para mapeamento do plan total
''' </summary>
''' <remarks></remarks>
Public Interface IMapPlanejamentoTotal
    ''' <summary>
    ''' Only TabelaExecucao is settable; the temp-table and field names are read-only.
    ''' </summary>
    ReadOnly Property TabelaTempOrigPl As String
    ReadOnly Property TabelaTempAlterPl As String
    ReadOnly Property QuantidadePlFieldPl As String

    Property TabelaExecucao As String
End Interface
End Namespace
