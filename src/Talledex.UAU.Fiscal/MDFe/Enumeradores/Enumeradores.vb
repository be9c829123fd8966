' Plain enumerations with no XML mappings, used by the MDF-e code for column kinds, services,
' communication types, event codes, manifest states and environments.
Namespace MDFe.Enumeradores
Public Enum EnTipoColuna
    Texto
    Inteiro
    Data
    Decimo
    TipoComplexo
    Enumerador
    Lista
    Choice
    [SByte]
    NonNegativeInteger
    UInt32
    [ULong]
    [Byte]
    DataHora
    Objeto

End Enum
Public Enum ServicosMDFe
    CriarEnviarLote = 1
    ConsultarRecibo
    ConsultarProtocolo
    Cancelar
    Encerrar
End Enum
Public Enum TipoComunicacao
    Recepcao = 1
    RetornoRecepcao
    RecepcaoEvento
    ConsultaProtocolo
    Status
    RecepcaoSinc
End Enum
<System.Runtime.InteropServices.ComVisible(False)>
Public Enum EnMDFeGerais
    ''' <summary>
    ''' Explicit numbers are kept as given, so CInt(EnMDFeGerais.Cancelamento) yields 110111.
    ''' </summary>
    Manifesto = 1
    Cancelamento = 110111
    Encerramento = 110112
    Inclusao = 110114
    Passagem = 310620
End Enum

''' <summary>
''' Starts at 0, so NaoEnviado is the default of an unassigned field.
''' </summary>
Public Enum EnSituacaoManifesto
    NaoEnviado
    Enviado
    Rejeitado
    Autorizado
    Cancelado
    Encerrado
End Enum
Public Enum EnTipoAmbiente
    Producao = 1
    Homologacao
End Enum
End Namespace
