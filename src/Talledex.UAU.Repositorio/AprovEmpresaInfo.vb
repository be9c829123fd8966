' Holds one AprovEmpresa row as ten fields exposed through overridable properties. It is filled
' either by the constructor that takes arguments or by assigning the properties one by one. The
' file declares this entity class alone and reads nothing from a data reader itself. ColumnNames
' gives each instance a lazily created column-names object.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovEmpresa</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovEmpresaInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Protected _Empresa_ApEmp As Int16
	Protected _Tipo_ApEmp As Byte
	Protected _ControlarSeq_ApEmp As Boolean
	Protected _UsrAlt_ApEmp As String
	''' <summary>
	''' _DataAlt_ApEmp is a plain DateTime, so on an instance where it was never set it reads as
	''' DateTime.MinValue instead of throwing like the Nullable fields below.
	''' </summary>
	Protected _DataAlt_ApEmp As DateTime
	''' <summary>
	''' _Anexos_ApEmp and _NumEstruturaAprovacao_ApEmp start without a value when the parameterless
	''' constructor is used. Their getters read .Value and throw InvalidOperationException until a
	''' setter or the full constructor has run.
	''' </summary>
	Protected _Anexos_ApEmp As Nullable(Of Byte)
	Protected _NumEstruturaAprovacao_ApEmp As Nullable(Of Int32)
	Protected _Num_ApEmp As Int32
	Protected _Obra_ApEmp As String
	Protected _GerarProcUltAprovacao_ApEmp As Byte

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmpresaInfo">AprovEmpresaInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmpresaInfo">AprovEmpresaInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Empresa_ApEmp As Int16, Tipo_ApEmp As Byte, ControlarSeq_ApEmp As Boolean, UsrAlt_ApEmp As String, DataAlt_ApEmp As DateTime, Anexos_ApEmp As Byte, NumEstruturaAprovacao_ApEmp As Int32, Num_ApEmp As Int32, Obra_ApEmp As String, GerarProcUltAprovacao_ApEmp As Byte)
		MyBase.New()
		Me.Empresa_ApEmp = Empresa_ApEmp
		Me.Tipo_ApEmp = Tipo_ApEmp
		Me.ControlarSeq_ApEmp = ControlarSeq_ApEmp
		Me.UsrAlt_ApEmp = UsrAlt_ApEmp
		Me.DataAlt_ApEmp = DataAlt_ApEmp
		Me.Anexos_ApEmp = Anexos_ApEmp
		Me.NumEstruturaAprovacao_ApEmp = NumEstruturaAprovacao_ApEmp
		Me.Num_ApEmp = Num_ApEmp
		Me.Obra_ApEmp = Obra_ApEmp
		Me.GerarProcUltAprovacao_ApEmp = GerarProcUltAprovacao_ApEmp
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Empresa_ApEmp() as Int16
		Get
			Return _Empresa_ApEmp
		End Get
		Set(value As Int16)
			_Empresa_ApEmp = value
		End Set
	End Property

	Public Overridable Property Tipo_ApEmp() as Byte
		Get
			Return _Tipo_ApEmp
		End Get
		Set(value As Byte)
			_Tipo_ApEmp = value
		End Set
	End Property

	Public Overridable Property ControlarSeq_ApEmp() as Boolean
		Get
			Return _ControlarSeq_ApEmp
		End Get
		Set(value As Boolean)
			_ControlarSeq_ApEmp = value
		End Set
	End Property

	Public Overridable Property UsrAlt_ApEmp() as String
		Get
			Return _UsrAlt_ApEmp
		End Get
		Set(value As String)
			_UsrAlt_ApEmp = value
		End Set
	End Property

	Public Overridable Property DataAlt_ApEmp() as DateTime
		Get
			Return _DataAlt_ApEmp
		End Get
		Set(value As DateTime)
			_DataAlt_ApEmp = value
		End Set
	End Property

	Public Overridable Property Anexos_ApEmp() as Byte
		Get
			Return _Anexos_ApEmp.Value
		End Get
		Set(value As Byte)
			_Anexos_ApEmp = value
		End Set
	End Property

	Public Overridable Property NumEstruturaAprovacao_ApEmp() as Int32
		Get
			Return _NumEstruturaAprovacao_ApEmp.Value
		End Get
		Set(value As Int32)
			_NumEstruturaAprovacao_ApEmp = value
		End Set
	End Property

	Public Overridable Property Num_ApEmp() as Int32
		Get
			Return _Num_ApEmp
		End Get
		Set(value As Int32)
			_Num_ApEmp = value
		End Set
	End Property

	Public Overridable Property Obra_ApEmp() as String
		Get
			Return _Obra_ApEmp
		End Get
		Set(value As String)
			_Obra_ApEmp = value
		End Set
	End Property

	Public Overridable Property GerarProcUltAprovacao_ApEmp() as Byte
		Get
			Return _GerarProcUltAprovacao_ApEmp
		End Get
		Set(value As Byte)
			_GerarProcUltAprovacao_ApEmp = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

       ''' <summary>
       ''' Creates the column-names object on the first call. Because it is a Static local in an
       ''' instance method, it is cached per object, so two AprovEmpresaInfo instances each build
       ''' their own.
       ''' </summary>
       Public Shadows Function ColumnNames() As _AprovEmpresa.AprovEmpresaColumnNames
           Static _columnNames As _AprovEmpresa.AprovEmpresaColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovEmpresa.AprovEmpresaColumnNames
           Return _columnNames
       End Function

#End Region
End Class
