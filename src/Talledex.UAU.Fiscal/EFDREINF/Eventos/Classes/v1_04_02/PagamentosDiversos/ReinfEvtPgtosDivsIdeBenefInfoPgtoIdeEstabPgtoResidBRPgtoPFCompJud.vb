' Holds the two amounts of a compJud element; XmlSerializer writes each one only while its
' Specified flag is True, and the constructor leaves both flags False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

	<System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
   System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

		''' <summary>
		''' Decimal defaults to 0, so vlrCompAnoCalendSpecified is what separates a written 0 from
		''' no element at all.
		''' </summary>
		Private _vlrCompAnoCalend As Decimal

		Private _vlrCompAnoCalendSpecified As Boolean

		Private _vlrCompAnoAnt As Decimal

		Private _vlrCompAnoAntSpecified As Boolean

		Public Sub New()
			Me.vlrCompAnoCalendSpecified = False
			Me.vlrCompAnoAntSpecified = False
		End Sub

		Public Property vlrCompAnoCalend() As Decimal
			Get
				Return Me._vlrCompAnoCalend
			End Get
			Set(ByVal value As Decimal)
				Me._vlrCompAnoCalend = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrCompAnoCalendSpecified() As Boolean
			Get
				Return Me._vlrCompAnoCalendSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrCompAnoCalendSpecified = value
			End Set
		End Property

		Public Property vlrCompAnoAnt() As Decimal
			Get
				Return Me._vlrCompAnoAnt
			End Get
			Set(ByVal value As Decimal)
				Me._vlrCompAnoAnt = value
			End Set
		End Property

		''' <summary>
		''' For example, vlrCompAnoAnt = 80.00 with this flag False gives a compJud element holding
		''' only vlrCompAnoCalend, or no children at all if that flag is also False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vlrCompAnoAntSpecified() As Boolean
			Get
				Return Me._vlrCompAnoAntSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrCompAnoAntSpecified = value
			End Set
		End Property
	End Class

End Namespace
