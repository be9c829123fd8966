Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FichaMovFuncInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _NumCapRH_FicMov As Integer
	Overridable Public Property NumCapRH_FicMov() As Integer
		Get
			NumCapRH_FicMov = _NumCapRH_FicMov
		End Get
		
		Set(ByVal value As Integer)
			_NumCapRH_FicMov = value
		End Set
		
	End Property
	
	Private _NumFicha_FicMov As Short
	Overridable Public Property NumFicha_FicMov() As Short
		Get
			NumFicha_FicMov = _NumFicha_FicMov
		End Get
		
		Set(ByVal value As Short)
			_NumFicha_FicMov = value
		End Set
		
	End Property
	
	''' <summary>
	''' With Option Strict off, assigning a value outside 0 to 255, such as 256, throws
	''' OverflowException at run time instead of failing to compile.
	''' </summary>
	Private _NumToc_FicMov As Byte
	Overridable Public Property NumToc_FicMov() As Byte
		Get
			NumToc_FicMov = _NumToc_FicMov
		End Get
		
		Set(ByVal value As Byte)
			_NumToc_FicMov = value
		End Set
		
	End Property
	
	Private _NumMov_FicMov As Integer
	Overridable Public Property NumMov_FicMov() As Integer
		Get
			NumMov_FicMov = _NumMov_FicMov
		End Get
		
		Set(ByVal value As Integer)
			_NumMov_FicMov = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Creates the column-name object once per instance and returns the cached one on every later
	''' call.
	''' </summary>
	Public Function ColumnNames() As _FichaMovFunc.FichaMovFuncColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FichaMovFunc.FichaMovFuncColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FichaMovFunc.FichaMovFuncColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Routes each argument through its overridable property, so subclass overrides take effect
	''' during construction; without Me., each assignment would target the parameter itself.
	''' </summary>
	Public Sub New(ByVal NumCapRH_FicMov As Integer, ByVal NumFicha_FicMov As Short, ByVal NumToc_FicMov As Byte, ByVal NumMov_FicMov As Integer)
		MyBase.New()
		Me.NumCapRH_FicMov = NumCapRH_FicMov
		Me.NumFicha_FicMov = NumFicha_FicMov
		Me.NumToc_FicMov = NumToc_FicMov
		Me.NumMov_FicMov = NumMov_FicMov
	End Sub

End Class
