' Holds one educational-entity record as typed properties on the shared Info base. Values arrive
' either one at a time through the setters or all at once through the six-argument constructor. A
' column-names object is built on first request and cached for callers that map these properties
' to columns.
Imports System

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual interface from every public member, so adding, reordering or
''' re-signing members changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EntidadeEducativaInfo
	Inherits Info
	
#Region "Instance Variables"
	Private _CodPes_educ As integer
	Private _DataAlt_educ As datetime
	Private _UsrAlt_educ As string
	''' <summary>
	''' These two backing fields are nullable, but the properties and constructor take plain values,
	''' so they hold no value until assigned.
	''' </summary>
	Private _Anexos_educ As Nullable(Of byte)
	Private _NumEst_educ As Nullable(Of int16)
	Private _Numero_educ As integer
#End Region

#Region "Class Constructors"
	Public Sub New()
		MyBase.New()
	End Sub 
	
	Public Sub New(	ByVal CodPes_educ As integer, _
	ByVal DataAlt_educ As datetime, _
	ByVal UsrAlt_educ As string, _
	ByVal Anexos_educ As byte, _
	ByVal NumEst_educ As int16, _
	ByVal Numero_educ As integer )
		MyBase.New()

		' Assigns through the Overridable properties rather than the fields, so a subclass
		' override of a setter also runs during construction.
		Me.CodPes_educ = CodPes_educ
		Me.DataAlt_educ = DataAlt_educ
		Me.UsrAlt_educ = UsrAlt_educ
		Me.Anexos_educ = Anexos_educ
		Me.NumEst_educ = NumEst_educ
		Me.Numero_educ = Numero_educ
	End Sub
#End Region 

#Region "Class Property Declarations"
	Public Overridable Property CodPes_educ() As integer
		Get
			Return _CodPes_educ
		End Get
		Set(ByVal Value As integer)
			_CodPes_educ = Value
		End Set
	End Property
	Public Overridable Property DataAlt_educ() As datetime
		Get
			Return _DataAlt_educ
		End Get
		Set(ByVal Value As datetime)
			_DataAlt_educ = Value
		End Set
	End Property
	Public Overridable Property UsrAlt_educ() As string
		Get
			Return _UsrAlt_educ
		End Get
		Set(ByVal Value As string)
			_UsrAlt_educ = Value
		End Set
	End Property
	Public Overridable Property Anexos_educ() As byte
		Get
			Return _Anexos_educ
		End Get
		Set(ByVal Value As byte)
			_Anexos_educ = Value
		End Set
	End Property
	Public Overridable Property NumEst_educ() As int16
		Get
			Return _NumEst_educ
		End Get
		Set(ByVal Value As int16)
			_NumEst_educ = Value
		End Set
	End Property
	Public Overridable Property Numero_educ() As integer
		Get
			Return _Numero_educ
		End Get
		Set(ByVal Value As integer)
			_Numero_educ = Value
		End Set
	End Property
#End Region

#Region "ColumnNames"
	Private _ColumnNames As _EntidadeEducativa.EntidadeEducativaColumnNames
	''' <summary>
	''' Builds the object on the first call and returns that same instance on every later call for
	''' this record.
	''' </summary>
	Public Function ColumnNames() As _EntidadeEducativa.EntidadeEducativaColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _EntidadeEducativa.EntidadeEducativaColumnNames()
		End If
		Return _ColumnNames
	End Function
#End Region
	
End Class
