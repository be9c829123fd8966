' Notification kinds, sent as AcaoDetalhes.Tipo with implicit values 0 and 1.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.Serialization

<DataContract()>
Public Enum TipoAcaoNoficada
    <EnumMember()> ErroOcorrido
    <EnumMember()> AcaoExecutada

End Enum
