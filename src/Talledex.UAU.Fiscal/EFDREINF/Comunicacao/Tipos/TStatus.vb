' XML model of a single event's return status, in the retornoEvento namespace. It holds a return
' code and description, then a wrapped list of occurrence items of the type defined in
' Comunicacao.Tipos.TRegistroOcorrencias. Element order is fixed at 0 to 2.
Imports System.Xml.Serialization
Namespace EFDREINF.Comunicacao.Tipos
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_05_01")>
<System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_05_01", IsNullable:=true)>
Public Class TStatus

	Private cdRetornoField As String

	Private descRetornoField As String

	''' <summary>
	''' The list starts empty, so the getter does not return Nothing until a caller assigns Nothing,
	''' and deserialized items are appended to it.
	''' </summary>
	Private dadosRegistroOcorrenciaEventoField As List(Of TRegistroOcorrenciasOcorrencias) = New List(Of TRegistroOcorrenciasOcorrencias)

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property cdRetorno As String
        Get
            Return Me.cdRetornoField
        End Get
        Set
            Me.cdRetornoField = value
        End Set
    End Property

	<System.Xml.Serialization.XmlElementAttribute(Order:=1)>
	Public Property descRetorno As String
        Get
            Return Me.descRetornoField
        End Get
        Set
            Me.descRetornoField = value
        End Set
    End Property

	''' <summary>
	''' XmlArray writes a &lt;dadosRegistroOcorrenciaEvento&gt; container with one
	''' &lt;ocorrencias&gt; child per item. With IsNullable False, Nothing entries are omitted
	''' rather than written with xsi:nil.
	''' </summary>
	<System.Xml.Serialization.XmlArrayAttribute(Order:=2)>
	<System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=false)>
	Public Property dadosRegistroOcorrenciaEvento As List(Of TRegistroOcorrenciasOcorrencias)
        Get
            Return Me.dadosRegistroOcorrenciaEventoField
        End Get
        Set
            Me.dadosRegistroOcorrenciaEventoField = value
        End Set
    End Property
End Class
End Namespace
