' Maps one row of the EmpRH table onto typed properties of a MustInherit entity built on
' SqlClientEntity. The constructor sets QuerySource, and both load methods read it to build their
' SELECT text before handing it, with any parameters, to the base LoadFromSql. Every property
' reads or writes through GetField, which receives a member of the shared MyFields instance and
' the member's name as a literal, then converts with the base typed getter or setter for its type.
' The column-names object is created on first request and cached per instance, and the where,
' aggregate and join holders start as Nothing.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity


#Region " 		Construtores "

	''' <summary>
	''' QuerySource is set here, before any load can run, because LoadAll and LoadByPrimaryKey both
	''' concatenate it into their SQL; a derived class that changes it after construction changes
	''' the table both methods query.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "EmpRH"
	End Sub

	#End Region 
	
	#Region " 		AddNew "
	
	''' <summary>
	''' Defers wholly to the base AddNew; no column is given a default here, so a new row holds
	''' whatever the base supplies until the properties are set.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	#End Region  
	
	#Region "	Metodos AutoLoad by PK "
	
	''' <summary>
	''' Returns the base LoadFromSql result for an unfiltered query; Nothing is passed for the
	''' parameters, so no declaration text is built or prefixed.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Unlike LoadByPrimaryKey, this query does not wrap the table name in brackets, so
		' QuerySource is inserted exactly as stored.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the row whose key column matches Empresa_erh. The key is a Short, so only values from
	''' -32768 to 32767 can be passed, and it reaches the database through the parameters dictionary
	''' rather than as text inside the SQL.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_erh As Short) As Boolean

		Dim parameters As ListDictionary = new ListDictionary()
		Dim sqlWhere As String = ""	

		' The dictionary holds exactly one entry, keyed by the Parameters.Empresa_erh member;
		' CriaDeclaracaoParametros turns this dictionary into the declaration text that starts
		' strSQL.
		parameters.Add(_EmpRH.Parameters.Empresa_erh, Empresa_erh )

		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
				' sqlWhere is still empty here, so this line leaves the text ending in "WHERE ";
				' the predicate is the GetWherePrimaryKey string assigned next and appended in the
				' LoadFromSql call. For Empresa_erh = 5 the sent text is the declarations, then
				' SELECT * FROM [EmpRH] WHERE, then the primary-key condition, with 5 supplied
				' through the dictionary.
				strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		
		sqlWhere = Me.GetWherePrimaryKey()
		
		' The same dictionary that produced the declarations is passed along with the SQL, so its
		' single entry is the value the statement receives.
		Return MyBase.LoadFromSql(strSQL & sqlWhere, parameters, CommandTypeEnum.adCmdText)

	End Function
	
	#End Region
	
	#Region " 		ColumnNames "
	''' <summary>
	''' Cached column-names object; stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNames As EmpRHColumnNames			
	
	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As EmpRHColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _EmpRH.EmpRHColumnNames()
		End If
		Return _columnNames
	End Function 
	
	#Region "ColumnNames Internal Class"	
	
	#End Region
	
	#End Region
	
	#Region "	Propriedades "	
	
	''' <summary>
	''' Key column; the value passed to LoadByPrimaryKey is compared against it. Reads and writes go
	''' through GetShort and SetShort, so values are limited to the Short range.
	''' </summary>
	Public Overridable Property  Empresa_erh() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_erh, "Empresa_erh"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort( Me.GetField(fields.Empresa_erh, "Empresa_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Every property follows this pattern: the matching MyFields member and a literal repeating
	''' the member name go to GetField, and the typed Get or Set does the conversion. When adding or
	''' renaming a column, the MyFields member, the literal and the typed accessor pair must be
	''' changed together.
	''' </summary>
	Public Overridable Property  NatEst_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.NatEst_erh, "NatEst_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.NatEst_erh, "NatEst_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  AtvEco_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.AtvEco_erh, "AtvEco_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.AtvEco_erh, "AtvEco_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CnaeFisc_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CnaeFisc_erh, "CnaeFisc_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CnaeFisc_erh, "CnaeFisc_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodGPS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodGPS_erh, "CodGPS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodGPS_erh, "CodGPS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodFPAS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodFPAS_erh, "CodFPAS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodFPAS_erh, "CodFPAS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodTerc_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodTerc_erh, "CodTerc_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodTerc_erh, "CodTerc_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodFGTS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodFGTS_erh, "CodFGTS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodFGTS_erh, "CodFGTS_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' The only DateTime column in the class, handled by GetDateTime and SetDateTime rather than by
	''' string conversion.
	''' </summary>
	Public Overridable Property  DtEncAtv_erh() As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DtEncAtv_erh, "DtEncAtv_erh"))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime( Me.GetField(fields.DtEncAtv_erh, "DtEncAtv_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' The Porc-named columns are all typed Double, and nothing in these accessors bounds them, so
	''' a value such as 8.5 or -1 reaches SetDouble unchanged.
	''' </summary>
	Public Overridable Property  PorcFGTS_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcFGTS_erh, "PorcFGTS_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcFGTS_erh, "PorcFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcEmp_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcEmp_erh, "PorcEmp_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcEmp_erh, "PorcEmp_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSEBRAE_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSEBRAE_erh, "PorcSEBRAE_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSEBRAE_erh, "PorcSEBRAE_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcFAEREA_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcFAEREA_erh, "PorcFAEREA_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcFAEREA_erh, "PorcFAEREA_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcDPC_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcDPC_erh, "PorcDPC_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcDPC_erh, "PorcDPC_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcINCRA_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcINCRA_erh, "PorcINCRA_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcINCRA_erh, "PorcINCRA_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSESI_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSESI_erh, "PorcSESI_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSESI_erh, "PorcSESI_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSESC_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSESC_erh, "PorcSESC_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSESC_erh, "PorcSESC_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSEST_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSEST_erh, "PorcSEST_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSEST_erh, "PorcSEST_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSENAR_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSENAR_erh, "PorcSENAR_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSENAR_erh, "PorcSENAR_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSENAI_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSENAI_erh, "PorcSENAI_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSENAI_erh, "PorcSENAI_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSENAC_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSENAC_erh, "PorcSENAC_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSENAC_erh, "PorcSENAC_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSENAT_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSENAT_erh, "PorcSENAT_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSENAT_erh, "PorcSENAT_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcEDUC_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcEDUC_erh, "PorcEDUC_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcEDUC_erh, "PorcEDUC_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSESCOOP_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSESCOOP_erh, "PorcSESCOOP_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSESCOOP_erh, "PorcSESCOOP_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte-typed columns hold only 0 to 255; a value such as 256 cannot become a Byte, so it fails
	''' on conversion before SetByte runs.
	''' </summary>
	Public Overridable Property  PartcPAT_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.PartcPAT_erh, "PartcPAT_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.PartcPAT_erh, "PartcPAT_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' NumeroBancoFGTS_erh and BancoFGTS_erh are separate Short properties with their own field and
	''' literal, so setting one leaves the other untouched.
	''' </summary>
	Public Overridable Property  NumeroBancoFGTS_erh() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.NumeroBancoFGTS_erh, "NumeroBancoFGTS_erh"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort( Me.GetField(fields.NumeroBancoFGTS_erh, "NumeroBancoFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  ContaBancoFGTS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.ContaBancoFGTS_erh, "ContaBancoFGTS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.ContaBancoFGTS_erh, "ContaBancoFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  BancoFGTS_erh() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.BancoFGTS_erh, "BancoFGTS_erh"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort( Me.GetField(fields.BancoFGTS_erh, "BancoFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  AgenciaFGTS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.AgenciaFGTS_erh, "AgenciaFGTS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.AgenciaFGTS_erh, "AgenciaFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcOutros_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcOutros_erh, "PorcOutros_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcOutros_erh, "PorcOutros_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Another Byte column, subject to the same 0 to 255 limit as PartcPAT_erh.
	''' </summary>
	Public Overridable Property  PisPasep_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.PisPasep_erh, "PisPasep_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.PisPasep_erh, "PisPasep_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorteEmp_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.PorteEmp_erh, "PorteEmp_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.PorteEmp_erh, "PorteEmp_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Integer-typed, unlike the Short key, so codes up to 2,147,483,647 fit here and in
	''' CodPesDir_erh below.
	''' </summary>
	Public Overridable Property  CodPesResp_erh() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.CodPesResp_erh, "CodPesResp_erh"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger( Me.GetField(fields.CodPesResp_erh, "CodPesResp_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodPesDir_erh() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.CodPesDir_erh, "CodPesDir_erh"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger( Me.GetField(fields.CodPesDir_erh, "CodPesDir_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcTerc_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcTerc_erh, "PorcTerc_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcTerc_erh, "PorcTerc_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcSAT_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcSAT_erh, "PorcSAT_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcSAT_erh, "PorcSAT_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' String-typed like the other code columns; no length or format check happens in the accessor,
	''' so the setter passes any string on to SetString as given.
	''' </summary>
	Public Overridable Property  CodEmpRE_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodEmpRE_erh, "CodEmpRE_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodEmpRE_erh, "CodEmpRE_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodEmpSeqRE_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodEmpSeqRE_erh, "CodEmpSeqRE_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodEmpSeqRE_erh, "CodEmpSeqRE_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  MesComercial_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.MesComercial_erh, "MesComercial_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.MesComercial_erh, "MesComercial_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcINSSEmp_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcINSSEmp_erh, "PorcINSSEmp_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcINSSEmp_erh, "PorcINSSEmp_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  MatINSS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.MatINSS_erh, "MatINSS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.MatINSS_erh, "MatINSS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  PorcMultaFGTS_erh() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcMultaFGTS_erh, "PorcMultaFGTS_erh"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble( Me.GetField(fields.PorcMultaFGTS_erh, "PorcMultaFGTS_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodNatJur_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodNatJur_erh, "CodNatJur_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodNatJur_erh, "CodNatJur_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  CodAtvEco_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.CodAtvEco_erh, "CodAtvEco_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.CodAtvEco_erh, "CodAtvEco_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Typed Short like Empresa_erh, but the class keeps no link between the two values; setting
	''' one does not check or change the other.
	''' </summary>
	Public Overridable Property  EmpresaMatriz_erh() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.EmpresaMatriz_erh, "EmpresaMatriz_erh"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort( Me.GetField(fields.EmpresaMatriz_erh, "EmpresaMatriz_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  Tipo_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.Tipo_erh, "Tipo_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.Tipo_erh, "Tipo_erh"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Tipo_erh and TipoContabil_erh are distinct Byte columns, each with its own MyFields member
	''' and literal.
	''' </summary>
	Public Overridable Property  TipoContabil_erh() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.TipoContabil_erh, "TipoContabil_erh"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte( Me.GetField(fields.TipoContabil_erh, "TipoContabil_erh"), Value)
		End Set
	End Property
	
	Public Overridable Property  NomeAgFGTS_erh() As String
		Get
			Return Me.GetString(Me.GetField(fields.NomeAgFGTS_erh, "NomeAgFGTS_erh"))
		End Get
		Set(ByVal Value As String)
			Me.SetString( Me.GetField(fields.NomeAgFGTS_erh, "NomeAgFGTS_erh"), Value)
		End Set
	End Property
	
	#End Region  
	
	
	

	#Region " 		MyFields "
	''' <summary>
	''' One MyFields instance per entity. Every property passes one of its members to GetField, and
	''' because field initializers run before the constructor body, it already exists when any
	''' property or load is used.
	''' </summary>
	Dim fields As New MyFields()
	
	#End Region  
	
	#Region "	WhereClause "
	''' <summary>
	''' Starts as Nothing for each instance.
	''' </summary>
	Dim _whereClause As WhereClause = Nothing

	#End Region 
	
	#Region "	Aggregate Clause "
	''' <summary>
	''' Per-instance like the where clause and also Nothing at construction, so one entity's
	''' aggregate setting is not shared with another.
	''' </summary>
	Dim _aggregateClause As AggregateClause = Nothing

	#End Region 
	
	#Region "	Join "
	''' <summary>
	''' Join holder, likewise per instance and Nothing until assigned.
	''' </summary>
	Dim _joins As JoinsProxy = Nothing
	#End Region 

End Class
