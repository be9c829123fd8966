' Holds the input for sending a remessa: an acao Char, usuario_logado, solicitante and acesso
' fields, ocorrencia and categoria codes, and an array of ParcelasTitularSelecionadas items.
Namespace UAUApi.Models.IntegracaoSPC
Public Class EnviarRemessaSPCRequest
    Public Property acao As Char
    Public Property usuario_logado As String
    Public Property empresasolicitantesp_c As Short
    Public Property numerosolicitantesp_c As String
    Public Property codigoacessosp_c As Integer
    Public Property senhasp_c As String
    Public Property codigo_ocorrencia As Integer
    Public Property tipo_ocorrencia As Byte
    Public Property codigo_categoria As String
    Public Property listaparcelastitular_selecionadas As ParcelasTitularSelecionadas()
End Class
End Namespace
