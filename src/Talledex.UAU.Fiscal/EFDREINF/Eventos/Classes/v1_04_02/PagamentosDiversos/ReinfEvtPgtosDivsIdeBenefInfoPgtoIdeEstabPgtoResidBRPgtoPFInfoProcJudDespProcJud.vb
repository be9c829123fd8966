' Holds the expenses of one infoProcJud item, two amounts and a list of ideAdvogado entries, each
' written by XmlSerializer only while its Specified flag is True.
Imports System.Xml.Serialization


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos
	<System.Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

		''' <summary>
		''' The Decimal fields default to 0, so only the flags decide whether an amount appears.
		''' </summary>
		Private _vlrDespCustas As Decimal

		Private _vlrDespCustasSpecified As Boolean

		Private _vlrDespAdvogados As Decimal

		Private _vlrDespAdvogadosSpecified As Boolean

		''' <summary>
		''' Starts as Nothing and is never created here, so callers must assign a List before adding
		''' entries.
		''' </summary>
		Private _ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)

		Private _ideAdvogadoSpecified As Boolean

		Public Sub New()
			Me.vlrDespCustasSpecified = False
			Me.vlrDespAdvogadosSpecified = False
			Me.ideAdvogadoSpecified = False
		End Sub

		Public Property vlrDespCustas() As Decimal
			Get
				Return Me._vlrDespCustas
			End Get
			Set(ByVal value As Decimal)
				Me._vlrDespCustas = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property vlrDespCustasSpecified() As Boolean
			Get
				Return Me._vlrDespCustasSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrDespCustasSpecified = value
			End Set
		End Property

		Public Property vlrDespAdvogados() As Decimal
			Get
				Return Me._vlrDespAdvogados
			End Get
			Set(ByVal value As Decimal)
				Me._vlrDespAdvogados = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property vlrDespAdvogadosSpecified() As Boolean
			Get
				Return Me._vlrDespAdvogadosSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrDespAdvogadosSpecified = value
			End Set
		End Property

		''' <summary>
		''' Each list item becomes its own ideAdvogado element directly under despProcJud, with no
		''' wrapping element, so three entries give three sibling elements.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>
		Public Property ideAdvogado() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)
			Get
				Return Me._ideAdvogado
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado))
				Me._ideAdvogado = value
			End Set
		End Property

		''' <summary>
		''' A filled ideAdvogado list is still skipped while this stays False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property ideAdvogadoSpecified() As Boolean
			Get
				Return Me._ideAdvogadoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ideAdvogadoSpecified = value
			End Set
		End Property
	End Class

End Namespace
