' Carries one record of ten values, including a Short, a Byte, a Double and a nullable Boolean,
' behind overridable properties on a COM-visible class. The full constructor passes each argument
' through the matching setter. TipoValor_halc is nullable only in storage: once set, it always
' holds True or False. The column-name helper is built lazily and kept per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._HistAlcada


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HistAlcadaInfo
	Inherits Info
	''' <summary>
	''' A Short limits this value to the range -32768 to 32767.
	''' </summary>
	Private _Empresa_halc As Short
	Private _Login_halc As String
	Private _Tipo_halc As Byte
	Private _Num_halc As Integer
	''' <summary>
	''' Stored as a binary floating-point Double, so a decimal value such as 0.1 is held only
	''' approximately.
	''' </summary>
	Private _Valor_halc As Double
	Private _UsrAlt_halc As String
	Private _DtAlt_halc As DateTime
	''' <summary>
	''' Empty until first assigned; the property and constructor take only plain Boolean, so no code
	''' path through this class clears it again.
	''' </summary>
	Private _TipoValor_halc As Nullable(Of Boolean)
	Private _Obra_halc As String
	Private _NumAlc_halc As Integer
	Public Sub New()
	End Sub
	''' <summary>
	''' Arguments are assigned in declaration order through the overridable setters, so every field,
	''' including the nullable Boolean, holds a value afterwards.
	''' </summary>
	Public Sub New(Empresa_halc As Short, Login_halc As String, Tipo_halc As Byte, Num_halc As Integer, Valor_halc As Double, UsrAlt_halc As String, DtAlt_halc As DateTime, TipoValor_halc As Boolean, Obra_halc As String, NumAlc_halc As Integer)
		Me.Empresa_halc = Empresa_halc
		Me.Login_halc = Login_halc
		Me.Tipo_halc = Tipo_halc
		Me.Num_halc = Num_halc
		Me.Valor_halc = Valor_halc
		Me.UsrAlt_halc = UsrAlt_halc
		Me.DtAlt_halc = DtAlt_halc
		Me.TipoValor_halc = TipoValor_halc
		Me.Obra_halc = Obra_halc
		Me.NumAlc_halc = NumAlc_halc
	End Sub
	Public Overridable Property Empresa_halc() As Short
		Get
			Return _Empresa_halc
		End Get
		Set(value As Short)
			_Empresa_halc = value
		End Set
	End Property
	Public Overridable Property Login_halc() As String
		Get
			Return _Login_halc
		End Get
		Set(value As String)
			_Login_halc = value
		End Set
	End Property
	Public Overridable Property Tipo_halc() As Byte
		Get
			Return _Tipo_halc
		End Get
		Set(value As Byte)
			_Tipo_halc = value
		End Set
	End Property
	Public Overridable Property Num_halc() As Integer
		Get
			Return _Num_halc
		End Get
		Set(value As Integer)
			_Num_halc = value
		End Set
	End Property
	Public Overridable Property Valor_halc() As Double
		Get
			Return _Valor_halc
		End Get
		Set(value As Double)
			_Valor_halc = value
		End Set
	End Property
	Public Overridable Property UsrAlt_halc() As String
		Get
			Return _UsrAlt_halc
		End Get
		Set(value As String)
			_UsrAlt_halc = value
		End Set
	End Property
	Public Overridable Property DtAlt_halc() As DateTime
		Get
			Return _DtAlt_halc
		End Get
		Set(value As DateTime)
			_DtAlt_halc = value
		End Set
	End Property
	Public Overridable Property TipoValor_halc() As Boolean
		Get
			' Converting an empty Nullable(Of Boolean) to Boolean raises
			' InvalidOperationException, so this read fails on an object built without arguments
			' until the setter has been called.
			Return _TipoValor_halc
		End Get
		Set(value As Boolean)
			_TipoValor_halc = value
		End Set
	End Property
	Public Overridable Property Obra_halc() As String
		Get
			Return _Obra_halc
		End Get
		Set(value As String)
			_Obra_halc = value
		End Set
	End Property
	Public Overridable Property NumAlc_halc() As Integer
		Get
			Return _NumAlc_halc
		End Get
		Set(value As Integer)
			_NumAlc_halc = value
		End Set
	End Property
	''' <summary>
	''' The Static local keeps this instance's HistAlcadaColumnNames, which is created on the first
	''' call.
	''' </summary>
	Function ColumnNames() As HistAlcadaColumnNames
		Static nomesColunas As HistAlcadaColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HistAlcadaColumnNames()
		Return nomesColunas
	End Function
End Class
