' Holds eight typed values in one data object: three Int32 numbers, two Byte values, a Boolean, a
' DateTime and a String. The AutoDual attribute also exposes it to COM. After the empty
' constructor, the numbers read zero, the Boolean reads False, the date reads DateTime.MinValue
' and the string reads Nothing. The full constructor replaces all eight values through the
' setters. No field is nullable, so every getter can be read at any time. ColumnNames supplies a
' companion object that is cached per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoDocTextoInfo
Inherits Info

	Private _NumEtc_adt As Int32
	Private _NumCons_adt As Int32
	Private _NumEcg_adt As Int32
	''' <summary>
	''' A Byte holds only 0 to 255, and the same range applies to the field below it.
	''' </summary>
	Private _IntExtCons_adt As Byte
	Private _IntExtEstrut_adt As Byte
	Private _Aprovado_adt As Boolean
	Private _DataAlt_adt As System.DateTime
	Private _UsrAlt_adt As System.String

	Public Sub New()
	End Sub

	''' <summary>
	''' Every argument goes through an Overridable setter, so any override in a derived class runs
	''' during construction.
	''' </summary>
	Public Sub New(
		ByVal NumEtc_adt As Int32,
		ByVal NumCons_adt As Int32,
		ByVal NumEcg_adt As Int32,
		ByVal IntExtCons_adt As Byte,
		ByVal IntExtEstrut_adt As Byte,
		ByVal Aprovado_adt As Boolean,
		ByVal DataAlt_adt As System.DateTime,
		ByVal UsrAlt_adt As System.String)

		Me.NumEtc_adt = NumEtc_adt
		Me.NumCons_adt = NumCons_adt
		Me.NumEcg_adt = NumEcg_adt
		Me.IntExtCons_adt = IntExtCons_adt
		Me.IntExtEstrut_adt = IntExtEstrut_adt
		Me.Aprovado_adt = Aprovado_adt
		Me.DataAlt_adt = DataAlt_adt
		Me.UsrAlt_adt = UsrAlt_adt
	End Sub

	Public Overridable Property NumEtc_adt() As Int32
		Get
			Return _NumEtc_adt
		End Get
		Set(value As Int32)
			_NumEtc_adt = value
		End Set
	End Property

	Public Overridable Property NumCons_adt() As Int32
		Get
			Return _NumCons_adt
		End Get
		Set(value As Int32)
			_NumCons_adt = value
		End Set
	End Property

	Public Overridable Property NumEcg_adt() As Int32
		Get
			Return _NumEcg_adt
		End Get
		Set(value As Int32)
			_NumEcg_adt = value
		End Set
	End Property

	Public Overridable Property IntExtCons_adt() As Byte
		Get
			Return _IntExtCons_adt
		End Get
		Set(value As Byte)
			_IntExtCons_adt = value
		End Set
	End Property

	Public Overridable Property IntExtEstrut_adt() As Byte
		Get
			Return _IntExtEstrut_adt
		End Get
		Set(value As Byte)
			_IntExtEstrut_adt = value
		End Set
	End Property

	Public Overridable Property Aprovado_adt() As Boolean
		Get
			Return _Aprovado_adt
		End Get
		Set(value As Boolean)
			_Aprovado_adt = value
		End Set
	End Property

	Public Overridable Property DataAlt_adt() As System.DateTime
		Get
			Return _DataAlt_adt
		End Get
		Set(value As System.DateTime)
			_DataAlt_adt = value
		End Set
	End Property

	Public Overridable Property UsrAlt_adt() As System.String
		Get
			Return _UsrAlt_adt
		End Get
		Set(value As System.String)
			_UsrAlt_adt = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoDocTexto.AprovacaoDocTextoColumnNames
	Public Function ColumnNames() As _AprovacaoDocTexto.AprovacaoDocTextoColumnNames
		' The object is created on the first call and the same instance is returned from then on.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoDocTexto.AprovacaoDocTextoColumnNames()

		Return mColumnNames
	End Function
End Class
