' Holds the single amount of a depJudicial element, written only when vlrDepJudicialSpecified is
' True.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

	<System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
   System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

		Private _vlrDepJudicial As Decimal

		Private _vlrDepJudicialSpecified As Boolean

		Public Sub New()
			Me.vlrDepJudicialSpecified = False
		End Sub

		''' <summary>
		''' Once the flag is True, a 0 amount is still written, and the value alone never causes any
		''' output.
		''' </summary>
		Public Property vlrDepJudicial() As Decimal
			Get
				Return Me._vlrDepJudicial
			End Get
			Set(ByVal value As Decimal)
				Me._vlrDepJudicial = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrDepJudicialSpecified() As Boolean
			Get
				Return Me._vlrDepJudicialSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrDepJudicialSpecified = value
			End Set
		End Property
	End Class

End Namespace
