' Wraps one page of InsumosGeraisModel items together with the current page number and the total
' page count.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    <Runtime.InteropServices.ComVisible(False)>
    Public Class InsumosGeraisResponse

        Public Property Page As Integer
        Public Property TotalPage As Integer
        Public Property Lista As List(Of InsumosGeraisModel)

    End Class
End Namespace
