' Holds four Int32 values for one record as Overridable properties over protected fields.
' Instances are built empty or from all four values, and a column-names object is created on first
' request and kept for the instance.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PessoasVinculoHCMDepInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _Num_pvhd As System.Int32
	''' <summary>
	''' All four fields are non-nullable Int32, so a parameterless-built instance reads 0 from each
	''' property rather than failing.
	''' </summary>
	Protected _NumPvh_pvhd As System.Int32
	Protected _CodPes_pvhd As System.Int32
	Protected _CodDepHCM_pvhd As System.Int32
#End Region

	Public Sub New()
	End Sub

	Public Sub New(
	  ByVal Num_pvhd As System.Int32,
	  ByVal NumPvh_pvhd As System.Int32,
	  ByVal CodPes_pvhd As System.Int32,
	  ByVal CodDepHCM_pvhd As System.Int32
	) 
		' Me. targets the properties, not the same-named parameters, and runs any derived setter
		' override during construction.
		Me.Num_pvhd = Num_pvhd
		Me.NumPvh_pvhd = NumPvh_pvhd
		Me.CodPes_pvhd = CodPes_pvhd
		Me.CodDepHCM_pvhd = CodDepHCM_pvhd
	End Sub

#Region "Public Properties"
	Public Overridable Property Num_pvhd() As System.Int32
		Get
			Return _Num_pvhd
		End Get
		Set
			_Num_pvhd = value
		End Set
	End Property

	Public Overridable Property NumPvh_pvhd() As System.Int32
		Get
			Return _NumPvh_pvhd
		End Get
		Set
			_NumPvh_pvhd = value
		End Set
	End Property

	Public Overridable Property CodPes_pvhd() As System.Int32
		Get
			Return _CodPes_pvhd
		End Get
		Set
			_CodPes_pvhd = value
		End Set
	End Property

	Public Overridable Property CodDepHCM_pvhd() As System.Int32
		Get
			Return _CodDepHCM_pvhd
		End Get
		Set
			_CodDepHCM_pvhd = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PessoasVinculoHCMDep.PessoasVinculoHCMDepColumnNames
		Static columnNamesCache As _PessoasVinculoHCMDep.PessoasVinculoHCMDepColumnNames
		' The first call creates the names object, and later calls on the same instance return it
		' unchanged.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PessoasVinculoHCMDep.PessoasVinculoHCMDepColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
