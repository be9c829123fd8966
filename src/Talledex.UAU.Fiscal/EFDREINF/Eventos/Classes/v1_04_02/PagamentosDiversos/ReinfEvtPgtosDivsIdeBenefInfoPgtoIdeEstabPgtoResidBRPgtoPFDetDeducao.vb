' Holds one detDeducao item, a deduction type indicator and its amount, each written only while
' its Specified flag is True.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

	<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao

		Private _indTpDeducao As String

		Private _indTpDeducaoSpecified As Boolean

		Private _vlrDeducao As Decimal

		Private _vlrDeducaoSpecified As Boolean

		Public Sub New()
			Me.indTpDeducaoSpecified = False
			Me.vlrDeducaoSpecified = False
		End Sub

		''' <summary>
		''' Kept as free text, and no code here limits which type codes it may hold.
		''' </summary>
		Public Property indTpDeducao() As String
			Get
				Return Me._indTpDeducao
			End Get
			Set(ByVal value As String)
				Me._indTpDeducao = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property indTpDeducaoSpecified() As Boolean
			Get
				Return Me._indTpDeducaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indTpDeducaoSpecified = value
			End Set
		End Property

		''' <summary>
		''' For example, vlrDeducao = 300.00 with vlrDeducaoSpecified True writes the amount, while
		''' the same value with the flag False leaves the item with no vlrDeducao element.
		''' </summary>
		Public Property vlrDeducao() As Decimal
			Get
				Return Me._vlrDeducao
			End Get
			Set(ByVal value As Decimal)
				Me._vlrDeducao = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrDeducaoSpecified() As Boolean
			Get
				Return Me._vlrDeducaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrDeducaoSpecified = value
			End Set
		End Property
	End Class

End Namespace
