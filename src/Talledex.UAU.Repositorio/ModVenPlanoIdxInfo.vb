' Holds six values of one record behind Overridable properties and exposes them to COM through an
' AutoDual class interface. The full constructor first runs the empty one, then assigns each value
' through its setter, so derived overrides of those setters run during construction. Only
' DataIni_MvIdx is backed by a Nullable, so it is the only getter that can throw. ColumnNames
' returns one cached ModVenPlanoIdxColumnNames per instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _ModVenPlanoIdx
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenPlanoIdxInfo
	 Inherits Info

    Private _NumMven_MvIdx As Integer
    Private _NumPlano_MvIdx As Integer
    Private _CodIdx_MvIdx As String
    Private _BuscaDtContr_MvIdx As [Byte]
    ''' <summary>
    ''' Empty on an object built with the parameterless constructor. The plain fields around it read
    ''' 0 or Nothing, but this one throws InvalidOperationException if read before it is set.
    ''' </summary>
    Private _DataIni_MvIdx As Nullable(Of Date)
    Private _QtdDifMesesDtContr_MvIdx As Int32


	Public Sub New()

	End Sub

	''' <summary>
	''' Fills DataIni_MvIdx with a plain Date, so a row built here never has an empty start date.
	''' </summary>
	Public Sub New(
		ByVal NumMven_MvIdx As Integer, 
		ByVal NumPlano_MvIdx As Integer, 
		ByVal CodIdx_MvIdx As string, 
		ByVal BuscaDtContr_MvIdx As [Byte], 
		ByVal DataIni_MvIdx As Date, 
		ByVal QtdDifMesesDtContr_MvIdx As Int32
		)

' Runs the empty constructor, and through it the base constructor, before any value is assigned.
Me.New()

				Me.NumMven_MvIdx = NumMven_MvIdx 
				Me.NumPlano_MvIdx = NumPlano_MvIdx 
				Me.CodIdx_MvIdx = CodIdx_MvIdx 
				Me.BuscaDtContr_MvIdx = BuscaDtContr_MvIdx 
				Me.DataIni_MvIdx = DataIni_MvIdx 
				Me.QtdDifMesesDtContr_MvIdx = QtdDifMesesDtContr_MvIdx 

	End Sub

	Public Overridable Property NumMven_MvIdx() As Integer
		Get
			Return _NumMven_MvIdx
		End Get
		Set
			_NumMven_MvIdx = Value
		End Set
	End Property

	Public Overridable Property NumPlano_MvIdx() As Integer
		Get
			Return _NumPlano_MvIdx
		End Get
		Set
			_NumPlano_MvIdx = Value
		End Set
	End Property

	Public Overridable Property CodIdx_MvIdx() As string
		Get
			Return _CodIdx_MvIdx
		End Get
		Set
			_CodIdx_MvIdx = Value
		End Set
	End Property

	Public Overridable Property BuscaDtContr_MvIdx() As [Byte]
		Get
			Return _BuscaDtContr_MvIdx
		End Get
		Set
			_BuscaDtContr_MvIdx = Value
		End Set
	End Property

	Public Overridable Property DataIni_MvIdx() As Date
		Get
			' Reads .Value without checking HasValue, so an object made with the parameterless
			' constructor needs this date assigned before any read.
			Return _DataIni_MvIdx.Value
		End Get
		Set
			_DataIni_MvIdx = Value
		End Set
	End Property

	Public Overridable Property QtdDifMesesDtContr_MvIdx() As Int32
		Get
			Return _QtdDifMesesDtContr_MvIdx
		End Get
		Set
			_QtdDifMesesDtContr_MvIdx = Value
		End Set
	End Property

	''' <summary>
	''' Created on the first ColumnNames call and reused by this instance afterwards.
	''' </summary>
	Private _columnNames As _ModVenPlanoIdx.ModVenPlanoIdxColumnNames
	Public Function ColumnNames() As _ModVenPlanoIdx.ModVenPlanoIdxColumnNames
	  If (_columnNames Is Nothing) Then
	     _columnNames = New _ModVenPlanoIdx.ModVenPlanoIdxColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
