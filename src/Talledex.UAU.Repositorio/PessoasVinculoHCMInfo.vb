' Stores seven values for one record, of types Int32, Int16, Byte, String and DateTime, as
' Overridable properties over protected fields. None are nullable, so an empty instance reads
' zeros, False-like defaults, Nothing for the string and DateTime.MinValue for the date. The full
' constructor assigns each value through its property, and ColumnNames hands out a per-instance
' cached column-names object.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PessoasVinculoHCMInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _Num_pvh As System.Int32
	Protected _CodPes_pvh As System.Int32
	''' <summary>
	''' These are narrower than Integer: Int16 holds -32,768 to 32,767 and Byte 0 to 255. A wider
	''' argument converted at the call fails there with OverflowException if out of range.
	''' </summary>
	Protected _EmpresaHCM_pvh As System.Int16
	Protected _TipoHCM_pvh As System.Byte
	Protected _NumCadHCM_pvh As System.Int32
	''' <summary>
	''' A String left unassigned stays Nothing, since nothing here substitutes an empty string.
	''' </summary>
	Protected _UsrAlteracao_pvh As System.String
	''' <summary>
	''' Not nullable, so it reads DateTime.MinValue until a value is assigned.
	''' </summary>
	Protected _DtAlteracao_pvh As System.DateTime
#End Region

	Public Sub New()
	End Sub

	Public Sub New(
	  ByVal Num_pvh As System.Int32,
	  ByVal CodPes_pvh As System.Int32,
	  ByVal EmpresaHCM_pvh As System.Int16,
	  ByVal TipoHCM_pvh As System.Byte,
	  ByVal NumCadHCM_pvh As System.Int32,
	  ByVal UsrAlteracao_pvh As System.String,
	  ByVal DtAlteracao_pvh As System.DateTime
	) 
		' Me. is required because each parameter shadows its property. Assignment goes through the
		' Overridable setters, so derived overrides take effect during construction.
		Me.Num_pvh = Num_pvh
		Me.CodPes_pvh = CodPes_pvh
		Me.EmpresaHCM_pvh = EmpresaHCM_pvh
		Me.TipoHCM_pvh = TipoHCM_pvh
		Me.NumCadHCM_pvh = NumCadHCM_pvh
		Me.UsrAlteracao_pvh = UsrAlteracao_pvh
		Me.DtAlteracao_pvh = DtAlteracao_pvh
	End Sub

#Region "Public Properties"
	Public Overridable Property Num_pvh() As System.Int32
		Get
			Return _Num_pvh
		End Get
		Set
			_Num_pvh = value
		End Set
	End Property

	Public Overridable Property CodPes_pvh() As System.Int32
		Get
			Return _CodPes_pvh
		End Get
		Set
			_CodPes_pvh = value
		End Set
	End Property

	Public Overridable Property EmpresaHCM_pvh() As System.Int16
		Get
			Return _EmpresaHCM_pvh
		End Get
		Set
			_EmpresaHCM_pvh = value
		End Set
	End Property

	Public Overridable Property TipoHCM_pvh() As System.Byte
		Get
			Return _TipoHCM_pvh
		End Get
		Set
			_TipoHCM_pvh = value
		End Set
	End Property

	Public Overridable Property NumCadHCM_pvh() As System.Int32
		Get
			Return _NumCadHCM_pvh
		End Get
		Set
			_NumCadHCM_pvh = value
		End Set
	End Property

	Public Overridable Property UsrAlteracao_pvh() As System.String
		Get
			Return _UsrAlteracao_pvh
		End Get
		Set
			_UsrAlteracao_pvh = value
		End Set
	End Property

	Public Overridable Property DtAlteracao_pvh() As System.DateTime
		Get
			Return _DtAlteracao_pvh
		End Get
		Set
			_DtAlteracao_pvh = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PessoasVinculoHCM.PessoasVinculoHCMColumnNames
		Static columnNamesCache As _PessoasVinculoHCM.PessoasVinculoHCMColumnNames
		' Static in an instance method means one cached names object per instance. It is created
		' on the first call and returned on every later call.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PessoasVinculoHCM.PessoasVinculoHCMColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
