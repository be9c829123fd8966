' Response pairing a receiving method code with its description.
Namespace UAUApi.Models.Recebiveis
Public Class MeiosRecebimentoResponse
    ''' <summary>
    ''' Declaring the two-argument constructor removes the implicit parameterless one, so this keeps
    ''' New() without arguments available.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Maps Num_Mdr to Codigo and Descricao_Mdr to Descricao.
    ''' </summary>
    Public Sub New(Num_Mdr As Integer, Descricao_Mdr As String)
        Me.Codigo = Num_Mdr
        Me.Descricao = Descricao_Mdr
    End Sub

    Public Property Codigo As Integer
    Public Property Descricao As String
End Class
End Namespace
