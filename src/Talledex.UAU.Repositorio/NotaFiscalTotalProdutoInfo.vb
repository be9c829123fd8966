' Holds the product totals of one fiscal note record as a plain data object: a company and note
' number, then monetary amounts and Boolean flags, without computing any tax itself. Values come
' in through the full constructor or through the property setters. Each Overridable property only
' reads or writes its protected backing field, with no checks, rounding or change tracking. The
' full constructor assigns through those properties, so a subclass override also runs during
' construction. ColumnNames lazily builds one column-names object per instance and hands back that
' same object on every later call.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual interface from this class's public members in declaration
''' order. Reordering, inserting or removing members changes that interface's layout, which
''' early-bound COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalTotalProdutoInfo
	Inherits Info

#Region "Atributos Protegidos"
	''' <summary>
	''' Int16 limits the company code to -32768 through 32767. A larger value passed in from a wider
	''' type fails with an overflow on conversion, before it ever reaches this field.
	''' </summary>
	Protected _Empresa_nftp As Int16
	''' <summary>
	''' Int32 note number. Together with the company code it is the pair the full constructor takes
	''' first.
	''' </summary>
	Protected _NumNf_nftp As Int32
	''' <summary>
	''' All amounts are Double, so decimal cents such as 0.1 are not stored exactly. Sums built from
	''' these fields can drift by tiny fractions unless callers round them.
	''' </summary>
	Protected _ValTotProd_nftp As Double
	Protected _ValBaseIcms_nftp As Double
	Protected _ValIcms_nftp As Double
	Protected _ValBaseIcmsSub_nftp As Double
	Protected _ValIcmsSub_nftp As Double
	Protected _ValFrete_nftp As Double
	Protected _ValSeguro_nftp As Double
	Protected _ValDespAcess_nftp As Double
	Protected _ValIpi_nftp As Double
	''' <summary>
	''' The flags from here through _SomaTotNfDespAcess_nftp alternate with the amounts above only
	''' in name. Nothing in this class links a flag to its amount or applies it to any total.
	''' </summary>
	Protected _SomaTotNFIcmsSub_nftp As Boolean
	Protected _IncideIcmsFrete_nftp As Boolean
	Protected _SomaTotNfFrete_nftp As Boolean
	Protected _IncideIcmsSeguro_nftp As Boolean
	Protected _SomaTotNfSeguro_nftp As Boolean
	Protected _IncideIcmsDespAcess_nftp As Boolean
	Protected _SomaTotNfDespAcess_nftp As Boolean
	''' <summary>
	''' These later amounts and flags sit after the first block of Booleans, both here and in the
	''' constructor's parameter list. A new field must be added to the declarations, the constructor
	''' and the properties in matching places.
	''' </summary>
	Protected _ValDesconto_nftp As Double
	Protected _ValBaseIPI_nftp As Double
	Protected _ValBasePisDebito_nftp As Double
	Protected _ValPisDebito_nftp As Double
	Protected _ValBaseCofinsDebito_nftp As Double
	Protected _ValCofinsDebito_nftp As Double
	''' <summary>
	''' The IPI flags default to False like every other Boolean, so an object built with the empty
	''' constructor starts with all of them off.
	''' </summary>
	Protected _IncideIPIFrete_nftp As Boolean
	Protected _IncideIPISeguro_nftp As Boolean
	Protected _IncideIPIDespAcess_nftp As Boolean
	Protected _IncideIPIDesconto_nftp As Boolean
	''' <summary>
	''' From here on the amounts cover additional tax values. They behave exactly like the earlier
	''' Double fields: default 0, no validation.
	''' </summary>
	Protected _ValICMSUFDest_nftp As Double
	Protected _ValICMSDiferido_nftp As Double
	Protected _ValCMSDesonerado_nftp As Double
	Protected _ValBaseCBSIBS_nftp As Double
	Protected _ValCBS_nftp As Double
	Protected _ValIBSUF_nftp As Double
	Protected _ValIBSMunicipio_nftp As Double
#End Region

#Region "Construtores"
	''' <summary>
	''' Leaves every field at its default, 0 for the numeric fields and False for the flags. This
	''' lets callers create the object first and fill it through the setters one by one.
	''' </summary>
	Public Sub New()
		'Construtor sem parametros
	End Sub
	''' <summary>
	''' All 35 parameters are positional, and many neighbouring ones share a type (Double or
	''' Boolean). Two swapped arguments therefore compile without error and silently land in the
	''' wrong fields; named arguments avoid that.
	''' </summary>
	Public Sub New(ByVal Empresa_nftp As Int16, ByVal NumNf_nftp As Int32, ByVal ValTotProd_nftp As Double, ByVal ValBaseIcms_nftp As Double, ByVal ValIcms_nftp As Double, ByVal ValBaseIcmsSub_nftp As Double, ByVal ValIcmsSub_nftp As Double, ByVal ValFrete_nftp As Double, ByVal ValSeguro_nftp As Double, ByVal ValDespAcess_nftp As Double, ByVal ValIpi_nftp As Double, ByVal SomaTotNFIcmsSub_nftp As Boolean, ByVal IncideIcmsFrete_nftp As Boolean, ByVal SomaTotNfFrete_nftp As Boolean, ByVal IncideIcmsSeguro_nftp As Boolean, ByVal SomaTotNfSeguro_nftp As Boolean, ByVal IncideIcmsDespAcess_nftp As Boolean, ByVal SomaTotNfDespAcess_nftp As Boolean, ByVal ValDesconto_nftp As Double, ByVal ValBaseIPI_nftp As Double, ByVal ValBasePisDebito_nftp As Double, ByVal ValPisDebito_nftp As Double, ByVal ValBaseCofinsDebito_nftp As Double, ByVal ValCofinsDebito_nftp As Double, ByVal IncideIPIFrete_nftp As Boolean, ByVal IncideIPISeguro_nftp As Boolean, ByVal IncideIPIDespAcess_nftp As Boolean, ByVal IncideIPIDesconto_nftp As Boolean, ByVal ValICMSUFDest_nftp As Double, ByVal ValICMSDiferido_nftp As Double, ByVal ValCMSDesonerado_nftp As Double, ByVal ValBaseCBSIBS_nftp As Double, ByVal ValCBS_nftp As Double, ByVal ValIBSUF_nftp As Double, ByVal ValIBSMunicipio_nftp As Double)
		' Each parameter has the same name as a property, so the Me. prefix is what reaches the
		' property. Without it the line would assign the parameter to itself and leave the field
		' at its default.
		Me.Empresa_nftp = Empresa_nftp
		Me.NumNf_nftp = NumNf_nftp
		' Goes through the Overridable setter rather than the field, so a subclass that overrides
		' ValTotProd_nftp sees this value during construction, before its own constructor body
		' runs.
		Me.ValTotProd_nftp = ValTotProd_nftp
		Me.ValBaseIcms_nftp = ValBaseIcms_nftp
		Me.ValIcms_nftp = ValIcms_nftp
		Me.ValBaseIcmsSub_nftp = ValBaseIcmsSub_nftp
		Me.ValIcmsSub_nftp = ValIcmsSub_nftp
		Me.ValFrete_nftp = ValFrete_nftp
		Me.ValSeguro_nftp = ValSeguro_nftp
		Me.ValDespAcess_nftp = ValDespAcess_nftp
		Me.ValIpi_nftp = ValIpi_nftp
		' The Boolean arguments start here. SomaTotNFIcmsSub_nftp is the 12th parameter, and the
		' flags continue in the same order as the field declarations.
		Me.SomaTotNFIcmsSub_nftp = SomaTotNFIcmsSub_nftp
		Me.IncideIcmsFrete_nftp = IncideIcmsFrete_nftp
		Me.SomaTotNfFrete_nftp = SomaTotNfFrete_nftp
		Me.IncideIcmsSeguro_nftp = IncideIcmsSeguro_nftp
		Me.SomaTotNfSeguro_nftp = SomaTotNfSeguro_nftp
		Me.IncideIcmsDespAcess_nftp = IncideIcmsDespAcess_nftp
		Me.SomaTotNfDespAcess_nftp = SomaTotNfDespAcess_nftp
		' After the seven flags the list returns to amounts, starting with the discount, the 19th
		' parameter.
		Me.ValDesconto_nftp = ValDesconto_nftp
		Me.ValBaseIPI_nftp = ValBaseIPI_nftp
		Me.ValBasePisDebito_nftp = ValBasePisDebito_nftp
		Me.ValPisDebito_nftp = ValPisDebito_nftp
		Me.ValBaseCofinsDebito_nftp = ValBaseCofinsDebito_nftp
		Me.ValCofinsDebito_nftp = ValCofinsDebito_nftp
		' The four IPI flags are parameters 25 to 28.
		Me.IncideIPIFrete_nftp = IncideIPIFrete_nftp
		Me.IncideIPISeguro_nftp = IncideIPISeguro_nftp
		Me.IncideIPIDespAcess_nftp = IncideIPIDespAcess_nftp
		Me.IncideIPIDesconto_nftp = IncideIPIDesconto_nftp
		Me.ValICMSUFDest_nftp = ValICMSUFDest_nftp
		Me.ValICMSDiferido_nftp = ValICMSDiferido_nftp
		Me.ValCMSDesonerado_nftp = ValCMSDesonerado_nftp
		' The last four arguments fill the CBS/IBS figures in declaration order, ending with
		' ValIBSMunicipio_nftp as the 35th parameter.
		Me.ValBaseCBSIBS_nftp = ValBaseCBSIBS_nftp
		Me.ValCBS_nftp = ValCBS_nftp
		Me.ValIBSUF_nftp = ValIBSUF_nftp
		Me.ValIBSMunicipio_nftp = ValIBSMunicipio_nftp
	End Sub
#End Region

#Region "Propriedades"
	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property Empresa_nftp() As Int16
		Get
			' Returns the protected field directly, so a subclass writing _Empresa_nftp bypasses
			' any override of this property's setter.
			Return Me._Empresa_nftp
		End Get
		Set(ByVal Value As Int16)
			' Accepts any Int16, including zero or negative codes; nothing here rejects them.
			Me._Empresa_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property NumNf_nftp() As Int32
		Get
			Return Me._NumNf_nftp
		End Get
		Set(ByVal Value As Int32)
			' Any Int32 is stored as given, including 0, which is also the value left by the
			' parameterless constructor.
			Me._NumNf_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValTotProd_nftp() As Double
		Get
			Return Me._ValTotProd_nftp
		End Get
		Set(ByVal Value As Double)
			' No rounding or sign check, so a negative total or NaN is kept exactly as supplied.
			Me._ValTotProd_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBaseIcms_nftp() As Double
		Get
			Return Me._ValBaseIcms_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseIcms_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValIcms_nftp() As Double
		Get
			Return Me._ValIcms_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValIcms_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBaseIcmsSub_nftp() As Double
		Get
			Return Me._ValBaseIcmsSub_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseIcmsSub_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValIcmsSub_nftp() As Double
		Get
			Return Me._ValIcmsSub_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValIcmsSub_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValFrete_nftp() As Double
		Get
			Return Me._ValFrete_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValFrete_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValSeguro_nftp() As Double
		Get
			Return Me._ValSeguro_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValSeguro_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValDespAcess_nftp() As Double
		Get
			Return Me._ValDespAcess_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValDespAcess_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValIpi_nftp() As Double
		Get
			Return Me._ValIpi_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValIpi_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property SomaTotNFIcmsSub_nftp() As Boolean
		Get
			Return Me._SomaTotNFIcmsSub_nftp
		End Get
		Set(ByVal Value As Boolean)
			' The flag setters only store the value. Changing a flag does not recompute or alter
			' any related amount.
			Me._SomaTotNFIcmsSub_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIcmsFrete_nftp() As Boolean
		Get
			Return Me._IncideIcmsFrete_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIcmsFrete_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property SomaTotNfFrete_nftp() As Boolean
		Get
			Return Me._SomaTotNfFrete_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._SomaTotNfFrete_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIcmsSeguro_nftp() As Boolean
		Get
			Return Me._IncideIcmsSeguro_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIcmsSeguro_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property SomaTotNfSeguro_nftp() As Boolean
		Get
			Return Me._SomaTotNfSeguro_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._SomaTotNfSeguro_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIcmsDespAcess_nftp() As Boolean
		Get
			Return Me._IncideIcmsDespAcess_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIcmsDespAcess_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property SomaTotNfDespAcess_nftp() As Boolean
		Get
			Return Me._SomaTotNfDespAcess_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._SomaTotNfDespAcess_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValDesconto_nftp() As Double
		Get
			Return Me._ValDesconto_nftp
		End Get
		Set(ByVal Value As Double)
			' The discount is stored as a separate positive or negative Double. No other property
			' subtracts it or reads it.
			Me._ValDesconto_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBaseIPI_nftp() As Double
		Get
			Return Me._ValBaseIPI_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseIPI_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBasePisDebito_nftp() As Double
		Get
			Return Me._ValBasePisDebito_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBasePisDebito_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValPisDebito_nftp() As Double
		Get
			Return Me._ValPisDebito_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValPisDebito_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBaseCofinsDebito_nftp() As Double
		Get
			Return Me._ValBaseCofinsDebito_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCofinsDebito_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValCofinsDebito_nftp() As Double
		Get
			Return Me._ValCofinsDebito_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValCofinsDebito_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIPIFrete_nftp() As Boolean
		Get
			Return Me._IncideIPIFrete_nftp
		End Get
		Set(ByVal Value As Boolean)
			' As with the other flags, this value stays False unless it is set here or through the
			' constructor.
			Me._IncideIPIFrete_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIPISeguro_nftp() As Boolean
		Get
			Return Me._IncideIPISeguro_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIPISeguro_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIPIDespAcess_nftp() As Boolean
		Get
			Return Me._IncideIPIDespAcess_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIPIDespAcess_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property IncideIPIDesconto_nftp() As Boolean
		Get
			Return Me._IncideIPIDesconto_nftp
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideIPIDesconto_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValICMSUFDest_nftp() As Double
		Get
			Return Me._ValICMSUFDest_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValICMSUFDest_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValICMSDiferido_nftp() As Double
		Get
			Return Me._ValICMSDiferido_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValICMSDiferido_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValCMSDesonerado_nftp() As Double
		Get
			Return Me._ValCMSDesonerado_nftp
		End Get
		Set(ByVal Value As Double)
			' The property name matches its field and constructor parameter exactly, so all three
			' must be renamed together.
			Me._ValCMSDesonerado_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValBaseCBSIBS_nftp() As Double
		Get
			Return Me._ValBaseCBSIBS_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCBSIBS_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValCBS_nftp() As Double
		Get
			Return Me._ValCBS_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValCBS_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValIBSUF_nftp() As Double
		Get
			Return Me._ValIBSUF_nftp
		End Get
		Set(ByVal Value As Double)
			Me._ValIBSUF_nftp = Value
		End Set
	End Property

	''' <summary>
	''' propriedade obrigatória
	''' </summary>
	Public Overridable Property ValIBSMunicipio_nftp() As Double
		Get
			Return Me._ValIBSMunicipio_nftp
		End Get
		Set(ByVal Value As Double)
			' The last property in the class, and the last member of the COM dual interface apart
			' from ColumnNames.
			Me._ValIBSMunicipio_nftp = Value
		End Set
	End Property
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Gives callers the column-name definitions of the related table type without creating a new
	''' object on each call.
	''' </summary>
	Public Function ColumnNames() As _NotaFiscalTotalProduto.NotaFiscalTotalProdutoColumnNames
		' A Static local in a non-Shared method is kept separately for each instance and survives
		' between calls on that instance. Two different objects therefore each hold their own
		' copy.
		Static cce As _NotaFiscalTotalProduto.NotaFiscalTotalProdutoColumnNames
		' The first call on an instance creates the object; every later call finds it set and
		' skips creation.
		If cce Is Nothing Then cce = New _NotaFiscalTotalProduto.NotaFiscalTotalProdutoColumnNames
		' Returns the same reference each time, so any change a caller makes to it is seen by
		' later callers on this instance.
		Return cce
	End Function
#End Region


End Class
