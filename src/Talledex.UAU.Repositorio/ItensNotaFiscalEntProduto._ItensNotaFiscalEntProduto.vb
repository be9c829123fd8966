' Maps rows of the ItensNotaFiscalEntProduto query source onto typed properties, on top of the
' SqlClientEntity base, which does the actual loading and field storage. The constructor sets
' QuerySource, and both load methods read it to build their SELECT text before handing that text
' to LoadFromSql. Every property getter and setter calls GetField with its own member of the
' shared fields object plus the column name, then converts through the base helper that matches
' the property type. The class is MustInherit and Partial, so it is used through a derived class.
' ColumnNamesCOM lazily creates one column-names object per instance and hands it out.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

	''' <summary>
	''' Created together with the entity; each property passes its own member of this object,
	''' together with the column name, to GetField on every read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs; after that, that method returns this same
	''' instance.
	''' </summary>
	Private zc As ItensNotaFiscalEntProdutoColumnNames

	''' <summary>
	''' QuerySource is set here so it is in place before any load; LoadAll and LoadByPrimaryKey both
	''' read it when building their SQL, so changing it later changes what both of them query.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ItensNotaFiscalEntProduto"
	End Sub

#Region "Where Properties"
		''' <summary>
		''' Only delegates to the base AddNew and sets no column defaults of its own, so derived
		''' classes can override it and still reach the base behaviour.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Returns the Boolean reported by LoadFromSql for an unfiltered SELECT over the whole
		''' query source.
		''' </summary>
		Public Function LoadAll() As Boolean
		
			' No parameter dictionary is needed, because the statement built below contains no
			' parameter references.
			Dim parameters As ListDictionary = Nothing
	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		End Function
		
		''' <summary>
		''' Loads one row by its three key columns and returns the Boolean from LoadFromSql; for
		''' example, LoadByPrimaryKey(1, 250, 3) puts Empresa 1, NumNfe 250 and Num 3 into the
		''' dictionary. The argument types Int16, Int32 and Int32 match the key properties below.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey( _
					ByVal Empresa_infep As Int16, _
					ByVal NumNfe_infep As Int32, _
					ByVal Num_infep As Int32) As Boolean
	
			' The same dictionary is first turned into declaration text and is then passed to
			' LoadFromSql together with the finished command.
			Dim listaParametros As ListDictionary = New ListDictionary()
			' Starts empty, so the first append below adds nothing to the command; the real
			' condition is assigned later.
			Dim whereSql As String = ""
			listaParametros.Add(Parameters.Empresa_infep, Empresa_infep)
			listaParametros.Add(Parameters.NumNfe_infep, NumNfe_infep)
			listaParametros.Add(Parameters.Num_infep, Num_infep)
			' The command begins with the text that CriaDeclaracaoParametros builds from the three
			' entries, and the SELECT is appended after it.
			Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

			' whereSql is still empty here, so after this line the command ends with "WHERE " and
			' still needs the condition appended in the return statement.
			sqlcmd &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
			' The key condition from the base class is fetched only now and appended exactly once,
			' in the return statement; assigning it before the line above would put it into the
			' command twice.
			whereSql = MyBase.GetWherePrimaryKey()
		
			Return MyBase.LoadFromSql(sqlcmd & whereSql, listaParametros, CommandTypeEnum.adCmdText)
		End Function
#End Region

#Region "Chainable Syntax"
	''' <summary>
	''' Creates the column-names object on the first call and returns the cached object afterwards,
	''' so every caller of this entity gets the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensNotaFiscalEntProdutoColumnNames
		If zc Is Nothing Then
			zc = New ItensNotaFiscalEntProdutoColumnNames()
		End If
		Return zc
	End Function
#End Region

#Region "Properties"
		''' <summary>
		''' First of the three key columns taken by LoadByPrimaryKey; it is read and written as a
		''' 16-bit value through GetShort and SetShort, so the value must fit in Int16.
		''' </summary>
		Public Overridable Property Empresa_infep() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_infep, "Empresa_infep"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_infep, "Empresa_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Second key column, read and written through the 32-bit GetInteger and SetInteger
		''' helpers.
		''' </summary>
		Public Overridable Property NumNfe_infep() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_infep, "NumNfe_infep"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumNfe_infep, "NumNfe_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Third key column; together with Empresa_infep and NumNfe_infep it makes up the argument
		''' set of LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property Num_infep() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_infep, "Num_infep"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Num_infep, "Num_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' String columns go through GetString and SetString. The literal passed to GetField
		''' repeats the property name, so a rename must change both together.
		''' </summary>
		Public Overridable Property NumProd_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NumProd_infep, "NumProd_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NumProd_infep, "NumProd_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property DescrProd_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.DescrProd_infep, "DescrProd_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.DescrProd_infep, "DescrProd_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property Unid_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Unid_infep, "Unid_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Unid_infep, "Unid_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' From here on, quantities, rates and amounts are Double values handled by GetDouble and
		''' SetDouble, so they carry binary floating-point rounding rather than exact decimal
		''' values.
		''' </summary>
		Public Overridable Property Qtde_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_infep, "Qtde_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Qtde_infep, "Qtde_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValUnit_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValUnit_infep, "ValUnit_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValUnit_infep, "ValUnit_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcDescProd_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcDescProd_infep, "PorcDescProd_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcDescProd_infep, "PorcDescProd_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' ValTotProd_infep is stored as its own column; this class never computes it from
		''' Qtde_infep, ValUnit_infep or PorcDescProd_infep.
		''' </summary>
		Public Overridable Property ValTotProd_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValTotProd_infep, "ValTotProd_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValTotProd_infep, "ValTotProd_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcIPI_Infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcIPI_Infep, "PorcIPI_Infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcIPI_Infep, "PorcIPI_Infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIpi_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIpi_infep, "ValIpi_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIpi_infep, "ValIpi_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Held as a Byte through GetByte and SetByte, so it takes values from 0 to 255, unlike
		''' CreditaIPI_infep further down, which is a Boolean.
		''' </summary>
		Public Overridable Property IpiIncideICMS_infep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.IpiIncideICMS_infep, "IpiIncideICMS_infep"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.IpiIncideICMS_infep, "IpiIncideICMS_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcICMS_Infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_Infep, "PorcICMS_Infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_Infep, "PorcICMS_Infep"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcReduc_Infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcReduc_Infep, "PorcReduc_Infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcReduc_Infep, "PorcReduc_Infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValBaseIcms_Infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcms_Infep, "ValBaseIcms_Infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcms_Infep, "ValBaseIcms_Infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' ValIcmsProd_infep is stored independently of ValBaseIcms_Infep and PorcICMS_Infep; no
		''' property here derives one from the others.
		''' </summary>
		Public Overridable Property ValIcmsProd_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIcmsProd_infep, "ValIcmsProd_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIcmsProd_infep, "ValIcmsProd_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' St_infep and ClassFisc_infep are plain strings; this class checks neither their length
		''' nor their format.
		''' </summary>
		Public Overridable Property St_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.St_infep, "St_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.St_infep, "St_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ClassFisc_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ClassFisc_infep, "ClassFisc_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ClassFisc_infep, "ClassFisc_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValOutras_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValOutras_infep, "ValOutras_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValOutras_infep, "ValOutras_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIsenta_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIsenta_infep, "ValIsenta_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIsenta_infep, "ValIsenta_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' NCM_infep and CFOP_infep are strings, so their values are kept as text and never
		''' converted to numbers here.
		''' </summary>
		Public Overridable Property NCM_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NCM_infep, "NCM_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NCM_infep, "NCM_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property CFOP_infep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CFOP_infep, "CFOP_infep"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CFOP_infep, "CFOP_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' The only Boolean column in the class, handled through GetBoolean and SetBoolean.
		''' </summary>
		Public Overridable Property CreditaIPI_infep() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.CreditaIPI_infep, "CreditaIPI_infep"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.CreditaIPI_infep, "CreditaIPI_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' PorcReducIPI_infep, ValBaseIPI_infep, ValOutrasIPI_infep and ValIsentaIPI_infep are
		''' stored separately from PorcIPI_Infep and ValIpi_infep, and no setter here updates one of
		''' them from another.
		''' </summary>
		Public Overridable Property PorcReducIPI_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcReducIPI_infep, "PorcReducIPI_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcReducIPI_infep, "PorcReducIPI_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValBaseIPI_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIPI_infep, "ValBaseIPI_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseIPI_infep, "ValBaseIPI_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValOutrasIPI_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasIPI_infep, "ValOutrasIPI_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValOutrasIPI_infep, "ValOutrasIPI_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIsentaIPI_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaIPI_infep, "ValIsentaIPI_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIsentaIPI_infep, "ValIsentaIPI_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' ValFrete_infep, ValSeguro_infep, ValDespAcess_infep and ValDesconto_infep are each
		''' stored as their own column; setting one leaves the ICMS breakdown columns below
		''' unchanged.
		''' </summary>
		Public Overridable Property ValFrete_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValFrete_infep, "ValFrete_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValFrete_infep, "ValFrete_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValSeguro_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSeguro_infep, "ValSeguro_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSeguro_infep, "ValSeguro_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValDespAcess_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDespAcess_infep, "ValDespAcess_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDespAcess_infep, "ValDespAcess_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValDesconto_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_infep, "ValDesconto_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_infep, "ValDesconto_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' The breakdown that follows repeats base ICMS, ICMS, Outras and Isenta columns for Frete
		''' and for Seguro, while DespAcess has only base ICMS, ICMS and Outras.
		''' </summary>
		Public Overridable Property ValBaseICMSFrete_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSFrete_infep, "ValBaseICMSFrete_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSFrete_infep, "ValBaseICMSFrete_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValICMSFrete_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSFrete_infep, "ValICMSFrete_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValICMSFrete_infep, "ValICMSFrete_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValOutrasFrete_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasFrete_infep, "ValOutrasFrete_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValOutrasFrete_infep, "ValOutrasFrete_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIsentaFrete_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaFrete_infep, "ValIsentaFrete_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIsentaFrete_infep, "ValIsentaFrete_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' The Seguro breakdown follows the same four-column pattern as Frete, with the same Double
		''' helpers.
		''' </summary>
		Public Overridable Property ValBaseICMSSeguro_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSSeguro_infep, "ValBaseICMSSeguro_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSSeguro_infep, "ValBaseICMSSeguro_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValICMSSeguro_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSSeguro_infep, "ValICMSSeguro_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValICMSSeguro_infep, "ValICMSSeguro_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValOutrasSeguro_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasSeguro_infep, "ValOutrasSeguro_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValOutrasSeguro_infep, "ValOutrasSeguro_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIsentaSeguro_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaSeguro_infep, "ValIsentaSeguro_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValIsentaSeguro_infep, "ValIsentaSeguro_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Base ICMS for DespAcess, read and written the same way as its Frete and Seguro
		''' counterparts above.
		''' </summary>
		Public Overridable Property ValBaseICMSDespAcess_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSDespAcess_infep, "ValBaseICMSDespAcess_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSDespAcess_infep, "ValBaseICMSDespAcess_infep"), Value)
			End Set
		End Property
		
		Public Overridable Property ValICMSDespAcess_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSDespAcess_infep, "ValICMSDespAcess_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValICMSDespAcess_infep, "ValICMSDespAcess_infep"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Last property of the class; like every other property, it reaches its value only through
		''' GetField with its own member of fields and its column name.
		''' </summary>
		Public Overridable Property ValOutrasDespAcess_infep() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasDespAcess_infep, "ValOutrasDespAcess_infep"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValOutrasDespAcess_infep, "ValOutrasDespAcess_infep"), Value)
			End Set
		End Property
#End Region

	End Class
