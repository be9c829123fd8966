' Plain data record joining Pendencia's three matching key fields with its four workflow fields,
' all required here, unlike the nullable workflow fields on Pendencia.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.Atendimento
Public Class PendenciaPassoWorkflowPendRespostas
    Public Property quemrpen_ppwpr As String
    Public Property qdolpen_ppwpr As DateTime
    Public Property numpen_ppwpr As Short
    Public Property numvtwf_ppwpr As Integer
    Public Property numpasso_ppwpr As Short
    Public Property numresp_ppwpr As Integer
    Public Property tiporesp_ppwpr As Byte
End Class
End Namespace
