''' <summary>
''' Sends SMS either from a DataSet, returning a Mensagem list, or from one info record, returning
''' one Mensagem.
''' </summary>
Public Interface IEnvioSMS
    Function EnviarSMS(ByVal dadosSMS As DataSet) As List(Of Mensagem)
    Function EnviarSMS(ByVal infoUauSMS As Repositorio.InfoUAUSMSInfo) As Mensagem
    Function TratarMensagemRetorno(ByVal mensagem As String) As Mensagem
End Interface
