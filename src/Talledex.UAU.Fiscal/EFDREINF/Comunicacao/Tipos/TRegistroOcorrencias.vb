' XML model of the occurrence records returned for an event batch, in the retornoLoteEventos
' namespace. TRegistroOcorrencias is a plain list of TRegistroOcorrenciasOcorrencias items. Each
' item holds four text values: type, error location, code and description. The item class is also
' used by Comunicacao.Tipos.TStatus for its per-event occurrence list.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.Tipos
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01")>
<System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=true)>
Public Class TRegistroOcorrencias

	''' <summary>
	''' Without an XmlArray wrapper, each list item becomes a repeated sibling &lt;ocorrencias&gt;
	''' element directly under the root. The list starts empty, so deserialization appends to it,
	''' and an empty list writes no elements.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)>
	Public Property ocorrencias As List(Of TRegistroOcorrenciasOcorrencias) = New List(Of TRegistroOcorrenciasOcorrencias)

End Class


<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01")>
Public Class TRegistroOcorrenciasOcorrencias

	''' <summary>
	''' Backing fields hold raw text exactly as read from or written to XML.
	''' </summary>
	Private tipoField As String
	Private localizacaoErroAvisoField As String
	Private codigoField As String
	Private descricaoField As String

	''' <summary>
	''' Once Order is set on one member, XmlSerializer requires it on every member. Orders 0 to 3
	''' fix the element sequence tipo, localizacaoErroAviso, codigo, descricao. The integer DataType
	''' types the element as xs:integer while the value stays a String.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
	Public Property tipo As String
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property

	<System.Xml.Serialization.XmlElementAttribute(Order:=1)>
	Public Property localizacaoErroAviso As String
        Get
            Return Me.localizacaoErroAvisoField
        End Get
        Set
            Me.localizacaoErroAvisoField = value
        End Set
    End Property

	<System.Xml.Serialization.XmlElementAttribute(Order:=2)>
	Public Property codigo As String
        Get
            Return Me.codigoField
        End Get
        Set
            Me.codigoField = value
        End Set
    End Property

	<System.Xml.Serialization.XmlElementAttribute(Order:=3)>
	Public Property descricao As String
        Get
            Return Me.descricaoField
        End Get
        Set
            Me.descricaoField = value
        End Set
    End Property
End Class
End Namespace
