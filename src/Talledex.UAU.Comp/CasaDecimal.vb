''' <summary>
''' Holds decimal-place counts for quantity, price and total, plus a message, and AutoDual exposes
''' the class to COM clients through a dual interface. Each count is a Byte, so it ranges from 0 to
''' 255. A new instance starts with 0 places for quantity and price, 2 for total and an empty
''' message, so callers that set nothing get two-place totals.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CasaDecimal

#Region "Declaração de Variáveis"

    Private qtdeValue As Byte
    Private precoValue As Byte
    Private totalValue As Byte
    Private mensagemValue As String

#End Region

#Region "Declaração de Propriedades"

    Property Qtde() As Byte
        Get
            Return qtdeValue
        End Get
        Set(ByVal Value As Byte)
            qtdeValue = Value
        End Set
    End Property

    Property Preco() As Byte
        Get
            Return precoValue
        End Get
        Set(ByVal Value As Byte)
            precoValue = Value
        End Set
    End Property

    Property Total() As Byte
        Get
            Return totalValue
        End Get
        Set(ByVal Value As Byte)
            totalValue = Value
        End Set
    End Property

    Property Mensagem() As String
        Get
            Return mensagemValue
        End Get
        Set(ByVal Value As String)
            mensagemValue = Value
        End Set
    End Property

#End Region

#Region "Declaração de Construtores"

    Public Sub New()
        MyBase.New()
        Me.Qtde = 0
        Me.Preco = 0
        Me.Total = 2
        Me.Mensagem = String.Empty
    End Sub

#End Region

End Class
