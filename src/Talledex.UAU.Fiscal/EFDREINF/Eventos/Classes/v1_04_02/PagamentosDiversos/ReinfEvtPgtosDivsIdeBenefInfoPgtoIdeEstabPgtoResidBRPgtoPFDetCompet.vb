' Holds one detCompet item: a period indicator, a reference period and a taxable amount, each
' controlled by its own Specified flag when XmlSerializer writes it.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

	<System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
   System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet

		''' <summary>
		''' A plain String with no attribute, written as indPerReferencia text exactly as assigned.
		''' </summary>
		Private _indPerReferencia As String

		Private _indPerReferenciaSpecified As Boolean

		Private _perRefPagto As String

		Private _perRefPagtoSpecified As Boolean

		Private _vlrRendTributavel As Decimal

		Private _vlrRendTributavelSpecified As Boolean

		Public Sub New()
			Me.indPerReferenciaSpecified = False
			Me.perRefPagtoSpecified = False
			Me.vlrRendTributavelSpecified = False
		End Sub

		Public Property indPerReferencia() As String
			Get
				Return Me._indPerReferencia
			End Get
			Set(ByVal value As String)
				Me._indPerReferencia = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property indPerReferenciaSpecified() As Boolean
			Get
				Return Me._indPerReferenciaSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indPerReferenciaSpecified = value
			End Set
		End Property

		''' <summary>
		''' perRefPagto is a String rather than a Date, so the text format of the period is up to
		''' the caller, and nothing here parses or checks it.
		''' </summary>
		Public Property perRefPagto() As String
			Get
				Return Me._perRefPagto
			End Get
			Set(ByVal value As String)
				Me._perRefPagto = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property perRefPagtoSpecified() As Boolean
			Get
				Return Me._perRefPagtoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._perRefPagtoSpecified = value
			End Set
		End Property

		''' <summary>
		''' Shares its name with the parent's vlrRendTributavel but holds a separate value for each
		''' detCompet item, and neither value feeds the other in this code.
		''' </summary>
		Public Property vlrRendTributavel() As Decimal
			Get
				Return Me._vlrRendTributavel
			End Get
			Set(ByVal value As Decimal)
				Me._vlrRendTributavel = value
			End Set
		End Property

		''' <summary>
		''' Starts False, so each item added to the parent list needs this set before its amount
		''' appears.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrRendTributavelSpecified() As Boolean
			Get
				Return Me._vlrRendTributavelSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrRendTributavelSpecified = value
			End Set
		End Property
	End Class

End Namespace
