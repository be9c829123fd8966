' Record whose Participa flag applies to one Venda identified by Empresa and Obra.
Namespace Gerenciadores
    Public Class VendaParticipaCampanhaDescontoUltimaParcela
        Public Empresa As Short
        Public Obra As String
        Public Venda As Integer
        Public Participa As Boolean
    End Class
End Namespace
