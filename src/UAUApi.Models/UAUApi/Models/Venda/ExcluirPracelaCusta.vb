' Groups installments to delete with one Boolean flag that applies to the whole list.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports UAUApi.Models.Venda
Namespace UAUApi.Models.Venda
Public Class ExcluirPracelaCusta

    <Required()>
    Public Property ExcluirParcelaNoBanco As Boolean

    ''' <summary>
    ''' A new instance starts with an empty list rather than Nothing.
    ''' </summary>
    <Required()>
    Public Property Lista As List(Of ExcluirParcelaCustaCampos) = New List(Of ExcluirParcelaCustaCampos)

End Class
End Namespace
