' Stores fifteen values for one record as Overridable properties over protected fields. Many
' fields are Nullable value types whose properties expose the plain type, so they narrow on read
' and widen on write. The full constructor fills every field through those setters, while the
' parameterless one leaves the nullable fields empty and the rest at type defaults. ColumnNames
' supplies a column-names object cached per instance, and the AutoDual attribute makes the members
' callable from COM.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PessoasRNEInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _CodPes_Rne As System.Int32
	Protected _RegEstrangeiro_Rne As System.String
	Protected _OrgaoEmissor_Rne As System.String
	''' <summary>
	''' These three dates are nullable behind DateTime properties. Reading one that was never
	''' assigned converts an empty Nullable and raises InvalidOperationException, so callers must
	''' assign before reading on parameterless-built instances.
	''' </summary>
	Protected _DataExpedicao_Rne As Nullable(Of System.DateTime)
	Protected _DataChegadaEstrangeiro_Rne As Nullable(Of System.DateTime)
	Protected _DataNaturEstrangeiro_Rne As Nullable(Of System.DateTime)
	''' <summary>
	''' A nullable Double behind a Double property follows the same empty-read rule as the dates
	''' above.
	''' </summary>
	Protected _PortariaNaturalizacao_Rne As Nullable(Of System.Double)
	''' <summary>
	''' These two nullable Booleans behind Boolean properties cannot read as False while empty; a
	''' read before assignment raises InvalidOperationException.
	''' </summary>
	Protected _CasadoBrasileiro_Rne As Nullable(Of System.Boolean)
	Protected _FilhoBrasileiro_Rne As Nullable(Of System.Boolean)
	Protected _NacaoOrigem_Rne As System.String
	''' <summary>
	''' Unlike the other dates here, this one is not nullable, so when never assigned it reads as
	''' DateTime.MinValue instead of failing.
	''' </summary>
	Protected _DataAlt_Rne As System.DateTime
	Protected _UsrAlt_Rne As System.String
	''' <summary>
	''' This nullable Int32 and the two nullable Bytes below follow the same rule: empty until set,
	''' and a read while empty raises InvalidOperationException.
	''' </summary>
	Protected _NumCid_Rne As Nullable(Of System.Int32)
	Protected _TmpResidImigrante_Rne As Nullable(Of System.Byte)
	Protected _CondIngImigrante_Rne As Nullable(Of System.Byte)
#End Region

	Public Sub New()
	End Sub

	''' <summary>
	''' Every parameter is a plain value type or String, so this constructor cannot leave a nullable
	''' field empty. After it runs, each getter here returns a value without raising.
	''' </summary>
	Public Sub New(
	  ByVal CodPes_Rne As System.Int32,
	  ByVal RegEstrangeiro_Rne As System.String,
	  ByVal OrgaoEmissor_Rne As System.String,
	  ByVal DataExpedicao_Rne As System.DateTime,
	  ByVal DataChegadaEstrangeiro_Rne As System.DateTime,
	  ByVal DataNaturEstrangeiro_Rne As System.DateTime,
	  ByVal PortariaNaturalizacao_Rne As System.Double,
	  ByVal CasadoBrasileiro_Rne As System.Boolean,
	  ByVal FilhoBrasileiro_Rne As System.Boolean,
	  ByVal NacaoOrigem_Rne As System.String,
	  ByVal DataAlt_Rne As System.DateTime,
	  ByVal UsrAlt_Rne As System.String,
	  ByVal NumCid_Rne As System.Int32,
	  ByVal TmpResidImigrante_Rne As System.Byte,
	  ByVal CondIngImigrante_Rne As System.Byte
	) 
		' Me. is needed because parameters shadow the properties. Going through the Overridable
		' setters lets derived overrides run here, before any derived constructor body.
		Me.CodPes_Rne = CodPes_Rne
		Me.RegEstrangeiro_Rne = RegEstrangeiro_Rne
		Me.OrgaoEmissor_Rne = OrgaoEmissor_Rne
		Me.DataExpedicao_Rne = DataExpedicao_Rne
		Me.DataChegadaEstrangeiro_Rne = DataChegadaEstrangeiro_Rne
		Me.DataNaturEstrangeiro_Rne = DataNaturEstrangeiro_Rne
		Me.PortariaNaturalizacao_Rne = PortariaNaturalizacao_Rne
		Me.CasadoBrasileiro_Rne = CasadoBrasileiro_Rne
		Me.FilhoBrasileiro_Rne = FilhoBrasileiro_Rne
		Me.NacaoOrigem_Rne = NacaoOrigem_Rne
		Me.DataAlt_Rne = DataAlt_Rne
		Me.UsrAlt_Rne = UsrAlt_Rne
		Me.NumCid_Rne = NumCid_Rne
		Me.TmpResidImigrante_Rne = TmpResidImigrante_Rne
		Me.CondIngImigrante_Rne = CondIngImigrante_Rne
	End Sub

#Region "Public Properties"
	Public Overridable Property CodPes_Rne() As System.Int32
		Get
			Return _CodPes_Rne
		End Get
		Set
			_CodPes_Rne = value
		End Set
	End Property

	Public Overridable Property RegEstrangeiro_Rne() As System.String
		Get
			Return _RegEstrangeiro_Rne
		End Get
		Set
			_RegEstrangeiro_Rne = value
		End Set
	End Property

	Public Overridable Property OrgaoEmissor_Rne() As System.String
		Get
			Return _OrgaoEmissor_Rne
		End Get
		Set
			_OrgaoEmissor_Rne = value
		End Set
	End Property

	Public Overridable Property DataExpedicao_Rne() As System.DateTime
		Get
			' The getter narrows Nullable(Of DateTime) to DateTime, and the setter widens the
			' other way. After any assignment, HasValue is True and the same date is returned.
			Return _DataExpedicao_Rne
		End Get
		Set
			_DataExpedicao_Rne = value
		End Set
	End Property

	Public Overridable Property DataChegadaEstrangeiro_Rne() As System.DateTime
		Get
			Return _DataChegadaEstrangeiro_Rne
		End Get
		Set
			_DataChegadaEstrangeiro_Rne = value
		End Set
	End Property

	Public Overridable Property DataNaturEstrangeiro_Rne() As System.DateTime
		Get
			Return _DataNaturEstrangeiro_Rne
		End Get
		Set
			_DataNaturEstrangeiro_Rne = value
		End Set
	End Property

	Public Overridable Property PortariaNaturalizacao_Rne() As System.Double
		Get
			Return _PortariaNaturalizacao_Rne
		End Get
		Set
			_PortariaNaturalizacao_Rne = value
		End Set
	End Property

	Public Overridable Property CasadoBrasileiro_Rne() As System.Boolean
		Get
			Return _CasadoBrasileiro_Rne
		End Get
		Set
			_CasadoBrasileiro_Rne = value
		End Set
	End Property

	Public Overridable Property FilhoBrasileiro_Rne() As System.Boolean
		Get
			Return _FilhoBrasileiro_Rne
		End Get
		Set
			_FilhoBrasileiro_Rne = value
		End Set
	End Property

	Public Overridable Property NacaoOrigem_Rne() As System.String
		Get
			Return _NacaoOrigem_Rne
		End Get
		Set
			_NacaoOrigem_Rne = value
		End Set
	End Property

	Public Overridable Property DataAlt_Rne() As System.DateTime
		Get
			Return _DataAlt_Rne
		End Get
		Set
			_DataAlt_Rne = value
		End Set
	End Property

	Public Overridable Property UsrAlt_Rne() As System.String
		Get
			Return _UsrAlt_Rne
		End Get
		Set
			_UsrAlt_Rne = value
		End Set
	End Property

	Public Overridable Property NumCid_Rne() As System.Int32
		Get
			Return _NumCid_Rne
		End Get
		Set
			_NumCid_Rne = value
		End Set
	End Property

	Public Overridable Property TmpResidImigrante_Rne() As System.Byte
		Get
			Return _TmpResidImigrante_Rne
		End Get
		Set
			_TmpResidImigrante_Rne = value
		End Set
	End Property

	Public Overridable Property CondIngImigrante_Rne() As System.Byte
		Get
			Return _CondIngImigrante_Rne
		End Get
		Set
			_CondIngImigrante_Rne = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PessoasRNE.PessoasRNEColumnNames
		Static columnNamesCache As _PessoasRNE.PessoasRNEColumnNames
		' The Static local persists per instance, so the names object is built once per
		' PessoasRNEInfo object and reused on later calls.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PessoasRNE.PessoasRNEColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
