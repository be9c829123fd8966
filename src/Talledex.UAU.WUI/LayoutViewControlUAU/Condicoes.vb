' Pairs a field name and value with a color string; ConfiguraLayoutViewer collects these in
' ListaCondicao through AdicionarCondicao.
Namespace LayoutViewControlUAU
<ComClass()>
Public Class Condicoes

    Public Property Field As String
    Public Property Valor As String
    Public Property Cor As String

    Public Sub New()

    End Sub

    Public Sub New(Field As String, Valor As String, Cor As String)
        Me.Field = Field
        Me.Valor = Valor
        Me.Cor = Cor
    End Sub
End Class
End Namespace
