' Groups the fields of one linked record as auto-implemented properties with no logic, leaving
' strings as Nothing, numbers as 0 and MesPL at the default Date until a caller assigns them.
Imports System.Runtime.InteropServices

Namespace MobileIntegration.RequisicaoDeCompra.DTOs
    ''' <summary>
    ''' As in the item details class, ComVisible(False) hides this class from COM, so only .NET
    ''' callers can use it.
    ''' </summary>
    <ComVisible(False)>
    Public Class VinculoPLItemRequisicaoCompraDTO
        Public Property CodigoItem As String

        Public Property DescricaoItem As String

        Public Property MesPL As Date

        Public Property Quantidade As Double

        Public Property NumeroProduto As Integer

        Public Property DescricaoProduto As String

        Public Property CodigoServico As String

        Public Property DescricaoServico As String

        Public Property NumeroContrato As Integer

        Public Property DescricaoContrato As String

        Public Property DescricaoTipoSI As String

        Public Property CodigoInsumoVinculado As String

        Public Property DescrInsumoVinculado As String

        Public Property Unidade As String
    End Class
End Namespace
