' Row tying a prospect and interest number to numeroCidade and numeroBairro; every key is a
' nullable Integer.
Namespace UAUApi.Models.Prospect
Public Class ProspectInteresseBairro
    Public Property numeroProspect As Integer?
    Public Property numeroInteresse As Integer?
    Public Property numeroInteresseBairro As Integer?
    Public Property numeroCidade As Integer?
    Public Property numeroBairro As Integer?
End Class
End Namespace
