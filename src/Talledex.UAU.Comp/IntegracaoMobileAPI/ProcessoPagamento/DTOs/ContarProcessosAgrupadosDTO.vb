' Groups a list of ConsultarProcessosDTO rows under one codEmpresa and codObra pair, with the
' group's valor and quantidade also held as text.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ContarProcessosAgrupadosDTO
        Public Property codEmpresa As String
        Public Property descricaoEmpresa As String
        Public Property codObra As String
        Public Property descricaoObra As String
        Public Property valor As String
        Public Property quantidade As String
        Public Property Row As String
        ''' <summary>
        ''' No constructor creates this list, so it is Nothing until assigned.
        ''' </summary>
        Public Property parcelas As List(Of ConsultarProcessosDTO)
    End Class

End Namespace
