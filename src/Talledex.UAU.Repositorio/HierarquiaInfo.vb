' Stores one record of eight values in Protected fields that derived classes can use directly,
' behind overridable properties exposed to COM. Only the attachment field is nullable; the other
' three flags are plain Bytes that default to 0. Because of this, only Anexos_hrq can be empty,
' and only on an object built without arguments. A column-name helper is kept per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Hierarquia


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HierarquiaInfo
	Inherits Info
	Protected _Cod_hrq As Integer
	Protected _Descr_hrq As String
	Protected _DataCad_hrq As DateTime
	Protected _UsrCad_hrq As String
	''' <summary>
	''' Unlike the three other byte flags, this one is nullable, so before its first assignment it
	''' holds no value rather than 0.
	''' </summary>
	Protected _Anexos_hrq As Nullable(Of Byte)
	Protected _ComCaptador_hrq As Byte
	Protected _MultiNiveis_hrq As Byte
	Protected _AtInat_hrq As Byte
	Public Sub New()
	End Sub
	''' <summary>
	''' Routing every argument through its overridable setter means Anexos_hrq always holds a value
	''' after this constructor.
	''' </summary>
	Public Sub New(Cod_hrq As Integer, Descr_hrq As String, DataCad_hrq As DateTime, UsrCad_hrq As String, Anexos_hrq As Byte, ComCaptador_hrq As Byte, MultiNiveis_hrq As Byte, AtInat_hrq As Byte)
		Me.Cod_hrq = Cod_hrq
		Me.Descr_hrq = Descr_hrq
		Me.DataCad_hrq = DataCad_hrq
		Me.UsrCad_hrq = UsrCad_hrq
		Me.Anexos_hrq = Anexos_hrq
		Me.ComCaptador_hrq = ComCaptador_hrq
		Me.MultiNiveis_hrq = MultiNiveis_hrq
		Me.AtInat_hrq = AtInat_hrq
	End Sub
	Public Overridable Property Cod_hrq() As Integer
		Get
			Return _Cod_hrq
		End Get
		Set(value As Integer)
			_Cod_hrq = value
		End Set
	End Property
	Public Overridable Property Descr_hrq() As String
		Get
			Return _Descr_hrq
		End Get
		Set(value As String)
			_Descr_hrq = value
		End Set
	End Property
	Public Overridable Property DataCad_hrq() As DateTime
		Get
			Return _DataCad_hrq
		End Get
		Set(value As DateTime)
			_DataCad_hrq = value
		End Set
	End Property
	Public Overridable Property UsrCad_hrq() As String
		Get
			Return _UsrCad_hrq
		End Get
		Set(value As String)
			_UsrCad_hrq = value
		End Set
	End Property
	Public Overridable Property Anexos_hrq() As Byte
		Get
			' The implicit conversion from Nullable(Of Byte) raises InvalidOperationException when
			' the field is empty. Reading ComCaptador_hrq, MultiNiveis_hrq or AtInat_hrq under the
			' same conditions returns 0 instead.
			Return _Anexos_hrq
		End Get
		Set(value As Byte)
			_Anexos_hrq = value
		End Set
	End Property
	Public Overridable Property ComCaptador_hrq() As Byte
		Get
			Return _ComCaptador_hrq
		End Get
		Set(value As Byte)
			_ComCaptador_hrq = value
		End Set
	End Property
	Public Overridable Property MultiNiveis_hrq() As Byte
		Get
			Return _MultiNiveis_hrq
		End Get
		Set(value As Byte)
			_MultiNiveis_hrq = value
		End Set
	End Property
	Public Overridable Property AtInat_hrq() As Byte
		Get
			Return _AtInat_hrq
		End Get
		Set(value As Byte)
			_AtInat_hrq = value
		End Set
	End Property
	''' <summary>
	''' Per-object cache: the first call creates the HierarquiaColumnNames and later calls return
	''' it.
	''' </summary>
	Function ColumnNames() As HierarquiaColumnNames
		Static nomesColunas As HierarquiaColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HierarquiaColumnNames()
		Return nomesColunas
	End Function
End Class
