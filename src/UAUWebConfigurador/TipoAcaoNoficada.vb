' Data-contract kinds that tag a notified action as an error or as done.
Imports System.Runtime.Serialization

<DataContract()>
Public Enum TipoAcaoNoficada As Integer
    <EnumMember()>
    ErroOcorrido
    <EnumMember()>
    AcaoExecutada
End Enum
