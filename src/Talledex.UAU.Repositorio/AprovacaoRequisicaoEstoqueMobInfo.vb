' Holds eight typed values in one data object exposed to COM through the AutoDual class interface.
' It stores two Int64 numbers, an Int16, three strings, a Boolean and a DateTime. No field is
' nullable, so every getter is readable right after the empty constructor. At that point the
' numbers read zero, the strings read Nothing, the Boolean reads False and the date reads
' DateTime.MinValue. The full constructor sets all eight values through the Overridable setters in
' parameter order. ColumnNames lazily builds and caches a companion object per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoRequisicaoEstoqueMobInfo
Inherits Info

	''' <summary>
	''' These two numbers are Int64, so they cover the full 64-bit signed range rather than the
	''' Int32 range.
	''' </summary>
	Private _NumAprovReqEst_apRest As Int64
	Private _NumReqEst_apRest As Int64
	Private _EmpresaReqEst_apRest As Int16
	Private _ObraReqEst_apRest As System.String
	Private _ObservacaoReqEst_apRest As System.String
	''' <summary>
	''' This reads False both after the empty constructor and after an explicit False is stored, so
	''' the two cases cannot be told apart from this value alone.
	''' </summary>
	Private _AprovadaReqEst_apRest As Boolean
	Private _QuemAprovouReqEst_apRest As System.String
	Private _DataAprovReqEst_apRest As System.DateTime

	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument goes through its Overridable setter, so derived overrides run during
	''' construction.
	''' </summary>
	Public Sub New(
		ByVal NumAprovReqEst_apRest As Int64,
		ByVal NumReqEst_apRest As Int64,
		ByVal EmpresaReqEst_apRest As Int16,
		ByVal ObraReqEst_apRest As System.String,
		ByVal ObservacaoReqEst_apRest As System.String,
		ByVal AprovadaReqEst_apRest As Boolean,
		ByVal QuemAprovouReqEst_apRest As System.String,
		ByVal DataAprovReqEst_apRest As System.DateTime)

		Me.NumAprovReqEst_apRest = NumAprovReqEst_apRest
		Me.NumReqEst_apRest = NumReqEst_apRest
		Me.EmpresaReqEst_apRest = EmpresaReqEst_apRest
		Me.ObraReqEst_apRest = ObraReqEst_apRest
		Me.ObservacaoReqEst_apRest = ObservacaoReqEst_apRest
		Me.AprovadaReqEst_apRest = AprovadaReqEst_apRest
		Me.QuemAprovouReqEst_apRest = QuemAprovouReqEst_apRest
		Me.DataAprovReqEst_apRest = DataAprovReqEst_apRest
	End Sub

	Public Overridable Property NumAprovReqEst_apRest() As Int64
		Get
			Return _NumAprovReqEst_apRest
		End Get
		Set(value As Int64)
			_NumAprovReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property NumReqEst_apRest() As Int64
		Get
			Return _NumReqEst_apRest
		End Get
		Set(value As Int64)
			_NumReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property EmpresaReqEst_apRest() As Int16
		Get
			Return _EmpresaReqEst_apRest
		End Get
		Set(value As Int16)
			_EmpresaReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property ObraReqEst_apRest() As System.String
		Get
			Return _ObraReqEst_apRest
		End Get
		Set(value As System.String)
			_ObraReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property ObservacaoReqEst_apRest() As System.String
		Get
			Return _ObservacaoReqEst_apRest
		End Get
		Set(value As System.String)
			_ObservacaoReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property AprovadaReqEst_apRest() As Boolean
		Get
			Return _AprovadaReqEst_apRest
		End Get
		Set(value As Boolean)
			_AprovadaReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property QuemAprovouReqEst_apRest() As System.String
		Get
			Return _QuemAprovouReqEst_apRest
		End Get
		Set(value As System.String)
			_QuemAprovouReqEst_apRest = value
		End Set
	End Property

	Public Overridable Property DataAprovReqEst_apRest() As System.DateTime
		Get
			Return _DataAprovReqEst_apRest
		End Get
		Set(value As System.DateTime)
			_DataAprovReqEst_apRest = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoRequisicaoEstoqueMob.AprovacaoRequisicaoEstoqueMobColumnNames
	Public Function ColumnNames() As _AprovacaoRequisicaoEstoqueMob.AprovacaoRequisicaoEstoqueMobColumnNames
		' The first call creates the companion object; later calls on this instance return the
		' same one.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoRequisicaoEstoqueMob.AprovacaoRequisicaoEstoqueMobColumnNames()

		Return mColumnNames
	End Function
End Class
