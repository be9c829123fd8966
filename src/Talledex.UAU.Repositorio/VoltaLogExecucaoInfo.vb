''' <summary>
''' Holds eight values of one record in Private fields behind Overridable properties and hands out a
''' column-names object that is created lazily. Tipo_vle, DataExecucao_vle and LogErro_vle are
''' Nullable fields exposed as a plain Byte or Date through .Value. After the parameterless
''' constructor those three must be set before they are read, whereas the full constructor sets all
''' eight.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VoltaLogExecucaoInfo
	Inherits Talledex.UAU.DAL.Info
	
	
#Region "Definice de Variaveis"
	
	Private _Empresa_vle As Short
	Private _Obra_vle As String
	Private _Mes_vle As Date
	Private _Num_vle As Integer
	Private _Tipo_vle As Nullable(Of Byte)
	Private _Log_vle As String
	Private _DataExecucao_vle As Nullable(Of Date)
	Private _LogErro_vle As Nullable(Of Byte)
	
#End Region
	
	#region "Construtores"
	
	''' <summary>
	''' The non-nullable fields start at defaults: zero for Empresa_vle and Num_vle, Date.MinValue
	''' for Mes_vle, and Nothing for Obra_vle and Log_vle.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
	
	
	Public Sub New( _
				ByVal Empresa_vle As Short, _
				ByVal Obra_vle As String, _
				ByVal Mes_vle As Date, _
				ByVal Num_vle As Integer, _
				ByVal Tipo_vle As Byte, _
				ByVal Log_vle As String, _
				ByVal DataExecucao_vle As Date, _
				ByVal LogErro_vle As Byte)
		
		MyBase.New()
		
		' Goes through the Overridable setters, so subclass overrides run during construction; Me.
		' picks the property over the same-named parameter.
		Me.Empresa_vle = Empresa_vle
		Me.Obra_vle = Obra_vle
		Me.Mes_vle = Mes_vle
		Me.Num_vle = Num_vle
		Me.Tipo_vle = Tipo_vle
		Me.Log_vle = Log_vle
		Me.DataExecucao_vle = DataExecucao_vle
		Me.LogErro_vle = LogErro_vle
	End Sub
	
#End Region
	
#Region "Propriedades"
	
	Public Overridable Property Empresa_vle() As Short
		Get
			Return _Empresa_vle
		End Get
		Set
			_Empresa_vle = Value
		End Set
	End Property
	
	Public Overridable Property Obra_vle() As String
		Get
			Return _Obra_vle
		End Get
		Set
			_Obra_vle = Value
		End Set
	End Property
	
	Public Overridable Property Mes_vle() As Date
		Get
			Return _Mes_vle
		End Get
		Set
			_Mes_vle = Value
		End Set
	End Property
	
	Public Overridable Property Num_vle() As Integer
		Get
			Return _Num_vle
		End Get
		Set
			_Num_vle = Value
		End Set
	End Property
	
	Public Overridable Property Tipo_vle() As Byte
		Get
			' Reading .Value on the empty Nullable throws InvalidOperationException; setting any
			' Byte, including 0, makes the field non-empty.
			Return _Tipo_vle.Value
		End Get
		Set
			_Tipo_vle = Value
		End Set
	End Property
	
	Public Overridable Property Log_vle() As String
		Get
			Return _Log_vle
		End Get
		Set
			_Log_vle = Value
		End Set
	End Property
	
	Public Overridable Property DataExecucao_vle() As Date
		Get
			' Throws until set, unlike Mes_vle, whose plain Date reads Date.MinValue when never
			' assigned.
			Return _DataExecucao_vle.Value
		End Get
		Set
			_DataExecucao_vle = Value
		End Set
	End Property
	
	Public Overridable Property LogErro_vle() As Byte
		Get
			Return _LogErro_vle.Value
		End Get
		Set
			_LogErro_vle = Value
		End Set
	End Property
	
#End Region
	
#Region "Definicoes do Objeto"
	
	''' <summary>
	''' Built on the first call and cached in _columnNames; later calls return the same object.
	''' </summary>
	Public Function ColumnNames() As _VoltaLogExecucao.VoltaLogExecucaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _VoltaLogExecucao.VoltaLogExecucaoColumnNames()
		End If
		
		Return _columnNames
	End Function
	
	Private _columnNames As _VoltaLogExecucao.VoltaLogExecucaoColumnNames
	
#End Region
	
End Class
