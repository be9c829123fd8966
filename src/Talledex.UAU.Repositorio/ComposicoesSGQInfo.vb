''' <summary>
''' Holds one row of eight values as a data object derived from Talledex.UAU.DAL.Info, each stored
''' in a private field behind an Overridable property. Only Verifi_comp is backed by a Nullable(Of
''' Byte), so it alone throws on read until it is assigned. The full constructor assigns all eight
''' values through the properties. ColumnNames returns a column-name object built on first use and
''' cached, and AutoDual exposes the public members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ComposicoesSGQInfo
	Inherits Talledex.UAU.DAL.Info
	Private _CodComp_comp As String
	Private _Crite_comp As String
	Private _Tipo_comp As String
	Private _Iden_comp As String
	Private _Orienta_comp As String
	Private _Obs_comp As String
	''' <summary>
	''' Empty after the parameterless constructor, so Verifi_comp throws InvalidOperationException
	''' until a value is set.
	''' </summary>
	Private _Verifi_comp As Nullable(Of Byte)
	''' <summary>
	''' This is a plain Boolean, so Controlar_Comp reads False on a new object.
	''' </summary>
	Private _Controlar_Comp As Boolean

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(CodComp_comp As String, Crite_comp As String, Tipo_comp As String, Iden_comp As String, Orienta_comp As String, Obs_comp As String, Verifi_comp As Byte, Controlar_Comp As Boolean)
		MyBase.New()
		Me.CodComp_comp = CodComp_comp
		Me.Crite_comp = Crite_comp
		Me.Tipo_comp = Tipo_comp
		Me.Iden_comp = Iden_comp
		Me.Orienta_comp = Orienta_comp
		Me.Obs_comp = Obs_comp
		Me.Verifi_comp = Verifi_comp
		Me.Controlar_Comp = Controlar_Comp
	End Sub


	Public Overridable Property CodComp_comp As String
		Get
			Return Me._CodComp_comp
		End Get
		Set(value As String)
			Me._CodComp_comp = value
		End Set
	End Property

	Public Overridable Property Crite_comp As String
		Get
			Return Me._Crite_comp
		End Get
		Set(value As String)
			Me._Crite_comp = value
		End Set
	End Property

	Public Overridable Property Tipo_comp As String
		Get
			Return Me._Tipo_comp
		End Get
		Set(value As String)
			Me._Tipo_comp = value
		End Set
	End Property

	Public Overridable Property Iden_comp As String
		Get
			Return Me._Iden_comp
		End Get
		Set(value As String)
			Me._Iden_comp = value
		End Set
	End Property

	Public Overridable Property Orienta_comp As String
		Get
			Return Me._Orienta_comp
		End Get
		Set(value As String)
			Me._Orienta_comp = value
		End Set
	End Property

	Public Overridable Property Obs_comp As String
		Get
			Return Me._Obs_comp
		End Get
		Set(value As String)
			Me._Obs_comp = value
		End Set
	End Property

	Public Overridable Property Verifi_comp As Byte
		Get
			Return Me._Verifi_comp.Value
		End Get
		Set(value As Byte)
			Me._Verifi_comp = value
		End Set
	End Property

	Public Overridable Property Controlar_Comp As Boolean
		Get
			Return Me._Controlar_Comp
		End Get
		Set(value As Boolean)
			Me._Controlar_Comp = value
		End Set
	End Property

	Private _Columns As _ComposicoesSGQ.ComposicoesSGQColumnNames

	''' <summary>
	''' Creates the column-name object on the first call and returns the same cached instance on
	''' every later call.
	''' </summary>
	Public Function ColumnNames() As _ComposicoesSGQ.ComposicoesSGQColumnNames
		If (_Columns Is Nothing) Then
			_Columns = New _ComposicoesSGQ.ComposicoesSGQColumnNames()
		End If
		Return _Columns
	End Function

End Class
