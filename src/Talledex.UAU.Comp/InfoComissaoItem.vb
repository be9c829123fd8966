''' <summary>
''' Data holder for an item's percentage and its deducted commission value.
''' </summary>
<Runtime.InteropServices.ComVisible(False)>
Public Class InfoComissaoItem

    Public Property PercentualItem As Double

    Public Property ValorComissaoItemDeduzido As Double

End Class
