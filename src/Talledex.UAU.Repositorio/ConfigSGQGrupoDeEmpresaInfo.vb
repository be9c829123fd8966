' Holds one row of a code string and four Byte options as a mutable object. The backing fields are
' Protected, so subclasses may write them directly and bypass the property setters.
' GerarComentAltPessoa_csep sits on a nullable Byte field whose getter reads .Value, so it throws
' InvalidOperationException until it is assigned. The five-argument constructor assigns it, and
' the parameterless one does not. ColumnNames lazily creates and caches a per-instance
' column-names object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigSGQGrupoDeEmpresaInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property CodGrpEmp_csep As String
		Get
			Return _CodGrpEmp_csep
		End Get
		Set (ByVal value As String)
			_CodGrpEmp_csep = value
		End Set
	End Property

	Protected _CodGrpEmp_csep As String

	''' <summary>
	''' Reads .Value, so a read after the parameterless constructor and before any set throws
	''' InvalidOperationException.
	''' </summary>
	Public Overridable Property GerarComentAltPessoa_csep As Byte
		Get
			Return _GerarComentAltPessoa_csep.Value
		End Get
		Set (ByVal value As Byte)
			_GerarComentAltPessoa_csep = value
		End Set
	End Property

	''' <summary>
	''' Protected and nullable, so a subclass can put Nothing back here directly, after which the
	''' getter throws again.
	''' </summary>
	Protected _GerarComentAltPessoa_csep As Byte?

	Public Overridable Property FVS_csep As Byte
		Get
			Return _FVS_csep
		End Get
		Set (ByVal value As Byte)
			_FVS_csep = value
		End Set
	End Property

	Protected _FVS_csep As Byte

	Public Overridable Property FVM_csep As Byte
		Get
			Return _FVM_csep
		End Get
		Set (ByVal value As Byte)
			_FVM_csep = value
		End Set
	End Property

	Protected _FVM_csep As Byte

	Public Overridable Property AvaliacaoFornecedor_csep As Byte
		Get
			Return _AvaliacaoFornecedor_csep
		End Get
		Set (ByVal value As Byte)
			_AvaliacaoFornecedor_csep = value
		End Set
	End Property

	Protected _AvaliacaoFornecedor_csep As Byte


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Creates the column-names object only on the first call and returns the cached one
	''' afterwards.
	''' </summary>
	Public Function ColumnNames() As _ConfigSGQGrupoDeEmpresa.ConfigSGQGrupoDeEmpresaColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigSGQGrupoDeEmpresa.ConfigSGQGrupoDeEmpresaColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigSGQGrupoDeEmpresa.ConfigSGQGrupoDeEmpresaColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	Public Sub New(ByVal CodGrpEmp_csep As String, ByVal GerarComentAltPessoa_csep As Byte, ByVal FVS_csep As Byte, ByVal FVM_csep As Byte, ByVal AvaliacaoFornecedor_csep As Byte)

		Me.CodGrpEmp_csep = CodGrpEmp_csep
		Me.GerarComentAltPessoa_csep = GerarComentAltPessoa_csep
		Me.FVS_csep = FVS_csep
		Me.FVM_csep = FVM_csep
		Me.AvaliacaoFornecedor_csep = AvaliacaoFornecedor_csep
	End Sub


	#End Region

End Class
