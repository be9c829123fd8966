''' <summary>
''' Holds thirty-four values of one record, each in a field behind an Overridable property, and
''' hands out a column-names object that is created lazily. Thirteen fields are Nullable, but every
''' property exposes a plain type by reading .Value. On an object made with the parameterless
''' constructor those thirteen throw InvalidOperationException until assigned. The rest read as
''' zero, False, Date.MinValue or Nothing. The full constructor assigns all thirty-four through the
''' setters, which fills all thirteen.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VwContab_AdiantamentoLiquidoInfo
	Inherits Talledex.UAU.DAL.Info
	
	
#Region "Definice de Variaveis"
	
	''' <summary>
	''' Dim at class level declares a Private field, which is the same access that _CAP states
	''' explicitly with Private.
	''' </summary>
	Dim _Liquido As Integer
	Dim _EmpresaLot As Short
	''' <summary>
	''' The three company fields below are Nullable while EmpresaLot is a plain Short, so EmpresaLot
	''' reads 0 when unset but these three throw.
	''' </summary>
	Dim _EmpresaContab As Nullable(Of Short)
	Dim _EmpresaPagamento As Nullable(Of Short)
	Dim _EmpresaProc As Nullable(Of Short)
	Dim _ObraLot As String
	Dim _ObraContab As String
	Dim _ObraPagamento As String
	Dim _ObraProc As String
	Dim _DataFolha As Date
	Dim _TipoFolha As String
	''' <summary>
	''' Valor and Valor_Pag are Double, binary floating point, so a decimal amount may not be stored
	''' exactly.
	''' </summary>
	Dim _Valor As Double
	Dim _Valor_Pag As Double
	Private _CAP As String
	Dim _Tipo_PD As String
	Dim _Retencao_PD As Nullable(Of Boolean)
	Dim _CodProvDesc As Nullable(Of Short)
	Dim _NumProc As Nullable(Of Integer)
	Dim _Cod_pes As Integer
	Dim _Nome_pes As String
	Dim _Reintegrado As Integer
	Dim _Tipo As String
	Dim _Ord As Integer
	Dim _DescCap As String
	Dim _DataPgto As Nullable(Of Date)
	Dim _NumCapRH As Integer
	Dim _NumResFer As Integer
	Dim _DataAnoAqFerias As Nullable(Of Date)
	Dim _DataRetorno As Nullable(Of Date)
	Dim _NumReintegracao As Nullable(Of Integer)
	Dim _DataRescisao As Nullable(Of Date)
	Dim _ContabilizaPagadora_CapEmp As Boolean
	Dim _Tipo_RatRes As Nullable(Of Integer)
	Dim _Complementar_Res As Nullable(Of Integer)
	
#End Region
	
	#region "Construtores"
	
	''' <summary>
	''' Leaves the thirteen Nullable fields empty. This is the only constructor that can represent
	''' absent values: set just the properties that are present and do not read the others.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
	
	
	''' <summary>
	''' Every parameter is non-nullable, so passing 0 for NumProc, for example, stores 0 as a
	''' present value rather than leaving NumProc empty.
	''' </summary>
	Public Sub New( _
				ByVal Liquido As Integer, _
				ByVal EmpresaLot As Short, _
				ByVal EmpresaContab As Short, _
				ByVal EmpresaPagamento As Short, _
				ByVal EmpresaProc As Short, _
				ByVal ObraLot As String, _
				ByVal ObraContab As String, _
				ByVal ObraPagamento As String, _
				ByVal ObraProc As String, _
				ByVal DataFolha As Date, _
				ByVal TipoFolha As String, _
				ByVal Valor As Double, _
				ByVal Valor_Pag As Double, _
				ByVal CAP As String, _
				ByVal Tipo_PD As String, _
				ByVal Retencao_PD As Boolean, _
				ByVal CodProvDesc As Short, _
				ByVal NumProc As Integer, _
				ByVal Cod_pes As Integer, _
				ByVal Nome_pes As String, _
				ByVal Reintegrado As Integer, _
				ByVal Tipo As String, _
				ByVal Ord As Integer, _
				ByVal DescCap As String, _
				ByVal DataPgto As Date, _
				ByVal NumCapRH As Integer, _
				ByVal NumResFer As Integer, _
				ByVal DataAnoAqFerias As Date, _
				ByVal DataRetorno As Date, _
				ByVal NumReintegracao As Integer, _
				ByVal DataRescisao As Date, _
				ByVal ContabilizaPagadora_CapEmp As Boolean, _
				ByVal Tipo_RatRes As Integer, _
				ByVal Complementar_Res As Integer)
		
		MyBase.New()
		
		' Assignments go through the Overridable setters, so subclass overrides run during
		' construction; Me. separates each property from its same-named parameter.
		Me.Liquido = Liquido
		Me.EmpresaLot = EmpresaLot
		Me.EmpresaContab = EmpresaContab
		Me.EmpresaPagamento = EmpresaPagamento
		Me.EmpresaProc = EmpresaProc
		Me.ObraLot = ObraLot
		Me.ObraContab = ObraContab
		Me.ObraPagamento = ObraPagamento
		Me.ObraProc = ObraProc
		Me.DataFolha = DataFolha
		Me.TipoFolha = TipoFolha
		Me.Valor = Valor
		Me.Valor_Pag = Valor_Pag
		Me.CAP = CAP
		Me.Tipo_PD = Tipo_PD
		Me.Retencao_PD = Retencao_PD
		Me.CodProvDesc = CodProvDesc
		Me.NumProc = NumProc
		Me.Cod_pes = Cod_pes
		Me.Nome_pes = Nome_pes
		Me.Reintegrado = Reintegrado
		Me.Tipo = Tipo
		Me.Ord = Ord
		Me.DescCap = DescCap
		Me.DataPgto = DataPgto
		Me.NumCapRH = NumCapRH
		Me.NumResFer = NumResFer
		Me.DataAnoAqFerias = DataAnoAqFerias
		Me.DataRetorno = DataRetorno
		Me.NumReintegracao = NumReintegracao
		Me.DataRescisao = DataRescisao
		Me.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
		Me.Tipo_RatRes = Tipo_RatRes
		Me.Complementar_Res = Complementar_Res
	End Sub
	
#End Region
	
#Region "Propriedades"
	
	Public Overridable Property Liquido() As Integer
		Get
			Return _Liquido
		End Get
		Set
			_Liquido = Value
		End Set
	End Property
	
	Public Overridable Property EmpresaLot() As Short
		Get
			Return _EmpresaLot
		End Get
		Set
			_EmpresaLot = Value
		End Set
	End Property
	
	Public Overridable Property EmpresaContab() As Short
		Get
			' Reading .Value throws InvalidOperationException while the field is empty, and
			' EmpresaPagamento and EmpresaProc below behave the same way.
			Return _EmpresaContab.Value
		End Get
		Set
			_EmpresaContab = Value
		End Set
	End Property
	
	Public Overridable Property EmpresaPagamento() As Short
		Get
			Return _EmpresaPagamento.Value
		End Get
		Set
			_EmpresaPagamento = Value
		End Set
	End Property
	
	Public Overridable Property EmpresaProc() As Short
		Get
			Return _EmpresaProc.Value
		End Get
		Set
			_EmpresaProc = Value
		End Set
	End Property
	
	Public Overridable Property ObraLot() As String
		Get
			Return _ObraLot
		End Get
		Set
			_ObraLot = Value
		End Set
	End Property
	
	Public Overridable Property ObraContab() As String
		Get
			Return _ObraContab
		End Get
		Set
			_ObraContab = Value
		End Set
	End Property
	
	Public Overridable Property ObraPagamento() As String
		Get
			Return _ObraPagamento
		End Get
		Set
			_ObraPagamento = Value
		End Set
	End Property
	
	Public Overridable Property ObraProc() As String
		Get
			Return _ObraProc
		End Get
		Set
			_ObraProc = Value
		End Set
	End Property
	
	Public Overridable Property DataFolha() As Date
		Get
			Return _DataFolha
		End Get
		Set
			_DataFolha = Value
		End Set
	End Property
	
	Public Overridable Property TipoFolha() As String
		Get
			Return _TipoFolha
		End Get
		Set
			_TipoFolha = Value
		End Set
	End Property
	
	Public Overridable Property Valor() As Double
		Get
			Return _Valor
		End Get
		Set
			_Valor = Value
		End Set
	End Property
	
	Public Overridable Property Valor_Pag() As Double
		Get
			Return _Valor_Pag
		End Get
		Set
			_Valor_Pag = Value
		End Set
	End Property
	
	Public Overridable Property CAP() As String
		Get
			' The Me. prefix here, and the lower-case value in the setter, mean the same as in the
			' other properties, because Visual Basic names are case-insensitive.
			Return Me._CAP
		End Get
		Set
			Me._CAP = value
		End Set
	End Property
	
	Public Overridable Property Tipo_PD() As String
		Get
			Return _Tipo_PD
		End Get
		Set
			_Tipo_PD = Value
		End Set
	End Property
	
	Public Overridable Property Retencao_PD() As Boolean
		Get
			' Throws until set, like every property over a Nullable field; setting False still
			' counts as a present value.
			Return _Retencao_PD.Value
		End Get
		Set
			_Retencao_PD = Value
		End Set
	End Property
	
	Public Overridable Property CodProvDesc() As Short
		Get
			Return _CodProvDesc.Value
		End Get
		Set
			_CodProvDesc = Value
		End Set
	End Property
	
	Public Overridable Property NumProc() As Integer
		Get
			' Throws until set, while Cod_pes and NumCapRH, which are plain Integer fields, read 0
			' when never assigned.
			Return _NumProc.Value
		End Get
		Set
			_NumProc = Value
		End Set
	End Property
	
	Public Overridable Property Cod_pes() As Integer
		Get
			Return _Cod_pes
		End Get
		Set
			_Cod_pes = Value
		End Set
	End Property
	
	Public Overridable Property Nome_pes() As String
		Get
			Return _Nome_pes
		End Get
		Set
			_Nome_pes = Value
		End Set
	End Property
	
	Public Overridable Property Reintegrado() As Integer
		Get
			Return _Reintegrado
		End Get
		Set
			_Reintegrado = Value
		End Set
	End Property
	
	Public Overridable Property Tipo() As String
		Get
			Return _Tipo
		End Get
		Set
			_Tipo = Value
		End Set
	End Property
	
	Public Overridable Property Ord() As Integer
		Get
			Return _Ord
		End Get
		Set
			_Ord = Value
		End Set
	End Property
	
	Public Overridable Property DescCap() As String
		Get
			Return _DescCap
		End Get
		Set
			_DescCap = Value
		End Set
	End Property
	
	Public Overridable Property DataPgto() As Date
		Get
			' Throws until set, whereas DataFolha, a plain Date, reads Date.MinValue when never
			' assigned.
			Return _DataPgto.Value
		End Get
		Set
			_DataPgto = Value
		End Set
	End Property
	
	Public Overridable Property NumCapRH() As Integer
		Get
			Return _NumCapRH
		End Get
		Set
			_NumCapRH = Value
		End Set
	End Property
	
	Public Overridable Property NumResFer() As Integer
		Get
			Return _NumResFer
		End Get
		Set
			_NumResFer = Value
		End Set
	End Property
	
	Public Overridable Property DataAnoAqFerias() As Date
		Get
			Return _DataAnoAqFerias.Value
		End Get
		Set
			_DataAnoAqFerias = Value
		End Set
	End Property
	
	Public Overridable Property DataRetorno() As Date
		Get
			Return _DataRetorno.Value
		End Get
		Set
			_DataRetorno = Value
		End Set
	End Property
	
	Public Overridable Property NumReintegracao() As Integer
		Get
			' Throws until set, whereas Reintegrado, a plain Integer, reads 0 instead.
			Return _NumReintegracao.Value
		End Get
		Set
			_NumReintegracao = Value
		End Set
	End Property
	
	Public Overridable Property DataRescisao() As Date
		Get
			Return _DataRescisao.Value
		End Get
		Set
			_DataRescisao = Value
		End Set
	End Property
	
	Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
		Get
			Return _ContabilizaPagadora_CapEmp
		End Get
		Set
			_ContabilizaPagadora_CapEmp = Value
		End Set
	End Property
	
	Public Overridable Property Tipo_RatRes() As Integer
		Get
			' Throws until set; Tipo_RatRes and Complementar_Res are the last two of the thirteen
			' Nullable-backed properties.
			Return _Tipo_RatRes.Value
		End Get
		Set
			_Tipo_RatRes = Value
		End Set
	End Property
	
	Public Overridable Property Complementar_Res() As Integer
		Get
			Return _Complementar_Res.Value
		End Get
		Set
			_Complementar_Res = Value
		End Set
	End Property
	
#End Region
	
#Region "Definicoes do Objeto"
	
	''' <summary>
	''' Built on the first call and cached in _columnNames, so later calls on this instance return
	''' the same object.
	''' </summary>
	Public Function ColumnNames() As _VwContab_AdiantamentoLiquido.VwContab_AdiantamentoLiquidoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _VwContab_AdiantamentoLiquido.VwContab_AdiantamentoLiquidoColumnNames()
		End If
		
		Return _columnNames
	End Function
	
	Private _columnNames As _VwContab_AdiantamentoLiquido.VwContab_AdiantamentoLiquidoColumnNames
	
#End Region
	
End Class
