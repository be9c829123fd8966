' Holds six values of one record behind Overridable properties that perform no checks. The full
' constructor runs the empty one and then assigns each value through its setter. Every field is a
' plain string, Date or Byte, so unset properties read as Nothing, 1/1/0001 or 0, and no getter
' throws. ColumnNames builds a MotivoDesligamentoColumnNames on its first call and keeps it for
' the instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _MotivoDesligamento
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MotivoDesligamentoInfo
	 Inherits Info
	Private _Codigo_MotDes As string
	Private _DescMotivo_MotDes As string
	Private _Descricao_MotDes As string
	''' <summary>
	''' A plain Date, unlike the nullable DataAlt fields in MotivoLicInfo and MovFuncInfo, so a
	''' missing value reads as 1/1/0001 instead of raising an error.
	''' </summary>
	Private _DataAlt_MotDes As Date
	Private _UsrAlt_MotDes As string
	''' <summary>
	''' Any Byte from 0 to 255 is stored; nothing limits it to two states.
	''' </summary>
	Private _AtInat_MotDes As [Byte]

	Public Sub New()

	End Sub

	Public Sub New(
		ByVal Codigo_MotDes As string, 
		ByVal DescMotivo_MotDes As string, 
		ByVal Descricao_MotDes As string, 
		ByVal DataAlt_MotDes As Date, 
		ByVal UsrAlt_MotDes As string, 
		ByVal AtInat_MotDes As [Byte]
		)

	' Every field holds its default before the assignments below. Those assignments go through
	' Overridable setters, so a derived override runs here.
	Me.New()

		Me.Codigo_MotDes = Codigo_MotDes 
		Me.DescMotivo_MotDes = DescMotivo_MotDes 
		Me.Descricao_MotDes = Descricao_MotDes 
		Me.DataAlt_MotDes = DataAlt_MotDes 
		Me.UsrAlt_MotDes = UsrAlt_MotDes 
		Me.AtInat_MotDes = AtInat_MotDes 
	End Sub

	Public Overridable Property Codigo_MotDes() As string
		Get
			Return _Codigo_MotDes
		End Get
		Set
			_Codigo_MotDes = Value
		End Set
	End Property

	Public Overridable Property DescMotivo_MotDes() As string
		Get
			Return _DescMotivo_MotDes
		End Get
		Set
			_DescMotivo_MotDes = Value
		End Set
	End Property

	Public Overridable Property Descricao_MotDes() As string
		Get
			Return _Descricao_MotDes
		End Get
		Set
			_Descricao_MotDes = Value
		End Set
	End Property

	Public Overridable Property DataAlt_MotDes() As Date
		Get
			Return _DataAlt_MotDes
		End Get
		Set
			_DataAlt_MotDes = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_MotDes() As string
		Get
			Return _UsrAlt_MotDes
		End Get
		Set
			_UsrAlt_MotDes = Value
		End Set
	End Property

	Public Overridable Property AtInat_MotDes() As [Byte]
		Get
			Return _AtInat_MotDes
		End Get
		Set
			_AtInat_MotDes = Value
		End Set
	End Property

	''' <summary>
	''' Created lazily on the first ColumnNames call, then returned again by later calls on this
	''' instance.
	''' </summary>
	Private _columnNames As _MotivoDesligamento.MotivoDesligamentoColumnNames
	Public Function ColumnNames() As _MotivoDesligamento.MotivoDesligamentoColumnNames
	  If (_columnNames Is Nothing) Then
	     _columnNames = New _MotivoDesligamento.MotivoDesligamentoColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
