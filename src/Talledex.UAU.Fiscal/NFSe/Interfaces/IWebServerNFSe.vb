' Describes an NFS-e web-service backend: its URL, whether it runs in homologation, whether it
' needs a certificate, and six parameterless Boolean operations.
Namespace NFSe.Interfaces
Public Interface IWebServerNFSe
    ReadOnly Property UrlWebService As String
    ReadOnly Property EmHomologacao As Boolean
    ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean
    Function EnviarLoteRps() As Boolean
    Function SituacaoLoteRps() As Boolean
    Function ConsultarLoteRps() As Boolean
    Function ConsultarRps() As Boolean
    Function ConsultarPeriodo() As Boolean
    Function CancelarRps() As Boolean
End Interface
End Namespace
