' Plain data record with no logic; its String, DateTime and Short fields quemr_pen, qdol_pen and
' num_pen reappear with matching types as quemrpen, qdolpen and numpen in PendenciaObs and
' PendenciaPassoWorkflowPendRespostas.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.Atendimento
Public Class Pendencia
    Public Property quemr_pen As String
    Public Property qdol_pen As DateTime
    Public Property num_pen As Short
    Public Property desc_pen As String
    Public Property queml_pen As String
    Public Property qdor_pen As Nullable(Of DateTime)
    Public Property dtprev_pen As DateTime
    Public Property status_pen As Byte
    Public Property comemail_pen As Byte
    Public Property numdoc_pen As String
    Public Property empresa_pen As Short
    Public Property dtaviso_pen As Nullable(Of DateTime)
    Public Property hraviso_pen As Nullable(Of DateTime)
    Public Property codcateg_pen As String
    Public Property obs_pen As String
    Public Property dataativacao_pen As Nullable(Of DateTime)
    ''' <summary>
    ''' These four workflow fields are nullable here, while PendenciaPassoWorkflowPendRespostas
    ''' holds the same types as non-nullable values.
    ''' </summary>
    Public Property numvtwf_pen As Nullable(Of Integer)
    Public Property numpasso_pen As Nullable(Of Short)
    Public Property numresp_pen As Nullable(Of Integer)
    Public Property tiporesp_pen As Nullable(Of Byte)
End Class
End Namespace
