Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FixaFuncInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _NumCapRH_FF As Integer
	Overridable Public Property NumCapRH_FF() As Integer
		Get
			NumCapRH_FF = _NumCapRH_FF
		End Get
		
		Set(ByVal value As Integer)
			_NumCapRH_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' As a Short this takes -32768 to 32767; with Option Strict off, an out-of-range assignment
	''' throws OverflowException at run time.
	''' </summary>
	Private _CodProvDesc_FF As Short
	Overridable Public Property CodProvDesc_FF() As Short
		Get
			CodProvDesc_FF = _CodProvDesc_FF
		End Get
		
		Set(ByVal value As Short)
			_CodProvDesc_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' The field is Nullable(Of Double) but the property is Double; the getter's implicit
	''' conversion throws InvalidOperationException while the field is empty, and any assignment
	''' fills it.
	''' </summary>
	Private _Qtde_FF As Nullable(Of Double)
	Overridable Public Property Qtde_FF() As Double
		Get
			Qtde_FF = _Qtde_FF
		End Get
		
		Set(ByVal value As Double)
			_Qtde_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' This uses the same nullable pattern as Qtde_FF, so it must be assigned before it is read.
	''' </summary>
	Private _Valor_FF As Nullable(Of Double)
	Overridable Public Property Valor_FF() As Double
		Get
			Valor_FF = _Valor_FF
		End Get
		
		Set(ByVal value As Double)
			_Valor_FF = value
		End Set
		
	End Property
	
	Private _UsrAlt_FF As String
	Overridable Public Property UsrAlt_FF() As String
		Get
			UsrAlt_FF = _UsrAlt_FF
		End Get
		
		Set(ByVal value As String)
			_UsrAlt_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a nullable Date behind a Date property, so it must be assigned before it is read.
	''' </summary>
	Private _DataAlt_FF As Nullable(Of Date)
	Overridable Public Property DataAlt_FF() As Date
		Get
			DataAlt_FF = _DataAlt_FF
		End Get
		
		Set(ByVal value As Date)
			_DataAlt_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' Both a nullable field and a Byte property apply: reading while the field is empty throws
	''' InvalidOperationException, and assigning above 255 throws OverflowException.
	''' </summary>
	Private _Anexos_FF As Nullable(Of Byte)
	Overridable Public Property Anexos_FF() As Byte
		Get
			Anexos_FF = _Anexos_FF
		End Get
		
		Set(ByVal value As Byte)
			_Anexos_FF = value
		End Set
		
	End Property
	
	Private _QtdeReal_FF As Nullable(Of Double)
	Overridable Public Property QtdeReal_FF() As Double
		Get
			QtdeReal_FF = _QtdeReal_FF
		End Get
		
		Set(ByVal value As Double)
			_QtdeReal_FF = value
		End Set
		
	End Property
	
	''' <summary>
	''' The same two rules apply as for Anexos_FF.
	''' </summary>
	Private _ParametroQtde_FF As Nullable(Of Byte)
	Overridable Public Property ParametroQtde_FF() As Byte
		Get
			ParametroQtde_FF = _ParametroQtde_FF
		End Get
		
		Set(ByVal value As Byte)
			_ParametroQtde_FF = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Creates the column-name object lazily and caches it in m_ColumnNames for reuse.
	''' </summary>
	Public Function ColumnNames() As _FixaFunc.FixaFuncColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FixaFunc.FixaFuncColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FixaFunc.FixaFuncColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Sends each argument through its overridable setter, so all six nullable fields hold values
	''' once construction finishes.
	''' </summary>
	Public Sub New(ByVal NumCapRH_FF As Integer, ByVal CodProvDesc_FF As Short, ByVal Qtde_FF As Double, ByVal Valor_FF As Double, ByVal UsrAlt_FF As String, ByVal DataAlt_FF As Date, ByVal Anexos_FF As Byte, ByVal QtdeReal_FF As Double, ByVal ParametroQtde_FF As Byte)
		MyBase.New()
		Me.NumCapRH_FF = NumCapRH_FF
		Me.CodProvDesc_FF = CodProvDesc_FF
		Me.Qtde_FF = Qtde_FF
		Me.Valor_FF = Valor_FF
		Me.UsrAlt_FF = UsrAlt_FF
		Me.DataAlt_FF = DataAlt_FF
		Me.Anexos_FF = Anexos_FF
		Me.QtdeReal_FF = QtdeReal_FF
		Me.ParametroQtde_FF = ParametroQtde_FF
	End Sub

End Class
