' Describes measurement item rows and a details bundle that groups them with approval rows and an
' attachment count; every item value, including quantity, unit price and total, is a string.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlTypes
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Namespace IntegracaoMobileAPI.Medicao.DTOs
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class GetItensMedicaoDTO
        Public Property Serv_itens As String
        Public Property Descr_itens As String
        Public Property Unid_Item As String
        Public Property TipoServMat_Itens As String
        Public Property Qtde_Item As String
        Public Property PrecoUnit_Item As String
        Public Property Valor_Total As String
        Public Property Item_itens As String
    End Class

    ''' <summary>
    ''' Unlike GetItensMedicaoDTO, carries no ComVisible(False) attribute; qntAnexos is the only
    ''' integer value here.
    ''' </summary>
    Public Class GetDetalhesMedicaoDTO
        Public Property itens As List(Of GetItensMedicaoDTO)
        Public Property aprovacoes As List(Of GetAprovacaoMedicaoDTO)
        Public Property qntAnexos As Integer

    End Class
End Namespace
