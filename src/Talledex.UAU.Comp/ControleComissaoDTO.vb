''' <summary>
''' Hidden from COM, so only .NET code can use this holder. Values are stored as given and are
''' not checked.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ControleComissaoDTO

    Public Property Empresa As Integer

    Public Property Pessoa As Integer

    Public Property Obra As String

    Public Property NumeroVenda As Integer

    Public Property ValorComissao As Double

    Public Property Porcentagem As Double

    Public Property Acrescimo As Double

    Public Property Desconto As Double

    Public Property DataVenda As Date

    ''' <summary>
    ''' Due date of the commission; filled only where the query returns a DataVencimento column.
    ''' </summary>
    Public Property DataVencimento As Date

    Public Property ValorVenda As Double

    Public Property Chave As String

    Public Property SePago As Boolean

    Public Property NumeroComissao As Integer

End Class
