' Enumerations for the national NFS-e model; members with XmlEnum attributes are read and written
' as their code text.
Namespace NFSe.Modelos.Nacional.Enum
Public Enum StatusProcessamento
    <Xml.Serialization.XmlEnum("1")>
    NAO_RECEBIDO = 1

    <Xml.Serialization.XmlEnum("2")>
    NAO_PROCESSADO = 2

    <Xml.Serialization.XmlEnum("3")>
    PROCESSADO_COM_ERROS = 3

    <Xml.Serialization.XmlEnum("4")>
    PROCESSADO_COM_SUCESSO = 4

    'SistemaProprio
    NENHUM_DOCUMENTO_LOCALIZADO = 101
    DOCUMENTOS_LOCALIZADOS = 102
End Enum

Public Enum MotivoCancelamento
    <Xml.Serialization.XmlEnum("1")>
    ERRO_EMISSAO = 1

    <Xml.Serialization.XmlEnum("2")>
    SERVICO_NAO_PRESTADO = 2
End Enum

''' <summary>
''' Numbers differ from codes: PROPRIO holds 0 but is written as "1", and NACIONAL holds 1 but is
''' written as "2", so CInt does not give the XML code.
''' </summary>
Public Enum TipoAmbienteEmissao
    <Xml.Serialization.XmlEnum("1")>
    PROPRIO = 0

    <Xml.Serialization.XmlEnum("2")>
    NACIONAL = 1
End Enum
End Namespace
