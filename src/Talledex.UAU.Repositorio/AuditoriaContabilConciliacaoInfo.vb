' Holds one row of values on top of Talledex.UAU.DAL.Info: a Long Num_accl, Integer and Short
' numbers, Ano_accl, the Conta_accl, Empresa_accl, Obra_accl and ObraFiscal_accl codes, four
' Double amounts and a Byte StatusValidacao_accl. The class is exposed to COM. The full
' constructor fills every value through the public properties, and ColumnNames hands out a lazily
' built names object from _AuditoriaContabilConciliacao. No member checks or computes anything, so
' ValorDiferenca_accl is stored exactly as given and is not derived from ValorContabil_accl,
' ValorFinanceiro_accl or ValorAjuste_accl.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members of this class, so adding,
''' removing or reordering public members changes that interface for COM clients compiled against
''' it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilConciliacaoInfo

	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Fields are Protected, so subclasses that override the properties can read and write the
	''' backing values directly.
	''' </summary>
	Protected _Num_accl As Long
	Protected _NumAudc_accl As Integer
	Protected _NumMsc_accl As Short
	Protected _Ano_accl As Short
	Protected _Conta_accl As String
	Protected _Empresa_accl As Short
	Protected _Obra_accl As String
	Protected _ValorContabil_accl As Double
	Protected _ValorFinanceiro_accl As Double
	Protected _ValorAjuste_accl As Double
	Protected _ValorDiferenca_accl As Double
	Protected _StatusValidacao_accl As Byte
	Protected _ObraFiscal_accl As String

	Public Sub New()
	End Sub
	''' <summary>
	''' Each value is stored through its Overridable property rather than its field, so a subclass
	''' override of a setter already runs while this constructor executes. The parameterless
	''' constructor instead leaves the numbers at zero and the strings at Nothing.
	''' </summary>
	Public Sub New(ByVal Num_accl As Long, ByVal NumAudc_accl As Integer, ByVal NumMsc_accl As Short, ByVal Ano_accl As Short, ByVal Conta_accl As String, ByVal Empresa_accl As Short, ByVal Obra_accl As String,
	ByVal ValorContabil_accl As Double, ByVal ValorFinanceiro_accl As Double, ByVal ValorAjuste_accl As Double, ByVal ValorDiferenca_accl As Double, ByVal StatusValidacao_accl As Byte, ByVal ObraFiscal_accl As String)
		Me.Num_accl = Num_accl
		Me.NumAudc_accl = NumAudc_accl
		Me.NumMsc_accl = NumMsc_accl
		Me.Ano_accl = Ano_accl
		Me.Conta_accl = Conta_accl
		Me.Empresa_accl = Empresa_accl
		Me.Obra_accl = Obra_accl
		Me.ValorContabil_accl = ValorContabil_accl
		Me.ValorFinanceiro_accl = ValorFinanceiro_accl
		Me.ValorAjuste_accl = ValorAjuste_accl
		Me.ValorDiferenca_accl = ValorDiferenca_accl
		Me.StatusValidacao_accl = StatusValidacao_accl
		Me.ObraFiscal_accl = ObraFiscal_accl
	End Sub
	Public Overridable Property Num_accl() As Long
		Get
			Return _Num_accl
		End Get
		Set(ByVal value As Long)
			Me._Num_accl = value
		End Set
	End Property
	Public Overridable Property NumAudc_accl() As Integer
		Get
			Return _NumAudc_accl
		End Get
		Set(ByVal value As Integer)
			Me._NumAudc_accl = value
		End Set
	End Property
	Public Overridable Property NumMsc_accl() As Short
		Get
			Return _NumMsc_accl
		End Get
		Set(ByVal value As Short)
			Me._NumMsc_accl = value
		End Set
	End Property
	Public Overridable Property Ano_accl() As Short
		Get
			Return _Ano_accl
		End Get
		Set(ByVal value As Short)
			Me._Ano_accl = value
		End Set
	End Property
	Public Overridable Property Conta_accl() As String
		Get
			Return _Conta_accl
		End Get
		Set(ByVal value As String)
			Me._Conta_accl = value
		End Set
	End Property
	Public Overridable Property Empresa_accl() As Short
		Get
			Return _Empresa_accl
		End Get
		Set(ByVal value As Short)
			Me._Empresa_accl = value
		End Set
	End Property
	Public Overridable Property Obra_accl() As String
		Get
			Return _Obra_accl
		End Get
		Set(ByVal value As String)
			Me._Obra_accl = value
		End Set
	End Property
	Public Overridable Property ValorContabil_accl() As Double
		Get
			Return _ValorContabil_accl
		End Get
		Set(ByVal value As Double)
			Me._ValorContabil_accl = value
		End Set
	End Property
	Public Overridable Property ValorFinanceiro_accl() As Double
		Get
			Return _ValorFinanceiro_accl
		End Get
		Set(ByVal value As Double)
			Me._ValorFinanceiro_accl = value
		End Set
	End Property
	Public Overridable Property ValorAjuste_accl() As Double
		Get
			Return _ValorAjuste_accl
		End Get
		Set(ByVal value As Double)
			Me._ValorAjuste_accl = value
		End Set
	End Property
	Public Overridable Property ValorDiferenca_accl() As Double
		Get
			Return _ValorDiferenca_accl
		End Get
		Set(ByVal value As Double)
			Me._ValorDiferenca_accl = value
		End Set
	End Property
	Public Overridable Property StatusValidacao_accl() As Byte
		Get
			Return _StatusValidacao_accl
		End Get
		Set(ByVal value As Byte)
			Me._StatusValidacao_accl = value
		End Set
	End Property
	''' <summary>
	''' The setter parameter has no ByVal keyword, which is the same as ByVal in Visual Basic.
	''' </summary>
	Public Overridable Property ObraFiscal_accl() As String
		Get
			Return _ObraFiscal_accl
		End Get
		Set(value As String)
			Me._ObraFiscal_accl = value
		End Set
	End Property

	Dim _ColumnNames As _AuditoriaContabilConciliacao.AuditoriaContabilConciliacaoColumnNames
	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call for this object.
	''' </summary>
	Public Function ColumnNames() As _AuditoriaContabilConciliacao.AuditoriaContabilConciliacaoColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabilConciliacao.AuditoriaContabilConciliacaoColumnNames
		Return _ColumnNames
	End Function

End Class
