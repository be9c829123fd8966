' Holds one entry record, mirroring the educational-entity class in shape. Empresa_ent through
' UsrCad_ent are stored as typed fields behind Overridable properties, and the twelve-argument
' constructor fills them in declaration order through those properties. ColumnNames supplies a
' lazily created, per-instance column-names object. That object comes from the DAL namespace for
' mapping these properties to storage columns.
Imports System

Imports Talledex.UAU.DAL

''' <summary>
''' COM clients see a dual interface generated from every public member, so member order and
''' signatures form part of that contract.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EntradaInfo
	Inherits Info
	
#Region "Instance Variables"
	Private _Empresa_ent As Int16
	Private _NumEnt_ent As Int32
	Private _Obra_ent As String
	Private _Ins_ent As String
	Private _NumProc_ent As Int32
	''' <summary>
	''' NumOC_ent and NumCot_ent are the only nullable fields here, yet their constructor parameters
	''' and properties use plain Int32. As a result, a value exists only after one is assigned.
	''' </summary>
	Private _NumOC_ent As Nullable(Of Int32)
	Private _NumCot_ent As Nullable(Of Int32)
	Private _ControlaEst_ent As Byte
	''' <summary>
	''' Quantity and unit price are Double, so derived totals carry binary floating-point rounding;
	''' for example, 0.1 times 3 yields 0.30000000000000004 rather than exactly 0.3.
	''' </summary>
	Private _Qtde_ent As Double
	Private _ValPrecoUnit_ent As Double
	Private _DataCad_ent As DateTime
	Private _UsrCad_ent As String
#End Region

#Region "Class Constructors"
	Public Sub New()
		MyBase.New()
	End Sub 
	
	Public Sub New(	ByVal Empresa_ent As Int16, _
	ByVal NumEnt_ent As Int32, _
	ByVal Obra_ent As String, _
	ByVal Ins_ent As String, _
	ByVal NumProc_ent As Int32, _
	ByVal NumOC_ent As Int32, _
	ByVal NumCot_ent As Int32, _
	ByVal ControlaEst_ent As Byte, _
	ByVal Qtde_ent As Double, _
	ByVal ValPrecoUnit_ent As Double, _
	ByVal DataCad_ent As DateTime, _
	ByVal UsrCad_ent As String )
		MyBase.New()

		' Each assignment goes through the property, not the field, so overriding setters in
		' subclasses take effect for constructed instances too.
		Me.Empresa_ent = Empresa_ent
		Me.NumEnt_ent = NumEnt_ent
		Me.Obra_ent = Obra_ent
		Me.Ins_ent = Ins_ent
		Me.NumProc_ent = NumProc_ent
		Me.NumOC_ent = NumOC_ent
		Me.NumCot_ent = NumCot_ent
		Me.ControlaEst_ent = ControlaEst_ent
		Me.Qtde_ent = Qtde_ent
		Me.ValPrecoUnit_ent = ValPrecoUnit_ent
		Me.DataCad_ent = DataCad_ent
		Me.UsrCad_ent = UsrCad_ent
	End Sub
#End Region 

#Region "Class Property Declarations"
	Public Overridable Property Empresa_ent() As Int16
		Get
			Return _Empresa_ent
		End Get
		Set(ByVal Value As Int16)
			_Empresa_ent = Value
		End Set
	End Property
	Public Overridable Property NumEnt_ent() As Int32
		Get
			Return _NumEnt_ent
		End Get
		Set(ByVal Value As Int32)
			_NumEnt_ent = Value
		End Set
	End Property
	Public Overridable Property Obra_ent() As String
		Get
			Return _Obra_ent
		End Get
		Set(ByVal Value As String)
			_Obra_ent = Value
		End Set
	End Property
	Public Overridable Property Ins_ent() As String
		Get
			Return _Ins_ent
		End Get
		Set(ByVal Value As String)
			_Ins_ent = Value
		End Set
	End Property
	Public Overridable Property NumProc_ent() As Int32
		Get
			Return _NumProc_ent
		End Get
		Set(ByVal Value As Int32)
			_NumProc_ent = Value
		End Set
	End Property
	''' <summary>
	''' The getter converts the nullable field to a plain Int32 on return, and the setter wraps the
	''' incoming Int32 back into the nullable field.
	''' </summary>
	Public Overridable Property NumOC_ent() As Int32
		Get
			Return _NumOC_ent
		End Get
		Set(ByVal Value As Int32)
			_NumOC_ent = Value
		End Set
	End Property
	Public Overridable Property NumCot_ent() As Int32
		Get
			Return _NumCot_ent
		End Get
		Set(ByVal Value As Int32)
			_NumCot_ent = Value
		End Set
	End Property
	Public Overridable Property ControlaEst_ent() As Byte
		Get
			Return _ControlaEst_ent
		End Get
		Set(ByVal Value As Byte)
			_ControlaEst_ent = Value
		End Set
	End Property
	Public Overridable Property Qtde_ent() As Double
		Get
			Return _Qtde_ent
		End Get
		Set(ByVal Value As Double)
			_Qtde_ent = Value
		End Set
	End Property
	Public Overridable Property ValPrecoUnit_ent() As Double
		Get
			Return _ValPrecoUnit_ent
		End Get
		Set(ByVal Value As Double)
			_ValPrecoUnit_ent = Value
		End Set
	End Property
	Public Overridable Property DataCad_ent() As DateTime
		Get
			Return _DataCad_ent
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_ent = Value
		End Set
	End Property
	Public Overridable Property UsrCad_ent() As String
		Get
			Return _UsrCad_ent
		End Get
		Set(ByVal Value As String)
			_UsrCad_ent = Value
		End Set
	End Property
#End Region

#Region "ColumnNames"
	Private _ColumnNames As _Entrada.EntradaColumnNames
	''' <summary>
	''' Creates the column-names object once and keeps it in the field, so every call on this
	''' instance shares the same object.
	''' </summary>
	Public Function ColumnNames() As _Entrada.EntradaColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _Entrada.EntradaColumnNames()
		End If
		Return _ColumnNames
	End Function
#End Region
	
End Class
