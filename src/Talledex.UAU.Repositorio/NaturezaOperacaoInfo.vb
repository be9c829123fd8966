''' <summary>
''' Holds a string code, a description, a Byte AtInat_nop value, a date and a user string for the
''' data layer. Values go in through the five-argument constructor, which uses the overridable
''' setters, or one by one after the empty constructor. No field is Nullable, so every getter
''' returns a value even when nothing was set: Nothing for strings, 0 for the Byte and 1/1/0001 for
''' the date. AutoDual exposes the members to COM, and ColumnNames returns a cached column-name
''' object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NaturezaOperacaoInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Codigo_nop As String
	Private _Descr_nop As String
	''' <summary>
	''' Stored as a Byte rather than a Boolean as in NacaoInfo, so callers pass a number from 0 to
	''' 255.
	''' </summary>
	Private _AtInat_nop As Byte
	Private _DataCad_nop As Date
	Private _UsrCad_nop As String
	Private _colunas As _NaturezaOperacao.NaturezaOperacaoColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(Codigo_nop As String, Descr_nop As String, AtInat_nop As Byte, DataCad_nop As Date, UsrCad_nop As String)
		MyBase.New()
		Me.Codigo_nop = Codigo_nop
		Me.Descr_nop = Descr_nop
		Me.AtInat_nop = AtInat_nop
		Me.DataCad_nop = DataCad_nop
		Me.UsrCad_nop = UsrCad_nop
	End Sub

	Public Overridable Property Codigo_nop() As String
		Get
			Return _Codigo_nop
		End Get
		Set(value As String)
			_Codigo_nop = value
		End Set
	End Property

	Public Overridable Property Descr_nop() As String
		Get
			Return _Descr_nop
		End Get
		Set(value As String)
			_Descr_nop = value
		End Set
	End Property

	Public Overridable Property AtInat_nop() As Byte
		Get
			Return _AtInat_nop
		End Get
		Set(value As Byte)
			_AtInat_nop = value
		End Set
	End Property

	Public Overridable Property DataCad_nop() As Date
		Get
			Return _DataCad_nop
		End Get
		Set(value As Date)
			_DataCad_nop = value
		End Set
	End Property

	Public Overridable Property UsrCad_nop() As String
		Get
			Return _UsrCad_nop
		End Get
		Set(value As String)
			_UsrCad_nop = value
		End Set
	End Property

	Public Function ColumnNames() As _NaturezaOperacao.NaturezaOperacaoColumnNames
		If _colunas Is Nothing Then
			_colunas = New _NaturezaOperacao.NaturezaOperacaoColumnNames
		End If
		Return _colunas
	End Function
 End Class
