''' <summary>
''' Holds one order item to be validated, with its codes, unit, delivery date, specification and the
''' VinculoSi entries linked to it, plus slots for a Boolean result and a message.
''' </summary>
Public Class ItemPedidoValidacao
    Public Property InsumoItemPedido As String
    Public Property G1G2SiItemPedido As Byte
    Public Property TipoPedidoEmergencial As Byte
    Public Property ItemPedidoUnidade As String
    Public Property DataEntrega As DateTime
    Public Property CAP As String
    Public Property Estoque As Byte
    Public Property Especificacao As String
    Public Property ListaSiVinculada As List(Of VinculoSi)
    Public Property ResultadoValidacao As Boolean
    Public Property MensagemValidacao As String
    Public Property TipoPedido As Byte
End Class
''' <summary>
''' Because VinculoSi is a Structure, each entry read from ListaSiVinculada is a copy, so changing
''' one means reading it, modifying it and storing it back into the list.
''' </summary>
Public Structure VinculoSi
    Public Property InsumoPl As String
    Public Property MesPl As DateTime
    Public Property CompPl As String
    Public Property ItemPl As String
    Public Property ContratoPl As Integer
    Public Property ProdutoPl As Integer
    Public Property Categoria_Pl As String
    Public Property UnidPl As String
End Structure
