' Maps the TabINSS table, keyed by Aliquota_Inss plus DataInicioVig_Inss, onto a SqlClientEntity
' whose typed and string-form properties read and write the row under the cursor. Loads pass
' SELECT text to LoadFromSql. The overridden Get*Command methods build ADODB commands from one
' shared list of seven parameter definitions, so column order and parameter order stay aligned.
' WhereClause, AggregateClause and JoinClause register conditions on the entity's Query, and their
' per-column objects stay cached until the matching reset. The Info-based methods validate a
' TabINSSInfo before delegating to the base class, and AddNew and Delete first locate the key row
' among the loaded rows with FindByPrimaryKey.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Operações das Tabelas de <c>TabINSS</c>.
''' </summary>
Public MustInherit Class _TabINSS
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed property hands its slot to GetField
	''' together with the column name, so a new column needs both a MyFields property and a matching
	''' accessor.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource names the table in every SQL string and where registration in this class, so it
	''' is set before any load or command can be built.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "TabINSS"
	End Sub

#Region "LoadAll Methods"
	''' <summary>
	''' Reads every row of the table with no filter; the Boolean result is whatever LoadFromSql
	''' reports.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Binds the two key values as parameters, in the same order as GetPrimaryKeyFields, and loads
	''' the matching rows. The query text is the output of CriaDeclaracaoParametros followed by the
	''' SELECT on [TabINSS].
	''' </summary>
	Public Overloads Overridable Function LoadByPrimaryKey(ByVal Aliquota_Inss As Double, ByVal DataInicioVig_Inss As DateTime) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim pkWhere As String = ""

		parms.Add(_TabINSS.Parameters.Aliquota_Inss, Aliquota_Inss)
		parms.Add(_TabINSS.Parameters.DataInicioVig_Inss, DataInicioVig_Inss)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' pkWhere is still empty at this point, so this text ends at "WHERE ". The key condition
		' from GetWherePrimaryKey is appended when the query is passed to LoadFromSql at the
		' return.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere
		pkWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(SQL+PKWhere,Parms)
	End Function
	
	''' <summary>
	''' Holds the column names as compile-time constants. The where, aggregate and join tear-offs
	''' use them as the names and lookup keys of the conditions they create.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
Public Class ColumnNames
	
Public Const [Aliquota_Inss] As String = "Aliquota_Inss"
	Public Const [ValorInferior_Inss] As String = "ValorInferior_Inss"
	Public Const [ValorLimite_Inss] As String = "ValorLimite_Inss"
	Public Const [UsrAlt_Inss] As String = "UsrAlt_Inss"
	Public Const [DataAlt_Inss] As String = "DataAlt_Inss"
	Public Const [DataInicioVig_Inss] As String = "DataInicioVig_Inss"
	Public Const [ValorMaiorRet_Inss] As String = "ValorMaiorRet_Inss"
End Class

	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read, naming the parameter "@" plus
	''' the column name. The insert builder strips the "@" to get the column name back, so the two
	''' must stay identical apart from that prefix.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
Public Class Parameters
	
Public Shared ReadOnly Property [Aliquota_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Aliquota_Inss",UAUADODB.DataTypeEnum.adDouble, 8 , 5 )
		End Get
	End Property

Public Shared ReadOnly Property [ValorInferior_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ValorInferior_Inss",UAUADODB.DataTypeEnum.adDouble, 18 , 6 )
		End Get
	End Property

Public Shared ReadOnly Property [ValorLimite_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ValorLimite_Inss",UAUADODB.DataTypeEnum.adDouble, 18 , 6 )
		End Get
	End Property

Public Shared ReadOnly Property [UsrAlt_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Inss",System.Data.SqlDbType.VarChar, 8)
		End Get
	End Property

Public Shared ReadOnly Property [DataAlt_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Inss",System.Data.SqlDbType.DateTime, 0 )
		End Get
	End Property

Public Shared ReadOnly Property [DataInicioVig_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVig_Inss",System.Data.SqlDbType.DateTime, 0 )
		End Get
	End Property

Public Shared ReadOnly Property [ValorMaiorRet_Inss] As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ValorMaiorRet_Inss",UAUADODB.DataTypeEnum.adDouble, 18 , 6 )
		End Get
	End Property

End Class

#Region "ColumnNames - DEPRECATED"

''' <summary>
''' ColumnNames is marked not COM-visible, so COM callers read the same names through this class's
''' instance properties. Its strings must match ColumnNames exactly.
''' </summary>
<ComClass()>
Public Class TabINSSColumnNames

	Public ReadOnly Property [Aliquota_Inss] As String
		Get
			Return "Aliquota_Inss"
		End Get
	End Property

	Public ReadOnly Property [ValorInferior_Inss] As String
		Get
			Return "ValorInferior_Inss"
		End Get
	End Property

	Public ReadOnly Property [ValorLimite_Inss] As String
		Get
			Return "ValorLimite_Inss"
		End Get
	End Property

	Public ReadOnly Property [UsrAlt_Inss] As String
		Get
			Return "UsrAlt_Inss"
		End Get
	End Property

	Public ReadOnly Property [DataAlt_Inss] As String
		Get
			Return "DataAlt_Inss"
		End Get
	End Property

	Public ReadOnly Property [DataInicioVig_Inss] As String
		Get
			Return "DataInicioVig_Inss"
		End Get
	End Property

	Public ReadOnly Property [ValorMaiorRet_Inss] As String
		Get
			Return "ValorMaiorRet_Inss"
		End Get
	End Property


End Class

Dim _columnNames As TabINSSColumnNames
	
''' <summary>
''' Creates the names object on the first call and returns that same instance for this entity
''' afterwards.
''' </summary>
Public Function ColumnNamesCOM() As TabINSSColumnNames
 	If _columnNames Is Nothing Then _columnNames = New TabINSSColumnNames()
	Return _columnNames
End Function
 	
   

	#End Region

	''' <summary>
	''' The typed accessors work on the current row, which depends on the cursor. Position it with a
	''' load, Item or FindByPrimaryKey before reading.
	''' </summary>
	Public Overridable Property [Aliquota_Inss] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Aliquota_Inss,"Aliquota_Inss"))
		End Get
		Set	
			MyBase.SetDouble(MyBase.GetField(fields.Aliquota_Inss,"Aliquota_Inss"), value)
		End Set
	End Property

	Public Overridable Property [ValorInferior_Inss] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorInferior_Inss,"ValorInferior_Inss"))
		End Get
		Set	
			MyBase.SetDouble(MyBase.GetField(fields.ValorInferior_Inss,"ValorInferior_Inss"), value)
		End Set
	End Property

	Public Overridable Property [ValorLimite_Inss] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorLimite_Inss,"ValorLimite_Inss"))
		End Get
		Set	
			MyBase.SetDouble(MyBase.GetField(fields.ValorLimite_Inss,"ValorLimite_Inss"), value)
		End Set
	End Property

	Public Overridable Property [UsrAlt_Inss] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Inss,"UsrAlt_Inss"))
		End Get
		Set	
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Inss,"UsrAlt_Inss"), value)
		End Set
	End Property

	Public Overridable Property [DataAlt_Inss] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Inss,"DataAlt_Inss"))
		End Get
		Set	
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Inss,"DataAlt_Inss"), value)
		End Set
	End Property

	Public Overridable Property [DataInicioVig_Inss] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioVig_Inss,"DataInicioVig_Inss"))
		End Get
		Set	
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicioVig_Inss,"DataInicioVig_Inss"), value)
		End Set
	End Property

	Public Overridable Property [ValorMaiorRet_Inss] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMaiorRet_Inss,"ValorMaiorRet_Inss"))
		End Get
		Set	
			MyBase.SetDouble(MyBase.GetField(fields.ValorMaiorRet_Inss,"ValorMaiorRet_Inss"), value)
		End Set
	End Property

	#Region "String Property Wrappers - For Setting String values"
	''' <summary>
	''' The string wrappers map a null column to an empty string and back. Setting "" nulls the
	''' column, and reading a null column returns "" without calling the typed getter. Any other
	''' text is converted by SetDoubleAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Aliquota_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.Aliquota_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Aliquota_Inss,"Aliquota_Inss"))
		End Get
		Set	
			' The empty check comes first, so "" never reaches the conversion. Only exactly empty
			' text nulls the column; any other text goes to the conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull("Aliquota_Inss")
				Return
			End If
			Aliquota_Inss = MyBase.SetDoubleAsString(value)
		End Set
	End Property

	Public Overridable Property s_ValorInferior_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorInferior_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorInferior_Inss,"ValorInferior_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("ValorInferior_Inss")
				Return
			End If
			ValorInferior_Inss = MyBase.SetDoubleAsString(value)
		End Set
	End Property

	Public Overridable Property s_ValorLimite_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorLimite_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorLimite_Inss,"ValorLimite_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("ValorLimite_Inss")
				Return
			End If
			ValorLimite_Inss = MyBase.SetDoubleAsString(value)
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Inss,"UsrAlt_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_Inss")
				Return
			End If
			UsrAlt_Inss = MyBase.SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_DataAlt_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Inss,"DataAlt_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_Inss")
				Return
			End If
			DataAlt_Inss = MyBase.SetDateTimeAsString(value)
		End Set
	End Property

	Public Overridable Property s_DataInicioVig_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicioVig_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicioVig_Inss,"DataInicioVig_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("DataInicioVig_Inss")
				Return
			End If
			DataInicioVig_Inss = MyBase.SetDateTimeAsString(value)
		End Set
	End Property

	Public Overridable Property s_ValorMaiorRet_Inss As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorMaiorRet_Inss) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMaiorRet_Inss,"ValorMaiorRet_Inss"))
		End Get
		Set	
			If String.Empty = value Then
				MyBase.SetColumnNull("ValorMaiorRet_Inss")
				Return
			End If
			ValorMaiorRet_Inss = MyBase.SetDoubleAsString(value)
		End Set
	End Property


	#End Region	

	#Region "Where Clause"
    Dim _whereClause As WhereClause = Nothing
	
    ''' <summary>
    ''' Created on the first read and kept for the entity's lifetime, so the where parameters cached
    ''' inside it carry over between queries until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property [Where] As WhereClause
	
		Get
			If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
			Return _whereClause
		End Get
	End Property
	
   Dim _aggregateClause As AggregateClause = Nothing
	
    ''' <summary>
    ''' Follows the same lazy, single-instance pattern as Where, but holds the aggregate parameters.
    ''' </summary>
    Public ReadOnly Property [Aggregate] As AggregateClause
	
		Get
			If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' The column list and the placeholder list are built in the same loop over the parameters, so
	''' the Nth "?" binds to the Nth column. With the seven parameters from CreateParameters the
	''' text reads INSERT INTO [TabINSS] ([Aliquota_Inss],...,[ValorMaiorRet_Inss]) VALUES
	''' (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim columns As New System.Text.StringBuilder()
		Dim values As New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma that each loop pass appended. This
		' needs at least one parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same seven parameters as the insert command; the statement text comes from
	''' GetSQLUpdate applied to that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Appends only the two key parameters, in key order. The declaration text built from them by
	''' CriaDeclaracaoParametros comes before the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_TabINSS.Parameters.Aliquota_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.DataInicioVig_Inss)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This is the single source of column order for both insert and update. A new column must be
	''' appended here and also added to Parameters, ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_TabINSS.Parameters.Aliquota_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.ValorInferior_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.ValorLimite_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.UsrAlt_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.DataAlt_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.DataInicioVig_Inss)
		cmd.Parameters.Append(_TabINSS.Parameters.ValorMaiorRet_Inss)
	End Sub

	''' <summary>
	''' Defines a two-column composite key. LoadByPrimaryKey, GetDeleteCommand and both Delete
	''' overloads pass exactly these two values, so changing the key means changing each of them.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Aliquota_Inss", "DataInicioVig_Inss"}
	End Function

	''' <summary>
	''' Positions the cursor by stepping forward from the first row. An index of 0 or less goes
	''' to the first row. An index of RowCount or more steps RowCount - 1 times. For example,
	''' Index 2 means Rewind followed by two MoveNext calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' With RowCount 0 this branch runs for any index of 0 or more. The loop from 0 to -2 then
		' takes no steps, so only the Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub
	
	Dim _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is handed to Query.SetJoins only on the first read; later reads return that same
	''' registered list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property



	Private Class MyFields
		     
    Public Property Aliquota_Inss As UAUADODB.Field
	      
    Public Property ValorInferior_Inss As UAUADODB.Field
	      
    Public Property ValorLimite_Inss As UAUADODB.Field
	      
    Public Property UsrAlt_Inss As UAUADODB.Field
	      
    Public Property DataAlt_Inss As UAUADODB.Field
	      
    Public Property DataInicioVig_Inss As UAUADODB.Field
	      
    Public Property ValorMaiorRet_Inss As UAUADODB.Field
	
	End Class

	''' <summary>
	''' Builds equality conditions per column. Each read of a TearOff property creates and registers
	''' a new WhereParameter. The same-named properties on this class cache the first one, so
	''' repeated reads of them add only one condition, while repeated TearOff reads add one per
	''' read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class WhereClause

	#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(false)>Public class TearOffWhereParameter
		
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property [Aliquota_Inss] As WhereParameter

			Get
				' Each read registers a new condition, defaulting to Equal, with the query under
				' QuerySource, then returns it so the caller can configure it.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[Aliquota_Inss], Parameters.[Aliquota_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorInferior_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ValorInferior_Inss], Parameters.[ValorInferior_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorLimite_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ValorLimite_Inss], Parameters.[ValorLimite_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrAlt_Inss], Parameters.[UsrAlt_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAlt_Inss], Parameters.[DataAlt_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataInicioVig_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataInicioVig_Inss], Parameters.[DataInicioVig_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorMaiorRet_Inss] As WhereParameter

			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ValorMaiorRet_Inss], Parameters.[ValorMaiorRet_Inss], WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		Private _clause as WhereClause
	End Class
	#End Region	

    ''' <summary>
    ''' Cached per clause: the first read takes a TearOff parameter, and later reads return that
    ''' same object without registering another.
    ''' </summary>
    Public ReadOnly Property Aliquota_Inss() As WhereParameter 
		Get
			If _Aliquota_Inss_W Is Nothing Then
				_Aliquota_Inss_W = TearOff.[Aliquota_Inss]
			End If
			Return _Aliquota_Inss_W
		End Get
	End Property

    Public ReadOnly Property ValorInferior_Inss() As WhereParameter 
		Get
			If _ValorInferior_Inss_W Is Nothing Then
				_ValorInferior_Inss_W = TearOff.[ValorInferior_Inss]
			End If
			Return _ValorInferior_Inss_W
		End Get
	End Property

    Public ReadOnly Property ValorLimite_Inss() As WhereParameter 
		Get
			If _ValorLimite_Inss_W Is Nothing Then
				_ValorLimite_Inss_W = TearOff.[ValorLimite_Inss]
			End If
			Return _ValorLimite_Inss_W
		End Get
	End Property

    Public ReadOnly Property UsrAlt_Inss() As WhereParameter 
		Get
			If _UsrAlt_Inss_W Is Nothing Then
				_UsrAlt_Inss_W = TearOff.[UsrAlt_Inss]
			End If
			Return _UsrAlt_Inss_W
		End Get
	End Property

    Public ReadOnly Property DataAlt_Inss() As WhereParameter 
		Get
			If _DataAlt_Inss_W Is Nothing Then
				_DataAlt_Inss_W = TearOff.[DataAlt_Inss]
			End If
			Return _DataAlt_Inss_W
		End Get
	End Property

    Public ReadOnly Property DataInicioVig_Inss() As WhereParameter 
		Get
			If _DataInicioVig_Inss_W Is Nothing Then
				_DataInicioVig_Inss_W = TearOff.[DataInicioVig_Inss]
			End If
			Return _DataInicioVig_Inss_W
		End Get
	End Property

    Public ReadOnly Property ValorMaiorRet_Inss() As WhereParameter 
		Get
			If _ValorMaiorRet_Inss_W Is Nothing Then
				_ValorMaiorRet_Inss_W = TearOff.[ValorMaiorRet_Inss]
			End If
			Return _ValorMaiorRet_Inss_W
		End Get
	End Property


	Private _Aliquota_Inss_W As WhereParameter = Nothing
    Private _ValorInferior_Inss_W As WhereParameter = Nothing
    Private _ValorLimite_Inss_W As WhereParameter = Nothing
    Private _UsrAlt_Inss_W As WhereParameter = Nothing
    Private _DataAlt_Inss_W As WhereParameter = Nothing
    Private _DataInicioVig_Inss_W As WhereParameter = Nothing
    Private _ValorMaiorRet_Inss_W As WhereParameter = Nothing

	''' <summary>
	''' Clearing the caches and flushing the query go together. Flushing alone would leave the
	''' cached properties returning parameters that are no longer in the query. Clearing alone would
	''' leave the old conditions applied.
	''' </summary>
	Public Sub WhereClauseReset()

	_Aliquota_Inss_W = Nothing
	_ValorInferior_Inss_W = Nothing
	_ValorLimite_Inss_W = Nothing
	_UsrAlt_Inss_W = Nothing
	_DataAlt_Inss_W = Nothing
	_DataInicioVig_Inss_W = Nothing
	_ValorMaiorRet_Inss_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' Creates one tear-off per clause, bound to this clause so that it can reach the entity's
	''' Query.
	''' </summary>
	Private _tearOff As TearOffWhereParameter = Nothing
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Mirrors WhereClause for aggregates. Each TearOff read adds a new AggregateParameter, while
	''' the cached properties add one per column until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class AggregateClause

	#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(false)>Public class TearOffAggregateParameter
		
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub


	Public ReadOnly Property [Aliquota_Inss] As AggregateParameter

			Get
				' Registered without a table name, unlike where parameters, which pass
				' QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Aliquota_Inss], Parameters.[Aliquota_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [ValorInferior_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ValorInferior_Inss], Parameters.[ValorInferior_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [ValorLimite_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ValorLimite_Inss], Parameters.[ValorLimite_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [UsrAlt_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrAlt_Inss], Parameters.[UsrAlt_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [DataAlt_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAlt_Inss], Parameters.[DataAlt_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [DataInicioVig_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataInicioVig_Inss], Parameters.[DataInicioVig_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	Public ReadOnly Property [ValorMaiorRet_Inss] As AggregateParameter

			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ValorMaiorRet_Inss], Parameters.[ValorMaiorRet_Inss])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
		Private _clause as AggregateClause
	End Class
	#End Region	

	Public ReadOnly Property Aliquota_Inss() As AggregateParameter
		Get
			If _Aliquota_Inss_W Is Nothing Then
				_Aliquota_Inss_W = TearOff.[Aliquota_Inss]
			End If
			Return _Aliquota_Inss_W
		End Get
	End Property

	Public ReadOnly Property ValorInferior_Inss() As AggregateParameter
		Get
			If _ValorInferior_Inss_W Is Nothing Then
				_ValorInferior_Inss_W = TearOff.[ValorInferior_Inss]
			End If
			Return _ValorInferior_Inss_W
		End Get
	End Property

	Public ReadOnly Property ValorLimite_Inss() As AggregateParameter
		Get
			If _ValorLimite_Inss_W Is Nothing Then
				_ValorLimite_Inss_W = TearOff.[ValorLimite_Inss]
			End If
			Return _ValorLimite_Inss_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_Inss() As AggregateParameter
		Get
			If _UsrAlt_Inss_W Is Nothing Then
				_UsrAlt_Inss_W = TearOff.[UsrAlt_Inss]
			End If
			Return _UsrAlt_Inss_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_Inss() As AggregateParameter
		Get
			If _DataAlt_Inss_W Is Nothing Then
				_DataAlt_Inss_W = TearOff.[DataAlt_Inss]
			End If
			Return _DataAlt_Inss_W
		End Get
	End Property

	Public ReadOnly Property DataInicioVig_Inss() As AggregateParameter
		Get
			If _DataInicioVig_Inss_W Is Nothing Then
				_DataInicioVig_Inss_W = TearOff.[DataInicioVig_Inss]
			End If
			Return _DataInicioVig_Inss_W
		End Get
	End Property

	Public ReadOnly Property ValorMaiorRet_Inss() As AggregateParameter
		Get
			If _ValorMaiorRet_Inss_W Is Nothing Then
				_ValorMaiorRet_Inss_W = TearOff.[ValorMaiorRet_Inss]
			End If
			Return _ValorMaiorRet_Inss_W
		End Get
	End Property

		Private _Aliquota_Inss_W As AggregateParameter = Nothing
    Private _ValorInferior_Inss_W As AggregateParameter = Nothing
    Private _ValorLimite_Inss_W As AggregateParameter = Nothing
    Private _UsrAlt_Inss_W As AggregateParameter = Nothing
    Private _DataAlt_Inss_W As AggregateParameter = Nothing
    Private _DataInicioVig_Inss_W As AggregateParameter = Nothing
    Private _ValorMaiorRet_Inss_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached aggregate parameters and flushes them from the query in one step, for the
	''' same reason as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

		_Aliquota_Inss_W = Nothing
		_ValorInferior_Inss_W = Nothing
		_ValorLimite_Inss_W = Nothing
		_UsrAlt_Inss_W = Nothing
		_DataAlt_Inss_W = Nothing
		_DataInicioVig_Inss_W = Nothing
		_ValorMaiorRet_Inss_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _tearOff As TearOffAggregateParameter = Nothing
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _entity As BusinessEntity
	End Class	

	#End Region

	#Region "Aliquota_Inss"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Result columns and join conditions are stored
	''' on that JoinParameter, while the per-column JoinCondition caches live on this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub		

		Public Sub ClearResultColumn()
		   _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the stored conditions and the cached per-column references together, so no cached
		''' property keeps returning a removed condition.
		''' </summary>
		Protected sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Aliquota_Inss_J = Nothing
			_ValorInferior_Inss_J = Nothing
			_ValorLimite_Inss_J = Nothing
			_UsrAlt_Inss_J = Nothing
			_DataAlt_Inss_J = Nothing
			_DataInicioVig_Inss_J = Nothing
			_ValorMaiorRet_Inss_J = Nothing
		End sub
		
		''' <summary>
		''' Keys conditions by source column text. With no FromJoinClause the key is the bare
		''' column, e.g. "Aliquota_Inss". With a FromJoinClause whose alias is T1 it becomes
		''' "[T1].[Aliquota_Inss]". A second call with the same key returns the first condition and
		''' ignores the Operand passed.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, _
									Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim retjoincondition As JoinCondition
			Dim FromColumnParameterName As String 
			if (FromJoinClause Is Nothing) Then
				FromColumnParameterName = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"	
			End If				
			'verifica se ja existe a chave na collection
			If (_joinparameter.JoinConditions.ContainsKey(FromColumnParameterName)) Then
				 retjoincondition = _joinparameter.JoinConditions(FromColumnParameterName)
			Else
				 ' New conditions get an empty value and no table name, unlike those created by
				 ' the tear-off, which carry "TabINSS".
				 retjoincondition = new JoinCondition(FromColumnParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(retjoincondition)
			End If	
			Return retjoincondition
		End Function
		
		
    ''' <summary>
    ''' Cached only on this JoinClause instance. JoinsProxy returns a new JoinClause on each lookup,
    ''' so this cache starts empty each time, but the tear-off still finds the stored condition by
    ''' column name.
    ''' </summary>
    Public ReadOnly Property Aliquota_Inss() As JoinCondition 
		Get
			If _Aliquota_Inss_J Is Nothing Then
				_Aliquota_Inss_J = TearOff.[Aliquota_Inss]
			End If
			Return _Aliquota_Inss_J
		End Get
	End Property

    Public ReadOnly Property ValorInferior_Inss() As JoinCondition 
		Get
			If _ValorInferior_Inss_J Is Nothing Then
				_ValorInferior_Inss_J = TearOff.[ValorInferior_Inss]
			End If
			Return _ValorInferior_Inss_J
		End Get
	End Property

    Public ReadOnly Property ValorLimite_Inss() As JoinCondition 
		Get
			If _ValorLimite_Inss_J Is Nothing Then
				_ValorLimite_Inss_J = TearOff.[ValorLimite_Inss]
			End If
			Return _ValorLimite_Inss_J
		End Get
	End Property

    Public ReadOnly Property UsrAlt_Inss() As JoinCondition 
		Get
			If _UsrAlt_Inss_J Is Nothing Then
				_UsrAlt_Inss_J = TearOff.[UsrAlt_Inss]
			End If
			Return _UsrAlt_Inss_J
		End Get
	End Property

    Public ReadOnly Property DataAlt_Inss() As JoinCondition 
		Get
			If _DataAlt_Inss_J Is Nothing Then
				_DataAlt_Inss_J = TearOff.[DataAlt_Inss]
			End If
			Return _DataAlt_Inss_J
		End Get
	End Property

    Public ReadOnly Property DataInicioVig_Inss() As JoinCondition 
		Get
			If _DataInicioVig_Inss_J Is Nothing Then
				_DataInicioVig_Inss_J = TearOff.[DataInicioVig_Inss]
			End If
			Return _DataInicioVig_Inss_J
		End Get
	End Property

    Public ReadOnly Property ValorMaiorRet_Inss() As JoinCondition 
		Get
			If _ValorMaiorRet_Inss_J Is Nothing Then
				_ValorMaiorRet_Inss_J = TearOff.[ValorMaiorRet_Inss]
			End If
			Return _ValorMaiorRet_Inss_J
		End Get
	End Property


	Private _Aliquota_Inss_J As JoinCondition = Nothing
    Private _ValorInferior_Inss_J As JoinCondition = Nothing
    Private _ValorLimite_Inss_J As JoinCondition = Nothing
    Private _UsrAlt_Inss_J As JoinCondition = Nothing
    Private _DataAlt_Inss_J As JoinCondition = Nothing
    Private _DataInicioVig_Inss_J As JoinCondition = Nothing
    Private _ValorMaiorRet_Inss_J As JoinCondition = Nothing


		
		

		''' <summary>
		''' Looks in JoinConditions first, keyed by the bare column name, so several JoinClause
		''' wrappers over one JoinParameter share one condition per column. AddJoinCondition with no
		''' FromJoinClause uses that same key.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
	
	Public ReadOnly Property [Aliquota_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[Aliquota_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[Aliquota_Inss])
				Else	
					' Created with Equal and the table name "TabINSS", then stored so that the
					' next lookup finds it.
					where = new JoinCondition(ColumnNames.[Aliquota_Inss], Parameters.[Aliquota_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [ValorInferior_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[ValorInferior_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[ValorInferior_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[ValorInferior_Inss], Parameters.[ValorInferior_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [ValorLimite_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[ValorLimite_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[ValorLimite_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[ValorLimite_Inss], Parameters.[ValorLimite_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [UsrAlt_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[UsrAlt_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[UsrAlt_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[UsrAlt_Inss], Parameters.[UsrAlt_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [DataAlt_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[DataAlt_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[DataAlt_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[DataAlt_Inss], Parameters.[DataAlt_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [DataInicioVig_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[DataInicioVig_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[DataInicioVig_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[DataInicioVig_Inss], Parameters.[DataInicioVig_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property

	Public ReadOnly Property [ValorMaiorRet_Inss] As JoinCondition

			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.[ValorMaiorRet_Inss]) Then
					where = _clause.JoinConditions(ColumnNames.[ValorMaiorRet_Inss])
				Else	
					where = new JoinCondition(ColumnNames.[ValorMaiorRet_Inss], Parameters.[ValorMaiorRet_Inss], "", WhereParameter.Operand.Equal, False, Nothing, "TabINSS")
		        	 _clause.AddJoinCondition(where)				
		        End If
				Return where

			End Get
		End Property
			Private _clause as JoinParameter
		End Class
		''' <summary>
		''' Bound to the wrapped JoinParameter rather than to this wrapper, and created on the first
		''' read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		Private _joinparameter As JoinParameter
	End Class	
	
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
	    Inherits DynamicQuery.ListJoinsParameter 
		''' <summary>
		''' Shadows the base indexer and wraps the found JoinParameter in a new JoinClause on each
		''' lookup. An alias that is not in the list yields Nothing, so callers must check the
		''' result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region	

	''' <summary>
	''' Wraps ValidaDadosNotNull; the bare Throw rethrows the same exception with its stack trace
	''' intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objTabINSSInfo As TabINSSInfo)

		Try

			Me.ValidaDadosNotNull(objTabINSSInfo)

		Catch ex As Exception			

			Throw
					
		End Try
			
	End Sub
	
	Private Sub ValidaDELETE(ByVal Aliquota_Inss As Double, ByVal DataInicioVig_Inss As DateTime)

	End Sub
	
	''' <summary>
	''' Collects the names of all failing fields before throwing, so one exception reports every
	''' problem. For example, a Nothing UsrAlt_Inss plus a DataAlt_Inss equal to the compared
	''' literal gives "UsrAlt_Inss,DataAlt_Inss," with its trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTabINSSInfo As TabINSSInfo)
		Dim strErrosCampo As String = ""

		Try
               ' Rejects only Nothing; an empty string passes this check.
               If objTabINSSInfo.UsrAlt_Inss Is Nothing Then
                   strErrosCampo &= "UsrAlt_Inss,"
		    End If

               If objTabINSSInfo.DataAlt_Inss = "#12:00:00 AM#" Then
                   strErrosCampo &= "DataAlt_Inss,"
               End If
			
			If objTabINSSInfo.DataInicioVig_Inss = "#12:00:00 AM#" Then
                   strErrosCampo &= "DataInicioVig_Inss,"
               End If

			
			' ExceptionValoresInvalidos receives the comma-separated field list as its second
			' argument.
			If strErrosCampo <> "" Then
				Throw New ExceptionValoresInvalidos("",  strErrosCampo)
			End If
			
		Catch ex As Exception			

			Throw
					
		End Try					
		
	End Sub

       ''' <summary>
       ''' Validates first. If a loaded row has the same key, that row is overwritten; otherwise a
       ''' row is added, and with no rows loaded a row is always added. All seven fields, including
       ''' the key, are then set from the Info.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objTabINSSInfo As TabINSSInfo)

           Try

               Me.ValidaDados(objTabINSSInfo)

               If Me.RowCount <> 0 Then

                   Me.FindByPrimaryKey(objTabINSSInfo)
                   ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
                   ' cursor stays on the match, and the assignments below update that row in
                   ' place.
                   If Me.DefaultView.EOF() Then
                       MyBase.AddNew()
                   End If

               Else
                   MyBase.AddNew()
               End If

               Me.Aliquota_Inss = objTabINSSInfo.Aliquota_Inss
               Me.ValorInferior_Inss = objTabINSSInfo.ValorInferior_Inss
               Me.ValorLimite_Inss = objTabINSSInfo.ValorLimite_Inss
               Me.UsrAlt_Inss = objTabINSSInfo.UsrAlt_Inss
               Me.DataAlt_Inss = objTabINSSInfo.DataAlt_Inss
               Me.DataInicioVig_Inss = objTabINSSInfo.DataInicioVig_Inss
               Me.ValorMaiorRet_Inss = objTabINSSInfo.ValorMaiorRet_Inss

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Validation runs before the base insert, so an Info that fails ValidaDadosNotNull never
       ''' reaches MyBase.Insert.
       ''' </summary>
       Public Sub Insert(ByVal objTabINSSInfo As TabINSSInfo)

		Try
		
			Me.ValidaDados(objTabINSSInfo)
	
			MyBase.Insert(objTabINSSInfo)
			
		Catch ex As Exception			

			Throw
					
		End Try		
			
	End Sub
	
	''' <summary>
	''' Uses the same order as Insert: validate, then call MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objTabINSSInfo As TabINSSInfo)

		Try
		
			Me.ValidaDados(objTabINSSInfo)		
		
			MyBase.Alter(objTabINSSInfo)				

		Catch ex As Exception			

			Throw
					
		End Try	
		
	End Sub
	
	
       ''' <summary>
       ''' Builds an Info that carries only the two key fields and hands it to the Info overload;
       ''' the other fields keep their defaults.
       ''' </summary>
       Public Overloads Sub Delete(ByVal Aliquota_Inss As Double, ByVal DataInicioVig_Inss As Date)

           Try

               Me.ValidaDELETE(Aliquota_Inss, DataInicioVig_Inss)

               Dim objTabINSSInfo As New TabINSSInfo

               objTabINSSInfo.Aliquota_Inss = Aliquota_Inss
               objTabINSSInfo.DataInicioVig_Inss = DataInicioVig_Inss

               Me.Delete(objTabINSSInfo)

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Deletes through the base class first, then removes the same key from the loaded rows so
       ''' the in-memory set stays in step.
       ''' </summary>
       Public Overloads Sub Delete(ByVal objTabINSSInfo As TabINSSInfo)
           Dim objTabINSS As New TabINSS

           Try

               Me.ValidaDELETE(objTabINSSInfo.Aliquota_Inss, objTabINSSInfo.DataInicioVig_Inss)

               MyBase.Delete(objTabINSSInfo)

               ' With no rows loaded there is nothing local to remove.
               If Me.RowCount <> 0 Then
                   ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                   ' restored after the delete, so the caller's view is kept apart from the
                   ' removed row.
                   Me.ArmazenarPosicaoEFiltro()

                   Dim objTabParmInfo As New TabINSSInfo

                   objTabParmInfo.Aliquota_Inss = objTabINSSInfo.Aliquota_Inss
                   objTabParmInfo.DataInicioVig_Inss = objTabINSSInfo.DataInicioVig_Inss
                   Me.FindByPrimaryKey(objTabParmInfo)

                   ' A key that is not among the loaded rows leaves them untouched.
                   If Not Me.DefaultView.EOF() Then
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If

                   Me.RestaurarPosicaoFiltro()

               End If

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Copies the current row's seven fields into a new TabINSSInfo, the reverse of
       ''' AddNew(Info).
       ''' </summary>
       Public Function GetInfoData() As TabINSSInfo

           Dim objInfo As New TabINSSInfo

           ' Fields are copied unless the view is at BOF or at EOF, with no current row. In
           ' that case an Info with default field values is returned.
           If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then
               objInfo.Aliquota_Inss = Me.Aliquota_Inss
               objInfo.ValorInferior_Inss = Me.ValorInferior_Inss
               objInfo.ValorLimite_Inss = Me.ValorLimite_Inss
               objInfo.UsrAlt_Inss = Me.UsrAlt_Inss
               objInfo.DataAlt_Inss = Me.DataAlt_Inss
               objInfo.DataInicioVig_Inss = Me.DataInicioVig_Inss
               objInfo.ValorMaiorRet_Inss = Me.ValorMaiorRet_Inss

           End If

           Return objInfo

       End Function


End Class
