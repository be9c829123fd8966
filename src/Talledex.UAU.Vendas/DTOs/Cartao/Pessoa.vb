' Person record with Id, two name fields, the CpfCnpjFormat string and Email; data only.
Namespace DTOs.Cartao
    Public Class Pessoa

        Public Property Id As Integer
        Public Property NomeRazaoSocial As String
        Public Property SobrenomeNomeFantasia As String
        Public Property CpfCnpjFormat As String
        Public Property Email As String

    End Class
End Namespace
