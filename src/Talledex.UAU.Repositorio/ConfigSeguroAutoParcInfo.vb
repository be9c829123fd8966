' Holds one row of four typed values as a mutable object, and each property wraps its own private
' field. No field is nullable, so unset values read as 0, Nothing or Date.MinValue. ColumnNames
' lazily creates and caches a per-instance column-names object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigSeguroAutoParcInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property NumCsa_csap As Integer
		Get
			Return _NumCsa_csap
		End Get
		Set (ByVal value As Integer)
			_NumCsa_csap = value
		End Set
	End Property

	Private _NumCsa_csap As Integer

	''' <summary>
	''' A plain String with no check, so it may be Nothing or of any length. It is Nothing after the
	''' parameterless constructor.
	''' </summary>
	Public Overridable Property TipoPar_csap As String
		Get
			Return _TipoPar_csap
		End Get
		Set (ByVal value As String)
			_TipoPar_csap = value
		End Set
	End Property

	Private _TipoPar_csap As String

	Public Overridable Property UsrCad_csap As String
		Get
			Return _UsrCad_csap
		End Get
		Set (ByVal value As String)
			_UsrCad_csap = value
		End Set
	End Property

	Private _UsrCad_csap As String

	Public Overridable Property DataCad_csap As Date
		Get
			Return _DataCad_csap
		End Get
		Set (ByVal value As Date)
			_DataCad_csap = value
		End Set
	End Property

	Private _DataCad_csap As Date


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Builds the column-names object once per instance and returns the cached object on later
	''' calls.
	''' </summary>
	Public Function ColumnNames() As _ConfigSeguroAutoParc.ConfigSeguroAutoParcColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigSeguroAutoParc.ConfigSeguroAutoParcColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigSeguroAutoParc.ConfigSeguroAutoParcColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so a subclass's setter overrides already run
	''' during construction.
	''' </summary>
	Public Sub New(ByVal NumCsa_csap As Integer, ByVal TipoPar_csap As String, ByVal UsrCad_csap As String, ByVal DataCad_csap As Date)

		Me.NumCsa_csap = NumCsa_csap
		Me.TipoPar_csap = TipoPar_csap
		Me.UsrCad_csap = UsrCad_csap
		Me.DataCad_csap = DataCad_csap
	End Sub


	#End Region

End Class
