' Holds the status object of an XTROnline reply as Newtonsoft.Json deserializes it. Numeric fields
' are nullable, so absent or null JSON values stay Nothing instead of becoming 0. The return code
' is kept as its raw string, with an integer view computed from it on each read.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models
''' <summary>
''' Modelo de status retornado pelo webservice XTROnline após o envio de uma nota fiscal.
''' </summary>
Public Class XTROnlineStatusResponse

    <JsonProperty("userid")>
    Public Property Userid As Integer?

    <JsonProperty("nr_nota")>
    Public Property Nr_nota As Integer?

    <JsonProperty("id")>
    Public Property Id As Integer?

    <JsonProperty("verificacao")>
    Public Property Verificacao As String

    <JsonProperty("code")>
    Public Property CodeString As String

    ''' <summary>
    ''' Example: "07" gives 7, while "abc", Nothing or an out-of-range value gives -1.
    ''' </summary>
    Public ReadOnly Property Code As Integer
        Get
            Dim resultado As Integer = -1
            If Not Integer.TryParse(CodeString, resultado) Then
                ' This line is needed because a failed TryParse sets resultado to 0, which would
                ' otherwise read as success code 0.
                resultado = -1
            End If
            Return resultado
        End Get
    End Property

    <JsonProperty("status")>
    Public Property StatusMessage As String

    <JsonProperty("nrrps")>
    Public Property Nrrps As Integer?

    <JsonProperty("ano")>
    Public Property Ano As Integer?

    <JsonProperty("mes")>
    Public Property Mes As Integer?

    ''' <summary>
    ''' The emission date is kept as a raw string, and no date parsing is done on the reply.
    ''' </summary>
    <JsonProperty("data_emissao")>
    Public Property Data_emissao As String

    <JsonProperty("valor_nota")>
    Public Property Valor_nota As Decimal?

End Class
End Namespace
