' Maps the DiferencaICMSCotacao table onto an entity of the UAU data layer. Typed and string-form
' properties read and write the nine columns of the current row, and seven of those columns form
' the composite key. Rows are loaded through LoadAll or LoadByPrimaryKey, which build
' parameterized SQL for LoadFromSql. The base class uses the insert, update and delete commands
' built here from the Parameters factories. Where, Aggregate and Joins hand out lazily created
' builders that register conditions on the base Query. The Info-based methods check the string key
' columns before passing the Info object to the base class, and Delete also removes the matching
' row from the loaded set.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived type; Delete creates a
''' DiferencaICMSCotacao when it needs one. The typed properties act on whichever row the
''' DefaultView cursor is on. Move the cursor with Item, FindByPrimaryKey or Rewind/MoveNext before
''' reading or writing.
''' </summary>
MustInherit Public Class _DiferencaICMSCotacao
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 
		' Every statement in this class takes its table name from QuerySource: the SELECTs, the
		' INSERT and DELETE text, and the query source given to each registered where parameter.
		' Change it here and all of them follow.
		Me.QuerySource = "DiferencaICMSCotacao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes a Nothing parameter dictionary because the statement has no placeholders. The Boolean
	''' result comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments come in alphabetical order, the same order as GetPrimaryKeyFields. They are
	''' added to the dictionary in a different order, and that dictionary order is the one
	''' CriaDeclaracaoParametros declares, so a new key column must be added to both lists.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodForn_dic As Integer, ByVal CodIns_dic As String, ByVal CodNacao_dic As String, ByVal CondPag_dic As Byte, ByVal DescUF_dic As String, ByVal Empresa_dic As Short, ByVal NumCot_dic As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		' The order here matches GetDeleteCommand and CreateParameters: Empresa, NumCot, CodIns,
		' CondPag, CodForn, CodNacao, DescUF. Keep the three in step so the declarations line up
		' with the key text the base class returns.
		parameters.Add(_DiferencaICMSCotacao.Parameters.Empresa_dic, Empresa_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.NumCot_dic, NumCot_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.CodIns_dic, CodIns_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.CondPag_dic, CondPag_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.CodForn_dic, CodForn_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.CodNacao_dic, CodNacao_dic)
		parameters.Add(_DiferencaICMSCotacao.Parameters.DescUF_dic, DescUF_dic)
		Dim sqlcommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point wherePrimaryKey is still the empty string, so the statement text ends in
		' "WHERE ". The key condition is only joined on when LoadFromSql is called below.
		sqlcommand += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		' The base class supplies the key condition, built from GetPrimaryKeyFields and the
		' parameter names declared above.
		wherePrimaryKey = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sqlcommand + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function


    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _ColumnNames As DiferencaICMSCotacaoColumnNames
	''' <summary>
	''' COM clients see only the instance members of a ComClass, so this method hands them an object
	''' that republishes the ColumnNames constants as properties.
	''' </summary>
	Public Function ColumnNamesCOM() As DiferencaICMSCotacaoColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New DiferencaICMSCotacaoColumnNames
		End If
		Return _ColumnNames
	End Function
        
	''' <summary>
	''' One MyFields per entity. Every typed getter and setter passes the matching slot of this
	''' object to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' Parameter factories for all nine columns. CreateParameters, GetDeleteCommand,
	''' LoadByPrimaryKey and the where, aggregate and join builders all obtain their typed ADO
	''' parameters here. Each Get calls CriaADODBAParameter again rather than returning a stored
	''' field.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' SmallInt with size 0 matches the Short type used by the Empresa_dic property and the
		''' LoadByPrimaryKey argument.
		''' </summary>
		Public Shared ReadOnly Property Empresa_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_dic", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCot_dic", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_dic() As UAUADODB.Parameter
			Get
				' The string key columns pass an explicit length: 10 for CodIns_dic, and 5 for
				' CodNacao_dic and DescUF_dic.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIns_dic", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CondPag_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CondPag_dic", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodForn_dic", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacao_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodNacao_dic", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DescUF_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescUF_dic", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PorcDifICMS_dic() As UAUADODB.Parameter
			Get
				' The two non-key value columns go through the DataTypeEnum overload with two
				' numeric arguments, unlike the key columns, which use SqlDbType and one size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_dic", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorDifICMS_dic() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_dic", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants. GetField, IsColumnNull, SetColumnNull and the where, aggregate and
	''' join builders all take these, so a renamed column must change here and in
	''' GetPrimaryKeyFields, which uses literal strings.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
        
		Public Const Empresa_dic As String = "Empresa_dic"
		Public Const NumCot_dic As String = "NumCot_dic"
		Public Const CodIns_dic As String = "CodIns_dic"
		Public Const CondPag_dic As String = "CondPag_dic"
		Public Const CodForn_dic As String = "CodForn_dic"
		Public Const CodNacao_dic As String = "CodNacao_dic"
		Public Const DescUF_dic As String = "DescUF_dic"
		Public Const PorcDifICMS_dic As String = "PorcDifICMS_dic"
		Public Const ValorDifICMS_dic As String = "ValorDifICMS_dic"

	End Class

	''' <summary>
	''' Read-only wrappers that return the ColumnNames constants. ColumnNamesCOM hands out one
	''' shared instance.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class DiferencaICMSCotacaoColumnNames

        
		Public ReadOnly Property Empresa_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.Empresa_dic
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.NumCot_dic
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.CodIns_dic
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.CondPag_dic
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.CodForn_dic
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.CodNacao_dic
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.DescUF_dic
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.PorcDifICMS_dic
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As String
			Get
				Return _DiferencaICMSCotacao.ColumnNames.ValorDifICMS_dic
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds a Field reference for each of the nine columns. Each property is paired with its
	''' column name in every GetField call below.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_dic() As Field
		Public Property NumCot_dic() As Field
		Public Property CodIns_dic() As Field
		Public Property CondPag_dic() As Field
		Public Property CodForn_dic() As Field
		Public Property CodNacao_dic() As Field
		Public Property DescUF_dic() As Field
		Public Property PorcDifICMS_dic() As Field
		Public Property ValorDifICMS_dic() As Field

	End Class

	''' <summary>
	''' The s_ properties are the string face of each column. Reading returns String.Empty when the
	''' column is null, otherwise the converted text. Writing "" marks the column null. Any other
	''' text, for example "12", is converted by SetShortAsString and then stored through the typed
	''' Empresa_dic setter. The same pattern repeats for every column.
	''' </summary>
	Public Overridable Property s_Empresa_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_dic) Then
				Return String.Empty
			End If
			Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_dic, ColumnNames.Empresa_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_dic)
			Else
				Empresa_dic = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The typed getter does not check for null itself; read s_Empresa_dic or call IsColumnNull
	''' first when the column may be null.
	''' </summary>
	Public Overridable Property Empresa_dic() As Short
		Get
			Return Me.GetShort(Me.GetField(Me.fields.Empresa_dic, ColumnNames.Empresa_dic))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(Me.fields.Empresa_dic, ColumnNames.Empresa_dic), value)
		End Set
	End Property

	Public Overridable Property s_NumCot_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCot_dic) Then
				Return String.Empty
			End If
			Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCot_dic, ColumnNames.NumCot_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCot_dic)
			Else
				NumCot_dic = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property NumCot_dic() As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.NumCot_dic, ColumnNames.NumCot_dic))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(Me.fields.NumCot_dic, ColumnNames.NumCot_dic), value)
		End Set
	End Property

	Public Overridable Property s_CodIns_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodIns_dic) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(Me.fields.CodIns_dic, ColumnNames.CodIns_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodIns_dic)
			Else
				CodIns_dic = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString with no length check. The 10-character limit from
	''' the Parameters factory only takes effect when a command is built.
	''' </summary>
	Public Overridable Property CodIns_dic() As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.CodIns_dic, ColumnNames.CodIns_dic))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.CodIns_dic, ColumnNames.CodIns_dic), value)
		End Set
	End Property

	Public Overridable Property s_CondPag_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.CondPag_dic) Then
				Return String.Empty
			End If
			Return Me.GetByteAsString(Me.GetField(Me.fields.CondPag_dic, ColumnNames.CondPag_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CondPag_dic)
			Else
				CondPag_dic = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property CondPag_dic() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.CondPag_dic, ColumnNames.CondPag_dic))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.CondPag_dic, ColumnNames.CondPag_dic), value)
		End Set
	End Property

	Public Overridable Property s_CodForn_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodForn_dic) Then
				Return String.Empty
			End If
			Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodForn_dic, ColumnNames.CodForn_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodForn_dic)
			Else
				CodForn_dic = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property CodForn_dic() As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.CodForn_dic, ColumnNames.CodForn_dic))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(Me.fields.CodForn_dic, ColumnNames.CodForn_dic), value)
		End Set
	End Property

	Public Overridable Property s_CodNacao_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodNacao_dic) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(Me.fields.CodNacao_dic, ColumnNames.CodNacao_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodNacao_dic)
			Else
				CodNacao_dic = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property CodNacao_dic() As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.CodNacao_dic, ColumnNames.CodNacao_dic))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.CodNacao_dic, ColumnNames.CodNacao_dic), value)
		End Set
	End Property

	Public Overridable Property s_DescUF_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.DescUF_dic) Then
				Return String.Empty
			End If
			Return Me.GetStringAsString(Me.GetField(Me.fields.DescUF_dic, ColumnNames.DescUF_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DescUF_dic)
			Else
				DescUF_dic = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property DescUF_dic() As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.DescUF_dic, ColumnNames.DescUF_dic))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.DescUF_dic, ColumnNames.DescUF_dic), value)
		End Set
	End Property

	''' <summary>
	''' The double columns round-trip through GetDoubleAsString and SetDoubleAsString. Text written
	''' here must be something SetDoubleAsString accepts, or the setter fails before anything is
	''' stored.
	''' </summary>
	Public Overridable Property s_PorcDifICMS_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcDifICMS_dic) Then
				Return String.Empty
			End If
			Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcDifICMS_dic, ColumnNames.PorcDifICMS_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcDifICMS_dic)
			Else
				PorcDifICMS_dic = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property PorcDifICMS_dic() As Double
		Get
			Return Me.GetDouble(Me.GetField(Me.fields.PorcDifICMS_dic, ColumnNames.PorcDifICMS_dic))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(Me.fields.PorcDifICMS_dic, ColumnNames.PorcDifICMS_dic), value)
		End Set
	End Property

	Public Overridable Property s_ValorDifICMS_dic() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorDifICMS_dic) Then
				Return String.Empty
			End If
			Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorDifICMS_dic, ColumnNames.ValorDifICMS_dic))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorDifICMS_dic)
			Else
				ValorDifICMS_dic = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property ValorDifICMS_dic() As Double
		Get
			Return Me.GetDouble(Me.GetField(Me.fields.ValorDifICMS_dic, ColumnNames.ValorDifICMS_dic))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(Me.fields.ValorDifICMS_dic, ColumnNames.ValorDifICMS_dic), value)
		End Set
	End Property


	''' <summary>
	''' Created on first read of Where. Because the same WhereClause is reused afterwards, its
	''' per-column cached parameters persist until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy, once-per-entity pattern as Where, so cached aggregate parameters persist until
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT. The column list comes from the parameter names with "@" removed,
	''' and a "?" is added for each parameter, so placeholders line up with values purely by the
	''' order of CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass
		Dim sqlFields As New StringBuilder
		Dim sqlValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
            
		CreateParameters(cmd)

		' With the nine parameters the loop produces "[Empresa_dic],...,[ValorDifICMS_dic]," and
		' "?,?,?,?,?,?,?,?,?," each with one trailing comma.
		For Each parameter As Parameter In cmd.Parameters
			sqlFields.Append("[")
			sqlFields.Append(parameter.Name.Replace("@", ""))
			sqlFields.Append("],")
			sqlValues.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each list. This relies on at least
		' one parameter being present, which CreateParameters ensures.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert. The SET and WHERE text comes from GetSQLUpdate
	''' in the base class, built from the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the seven key parameters are appended, in the LoadByPrimaryKey order.
	''' CriaDeclaracaoParametros turns them into declarations placed before the DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim parameters As ListDictionary
		Dim sqlcommand As StringBuilder = New StringBuilder
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.Empresa_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.NumCot_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodIns_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CondPag_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodForn_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodNacao_dic)
		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.DescUF_dic)
		' CommandText is assigned here, and the DELETE is then added with &=, so the declarations
		' always precede the statement.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey

		Return cmd

	End Function
        
	''' <summary>
	''' Order matters: GetInsertCommand matches positional "?" placeholders to this sequence. The
	''' seven key columns come first and the two value columns last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)


		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.Empresa_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.NumCot_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodIns_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CondPag_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodForn_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.CodNacao_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.DescUF_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.PorcDifICMS_dic)

		cmd.Parameters.Append(_DiferencaICMSCotacao.Parameters.ValorDifICMS_dic)

	End Sub
 
	''' <summary>
	''' The seven key columns in alphabetical order, the same set LoadByPrimaryKey and Delete take.
	''' PorcDifICMS_dic and ValorDifICMS_dic are the only non-key columns.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"CodForn_dic", "CodIns_dic", "CodNacao_dic", "CondPag_dic", "DescUF_dic", "Empresa_dic", "NumCot_dic"}

	End Function


	''' <summary>
	''' Builds equality conditions on the owning entity's Query. The typed properties cache one
	''' WhereParameter per column; TearOff creates a fresh one on every read.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause. Every property read through it still registers a new where
		''' parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read constructs a new Equal WhereParameter and adds it to the entity's Query
			''' under QuerySource. Reading TearOff.Empresa_dic twice therefore adds two conditions
			''' on the same column. The cached WhereClause.Empresa_dic property avoids that.
			''' </summary>
			Public ReadOnly Property Empresa_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dic, Parameters.Empresa_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_dic, Parameters.NumCot_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_dic, Parameters.CodIns_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondPag_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_dic, Parameters.CondPag_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_dic, Parameters.CodForn_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_dic, Parameters.CodNacao_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescUF_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescUF_dic, Parameters.DescUF_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDifICMS_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDifICMS_dic, Parameters.PorcDifICMS_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDifICMS_dic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDifICMS_dic, Parameters.ValorDifICMS_dic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read registers the condition through TearOff. Later reads return that same
		''' parameter, so setting its value again does not add a duplicate condition.
		''' </summary>
		Public ReadOnly Property Empresa_dic() As WhereParameter 
			Get
				If _Empresa_dic_W Is Nothing Then
					_Empresa_dic_W = TearOff.Empresa_dic
				End If
				Return _Empresa_dic_W
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As WhereParameter 
			Get
				If _NumCot_dic_W Is Nothing Then
					_NumCot_dic_W = TearOff.NumCot_dic
				End If
				Return _NumCot_dic_W
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As WhereParameter 
			Get
				If _CodIns_dic_W Is Nothing Then
					_CodIns_dic_W = TearOff.CodIns_dic
				End If
				Return _CodIns_dic_W
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As WhereParameter 
			Get
				If _CondPag_dic_W Is Nothing Then
					_CondPag_dic_W = TearOff.CondPag_dic
				End If
				Return _CondPag_dic_W
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As WhereParameter 
			Get
				If _CodForn_dic_W Is Nothing Then
					_CodForn_dic_W = TearOff.CodForn_dic
				End If
				Return _CodForn_dic_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As WhereParameter 
			Get
				If _CodNacao_dic_W Is Nothing Then
					_CodNacao_dic_W = TearOff.CodNacao_dic
				End If
				Return _CodNacao_dic_W
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As WhereParameter 
			Get
				If _DescUF_dic_W Is Nothing Then
					_DescUF_dic_W = TearOff.DescUF_dic
				End If
				Return _DescUF_dic_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As WhereParameter 
			Get
				If _PorcDifICMS_dic_W Is Nothing Then
					_PorcDifICMS_dic_W = TearOff.PorcDifICMS_dic
				End If
				Return _PorcDifICMS_dic_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As WhereParameter 
			Get
				If _ValorDifICMS_dic_W Is Nothing Then
					_ValorDifICMS_dic_W = TearOff.ValorDifICMS_dic
				End If
				Return _ValorDifICMS_dic_W
			End Get
		End Property


		Private _Empresa_dic_W As WhereParameter = Nothing
		Private _NumCot_dic_W As WhereParameter = Nothing
		Private _CodIns_dic_W As WhereParameter = Nothing
		Private _CondPag_dic_W As WhereParameter = Nothing
		Private _CodForn_dic_W As WhereParameter = Nothing
		Private _CodNacao_dic_W As WhereParameter = Nothing
		Private _DescUF_dic_W As WhereParameter = Nothing
		Private _PorcDifICMS_dic_W As WhereParameter = Nothing
		Private _ValorDifICMS_dic_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all nine cached parameters and flushes the Query. Without the flush, the old
		''' conditions would stay in the query while the next property read registered a new one
		''' beside them.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_dic_W = Nothing
			_NumCot_dic_W = Nothing
			_CodIns_dic_W = Nothing
			_CondPag_dic_W = Nothing
			_CodForn_dic_W = Nothing
			_CodNacao_dic_W = Nothing
			_DescUF_dic_W = Nothing
			_PorcDifICMS_dic_W = Nothing
			_ValorDifICMS_dic_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	


	''' <summary>
	''' Counterpart of WhereClause for aggregates. TearOff properties add a new AggregateParameter
	''' to the Query on each read, and the typed properties below cache one per column.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read adds another AggregateParameter to the Query. Use the cached AggregateClause
		''' properties to get one per column.
		''' </summary>
		Public ReadOnly Property Empresa_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dic, Parameters.Empresa_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_dic, Parameters.NumCot_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_dic, Parameters.CodIns_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_dic, Parameters.CondPag_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_dic, Parameters.CodForn_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_dic, Parameters.CodNacao_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescUF_dic, Parameters.DescUF_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDifICMS_dic, Parameters.PorcDifICMS_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDifICMS_dic, Parameters.ValorDifICMS_dic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Lazily takes the parameter from TearOff once and keeps it, so repeated reads refer to
		''' the same registered aggregate.
		''' </summary>
		Public ReadOnly Property Empresa_dic() As AggregateParameter 
			Get
				If _Empresa_dic_W Is Nothing Then
					_Empresa_dic_W = TearOff.Empresa_dic
				End If
				Return _Empresa_dic_W
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As AggregateParameter 
			Get
				If _NumCot_dic_W Is Nothing Then
					_NumCot_dic_W = TearOff.NumCot_dic
				End If
				Return _NumCot_dic_W
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As AggregateParameter 
			Get
				If _CodIns_dic_W Is Nothing Then
					_CodIns_dic_W = TearOff.CodIns_dic
				End If
				Return _CodIns_dic_W
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As AggregateParameter 
			Get
				If _CondPag_dic_W Is Nothing Then
					_CondPag_dic_W = TearOff.CondPag_dic
				End If
				Return _CondPag_dic_W
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As AggregateParameter 
			Get
				If _CodForn_dic_W Is Nothing Then
					_CodForn_dic_W = TearOff.CodForn_dic
				End If
				Return _CodForn_dic_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As AggregateParameter 
			Get
				If _CodNacao_dic_W Is Nothing Then
					_CodNacao_dic_W = TearOff.CodNacao_dic
				End If
				Return _CodNacao_dic_W
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As AggregateParameter 
			Get
				If _DescUF_dic_W Is Nothing Then
					_DescUF_dic_W = TearOff.DescUF_dic
				End If
				Return _DescUF_dic_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As AggregateParameter 
			Get
				If _PorcDifICMS_dic_W Is Nothing Then
					_PorcDifICMS_dic_W = TearOff.PorcDifICMS_dic
				End If
				Return _PorcDifICMS_dic_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As AggregateParameter 
			Get
				If _ValorDifICMS_dic_W Is Nothing Then
					_ValorDifICMS_dic_W = TearOff.ValorDifICMS_dic
				End If
				Return _ValorDifICMS_dic_W
			End Get
		End Property


		Private _Empresa_dic_W As AggregateParameter = Nothing
		Private _NumCot_dic_W As AggregateParameter = Nothing
		Private _CodIns_dic_W As AggregateParameter = Nothing
		Private _CondPag_dic_W As AggregateParameter = Nothing
		Private _CodForn_dic_W As AggregateParameter = Nothing
		Private _CodNacao_dic_W As AggregateParameter = Nothing
		Private _DescUF_dic_W As AggregateParameter = Nothing
		Private _PorcDifICMS_dic_W As AggregateParameter = Nothing
		Private _ValorDifICMS_dic_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the nine cached aggregate parameters and flushes them from the Query. Both steps
		''' are needed, or the next property read would register a parameter alongside the stale
		''' ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_dic_W = Nothing
		_NumCot_dic_W = Nothing
		_CodIns_dic_W = Nothing
		_CondPag_dic_W = Nothing
		_CodForn_dic_W = Nothing
		_CodNacao_dic_W = Nothing
		_DescUF_dic_W = Nothing
		_PorcDifICMS_dic_W = Nothing
		_ValorDifICMS_dic_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	


    ''' <summary>
    ''' Created on first read of Joins and handed to Query.SetJoins at that moment, so joins added
    ''' to the proxy later are seen by the query without registering again.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>The tables DiferencaICMSCotacao is joined with, by the name each join is added under.</summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public NotInheritable Class Relations
		Public Const ItensCotacao As String = "ItensCotacao"
	End Class

	''' <summary>
	''' Join list keyed by alias. The Relations constants name the aliases this entity uses.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each indexer read wraps the stored JoinParameter in a new JoinClause, or returns Nothing
		''' when the alias is absent. The JoinClause's cached conditions therefore last only as long
		''' as the caller keeps that object, although the conditions themselves stay on the shared
		''' JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item((JoinedAlias)))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter and exposes a join condition per column of this table, plus
	''' AddJoinCondition for columns of other joined tables.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
				_joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' Created once per JoinClause around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff as TearOffJoinParameter
			
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' First looks in JoinConditions under the bare column name and returns any condition
		''' already stored there. Otherwise it creates an Equal condition tied to the
		''' DiferencaICMSCotacao table and adds it to the join.
		''' </summary>
		Public ReadOnly Property Empresa_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_dic") Then
					where = _clause.JoinConditions("Empresa_dic")
				Else
					' Constructed with an empty string third argument, Equal, False, Nothing and
					' the table name. Only the column name, parameter and table differ between the
					' nine properties.
					where = New JoinCondition(ColumnNames.Empresa_dic, Parameters.Empresa_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumCot_dic") Then
					where = _clause.JoinConditions("NumCot_dic")
				Else
					where = New JoinCondition(ColumnNames.NumCot_dic, Parameters.NumCot_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodIns_dic") Then
					where = _clause.JoinConditions("CodIns_dic")
				Else
					where = New JoinCondition(ColumnNames.CodIns_dic, Parameters.CodIns_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CondPag_dic") Then
					where = _clause.JoinConditions("CondPag_dic")
				Else
					where = New JoinCondition(ColumnNames.CondPag_dic, Parameters.CondPag_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodForn_dic") Then
					where = _clause.JoinConditions("CodForn_dic")
				Else
					where = New JoinCondition(ColumnNames.CodForn_dic, Parameters.CodForn_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodNacao_dic") Then
					where = _clause.JoinConditions("CodNacao_dic")
				Else
					where = New JoinCondition(ColumnNames.CodNacao_dic, Parameters.CodNacao_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DescUF_dic") Then
					where = _clause.JoinConditions("DescUF_dic")
				Else
					where = New JoinCondition(ColumnNames.DescUF_dic, Parameters.DescUF_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("PorcDifICMS_dic") Then
					where = _clause.JoinConditions("PorcDifICMS_dic")
				Else
					where = New JoinCondition(ColumnNames.PorcDifICMS_dic, Parameters.PorcDifICMS_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorDifICMS_dic") Then
					where = _clause.JoinConditions("ValorDifICMS_dic")
				Else
					where = New JoinCondition(ColumnNames.ValorDifICMS_dic, Parameters.ValorDifICMS_dic, "", WhereParameter.Operand.Equal,False,Nothing,"DiferencaICMSCotacao")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
		End Class
		
        ''' <summary>
        ''' Passes the column name to the JoinParameter, which keeps the list of result columns
        ''' taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions as well as this wrapper's nine cached references.
        ''' Clearing only one side would leave the cached properties returning conditions that are
        ''' no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_dic_J = Nothing
            _NumCot_dic_J = Nothing
            _CodIns_dic_J = Nothing
            _CondPag_dic_J = Nothing
            _CodForn_dic_J = Nothing
            _CodNacao_dic_J = Nothing
            _DescUF_dic_J = Nothing
            _PorcDifICMS_dic_J = Nothing
            _ValorDifICMS_dic_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of another join, or of the base table, to this join. The key is the bare
        ''' column name when FromJoinClause is Nothing, and a bracketed alias-qualified name
        ''' otherwise.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = DAL.WhereParameter.Operand.Equal ) As JoinCondition

            Dim ColumnName As string
            
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ' For example, FromJoinClause with alias "ItensCotacao" and the parameter
                ' "@NumCot_dic" give the key "[ItensCotacao].[NumCot_dic]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim Join as JoinCondition
            ' When a condition already exists under that key it is returned unchanged, so an
            ' Operand passed on a later call for the same column has no effect.
            if _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Join = _joinparameter.JoinConditions(ColumnName)
            Else
                Join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Join)
            End If
            Return Join
        End Function

		''' <summary>
		''' The first read goes through TearOff, which may reuse a condition already stored on the
		''' JoinParameter. Later reads return the cached reference.
		''' </summary>
		Public ReadOnly Property Empresa_dic() As JoinCondition
			Get
				If _Empresa_dic_J Is Nothing Then
					_Empresa_dic_J = TearOff.Empresa_dic
				End If
				Return _Empresa_dic_J
			End Get
		End Property

		Public ReadOnly Property NumCot_dic() As JoinCondition
			Get
				If _NumCot_dic_J Is Nothing Then
					_NumCot_dic_J = TearOff.NumCot_dic
				End If
				Return _NumCot_dic_J
			End Get
		End Property

		Public ReadOnly Property CodIns_dic() As JoinCondition
			Get
				If _CodIns_dic_J Is Nothing Then
					_CodIns_dic_J = TearOff.CodIns_dic
				End If
				Return _CodIns_dic_J
			End Get
		End Property

		Public ReadOnly Property CondPag_dic() As JoinCondition
			Get
				If _CondPag_dic_J Is Nothing Then
					_CondPag_dic_J = TearOff.CondPag_dic
				End If
				Return _CondPag_dic_J
			End Get
		End Property

		Public ReadOnly Property CodForn_dic() As JoinCondition
			Get
				If _CodForn_dic_J Is Nothing Then
					_CodForn_dic_J = TearOff.CodForn_dic
				End If
				Return _CodForn_dic_J
			End Get
		End Property

		Public ReadOnly Property CodNacao_dic() As JoinCondition
			Get
				If _CodNacao_dic_J Is Nothing Then
					_CodNacao_dic_J = TearOff.CodNacao_dic
				End If
				Return _CodNacao_dic_J
			End Get
		End Property

		Public ReadOnly Property DescUF_dic() As JoinCondition
			Get
				If _DescUF_dic_J Is Nothing Then
					_DescUF_dic_J = TearOff.DescUF_dic
				End If
				Return _DescUF_dic_J
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_dic() As JoinCondition
			Get
				If _PorcDifICMS_dic_J Is Nothing Then
					_PorcDifICMS_dic_J = TearOff.PorcDifICMS_dic
				End If
				Return _PorcDifICMS_dic_J
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_dic() As JoinCondition
			Get
				If _ValorDifICMS_dic_J Is Nothing Then
					_ValorDifICMS_dic_J = TearOff.ValorDifICMS_dic
				End If
				Return _ValorDifICMS_dic_J
			End Get
		End Property

		Private _Empresa_dic_J as JoinCondition = nothing
        Private _NumCot_dic_J as JoinCondition = nothing
        Private _CodIns_dic_J as JoinCondition = nothing
        Private _CondPag_dic_J as JoinCondition = nothing
        Private _CodForn_dic_J as JoinCondition = nothing
        Private _CodNacao_dic_J as JoinCondition = nothing
        Private _DescUF_dic_J as JoinCondition = nothing
        Private _PorcDifICMS_dic_J as JoinCondition = nothing
        Private _ValorDifICMS_dic_J as JoinCondition = nothing
        Private _joinparameter as JoinParameter 
	End Class	


	''' <summary>
	''' This moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index
	''' 0 or below gives the first row. Index at or past RowCount steps RowCount - 1 times, which
	''' leaves the cursor on the last row. With RowCount 3, Index 2 makes two MoveNext calls and
	''' lands on the third row, while Index 5 makes two and ends on the last row.
	''' </summary>
	Public Overloads Sub Item( Index as Integer)
    	Dim i as Integer
    	
    	' When RowCount is 0, any Index of 0 or more takes this branch. The loop bound is then -2,
    	' so only Rewind runs.
    	if Index >= RowCount then
    		Rewind() 
    		For i = 0 to RowCount - 2
    			MoveNext()
    		Next
    	elseif Index <= 0 then
    		Rewind()
    	else
    		Rewind()
    		For i = 0 To Index - 1
    			MoveNext()
    		Next
    	end if
    End Sub	

#Region "ValidaDadosUtil"

	''' <summary>
	''' The single validation entry point for AddNew, Insert and Alter. Exceptions from
	''' ValidaDadosNotNull pass through unchanged with their stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)
		Try
			ValidaDadosNotNull(objDiferencaICMSCotacaoInfo)

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodForn_dic As Integer, ByVal CodIns_dic As String, ByVal CodNacao_dic As String, ByVal CondPag_dic As Byte, ByVal DescUF_dic As String, ByVal Empresa_dic As Short, ByVal NumCot_dic As Integer)

	End Sub

	''' <summary>
	''' Checks only the three string key columns for Nothing. The names found are collected into one
	''' comma list, so one exception reports every missing column at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)

		Dim strColumnsNotNull As String = ""

		Try
			If (objDiferencaICMSCotacaoInfo.CodIns_dic Is Nothing) Then
				strColumnsNotNull = strColumnsNotNull + "CodIns_dic,"
			End If
			If (objDiferencaICMSCotacaoInfo.CodNacao_dic Is Nothing) Then
				strColumnsNotNull = strColumnsNotNull + "CodNacao_dic,"
			End If
			If (objDiferencaICMSCotacaoInfo.DescUF_dic Is Nothing) Then
				strColumnsNotNull = strColumnsNotNull + "DescUF_dic,"
			End If
			' For example, CodIns_dic and DescUF_dic both Nothing give "CodIns_dic,DescUF_dic,",
			' with the trailing comma kept, as the second argument of ExceptionValoresInvalidos.
			If strColumnsNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strColumnsNotNull)
			End If
		Catch ex As System.Exception
			Throw
		End Try

	End Sub
#End Region


	''' <summary>
	''' Works as an upsert on the loaded rows. When rows are loaded and one with the same key is
	''' found, the cursor stays on it and its values are overwritten. Otherwise a new row is added
	''' and filled.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)
		Try
			ValidaDados(objDiferencaICMSCotacaoInfo)

			' With nothing loaded there is nothing to search, so FindByPrimaryKey is skipped and a
			' row is added directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objDiferencaICMSCotacaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()

				End If

			Else
				MyBase.AddNew()
			End If

			' The seven key columns are copied without null checks; ValidaDados has already
			' rejected Nothing in the three string keys.
			Empresa_dic = objDiferencaICMSCotacaoInfo.Empresa_dic

			NumCot_dic = objDiferencaICMSCotacaoInfo.NumCot_dic

			CodIns_dic = objDiferencaICMSCotacaoInfo.CodIns_dic

			CondPag_dic = objDiferencaICMSCotacaoInfo.CondPag_dic

			CodForn_dic = objDiferencaICMSCotacaoInfo.CodForn_dic

			CodNacao_dic = objDiferencaICMSCotacaoInfo.CodNacao_dic

			DescUF_dic = objDiferencaICMSCotacaoInfo.DescUF_dic

			' For the nullable value columns the null state is copied from the Info object, so a
			' null PorcDifICMS_dic in the Info nulls the column here instead of writing a default
			' number.
			If objDiferencaICMSCotacaoInfo.IsColumnNull(objDiferencaICMSCotacaoInfo.ColumnNames.PorcDifICMS_dic) Then
				Me.SetColumnNull(objDiferencaICMSCotacaoInfo.ColumnNames.PorcDifICMS_dic)
			Else
				PorcDifICMS_dic = objDiferencaICMSCotacaoInfo.PorcDifICMS_dic
			End If

			If objDiferencaICMSCotacaoInfo.IsColumnNull(objDiferencaICMSCotacaoInfo.ColumnNames.ValorDifICMS_dic) Then
				Me.SetColumnNull(objDiferencaICMSCotacaoInfo.ColumnNames.ValorDifICMS_dic)
			Else
				ValorDifICMS_dic = objDiferencaICMSCotacaoInfo.ValorDifICMS_dic
			End If

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info object, then hands it to the base Insert, which writes to the database.
	''' </summary>
	Public Sub Insert(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)
		Try
			ValidaDados(objDiferencaICMSCotacaoInfo)

			MyBase.Insert(objDiferencaICMSCotacaoInfo)

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert before the base Alter applies the update.
	''' </summary>
	Public Sub Alter(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)
		Try
			ValidaDados(objDiferencaICMSCotacaoInfo)

			MyBase.Alter(objDiferencaICMSCotacaoInfo)

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object from the seven key values and routes it through Delete(Info), so both
	''' overloads share the same database delete and in-memory cleanup.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodForn_dic As Integer, ByVal CodIns_dic As String, ByVal CodNacao_dic As String, ByVal CondPag_dic As Byte, ByVal DescUF_dic As String, ByVal Empresa_dic As Short, ByVal NumCot_dic As Integer)
		Try

			ValidaDELETE(CodForn_dic, CodIns_dic, CodNacao_dic, CondPag_dic, DescUF_dic, Empresa_dic, NumCot_dic)

			Dim objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo = New DiferencaICMSCotacaoInfo
			objDiferencaICMSCotacaoInfo.Empresa_dic = Empresa_dic
			objDiferencaICMSCotacaoInfo.NumCot_dic = NumCot_dic
			objDiferencaICMSCotacaoInfo.CodIns_dic = CodIns_dic
			objDiferencaICMSCotacaoInfo.CondPag_dic = CondPag_dic
			objDiferencaICMSCotacaoInfo.CodForn_dic = CodForn_dic
			objDiferencaICMSCotacaoInfo.CodNacao_dic = CodNacao_dic
			objDiferencaICMSCotacaoInfo.DescUF_dic = DescUF_dic

			Delete(objDiferencaICMSCotacaoInfo)

		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes in the database through the base class, then removes the matching row from the
	''' loaded set so the in-memory rows match the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo)
		Dim objMyBase As DiferencaICMSCotacao = New DiferencaICMSCotacao
		Try
			ValidaDELETE(objDiferencaICMSCotacaoInfo.CodForn_dic, objDiferencaICMSCotacaoInfo.CodIns_dic, objDiferencaICMSCotacaoInfo.CodNacao_dic, objDiferencaICMSCotacaoInfo.CondPag_dic, objDiferencaICMSCotacaoInfo.DescUF_dic, objDiferencaICMSCotacaoInfo.Empresa_dic, objDiferencaICMSCotacaoInfo.NumCot_dic)

			MyBase.Delete(objDiferencaICMSCotacaoInfo)

			' With no rows loaded there is no in-memory copy to remove, so the search is skipped.
			If Me.RowCount <> 0 Then
				' Position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back after the row is removed.
				Me.ArmazenarPosicaoEFiltro()

				' Only the seven key fields are copied into a fresh Info object, so
				' FindByPrimaryKey matches on the key alone.
				Dim objDiferencaICMSCotacaoInfoTmp As DiferencaICMSCotacaoInfo = New DiferencaICMSCotacaoInfo
				objDiferencaICMSCotacaoInfoTmp.Empresa_dic = objDiferencaICMSCotacaoInfo.Empresa_dic
				objDiferencaICMSCotacaoInfoTmp.NumCot_dic = objDiferencaICMSCotacaoInfo.NumCot_dic
				objDiferencaICMSCotacaoInfoTmp.CodIns_dic = objDiferencaICMSCotacaoInfo.CodIns_dic
				objDiferencaICMSCotacaoInfoTmp.CondPag_dic = objDiferencaICMSCotacaoInfo.CondPag_dic
				objDiferencaICMSCotacaoInfoTmp.CodForn_dic = objDiferencaICMSCotacaoInfo.CodForn_dic
				objDiferencaICMSCotacaoInfoTmp.CodNacao_dic = objDiferencaICMSCotacaoInfo.CodNacao_dic
				objDiferencaICMSCotacaoInfoTmp.DescUF_dic = objDiferencaICMSCotacaoInfo.DescUF_dic
				Me.FindByPrimaryKey(objDiferencaICMSCotacaoInfoTmp)
				' EOF after the search means the key is not among the loaded rows, and nothing is
				' removed. Otherwise the current row is deleted and its change accepted right
				' away.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent )
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, so the caller's cursor position and filter
				' are back in place either way.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object. When the cursor is at BOF or EOF the Info
	''' object is returned empty.
	''' </summary>
	Public Function GetInfoData() As DiferencaICMSCotacaoInfo

		Dim objDiferencaICMSCotacaoInfo As DiferencaICMSCotacaoInfo = New DiferencaICMSCotacaoInfo

		' Both checks are needed, since either end leaves no current row for the typed getters to
		' read.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objDiferencaICMSCotacaoInfo.Empresa_dic = Empresa_dic

			objDiferencaICMSCotacaoInfo.NumCot_dic = NumCot_dic

			objDiferencaICMSCotacaoInfo.CodIns_dic = CodIns_dic

			objDiferencaICMSCotacaoInfo.CondPag_dic = CondPag_dic

			objDiferencaICMSCotacaoInfo.CodForn_dic = CodForn_dic

			objDiferencaICMSCotacaoInfo.CodNacao_dic = CodNacao_dic

			objDiferencaICMSCotacaoInfo.DescUF_dic = DescUF_dic

			' The value columns are copied only when not null, so the Info object keeps its own
			' null state for them. AddNew(Info) depends on that state when it copies the values
			' back.
			If Not Me.IsColumnNull("PorcDifICMS_dic") Then
				objDiferencaICMSCotacaoInfo.PorcDifICMS_dic = PorcDifICMS_dic
			End If

			If Not Me.IsColumnNull("ValorDifICMS_dic") Then
				objDiferencaICMSCotacaoInfo.ValorDifICMS_dic = ValorDifICMS_dic
			End If

		End If

		Return objDiferencaICMSCotacaoInfo

	End Function

End Class
