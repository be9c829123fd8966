' Holds one row of two Integers, a user string and a Date as a mutable object, and each property
' wraps its own private field. No field is nullable, so each getter returns its type default (0,
' Nothing or Date.MinValue) until a value is assigned. ColumnNames lazily creates and caches a
' per-instance column-names object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigSeguroAutoEscrituraInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property NumCsa_csae As Integer
		Get
			Return _NumCsa_csae
		End Get
		Set (ByVal value As Integer)
			_NumCsa_csae = value
		End Set
	End Property

	Private _NumCsa_csae As Integer

	Public Overridable Property CodigoEscritura_csae As Integer
		Get
			Return _CodigoEscritura_csae
		End Get
		Set (ByVal value As Integer)
			_CodigoEscritura_csae = value
		End Set
	End Property

	Private _CodigoEscritura_csae As Integer

	Public Overridable Property UsrCad_csae As String
		Get
			Return _UsrCad_csae
		End Get
		Set (ByVal value As String)
			_UsrCad_csae = value
		End Set
	End Property

	Private _UsrCad_csae As String

	Public Overridable Property DataCad_csae As Date
		Get
			Return _DataCad_csae
		End Get
		Set (ByVal value As Date)
			_DataCad_csae = value
		End Set
	End Property

	Private _DataCad_csae As Date


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Lazily built on first call and then reused for this instance through _columnNames.
	''' </summary>
	Public Function ColumnNames() As _ConfigSeguroAutoEscritura.ConfigSeguroAutoEscrituraColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigSeguroAutoEscritura.ConfigSeguroAutoEscrituraColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigSeguroAutoEscritura.ConfigSeguroAutoEscrituraColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so any subclass setter override runs during
	''' construction.
	''' </summary>
	Public Sub New(ByVal NumCsa_csae As Integer, ByVal CodigoEscritura_csae As Integer, ByVal UsrCad_csae As String, ByVal DataCad_csae As Date)

		Me.NumCsa_csae = NumCsa_csae
		Me.CodigoEscritura_csae = CodigoEscritura_csae
		Me.UsrCad_csae = UsrCad_csae
		Me.DataCad_csae = DataCad_csae
	End Sub


	#End Region

End Class
