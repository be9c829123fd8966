' Carries one record of an integer, two strings, a date and a byte through overridable properties
' on a COM-visible class. Values arrive either through the setters or through the full
' constructor, which calls those same setters in turn. A column-name object is created lazily and
' kept per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GrupoRelacionamento


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GrupoRelacionamentoInfo
	Inherits Info
	Private _Num_grlc As Integer
	Private _Descr_grlc As String
	Private _UsrCad_grlc As String
	Private _DataCad_grlc As DateTime
	Private _AtInat_grlc As Byte
	''' <summary>
	''' With this constructor the number and byte stay 0, the strings stay Nothing and the date
	''' stays DateTime.MinValue until a setter is called.
	''' </summary>
	Public Sub New()
	End Sub
	Public Sub New(Num_grlc As Integer, Descr_grlc As String, UsrCad_grlc As String, DataCad_grlc As DateTime, AtInat_grlc As Byte)
		Me.Num_grlc = Num_grlc
		Me.Descr_grlc = Descr_grlc
		Me.UsrCad_grlc = UsrCad_grlc
		Me.DataCad_grlc = DataCad_grlc
		Me.AtInat_grlc = AtInat_grlc
	End Sub
	Public Overridable Property Num_grlc() As Integer
		Get
			Return _Num_grlc
		End Get
		Set(value As Integer)
			_Num_grlc = value
		End Set
	End Property
	Public Overridable Property Descr_grlc() As String
		Get
			Return _Descr_grlc
		End Get
		Set(value As String)
			_Descr_grlc = value
		End Set
	End Property
	Public Overridable Property UsrCad_grlc() As String
		Get
			Return _UsrCad_grlc
		End Get
		Set(value As String)
			_UsrCad_grlc = value
		End Set
	End Property
	Public Overridable Property DataCad_grlc() As DateTime
		Get
			Return _DataCad_grlc
		End Get
		Set(value As DateTime)
			_DataCad_grlc = value
		End Set
	End Property
	''' <summary>
	''' Being a Byte, this accepts only 0 to 255; the class itself applies no further check on the
	''' value.
	''' </summary>
	Public Overridable Property AtInat_grlc() As Byte
		Get
			Return _AtInat_grlc
		End Get
		Set(value As Byte)
			_AtInat_grlc = value
		End Set
	End Property
	''' <summary>
	''' Built on the first call and cached in a Static local, which in an instance method belongs to
	''' this object alone, so two instances never share it.
	''' </summary>
	Function ColumnNames() As GrupoRelacionamentoColumnNames
		Static nomesColunas As GrupoRelacionamentoColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GrupoRelacionamentoColumnNames()
		Return nomesColunas
	End Function
End Class
