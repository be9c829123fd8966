''' <summary>
''' Carries one record of figures and settings as typed properties over DAL.Info, exposed to COM
''' through an AutoDual class interface. Values come in either through the long constructor, which
''' assigns each argument through its property, or through the setters one at a time after the
''' parameterless constructor. Many backing fields are Nullable, so their getters unwrap with .Value
''' and need the field to have been assigned first. The other fields fall back to their type
''' defaults. ColumnNames lazily builds and caches one helper object per instance.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SetViabilidadeInfo
	Inherits DAL.Info

#Region " Attributes "

	''' <summary>
	''' Non-nullable fields such as this one start at the type's default when the parameterless
	''' constructor is used: 0 for numbers, Nothing for strings, Date.MinValue for dates. Their
	''' getters never throw.
	''' </summary>
	Private _Num_Set As Short
	Private _NumContEmpree_Set As String
	Private _CodEmpree_Set As String
	Private _Emp_Set As Short
	Private _Status_Set As Byte
	Private _DataCad_Set As Date
	Private _UsrCad_Set As String
	''' <summary>
	''' Nullable, and empty until DataAprov_Set is assigned by the constructor with arguments or by
	''' the setter. Reading the property while it is empty throws InvalidOperationException.
	''' </summary>
	Private _DataAprov_Set As Nullable(Of Date)
	Private _UsrAprov_Set As String
	Private _DtInicio_Set As Date
	Private _DtFim_Set As Date
	''' <summary>
	''' A Nullable(Of Byte) behind a Byte property, so the property never exposes the empty state;
	''' only code inside this class can test HasValue on the private field.
	''' </summary>
	Private _Anexos_Set As Nullable(Of Byte)
	''' <summary>
	''' A plain Double, unlike the VGV and Tir fields that follow, so PorcPerm_set reads 0 before
	''' assignment instead of throwing.
	''' </summary>
	Private _PorcPerm_set As Double
	Private _VGV_Set As Nullable(Of Double)
	Private _VGVLiq_Set As Nullable(Of Double)
	Private _Tir_Set As Nullable(Of Double)
	Private _MTir_Set As Nullable(Of Double)
	''' <summary>
	''' TxAtratividade_Set and TxReinvestimento_Set are plain Doubles and read 0 until set.
	''' </summary>
	Private _TxAtratividade_Set As Double
	Private _TxReinvestimento_Set As Double
	Private _MargemLiq_Set As Nullable(Of Double)
	Private _ExpMax_Set As Nullable(Of Double)
	Private _VPL_Set As Nullable(Of Double)
	Private _PayBack_Set As Nullable(Of Int16)
	Private _PayBackMes_Set As Nullable(Of Date)
	Private _ValMargemLiq_Set As Nullable(Of Double)
	''' <summary>
	''' The annual and margin figures from here to TxFinanciamento_Set are plain Doubles, so they
	''' read 0 on a fresh instance. The Nullable Tir_Set and MTir_Set above throw in the same
	''' situation.
	''' </summary>
	Private _TirAno_Set As Double
	Private _MTirAno_Set As Double
	Private _MargemLiqCustoTotal_Set As Double
	Private _MargemLiqVGVLiq_Set As Double
	Private _TxFinanciamento_Set As Double
	''' <summary>
	''' The default-related and permuta fields below are Nullable except BasCalcPermuta_Set, so each
	''' must be assigned before its property is read.
	''' </summary>
	Private _TxInadimplencia_Set As Nullable(Of Double)
	Private _NumMesRecup_Set As Nullable(Of Int32)
	Private _CategRecInad_Set As Nullable(Of Int32)
	Private _CategDespInad_Set As Nullable(Of Int32)
	Private _ModVendaInad_Set As Nullable(Of Int32)
	Private _CategPermuta_Set As Nullable(Of Int32)
	''' <summary>
	''' A plain Byte among the Nullable permuta fields, so it defaults to 0 rather than staying
	''' empty.
	''' </summary>
	Private _BasCalcPermuta_Set As Byte
	Private _LimitePermuta_Set As Nullable(Of Double)
	Private _MesInicioPermuta_Set As Nullable(Of Int32)
	''' <summary>
	''' Nullable(Of Boolean), where empty is a third state apart from False. That state is visible
	''' only through this field, because the property returns a plain Boolean.
	''' </summary>
	Private _InicioPermPayBack_Set As Nullable(Of Boolean)
	Private _NumParcPermuta_Set As Nullable(Of Int32)
	Private _BCalcPermInicioPagto_Set As Nullable(Of Boolean)
	Private _TaxaAdmPerFisica_Set As Nullable(Of Double)
	Private _CategPerFisica_Set As Nullable(Of Int32)
	Private _CategAdmPerFisica_Set As Nullable(Of Int32)

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Every parameter is a plain value type or String, so after this constructor each Nullable
	''' field holds a value and no getter in this class throws. For example, passing 0.15 as Tir_Set
	''' stores a Nullable holding 0.15, and Tir_Set later returns 0.15. Arguments are assigned
	''' through the Overridable properties in declaration order, so a derived override sees the
	''' earlier properties already set.
	''' </summary>
	Public Sub New(ByVal Num_Set As Short, ByVal NumContEmpree_Set As String, ByVal CodEmpree_Set As String, ByVal Emp_Set As Short, ByVal Status_Set As Byte, ByVal DataCad_Set As Date, ByVal UsrCad_Set As String, ByVal DataAprov_Set As Date, ByVal UsrAprov_Set As String, ByVal DtInicio_Set As Date, ByVal DtFim_Set As Date, ByVal Anexos_Set As Byte, ByVal PorcPerm_set As Double, ByVal VGV_Set As Double, ByVal VGVLiq_Set As Double, ByVal Tir_Set As Double, ByVal MTir_Set As Double, ByVal TxAtratividade_Set As Double, ByVal TxReinvestimento_Set As Double, ByVal MargemLiq_Set As Double, ByVal ExpMax_Set As Double, ByVal VPL_Set As Double, ByVal PayBack_Set As Short, ByVal PayBackMes_Set As Date, ByVal ValMargemLiq_Set As Double, ByVal TirAno_Set As Double, ByVal MTirAno_Set As Double, ByVal MargemLiqCustoTotal_Set As Double, ByVal MargemLiqVGVLiq_Set As Double, ByVal TxFinanciamento_Set As Double, ByVal TxInadimplencia_Set As Double, ByVal NumMesRecup_Set As Integer, ByVal CategRecInad_Set As Integer, ByVal CategDespInad_Set As Integer, ByVal ModVendaInad_Set As Integer, ByVal CategPermuta_Set As Integer, ByVal BasCalcPermuta_Set As Byte, ByVal LimitePermuta_Set As Double, ByVal MesInicioPermuta_Set As Integer, ByVal InicioPermPayBack_Set As Boolean, ByVal NumParcPermuta_Set As Integer, ByVal BCalcPermInicioPagto_Set As Boolean, ByVal TaxaAdmPerFisica_Set As Double, ByVal CategPerFisica_Set As Integer, ByVal CategAdmPerFisica_Set As Integer )
		Me.Num_Set = Num_Set
		Me.NumContEmpree_Set = NumContEmpree_Set
		Me.CodEmpree_Set = CodEmpree_Set
		Me.Emp_Set = Emp_Set
		Me.Status_Set = Status_Set
		Me.DataCad_Set = DataCad_Set
		Me.UsrCad_Set = UsrCad_Set

		' The Date argument becomes a Nullable holding that date, so this constructor cannot leave
		' DataAprov_Set empty.
		Me.DataAprov_Set = DataAprov_Set

		Me.UsrAprov_Set = UsrAprov_Set
		Me.DtInicio_Set = DtInicio_Set
		Me.DtFim_Set = DtFim_Set

		Me.Anexos_Set = Anexos_Set
		Me.PorcPerm_set = PorcPerm_set

		Me.VGV_Set = VGV_Set

		Me.VGVLiq_Set = VGVLiq_Set

		Me.Tir_Set = Tir_Set

		Me.MTir_Set = MTir_Set
		Me.TxAtratividade_Set = TxAtratividade_Set
		Me.TxReinvestimento_Set = TxReinvestimento_Set

		Me.MargemLiq_Set = MargemLiq_Set

		Me.ExpMax_Set = ExpMax_Set

		Me.VPL_Set = VPL_Set

		' The Short parameter goes into a Nullable(Of Int16) field; Short and Int16 are the same
		' type, so nothing is lost.
		Me.PayBack_Set = PayBack_Set

		Me.PayBackMes_Set = PayBackMes_Set

		Me.ValMargemLiq_Set = ValMargemLiq_Set

		Me.TirAno_Set = TirAno_Set
		Me.MTirAno_Set = MTirAno_Set
		Me.MargemLiqCustoTotal_Set = MargemLiqCustoTotal_Set
		Me.MargemLiqVGVLiq_Set = MargemLiqVGVLiq_Set
		Me.TxFinanciamento_Set = TxFinanciamento_Set

		Me.TxInadimplencia_Set = TxInadimplencia_Set

		Me.NumMesRecup_Set = NumMesRecup_Set

		Me.CategRecInad_Set = CategRecInad_Set

		Me.CategDespInad_Set = CategDespInad_Set

		Me.ModVendaInad_Set = ModVendaInad_Set

		Me.CategPermuta_Set = CategPermuta_Set
		Me.BasCalcPermuta_Set = BasCalcPermuta_Set

		Me.LimitePermuta_Set = LimitePermuta_Set

		Me.MesInicioPermuta_Set = MesInicioPermuta_Set

		' These Boolean arguments become Nullables with a value, so an instance built here never
		' has the empty third state for InicioPermPayBack_Set or BCalcPermInicioPagto_Set.
		Me.InicioPermPayBack_Set = InicioPermPayBack_Set

		Me.NumParcPermuta_Set = NumParcPermuta_Set

		Me.BCalcPermInicioPagto_Set = BCalcPermInicioPagto_Set

		Me.TaxaAdmPerFisica_Set = TaxaAdmPerFisica_Set

		Me.CategPerFisica_Set = CategPerFisica_Set

		Me.CategAdmPerFisica_Set = CategAdmPerFisica_Set

	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _SetViabilidade.SetViabilidadeColumnNames

	Public Function ColumnNames() As _SetViabilidade.SetViabilidadeColumnNames
	' The helper is built on first use and then reused, so every call on the same instance returns
	' the same object.
	If _ColumnNames Is Nothing Then 
		_ColumnNames = New _SetViabilidade.SetViabilidadeColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	''' <summary>
	''' Each property below passes straight through to its field with no validation, and Overridable
	''' lets a derived class intercept reads and writes.
	''' </summary>
	Public Overridable Property Num_Set() As Short
		Get
			Return Me._Num_Set
		End Get
		Set(ByVal Value As Short)
			Me._Num_Set = Value
		End Set
	End Property

	Public Overridable Property NumContEmpree_Set() As String
		Get
			Return Me._NumContEmpree_Set
		End Get
		Set(ByVal Value As String)
			Me._NumContEmpree_Set = Value
		End Set
	End Property

	Public Overridable Property CodEmpree_Set() As String
		Get
			Return Me._CodEmpree_Set
		End Get
		Set(ByVal Value As String)
			Me._CodEmpree_Set = Value
		End Set
	End Property

	Public Overridable Property Emp_Set() As Short
		Get
			Return Me._Emp_Set
		End Get
		Set(ByVal Value As Short)
			Me._Emp_Set = Value
		End Set
	End Property

	Public Overridable Property Status_Set() As Byte
		Get
			Return Me._Status_Set
		End Get
		Set(ByVal Value As Byte)
			Me._Status_Set = Value
		End Set
	End Property

	Public Overridable Property DataCad_Set() As Date
		Get
			Return Me._DataCad_Set
		End Get
		Set(ByVal Value As Date)
			Me._DataCad_Set = Value
		End Set
	End Property

	Public Overridable Property UsrCad_Set() As String
		Get
			Return Me._UsrCad_Set
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_Set = Value
		End Set
	End Property

	Public Overridable Property DataAprov_Set() As Date
		Get
			' Unwraps the Nullable, and throws InvalidOperationException if neither the setter nor
			' the full constructor has stored a date.
			Return Me._DataAprov_Set.Value
		End Get
		Set(ByVal Value As Date)
			' Assigning a Date always produces a Nullable with a value; no setter in this class
			' can put the field back to empty.
			Me._DataAprov_Set = Value
		End Set
	End Property

	Public Overridable Property UsrAprov_Set() As String
		Get
			Return Me._UsrAprov_Set
		End Get
		Set(ByVal Value As String)
			Me._UsrAprov_Set = Value
		End Set
	End Property

	Public Overridable Property DtInicio_Set() As Date
		Get
			Return Me._DtInicio_Set
		End Get
		Set(ByVal Value As Date)
			Me._DtInicio_Set = Value
		End Set
	End Property

	Public Overridable Property DtFim_Set() As Date
		Get
			Return Me._DtFim_Set
		End Get
		Set(ByVal Value As Date)
			Me._DtFim_Set = Value
		End Set
	End Property

	Public Overridable Property Anexos_Set() As Byte
		Get
			' Returns the stored byte, or throws while _Anexos_Set is empty.
			Return Me._Anexos_Set.Value
		End Get
		Set(ByVal Value As Byte)
			Me._Anexos_Set = Value
		End Set
	End Property

	Public Overridable Property PorcPerm_set() As Double
		Get
			' Reads a plain field, so it returns 0 before any assignment.
			Return Me._PorcPerm_set
		End Get
		Set(ByVal Value As Double)
			Me._PorcPerm_set = Value
		End Set
	End Property

	Public Overridable Property VGV_Set() As Double
		Get
			' Throws while _VGV_Set is empty, like every other getter here that calls .Value.
			Return Me._VGV_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._VGV_Set = Value
		End Set
	End Property

	Public Overridable Property VGVLiq_Set() As Double
		Get
			Return Me._VGVLiq_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._VGVLiq_Set = Value
		End Set
	End Property

	Public Overridable Property Tir_Set() As Double
		Get
			Return Me._Tir_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._Tir_Set = Value
		End Set
	End Property

	Public Overridable Property MTir_Set() As Double
		Get
			Return Me._MTir_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._MTir_Set = Value
		End Set
	End Property

	Public Overridable Property TxAtratividade_Set() As Double
		Get
			Return Me._TxAtratividade_Set
		End Get
		Set(ByVal Value As Double)
			Me._TxAtratividade_Set = Value
		End Set
	End Property

	Public Overridable Property TxReinvestimento_Set() As Double
		Get
			Return Me._TxReinvestimento_Set
		End Get
		Set(ByVal Value As Double)
			Me._TxReinvestimento_Set = Value
		End Set
	End Property

	Public Overridable Property MargemLiq_Set() As Double
		Get
			Return Me._MargemLiq_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._MargemLiq_Set = Value
		End Set
	End Property

	Public Overridable Property ExpMax_Set() As Double
		Get
			Return Me._ExpMax_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._ExpMax_Set = Value
		End Set
	End Property

	Public Overridable Property VPL_Set() As Double
		Get
			Return Me._VPL_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._VPL_Set = Value
		End Set
	End Property

	Public Overridable Property PayBack_Set() As Short
		Get
			' Returns the Int16 inside the Nullable, under the same set-before-read rule as the
			' other .Value getters.
			Return Me._PayBack_Set.Value
		End Get
		Set(ByVal Value As Short)
			Me._PayBack_Set = Value
		End Set
	End Property

	Public Overridable Property PayBackMes_Set() As Date
		Get
			' A fresh instance has no PayBackMes_Set date, so this read fails until a Date is
			' assigned.
			Return Me._PayBackMes_Set.Value
		End Get
		Set(ByVal Value As Date)
			Me._PayBackMes_Set = Value
		End Set
	End Property

	Public Overridable Property ValMargemLiq_Set() As Double
		Get
			Return Me._ValMargemLiq_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._ValMargemLiq_Set = Value
		End Set
	End Property

	Public Overridable Property TirAno_Set() As Double
		Get
			' TirAno_Set is backed by a plain Double, so it returns 0 before assignment, while
			' Tir_Set above throws in the same situation.
			Return Me._TirAno_Set
		End Get
		Set(ByVal Value As Double)
			Me._TirAno_Set = Value
		End Set
	End Property

	Public Overridable Property MTirAno_Set() As Double
		Get
			Return Me._MTirAno_Set
		End Get
		Set(ByVal Value As Double)
			Me._MTirAno_Set = Value
		End Set
	End Property

	Public Overridable Property MargemLiqCustoTotal_Set() As Double
		Get
			Return Me._MargemLiqCustoTotal_Set
		End Get
		Set(ByVal Value As Double)
			Me._MargemLiqCustoTotal_Set = Value
		End Set
	End Property

	Public Overridable Property MargemLiqVGVLiq_Set() As Double
		Get
			Return Me._MargemLiqVGVLiq_Set
		End Get
		Set(ByVal Value As Double)
			Me._MargemLiqVGVLiq_Set = Value
		End Set
	End Property

	Public Overridable Property TxFinanciamento_Set() As Double
		Get
			Return Me._TxFinanciamento_Set
		End Get
		Set(ByVal Value As Double)
			Me._TxFinanciamento_Set = Value
		End Set
	End Property

	Public Overridable Property TxInadimplencia_Set() As Double
		Get
			Return Me._TxInadimplencia_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._TxInadimplencia_Set = Value
		End Set
	End Property

	Public Overridable Property NumMesRecup_Set() As Int32
		Get
			' NumMesRecup_Set and the category properties that follow unwrap Nullable(Of Int32)
			' and throw while unset.
			Return Me._NumMesRecup_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._NumMesRecup_Set = Value
		End Set
	End Property

	Public Overridable Property CategRecInad_Set() As Int32
		Get
			Return Me._CategRecInad_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._CategRecInad_Set = Value
		End Set
	End Property

	Public Overridable Property CategDespInad_Set() As Int32
		Get
			Return Me._CategDespInad_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._CategDespInad_Set = Value
		End Set
	End Property

	Public Overridable Property ModVendaInad_Set() As Int32
		Get
			Return Me._ModVendaInad_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._ModVendaInad_Set = Value
		End Set
	End Property

	Public Overridable Property CategPermuta_Set() As Int32
		Get
			Return Me._CategPermuta_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._CategPermuta_Set = Value
		End Set
	End Property

	Public Overridable Property BasCalcPermuta_Set() As Byte
		Get
			' Plain Byte field, so it returns 0 until assigned.
			Return Me._BasCalcPermuta_Set
		End Get
		Set(ByVal Value As Byte)
			Me._BasCalcPermuta_Set = Value
		End Set
	End Property

	Public Overridable Property LimitePermuta_Set() As Double
		Get
			Return Me._LimitePermuta_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._LimitePermuta_Set = Value
		End Set
	End Property

	Public Overridable Property MesInicioPermuta_Set() As Int32
		Get
			Return Me._MesInicioPermuta_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._MesInicioPermuta_Set = Value
		End Set
	End Property

	Public Overridable Property InicioPermPayBack_Set() As Boolean
		Get
			' Returns the Boolean inside the Nullable; an empty field throws here rather than
			' reading as False.
			Return Me._InicioPermPayBack_Set.Value
		End Get
		Set(ByVal Value As Boolean)
			Me._InicioPermPayBack_Set = Value
		End Set
	End Property

	Public Overridable Property NumParcPermuta_Set() As Int32
		Get
			Return Me._NumParcPermuta_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._NumParcPermuta_Set = Value
		End Set
	End Property

	Public Overridable Property BCalcPermInicioPagto_Set() As Boolean
		Get
			Return Me._BCalcPermInicioPagto_Set.Value
		End Get
		Set(ByVal Value As Boolean)
			Me._BCalcPermInicioPagto_Set = Value
		End Set
	End Property

	Public Overridable Property TaxaAdmPerFisica_Set() As Double
		Get
			Return Me._TaxaAdmPerFisica_Set.Value
		End Get
		Set(ByVal Value As Double)
			Me._TaxaAdmPerFisica_Set = Value
		End Set
	End Property

	Public Overridable Property CategPerFisica_Set() As Int32
		Get
			Return Me._CategPerFisica_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._CategPerFisica_Set = Value
		End Set
	End Property

	Public Overridable Property CategAdmPerFisica_Set() As Int32
		Get
			' Last of the Nullable-backed properties, and like the others it must be assigned
			' before it is read.
			Return Me._CategAdmPerFisica_Set.Value
		End Get
		Set(ByVal Value As Int32)
			Me._CategAdmPerFisica_Set = Value
		End Set
	End Property

#End Region


End Class
