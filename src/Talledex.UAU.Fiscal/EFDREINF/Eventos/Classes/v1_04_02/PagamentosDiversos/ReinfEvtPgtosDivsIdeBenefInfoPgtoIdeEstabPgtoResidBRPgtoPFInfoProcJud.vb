' Holds one infoProcJud item: a process number, two integer-typed codes kept as strings, and two
' nested objects for expenses and resource origin. XmlSerializer writes each member only while its
' Specified flag is True. The nested objects carry their own flags, so a nested amount appears
' only when both the parent flag and the child's flag are set. The constructor starts all five
' flags False.
Imports System.Xml.Serialization


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos
	<System.Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud

		''' <summary>
		''' The process number is a String, so any leading zeros are kept, because it is never
		''' treated as a number here.
		''' </summary>
		Private _nrProcJud As String

		Private _nrProcJudSpecified As Boolean

		Private _codSusp As String

		Private _codSuspSpecified As Boolean

		Private _indOrigemRecursos As String

		Private _indOrigemRecursosSpecified As Boolean

		''' <summary>
		''' A single nested object for the process expenses, which holds its own list of ideAdvogado
		''' entries.
		''' </summary>
		Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

		Private _despProcJudSpecified As Boolean

		''' <summary>
		''' A single nested object, written as one origemRecursos element when it is assigned and
		''' flagged.
		''' </summary>
		Private _origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos

		Private _origemRecursosSpecified As Boolean

		Public Sub New()
			Me.nrProcJudSpecified = False
			Me.codSuspSpecified = False
			Me.indOrigemRecursosSpecified = False
			Me.despProcJudSpecified = False
			Me.origemRecursosSpecified = False
		End Sub

		Public Property nrProcJud() As String
			Get
				Return Me._nrProcJud
			End Get
			Set(ByVal value As String)
				Me._nrProcJud = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property nrProcJudSpecified() As Boolean
			Get
				Return Me._nrProcJudSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nrProcJudSpecified = value
			End Set
		End Property

		''' <summary>
		''' DataType integer sets the schema type to integer while the member stays a String, so the
		''' caller supplies the digits as text.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
		Public Property codSusp() As String
			Get
				Return Me._codSusp
			End Get
			Set(ByVal value As String)
				Me._codSusp = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property codSuspSpecified() As Boolean
			Get
				Return Me._codSuspSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._codSuspSpecified = value
			End Set
		End Property

		''' <summary>
		''' Uses the same integer-as-String mapping as codSusp.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
		Public Property indOrigemRecursos() As String
			Get
				Return Me._indOrigemRecursos
			End Get
			Set(ByVal value As String)
				Me._indOrigemRecursos = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indOrigemRecursosSpecified() As Boolean
			Get
				Return Me._indOrigemRecursosSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indOrigemRecursosSpecified = value
			End Set
		End Property

		''' <summary>
		''' Nothing by default, and assigning it without setting despProcJudSpecified still writes
		''' no despProcJud element.
		''' </summary>
		Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud
			Get
				Return Me._despProcJud
			End Get
			Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud)
				Me._despProcJud = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property despProcJudSpecified() As Boolean
			Get
				Return Me._despProcJudSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._despProcJudSpecified = value
			End Set
		End Property

		Public Property origemRecursos() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
			Get
				Return Me._origemRecursos
			End Get
			Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos)
				Me._origemRecursos = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property origemRecursosSpecified() As Boolean
			Get
				Return Me._origemRecursosSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._origemRecursosSpecified = value
			End Set
		End Property
	End Class


End Namespace
