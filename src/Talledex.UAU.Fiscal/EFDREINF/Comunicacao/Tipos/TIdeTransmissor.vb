' Holds the transmitter's inscription type and number; both Specified flags default to True, so
' XmlSerializer writes both elements.
Imports System.Xml.Serialization
Namespace EFDREINF.Comunicacao.Tipos
Public Class TIdeTransmissor
    Public Property tpInsc As Integer
    <XmlIgnore>
    Public Property tpInscSpecified As Boolean = True

    Public Property nrInsc As String
    <XmlIgnore>
    Public Property nrInscSpecified As Boolean = True


End Class
End Namespace
