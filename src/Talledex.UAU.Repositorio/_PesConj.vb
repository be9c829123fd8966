' Binds the PesConj table to a row-cursor entity built on SqlClientEntity. Typed properties read
' and write columns of the current row through the base class, and the s_ twins convert to and
' from text, with empty text standing for NULL. Where, Aggregate and Joins lazily build clause
' objects whose per-column properties register a parameter or join condition with the entity's
' Query the first time they are read; their reset methods drop those caches. CreateParameters
' fixes one ordered list of 21 parameters that the insert and update commands share, while delete
' and LoadByPrimaryKey use only Cod_pc. The CRUD wrappers run ValidaDados before handing a
' PesConjInfo to the base class, AddNew copies an info into the current or a new row, and
' GetInfoData copies the current row back out.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only used through a derived type. Every SQL text built in this
''' class takes its table name from QuerySource, and the column set is the 21 names in ColumnNames.
''' Adding a column means touching Parameters, ColumnNames, PesConjColumnNames, MyFields, the typed
''' and s_ properties, the three clause classes, CreateParameters, AddNew and GetInfoData together,
''' because each keeps its own hand-written list.
''' </summary>
Public MustInherit Class _PesConj
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, created with the entity and never shared. Each typed property
	''' passes its slot to GetField together with the column name, so the slot and the name must
	''' belong to the same column or the property would read the wrong value.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Starts as Nothing and is filled on the first call to ColumnNamesCOM, so an entity that never
	''' uses COM never builds the object.
	''' </summary>
	Private _columnNamesCOM As PesConjColumnNames

	''' <summary>
	''' QuerySource must be set before any load or command is built, because LoadAll,
	''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where tear-offs all read it.
	''' Setting it in the constructor guarantees that.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "PesConj"
	End Sub

	''' <summary>
	''' Only forwards to the base class. It is kept so the PesConjInfo overload below can sit beside
	''' it, and that overload calls MyBase.AddNew directly rather than this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' A Nothing parameter dictionary is passed because the statement has no placeholders. The
	''' Boolean comes straight from LoadFromSql, and there is no WHERE clause, so every row of
	''' QuerySource is loaded into the entity.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		Return (MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText))
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal cod_pc As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As [String] = ""
		' The key is a Parameter object from Parameters.Cod_pc, carrying the name @Cod_pc and type
		' Int, and the value is the caller's integer. For example, LoadByPrimaryKey(15) stores 15
		' against @Cod_pc.
		parameters.Add(_PesConj.Parameters.Cod_pc, cod_pc)
		' The parameter prefix has to come first in sql, because the SELECT and predicate are
		' appended after it with +=.
		Dim sql As [String] = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' sqlWhere is still the empty string at this point, so this only appends "SELECT * FROM
		' [PesConj] WHERE " when QuerySource is PesConj. The condition itself is appended two
		' lines later.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

		' Reassigning sqlWhere here does not change the text already appended above. It only
		' carries the base class's predicate into the next line, and without that line the
		' statement would end in a bare WHERE.
		sqlWhere = MyBase.GetWherePrimaryKey()
		sql += sqlWhere

		Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the same PesConjColumnNames object on every call for this entity, creating it on the
	''' first call only.
	''' </summary>
	Public Function ColumnNamesCOM() As PesConjColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PesConjColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Parameters"
	''' <summary>
	''' Hidden from COM. Each property calls CriaADODBAParameter afresh on every read rather than
	''' returning a stored object, so two reads give two separate calls. The name after the @ must
	''' equal the column name, because GetInsertCommand and JoinClause.AddJoinCondition strip the @
	''' to get the column name.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class Parameters

		''' <summary>
		''' Int with size 0. The fixed-size types here (Int, DateTime, TinyInt) all pass 0, while
		''' each VarChar passes its length.
		''' </summary>
		Public Shared ReadOnly Property Cod_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_pc() As Parameter
			Get
				' VarChar columns give their declared length as the third argument. Here that is
				' 150, the longest text column in the set.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_pc", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Dtcas_pc() As Parameter
			Get
				' DateTime parameters pass size 0. This type pairs with the DateTime typed
				' property and the GetDateTimeAsString and SetDateTimeAsString conversions in
				' s_Dtcas_pc.
				Return UAUADODBUtil.CriaADODBAParameter("@Dtcas_pc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dtnasc_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dtnasc_pc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Profis_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Profis_pc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_pc", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Cargo_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cargo_pc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Renda_pc() As Parameter
			Get
				' The only parameter built from the ADO DataTypeEnum instead of SqlDbType, and the
				' only one given a fourth argument, the Short literal 6S, after 18. It matches the
				' Double typed property Renda_pc and its GetDouble and SetDouble calls.
				Return UAUADODBUtil.CriaADODBAParameter("@Renda_pc", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property Moeda_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Moeda_pc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Cpf_pc() As Parameter
			Get
				' Length 14 is passed to the factory. How longer text is treated is left to the
				' factory and the provider, since no length check is made in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@Cpf_pc", SqlDbType.VarChar, 14)
			End Get
		End Property

		Public Shared ReadOnly Property Fone_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Fone_pc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Ramal_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ramal_pc", SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property Doc_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Doc_pc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Tdoc_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tdoc_pc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Dtdoc_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dtdoc_pc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RegimeCasam_pc() As Parameter
			Get
				' TinyInt, which matches the Byte typed property RegimeCasam_pc and the GetByte,
				' SetByte, GetByteAsString and SetByteAsString calls used for it.
				Return UAUADODBUtil.CriaADODBAParameter("@RegimeCasam_pc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ci_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ci_pc", SqlDbType.VarChar, 21)
			End Get
		End Property

		Public Shared ReadOnly Property Nacion_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nacion_pc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property OrgExp_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrgExp_pc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Naturalid_pc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Naturalid_pc", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property DataExp_pc() As Parameter
			Get
				' The last of the 21 parameters. CreateParameters appends them in this same order,
				' ending with DataExp_pc.
				Return UAUADODBUtil.CriaADODBAParameter("@DataExp_pc", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames (Para Usar nas Object)"
	''' <summary>
	''' Hidden from COM. These constants are the keys used for IsColumnNull, SetColumnNull,
	''' GetField, WhereParameter, AggregateParameter and the JoinConditions dictionary. Changing one
	''' value changes every one of those lookups at once, and it must still match the column name in
	''' the table.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class ColumnNames
		Public Const Cod_pc As String = "Cod_pc"
		Public Const Nome_pc As String = "Nome_pc"
		Public Const Dtcas_pc As String = "Dtcas_pc"
		Public Const Dtnasc_pc As String = "Dtnasc_pc"
		Public Const Profis_pc As String = "Profis_pc"
		Public Const Serv_pc As String = "Serv_pc"
		Public Const Cargo_pc As String = "Cargo_pc"
		Public Const Renda_pc As String = "Renda_pc"
		Public Const Moeda_pc As String = "Moeda_pc"
		Public Const Cpf_pc As String = "Cpf_pc"
		Public Const Fone_pc As String = "Fone_pc"
		Public Const Ramal_pc As String = "Ramal_pc"
		Public Const Doc_pc As String = "Doc_pc"
		Public Const Tdoc_pc As String = "Tdoc_pc"
		Public Const Dtdoc_pc As String = "Dtdoc_pc"
		Public Const RegimeCasam_pc As String = "RegimeCasam_pc"
		Public Const Ci_pc As String = "Ci_pc"
		Public Const Nacion_pc As String = "Nacion_pc"
		Public Const OrgExp_pc As String = "OrgExp_pc"
		Public Const Naturalid_pc As String = "Naturalid_pc"
		Public Const DataExp_pc As String = "DataExp_pc"
	End Class
#End Region

#Region "ColumnNamesCOM - Class to expose the column names to COM"
	''' <summary>
	''' Marked ComClass so COM callers, who cannot reach the Const members of ColumnNames, get the
	''' same names as read-only properties. Each getter returns its own string literal rather than
	''' the constant, so the two lists only agree because each literal was written to match.
	''' </summary>
	<ComClass()> _
	Public Class PesConjColumnNames
		Public ReadOnly Property Cod_pc() As String
			Get
				Return "Cod_pc"
			End Get
		End Property

		Public ReadOnly Property Nome_pc() As String
			Get
				Return "Nome_pc"
			End Get
		End Property

		Public ReadOnly Property Dtcas_pc() As String
			Get
				Return "Dtcas_pc"
			End Get
		End Property

		Public ReadOnly Property Dtnasc_pc() As String
			Get
				Return "Dtnasc_pc"
			End Get
		End Property

		Public ReadOnly Property Profis_pc() As String
			Get
				Return "Profis_pc"
			End Get
		End Property

		Public ReadOnly Property Serv_pc() As String
			Get
				Return "Serv_pc"
			End Get
		End Property

		Public ReadOnly Property Cargo_pc() As String
			Get
				Return "Cargo_pc"
			End Get
		End Property

		Public ReadOnly Property Renda_pc() As String
			Get
				Return "Renda_pc"
			End Get
		End Property

		Public ReadOnly Property Moeda_pc() As String
			Get
				Return "Moeda_pc"
			End Get
		End Property

		Public ReadOnly Property Cpf_pc() As String
			Get
				Return "Cpf_pc"
			End Get
		End Property

		Public ReadOnly Property Fone_pc() As String
			Get
				Return "Fone_pc"
			End Get
		End Property

		Public ReadOnly Property Ramal_pc() As String
			Get
				Return "Ramal_pc"
			End Get
		End Property

		Public ReadOnly Property Doc_pc() As String
			Get
				Return "Doc_pc"
			End Get
		End Property

		Public ReadOnly Property Tdoc_pc() As String
			Get
				Return "Tdoc_pc"
			End Get
		End Property

		Public ReadOnly Property Dtdoc_pc() As String
			Get
				Return "Dtdoc_pc"
			End Get
		End Property

		Public ReadOnly Property RegimeCasam_pc() As String
			Get
				Return "RegimeCasam_pc"
			End Get
		End Property

		Public ReadOnly Property Ci_pc() As String
			Get
				Return "Ci_pc"
			End Get
		End Property

		Public ReadOnly Property Nacion_pc() As String
			Get
				Return "Nacion_pc"
			End Get
		End Property

		Public ReadOnly Property OrgExp_pc() As String
			Get
				Return "OrgExp_pc"
			End Get
		End Property

		Public ReadOnly Property Naturalid_pc() As String
			Get
				Return "Naturalid_pc"
			End Get
		End Property

		Public ReadOnly Property DataExp_pc() As String
			Get
				Return "DataExp_pc"
			End Get
		End Property

	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Private container of one Field per column. The properties are plain get/set with no logic,
	''' and the entity reads them through the fields instance when calling GetField.
	''' </summary>
	Private Class MyFields
		Private _Cod_pc As Field
		Private _Nome_pc As Field
		Private _Dtcas_pc As Field
		Private _Dtnasc_pc As Field
		Private _Profis_pc As Field
		Private _Serv_pc As Field
		Private _Cargo_pc As Field
		Private _Renda_pc As Field
		Private _Moeda_pc As Field
		Private _Cpf_pc As Field
		Private _Fone_pc As Field
		Private _Ramal_pc As Field
		Private _Doc_pc As Field
		Private _Tdoc_pc As Field
		Private _Dtdoc_pc As Field
		Private _RegimeCasam_pc As Field
		Private _Ci_pc As Field
		Private _Nacion_pc As Field
		Private _OrgExp_pc As Field
		Private _Naturalid_pc As Field
		Private _DataExp_pc As Field

		Public Property Cod_pc() As Field
			Get
				Return _Cod_pc
			End Get
			Set(ByVal Value As Field)
				_Cod_pc = Value
			End Set
		End Property

		Public Property Nome_pc() As Field
			Get
				Return _Nome_pc
			End Get
			Set(ByVal Value As Field)
				_Nome_pc = Value
			End Set
		End Property

		Public Property Dtcas_pc() As Field
			Get
				Return _Dtcas_pc
			End Get
			Set(ByVal Value As Field)
				_Dtcas_pc = Value
			End Set
		End Property

		Public Property Dtnasc_pc() As Field
			Get
				Return _Dtnasc_pc
			End Get
			Set(ByVal Value As Field)
				_Dtnasc_pc = Value
			End Set
		End Property

		Public Property Profis_pc() As Field
			Get
				Return _Profis_pc
			End Get
			Set(ByVal Value As Field)
				_Profis_pc = Value
			End Set
		End Property

		Public Property Serv_pc() As Field
			Get
				Return _Serv_pc
			End Get
			Set(ByVal Value As Field)
				_Serv_pc = Value
			End Set
		End Property

		Public Property Cargo_pc() As Field
			Get
				Return _Cargo_pc
			End Get
			Set(ByVal Value As Field)
				_Cargo_pc = Value
			End Set
		End Property

		Public Property Renda_pc() As Field
			Get
				Return _Renda_pc
			End Get
			Set(ByVal Value As Field)
				_Renda_pc = Value
			End Set
		End Property

		Public Property Moeda_pc() As Field
			Get
				Return _Moeda_pc
			End Get
			Set(ByVal Value As Field)
				_Moeda_pc = Value
			End Set
		End Property

		Public Property Cpf_pc() As Field
			Get
				Return _Cpf_pc
			End Get
			Set(ByVal Value As Field)
				_Cpf_pc = Value
			End Set
		End Property

		Public Property Fone_pc() As Field
			Get
				Return _Fone_pc
			End Get
			Set(ByVal Value As Field)
				_Fone_pc = Value
			End Set
		End Property

		Public Property Ramal_pc() As Field
			Get
				Return _Ramal_pc
			End Get
			Set(ByVal Value As Field)
				_Ramal_pc = Value
			End Set
		End Property

		Public Property Doc_pc() As Field
			Get
				Return _Doc_pc
			End Get
			Set(ByVal Value As Field)
				_Doc_pc = Value
			End Set
		End Property

		Public Property Tdoc_pc() As Field
			Get
				Return _Tdoc_pc
			End Get
			Set(ByVal Value As Field)
				_Tdoc_pc = Value
			End Set
		End Property

		Public Property Dtdoc_pc() As Field
			Get
				Return _Dtdoc_pc
			End Get
			Set(ByVal Value As Field)
				_Dtdoc_pc = Value
			End Set
		End Property

		Public Property RegimeCasam_pc() As Field
			Get
				Return _RegimeCasam_pc
			End Get
			Set(ByVal Value As Field)
				_RegimeCasam_pc = Value
			End Set
		End Property

		Public Property Ci_pc() As Field
			Get
				Return _Ci_pc
			End Get
			Set(ByVal Value As Field)
				_Ci_pc = Value
			End Set
		End Property

		Public Property Nacion_pc() As Field
			Get
				Return _Nacion_pc
			End Get
			Set(ByVal Value As Field)
				_Nacion_pc = Value
			End Set
		End Property

		Public Property OrgExp_pc() As Field
			Get
				Return _OrgExp_pc
			End Get
			Set(ByVal Value As Field)
				_OrgExp_pc = Value
			End Set
		End Property

		Public Property Naturalid_pc() As Field
			Get
				Return _Naturalid_pc
			End Get
			Set(ByVal Value As Field)
				_Naturalid_pc = Value
			End Set
		End Property

		Public Property DataExp_pc() As Field
			Get
				Return _DataExp_pc
			End Get
			Set(ByVal Value As Field)
				_DataExp_pc = Value
			End Set
		End Property
	End Class
#End Region


	''' <summary>
	''' The typed properties all follow one pattern: GetField resolves the column from the Field
	''' slot and the ColumnNames key, and a typed base getter or setter converts the value. How a
	''' NULL column reads here is left to the base getters, which is why the s_ properties and
	''' GetInfoData test IsColumnNull first.
	''' </summary>
	Public Overridable Property Cod_pc() As [Int32]
		Get
			' GetInteger returns Int32, matching the Int parameter type. Cod_pc is the single
			' primary-key column returned by GetPrimaryKeyFields.
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pc, ColumnNames.Cod_pc))
		End Get
		Set(ByVal Value As [Int32])
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pc, ColumnNames.Cod_pc), Value)
		End Set
	End Property

	Public Overridable Property Nome_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pc, ColumnNames.Nome_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Nome_pc, ColumnNames.Nome_pc), Value)
		End Set
	End Property

	Public Overridable Property Dtcas_pc() As [DateTime]
		Get
			' Dtcas_pc, Dtnasc_pc, Dtdoc_pc and DataExp_pc are the four DateTime columns, each
			' read through GetDateTime and written through SetDateTime.
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dtcas_pc, ColumnNames.Dtcas_pc))
		End Get
		Set(ByVal Value As [DateTime])
			MyBase.SetDateTime(MyBase.GetField(fields.Dtcas_pc, ColumnNames.Dtcas_pc), Value)
		End Set
	End Property

	Public Overridable Property Dtnasc_pc() As [DateTime]
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dtnasc_pc, ColumnNames.Dtnasc_pc))
		End Get
		Set(ByVal Value As [DateTime])
			MyBase.SetDateTime(MyBase.GetField(fields.Dtnasc_pc, ColumnNames.Dtnasc_pc), Value)
		End Set
	End Property

	Public Overridable Property Profis_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Profis_pc, ColumnNames.Profis_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Profis_pc, ColumnNames.Profis_pc), Value)
		End Set
	End Property

	Public Overridable Property Serv_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_pc, ColumnNames.Serv_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Serv_pc, ColumnNames.Serv_pc), Value)
		End Set
	End Property

	Public Overridable Property Cargo_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cargo_pc, ColumnNames.Cargo_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Cargo_pc, ColumnNames.Cargo_pc), Value)
		End Set
	End Property

	Public Overridable Property Renda_pc() As [Double]
		Get
			' Renda_pc is the only Double column. It reads through GetDouble, and its parameter is
			' the one typed with adDouble.
			Return MyBase.GetDouble(MyBase.GetField(fields.Renda_pc, ColumnNames.Renda_pc))
		End Get
		Set(ByVal Value As [Double])
			MyBase.SetDouble(MyBase.GetField(fields.Renda_pc, ColumnNames.Renda_pc), Value)
		End Set
	End Property

	Public Overridable Property Moeda_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Moeda_pc, ColumnNames.Moeda_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Moeda_pc, ColumnNames.Moeda_pc), Value)
		End Set
	End Property

	Public Overridable Property Cpf_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cpf_pc, ColumnNames.Cpf_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Cpf_pc, ColumnNames.Cpf_pc), Value)
		End Set
	End Property

	Public Overridable Property Fone_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Fone_pc, ColumnNames.Fone_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Fone_pc, ColumnNames.Fone_pc), Value)
		End Set
	End Property

	Public Overridable Property Ramal_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ramal_pc, ColumnNames.Ramal_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Ramal_pc, ColumnNames.Ramal_pc), Value)
		End Set
	End Property

	Public Overridable Property Doc_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Doc_pc, ColumnNames.Doc_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Doc_pc, ColumnNames.Doc_pc), Value)
		End Set
	End Property

	Public Overridable Property Tdoc_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tdoc_pc, ColumnNames.Tdoc_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Tdoc_pc, ColumnNames.Tdoc_pc), Value)
		End Set
	End Property

	Public Overridable Property Dtdoc_pc() As [DateTime]
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dtdoc_pc, ColumnNames.Dtdoc_pc))
		End Get
		Set(ByVal Value As [DateTime])
			MyBase.SetDateTime(MyBase.GetField(fields.Dtdoc_pc, ColumnNames.Dtdoc_pc), Value)
		End Set
	End Property

	Public Overridable Property RegimeCasam_pc() As [Byte]
		Get
			' Byte is the only 8-bit column, matching the TinyInt parameter. Writing a value
			' outside 0 to 255 cannot compile or convert into this setter's Byte argument.
			Return MyBase.GetByte(MyBase.GetField(fields.RegimeCasam_pc, ColumnNames.RegimeCasam_pc))
		End Get
		Set(ByVal Value As [Byte])
			MyBase.SetByte(MyBase.GetField(fields.RegimeCasam_pc, ColumnNames.RegimeCasam_pc), Value)
		End Set
	End Property

	Public Overridable Property Ci_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ci_pc, ColumnNames.Ci_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Ci_pc, ColumnNames.Ci_pc), Value)
		End Set
	End Property

	Public Overridable Property Nacion_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nacion_pc, ColumnNames.Nacion_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Nacion_pc, ColumnNames.Nacion_pc), Value)
		End Set
	End Property

	Public Overridable Property OrgExp_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.OrgExp_pc, ColumnNames.OrgExp_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.OrgExp_pc, ColumnNames.OrgExp_pc), Value)
		End Set
	End Property

	Public Overridable Property Naturalid_pc() As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Naturalid_pc, ColumnNames.Naturalid_pc))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Naturalid_pc, ColumnNames.Naturalid_pc), Value)
		End Set
	End Property

	Public Overridable Property DataExp_pc() As [DateTime]
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataExp_pc, ColumnNames.DataExp_pc))
		End Get
		Set(ByVal Value As [DateTime])
			MyBase.SetDateTime(MyBase.GetField(fields.DataExp_pc, ColumnNames.DataExp_pc), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties give a text view of each column. On read, a NULL column yields
	''' String.Empty and anything else goes through the base GetXAsString converter. On write, empty
	''' text marks the column NULL and other text is parsed by SetXAsString and assigned through the
	''' typed property, so the typed setter's rules still apply. For example, "42" becomes 42
	''' through SetIntegerAsString and is stored by Cod_pc.
	''' </summary>
	Public Overridable Property s_Cod_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pc, ColumnNames.Cod_pc))
			End If
		End Get
		Set(ByVal Value As String)

			' VB's = operator treats a Nothing string as equal to String.Empty, so assigning
			' Nothing sets the column NULL just like "". Whitespace such as " " is not empty and
			' goes to the parser.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_pc)
			Else
				Me.Cod_pc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns there is no way to store an empty string through this property: "" always
	''' becomes NULL, and reading a NULL gives "" back. Only the typed Nome_pc setter can write
	''' other values without this mapping.
	''' </summary>
	Public Overridable Property s_Nome_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Nome_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pc, ColumnNames.Nome_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Nome_pc)
			Else
				Me.Nome_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dtcas_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Dtcas_pc) Then
				Return String.Empty
			Else
				' The date text format is decided by GetDateTimeAsString and SetDateTimeAsString
				' in the base class. A round trip through s_Dtcas_pc only keeps the value if both
				' use the same format.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtcas_pc, ColumnNames.Dtcas_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Dtcas_pc)
			Else
				' Text that SetDateTimeAsString cannot parse fails there, before Dtcas_pc is
				' assigned, so the column keeps its previous value.
				Me.Dtcas_pc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dtnasc_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Dtnasc_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtnasc_pc, ColumnNames.Dtnasc_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Dtnasc_pc)
			Else
				Me.Dtnasc_pc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Profis_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Profis_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Profis_pc, ColumnNames.Profis_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Profis_pc)
			Else
				Me.Profis_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_pc, ColumnNames.Serv_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Serv_pc)
			Else
				Me.Serv_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cargo_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cargo_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cargo_pc, ColumnNames.Cargo_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cargo_pc)
			Else
				Me.Cargo_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Renda_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Renda_pc) Then
				Return String.Empty
			Else
				' GetDoubleAsString formats the Double. Writing goes through SetDoubleAsString and
				' then the Double setter, so the stored value is whatever that parser returns for
				' the text.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Renda_pc, ColumnNames.Renda_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Renda_pc)
			Else
				Me.Renda_pc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Moeda_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Moeda_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Moeda_pc, ColumnNames.Moeda_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Moeda_pc)
			Else
				Me.Moeda_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cpf_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cpf_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cpf_pc, ColumnNames.Cpf_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cpf_pc)
			Else
				Me.Cpf_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fone_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Fone_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Fone_pc, ColumnNames.Fone_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Fone_pc)
			Else
				Me.Fone_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ramal_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Ramal_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ramal_pc, ColumnNames.Ramal_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ramal_pc)
			Else
				Me.Ramal_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Doc_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Doc_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Doc_pc, ColumnNames.Doc_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Doc_pc)
			Else
				Me.Doc_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tdoc_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tdoc_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tdoc_pc, ColumnNames.Tdoc_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tdoc_pc)
			Else
				Me.Tdoc_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dtdoc_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Dtdoc_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtdoc_pc, ColumnNames.Dtdoc_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Dtdoc_pc)
			Else
				Me.Dtdoc_pc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_RegimeCasam_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.RegimeCasam_pc) Then
				Return String.Empty
			Else
				' Converts the Byte column to text. On write, SetByteAsString must return a value
				' that fits 0 to 255 for the assignment to RegimeCasam_pc to succeed.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RegimeCasam_pc, ColumnNames.RegimeCasam_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.RegimeCasam_pc)
			Else
				Me.RegimeCasam_pc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ci_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Ci_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ci_pc, ColumnNames.Ci_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ci_pc)
			Else
				Me.Ci_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nacion_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Nacion_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nacion_pc, ColumnNames.Nacion_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Nacion_pc)
			Else
				Me.Nacion_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_OrgExp_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.OrgExp_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.OrgExp_pc, ColumnNames.OrgExp_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.OrgExp_pc)
			Else
				Me.OrgExp_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Naturalid_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Naturalid_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Naturalid_pc, ColumnNames.Naturalid_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Naturalid_pc)
			Else
				Me.Naturalid_pc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataExp_pc() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataExp_pc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExp_pc, ColumnNames.DataExp_pc))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataExp_pc)
			Else
				Me.DataExp_pc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#Region "Where Clause"
	''' <summary>
	''' Creates the WhereClause on first read and returns the same object afterwards, so the cached
	''' WhereParameter objects inside it survive between reads of Where.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	''' <summary>
	''' A class-level Dim is Private. It is declared after the property that uses it, which VB
	''' allows.
	''' </summary>
	Dim _whereClause As WhereClause = Nothing
#End Region

	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, created on first read and held
	''' in _aggregateClause.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	Dim _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"

	''' <summary>
	''' Reading a column property of this clause has a side effect. The first read creates a
	''' WhereParameter through the tear-off and adds it to the entity's Query, and later reads
	''' return that same object without adding it again. WhereClauseReset is the only way shown here
	''' to undo those registrations.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class WhereClause
#Region "WhereParameter TearOff's"

		''' <summary>
		''' Unlike WhereClause, the tear-off does not cache. Every read of one of its properties
		''' builds a new WhereParameter and adds it to the Query, so reading TearOff.Nome_pc twice
		''' registers two separate conditions on Nome_pc. That is how a caller can put two
		''' conditions on one column.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' The tear-off keeps a reference to its WhereClause so that it can reach the
				' clause's private _entity. A nested class may read the private members of its
				' enclosing class.
				Me._clause = clause
			End Sub


			Public ReadOnly Property Cod_pc() As WhereParameter
				Get
					' The column key comes from ColumnNames and the name and type from the
					' Parameters factory, so the WhereParameter refers to @Cod_pc as an Int. The
					' operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pc, Parameters.Cod_pc, WhereParameter.Operand.Equal)
					' Registration passes the entity's QuerySource along with the parameter, so
					' the condition is tied to the table name held by the entity at the moment of
					' the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pc, Parameters.Nome_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtcas_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtcas_pc, Parameters.Dtcas_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtnasc_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtnasc_pc, Parameters.Dtnasc_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Profis_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Profis_pc, Parameters.Profis_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_pc, Parameters.Serv_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cargo_pc, Parameters.Cargo_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Renda_pc, Parameters.Renda_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_pc, Parameters.Moeda_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cpf_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cpf_pc, Parameters.Cpf_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Fone_pc, Parameters.Fone_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ramal_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ramal_pc, Parameters.Ramal_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Doc_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Doc_pc, Parameters.Doc_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tdoc_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tdoc_pc, Parameters.Tdoc_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtdoc_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtdoc_pc, Parameters.Dtdoc_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegimeCasam_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RegimeCasam_pc, Parameters.RegimeCasam_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ci_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ci_pc, Parameters.Ci_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nacion_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nacion_pc, Parameters.Nacion_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgExp_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrgExp_pc, Parameters.OrgExp_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Naturalid_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Naturalid_pc, Parameters.Naturalid_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExp_pc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExp_pc, Parameters.DataExp_pc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Lazily created and then reused. The tear-off holds no per-column state, so one instance
		''' serves every column of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Clears every cached WhereParameter and then flushes the Query's where list; the two
		''' steps go together. Without nulling the caches, the column properties would keep
		''' returning objects handed to the Query before the flush, and no new registration would
		''' follow. After a reset, the next read of Cod_pc goes through the tear-off again and
		''' registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_pc_W = Nothing
			_Nome_pc_W = Nothing
			_Dtcas_pc_W = Nothing
			_Dtnasc_pc_W = Nothing
			_Profis_pc_W = Nothing
			_Serv_pc_W = Nothing
			_Cargo_pc_W = Nothing
			_Renda_pc_W = Nothing
			_Moeda_pc_W = Nothing
			_Cpf_pc_W = Nothing
			_Fone_pc_W = Nothing
			_Ramal_pc_W = Nothing
			_Doc_pc_W = Nothing
			_Tdoc_pc_W = Nothing
			_Dtdoc_pc_W = Nothing
			_RegimeCasam_pc_W = Nothing
			_Ci_pc_W = Nothing
			_Nacion_pc_W = Nothing
			_OrgExp_pc_W = Nothing
			_Naturalid_pc_W = Nothing
			_DataExp_pc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Takes any BusinessEntity, not just _PesConj. Only its Query and QuerySource are used, by
		''' the tear-off properties.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub


		''' <summary>
		''' Reads the cache first and falls back to TearOff only while it is Nothing. This cached
		''' path is what keeps repeated reads of Where.Cod_pc to a single registered condition.
		''' </summary>
		Public ReadOnly Property Cod_pc() As WhereParameter
			Get
				If _Cod_pc_W Is Nothing Then
					_Cod_pc_W = TearOff.Cod_pc
				End If
				Return _Cod_pc_W
			End Get
		End Property

		Public ReadOnly Property Nome_pc() As WhereParameter
			Get
				If _Nome_pc_W Is Nothing Then
					_Nome_pc_W = TearOff.Nome_pc
				End If
				Return _Nome_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtcas_pc() As WhereParameter
			Get
				If _Dtcas_pc_W Is Nothing Then
					_Dtcas_pc_W = TearOff.Dtcas_pc
				End If
				Return _Dtcas_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtnasc_pc() As WhereParameter
			Get
				If _Dtnasc_pc_W Is Nothing Then
					_Dtnasc_pc_W = TearOff.Dtnasc_pc
				End If
				Return _Dtnasc_pc_W
			End Get
		End Property

		Public ReadOnly Property Profis_pc() As WhereParameter
			Get
				If _Profis_pc_W Is Nothing Then
					_Profis_pc_W = TearOff.Profis_pc
				End If
				Return _Profis_pc_W
			End Get
		End Property

		Public ReadOnly Property Serv_pc() As WhereParameter
			Get
				If _Serv_pc_W Is Nothing Then
					_Serv_pc_W = TearOff.Serv_pc
				End If
				Return _Serv_pc_W
			End Get
		End Property

		Public ReadOnly Property Cargo_pc() As WhereParameter
			Get
				If _Cargo_pc_W Is Nothing Then
					_Cargo_pc_W = TearOff.Cargo_pc
				End If
				Return _Cargo_pc_W
			End Get
		End Property

		Public ReadOnly Property Renda_pc() As WhereParameter
			Get
				If _Renda_pc_W Is Nothing Then
					_Renda_pc_W = TearOff.Renda_pc
				End If
				Return _Renda_pc_W
			End Get
		End Property

		Public ReadOnly Property Moeda_pc() As WhereParameter
			Get
				If _Moeda_pc_W Is Nothing Then
					_Moeda_pc_W = TearOff.Moeda_pc
				End If
				Return _Moeda_pc_W
			End Get
		End Property

		Public ReadOnly Property Cpf_pc() As WhereParameter
			Get
				If _Cpf_pc_W Is Nothing Then
					_Cpf_pc_W = TearOff.Cpf_pc
				End If
				Return _Cpf_pc_W
			End Get
		End Property

		Public ReadOnly Property Fone_pc() As WhereParameter
			Get
				If _Fone_pc_W Is Nothing Then
					_Fone_pc_W = TearOff.Fone_pc
				End If
				Return _Fone_pc_W
			End Get
		End Property

		Public ReadOnly Property Ramal_pc() As WhereParameter
			Get
				If _Ramal_pc_W Is Nothing Then
					_Ramal_pc_W = TearOff.Ramal_pc
				End If
				Return _Ramal_pc_W
			End Get
		End Property

		Public ReadOnly Property Doc_pc() As WhereParameter
			Get
				If _Doc_pc_W Is Nothing Then
					_Doc_pc_W = TearOff.Doc_pc
				End If
				Return _Doc_pc_W
			End Get
		End Property

		Public ReadOnly Property Tdoc_pc() As WhereParameter
			Get
				If _Tdoc_pc_W Is Nothing Then
					_Tdoc_pc_W = TearOff.Tdoc_pc
				End If
				Return _Tdoc_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtdoc_pc() As WhereParameter
			Get
				If _Dtdoc_pc_W Is Nothing Then
					_Dtdoc_pc_W = TearOff.Dtdoc_pc
				End If
				Return _Dtdoc_pc_W
			End Get
		End Property

		Public ReadOnly Property RegimeCasam_pc() As WhereParameter
			Get
				If _RegimeCasam_pc_W Is Nothing Then
					_RegimeCasam_pc_W = TearOff.RegimeCasam_pc
				End If
				Return _RegimeCasam_pc_W
			End Get
		End Property

		Public ReadOnly Property Ci_pc() As WhereParameter
			Get
				If _Ci_pc_W Is Nothing Then
					_Ci_pc_W = TearOff.Ci_pc
				End If
				Return _Ci_pc_W
			End Get
		End Property

		Public ReadOnly Property Nacion_pc() As WhereParameter
			Get
				If _Nacion_pc_W Is Nothing Then
					_Nacion_pc_W = TearOff.Nacion_pc
				End If
				Return _Nacion_pc_W
			End Get
		End Property

		Public ReadOnly Property OrgExp_pc() As WhereParameter
			Get
				If _OrgExp_pc_W Is Nothing Then
					_OrgExp_pc_W = TearOff.OrgExp_pc
				End If
				Return _OrgExp_pc_W
			End Get
		End Property

		Public ReadOnly Property Naturalid_pc() As WhereParameter
			Get
				If _Naturalid_pc_W Is Nothing Then
					_Naturalid_pc_W = TearOff.Naturalid_pc
				End If
				Return _Naturalid_pc_W
			End Get
		End Property

		Public ReadOnly Property DataExp_pc() As WhereParameter
			Get
				If _DataExp_pc_W Is Nothing Then
					_DataExp_pc_W = TearOff.DataExp_pc
				End If
				Return _DataExp_pc_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache slots, all Nothing until first read and set back to Nothing by
		''' WhereClauseReset.
		''' </summary>
		Private _Cod_pc_W As WhereParameter = Nothing
		Private _Nome_pc_W As WhereParameter = Nothing
		Private _Dtcas_pc_W As WhereParameter = Nothing
		Private _Dtnasc_pc_W As WhereParameter = Nothing
		Private _Profis_pc_W As WhereParameter = Nothing
		Private _Serv_pc_W As WhereParameter = Nothing
		Private _Cargo_pc_W As WhereParameter = Nothing
		Private _Renda_pc_W As WhereParameter = Nothing
		Private _Moeda_pc_W As WhereParameter = Nothing
		Private _Cpf_pc_W As WhereParameter = Nothing
		Private _Fone_pc_W As WhereParameter = Nothing
		Private _Ramal_pc_W As WhereParameter = Nothing
		Private _Doc_pc_W As WhereParameter = Nothing
		Private _Tdoc_pc_W As WhereParameter = Nothing
		Private _Dtdoc_pc_W As WhereParameter = Nothing
		Private _RegimeCasam_pc_W As WhereParameter = Nothing
		Private _Ci_pc_W As WhereParameter = Nothing
		Private _Nacion_pc_W As WhereParameter = Nothing
		Private _OrgExp_pc_W As WhereParameter = Nothing
		Private _Naturalid_pc_W As WhereParameter = Nothing
		Private _DataExp_pc_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
	End Class
#End Region

#Region "Aggregate Clause"

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: the first read of a column property registers
	''' an AggregateParameter with the Query and caches it, and AggregateClauseReset clears the
	''' caches and flushes the Query's aggregate list.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class AggregateClause
#Region "AggregateParameter TearOff's"

		<ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Cod_pc() As AggregateParameter
				Get
					' The local is named where but holds an AggregateParameter. It has no operand,
					' and it is registered without the QuerySource that the where tear-offs pass.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pc, Parameters.Cod_pc)
					' As on the where side, each read of a tear-off property adds another
					' AggregateParameter, so reading TearOff.Renda_pc twice gives the Query two
					' aggregate entries on Renda_pc.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pc, Parameters.Nome_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtcas_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtcas_pc, Parameters.Dtcas_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtnasc_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtnasc_pc, Parameters.Dtnasc_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Profis_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Profis_pc, Parameters.Profis_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_pc, Parameters.Serv_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cargo_pc, Parameters.Cargo_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Renda_pc, Parameters.Renda_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_pc, Parameters.Moeda_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cpf_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cpf_pc, Parameters.Cpf_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fone_pc, Parameters.Fone_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ramal_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ramal_pc, Parameters.Ramal_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Doc_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Doc_pc, Parameters.Doc_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tdoc_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tdoc_pc, Parameters.Tdoc_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtdoc_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtdoc_pc, Parameters.Dtdoc_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegimeCasam_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegimeCasam_pc, Parameters.RegimeCasam_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ci_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ci_pc, Parameters.Ci_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nacion_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nacion_pc, Parameters.Nacion_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgExp_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrgExp_pc, Parameters.OrgExp_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Naturalid_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Naturalid_pc, Parameters.Naturalid_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExp_pc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExp_pc, Parameters.DataExp_pc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' One lazily created tear-off per AggregateClause. Its properties hold no state apart from
		''' the clause reference.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Must null the caches and flush together, for the same reason as WhereClauseReset:
		''' afterwards each column property registers anew on its next read instead of returning an
		''' object the Query no longer lists.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Cod_pc_W = Nothing
			_Nome_pc_W = Nothing
			_Dtcas_pc_W = Nothing
			_Dtnasc_pc_W = Nothing
			_Profis_pc_W = Nothing
			_Serv_pc_W = Nothing
			_Cargo_pc_W = Nothing
			_Renda_pc_W = Nothing
			_Moeda_pc_W = Nothing
			_Cpf_pc_W = Nothing
			_Fone_pc_W = Nothing
			_Ramal_pc_W = Nothing
			_Doc_pc_W = Nothing
			_Tdoc_pc_W = Nothing
			_Dtdoc_pc_W = Nothing
			_RegimeCasam_pc_W = Nothing
			_Ci_pc_W = Nothing
			_Nacion_pc_W = Nothing
			_OrgExp_pc_W = Nothing
			_Naturalid_pc_W = Nothing
			_DataExp_pc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Caches the first AggregateParameter for Cod_pc, so repeated reads of Aggregate.Cod_pc
		''' yield one aggregate entry until a reset.
		''' </summary>
		Public ReadOnly Property Cod_pc() As AggregateParameter
			Get
				If _Cod_pc_W Is Nothing Then
					_Cod_pc_W = TearOff.Cod_pc
				End If
				Return _Cod_pc_W
			End Get
		End Property

		Public ReadOnly Property Nome_pc() As AggregateParameter
			Get
				If _Nome_pc_W Is Nothing Then
					_Nome_pc_W = TearOff.Nome_pc
				End If
				Return _Nome_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtcas_pc() As AggregateParameter
			Get
				If _Dtcas_pc_W Is Nothing Then
					_Dtcas_pc_W = TearOff.Dtcas_pc
				End If
				Return _Dtcas_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtnasc_pc() As AggregateParameter
			Get
				If _Dtnasc_pc_W Is Nothing Then
					_Dtnasc_pc_W = TearOff.Dtnasc_pc
				End If
				Return _Dtnasc_pc_W
			End Get
		End Property

		Public ReadOnly Property Profis_pc() As AggregateParameter
			Get
				If _Profis_pc_W Is Nothing Then
					_Profis_pc_W = TearOff.Profis_pc
				End If
				Return _Profis_pc_W
			End Get
		End Property

		Public ReadOnly Property Serv_pc() As AggregateParameter
			Get
				If _Serv_pc_W Is Nothing Then
					_Serv_pc_W = TearOff.Serv_pc
				End If
				Return _Serv_pc_W
			End Get
		End Property

		Public ReadOnly Property Cargo_pc() As AggregateParameter
			Get
				If _Cargo_pc_W Is Nothing Then
					_Cargo_pc_W = TearOff.Cargo_pc
				End If
				Return _Cargo_pc_W
			End Get
		End Property

		Public ReadOnly Property Renda_pc() As AggregateParameter
			Get
				If _Renda_pc_W Is Nothing Then
					_Renda_pc_W = TearOff.Renda_pc
				End If
				Return _Renda_pc_W
			End Get
		End Property

		Public ReadOnly Property Moeda_pc() As AggregateParameter
			Get
				If _Moeda_pc_W Is Nothing Then
					_Moeda_pc_W = TearOff.Moeda_pc
				End If
				Return _Moeda_pc_W
			End Get
		End Property

		Public ReadOnly Property Cpf_pc() As AggregateParameter
			Get
				If _Cpf_pc_W Is Nothing Then
					_Cpf_pc_W = TearOff.Cpf_pc
				End If
				Return _Cpf_pc_W
			End Get
		End Property

		Public ReadOnly Property Fone_pc() As AggregateParameter
			Get
				If _Fone_pc_W Is Nothing Then
					_Fone_pc_W = TearOff.Fone_pc
				End If
				Return _Fone_pc_W
			End Get
		End Property

		Public ReadOnly Property Ramal_pc() As AggregateParameter
			Get
				If _Ramal_pc_W Is Nothing Then
					_Ramal_pc_W = TearOff.Ramal_pc
				End If
				Return _Ramal_pc_W
			End Get
		End Property

		Public ReadOnly Property Doc_pc() As AggregateParameter
			Get
				If _Doc_pc_W Is Nothing Then
					_Doc_pc_W = TearOff.Doc_pc
				End If
				Return _Doc_pc_W
			End Get
		End Property

		Public ReadOnly Property Tdoc_pc() As AggregateParameter
			Get
				If _Tdoc_pc_W Is Nothing Then
					_Tdoc_pc_W = TearOff.Tdoc_pc
				End If
				Return _Tdoc_pc_W
			End Get
		End Property

		Public ReadOnly Property Dtdoc_pc() As AggregateParameter
			Get
				If _Dtdoc_pc_W Is Nothing Then
					_Dtdoc_pc_W = TearOff.Dtdoc_pc
				End If
				Return _Dtdoc_pc_W
			End Get
		End Property

		Public ReadOnly Property RegimeCasam_pc() As AggregateParameter
			Get
				If _RegimeCasam_pc_W Is Nothing Then
					_RegimeCasam_pc_W = TearOff.RegimeCasam_pc
				End If
				Return _RegimeCasam_pc_W
			End Get
		End Property

		Public ReadOnly Property Ci_pc() As AggregateParameter
			Get
				If _Ci_pc_W Is Nothing Then
					_Ci_pc_W = TearOff.Ci_pc
				End If
				Return _Ci_pc_W
			End Get
		End Property

		Public ReadOnly Property Nacion_pc() As AggregateParameter
			Get
				If _Nacion_pc_W Is Nothing Then
					_Nacion_pc_W = TearOff.Nacion_pc
				End If
				Return _Nacion_pc_W
			End Get
		End Property

		Public ReadOnly Property OrgExp_pc() As AggregateParameter
			Get
				If _OrgExp_pc_W Is Nothing Then
					_OrgExp_pc_W = TearOff.OrgExp_pc
				End If
				Return _OrgExp_pc_W
			End Get
		End Property

		Public ReadOnly Property Naturalid_pc() As AggregateParameter
			Get
				If _Naturalid_pc_W Is Nothing Then
					_Naturalid_pc_W = TearOff.Naturalid_pc
				End If
				Return _Naturalid_pc_W
			End Get
		End Property

		Public ReadOnly Property DataExp_pc() As AggregateParameter
			Get
				If _DataExp_pc_W Is Nothing Then
					_DataExp_pc_W = TearOff.DataExp_pc
				End If
				Return _DataExp_pc_W
			End Get
		End Property

		Private _Cod_pc_W As AggregateParameter = Nothing
		Private _Nome_pc_W As AggregateParameter = Nothing
		Private _Dtcas_pc_W As AggregateParameter = Nothing
		Private _Dtnasc_pc_W As AggregateParameter = Nothing
		Private _Profis_pc_W As AggregateParameter = Nothing
		Private _Serv_pc_W As AggregateParameter = Nothing
		Private _Cargo_pc_W As AggregateParameter = Nothing
		Private _Renda_pc_W As AggregateParameter = Nothing
		Private _Moeda_pc_W As AggregateParameter = Nothing
		Private _Cpf_pc_W As AggregateParameter = Nothing
		Private _Fone_pc_W As AggregateParameter = Nothing
		Private _Ramal_pc_W As AggregateParameter = Nothing
		Private _Doc_pc_W As AggregateParameter = Nothing
		Private _Tdoc_pc_W As AggregateParameter = Nothing
		Private _Dtdoc_pc_W As AggregateParameter = Nothing
		Private _RegimeCasam_pc_W As AggregateParameter = Nothing
		Private _Ci_pc_W As AggregateParameter = Nothing
		Private _Nacion_pc_W As AggregateParameter = Nothing
		Private _OrgExp_pc_W As AggregateParameter = Nothing
		Private _Naturalid_pc_W As AggregateParameter = Nothing
		Private _DataExp_pc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Wraps one JoinParameter, which holds a joined table's conditions in a JoinConditions
	''' dictionary keyed by column. Instances are short-lived: JoinsProxy builds a new JoinClause on
	''' every indexer read. The per-instance caches below therefore do not last across lookups, but
	''' the dictionary does, so conditions persist on the JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinClause
#Region "WhereParameter TearOff's"

		''' <summary>
		''' Unlike the where and aggregate tear-offs, this one dedupes by itself. Each property
		''' checks JoinConditions for the column key and returns the existing condition if there is
		''' one, so repeated reads, even from different JoinClause wrappers over the same
		''' JoinParameter, give one condition per column.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter itself rather than the enclosing clause, because it needs
			''' only JoinConditions and AddJoinCondition.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Cod_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The lookup key is the plain column name, for example "Cod_pc". The dedupe
					' depends on AddJoinCondition storing the new condition under that same key,
					' because the Else branch reads it back by ColumnNames.Cod_pc.
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_pc)
						' Built with the column name, its Parameter, an empty string, Equal,
						' False, Nothing and the literal "PesConj" as the last argument. That
						' literal does not follow QuerySource.
						where = New JoinCondition(ColumnNames.Cod_pc, Parameters.Cod_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Cod_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_pc)
						where = New JoinCondition(ColumnNames.Nome_pc, Parameters.Nome_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Nome_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtcas_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Dtcas_pc)
						where = New JoinCondition(ColumnNames.Dtcas_pc, Parameters.Dtcas_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Dtcas_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtnasc_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Dtnasc_pc)
						where = New JoinCondition(ColumnNames.Dtnasc_pc, Parameters.Dtnasc_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Dtnasc_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Profis_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Profis_pc)
						where = New JoinCondition(ColumnNames.Profis_pc, Parameters.Profis_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Profis_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_pc)
						where = New JoinCondition(ColumnNames.Serv_pc, Parameters.Serv_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Serv_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Cargo_pc)
						where = New JoinCondition(ColumnNames.Cargo_pc, Parameters.Cargo_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Cargo_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Renda_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Renda_pc)
						where = New JoinCondition(ColumnNames.Renda_pc, Parameters.Renda_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Renda_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Moeda_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Moeda_pc)
						where = New JoinCondition(ColumnNames.Moeda_pc, Parameters.Moeda_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Moeda_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cpf_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Cpf_pc)
						where = New JoinCondition(ColumnNames.Cpf_pc, Parameters.Cpf_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Cpf_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Fone_pc)
						where = New JoinCondition(ColumnNames.Fone_pc, Parameters.Fone_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Fone_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ramal_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Ramal_pc)
						where = New JoinCondition(ColumnNames.Ramal_pc, Parameters.Ramal_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Ramal_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Doc_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Doc_pc)
						where = New JoinCondition(ColumnNames.Doc_pc, Parameters.Doc_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Doc_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tdoc_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Tdoc_pc)
						where = New JoinCondition(ColumnNames.Tdoc_pc, Parameters.Tdoc_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Tdoc_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtdoc_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Dtdoc_pc)
						where = New JoinCondition(ColumnNames.Dtdoc_pc, Parameters.Dtdoc_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Dtdoc_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property RegimeCasam_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.RegimeCasam_pc)
						where = New JoinCondition(ColumnNames.RegimeCasam_pc, Parameters.RegimeCasam_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.RegimeCasam_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ci_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Ci_pc)
						where = New JoinCondition(ColumnNames.Ci_pc, Parameters.Ci_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Ci_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Nacion_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Nacion_pc)
						where = New JoinCondition(ColumnNames.Nacion_pc, Parameters.Nacion_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Nacion_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgExp_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.OrgExp_pc)
						where = New JoinCondition(ColumnNames.OrgExp_pc, Parameters.OrgExp_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.OrgExp_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Naturalid_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Naturalid_pc)
						where = New JoinCondition(ColumnNames.Naturalid_pc, Parameters.Naturalid_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Naturalid_pc)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExp_pc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExp_pc)
						where = New JoinCondition(ColumnNames.DataExp_pc, Parameters.DataExp_pc, "", WhereParameter.Operand.Equal, False, Nothing, "PesConj")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.DataExp_pc)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Lazily built over the wrapped JoinParameter and then reused by every column property of
		''' this JoinClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

#Region "Pblicas"
		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of columns to return from the joined
		''' table. ClearResultColumn empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Protected, so only derived clauses can call it. It empties the shared JoinConditions
		''' dictionary and the per-column caches together. Clearing only the dictionary would leave
		''' this wrapper returning conditions that are no longer in it, and clearing only the caches
		''' would let the tear-off find the old conditions again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_pc_J = Nothing
			_Nome_pc_J = Nothing
			_Dtcas_pc_J = Nothing
			_Dtnasc_pc_J = Nothing
			_Profis_pc_J = Nothing
			_Serv_pc_J = Nothing
			_Cargo_pc_J = Nothing
			_Renda_pc_J = Nothing
			_Moeda_pc_J = Nothing
			_Cpf_pc_J = Nothing
			_Fone_pc_J = Nothing
			_Ramal_pc_J = Nothing
			_Doc_pc_J = Nothing
			_Tdoc_pc_J = Nothing
			_Dtdoc_pc_J = Nothing
			_RegimeCasam_pc_J = Nothing
			_Ci_pc_J = Nothing
			_Nacion_pc_J = Nothing
			_OrgExp_pc_J = Nothing
			_Naturalid_pc_J = Nothing
			_DataExp_pc_J = Nothing
		End Sub
		''' <summary>
		''' Gets or creates a condition keyed by a column that may belong to another joined table.
		''' With FromJoinClause Nothing and Parameters.Cod_pc, the key is "Cod_pc", the same key the
		''' Cod_pc property uses, so both routes share one condition. With a FromJoinClause whose
		''' alias is X, the key becomes "[X].[Cod_pc]". Any Parameter is accepted, so a caller can
		''' pass a Parameters member from another table's entity.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim retorno As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				' Replace removes every @ in the name, not only the leading one. With the names
				' from Parameters there is just the prefix, so "@Cod_pc" becomes "Cod_pc".
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' Reads the other clause's private _joinparameter. That is allowed because both
				' are instances of JoinClause. The brackets quote the alias and the column as SQL
				' Server identifiers.
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' If a condition already exists under the key, it is returned unchanged and the
			' Operand argument is ignored. A second call with a different operand does not change
			' the first condition.
			If Me._joinparameter.JoinConditions.ContainsKey(key)
				retorno = Me._joinparameter.JoinConditions(key)
			Else
				' The key doubles as the condition's column text, so a qualified key such as
				' "[X].[Cod_pc]" is what the condition carries. The last argument is Nothing here,
				' while the column properties pass "PesConj".
				retorno = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(retorno)
			End If
			Return retorno
		End Function
#End Region

		''' <summary>
		''' Stores the JoinParameter, which every member of this class reads. It must not be
		''' Nothing, because TearOff, AddResultColumn, ClearResultColumn and AddJoinCondition all
		''' dereference it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Caches the condition per wrapper. A second read on the same JoinClause skips even the
		''' dictionary lookup, while a new wrapper finds the same condition through the tear-off's
		''' ContainsKey check.
		''' </summary>
		Public ReadOnly Property Cod_pc() As JoinCondition
			Get
				If _Cod_pc_J Is Nothing Then
					_Cod_pc_J = TearOff.Cod_pc
				End If
				Return _Cod_pc_J
			End Get
		End Property

		Public ReadOnly Property Nome_pc() As JoinCondition
			Get
				If _Nome_pc_J Is Nothing Then
					_Nome_pc_J = TearOff.Nome_pc
				End If
				Return _Nome_pc_J
			End Get
		End Property

		Public ReadOnly Property Dtcas_pc() As JoinCondition
			Get
				If _Dtcas_pc_J Is Nothing Then
					_Dtcas_pc_J = TearOff.Dtcas_pc
				End If
				Return _Dtcas_pc_J
			End Get
		End Property

		Public ReadOnly Property Dtnasc_pc() As JoinCondition
			Get
				If _Dtnasc_pc_J Is Nothing Then
					_Dtnasc_pc_J = TearOff.Dtnasc_pc
				End If
				Return _Dtnasc_pc_J
			End Get
		End Property

		Public ReadOnly Property Profis_pc() As JoinCondition
			Get
				If _Profis_pc_J Is Nothing Then
					_Profis_pc_J = TearOff.Profis_pc
				End If
				Return _Profis_pc_J
			End Get
		End Property

		Public ReadOnly Property Serv_pc() As JoinCondition
			Get
				If _Serv_pc_J Is Nothing Then
					_Serv_pc_J = TearOff.Serv_pc
				End If
				Return _Serv_pc_J
			End Get
		End Property

		Public ReadOnly Property Cargo_pc() As JoinCondition
			Get
				If _Cargo_pc_J Is Nothing Then
					_Cargo_pc_J = TearOff.Cargo_pc
				End If
				Return _Cargo_pc_J
			End Get
		End Property

		Public ReadOnly Property Renda_pc() As JoinCondition
			Get
				If _Renda_pc_J Is Nothing Then
					_Renda_pc_J = TearOff.Renda_pc
				End If
				Return _Renda_pc_J
			End Get
		End Property

		Public ReadOnly Property Moeda_pc() As JoinCondition
			Get
				If _Moeda_pc_J Is Nothing Then
					_Moeda_pc_J = TearOff.Moeda_pc
				End If
				Return _Moeda_pc_J
			End Get
		End Property

		Public ReadOnly Property Cpf_pc() As JoinCondition
			Get
				If _Cpf_pc_J Is Nothing Then
					_Cpf_pc_J = TearOff.Cpf_pc
				End If
				Return _Cpf_pc_J
			End Get
		End Property

		Public ReadOnly Property Fone_pc() As JoinCondition
			Get
				If _Fone_pc_J Is Nothing Then
					_Fone_pc_J = TearOff.Fone_pc
				End If
				Return _Fone_pc_J
			End Get
		End Property

		Public ReadOnly Property Ramal_pc() As JoinCondition
			Get
				If _Ramal_pc_J Is Nothing Then
					_Ramal_pc_J = TearOff.Ramal_pc
				End If
				Return _Ramal_pc_J
			End Get
		End Property

		Public ReadOnly Property Doc_pc() As JoinCondition
			Get
				If _Doc_pc_J Is Nothing Then
					_Doc_pc_J = TearOff.Doc_pc
				End If
				Return _Doc_pc_J
			End Get
		End Property

		Public ReadOnly Property Tdoc_pc() As JoinCondition
			Get
				If _Tdoc_pc_J Is Nothing Then
					_Tdoc_pc_J = TearOff.Tdoc_pc
				End If
				Return _Tdoc_pc_J
			End Get
		End Property

		Public ReadOnly Property Dtdoc_pc() As JoinCondition
			Get
				If _Dtdoc_pc_J Is Nothing Then
					_Dtdoc_pc_J = TearOff.Dtdoc_pc
				End If
				Return _Dtdoc_pc_J
			End Get
		End Property

		Public ReadOnly Property RegimeCasam_pc() As JoinCondition
			Get
				If _RegimeCasam_pc_J Is Nothing Then
					_RegimeCasam_pc_J = TearOff.RegimeCasam_pc
				End If
				Return _RegimeCasam_pc_J
			End Get
		End Property

		Public ReadOnly Property Ci_pc() As JoinCondition
			Get
				If _Ci_pc_J Is Nothing Then
					_Ci_pc_J = TearOff.Ci_pc
				End If
				Return _Ci_pc_J
			End Get
		End Property

		Public ReadOnly Property Nacion_pc() As JoinCondition
			Get
				If _Nacion_pc_J Is Nothing Then
					_Nacion_pc_J = TearOff.Nacion_pc
				End If
				Return _Nacion_pc_J
			End Get
		End Property

		Public ReadOnly Property OrgExp_pc() As JoinCondition
			Get
				If _OrgExp_pc_J Is Nothing Then
					_OrgExp_pc_J = TearOff.OrgExp_pc
				End If
				Return _OrgExp_pc_J
			End Get
		End Property

		Public ReadOnly Property Naturalid_pc() As JoinCondition
			Get
				If _Naturalid_pc_J Is Nothing Then
					_Naturalid_pc_J = TearOff.Naturalid_pc
				End If
				Return _Naturalid_pc_J
			End Get
		End Property

		Public ReadOnly Property DataExp_pc() As JoinCondition
			Get
				If _DataExp_pc_J Is Nothing Then
					_DataExp_pc_J = TearOff.DataExp_pc
				End If
				Return _DataExp_pc_J
			End Get
		End Property

		Private _Cod_pc_J As JoinCondition = Nothing
		Private _Nome_pc_J As JoinCondition = Nothing
		Private _Dtcas_pc_J As JoinCondition = Nothing
		Private _Dtnasc_pc_J As JoinCondition = Nothing
		Private _Profis_pc_J As JoinCondition = Nothing
		Private _Serv_pc_J As JoinCondition = Nothing
		Private _Cargo_pc_J As JoinCondition = Nothing
		Private _Renda_pc_J As JoinCondition = Nothing
		Private _Moeda_pc_J As JoinCondition = Nothing
		Private _Cpf_pc_J As JoinCondition = Nothing
		Private _Fone_pc_J As JoinCondition = Nothing
		Private _Ramal_pc_J As JoinCondition = Nothing
		Private _Doc_pc_J As JoinCondition = Nothing
		Private _Tdoc_pc_J As JoinCondition = Nothing
		Private _Dtdoc_pc_J As JoinCondition = Nothing
		Private _RegimeCasam_pc_J As JoinCondition = Nothing
		Private _Ci_pc_J As JoinCondition = Nothing
		Private _Nacion_pc_J As JoinCondition = Nothing
		Private _OrgExp_pc_J As JoinCondition = Nothing
		Private _Naturalid_pc_J As JoinCondition = Nothing
		Private _DataExp_pc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Typed front for the base list of join parameters. It shadows the indexer so callers get a
	''' JoinClause for the alias instead of the raw JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim retorno As JoinClause
				' An unknown alias returns Nothing rather than throwing, so callers must check the
				' result before reading a column property. A known alias gets a new JoinClause
				' over the stored JoinParameter on each read.
				If Me.Contains(JoinedAlias) Then
					retorno = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					retorno = Nothing
				End If
				Return retorno
			End Get
		End Property
	End Class

	''' <summary>
	''' Created on first read and handed to Query.SetJoins in the same step, so joins added through
	''' this proxy are the ones the Query holds. Later reads return the same proxy without calling
	''' SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The DirectCast to the base ListJoinsParameter only changes the static type. The
				' same object stays both in _joins and in the Query.
				Me.Query.SetJoins(DirectCast(_joins, ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

#End Region

	''' <summary>
	''' Builds the column list and the placeholder list from the command's own parameters, so both
	''' lists always match that list's order and count. The ? placeholders in ADO command text bind
	''' by position, so the value for each parameter lands in the column named at the same place.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()

		Dim strCampos As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strValores As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Must run before the loop, which has nothing to read until CreateParameters has appended
		' the 21 parameters.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			strCampos.Append("[")
			strCampos.Append(p.Name.Replace("@", ""))
			strCampos.Append("],")
			strValores.Append("?,")
		Next
		' With the 21 parameters, strCampos ends as "[Cod_pc],[Nome_pc],…,[DataExp_pc]," and
		' strValores holds 21 copies of "?,". ToString(0, Length - 1) drops each trailing comma,
		' giving INSERT INTO [PesConj] (...) VALUES (?,…,?) when QuerySource is PesConj. An empty
		' list would make Length - 1 equal -1 and ToString would throw, which the fixed 21 appends
		' rule out. Cod_pc is part of the insert, so its value is written explicitly.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strValores.ToString(0, strValores.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same 21 parameters as the insert. GetSQLUpdate in the base class turns that
	''' collection into the UPDATE text, so the parameter names it sees are the @-prefixed names
	''' from Parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only Cod_pc is appended, which the primary-key predicate needs. The parameter prefix from
	''' CriaDeclaracaoParametros(cmd) goes first and the DELETE follows, the same layout
	''' LoadByPrimaryKey uses with its dictionary overload.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Cod_pc)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' Appends to the prefix that the previous line stored in CommandText. Assigning with =
		' here instead of += would drop that prefix.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The single source of parameter order for insert and update. Moving a line here reorders both
	''' the INSERT column list and the positional ? binding. A column left out here is not written
	''' by either command.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Cod_pc)
		cmd.Parameters.Append(Parameters.Nome_pc)
		cmd.Parameters.Append(Parameters.Dtcas_pc)
		cmd.Parameters.Append(Parameters.Dtnasc_pc)
		cmd.Parameters.Append(Parameters.Profis_pc)
		cmd.Parameters.Append(Parameters.Serv_pc)
		cmd.Parameters.Append(Parameters.Cargo_pc)
		cmd.Parameters.Append(Parameters.Renda_pc)
		cmd.Parameters.Append(Parameters.Moeda_pc)
		cmd.Parameters.Append(Parameters.Cpf_pc)
		cmd.Parameters.Append(Parameters.Fone_pc)
		cmd.Parameters.Append(Parameters.Ramal_pc)
		cmd.Parameters.Append(Parameters.Doc_pc)
		cmd.Parameters.Append(Parameters.Tdoc_pc)
		cmd.Parameters.Append(Parameters.Dtdoc_pc)
		cmd.Parameters.Append(Parameters.RegimeCasam_pc)
		cmd.Parameters.Append(Parameters.Ci_pc)
		cmd.Parameters.Append(Parameters.Nacion_pc)
		cmd.Parameters.Append(Parameters.OrgExp_pc)
		cmd.Parameters.Append(Parameters.Naturalid_pc)
		cmd.Parameters.Append(Parameters.DataExp_pc)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Cod_pc"}
	End Function
	''' <summary>
	''' Positions the cursor by zero-based index by rewinding and stepping forward, so each call
	''' costs up to RowCount moves. An Index of 0 or less gives the first row. With RowCount 5,
	''' Index 2 rewinds and moves twice, landing on the third row. An Index at or past RowCount
	''' steps RowCount - 1 times from the first row, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' To RowCount - 2 runs RowCount - 1 times. With RowCount 0, any Index of 0 or more
			' takes this branch and the loop bound is -2, so no MoveNext runs and only Rewind
			' happens.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next i
		End If
	End Sub

#Region "Métodos para CRUD (Alterados)"
	''' <summary>
	''' The single validation entry used by AddNew, Insert and Alter before any data is touched. The
	''' bare Throw rethrows the original exception unchanged, keeping its type and stack trace for
	''' the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objPesConjInfo As PesConjInfo)
		Try
			Me.ValidaDadosNotNull(objPesConjInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called by both Delete overloads before anything is removed. An exception thrown from here
	''' would stop the delete before the base class or the local rows are touched.
	''' </summary>
	Private Sub ValidaDELETE(ByVal cod_pc As Integer)
	End Sub

	''' <summary>
	''' Throws ExceptionValoresInvalidos with mensagem as its second argument when mensagem is not
	''' empty at the check. The bare Throw in the Catch passes that exception on unchanged.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPesConjInfo As PesConjInfo)
		Dim mensagem As String = ""

		Try
			If "" <> mensagem Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes an info into the local rows without creating a duplicate key. If rows are loaded,
	''' FindByPrimaryKey positions the view, and a new row is added only when the view ends at EOF,
	''' meaning no match. Otherwise the matching row becomes current and is overwritten. With
	''' RowCount 3 and an info whose Cod_pc is 7 already loaded, row 7 is updated in place. With
	''' RowCount 0, a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPesConjInfo As PesConjInfo)
		Try
			Me.ValidaDados(objPesConjInfo)

			' Código para evitar duplicidade da PK.
			If Me.RowCount <> 0
				' The info passed here carries the key being searched. The branch below depends on
				' FindByPrimaryKey leaving the view at EOF when no row matches and on the matching
				' row otherwise.
				Me.FindByPrimaryKey(objPesConjInfo)
				If Me.DefaultView.EOF
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' Cod_pc is copied without a NULL check, so the row always takes the info's key. It is
			' written first, before the other columns.
			Me.Cod_pc = objPesConjInfo.Cod_pc
			' The info's NULL state is mirrored on the row: a NULL in the info calls SetColumnNull
			' on the row, and any other value goes through the typed setter. The column name comes
			' from the info's ColumnNames, so it must match this entity's names for SetColumnNull
			' to mark the right column.
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Nome_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Nome_pc)
			Else
				Me.Nome_pc = objPesConjInfo.Nome_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Dtcas_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Dtcas_pc)
			Else
				Me.Dtcas_pc = objPesConjInfo.Dtcas_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Dtnasc_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Dtnasc_pc)
			Else
				Me.Dtnasc_pc = objPesConjInfo.Dtnasc_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Profis_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Profis_pc)
			Else
				Me.Profis_pc = objPesConjInfo.Profis_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Serv_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Serv_pc)
			Else
				Me.Serv_pc = objPesConjInfo.Serv_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Cargo_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Cargo_pc)
			Else
				Me.Cargo_pc = objPesConjInfo.Cargo_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Renda_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Renda_pc)
			Else
				Me.Renda_pc = objPesConjInfo.Renda_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Moeda_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Moeda_pc)
			Else
				Me.Moeda_pc = objPesConjInfo.Moeda_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Cpf_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Cpf_pc)
			Else
				Me.Cpf_pc = objPesConjInfo.Cpf_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Fone_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Fone_pc)
			Else
				Me.Fone_pc = objPesConjInfo.Fone_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Ramal_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Ramal_pc)
			Else
				Me.Ramal_pc = objPesConjInfo.Ramal_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Doc_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Doc_pc)
			Else
				Me.Doc_pc = objPesConjInfo.Doc_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Tdoc_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Tdoc_pc)
			Else
				Me.Tdoc_pc = objPesConjInfo.Tdoc_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Dtdoc_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Dtdoc_pc)
			Else
				Me.Dtdoc_pc = objPesConjInfo.Dtdoc_pc

			End If
			' RegimeCasam_pc is copied without a NULL check, so the row gets whatever Byte the
			' info's getter returns even when the info's column is NULL. Cod_pc is the only other
			' column treated this way.
			Me.RegimeCasam_pc = objPesConjInfo.RegimeCasam_pc
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Ci_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Ci_pc)
			Else
				Me.Ci_pc = objPesConjInfo.Ci_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Nacion_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Nacion_pc)
			Else
				Me.Nacion_pc = objPesConjInfo.Nacion_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.OrgExp_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.OrgExp_pc)
			Else
				Me.OrgExp_pc = objPesConjInfo.OrgExp_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.Naturalid_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.Naturalid_pc)
			Else
				Me.Naturalid_pc = objPesConjInfo.Naturalid_pc

			End If
			If objPesConjInfo.IsColumnNull(objPesConjInfo.ColumnNames.DataExp_pc)
				Me.SetColumnNull(objPesConjInfo.ColumnNames.DataExp_pc)
			Else
				Me.DataExp_pc = objPesConjInfo.DataExp_pc

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates and then passes the info to the base Insert. The rows already loaded in this
	''' entity are not changed here; only AddNew and Delete(PesConjInfo) touch them.
	''' </summary>
	Public Sub Insert(ByVal objPesConjInfo As PesConjInfo)
		Try
			Me.ValidaDados(objPesConjInfo)

			MyBase.Insert(objPesConjInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: ValidaDados first, then the base Alter. A validation failure stops
	''' before the base class is called.
	''' </summary>
	Public Sub Alter(ByVal objPesConjInfo As PesConjInfo)
		Try
			Me.ValidaDados(objPesConjInfo)
			MyBase.Alter(objPesConjInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info carrying only the key and passes it to the other overload, which needs only
	''' Cod_pc. ValidaDELETE therefore runs twice for this path, once here and once in the overload.
	''' </summary>
	Public Sub Delete(ByVal cod_pc As Integer)
		Try
			Me.ValidaDELETE(cod_pc)

			Dim objPesConjInfo As PesConjInfo = New PesConjInfo()

			objPesConjInfo.Cod_pc = cod_pc

			Delete(objPesConjInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objPesConjInfo As PesConjInfo)
		Dim objPesConj As PesConj = New PesConj()
		Try
			Me.ValidaDELETE(objPesConjInfo.Cod_pc)
			' The base Delete runs first. The local copy is then brought in line: if rows are
			' loaded, the matching row is found and removed from the view, so the deleted record
			' no longer appears among the rows.
			MyBase.Delete(objPesConjInfo)
			If Not (Me.RowCount = 0)
				' FindByPrimaryKey moves the cursor and may change the filter, so the position and
				' filter are saved first and restored after the removal. Without this, callers
				' iterating the rows would find the cursor on a different row after a delete.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info carrying only the key is enough for the lookup, since
				' FindByPrimaryKey is given just Cod_pc here.
				Dim objPesConjInfoAux As PesConjInfo = New PesConjInfo()
				objPesConjInfoAux.Cod_pc = objPesConjInfo.Cod_pc
				Me.FindByPrimaryKey(objPesConjInfoAux)
				If Not (Me.DefaultView.EOF)
					' adAffectCurrent limits both the removal and the accept step to the current
					' row, the one FindByPrimaryKey landed on. Accepting the change right away
					' keeps the removal from being treated as a pending edit of the local rows.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a matching row was found, so the saved position and filter
				' are always restored once they have been stored.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new PesConjInfo. The block is skipped when the view is at
	''' EOF or BOF, that is when it has no current row. In that case the info comes back as
	''' PesConjInfo starts.
	''' </summary>
	Public Function GetInfoData() As PesConjInfo
		Dim objPesConjInfo As PesConjInfo = New PesConjInfo()
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)
			' Cod_pc is copied with no NULL check, like RegimeCasam_pc further down. The other 19
			' columns are copied only when not NULL.
			objPesConjInfo.Cod_pc = Me.Cod_pc
			' A NULL column leaves the matching info property as PesConjInfo starts.
			If Not Me.IsColumnNull(ColumnNames.Nome_pc) Then
				objPesConjInfo.Nome_pc = Me.Nome_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Dtcas_pc) Then
				objPesConjInfo.Dtcas_pc = Me.Dtcas_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Dtnasc_pc) Then
				objPesConjInfo.Dtnasc_pc = Me.Dtnasc_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Profis_pc) Then
				objPesConjInfo.Profis_pc = Me.Profis_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Serv_pc) Then
				objPesConjInfo.Serv_pc = Me.Serv_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Cargo_pc) Then
				objPesConjInfo.Cargo_pc = Me.Cargo_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Renda_pc) Then
				objPesConjInfo.Renda_pc = Me.Renda_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Moeda_pc) Then
				objPesConjInfo.Moeda_pc = Me.Moeda_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Cpf_pc) Then
				objPesConjInfo.Cpf_pc = Me.Cpf_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Fone_pc) Then
				objPesConjInfo.Fone_pc = Me.Fone_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Ramal_pc) Then
				objPesConjInfo.Ramal_pc = Me.Ramal_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Doc_pc) Then
				objPesConjInfo.Doc_pc = Me.Doc_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Tdoc_pc) Then
				objPesConjInfo.Tdoc_pc = Me.Tdoc_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Dtdoc_pc) Then
				objPesConjInfo.Dtdoc_pc = Me.Dtdoc_pc

			End If
			' RegimeCasam_pc is copied without a NULL check. A NULL column gives the info whatever
			' GetByte returns for it, so the info cannot show that the column was NULL.
			objPesConjInfo.RegimeCasam_pc = Me.RegimeCasam_pc
			If Not Me.IsColumnNull(ColumnNames.Ci_pc) Then
				objPesConjInfo.Ci_pc = Me.Ci_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Nacion_pc) Then
				objPesConjInfo.Nacion_pc = Me.Nacion_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.OrgExp_pc) Then
				objPesConjInfo.OrgExp_pc = Me.OrgExp_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.Naturalid_pc) Then
				objPesConjInfo.Naturalid_pc = Me.Naturalid_pc

			End If
			If Not Me.IsColumnNull(ColumnNames.DataExp_pc) Then
				objPesConjInfo.DataExp_pc = Me.DataExp_pc

			End If
		End If
		' Returns a new object on every call, so changing it does not touch the row. To write it
		' back, pass it to AddNew, Insert or Alter.
		Return objPesConjInfo
	End Function
#End Region

End Class
