' Holds the procNFeGrupoZip element as two base64 elements, NFeZip and protNFeZip. The serializer
' turns them into byte arrays on reading and back into base64 text on writing.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NFe.Classes.Serializar

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TRetDownloadNFeRetNFeProcNFeGrupoZip
        Inherits Object
        Private nFeZipField As Byte()

        Private protNFeZipField As Byte()

        ''' <summary>
        ''' Neither property has a Specified flag, so a Nothing value is simply left out of the
        ''' output. The bytes are passed through here without any other processing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
        Public Property NFeZip() As Byte()
            Get
                Return Me.nFeZipField
            End Get
            Set(ByVal value As Byte())
                Me.nFeZipField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
        Public Property protNFeZip() As Byte()
            Get
                Return Me.protNFeZipField
            End Get
            Set(ByVal value As Byte())
                Me.protNFeZipField = value
            End Set
        End Property
    End Class

End Namespace
