' Holds one record of ten values through overridable properties on a COM-visible class. The values
' are two Shorts, three Bytes, an integer, two dates and two strings. Unlike several similar
' classes, none of its fields is nullable, so every property can be read at any time. Unset fields
' return 0, Nothing or DateTime.MinValue. The full constructor assigns each argument through its
' setter, and the column-name helper is created lazily per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._HistFechaFiscalBancoConta


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HistFechaFiscalBancoContaInfo
	Inherits Info
	''' <summary>
	''' Every field here is a plain value or a string, so an object from the parameterless
	''' constructor reads as zeros, Nothing and DateTime.MinValue instead of failing.
	''' </summary>
	Private _NumHist_hffbc As Integer
	''' <summary>
	''' Both Short fields accept only -32768 to 32767, and all three Byte fields accept only 0 to
	''' 255.
	''' </summary>
	Private _Empresa_hffbc As Short
	Private _NumBanco_hffbc As Short
	Private _TipoFef_hffbc As Byte
	Private _Data_hffbc As DateTime
	Private _ContabilSocietario_hffbc As Byte
	Private _UsrCad_hffbc As String
	Private _DataAlt_hffbc As DateTime
	Private _Status_hffbc As Byte
	Private _Conta_hffbc As String
	Public Sub New()
	End Sub
	''' <summary>
	''' The setters run in parameter order, so a subclass override of a later setter can already see
	''' the earlier values.
	''' </summary>
	Public Sub New(NumHist_hffbc As Integer, Empresa_hffbc As Short, NumBanco_hffbc As Short, TipoFef_hffbc As Byte, Data_hffbc As DateTime, ContabilSocietario_hffbc As Byte, UsrCad_hffbc As String, DataAlt_hffbc As DateTime, Status_hffbc As Byte, Conta_hffbc As String)
		Me.NumHist_hffbc = NumHist_hffbc
		Me.Empresa_hffbc = Empresa_hffbc
		Me.NumBanco_hffbc = NumBanco_hffbc
		Me.TipoFef_hffbc = TipoFef_hffbc
		Me.Data_hffbc = Data_hffbc
		Me.ContabilSocietario_hffbc = ContabilSocietario_hffbc
		Me.UsrCad_hffbc = UsrCad_hffbc
		Me.DataAlt_hffbc = DataAlt_hffbc
		Me.Status_hffbc = Status_hffbc
		Me.Conta_hffbc = Conta_hffbc
	End Sub
	Public Overridable Property NumHist_hffbc() As Integer
		Get
			Return _NumHist_hffbc
		End Get
		Set(value As Integer)
			_NumHist_hffbc = value
		End Set
	End Property
	Public Overridable Property Empresa_hffbc() As Short
		Get
			Return _Empresa_hffbc
		End Get
		Set(value As Short)
			_Empresa_hffbc = value
		End Set
	End Property
	Public Overridable Property NumBanco_hffbc() As Short
		Get
			Return _NumBanco_hffbc
		End Get
		Set(value As Short)
			_NumBanco_hffbc = value
		End Set
	End Property
	Public Overridable Property TipoFef_hffbc() As Byte
		Get
			Return _TipoFef_hffbc
		End Get
		Set(value As Byte)
			_TipoFef_hffbc = value
		End Set
	End Property
	Public Overridable Property Data_hffbc() As DateTime
		Get
			Return _Data_hffbc
		End Get
		Set(value As DateTime)
			_Data_hffbc = value
		End Set
	End Property
	Public Overridable Property ContabilSocietario_hffbc() As Byte
		Get
			Return _ContabilSocietario_hffbc
		End Get
		Set(value As Byte)
			_ContabilSocietario_hffbc = value
		End Set
	End Property
	Public Overridable Property UsrCad_hffbc() As String
		Get
			Return _UsrCad_hffbc
		End Get
		Set(value As String)
			_UsrCad_hffbc = value
		End Set
	End Property
	Public Overridable Property DataAlt_hffbc() As DateTime
		Get
			Return _DataAlt_hffbc
		End Get
		Set(value As DateTime)
			_DataAlt_hffbc = value
		End Set
	End Property
	''' <summary>
	''' A Byte, so an unset status reads as 0.
	''' </summary>
	Public Overridable Property Status_hffbc() As Byte
		Get
			Return _Status_hffbc
		End Get
		Set(value As Byte)
			_Status_hffbc = value
		End Set
	End Property
	Public Overridable Property Conta_hffbc() As String
		Get
			Return _Conta_hffbc
		End Get
		Set(value As String)
			_Conta_hffbc = value
		End Set
	End Property
	''' <summary>
	''' Each instance creates its HistFechaFiscalBancoContaColumnNames once, on the first call, and
	''' returns it afterwards from the Static local.
	''' </summary>
	Function ColumnNames() As HistFechaFiscalBancoContaColumnNames
		Static nomesColunas As HistFechaFiscalBancoContaColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HistFechaFiscalBancoContaColumnNames()
		Return nomesColunas
	End Function
End Class
