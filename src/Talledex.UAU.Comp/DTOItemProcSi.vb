''' <summary>
''' Chave de um item de processo de SI com o item de planejamento a que ele se liga e as casas
''' decimais de quantidade e preço; montado por GerItemProcSI.MontarDtoItemProcSi.
''' </summary>
Public Class DTOItemProcSi
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumProc As Integer
    Public Property InsumoProc As String
    Public Property ItemPl As String
    Public Property ProdutoPl As Integer
    Public Property ContratoPl As Integer
    Public Property ServicoPl As String
    Public Property InsumoPl As String
    Public Property PlMes As String
    Public Property CasaDecimalQtde As Integer
    Public Property CasaDecimalPreco As Integer
End Class
