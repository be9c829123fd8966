' Declares a contract for building repasse query text from a participant, a responsible party and
' a list of units. Callers manage that list through the add, remove and clear methods, and one
' function returns the query as a String.
Namespace Utilitarios
Public Interface IUtilitarioSQLRepasseAluguel
    Property Participante As ObjetosDeNegocio.Venda.IPessoa
    Property Responsavel As ObjetosDeNegocio.Venda.IPessoa
    ''' <summary>
    ''' The list holds the concrete UnidadePersonalizada type, not the IUnidadePersonalizada
    ''' interface.
    ''' </summary>
    Property Unidades As IList(Of ObjetosDeNegocio.Venda.UnidadePersonalizada)
    Sub AdicioneUnidade(item As ObjetosDeNegocio.Venda.UnidadePersonalizada)
    Sub RemoverUnidade(item As ObjetosDeNegocio.Venda.UnidadePersonalizada)
    Sub LimparUnidades()
    ''' <summary>
    ''' Returns text rather than running anything. Dates arrive as String, numeric filters default
    ''' to 0, string filters default to empty, and whereVazio, incluirUnidade and incluirOrderBy
    ''' default to False, False and True.
    ''' </summary>
    Function MontaConsultaRepasse(tipoConsulta As Byte, statusLancamento As Byte, _
                            tipoPessoa As Byte, dataInicial As String, _
                            dataFinal As String, empresaObras As String, _
                            Optional codigoEmpresa As Integer = 0, _
                            Optional codigoProduto As Integer = 0, _
                            Optional numeroPersonalizacao As Integer = 0, _
                            Optional codigoPessoa As Integer = 0, _
                            Optional numeroLancamento As Integer = 0, _
                            Optional numeroRepasse As Integer = 0, _
                            Optional whereVazio As Boolean = False, _
                            Optional incluirUnidade As Boolean = False, _
                            Optional incluirOrderBy As Boolean = True, _
                            Optional codigoApuracao As Integer = 0, _
                            Optional empresasSelecionadas As String = "", _
                            Optional codigoObra As String = "", _
                            Optional processoPagamento As Integer = 0) As String
End Interface

End Namespace
