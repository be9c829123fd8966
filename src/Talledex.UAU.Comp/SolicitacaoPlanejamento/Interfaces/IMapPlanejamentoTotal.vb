' Maps names for total planning data: read-only names for the original and altered temporary
' tables, plus one field name for each planning column.
Namespace SolicitacaoPlanejamento.Interfaces
''' <summary>
''' Interface para mapeamento do plan total
''' </summary>
''' <remarks></remarks>
Public Interface IMapPlanejamentoTotal
    ReadOnly Property TabelaTempOrigPl As String
    ReadOnly Property TabelaTempAlterPl As String
    ReadOnly Property QuantidadePlFieldPl As String
    ReadOnly Property ComposicaoPlField As String
    ReadOnly Property ContratoPlField As String
    ReadOnly Property EmpresaPlField As String
    ReadOnly Property InsumoPlField As String
    ReadOnly Property ItemPlField As String
    ReadOnly Property MesPlField As String
    ReadOnly Property ObraPlField As String
    ReadOnly Property PrecoPLField As String
    ReadOnly Property ProdutoPlField As String
    ReadOnly Property QtdeServicoPlField As String
    ReadOnly Property TipoControlePLField As String

    ''' <summary>
    ''' TabelaExecucao is the only member with a setter, so it is the one name a consumer can change
    ''' while the mapped names stay fixed.
    ''' </summary>
    Property TabelaExecucao As String
End Interface
End Namespace
