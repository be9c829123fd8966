Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Carries a SearchText string with Page and PageSize integers, both 0 until set.
''' </summary>
Public Class InsumoCaixaObraRequest
    Public Property SearchText As String
    Public Property Page As Integer
    Public Property PageSize As Integer
End Class
End Namespace
