' Plain configuration record with no logic; the nullable channel number and the two nullable flags
' stay Nothing when absent, while the other value properties default to zero or False.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.Atendimento
Public Class ConfigAtendimentoUAUWEB
    Public Property num_cfgatdweb As Integer
    Public Property atinat_cfgatdweb As Byte
    Public Property usrresp_cfgatdweb As String
    Public Property numcanalcomunicacao_cfgatdweb As Nullable(Of Integer)
    Public Property permiteacompanhamento_cfgatdweb As Nullable(Of Boolean)
    Public Property retoraten_cfgatdweb As Boolean
    Public Property visualizaatendcateguauweb_cfgatdweb As Nullable(Of Boolean)
End Class
End Namespace
