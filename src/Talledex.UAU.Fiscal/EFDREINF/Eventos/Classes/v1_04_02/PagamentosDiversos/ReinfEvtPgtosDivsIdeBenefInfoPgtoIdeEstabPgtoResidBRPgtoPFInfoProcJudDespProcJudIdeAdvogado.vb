' Holds one ideAdvogado entry, an inscription type and an inscription number kept as strings, each
' written only while its Specified flag is True. It maps to an anonymous schema type and inherits
' the members of Comp.IAdvogado.
Imports System.Xml.Serialization


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos
	<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
	Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado
		Inherits Comp.IAdvogado

		''' <summary>
		''' Strings default to Nothing, and while tpInscAdvSpecified is False nothing is written for
		''' this value either way.
		''' </summary>
		Private tpInscAdvField As String

		Private tpInscAdvSpecifiedField As Boolean

		Private nrInscAdvField As String

		Private nrInscAdvSpecifiedField As Boolean


		''' <summary>
		''' The constructor sets the backing fields directly rather than going through the Specified
		''' properties, with the same result: both flags start False.
		''' </summary>
		Public Sub New()
			Me.tpInscAdvSpecifiedField = False
			Me.nrInscAdvSpecifiedField = False
		End Sub

		Public Property tpInscAdv() As String
			Get
				Return Me.tpInscAdvField
			End Get
			Set(ByVal value As String)
				Me.tpInscAdvField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpInscAdvSpecified() As Boolean
			Get
				Return Me.tpInscAdvSpecifiedField
			End Get
			Set(ByVal value As Boolean)
				Me.tpInscAdvSpecifiedField = value
			End Set
		End Property

		''' <summary>
		''' Kept as a String, so any leading zeros in the inscription number are written exactly as
		''' assigned.
		''' </summary>
		Public Property nrInscAdv() As String
			Get
				Return Me.nrInscAdvField
			End Get
			Set(ByVal value As String)
				Me.nrInscAdvField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property nrInscAdvSpecified() As Boolean
			Get
				Return Me.nrInscAdvSpecifiedField
			End Get
			Set(ByVal value As Boolean)
				Me.nrInscAdvSpecifiedField = value
			End Set
		End Property
	End Class


End Namespace
