' One sale-key row from CarregarListaVendas: company, obra, sale number and remittance file, plus
' the Empresa|Banco|NumeroArquivo filter key.
Namespace Classes
Public Class DTOChaveVenda
    Implements IDisposable

#Region "Variáveis"

#End Region

#Region "Propriedades"

    Property Empresa As String
    Property Obra As String
    Property NumeroVenda As Integer
    Property NumeroArquivo As Integer
    Property Chave As String

#End Region

#Region "Métodos de Negócio"

#End Region

#Region "Liberação de recursos"

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
End Namespace
