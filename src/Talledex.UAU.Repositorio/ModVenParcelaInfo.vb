' Carries the values of one record as typed private fields, each read and written through an
' Overridable property that adds no checks or conversions beyond the field's own type. Data comes
' in either field by field through the setters, or all at once through the full constructor, which
' also sends every value through those setters. Fields declared as Nullable start empty, and their
' getters unwrap them with .Value, so reading one before its setter has run throws; plain fields
' read their type's default instead. ColumnNames gives out one ModVenParcelaColumnNames object per
' instance, created when first asked for and kept in a private field. Apart from each nullable
' getter needing its setter first, no member requires another to be called before it.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _ModVenParcela
''' <summary>
''' AutoDual exposes every public member to COM through a dual interface built from the class
''' layout. Adding, removing or reordering members changes that interface for COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenParcelaInfo
	 Inherits Info

    ''' <summary>
    ''' Only the property accessors below touch these fields; every other member, the constructor
    ''' included, goes through the properties.
    ''' </summary>
    Private _NumMven_MvPar As Integer
    Private _Num_MvPar As Integer
    Private _TipoPar_MvPar As String
    Private _Qtde_MvPar As Integer
    Private _Reajuste_MvPar As String
    Private _PlanoIdx_MvPar As Integer
    Private _Juros_MvPar As Double
    Private _Amortizacao_MvPar As Int16
    ''' <summary>
    ''' PossuiCorrecao and the other [Byte] flags in this class accept any value from 0 to 255;
    ''' nothing here limits them to 0 and 1.
    ''' </summary>
    Private _PossuiCorrecao_MvPar As [Byte]
    Private _Frequencia_MvPar As String
    Private _PorcParc_MvPar As Double
    Private _DtJurosComJuros_MvPar As [Byte]
    ''' <summary>
    ''' The nullable fields are the four dates, the second interest percentage, NumCtp and
    ''' OrigemCusta. They stay empty until their setter runs.
    ''' </summary>
    Private _DataIniParc_MvPar As Nullable(Of Date)
    ''' <summary>
    ''' Unlike the nullable date declared just above it, this Byte reads as 0 when never set, so its
    ''' getter cannot throw.
    ''' </summary>
    Private _BuscaDtContrParc_MvPar As [Byte]
    Private _DataIniReaj_MvPar As Nullable(Of Date)
    Private _BuscaDtContrReaj_MvPar As [Byte]
    ''' <summary>
    ''' Both Boolean fields start at False, so an unset flag cannot be told apart from one set to
    ''' False.
    ''' </summary>
    Private _TipoValor_MvPar As Boolean
    Private _QtdeParcelaCalculado_MvPar As Boolean
    Private _DataIniJuros_MvPar As Nullable(Of Date)
    Private _BuscaDtContrJuros_MvPar As [Byte]
    Private _PorcSegJuros_MvPar As Nullable(Of Double)
    Private _DataSegJuros_MvPar As Nullable(Of Date)
    ''' <summary>
    ''' These three Int16 fields hold -32768 to 32767. CobrarJurosProRata is Int16 while
    ''' CobrarJurosProRataPrimeiroMes further down is Boolean, so this one can carry values other
    ''' than 0 and 1.
    ''' </summary>
    Private _CarenciaAtraso_mvpar As Int16
    Private _CarenciaAtrasoCorrecao_mvpar As Int16
    Private _CobrarJurosProRata_mvpar As Int16
    ''' <summary>
    ''' The three month-difference counts are plain Int32 and read 0 when unset; negative values are
    ''' stored as given.
    ''' </summary>
    Private _QtdDifMesesDtContrReaj_MvPar As Int32
    Private _QtdDifMesesDtContrJuros_MvPar As Int32
    Private _QtdDifMesesDtContrParc_MvPar As Int32
    Private _CobrarJurosProRataPrimeiroMes_MvPar As Boolean
    ''' <summary>
    ''' Competencia and TipoParcContrato are plain Bytes, so they read 0 when unset and store any
    ''' value from 0 to 255 unchanged.
    ''' </summary>
    Private _Competencia_MvPar As [Byte]
    Private _TipoParcContrato_MvPar As [Byte]
    ''' <summary>
    ''' NumCtp and OrigemCusta are nullable, unlike the Byte flags around them, so their getters
    ''' throw until a value is assigned.
    ''' </summary>
    Private _NumCtp_MvPar As Nullable(Of Integer)
    Private _OrigemCusta_MvPar As Nullable(Of [Byte])
    Private _CobrarMulta_MvPar As [Byte]
    Private _CobrarJurosAtr_MvPar As [Byte]
    Private _CobrarTxAdm_MvPar As [Byte]
    Private _CobrarImposto_MvPar As [Byte]
    Private _CobrarCorrecao_MvPar As [Byte]
    Private _CobrarCPMF_MvPar As [Byte]
    Private _RepassarLocador_MvPar As [Byte]
    Private _BegEndParc_MvPar As [Byte]


	''' <summary>
	''' Leaves every nullable field empty, so their getters throw InvalidOperationException until a
	''' value is assigned. Plain numeric fields start at 0, Boolean fields at False and strings at
	''' Nothing.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Every parameter is a plain, non-nullable value, so a row built here has all nullable fields
	''' filled and no getter throws. A column that is null cannot be carried through this
	''' constructor.
	''' </summary>
	Public Sub New(
		ByVal NumMven_MvPar As Integer, 
		ByVal Num_MvPar As Integer, 
		ByVal TipoPar_MvPar As string, 
		ByVal Qtde_MvPar As Integer, 
		ByVal Reajuste_MvPar As string, 
		ByVal PlanoIdx_MvPar As Integer, 
		ByVal Juros_MvPar As Double, 
		ByVal Amortizacao_MvPar As Int16, 
		ByVal PossuiCorrecao_MvPar As [Byte], 
		ByVal Frequencia_MvPar As string, 
		ByVal PorcParc_MvPar As Double, 
		ByVal DtJurosComJuros_MvPar As [Byte], 
		ByVal DataIniParc_MvPar As Date, 
		ByVal BuscaDtContrParc_MvPar As [Byte], 
		ByVal DataIniReaj_MvPar As Date, 
		ByVal BuscaDtContrReaj_MvPar As [Byte], 
		ByVal TipoValor_MvPar As Boolean, 
		ByVal QtdeParcelaCalculado_MvPar As Boolean, 
		ByVal DataIniJuros_MvPar As Date, 
		ByVal BuscaDtContrJuros_MvPar As [Byte], 
		ByVal PorcSegJuros_MvPar As Double, 
		ByVal DataSegJuros_MvPar As Date, 
		ByVal CarenciaAtraso_mvpar As Int16, 
		ByVal CarenciaAtrasoCorrecao_mvpar As Int16, 
		ByVal CobrarJurosProRata_mvpar As Int16, 
		ByVal QtdDifMesesDtContrReaj_MvPar As Int32,
		ByVal QtdDifMesesDtContrJuros_MvPar As Int32,
		ByVal QtdDifMesesDtContrParc_MvPar As Int32,
		ByVal CobrarJurosProRataPrimeiroMes_MvPar As Boolean,
		ByVal Competencia_MvPar As [Byte],
		ByVal TipoParcContrato_MvPar As [Byte],
		ByVal NumCtp_MvPar As Integer,
		ByVal OrigemCusta_MvPar As [Byte],
		ByVal CobrarMulta_MvPar As [Byte],
		ByVal CobrarJurosAtr_MvPar As [Byte],
		ByVal CobrarTxAdm_MvPar As [Byte],
		ByVal CobrarImposto_MvPar As [Byte],
		ByVal CobrarCorrecao_MvPar As [Byte],
		ByVal CobrarCPMF_MvPar As [Byte],
		ByVal RepassarLocador_MvPar As [Byte],
		ByVal BegEndParc_MvPar As [Byte]
		)

' Runs the parameterless constructor first, which implicitly calls the base class constructor. Its
' own body is empty, so every field still holds its default when the assignments below begin.
Me.New()

				' These assignments go through the Overridable properties, not the fields. A
				' setter overridden in a derived class therefore runs here, before that derived
				' constructor's own body.
				Me.NumMven_MvPar = NumMven_MvPar 
				Me.Num_MvPar = Num_MvPar 
				Me.TipoPar_MvPar = TipoPar_MvPar 
				Me.Qtde_MvPar = Qtde_MvPar 
				Me.Reajuste_MvPar = Reajuste_MvPar 
				Me.PlanoIdx_MvPar = PlanoIdx_MvPar 
				Me.Juros_MvPar = Juros_MvPar 
				Me.Amortizacao_MvPar = Amortizacao_MvPar 
				Me.PossuiCorrecao_MvPar = PossuiCorrecao_MvPar 
				Me.Frequencia_MvPar = Frequencia_MvPar 
				Me.PorcParc_MvPar = PorcParc_MvPar 
				Me.DtJurosComJuros_MvPar = DtJurosComJuros_MvPar 
				' The Date argument widens to a filled Nullable, so from here on the getter
				' returns it. Passing Date.MinValue (1/1/0001) still counts as set and reads back
				' as that date.
				Me.DataIniParc_MvPar = DataIniParc_MvPar 
				Me.BuscaDtContrParc_MvPar = BuscaDtContrParc_MvPar 
				Me.DataIniReaj_MvPar = DataIniReaj_MvPar 
				Me.BuscaDtContrReaj_MvPar = BuscaDtContrReaj_MvPar 
				Me.TipoValor_MvPar = TipoValor_MvPar 
				Me.QtdeParcelaCalculado_MvPar = QtdeParcelaCalculado_MvPar 
				Me.DataIniJuros_MvPar = DataIniJuros_MvPar 
				Me.BuscaDtContrJuros_MvPar = BuscaDtContrJuros_MvPar 
				' Passing 0.0 stores a real 0, not an empty value, so after construction
				' PorcSegJuros_MvPar reads 0 instead of throwing.
				Me.PorcSegJuros_MvPar = PorcSegJuros_MvPar 
				Me.DataSegJuros_MvPar = DataSegJuros_MvPar 
				Me.CarenciaAtraso_mvpar = CarenciaAtraso_mvpar 
				Me.CarenciaAtrasoCorrecao_mvpar = CarenciaAtrasoCorrecao_mvpar 
				Me.CobrarJurosProRata_mvpar = CobrarJurosProRata_mvpar 
				Me.QtdDifMesesDtContrReaj_MvPar = QtdDifMesesDtContrReaj_MvPar 
				Me.QtdDifMesesDtContrJuros_MvPar = QtdDifMesesDtContrJuros_MvPar 
				Me.QtdDifMesesDtContrParc_MvPar = QtdDifMesesDtContrParc_MvPar 
				Me.CobrarJurosProRataPrimeiroMes_MvPar = CobrarJurosProRataPrimeiroMes_MvPar 
				Me.Competencia_MvPar = Competencia_MvPar 
				Me.TipoParcContrato_MvPar = TipoParcContrato_MvPar 
				' An Integer argument of 0 also fills NumCtp, so a row built here always has a
				' NumCtp value, even when that value is 0.
				Me.NumCtp_MvPar = NumCtp_MvPar 
				Me.OrigemCusta_MvPar = OrigemCusta_MvPar 
				Me.CobrarMulta_MvPar = CobrarMulta_MvPar 
				Me.CobrarJurosAtr_MvPar = CobrarJurosAtr_MvPar 
				Me.CobrarTxAdm_MvPar = CobrarTxAdm_MvPar 
				Me.CobrarImposto_MvPar = CobrarImposto_MvPar 
				Me.CobrarCorrecao_MvPar = CobrarCorrecao_MvPar 
				Me.CobrarCPMF_MvPar = CobrarCPMF_MvPar 
				Me.RepassarLocador_MvPar = RepassarLocador_MvPar 
				Me.BegEndParc_MvPar = BegEndParc_MvPar 

	End Sub

	''' <summary>
	''' Like every non-nullable property in this class, this one copies the value straight into its
	''' field with no range or sign check, so a negative number is kept as given.
	''' </summary>
	Public Overridable Property NumMven_MvPar() As Integer
		Get
			Return _NumMven_MvPar
		End Get
		Set
			_NumMven_MvPar = Value
		End Set
	End Property

	Public Overridable Property Num_MvPar() As Integer
		Get
			Return _Num_MvPar
		End Get
		Set
			_Num_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Reads Nothing until set; the setter keeps Nothing and an empty string as distinct values.
	''' </summary>
	Public Overridable Property TipoPar_MvPar() As string
		Get
			Return _TipoPar_MvPar
		End Get
		Set
			_TipoPar_MvPar = Value
		End Set
	End Property

	Public Overridable Property Qtde_MvPar() As Integer
		Get
			Return _Qtde_MvPar
		End Get
		Set
			_Qtde_MvPar = Value
		End Set
	End Property

	Public Overridable Property Reajuste_MvPar() As string
		Get
			Return _Reajuste_MvPar
		End Get
		Set
			_Reajuste_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Stored unchanged. Nothing here checks that the number matches any other record, so 0 or a
	''' negative value is accepted.
	''' </summary>
	Public Overridable Property PlanoIdx_MvPar() As Integer
		Get
			Return _PlanoIdx_MvPar
		End Get
		Set
			_PlanoIdx_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' The Double is stored without rounding, so a value such as 0.015 comes back exactly as it was
	''' assigned.
	''' </summary>
	Public Overridable Property Juros_MvPar() As Double
		Get
			Return _Juros_MvPar
		End Get
		Set
			_Juros_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Int16 holds -32768 to 32767, so a wider value must fit this range before it reaches the
	''' setter.
	''' </summary>
	Public Overridable Property Amortizacao_MvPar() As Int16
		Get
			Return _Amortizacao_MvPar
		End Get
		Set
			_Amortizacao_MvPar = Value
		End Set
	End Property

	Public Overridable Property PossuiCorrecao_MvPar() As [Byte]
		Get
			Return _PossuiCorrecao_MvPar
		End Get
		Set
			_PossuiCorrecao_MvPar = Value
		End Set
	End Property

	Public Overridable Property Frequencia_MvPar() As string
		Get
			Return _Frequencia_MvPar
		End Get
		Set
			_Frequencia_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Same as Juros_MvPar: no rounding, scaling or range check is applied, so 150 and -1 are both
	''' kept as given.
	''' </summary>
	Public Overridable Property PorcParc_MvPar() As Double
		Get
			Return _PorcParc_MvPar
		End Get
		Set
			_PorcParc_MvPar = Value
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_MvPar() As [Byte]
		Get
			Return _DtJurosComJuros_MvPar
		End Get
		Set
			_DtJurosComJuros_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Unwraps the nullable field and throws InvalidOperationException if no date was set. A
	''' possibly null column must be checked before this getter is read.
	''' </summary>
	Public Overridable Property DataIniParc_MvPar() As Date
		Get
			Return _DataIniParc_MvPar.Value
		End Get
		Set
			' Value converts to a filled Nullable, so the setter can never clear the field back to
			' empty.
			_DataIniParc_MvPar = Value
		End Set
	End Property

	Public Overridable Property BuscaDtContrParc_MvPar() As [Byte]
		Get
			Return _BuscaDtContrParc_MvPar
		End Get
		Set
			_BuscaDtContrParc_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Follows the same rule as DataIniParc_MvPar: the getter throws InvalidOperationException
	''' until the setter or the full constructor has filled the field.
	''' </summary>
	Public Overridable Property DataIniReaj_MvPar() As Date
		Get
			Return _DataIniReaj_MvPar.Value
		End Get
		Set
			_DataIniReaj_MvPar = Value
		End Set
	End Property

	Public Overridable Property BuscaDtContrReaj_MvPar() As [Byte]
		Get
			Return _BuscaDtContrReaj_MvPar
		End Get
		Set
			_BuscaDtContrReaj_MvPar = Value
		End Set
	End Property

	Public Overridable Property TipoValor_MvPar() As Boolean
		Get
			Return _TipoValor_MvPar
		End Get
		Set
			_TipoValor_MvPar = Value
		End Set
	End Property

	Public Overridable Property QtdeParcelaCalculado_MvPar() As Boolean
		Get
			Return _QtdeParcelaCalculado_MvPar
		End Get
		Set
			_QtdeParcelaCalculado_MvPar = Value
		End Set
	End Property

	Public Overridable Property DataIniJuros_MvPar() As Date
		Get
			' Also throws until set, while BuscaDtContrJuros_MvPar just below is a plain Byte and
			' reads 0 whether or not it was set.
			Return _DataIniJuros_MvPar.Value
		End Get
		Set
			_DataIniJuros_MvPar = Value
		End Set
	End Property

	Public Overridable Property BuscaDtContrJuros_MvPar() As [Byte]
		Get
			Return _BuscaDtContrJuros_MvPar
		End Get
		Set
			_BuscaDtContrJuros_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Throws when the second interest percentage was never set, rather than returning 0.
	''' </summary>
	Public Overridable Property PorcSegJuros_MvPar() As Double
		Get
			Return _PorcSegJuros_MvPar.Value
		End Get
		Set
			_PorcSegJuros_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Throws until set, even when PorcSegJuros_MvPar already has a value; the two fields are
	''' filled independently.
	''' </summary>
	Public Overridable Property DataSegJuros_MvPar() As Date
		Get
			Return _DataSegJuros_MvPar.Value
		End Get
		Set
			_DataSegJuros_MvPar = Value
		End Set
	End Property

	Public Overridable Property CarenciaAtraso_mvpar() As Int16
		Get
			Return _CarenciaAtraso_mvpar
		End Get
		Set
			_CarenciaAtraso_mvpar = Value
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_mvpar() As Int16
		Get
			Return _CarenciaAtrasoCorrecao_mvpar
		End Get
		Set
			_CarenciaAtrasoCorrecao_mvpar = Value
		End Set
	End Property

	Public Overridable Property CobrarJurosProRata_mvpar() As Int16
		Get
			Return _CobrarJurosProRata_mvpar
		End Get
		Set
			_CobrarJurosProRata_mvpar = Value
		End Set
	End Property

	''' <summary>
	''' Reads 0 both when never set and when set to 0, so a caller cannot use this property to tell
	''' those two cases apart.
	''' </summary>
	Public Overridable Property QtdDifMesesDtContrReaj_MvPar() As Int32
		Get
			Return _QtdDifMesesDtContrReaj_MvPar
		End Get
		Set
			_QtdDifMesesDtContrReaj_MvPar = Value
		End Set
	End Property
		Public Overridable Property QtdDifMesesDtContrJuros_MvPar() As Int32
		Get
			Return _QtdDifMesesDtContrJuros_MvPar
		End Get
		Set
			_QtdDifMesesDtContrJuros_MvPar = Value
		End Set
	End Property
		Public Overridable Property QtdDifMesesDtContrParc_MvPar() As Int32
		Get
			Return _QtdDifMesesDtContrParc_MvPar
		End Get
		Set
			_QtdDifMesesDtContrParc_MvPar = Value
		End Set
	End Property


	''' <summary>
	''' Kept separately from the Int16 CobrarJurosProRata_mvpar; neither setter changes the other
	''' field.
	''' </summary>
	Public Overridable Property CobrarJurosProRataPrimeiroMes_MvPar() As Boolean
		Get
			Return _CobrarJurosProRataPrimeiroMes_MvPar
		End Get
		Set
			_CobrarJurosProRataPrimeiroMes_MvPar = Value
		End Set
	End Property

	Public Overridable Property Competencia_MvPar() As [Byte]
		Get
			Return _Competencia_MvPar
		End Get
		Set
			_Competencia_MvPar = Value
		End Set
	End Property

	Public Overridable Property TipoParcContrato_MvPar() As [Byte]
		Get
			Return _TipoParcContrato_MvPar
		End Get
		Set
			_TipoParcContrato_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Throws when NumCtp was never set; unlike the plain Integer properties, an unset value here
	''' does not read as 0.
	''' </summary>
	Public Overridable Property NumCtp_MvPar() As Integer
		Get
			Return _NumCtp_MvPar.Value
		End Get
		Set
			_NumCtp_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Throws when OrigemCusta was never set.
	''' </summary>
	Public Overridable Property OrigemCusta_MvPar() As [Byte]
		Get
			Return _OrigemCusta_MvPar.Value
		End Get
		Set
			_OrigemCusta_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' This property and the seven [Byte] properties after it are independent: setting one never
	''' changes another, and each reads 0 until it is assigned.
	''' </summary>
	Public Overridable Property CobrarMulta_MvPar() As [Byte]
		Get
			Return _CobrarMulta_MvPar
		End Get
		Set
			_CobrarMulta_MvPar = Value
		End Set
	End Property

	Public Overridable Property CobrarJurosAtr_MvPar() As [Byte]
		Get
			Return _CobrarJurosAtr_MvPar
		End Get
		Set
			_CobrarJurosAtr_MvPar = Value
		End Set
	End Property

	Public Overridable Property CobrarTxAdm_MvPar() As [Byte]
		Get
			Return _CobrarTxAdm_MvPar
		End Get
		Set
			_CobrarTxAdm_MvPar = Value
		End Set
	End Property

	Public Overridable Property CobrarImposto_MvPar() As [Byte]
		Get
			Return _CobrarImposto_MvPar
		End Get
		Set
			_CobrarImposto_MvPar = Value
		End Set
	End Property

	Public Overridable Property CobrarCorrecao_MvPar() As [Byte]
		Get
			Return _CobrarCorrecao_MvPar
		End Get
		Set
			_CobrarCorrecao_MvPar = Value
		End Set
	End Property

	Public Overridable Property CobrarCPMF_MvPar() As [Byte]
		Get
			Return _CobrarCPMF_MvPar
		End Get
		Set
			_CobrarCPMF_MvPar = Value
		End Set
	End Property

	Public Overridable Property RepassarLocador_MvPar() As [Byte]
		Get
			Return _RepassarLocador_MvPar
		End Get
		Set
			_RepassarLocador_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' The last property filled by the full constructor; like the other Byte flags, it can never
	''' throw on read.
	''' </summary>
	Public Overridable Property BegEndParc_MvPar() As [Byte]
		Get
			Return _BegEndParc_MvPar
		End Get
		Set
			_BegEndParc_MvPar = Value
		End Set
	End Property

	''' <summary>
	''' Cached per instance and built on the first ColumnNames call.
	''' </summary>
	Private _columnNames As _ModVenParcela.ModVenParcelaColumnNames
	Public Function ColumnNames() As _ModVenParcela.ModVenParcelaColumnNames
	  ' Later calls on the same instance return this same object.
	  If (_columnNames Is Nothing) Then
	     ' Built with its parameterless constructor and with nothing taken from this instance, so
	     ' the object returned does not depend on the row's values.
	     _columnNames = New _ModVenParcela.ModVenParcelaColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
