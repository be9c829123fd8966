' Maps the VendaCarteiraFIDC table onto an entity that reads and writes the current row through
' typed and string-valued column properties. The nested Parameters, ColumnNames and MyFields
' classes supply, for each column, the command parameter, the column name and a cached field
' handle. The insert, update and delete commands are built from those parameters in one fixed
' order. WhereClause, AggregateClause and JoinsProxy stage filters, aggregates and joins on the
' entity's Query; each is created lazily and keeps per-column caches that its reset method clears.
' The transfer-object methods validate before AddNew, Insert and Alter, and GetInfoData copies the
' current row back out into a fresh VendaCarteiraFIDCInfo.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports UAUADODB

''' <summary>
''' Generated data-access base for the VendaCarteiraFIDC table. It loads, validates, inserts,
''' updates and deletes rows, converts between rows and VendaCarteiraFIDCInfo, and builds where,
''' aggregate and join conditions. Id_vcf is the single primary key and also the identity
''' column.
''' </summary>
Public MustInherit Class _VendaCarteiraFIDC
	Inherits SqlClientEntity

	''' <summary>
	''' One field-handle cache per entity instance. Every typed property passes its MyFields slot to
	''' GetField together with the matching ColumnNames constant, so a slot and its constant must
	''' stay paired when a column is added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read. From then on, every filter set through that clause
	''' is registered on this entity's Query, and the same clause object is returned on each access.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until Aggregate is first read. After that, one AggregateClause serves every
	''' access, so its cached aggregate parameters persist until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Filled only by ColumnNamesCOM, so an entity that never asks for the COM-visible names never
	''' allocates the object.
	''' </summary>
	Private _columnNamesCOM As VendaCarteiraFIDCColumnNames

	Public Sub New() 
		' Every SQL text built here, and every where condition, uses this name as the table.
		Me.QuerySource = "VendaCarteiraFIDC"
	End Sub

	''' <summary>
	''' This parameterless form only forwards to the base class. It adds a row with no validation
	''' and copies no values, unlike the overload taking a VendaCarteiraFIDCInfo, which validates
	''' first and then fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns whatever LoadFromSql reports for the unfiltered query. Unlike LoadByPrimaryKey it is
	''' not Overridable, so derived classes cannot change how the full load is issued.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		' Reads every row and column of the table with no filter or ordering. A null parameter
		' list is passed because the text has no placeholders.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the row whose identity equals Id_vcf. The return value is whatever
	''' LoadFromSql reports for the query.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Id_vcf As Long) As Boolean

		' The same dictionary serves two purposes: CriaDeclaracaoParametros reads it to produce
		' the declaration text, and LoadFromSql receives it to bind the key value.
		Dim parametros As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		' The key of the entry is the parameter definition from Parameters.Id_vcf, named "@Id_vcf"
		' and typed BigInt. The value is the Long argument, for example 42.
		parametros.Add(_VendaCarteiraFIDC.Parameters.Id_vcf, Id_vcf)

		' The text generated for the key parameter is placed before the SELECT so the
		' statement and its parameter travel as one command text.
		Dim p_command As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' wherePrimaryKey is still empty here, so this text ends with "WHERE ". The condition
		' itself is appended on the return line after GetWherePrimaryKey fills the variable.
		' Moving the assignment changes nothing, but dropping the concatenation on the return
		' line leaves an incomplete statement.
		p_command += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey

		' With key 42, the text sent is the declaration text, then "SELECT * FROM
		' [VendaCarteiraFIDC] WHERE ", then the base primary-key condition. The brackets around
		' the table name differ from LoadAll, which concatenates QuerySource without them.
		Return MyBase.LoadFromSql(p_command & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first use and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaCarteiraFIDCColumnNames
		' The Is Nothing test makes every later call return the same instance. The class has no
		' fields, only properties that return literals, so sharing one instance cannot change any
		' result.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New VendaCarteiraFIDCColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Parameters"
	''' <summary>
	''' Hidden from COM by ComVisible(False). Each property calls the factory again on every read;
	''' nothing is cached here. Parameter names must equal the column name with a leading "@",
	''' because GetInsertCommand and AddJoinCondition derive column names by stripping "@" from
	''' them.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters


		''' <summary>
		''' BigInt pairs with the Long typed property Id_vcf. This is the identity key:
		''' CreateParameters appends it last, and GetInsertCommand turns it into an output
		''' parameter.
		''' </summary>
		Public Shared ReadOnly Property Id_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_vcf", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		''' <summary>
		''' Int pairs with the Integer typed property Idvc_vcf. Keep the parameter type and the
		''' property type in step when either changes.
		''' </summary>
		Public Shared ReadOnly Property Idvc_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcf", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar declared with size 20. CodOriginador_vcf is one of the five string columns that
		''' ValidaDadosNotNull rejects when the transfer object holds Nothing.
		''' </summary>
		Public Shared ReadOnly Property CodOriginador_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodOriginador_vcf", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		''' <summary>
		''' VarChar declared with size 30. This is the second string column checked for Nothing
		''' before AddNew, Insert and Alter.
		''' </summary>
		Public Shared ReadOnly Property DescOriginador_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescOriginador_vcf", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' VarChar declared with size 3. InstCustodiante_vcf is also on the validation list of
		''' ValidaDadosNotNull.
		''' </summary>
		Public Shared ReadOnly Property InstCustodiante_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InstCustodiante_vcf", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		''' <summary>
		''' VarChar declared with size 150, the largest string size in this class.
		''' NomeCustodiante_vcf is checked for Nothing like the other strings.
		''' </summary>
		Public Shared ReadOnly Property NomeCustodiante_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NomeCustodiante_vcf", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property TaxaSpread_vcf As UAUADODB.Parameter
			Get
				' Unlike its neighbours, this uses the overload taking DataTypeEnum.adDouble plus
				' two numeric arguments. It pairs with the Double typed property TaxaSpread_vcf.
				Return UAUADODBUtil.CriaADODBAParameter("@TaxaSpread_vcf", DataTypeEnum.adDouble, 4, 2S)
			End Get
		End Property

		Public Shared ReadOnly Property CaracteristicasEsp_vcf As UAUADODB.Parameter
			Get
				' SmallInt pairs with the Short typed property. The same pairing holds for
				' ModalidadeOp_vcf, ModalidadeOpSub_vcf, NaturezaOp_vcf, OrigemRecurso_vcf and
				' OrigemRecursoSub_vcf below.
				Return UAUADODBUtil.CriaADODBAParameter("@CaracteristicasEsp_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ModalidadeOp_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ModalidadeOp_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ModalidadeOpSub_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ModalidadeOpSub_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NaturezaOp_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOp_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property OrigemRecurso_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrigemRecurso_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property OrigemRecursoSub_vcf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrigemRecursoSub_vcf", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ClasseRisco_vcf As UAUADODB.Parameter
			Get
				' VarChar declared with size 2. ClasseRisco_vcf is the last of the five string
				' columns that ValidaDadosNotNull checks.
				Return UAUADODBUtil.CriaADODBAParameter("@ClasseRisco_vcf", System.Data.SqlDbType.VarChar, 2)
			End Get
		End Property

		Public Shared ReadOnly Property TipoJuros_vcf As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte typed property TipoJuros_vcf. This is one of the two
				' columns whose null state AddNew and GetInfoData carry across explicitly.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoJuros_vcf", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PercentualJuros_vcf As UAUADODB.Parameter
			Get
				' Uses the same adDouble overload as TaxaSpread_vcf, with its own numeric
				' arguments. PercentualJuros_vcf is the other column whose null AddNew and
				' GetInfoData handle explicitly.
				Return UAUADODBUtil.CriaADODBAParameter("@PercentualJuros_vcf", DataTypeEnum.adDouble, 10, 7S)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' ComClass exposes this class to COM through instance properties, while the Const-based
	''' ColumnNames below is hidden by ComVisible(False). COM callers therefore reach the names
	''' through ColumnNamesCOM. Each property must return exactly the text of its ColumnNames
	''' constant.
	''' </summary>
	<ComClass()>
	Public Class VendaCarteiraFIDCColumnNames

		''' <summary>
		''' A COM-creatable class needs a public parameterless constructor, so this one stays even
		''' though it only calls the base constructor.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns a literal rather than the ColumnNames constant, so a rename must be applied in
		''' both places.
		''' </summary>
		Public ReadOnly Property Id_vcf As String
			Get
				Return "Id_vcf"
			End Get
		End Property

		Public ReadOnly Property Idvc_vcf As String
			Get
				Return "Idvc_vcf"
			End Get
		End Property

		Public ReadOnly Property CodOriginador_vcf As String
			Get
				Return "CodOriginador_vcf"
			End Get
		End Property

		Public ReadOnly Property DescOriginador_vcf As String
			Get
				Return "DescOriginador_vcf"
			End Get
		End Property

		Public ReadOnly Property InstCustodiante_vcf As String
			Get
				Return "InstCustodiante_vcf"
			End Get
		End Property

		Public ReadOnly Property NomeCustodiante_vcf As String
			Get
				Return "NomeCustodiante_vcf"
			End Get
		End Property

		''' <summary>
		''' Like every property in this class, it returns a fresh literal on each read and keeps no
		''' state between reads.
		''' </summary>
		Public ReadOnly Property TaxaSpread_vcf As String
			Get
				Return "TaxaSpread_vcf"
			End Get
		End Property

		Public ReadOnly Property CaracteristicasEsp_vcf As String
			Get
				Return "CaracteristicasEsp_vcf"
			End Get
		End Property

		Public ReadOnly Property ModalidadeOp_vcf As String
			Get
				Return "ModalidadeOp_vcf"
			End Get
		End Property

		Public ReadOnly Property ModalidadeOpSub_vcf As String
			Get
				Return "ModalidadeOpSub_vcf"
			End Get
		End Property

		Public ReadOnly Property NaturezaOp_vcf As String
			Get
				Return "NaturezaOp_vcf"
			End Get
		End Property

		Public ReadOnly Property OrigemRecurso_vcf As String
			Get
				Return "OrigemRecurso_vcf"
			End Get
		End Property

		Public ReadOnly Property OrigemRecursoSub_vcf As String
			Get
				Return "OrigemRecursoSub_vcf"
			End Get
		End Property

		Public ReadOnly Property ClasseRisco_vcf As String
			Get
				Return "ClasseRisco_vcf"
			End Get
		End Property

		Public ReadOnly Property TipoJuros_vcf As String
			Get
				Return "TipoJuros_vcf"
			End Get
		End Property

		''' <summary>
		''' Last column in this list, mirroring the order used by ColumnNames, MyFields and
		''' CreateParameters.
		''' </summary>
		Public ReadOnly Property PercentualJuros_vcf As String
			Get
				Return "PercentualJuros_vcf"
			End Get
		End Property

	End Class

	''' <summary>
	''' Const values are compiled into the assemblies that use them. Changing a value here therefore
	''' requires recompiling any caller that reads these constants.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		''' <summary>
		''' Used as the key for GetField, IsColumnNull, SetColumnNull, WhereParameter and the join
		''' dictionary. It is also the only entry returned by GetPrimaryKeyFields and
		''' GetIdentityField.
		''' </summary>
		Public Const Id_vcf As String = "Id_vcf"
		Public Const Idvc_vcf As String = "Idvc_vcf"
		Public Const CodOriginador_vcf As String = "CodOriginador_vcf"
		Public Const DescOriginador_vcf As String = "DescOriginador_vcf"
		Public Const InstCustodiante_vcf As String = "InstCustodiante_vcf"
		Public Const NomeCustodiante_vcf As String = "NomeCustodiante_vcf"
		Public Const TaxaSpread_vcf As String = "TaxaSpread_vcf"
		Public Const CaracteristicasEsp_vcf As String = "CaracteristicasEsp_vcf"
		Public Const ModalidadeOp_vcf As String = "ModalidadeOp_vcf"
		Public Const ModalidadeOpSub_vcf As String = "ModalidadeOpSub_vcf"
		''' <summary>
		''' Shared by the where, aggregate and join tear-offs, so renaming it changes the column
		''' each of them targets.
		''' </summary>
		Public Const NaturezaOp_vcf As String = "NaturezaOp_vcf"
		Public Const OrigemRecurso_vcf As String = "OrigemRecurso_vcf"
		Public Const OrigemRecursoSub_vcf As String = "OrigemRecursoSub_vcf"
		Public Const ClasseRisco_vcf As String = "ClasseRisco_vcf"
		Public Const TipoJuros_vcf As String = "TipoJuros_vcf"
		''' <summary>
		''' Compared by name in IsColumnNull and SetColumnNull within AddNew and GetInfoData, which
		''' carry this column's null explicitly.
		''' </summary>
		Public Const PercentualJuros_vcf As String = "PercentualJuros_vcf"

	End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Holds one cached field reference per column, filled through GetField in the typed
	''' properties.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Starts as Nothing. It is passed to GetField with the column name each time the Id_vcf
		''' typed property is read or written.
		''' </summary>
		Private _Id_vcf As UAUADODB.Field
		Private _Idvc_vcf As UAUADODB.Field
		Private _CodOriginador_vcf As UAUADODB.Field
		Private _DescOriginador_vcf As UAUADODB.Field
		Private _InstCustodiante_vcf As UAUADODB.Field
		Private _NomeCustodiante_vcf As UAUADODB.Field
		Private _TaxaSpread_vcf As UAUADODB.Field
		Private _CaracteristicasEsp_vcf As UAUADODB.Field
		Private _ModalidadeOp_vcf As UAUADODB.Field
		Private _ModalidadeOpSub_vcf As UAUADODB.Field
		Private _NaturezaOp_vcf As UAUADODB.Field
		Private _OrigemRecurso_vcf As UAUADODB.Field
		Private _OrigemRecursoSub_vcf As UAUADODB.Field
		Private _ClasseRisco_vcf As UAUADODB.Field
		Private _TipoJuros_vcf As UAUADODB.Field
		Private _PercentualJuros_vcf As UAUADODB.Field

		''' <summary>
		''' A plain get/set pair with no logic. The typed properties hand this property to GetField,
		''' which resolves the field handle for the column.
		''' </summary>
		Public Property Id_vcf As UAUADODB.Field
			Get
				Return _Id_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Id_vcf = Value
			End Set
		End Property

		Public Property Idvc_vcf As UAUADODB.Field
			Get
				Return _Idvc_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Idvc_vcf = Value
			End Set
		End Property

		Public Property CodOriginador_vcf As UAUADODB.Field
			Get
				Return _CodOriginador_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodOriginador_vcf = Value
			End Set
		End Property

		Public Property DescOriginador_vcf As UAUADODB.Field
			Get
				Return _DescOriginador_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DescOriginador_vcf = Value
			End Set
		End Property

		Public Property InstCustodiante_vcf As UAUADODB.Field
			Get
				Return _InstCustodiante_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_InstCustodiante_vcf = Value
			End Set
		End Property

		Public Property NomeCustodiante_vcf As UAUADODB.Field
			Get
				Return _NomeCustodiante_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NomeCustodiante_vcf = Value
			End Set
		End Property

		''' <summary>
		''' Slot for TaxaSpread_vcf, passed to GetField on every read and write of the Double typed
		''' property.
		''' </summary>
		Public Property TaxaSpread_vcf As UAUADODB.Field
			Get
				Return _TaxaSpread_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TaxaSpread_vcf = Value
			End Set
		End Property

		Public Property CaracteristicasEsp_vcf As UAUADODB.Field
			Get
				Return _CaracteristicasEsp_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CaracteristicasEsp_vcf = Value
			End Set
		End Property

		Public Property ModalidadeOp_vcf As UAUADODB.Field
			Get
				Return _ModalidadeOp_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ModalidadeOp_vcf = Value
			End Set
		End Property

		Public Property ModalidadeOpSub_vcf As UAUADODB.Field
			Get
				Return _ModalidadeOpSub_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ModalidadeOpSub_vcf = Value
			End Set
		End Property

		Public Property NaturezaOp_vcf As UAUADODB.Field
			Get
				Return _NaturezaOp_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NaturezaOp_vcf = Value
			End Set
		End Property

		Public Property OrigemRecurso_vcf As UAUADODB.Field
			Get
				Return _OrigemRecurso_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_OrigemRecurso_vcf = Value
			End Set
		End Property

		Public Property OrigemRecursoSub_vcf As UAUADODB.Field
			Get
				Return _OrigemRecursoSub_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_OrigemRecursoSub_vcf = Value
			End Set
		End Property

		Public Property ClasseRisco_vcf As UAUADODB.Field
			Get
				Return _ClasseRisco_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ClasseRisco_vcf = Value
			End Set
		End Property

		Public Property TipoJuros_vcf As UAUADODB.Field
			Get
				Return _TipoJuros_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoJuros_vcf = Value
			End Set
		End Property

		''' <summary>
		''' Slot for the last column, used by the PercentualJuros_vcf typed property and its string
		''' form.
		''' </summary>
		Public Property PercentualJuros_vcf As UAUADODB.Field
			Get
				Return _PercentualJuros_vcf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PercentualJuros_vcf = Value
			End Set
		End Property

	End Class
#End Region

#Region "Properties"
''' <summary>
''' Typed column accessors. GetField resolves the column by name and caches it in the matching
''' MyFields slot.
''' </summary>
Public Overridable Property Id_vcf As Long
		Get
			' Both accessors reach the column through GetField, so they act on the current row.
			' After Item, FindByPrimaryKey or AddNew moves the position, the same property reads a
			' different row.
			Return MyBase.GetLong(MyBase.GetField(fields.Id_vcf, ColumnNames.Id_vcf))
		End Get
		Set(ByVal Value As Long)
			' Although the database assigns Id_vcf on insert, this setter still writes the loaded
			' row. AddNew with a transfer object never calls it.
			MyBase.SetLong(MyBase.GetField(fields.Id_vcf, ColumnNames.Id_vcf), Value)
		End Set
	End Property


Public Overridable Property Idvc_vcf As Integer
		Get
			' GetInteger returns the Integer value of the current row's Idvc_vcf field. How a null
			' field reads depends on that base getter, not on this property.
			Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vcf, ColumnNames.Idvc_vcf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Idvc_vcf, ColumnNames.Idvc_vcf), Value)
		End Set
	End Property


Public Overridable Property CodOriginador_vcf As String
		Get
			' String columns go through GetString and SetString. Because of ValidaDadosNotNull,
			' AddNew never passes Nothing to this setter.
			Return MyBase.GetString(MyBase.GetField(fields.CodOriginador_vcf, ColumnNames.CodOriginador_vcf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodOriginador_vcf, ColumnNames.CodOriginador_vcf), Value)
		End Set
	End Property


Public Overridable Property DescOriginador_vcf As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescOriginador_vcf, ColumnNames.DescOriginador_vcf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescOriginador_vcf, ColumnNames.DescOriginador_vcf), Value)
		End Set
	End Property


Public Overridable Property InstCustodiante_vcf As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InstCustodiante_vcf, ColumnNames.InstCustodiante_vcf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.InstCustodiante_vcf, ColumnNames.InstCustodiante_vcf), Value)
		End Set
	End Property


Public Overridable Property NomeCustodiante_vcf As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NomeCustodiante_vcf, ColumnNames.NomeCustodiante_vcf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NomeCustodiante_vcf, ColumnNames.NomeCustodiante_vcf), Value)
		End Set
	End Property


Public Overridable Property TaxaSpread_vcf As Double
		Get
			' TaxaSpread_vcf is copied by AddNew and GetInfoData without a null check, unlike
			' PercentualJuros_vcf.
			Return MyBase.GetDouble(MyBase.GetField(fields.TaxaSpread_vcf, ColumnNames.TaxaSpread_vcf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.TaxaSpread_vcf, ColumnNames.TaxaSpread_vcf), Value)
		End Set
	End Property


Public Overridable Property CaracteristicasEsp_vcf As Short
		Get
			' One of six Short columns. Each is copied directly by AddNew and GetInfoData with no
			' null test.
			Return MyBase.GetShort(MyBase.GetField(fields.CaracteristicasEsp_vcf, ColumnNames.CaracteristicasEsp_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CaracteristicasEsp_vcf, ColumnNames.CaracteristicasEsp_vcf), Value)
		End Set
	End Property


Public Overridable Property ModalidadeOp_vcf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ModalidadeOp_vcf, ColumnNames.ModalidadeOp_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ModalidadeOp_vcf, ColumnNames.ModalidadeOp_vcf), Value)
		End Set
	End Property


Public Overridable Property ModalidadeOpSub_vcf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ModalidadeOpSub_vcf, ColumnNames.ModalidadeOpSub_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ModalidadeOpSub_vcf, ColumnNames.ModalidadeOpSub_vcf), Value)
		End Set
	End Property


Public Overridable Property NaturezaOp_vcf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NaturezaOp_vcf, ColumnNames.NaturezaOp_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NaturezaOp_vcf, ColumnNames.NaturezaOp_vcf), Value)
		End Set
	End Property


Public Overridable Property OrigemRecurso_vcf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.OrigemRecurso_vcf, ColumnNames.OrigemRecurso_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.OrigemRecurso_vcf, ColumnNames.OrigemRecurso_vcf), Value)
		End Set
	End Property


Public Overridable Property OrigemRecursoSub_vcf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.OrigemRecursoSub_vcf, ColumnNames.OrigemRecursoSub_vcf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.OrigemRecursoSub_vcf, ColumnNames.OrigemRecursoSub_vcf), Value)
		End Set
	End Property


Public Overridable Property ClasseRisco_vcf As String
		Get
			' ClasseRisco_vcf is the shortest string column and is validated against Nothing
			' before AddNew writes it here.
			Return MyBase.GetString(MyBase.GetField(fields.ClasseRisco_vcf, ColumnNames.ClasseRisco_vcf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ClasseRisco_vcf, ColumnNames.ClasseRisco_vcf), Value)
		End Set
	End Property


Public Overridable Property TipoJuros_vcf As Byte
		Get
			' When the transfer object's TipoJuros_vcf is null, AddNew calls SetColumnNull instead
			' of this setter. GetInfoData skips this getter when the row's column is null.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoJuros_vcf, ColumnNames.TipoJuros_vcf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoJuros_vcf, ColumnNames.TipoJuros_vcf), Value)
		End Set
	End Property


Public Overridable Property PercentualJuros_vcf As Double
		Get
			' Mirrors TipoJuros_vcf: AddNew and GetInfoData test this column for null before
			' touching the typed property.
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentualJuros_vcf, ColumnNames.PercentualJuros_vcf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentualJuros_vcf, ColumnNames.PercentualJuros_vcf), Value)
		End Set
	End Property


#Region "String Properties"

''' <summary>
''' Each s_ property is a string view of its column. Null reads as String.Empty, and assigning
''' String.Empty stores null. Any other text is converted by the base class and written through
''' the typed property.
''' </summary>
Public Overridable Property s_Id_vcf As String
		Get
			' The null test runs before GetField, so a null column never reaches GetLongAsString.
			' For example, a null Id_vcf reads as "" and a stored 42 reads as whatever
			' GetLongAsString produces for 42.
			Return If(MyBase.IsColumnNull(ColumnNames.Id_vcf), String.Empty, MyBase.GetLongAsString(MyBase.GetField(fields.Id_vcf, ColumnNames.Id_vcf)))
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string maps to null. Other text, including whitespace, goes
			' to the typed conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_vcf)
			Else
				' Writing through Me.Id_vcf instead of the field directly means an override of the
				' typed property also sees values set through the string form.
				Me.Id_vcf = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_Idvc_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Idvc_vcf), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Idvc_vcf, ColumnNames.Idvc_vcf)))
		End Get
		Set(ByVal Value As String)
			' In VB string comparison Nothing equals String.Empty. Assigning Nothing therefore
			' also stores null, here and in every other s_ setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Idvc_vcf)
			Else
				Me.Idvc_vcf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_CodOriginador_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.CodOriginador_vcf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.CodOriginador_vcf, ColumnNames.CodOriginador_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodOriginador_vcf)
			Else
				' Whitespace-only text such as " " is not empty, so it passes through
				' SetStringAsString and is written rather than turned into null.
				Me.CodOriginador_vcf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_DescOriginador_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.DescOriginador_vcf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.DescOriginador_vcf, ColumnNames.DescOriginador_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescOriginador_vcf)
			Else
				Me.DescOriginador_vcf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_InstCustodiante_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.InstCustodiante_vcf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.InstCustodiante_vcf, ColumnNames.InstCustodiante_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.InstCustodiante_vcf)
			Else
				Me.InstCustodiante_vcf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_NomeCustodiante_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NomeCustodiante_vcf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.NomeCustodiante_vcf, ColumnNames.NomeCustodiante_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NomeCustodiante_vcf)
			Else
				Me.NomeCustodiante_vcf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_TaxaSpread_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.TaxaSpread_vcf), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.TaxaSpread_vcf, ColumnNames.TaxaSpread_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TaxaSpread_vcf)
			Else
				' Non-empty text is handed to SetDoubleAsString. Any conversion failure surfaces
				' from that base call, before the typed setter runs.
				Me.TaxaSpread_vcf = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_CaracteristicasEsp_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.CaracteristicasEsp_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.CaracteristicasEsp_vcf, ColumnNames.CaracteristicasEsp_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CaracteristicasEsp_vcf)
			Else
				Me.CaracteristicasEsp_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_ModalidadeOp_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.ModalidadeOp_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.ModalidadeOp_vcf, ColumnNames.ModalidadeOp_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ModalidadeOp_vcf)
			Else
				Me.ModalidadeOp_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_ModalidadeOpSub_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.ModalidadeOpSub_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.ModalidadeOpSub_vcf, ColumnNames.ModalidadeOpSub_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ModalidadeOpSub_vcf)
			Else
				Me.ModalidadeOpSub_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_NaturezaOp_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.NaturezaOp_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.NaturezaOp_vcf, ColumnNames.NaturezaOp_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NaturezaOp_vcf)
			Else
				Me.NaturezaOp_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_OrigemRecurso_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.OrigemRecurso_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.OrigemRecurso_vcf, ColumnNames.OrigemRecurso_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.OrigemRecurso_vcf)
			Else
				Me.OrigemRecurso_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_OrigemRecursoSub_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.OrigemRecursoSub_vcf), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.OrigemRecursoSub_vcf, ColumnNames.OrigemRecursoSub_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.OrigemRecursoSub_vcf)
			Else
				Me.OrigemRecursoSub_vcf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_ClasseRisco_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.ClasseRisco_vcf), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.ClasseRisco_vcf, ColumnNames.ClasseRisco_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ClasseRisco_vcf)
			Else
				Me.ClasseRisco_vcf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_TipoJuros_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.TipoJuros_vcf), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.TipoJuros_vcf, ColumnNames.TipoJuros_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoJuros_vcf)
			Else
				' The converted value is assigned through the Byte typed property, the same path
				' AddNew uses when TipoJuros_vcf is not null.
				Me.TipoJuros_vcf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

Public Overridable Property s_PercentualJuros_vcf As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.PercentualJuros_vcf), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentualJuros_vcf, ColumnNames.PercentualJuros_vcf)))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PercentualJuros_vcf)
			Else
				' Same pattern as TaxaSpread_vcf: null when empty, otherwise converted by
				' SetDoubleAsString and written through the Double property.
				Me.PercentualJuros_vcf = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property


#End Region	

#End Region	

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column and a single tear-off. It works on the Query of
	''' the entity passed at construction; Where passes Me.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' The entity reference is the only link to the Query. The tear-off properties and
		''' WhereClauseReset both go through it.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' The tear-off is created once per clause and kept for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Lazy creation keeps one tear-off per clause. The tear-off itself caches
					' nothing, so sharing it has no effect beyond avoiding allocations.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

	''' <summary>
	''' Nested inside WhereClause, so its properties can read the clause's private _entity field to
	''' reach the Query.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffWhereParameter

		''' <summary>
		''' Keeps the owning clause, not the entity, so the Query is always reached as
		''' _clause._entity.Query and follows whatever entity the clause was built with.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Every read of a TearOff property creates and registers a new equality condition.
		''' Reading it twice adds the same column twice, which lets a caller filter one column
		''' with two operands. Use the cached properties on WhereClause to avoid duplicates.
		''' </summary>
		Public ReadOnly Property Id_vcf() As WhereParameter
			Get
				' Each condition pairs the column name, the parameter definition from Parameters
				' and the Equal operand. Equal is only the starting operand of the returned
				' object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vcf, Parameters.Id_vcf, WhereParameter.Operand.Equal)
				' QuerySource is passed at registration, so the condition is tied to the
				' VendaCarteiraFIDC table name inside the Query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The same object that was registered is returned, so changes the caller makes to
				' it are the ones the query sees.
				Return where
			End Get
		End Property

		Public ReadOnly Property Idvc_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vcf, Parameters.Idvc_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOriginador_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOriginador_vcf, Parameters.CodOriginador_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescOriginador_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DescOriginador_vcf, Parameters.DescOriginador_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InstCustodiante_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.InstCustodiante_vcf, Parameters.InstCustodiante_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeCustodiante_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeCustodiante_vcf, Parameters.NomeCustodiante_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TaxaSpread_vcf() As WhereParameter
			Get
				' A filter on this Double column compares with Equal unless the caller changes the
				' operand on the returned object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TaxaSpread_vcf, Parameters.TaxaSpread_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CaracteristicasEsp_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CaracteristicasEsp_vcf, Parameters.CaracteristicasEsp_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOp_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ModalidadeOp_vcf, Parameters.ModalidadeOp_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOpSub_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ModalidadeOpSub_vcf, Parameters.ModalidadeOpSub_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaOp_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaOp_vcf, Parameters.NaturezaOp_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecurso_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemRecurso_vcf, Parameters.OrigemRecurso_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecursoSub_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemRecursoSub_vcf, Parameters.OrigemRecursoSub_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ClasseRisco_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ClasseRisco_vcf, Parameters.ClasseRisco_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoJuros_vcf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoJuros_vcf, Parameters.TipoJuros_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PercentualJuros_vcf() As WhereParameter
			Get
				' The last column follows the same create, register and return steps as every
				' other property of this tear-off.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PercentualJuros_vcf, Parameters.PercentualJuros_vcf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The owning WhereClause, set once in the constructor and never replaced.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' The first access registers a filter on the query through TearOff, and later accesses
	''' return the same object until WhereClauseReset. Setting a value twice therefore edits one
	''' condition rather than adding a second.
	''' </summary>
	Public ReadOnly Property Id_vcf() As WhereParameter 
		Get
			' Because creation goes through TearOff, a column appears in the query only if this
			' property has been read at least once since the last reset.
			If _Id_vcf_W Is Nothing Then
				_Id_vcf_W = TearOff.Id_vcf
			End If
			Return _Id_vcf_W
		End Get
	End Property

	Public ReadOnly Property Idvc_vcf() As WhereParameter 
		Get
			If _Idvc_vcf_W Is Nothing Then
				_Idvc_vcf_W = TearOff.Idvc_vcf
			End If
			Return _Idvc_vcf_W
		End Get
	End Property

	Public ReadOnly Property CodOriginador_vcf() As WhereParameter 
		Get
			If _CodOriginador_vcf_W Is Nothing Then
				_CodOriginador_vcf_W = TearOff.CodOriginador_vcf
			End If
			Return _CodOriginador_vcf_W
		End Get
	End Property

	Public ReadOnly Property DescOriginador_vcf() As WhereParameter 
		Get
			If _DescOriginador_vcf_W Is Nothing Then
				_DescOriginador_vcf_W = TearOff.DescOriginador_vcf
			End If
			Return _DescOriginador_vcf_W
		End Get
	End Property

	Public ReadOnly Property InstCustodiante_vcf() As WhereParameter 
		Get
			If _InstCustodiante_vcf_W Is Nothing Then
				_InstCustodiante_vcf_W = TearOff.InstCustodiante_vcf
			End If
			Return _InstCustodiante_vcf_W
		End Get
	End Property

	Public ReadOnly Property NomeCustodiante_vcf() As WhereParameter 
		Get
			If _NomeCustodiante_vcf_W Is Nothing Then
				_NomeCustodiante_vcf_W = TearOff.NomeCustodiante_vcf
			End If
			Return _NomeCustodiante_vcf_W
		End Get
	End Property

	Public ReadOnly Property TaxaSpread_vcf() As WhereParameter 
		Get
			If _TaxaSpread_vcf_W Is Nothing Then
				_TaxaSpread_vcf_W = TearOff.TaxaSpread_vcf
			End If
			Return _TaxaSpread_vcf_W
		End Get
	End Property

	Public ReadOnly Property CaracteristicasEsp_vcf() As WhereParameter 
		Get
			If _CaracteristicasEsp_vcf_W Is Nothing Then
				_CaracteristicasEsp_vcf_W = TearOff.CaracteristicasEsp_vcf
			End If
			Return _CaracteristicasEsp_vcf_W
		End Get
	End Property

	Public ReadOnly Property ModalidadeOp_vcf() As WhereParameter 
		Get
			If _ModalidadeOp_vcf_W Is Nothing Then
				_ModalidadeOp_vcf_W = TearOff.ModalidadeOp_vcf
			End If
			Return _ModalidadeOp_vcf_W
		End Get
	End Property

	Public ReadOnly Property ModalidadeOpSub_vcf() As WhereParameter 
		Get
			If _ModalidadeOpSub_vcf_W Is Nothing Then
				_ModalidadeOpSub_vcf_W = TearOff.ModalidadeOpSub_vcf
			End If
			Return _ModalidadeOpSub_vcf_W
		End Get
	End Property

	Public ReadOnly Property NaturezaOp_vcf() As WhereParameter 
		Get
			If _NaturezaOp_vcf_W Is Nothing Then
				_NaturezaOp_vcf_W = TearOff.NaturezaOp_vcf
			End If
			Return _NaturezaOp_vcf_W
		End Get
	End Property

	Public ReadOnly Property OrigemRecurso_vcf() As WhereParameter 
		Get
			If _OrigemRecurso_vcf_W Is Nothing Then
				_OrigemRecurso_vcf_W = TearOff.OrigemRecurso_vcf
			End If
			Return _OrigemRecurso_vcf_W
		End Get
	End Property

	Public ReadOnly Property OrigemRecursoSub_vcf() As WhereParameter 
		Get
			If _OrigemRecursoSub_vcf_W Is Nothing Then
				_OrigemRecursoSub_vcf_W = TearOff.OrigemRecursoSub_vcf
			End If
			Return _OrigemRecursoSub_vcf_W
		End Get
	End Property

	Public ReadOnly Property ClasseRisco_vcf() As WhereParameter 
		Get
			If _ClasseRisco_vcf_W Is Nothing Then
				_ClasseRisco_vcf_W = TearOff.ClasseRisco_vcf
			End If
			Return _ClasseRisco_vcf_W
		End Get
	End Property

	Public ReadOnly Property TipoJuros_vcf() As WhereParameter 
		Get
			If _TipoJuros_vcf_W Is Nothing Then
				_TipoJuros_vcf_W = TearOff.TipoJuros_vcf
			End If
			Return _TipoJuros_vcf_W
		End Get
	End Property

	Public ReadOnly Property PercentualJuros_vcf() As WhereParameter 
		Get
			If _PercentualJuros_vcf_W Is Nothing Then
				_PercentualJuros_vcf_W = TearOff.PercentualJuros_vcf
			End If
			Return _PercentualJuros_vcf_W
		End Get
	End Property

		''' <summary>
		''' One slot per column. All sixteen are cleared together by WhereClauseReset.
		''' </summary>
		Private _Id_vcf_W As WhereParameter = nothing
		Private _Idvc_vcf_W As WhereParameter = nothing
		Private _CodOriginador_vcf_W As WhereParameter = nothing
		Private _DescOriginador_vcf_W As WhereParameter = nothing
		Private _InstCustodiante_vcf_W As WhereParameter = nothing
		Private _NomeCustodiante_vcf_W As WhereParameter = nothing
		Private _TaxaSpread_vcf_W As WhereParameter = nothing
		Private _CaracteristicasEsp_vcf_W As WhereParameter = nothing
		Private _ModalidadeOp_vcf_W As WhereParameter = nothing
		Private _ModalidadeOpSub_vcf_W As WhereParameter = nothing
		Private _NaturezaOp_vcf_W As WhereParameter = nothing
		Private _OrigemRecurso_vcf_W As WhereParameter = nothing
		Private _OrigemRecursoSub_vcf_W As WhereParameter = nothing
		Private _ClasseRisco_vcf_W As WhereParameter = nothing
		Private _TipoJuros_vcf_W As WhereParameter = nothing
		Private _PercentualJuros_vcf_W As WhereParameter = nothing

		''' <summary>
		''' Clears every cached filter and also flushes the where parameters already registered
		''' on the query. After a reset, the next column access registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		' Clearing these caches alone would leave the old conditions in the Query. Flushing the
		' Query alone would leave these fields pointing at conditions no longer registered. The
		' reset does both so the two sides agree.
		_Id_vcf_W = Nothing
		_Idvc_vcf_W = Nothing
		_CodOriginador_vcf_W = Nothing
		_DescOriginador_vcf_W = Nothing
		_InstCustodiante_vcf_W = Nothing
		_NomeCustodiante_vcf_W = Nothing
		_TaxaSpread_vcf_W = Nothing
		_CaracteristicasEsp_vcf_W = Nothing
		_ModalidadeOp_vcf_W = Nothing
		_ModalidadeOpSub_vcf_W = Nothing
		_NaturezaOp_vcf_W = Nothing
		_OrigemRecurso_vcf_W = Nothing
		_OrigemRecursoSub_vcf_W = Nothing
		_ClasseRisco_vcf_W = Nothing
		_TipoJuros_vcf_W = Nothing
		_PercentualJuros_vcf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every condition, set by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use. Its filters live in this entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause keeps a reference to this entity, so it lives as long as the entity
				' that created it.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same layout as WhereClause, with cached parameters, a tear-off and a reset, but it registers
	''' aggregate parameters on the Query instead of where conditions.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Created once per clause. Its properties add a parameter on every read, which
					' is why the clause-level cached properties exist.
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Stores the owning AggregateClause, through which each property reaches the entity's
			''' Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	
		''' <summary>
		''' Each read adds another aggregate parameter for this column, so repeated reads add
		''' duplicates. The cached properties on AggregateClause avoid that.
		''' </summary>
		Public ReadOnly Property Id_vcf() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand and no table name are passed.
				' AddAggregateParameter receives only the new parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vcf, Parameters.Id_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Idvc_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vcf, Parameters.Idvc_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOriginador_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOriginador_vcf, Parameters.CodOriginador_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescOriginador_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescOriginador_vcf, Parameters.DescOriginador_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InstCustodiante_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InstCustodiante_vcf, Parameters.InstCustodiante_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeCustodiante_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeCustodiante_vcf, Parameters.NomeCustodiante_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TaxaSpread_vcf() As AggregateParameter
			Get
				' Aggregating this Double column registers the parameter definition from
				' Parameters.TaxaSpread_vcf together with the column name.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TaxaSpread_vcf, Parameters.TaxaSpread_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CaracteristicasEsp_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CaracteristicasEsp_vcf, Parameters.CaracteristicasEsp_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOp_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ModalidadeOp_vcf, Parameters.ModalidadeOp_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOpSub_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ModalidadeOpSub_vcf, Parameters.ModalidadeOpSub_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaOp_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaOp_vcf, Parameters.NaturezaOp_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecurso_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemRecurso_vcf, Parameters.OrigemRecurso_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecursoSub_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemRecursoSub_vcf, Parameters.OrigemRecursoSub_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ClasseRisco_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClasseRisco_vcf, Parameters.ClasseRisco_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoJuros_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoJuros_vcf, Parameters.TipoJuros_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PercentualJuros_vcf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentualJuros_vcf, Parameters.PercentualJuros_vcf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' The owning AggregateClause, assigned once in the constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class

	''' <summary>
	''' Cached like the where filters. Only the first access adds an aggregate parameter to the
	''' query until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Id_vcf() As AggregateParameter 
		Get
			' The first read creates and registers the parameter through TearOff; every later read
			' returns the stored object without touching the Query.
			If _Id_vcf_W Is Nothing Then
				_Id_vcf_W = TearOff.Id_vcf
			End If
			Return _Id_vcf_W
		End Get
	End Property

	Public ReadOnly Property Idvc_vcf() As AggregateParameter 
		Get
			If _Idvc_vcf_W Is Nothing Then
				_Idvc_vcf_W = TearOff.Idvc_vcf
			End If
			Return _Idvc_vcf_W
		End Get
	End Property

	Public ReadOnly Property CodOriginador_vcf() As AggregateParameter 
		Get
			If _CodOriginador_vcf_W Is Nothing Then
				_CodOriginador_vcf_W = TearOff.CodOriginador_vcf
			End If
			Return _CodOriginador_vcf_W
		End Get
	End Property

	Public ReadOnly Property DescOriginador_vcf() As AggregateParameter 
		Get
			If _DescOriginador_vcf_W Is Nothing Then
				_DescOriginador_vcf_W = TearOff.DescOriginador_vcf
			End If
			Return _DescOriginador_vcf_W
		End Get
	End Property

	Public ReadOnly Property InstCustodiante_vcf() As AggregateParameter 
		Get
			If _InstCustodiante_vcf_W Is Nothing Then
				_InstCustodiante_vcf_W = TearOff.InstCustodiante_vcf
			End If
			Return _InstCustodiante_vcf_W
		End Get
	End Property

	Public ReadOnly Property NomeCustodiante_vcf() As AggregateParameter 
		Get
			If _NomeCustodiante_vcf_W Is Nothing Then
				_NomeCustodiante_vcf_W = TearOff.NomeCustodiante_vcf
			End If
			Return _NomeCustodiante_vcf_W
		End Get
	End Property

	Public ReadOnly Property TaxaSpread_vcf() As AggregateParameter 
		Get
			If _TaxaSpread_vcf_W Is Nothing Then
				_TaxaSpread_vcf_W = TearOff.TaxaSpread_vcf
			End If
			Return _TaxaSpread_vcf_W
		End Get
	End Property

	Public ReadOnly Property CaracteristicasEsp_vcf() As AggregateParameter 
		Get
			If _CaracteristicasEsp_vcf_W Is Nothing Then
				_CaracteristicasEsp_vcf_W = TearOff.CaracteristicasEsp_vcf
			End If
			Return _CaracteristicasEsp_vcf_W
		End Get
	End Property

	Public ReadOnly Property ModalidadeOp_vcf() As AggregateParameter 
		Get
			If _ModalidadeOp_vcf_W Is Nothing Then
				_ModalidadeOp_vcf_W = TearOff.ModalidadeOp_vcf
			End If
			Return _ModalidadeOp_vcf_W
		End Get
	End Property

	Public ReadOnly Property ModalidadeOpSub_vcf() As AggregateParameter 
		Get
			If _ModalidadeOpSub_vcf_W Is Nothing Then
				_ModalidadeOpSub_vcf_W = TearOff.ModalidadeOpSub_vcf
			End If
			Return _ModalidadeOpSub_vcf_W
		End Get
	End Property

	Public ReadOnly Property NaturezaOp_vcf() As AggregateParameter 
		Get
			If _NaturezaOp_vcf_W Is Nothing Then
				_NaturezaOp_vcf_W = TearOff.NaturezaOp_vcf
			End If
			Return _NaturezaOp_vcf_W
		End Get
	End Property

	Public ReadOnly Property OrigemRecurso_vcf() As AggregateParameter 
		Get
			If _OrigemRecurso_vcf_W Is Nothing Then
				_OrigemRecurso_vcf_W = TearOff.OrigemRecurso_vcf
			End If
			Return _OrigemRecurso_vcf_W
		End Get
	End Property

	Public ReadOnly Property OrigemRecursoSub_vcf() As AggregateParameter 
		Get
			If _OrigemRecursoSub_vcf_W Is Nothing Then
				_OrigemRecursoSub_vcf_W = TearOff.OrigemRecursoSub_vcf
			End If
			Return _OrigemRecursoSub_vcf_W
		End Get
	End Property

	Public ReadOnly Property ClasseRisco_vcf() As AggregateParameter 
		Get
			If _ClasseRisco_vcf_W Is Nothing Then
				_ClasseRisco_vcf_W = TearOff.ClasseRisco_vcf
			End If
			Return _ClasseRisco_vcf_W
		End Get
	End Property

	Public ReadOnly Property TipoJuros_vcf() As AggregateParameter 
		Get
			If _TipoJuros_vcf_W Is Nothing Then
				_TipoJuros_vcf_W = TearOff.TipoJuros_vcf
			End If
			Return _TipoJuros_vcf_W
		End Get
	End Property

	Public ReadOnly Property PercentualJuros_vcf() As AggregateParameter 
		Get
			If _PercentualJuros_vcf_W Is Nothing Then
				_PercentualJuros_vcf_W = TearOff.PercentualJuros_vcf
			End If
			Return _PercentualJuros_vcf_W
		End Get
	End Property

		''' <summary>
		''' One slot per column, cleared as a group by AggregateClauseReset.
		''' </summary>
		Private _Id_vcf_W As AggregateParameter = nothing
		Private _Idvc_vcf_W As AggregateParameter = nothing
		Private _CodOriginador_vcf_W As AggregateParameter = nothing
		Private _DescOriginador_vcf_W As AggregateParameter = nothing
		Private _InstCustodiante_vcf_W As AggregateParameter = nothing
		Private _NomeCustodiante_vcf_W As AggregateParameter = nothing
		Private _TaxaSpread_vcf_W As AggregateParameter = nothing
		Private _CaracteristicasEsp_vcf_W As AggregateParameter = nothing
		Private _ModalidadeOp_vcf_W As AggregateParameter = nothing
		Private _ModalidadeOpSub_vcf_W As AggregateParameter = nothing
		Private _NaturezaOp_vcf_W As AggregateParameter = nothing
		Private _OrigemRecurso_vcf_W As AggregateParameter = nothing
		Private _OrigemRecursoSub_vcf_W As AggregateParameter = nothing
		Private _ClasseRisco_vcf_W As AggregateParameter = nothing
		Private _TipoJuros_vcf_W As AggregateParameter = nothing
		Private _PercentualJuros_vcf_W As AggregateParameter = nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes those already added to the query,
		''' so the next access registers them again.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Id_vcf_W = Nothing
	_Idvc_vcf_W = Nothing
	_CodOriginador_vcf_W = Nothing
	_DescOriginador_vcf_W = Nothing
	_InstCustodiante_vcf_W = Nothing
	_NomeCustodiante_vcf_W = Nothing
	_TaxaSpread_vcf_W = Nothing
	_CaracteristicasEsp_vcf_W = Nothing
	_ModalidadeOp_vcf_W = Nothing
	_ModalidadeOpSub_vcf_W = Nothing
	_NaturezaOp_vcf_W = Nothing
	_OrigemRecurso_vcf_W = Nothing
	_OrigemRecursoSub_vcf_W = Nothing
	_ClasseRisco_vcf_W = Nothing
	_TipoJuros_vcf_W = Nothing
	_PercentualJuros_vcf_W = Nothing
			' The flush follows the cache clearing, so after the reset neither the caches nor the
			' Query hold the old aggregate parameters.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	''' <summary>
	''' The entity whose Query receives the aggregate parameters.
	''' </summary>
	Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Created once per entity, so every aggregate set through Aggregate lands on the
				' same clause and the same Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Wraps one JoinParameter from the query's join list. All join conditions live in that
	''' JoinParameter; this class only keeps per-column caches and a tear-off.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

	''' <summary>
	''' The tear-off is built from the JoinParameter, not from Me, unlike the where and aggregate
	''' tear-offs. It works directly on the shared condition dictionary.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

		Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Delegates to the JoinParameter, so the result column persists even though JoinsProxy.Item
	''' returns a new wrapper on each call.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As string)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	''' <summary>
	''' Removes every join condition of this joined table, including those created through the
	''' column properties.
	''' </summary>
	Protected Sub ClearJoinConditions()
		' The caches are cleared too. Otherwise the column properties would keep returning
		' conditions that were removed from the dictionary and no longer take part in the join.
		Me._joinparameter.JoinConditions.Clear()
		Me._Id_vcf_J = Nothing
		Me._Idvc_vcf_J = Nothing
		Me._CodOriginador_vcf_J = Nothing
		Me._DescOriginador_vcf_J = Nothing
		Me._InstCustodiante_vcf_J = Nothing
		Me._NomeCustodiante_vcf_J = Nothing
		Me._TaxaSpread_vcf_J = Nothing
		Me._CaracteristicasEsp_vcf_J = Nothing
		Me._ModalidadeOp_vcf_J = Nothing
		Me._ModalidadeOpSub_vcf_J = Nothing
		Me._NaturezaOp_vcf_J = Nothing
		Me._OrigemRecurso_vcf_J = Nothing
		Me._OrigemRecursoSub_vcf_J = Nothing
		Me._ClasseRisco_vcf_J = Nothing
		Me._TipoJuros_vcf_J = Nothing
		Me._PercentualJuros_vcf_J = Nothing
	End Sub

	''' <summary>
	''' Finds or creates the join condition keyed by the column name. Without FromJoinClause the
	''' key is the bare parameter name without "@", for example "Id_vcf". With one, it is
	''' qualified by that join's alias, for example "[V].[Id_vcf]" for alias V. A repeated call
	''' with the same key returns the existing condition instead of adding a duplicate.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As _VendaCarteiraFIDC.JoinClause, _
			ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim JoinColumnName as string
		Dim join As JoinCondition

		' For Parameters.Id_vcf, with no clause the key is "Id_vcf". With a clause whose
		' JoinedAlias is V, the key is "[V].[Id_vcf]".
		If (FromJoinClause is Nothing) Then
			JoinColumnName = ColumnParameter.Name.Replace("@","")
		Else
			JoinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
		End If

		' When the key is found, the existing condition is returned unchanged. The Operand and
		' ColumnParameter passed on this call are ignored, so the first call for a key fixes its
		' operand.
		If (Me._joinparameter.JoinConditions.ContainsKey(JoinColumnName)) Then
			join = Me._joinparameter.JoinConditions.Item(JoinColumnName)
		Else
			' The new condition gets an empty third argument and Nothing for the last two. The
			' tear-off instead passes "VendaCarteiraFIDC" as the last argument.
			join = New JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(join)
		End If

		' Found or created, the returned object is the one stored under JoinColumnName, so edits
		' to it affect the join.
		Return join

	End Function
	
	''' <summary>
	''' Cached per JoinClause instance, on top of the dictionary lookup in the tear-off.
	''' </summary>
	Public ReadOnly Property Id_vcf() As JoinCondition 
		Get
			' The cache belongs to this wrapper only. A JoinClause obtained again from Joins
			' starts with empty caches, but its tear-off finds the stored condition by key.
			If _Id_vcf_J Is Nothing Then
				_Id_vcf_J = TearOff.Id_vcf
			End If
			Return _Id_vcf_J
		End Get
	End Property

	Public ReadOnly Property Idvc_vcf() As JoinCondition 
		Get
			If _Idvc_vcf_J Is Nothing Then
				_Idvc_vcf_J = TearOff.Idvc_vcf
			End If
			Return _Idvc_vcf_J
		End Get
	End Property

	Public ReadOnly Property CodOriginador_vcf() As JoinCondition 
		Get
			If _CodOriginador_vcf_J Is Nothing Then
				_CodOriginador_vcf_J = TearOff.CodOriginador_vcf
			End If
			Return _CodOriginador_vcf_J
		End Get
	End Property

	Public ReadOnly Property DescOriginador_vcf() As JoinCondition 
		Get
			If _DescOriginador_vcf_J Is Nothing Then
				_DescOriginador_vcf_J = TearOff.DescOriginador_vcf
			End If
			Return _DescOriginador_vcf_J
		End Get
	End Property

	Public ReadOnly Property InstCustodiante_vcf() As JoinCondition 
		Get
			If _InstCustodiante_vcf_J Is Nothing Then
				_InstCustodiante_vcf_J = TearOff.InstCustodiante_vcf
			End If
			Return _InstCustodiante_vcf_J
		End Get
	End Property

	Public ReadOnly Property NomeCustodiante_vcf() As JoinCondition 
		Get
			If _NomeCustodiante_vcf_J Is Nothing Then
				_NomeCustodiante_vcf_J = TearOff.NomeCustodiante_vcf
			End If
			Return _NomeCustodiante_vcf_J
		End Get
	End Property

	Public ReadOnly Property TaxaSpread_vcf() As JoinCondition 
		Get
			If _TaxaSpread_vcf_J Is Nothing Then
				_TaxaSpread_vcf_J = TearOff.TaxaSpread_vcf
			End If
			Return _TaxaSpread_vcf_J
		End Get
	End Property

	Public ReadOnly Property CaracteristicasEsp_vcf() As JoinCondition 
		Get
			If _CaracteristicasEsp_vcf_J Is Nothing Then
				_CaracteristicasEsp_vcf_J = TearOff.CaracteristicasEsp_vcf
			End If
			Return _CaracteristicasEsp_vcf_J
		End Get
	End Property

	Public ReadOnly Property ModalidadeOp_vcf() As JoinCondition 
		Get
			If _ModalidadeOp_vcf_J Is Nothing Then
				_ModalidadeOp_vcf_J = TearOff.ModalidadeOp_vcf
			End If
			Return _ModalidadeOp_vcf_J
		End Get
	End Property

	Public ReadOnly Property ModalidadeOpSub_vcf() As JoinCondition 
		Get
			If _ModalidadeOpSub_vcf_J Is Nothing Then
				_ModalidadeOpSub_vcf_J = TearOff.ModalidadeOpSub_vcf
			End If
			Return _ModalidadeOpSub_vcf_J
		End Get
	End Property

	Public ReadOnly Property NaturezaOp_vcf() As JoinCondition 
		Get
			If _NaturezaOp_vcf_J Is Nothing Then
				_NaturezaOp_vcf_J = TearOff.NaturezaOp_vcf
			End If
			Return _NaturezaOp_vcf_J
		End Get
	End Property

	Public ReadOnly Property OrigemRecurso_vcf() As JoinCondition 
		Get
			If _OrigemRecurso_vcf_J Is Nothing Then
				_OrigemRecurso_vcf_J = TearOff.OrigemRecurso_vcf
			End If
			Return _OrigemRecurso_vcf_J
		End Get
	End Property

	Public ReadOnly Property OrigemRecursoSub_vcf() As JoinCondition 
		Get
			If _OrigemRecursoSub_vcf_J Is Nothing Then
				_OrigemRecursoSub_vcf_J = TearOff.OrigemRecursoSub_vcf
			End If
			Return _OrigemRecursoSub_vcf_J
		End Get
	End Property

	Public ReadOnly Property ClasseRisco_vcf() As JoinCondition 
		Get
			If _ClasseRisco_vcf_J Is Nothing Then
				_ClasseRisco_vcf_J = TearOff.ClasseRisco_vcf
			End If
			Return _ClasseRisco_vcf_J
		End Get
	End Property

	Public ReadOnly Property TipoJuros_vcf() As JoinCondition 
		Get
			If _TipoJuros_vcf_J Is Nothing Then
				_TipoJuros_vcf_J = TearOff.TipoJuros_vcf
			End If
			Return _TipoJuros_vcf_J
		End Get
	End Property

	Public ReadOnly Property PercentualJuros_vcf() As JoinCondition 
		Get
			If _PercentualJuros_vcf_J Is Nothing Then
				_PercentualJuros_vcf_J = TearOff.PercentualJuros_vcf
			End If
			Return _PercentualJuros_vcf_J
		End Get
	End Property

		''' <summary>
		''' Works directly on a JoinParameter. Each property looks up its column key before creating
		''' anything, so repeated reads never add a second condition for the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter is stored as _clause; its JoinConditions dictionary is both
			''' searched and extended by the properties below.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		''' <summary>
		''' Reuses a condition already keyed by the column name and creates and registers one
		''' only when absent. This makes the lookup idempotent even across separate JoinClause
		''' wrappers.
		''' </summary>
		Public ReadOnly Property Id_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				' Keys are bare column names such as "Id_vcf", the same key AddJoinCondition
				' builds when called with Parameters.Id_vcf and no FromJoinClause. Both paths
				' therefore share one condition.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Id_vcf)
				Else
					' A new condition starts with the Equal operand and is registered through
					' AddJoinCondition on the JoinParameter, which is where the lookup above will
					' find it next time.
					where = New JoinCondition(ColumnNames.Id_vcf, Parameters.Id_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Idvc_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Idvc_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Idvc_vcf)
				Else
					where = New JoinCondition(ColumnNames.Idvc_vcf, Parameters.Idvc_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOriginador_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodOriginador_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.CodOriginador_vcf)
				Else
					where = New JoinCondition(ColumnNames.CodOriginador_vcf, Parameters.CodOriginador_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescOriginador_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescOriginador_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.DescOriginador_vcf)
				Else
					where = New JoinCondition(ColumnNames.DescOriginador_vcf, Parameters.DescOriginador_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property InstCustodiante_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.InstCustodiante_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.InstCustodiante_vcf)
				Else
					where = New JoinCondition(ColumnNames.InstCustodiante_vcf, Parameters.InstCustodiante_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeCustodiante_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeCustodiante_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.NomeCustodiante_vcf)
				Else
					where = New JoinCondition(ColumnNames.NomeCustodiante_vcf, Parameters.NomeCustodiante_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TaxaSpread_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TaxaSpread_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.TaxaSpread_vcf)
				Else
					' Same lookup-or-create step for the Double column, keyed by "TaxaSpread_vcf".
					where = New JoinCondition(ColumnNames.TaxaSpread_vcf, Parameters.TaxaSpread_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CaracteristicasEsp_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CaracteristicasEsp_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.CaracteristicasEsp_vcf)
				Else
					where = New JoinCondition(ColumnNames.CaracteristicasEsp_vcf, Parameters.CaracteristicasEsp_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOp_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ModalidadeOp_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.ModalidadeOp_vcf)
				Else
					where = New JoinCondition(ColumnNames.ModalidadeOp_vcf, Parameters.ModalidadeOp_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeOpSub_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ModalidadeOpSub_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.ModalidadeOpSub_vcf)
				Else
					where = New JoinCondition(ColumnNames.ModalidadeOpSub_vcf, Parameters.ModalidadeOpSub_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaOp_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NaturezaOp_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.NaturezaOp_vcf)
				Else
					where = New JoinCondition(ColumnNames.NaturezaOp_vcf, Parameters.NaturezaOp_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecurso_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.OrigemRecurso_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.OrigemRecurso_vcf)
				Else
					where = New JoinCondition(ColumnNames.OrigemRecurso_vcf, Parameters.OrigemRecurso_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemRecursoSub_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.OrigemRecursoSub_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.OrigemRecursoSub_vcf)
				Else
					where = New JoinCondition(ColumnNames.OrigemRecursoSub_vcf, Parameters.OrigemRecursoSub_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ClasseRisco_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ClasseRisco_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.ClasseRisco_vcf)
				Else
					where = New JoinCondition(ColumnNames.ClasseRisco_vcf, Parameters.ClasseRisco_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoJuros_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoJuros_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.TipoJuros_vcf)
				Else
					where = New JoinCondition(ColumnNames.TipoJuros_vcf, Parameters.TipoJuros_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PercentualJuros_vcf() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.PercentualJuros_vcf) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.PercentualJuros_vcf)
				Else
					where = New JoinCondition(ColumnNames.PercentualJuros_vcf, Parameters.PercentualJuros_vcf,"",WhereParameter.Operand.Equal,false,nothing,"VendaCarteiraFIDC")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The JoinParameter being edited, shared with the JoinClause that created this tear-off.
		''' </summary>
		Private _clause as JoinParameter

		End Class

		''' <summary>
		''' Per-wrapper caches, one per column, cleared by ClearJoinConditions.
		''' </summary>
		Private _Id_vcf_J As JoinCondition = Nothing
		Private _Idvc_vcf_J As JoinCondition = Nothing
		Private _CodOriginador_vcf_J As JoinCondition = Nothing
		Private _DescOriginador_vcf_J As JoinCondition = Nothing
		Private _InstCustodiante_vcf_J As JoinCondition = Nothing
		Private _NomeCustodiante_vcf_J As JoinCondition = Nothing
		Private _TaxaSpread_vcf_J As JoinCondition = Nothing
		Private _CaracteristicasEsp_vcf_J As JoinCondition = Nothing
		Private _ModalidadeOp_vcf_J As JoinCondition = Nothing
		Private _ModalidadeOpSub_vcf_J As JoinCondition = Nothing
		Private _NaturezaOp_vcf_J As JoinCondition = Nothing
		Private _OrigemRecurso_vcf_J As JoinCondition = Nothing
		Private _OrigemRecursoSub_vcf_J As JoinCondition = Nothing
		Private _ClasseRisco_vcf_J As JoinCondition = Nothing
		Private _TipoJuros_vcf_J As JoinCondition = Nothing
		Private _PercentualJuros_vcf_J As JoinCondition = Nothing

		''' <summary>
		''' The stored join that every method of this wrapper reads or changes.
		''' </summary>
		Private _joinparameter as JoinParameter
	End Class

	''' <summary>
	''' Adds typed lookup by alias to ListJoinsParameter. This is the list object that Joins hands
	''' to the Query.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub


	''' <summary>
	''' Returns Nothing when no join has this alias. Each call wraps the stored JoinParameter in
	''' a new JoinClause, so the caches on a JoinClause are lost between calls, but the
	''' conditions themselves persist in the JoinParameter.
	''' </summary>
	Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' Contains is checked first, so a missing alias yields Nothing rather than depending
			' on what MyBase.Item does for an absent key.
			If (MyBase.Contains(JoinedAlias)) Then
				' A fresh wrapper on each access. Keep the returned JoinClause if its cached
				' column properties should be reused.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If
			Return Nothing
		End Get
	End Property
	End Class

	''' <summary>
	''' The proxy is created and handed to the query only once, so joins added through it are
	''' the ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				' This runs only on the first access, so the Query is given the proxy once and
				' later reads return that same list.
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#End Region	

#Region "Command Generation"

	''' <summary>
	''' Builds the parameterized INSERT for the current row. Only the key is excluded from the
	''' values, so all fifteen other columns are always written, including their nulls.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = new CommandClass()
		Dim p_cols As StringBuilder = new StringBuilder
		Dim p_values As StringBuilder = new StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' After this call the collection holds sixteen parameters, with Idvc_vcf first and Id_vcf
		' last.
		Me.CreateParameters(cmd)

		' The identity key is left out of the column list so the database assigns it. Every
		' other parameter adds "[Name]," and "?," and the last comma is removed when the text
		' is formatted.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Parameters are compared by name, "@Id_vcf", so the key is skipped regardless of its
			' position. The trailing positional "?" still needs it to be last.
			If param.Name <> Parameters.Id_vcf.Name Then
				p_cols.Append("[")
				p_cols.Append(param.Name.Replace("@", ""))
				p_cols.Append("],")
				' After the loop, p_cols reads
				' "[Idvc_vcf],[CodOriginador_vcf],...,[PercentualJuros_vcf]," and p_values holds
				' fifteen "?,". The ToString calls below drop the final comma from each.
				p_values.Append("?,")
			End If
		Next

		Dim pk as UAUADODB.Parameter = new ParameterClass()

		' The key is marked as output so the value selected from SCOPE_IDENTITY() comes back
		' in this parameter after the insert runs.
		cmd.Parameters(Parameters.Id_vcf.Name).Direction = ParameterDirectionEnum.adParamOutput


		' The command text ends up as "INSERT INTO [VendaCarteiraFIDC] (15 columns) VALUES (15
		' ?) SELECT ? = SCOPE_IDENTITY()". ADO binds "?" by position, so the sixteen
		' placeholders take the sixteen parameters in the order CreateParameters appended
		' them. The trailing "?" binds to Id_vcf, which is appended last and marked as output,
		' and it receives the identity generated by this insert.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
				Me.QuerySource, _
			p_cols.ToString(0, p_cols.Length - 1), _
			p_values.ToString(0, p_values.Length - 1), _
			"?")

		' Only parameter definitions are set up here; no column values are assigned in this
		' method.
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter list as the insert, including Id_vcf last. GetSQLUpdate builds
	''' the SET and WHERE text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		' A new command on each call; nothing is shared with the insert or delete commands.
		Dim cmd As Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' GetSQLUpdate receives the full sixteen-parameter collection, so any change to
		' CreateParameters also changes the update text.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		' The update command uses the same parameters as the insert, but Id_vcf keeps its default
		' direction here, because only GetInsertCommand marks it as output.
		Return cmd

	End Function

	''' <summary>
	''' The delete command carries only the key parameter, and the WHERE text comes from the
	''' base class primary-key clause. The declaration text from CriaDeclaracaoParametros is
	''' placed before the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim p_command As StringBuilder = new StringBuilder
		Dim cmd As Command = new CommandClass()

		cmd.CommandType  = CommandTypeEnum.adCmdText
		' Only the key parameter is appended. The fifteen data columns from CreateParameters take
		' no part in a delete.
		cmd.Parameters.Append(Parameters.Id_vcf)
		
		' The declaration text is produced from a command that already holds the key. Parameters
		' appended after this line would be missing from the declarations.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Shared by insert and update. It appends one parameter per column in a fixed order: the
	''' fifteen data columns, then the key.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Idvc_vcf)
		cmd.Parameters.Append(Parameters.CodOriginador_vcf)
		cmd.Parameters.Append(Parameters.DescOriginador_vcf)
		cmd.Parameters.Append(Parameters.InstCustodiante_vcf)
		cmd.Parameters.Append(Parameters.NomeCustodiante_vcf)
		cmd.Parameters.Append(Parameters.TaxaSpread_vcf)
		cmd.Parameters.Append(Parameters.CaracteristicasEsp_vcf)
		cmd.Parameters.Append(Parameters.ModalidadeOp_vcf)
		cmd.Parameters.Append(Parameters.ModalidadeOpSub_vcf)
		cmd.Parameters.Append(Parameters.NaturezaOp_vcf)
		cmd.Parameters.Append(Parameters.OrigemRecurso_vcf)
		cmd.Parameters.Append(Parameters.OrigemRecursoSub_vcf)
		cmd.Parameters.Append(Parameters.ClasseRisco_vcf)
		cmd.Parameters.Append(Parameters.TipoJuros_vcf)
		cmd.Parameters.Append(Parameters.PercentualJuros_vcf)
		' Id_vcf must stay the last parameter appended. GetInsertCommand binds its final
		' positional "?" to it, and GetSQLUpdate receives this same order. Inserting a
		' parameter after it, or reordering the list, shifts every value into the wrong
		' column.
		cmd.Parameters.Append(Parameters.Id_vcf)

	End Sub

	''' <summary>
	''' Id_vcf is both the only key column and the identity column. Update and delete locate
	''' rows by it, and insert lets the database generate it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new one-element array on each call, so a caller that changes it does not affect later
		' calls.
		Return new String() {ColumnNames.Id_vcf}

	End Function
	Protected Overrides Function GetIdentityField() As String
		' Returns the same column as the key. The insert relies on this by leaving Id_vcf out of
		' the column list and reading it back through SCOPE_IDENTITY().
		Return ColumnNames.Id_vcf
	End Function

	''' <summary>
	''' Positions the current row by rewinding and stepping forward, so the cost grows with
	''' Index. Index 3 rewinds and calls MoveNext three times, landing on the fourth row. Zero
	''' or any negative value lands on the first row. Index &gt;= RowCount steps to the last
	''' row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		' With RowCount 5 and Index 9, this rewinds and the loop from 0 To 3 calls MoveNext four
		' times, ending on the fifth row. With RowCount 0 and Index 0 this branch runs, and the
		' loop from 0 To -2 does not execute.
		If Index >= RowCount Then
			Me.Rewind()
			For I As Integer = 0 To RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' A negative index such as -1 is not an error; it lands where 0 does.
			Me.Rewind()
		Else
			Me.Rewind()
			' Index 2 runs I = 0 and I = 1, two MoveNext calls, reaching the third row, so Index
			' counts from zero.
			For I As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Code Map"

#Region "Code Map - Validação"

	''' <summary>
	''' Insert, Alter and AddNew all run this first, so a transfer object missing any required
	''' string column never reaches the database or the loaded rows.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo)

		' The catch only rethrows with Throw, which keeps the original stack trace. The exception
		' reaches the caller unchanged.
		Try

			ValidaDadosNotNull(objVendaCarteiraFIDCInfo)

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads with the key, before any transfer object is built or sent to
	''' the base delete.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Id_vcf As Long)

	End Sub

	''' <summary>
	''' Only the five string columns are checked, and only for Nothing. An empty string passes.
	''' All failing names are collected before a single exception is thrown, so the message
	''' lists every missing column at once, for example "CodOriginador_vcf,ClasseRisco_vcf,"
	''' including the trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo)

		' Starts empty. Any non-empty value after the five checks means at least one field failed.
		Dim Mensagem As String = ""

		Try

			' The checks run in column order, so the message lists failing names in that order.
			If objVendaCarteiraFIDCInfo.CodOriginador_vcf Is Nothing Then
				Mensagem += "CodOriginador_vcf,"
			End If

			If objVendaCarteiraFIDCInfo.DescOriginador_vcf Is Nothing Then
				Mensagem += "DescOriginador_vcf,"
			End If

			If objVendaCarteiraFIDCInfo.InstCustodiante_vcf Is Nothing Then
				Mensagem += "InstCustodiante_vcf,"
			End If

			If objVendaCarteiraFIDCInfo.NomeCustodiante_vcf Is Nothing Then
				Mensagem += "NomeCustodiante_vcf,"
			End If

			If objVendaCarteiraFIDCInfo.ClasseRisco_vcf Is Nothing Then
				Mensagem += "ClasseRisco_vcf,"
			End If

			If Mensagem <> "" Then
				' The column list goes in the second argument and the first is an empty string.
				' The list keeps its trailing comma.
				Throw New ExceptionValoresInvalidos("", Mensagem)
			End If

		Catch ex As System.Exception
			' Rethrows the validation exception, or any other exception raised while reading the
			' transfer object, without wrapping it.
			Throw
		End Try

	End Sub

#End Region

#Region "Code Map - Crud"

	''' <summary>
	''' Copies a transfer object into the loaded rows. When rows are loaded and one has the same
	''' key, that row is overwritten in place. Otherwise a new row is added, and that also
	''' happens whenever nothing is loaded. Id_vcf is never copied because the database assigns
	''' it on insert.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo)

		Try

			' Validation runs before any row is added or moved. A failing object leaves the
			' current position and the row count unchanged.
			ValidaDados(objVendaCarteiraFIDCInfo)

			' FindByPrimaryKey moves the current row, so after this call the assignments below
			' target either the matching row or, at EOF, the row added next.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objVendaCarteiraFIDCInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no loaded rows, FindByPrimaryKey is not called, and a new row is always
				' added.
				MyBase.AddNew()
			End If

			' The typed setters write to whichever row is current after the branch above: the
			' matched row or the row just added.
			Me.Idvc_vcf = objVendaCarteiraFIDCInfo.Idvc_vcf
			Me.CodOriginador_vcf = objVendaCarteiraFIDCInfo.CodOriginador_vcf
			Me.DescOriginador_vcf = objVendaCarteiraFIDCInfo.DescOriginador_vcf
			Me.InstCustodiante_vcf = objVendaCarteiraFIDCInfo.InstCustodiante_vcf
			Me.NomeCustodiante_vcf = objVendaCarteiraFIDCInfo.NomeCustodiante_vcf
			Me.TaxaSpread_vcf = objVendaCarteiraFIDCInfo.TaxaSpread_vcf
			Me.CaracteristicasEsp_vcf = objVendaCarteiraFIDCInfo.CaracteristicasEsp_vcf
			Me.ModalidadeOp_vcf = objVendaCarteiraFIDCInfo.ModalidadeOp_vcf
			Me.ModalidadeOpSub_vcf = objVendaCarteiraFIDCInfo.ModalidadeOpSub_vcf
			Me.NaturezaOp_vcf = objVendaCarteiraFIDCInfo.NaturezaOp_vcf
			Me.OrigemRecurso_vcf = objVendaCarteiraFIDCInfo.OrigemRecurso_vcf
			Me.OrigemRecursoSub_vcf = objVendaCarteiraFIDCInfo.OrigemRecursoSub_vcf
			Me.ClasseRisco_vcf = objVendaCarteiraFIDCInfo.ClasseRisco_vcf

			' Only TipoJuros_vcf and PercentualJuros_vcf carry a null from the transfer object
			' into the row. The other numeric columns are always assigned the transfer
			' object's value, even if it was never set.
			If objVendaCarteiraFIDCInfo.IsColumnNull(objVendaCarteiraFIDCInfo.ColumnNames().TipoJuros_vcf) Then
				' SetColumnNull acts on the current row, the same row the assignments above wrote
				' to.
				Me.SetColumnNull(objVendaCarteiraFIDCInfo.ColumnNames().TipoJuros_vcf)
			Else
				Me.TipoJuros_vcf = objVendaCarteiraFIDCInfo.TipoJuros_vcf
			End If

			If objVendaCarteiraFIDCInfo.IsColumnNull(objVendaCarteiraFIDCInfo.ColumnNames().PercentualJuros_vcf) Then
				Me.SetColumnNull(objVendaCarteiraFIDCInfo.ColumnNames().PercentualJuros_vcf)
			Else
				' Reached only when the transfer object's PercentualJuros_vcf is not null, so the
				' Double setter never receives a null column value from this path.
				Me.PercentualJuros_vcf = objVendaCarteiraFIDCInfo.PercentualJuros_vcf
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base insert. The returned number is the key read back from
	''' the transfer object after the base insert has run.
	''' </summary>
	Public Function Insert(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo) As Integer

		Try

			' An object with Nothing in any of the five string fields is rejected here, before
			' MyBase.Insert runs.
			ValidaDados(objVendaCarteiraFIDCInfo)

			' The return line reads Id_vcf from the transfer object after this call, so the number
			' returned is whatever the base insert left in that field.
			MyBase.Insert(objVendaCarteiraFIDCInfo)
			' CInt narrows the Long key to Integer. A key above 2147483647 raises an
			' OverflowException instead of being returned.
			Return CInt(objVendaCarteiraFIDCInfo.Id_vcf)

		Catch ex As System.Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Validates the transfer object, then delegates the update to the base class.
	''' </summary>
	Public Sub Alter(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo)

		Try

			' Same validation as Insert. A failure here means MyBase.Alter never runs.
			ValidaDados(objVendaCarteiraFIDCInfo)

			MyBase.Alter(objVendaCarteiraFIDCInfo)

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds a transfer object holding only the key, because deletion needs nothing else.
	''' </summary>
	Public Sub Delete(ByVal Id_vcf As Long)

		Try

			ValidaDELETE(Id_vcf)

			' Only Id_vcf is set and every other field keeps its default. The delete command
			' carries only the key parameter.
			Dim objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo = New VendaCarteiraFIDCInfo
			objVendaCarteiraFIDCInfo.Id_vcf = Id_vcf

			' Resolves to the overload below that takes a VendaCarteiraFIDCInfo, so both entry
			' points share the database delete and the local clean-up.
			Delete(objVendaCarteiraFIDCInfo)

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes the row in the database first, then removes the same key from the loaded rows if
	''' they contain it. This keeps the in-memory set from still showing a deleted record.
	''' </summary>
	Public Sub Delete(ByVal objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo)

		Dim objVendaCarteiraFIDC As VendaCarteiraFIDC = New VendaCarteiraFIDC()

		Try

			' Receives the key from the transfer object, the same value the base delete binds to
			' its only parameter.
			ValidaDELETE(objVendaCarteiraFIDCInfo.Id_vcf)

			' The database delete runs before the local search. If it throws, the loaded rows stay
			' untouched.
			MyBase.Delete(objVendaCarteiraFIDCInfo)

			If Me.RowCount <> 0 Then
				' The saved position and filter are restored after the local row is removed,
				' so a caller iterating the loaded rows keeps its place, as far as the base
				' class allows.
				Me.ArmazenarPosicaoEFiltro()

				' A fresh object carrying only the key is used for the search, so the local lookup
				' depends on Id_vcf alone.
				Dim currentInfo As VendaCarteiraFIDCInfo = New VendaCarteiraFIDCInfo

				currentInfo.Id_vcf = objVendaCarteiraFIDCInfo.Id_vcf

				Me.FindByPrimaryKey(currentInfo)

				' EOF after the search means no loaded row has this key, for example when the
				' deleted record was never loaded. In that case only the position is restored.
				If Not Me.DefaultView.EOF Then

					' The row is removed and its change accepted at once. Without
					' AcceptChanges the local set would hold a pending delete that a later
					' save could send again for a key that no longer exists.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not a row was removed, pairing with ArmazenarPosicaoEFiltro
				' above.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns a new transfer object every time. Its fields are filled from the current row
	''' only when the view test allows it, and otherwise the object stays in its default state.
	''' </summary>
	Public Function GetInfoData() As VendaCarteiraFIDCInfo

		' A new object on each call, so changing it never affects the loaded rows.
		Dim objVendaCarteiraFIDCInfo As VendaCarteiraFIDCInfo = New VendaCarteiraFIDCInfo

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Unlike AddNew, this copies Id_vcf, so the returned object carries the key that
			' Delete and Alter work from.
			objVendaCarteiraFIDCInfo.Id_vcf = Me.Id_vcf
			objVendaCarteiraFIDCInfo.Idvc_vcf = Me.Idvc_vcf
			objVendaCarteiraFIDCInfo.CodOriginador_vcf = Me.CodOriginador_vcf
			objVendaCarteiraFIDCInfo.DescOriginador_vcf = Me.DescOriginador_vcf
			objVendaCarteiraFIDCInfo.InstCustodiante_vcf = Me.InstCustodiante_vcf
			objVendaCarteiraFIDCInfo.NomeCustodiante_vcf = Me.NomeCustodiante_vcf
			objVendaCarteiraFIDCInfo.TaxaSpread_vcf = Me.TaxaSpread_vcf
			objVendaCarteiraFIDCInfo.CaracteristicasEsp_vcf = Me.CaracteristicasEsp_vcf
			objVendaCarteiraFIDCInfo.ModalidadeOp_vcf = Me.ModalidadeOp_vcf
			objVendaCarteiraFIDCInfo.ModalidadeOpSub_vcf = Me.ModalidadeOpSub_vcf
			objVendaCarteiraFIDCInfo.NaturezaOp_vcf = Me.NaturezaOp_vcf
			objVendaCarteiraFIDCInfo.OrigemRecurso_vcf = Me.OrigemRecurso_vcf
			objVendaCarteiraFIDCInfo.OrigemRecursoSub_vcf = Me.OrigemRecursoSub_vcf
			' These columns are read through the typed getters with no null test. How a null reads
			' here depends on GetLong, GetString and the other base getters.
			objVendaCarteiraFIDCInfo.ClasseRisco_vcf = Me.ClasseRisco_vcf

			' TipoJuros_vcf and PercentualJuros_vcf are copied only when not null, so a null
			' column leaves the transfer object's field at its default.
			If Not Me.IsColumnNull(ColumnNames.TipoJuros_vcf) Then
				' A null TipoJuros_vcf leaves the transfer object's field untouched, mirroring
				' AddNew, which writes null back when the object reports the column as null.
				objVendaCarteiraFIDCInfo.TipoJuros_vcf = Me.TipoJuros_vcf
			End If

			If Not Me.IsColumnNull(ColumnNames.PercentualJuros_vcf) Then
				objVendaCarteiraFIDCInfo.PercentualJuros_vcf = Me.PercentualJuros_vcf
			End If

		End If

		' Returned in every case, filled when the current position is inside the rows and left at
		' its defaults otherwise.
		Return objVendaCarteiraFIDCInfo

	End Function

#End Region

#End Region

End Class
