' Holds one record's values as a data object derived from Info, pairing each private field with an
' Overridable property of matching type and applying no checks. It is filled through the
' eleven-argument constructor or property by property after the parameterless one. The AutoDual
' attribute exposes the same members to COM clients. ColumnNames builds a CurvaABCColumnNames
' object on first call and reuses it for that instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CurvaABCInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CurvaABCInfo
	Inherits Info
	 
	Private _Num_abc As Integer 
	Private _EmpresaOrc_abc As Short 
	Private _ObraOrc_abc As String 
	Private _CodOrc_abc As Integer 
	''' <summary>
	''' Data_abc, DataTermino_abc and Distribuida_abc are Nullable, while their properties use the
	''' plain type. Only an unassigned field is ever empty.
	''' </summary>
	Private _Data_abc As Nullable(Of DateTime) 
	Private _Quem_abc As String 
	Private _DataTermino_abc As Nullable(Of DateTime) 
	Private _AtInat_abc As Byte 
	Private _Distribuida_abc As Nullable(Of Byte) 
	Private _DescGestao_abc As String 
	Private _NumGestao_abc As Integer 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CurvaABCInfo.
	''' </summary>
	Public Sub New
		' Leaves integers and AtInat_abc at 0, strings at Nothing, and the three Nullable fields
		' empty.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CurvaABCInfo.
	''' </summary>
	Public Sub New(ByVal Num_abc As Integer, ByVal EmpresaOrc_abc As Short, ByVal ObraOrc_abc As String, ByVal CodOrc_abc As Integer, ByVal Data_abc As DateTime, ByVal Quem_abc As String, ByVal DataTermino_abc As DateTime, ByVal AtInat_abc As Byte, ByVal Distribuida_abc As Byte, ByVal DescGestao_abc As String, ByVal NumGestao_abc As Integer)
		MyBase.New
		' Each value passes through its Overridable property, so overriding setters run during
		' construction. Me distinguishes the property from the parameter of the same name.
		Me.Num_abc = Num_abc
		Me.EmpresaOrc_abc = EmpresaOrc_abc
		Me.ObraOrc_abc = ObraOrc_abc
		Me.CodOrc_abc = CodOrc_abc
		Me.Data_abc = Data_abc
		Me.Quem_abc = Quem_abc
		Me.DataTermino_abc = DataTermino_abc
		Me.AtInat_abc = AtInat_abc
		Me.Distribuida_abc = Distribuida_abc
		Me.DescGestao_abc = DescGestao_abc
		Me.NumGestao_abc = NumGestao_abc
	End Sub
	
	Public Overridable Property Num_abc() As Integer
		Get 
			Return _Num_abc
		End Get
		Set (value As Integer)
			_Num_abc = value
		End Set
	End Property 

	Public Overridable Property EmpresaOrc_abc() As Short
		Get 
			Return _EmpresaOrc_abc
		End Get
		Set (value As Short)
			_EmpresaOrc_abc = value
		End Set
	End Property 

	Public Overridable Property ObraOrc_abc() As String
		Get 
			Return _ObraOrc_abc
		End Get
		Set (value As String)
			_ObraOrc_abc = value
		End Set
	End Property 

	Public Overridable Property CodOrc_abc() As Integer
		Get 
			Return _CodOrc_abc
		End Get
		Set (value As Integer)
			_CodOrc_abc = value
		End Set
	End Property 

	Public Overridable Property Data_abc() As DateTime
		Get 
			' Converts the Nullable field to DateTime. An empty field, as left by the
			' parameterless constructor, makes this conversion raise InvalidOperationException.
			Return _Data_abc
		End Get
		Set (value As DateTime)
			_Data_abc = value
		End Set
	End Property 

	Public Overridable Property Quem_abc() As String
		Get 
			Return _Quem_abc
		End Get
		Set (value As String)
			_Quem_abc = value
		End Set
	End Property 

	Public Overridable Property DataTermino_abc() As DateTime
		Get 
			Return _DataTermino_abc
		End Get 
		Set (value As DateTime) 
			_DataTermino_abc = value
		End Set 
	End Property 

	Public Overridable Property AtInat_abc() As Byte
		Get 
			Return _AtInat_abc
		End Get
		Set (value As Byte)
			_AtInat_abc = value
		End Set
	End Property 

	Public Overridable Property Distribuida_abc() As Byte
		Get 
			' Same conversion with Byte: Distribuida_abc must have been set before it can be read.
			Return _Distribuida_abc
		End Get
		Set (value As Byte)
			_Distribuida_abc = value
		End Set
	End Property 

	Public Overridable Property DescGestao_abc() As String
		Get 
			Return _DescGestao_abc
		End Get
		Set (value As String)
			_DescGestao_abc = value
		End Set
	End Property 

	Public Overridable Property NumGestao_abc() As Integer
		Get 
			Return _NumGestao_abc
		End Get
		Set (value As Integer)
			_NumGestao_abc = value
		End Set
	End Property 

	Public Function ColumnNames() As _CurvaABC.CurvaABCColumnNames
		' Static in an instance method means one cached object per CurvaABCInfo. The first call
		' creates it, and every later call on the same instance returns it.
		Static cachedColumnNames As _CurvaABC.CurvaABCColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CurvaABC.CurvaABCColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
