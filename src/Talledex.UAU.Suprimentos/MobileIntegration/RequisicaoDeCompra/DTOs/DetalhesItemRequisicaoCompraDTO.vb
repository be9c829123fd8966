' Carries one item record as plain auto-implemented properties, with no validation, computation or
' behaviour, so whatever fills it decides every value. Unset properties keep their type defaults:
' Nothing for strings, 0 for numbers and the default Date value for DTInicioItem and DataAlt.
Imports System.Runtime.InteropServices

Namespace MobileIntegration.RequisicaoDeCompra.DTOs
    ''' <summary>
    ''' ComVisible(False) hides this public class from COM clients, so only .NET code can use it.
    ''' </summary>
    <ComVisible(False)>
    Public Class DetalhesItemRequisicaoCompraDTO
        Public Property CodItem As String

        Public Property DescItem As String

        Public Property UnidItem As String

        Public Property QtdeItem As Double

        Public Property PrecoItem As Double

        ''' <summary>
        ''' Stored on its own: the class never derives it from QtdeItem and PrecoItem, so whoever
        ''' fills it sets all three.
        ''' </summary>
        Public Property ValorTotalItem As Double

        Public Property EmpresaItem As Integer

        Public Property ObraItem As String

        Public Property NumItemRequisicao As Integer

        Public Property NumeroRequisicaoItem As Integer

        Public Property contratoItem As Integer

        Public Property DescContratoItem As String

        Public Property DTInicioItem As Date

        Public Property ObservacaoItem As String

        Public Property EspecificacaoItem As String

        Public Property CatItem As String

        Public Property CAPItem As String

        Public Property CatMovFinancItem As String

        Public Property QuemAlt As String

        Public Property DataAlt As Date

        Public Property CodMarcaItem As String

        Public Property DescMarcaItem As String

        Public Property DescricaoEmpresaITem As String

        Public Property DescricaoObraItem As String
    End Class
End Namespace
