' Data-contract enum that tells an error apart from an executed action.
Imports System.Runtime.Serialization


<DataContract()>
Public Enum TipoAcaoNoficada

    <EnumMember()>
    ErroOcorrido
    <EnumMember()>
    AcaoExecutada

End Enum
