' Maps the DistribuicaoLucroGeradaValorProcesso table onto a recordset entity. The base class runs
' the queries; this class supplies the column names, typed parameters and SQL to load, insert,
' update and delete rows keyed on the identity column Id_dlgvp. The table name set as QuerySource
' in the constructor feeds every statement built here. Where, Aggregate and Joins hand out
' builders that register conditions on the entity's shared Query object, and each caches its
' per-column entries so a repeated read registers once until a reset. The CRUD region checks an
' Info object's required fields before delegating to the base, and keeps loaded rows in step after
' deletes.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Concrete entities derive from this class. The Protected Overrides further down are how
''' SqlClientEntity gets its insert, update and delete commands and its key columns, so their column
''' lists and parameter order must stay aligned with the Parameters class.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaValorProcesso
	Inherits SqlClientEntity

#Region " Parametros " 

	''' <summary>
	''' Each property calls UAUADODBUtil.CriaADODBAParameter again on every read instead of storing
	''' a parameter, so code that compares parameters matches them by Name, as GetInsertCommand
	''' does. Every name is the column name prefixed with @, and GetInsertCommand and
	''' AddJoinCondition strip the @ to recover the column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
	
	
		''' <summary>
		''' Integer identity key. Fixed-length types pass 0 as the size, while the VarChar entries
		''' carry their maximum length.
		''' </summary>
		Public Shared ReadOnly Property Id_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgvp", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Iddlgv_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvp", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Empresa_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgvp", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_dlgvp As UAUADODB.Parameter
			Get
				' VarChar limited to 5 characters; Conta_dlgvp further down allows 20.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlgvp", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Num_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_dlgvp", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumParc_dlgvp As UAUADODB.Parameter
			Get
				' SmallInt, matching the Int16 property and the GetShort/SetShort accessors used
				' for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_dlgvp", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataPgto_dlgvp As UAUADODB.Parameter
			Get
				' DateTime parameter, paired with the DateTime property and the date string
				' helpers.
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_dlgvp", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Valor_dlgvp As UAUADODB.Parameter
			Get
				' Unlike the others, this one is built from an ADO DataTypeEnum value with two
				' size arguments, 18 and 2, through a different overload of the factory. It pairs
				' with the Double property Valor_dlgvp.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_dlgvp", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
	
		Public Shared ReadOnly Property Banco_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_dlgvp", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Conta_dlgvp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_dlgvp", SqlDbType.VarChar, 20)
			End Get
		End Property
	

	End Class

#End Region	

#Region "ColumnNames"

	''' <summary>
	''' Exact column names as constants. They key the typed accessors, the null checks, the where,
	''' aggregate and join conditions and the primary-key list, so renaming a column means changing
	''' its string here.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
	
		Public Const Id_dlgvp As String = "Id_dlgvp"
		Public Const Iddlgv_dlgvp As String = "Iddlgv_dlgvp"
		Public Const Empresa_dlgvp As String = "Empresa_dlgvp"
		Public Const Obra_dlgvp As String = "Obra_dlgvp"
		Public Const Num_dlgvp As String = "Num_dlgvp"
		Public Const NumParc_dlgvp As String = "NumParc_dlgvp"
		Public Const DataPgto_dlgvp As String = "DataPgto_dlgvp"
		Public Const Valor_dlgvp As String = "Valor_dlgvp"
		Public Const Banco_dlgvp As String = "Banco_dlgvp"
		Public Const Conta_dlgvp As String = "Conta_dlgvp"
	End class

	''' <summary>
	''' COM-exposed mirror of ColumnNames. The constants class is marked ComVisible(False), so each
	''' column name is republished here as a read-only instance property that returns the same
	''' constant.
	''' </summary>
	<ComClass()>
	Public class DistribuicaoLucroGeradaValorProcessoColumnNames

		Public ReadOnly Property Id_dlgvp As String
			Get
				Return ColumnNames.Id_dlgvp
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvp As String
			Get
				Return ColumnNames.Iddlgv_dlgvp
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvp As String
			Get
				Return ColumnNames.Empresa_dlgvp
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvp As String
			Get
				Return ColumnNames.Obra_dlgvp
			End Get
		End Property

		Public ReadOnly Property Num_dlgvp As String
			Get
				Return ColumnNames.Num_dlgvp
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvp As String
			Get
				Return ColumnNames.NumParc_dlgvp
			End Get
		End Property

		Public ReadOnly Property DataPgto_dlgvp As String
			Get
				Return ColumnNames.DataPgto_dlgvp
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvp As String
			Get
				Return ColumnNames.Valor_dlgvp
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvp As String
			Get
				Return ColumnNames.Banco_dlgvp
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvp As String
			Get
				Return ColumnNames.Conta_dlgvp
			End Get
		End Property

	End class
	
#End Region

	''' <summary>
	''' One Field slot per column for this instance. The matching typed property hands each slot to
	''' GetField together with its column name.
	''' </summary>
	Private fields As New MyFields() 

	Private Class MyFields
	
		Public Property Id_dlgvp As UAUADODB.Field
		Public Property Iddlgv_dlgvp As UAUADODB.Field
		Public Property Empresa_dlgvp As UAUADODB.Field
		Public Property Obra_dlgvp As UAUADODB.Field
		Public Property Num_dlgvp As UAUADODB.Field
		Public Property NumParc_dlgvp As UAUADODB.Field
		Public Property DataPgto_dlgvp As UAUADODB.Field
		Public Property Valor_dlgvp As UAUADODB.Field
		Public Property Banco_dlgvp As UAUADODB.Field
		Public Property Conta_dlgvp As UAUADODB.Field

	End Class

	''' <summary>
	''' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey, the
	''' insert and delete commands and every where registration read it as the table name.
	''' </summary>
	Public Sub New() 
	    MyBase.QuerySource = "DistribuicaoLucroGeradaValorProcesso"
	End Sub
	
	
	''' <summary>
	''' Declared Overloads Overrides because this class also declares AddNew taking an Info object;
	''' the body only forwards to the base.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table with no filter. The Boolean is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	  
	' -------------------------------------------------------------------------------
	'  LoadByPrimaryKey
	' -------------------------------------------------------------------------------

	'  Loads a single row of via the primary key

	' -------------------------------------------------------------------------------
	Public Overridable Function LoadByPrimaryKey( _
					ByVal Id_dlgvp As Int32) As Boolean

		' The list maps the @Id_dlgvp parameter to the key value and is used twice: once to
		' produce the declaration text that opens the batch, and once to bind the value in
		' LoadFromSql.
		Dim parameterList As ListDictionary = New ListDictionary()
		Dim wCouse As String = String.Empty
	
		parameterList.Add(_DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp, Id_dlgvp)
	
		Dim sqlCmdDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
		' wCouse is still empty at this point, so this text ends in WHERE with nothing after it.
		' The key condition from GetWherePrimaryKey is attached afterwards, when sqlCmdDeclare and
		' wCouse are joined in the LoadFromSql call. The full text is the declarations, then
		' SELECT * FROM [DistribuicaoLucroGeradaValorProcesso] WHERE, then the key condition.
		sqlCmdDeclare += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wCouse
		wCouse = Me.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sqlCmdDeclare + wCouse, parameterList)
	End Function

#Region "Where Clause"
   
	''' <summary>
	''' The Static local belongs to this entity instance. The first call builds the names object,
	''' and later calls on the same instance return that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorProcessoColumnNames
		Static pq As DistribuicaoLucroGeradaValorProcessoColumnNames
		If ( pq Is Nothing ) Then
			pq = new DistribuicaoLucroGeradaValorProcessoColumnNames()
		End If
		Return pq
	End Function

	''' <summary>
	''' Each typed accessor reads or writes the current row's field through GetField, which receives
	''' the cached slot and the column name. What a null column yields is left to the base GetX/SetX
	''' helpers; code that must tell null apart uses the s_ variants or IsColumnNull.
	''' </summary>
	Public Overridable Property Id_dlgvp As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Id_dlgvp, ColumnNames.Id_dlgvp))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Id_dlgvp, ColumnNames.Id_dlgvp), value)
	End Set
End Property

	Public Overridable Property Iddlgv_dlgvp As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Iddlgv_dlgvp, ColumnNames.Iddlgv_dlgvp))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Iddlgv_dlgvp, ColumnNames.Iddlgv_dlgvp), value)
	End Set
End Property

	Public Overridable Property Empresa_dlgvp As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Empresa_dlgvp, ColumnNames.Empresa_dlgvp))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Empresa_dlgvp, ColumnNames.Empresa_dlgvp), value)
	End Set
End Property

	Public Overridable Property Obra_dlgvp As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Obra_dlgvp, ColumnNames.Obra_dlgvp))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.Obra_dlgvp, ColumnNames.Obra_dlgvp), value)
	End Set
End Property

	Public Overridable Property Num_dlgvp As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Num_dlgvp, ColumnNames.Num_dlgvp))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Num_dlgvp, ColumnNames.Num_dlgvp), value)
	End Set
End Property

	''' <summary>
	''' Int16 to match the SmallInt parameter, so this property can only carry values from -32768 to
	''' 32767.
	''' </summary>
	Public Overridable Property NumParc_dlgvp As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.NumParc_dlgvp, ColumnNames.NumParc_dlgvp))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(fields.NumParc_dlgvp, ColumnNames.NumParc_dlgvp), value)
	End Set
End Property

	Public Overridable Property DataPgto_dlgvp As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_dlgvp, ColumnNames.DataPgto_dlgvp))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_dlgvp, ColumnNames.DataPgto_dlgvp), value)
	End Set
End Property

	''' <summary>
	''' Double, paired with the adDouble parameter; reads and writes go through GetDouble/SetDouble.
	''' </summary>
	Public Overridable Property Valor_dlgvp As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.Valor_dlgvp, ColumnNames.Valor_dlgvp))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(fields.Valor_dlgvp, ColumnNames.Valor_dlgvp), value)
	End Set
End Property

	Public Overridable Property Banco_dlgvp As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Banco_dlgvp, ColumnNames.Banco_dlgvp))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Banco_dlgvp, ColumnNames.Banco_dlgvp), value)
	End Set
End Property

	Public Overridable Property Conta_dlgvp As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Conta_dlgvp, ColumnNames.Conta_dlgvp))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.Conta_dlgvp, ColumnNames.Conta_dlgvp), value)
	End Set
End Property


	''' <summary>
	''' String view of the column. A null column reads as an empty string, and assigning an empty
	''' string stores null instead of parsing anything. Any other text is converted by
	''' SetIntegerAsString and written through the typed property, so it takes the same setter path
	''' as a direct assignment. For example, s_Id_dlgvp = "" nulls Id_dlgvp, and reading s_Id_dlgvp
	''' back then gives "".
	''' </summary>
	Public Overridable Property s_Id_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Id_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetIntegerAsString(MyBase.GetField(fields.Id_dlgvp, ColumnNames.Id_dlgvp))
		End If
	End Get
	Set
		' Under the Visual Basic = operator a Nothing string compares equal to String.Empty, so
		' assigning Nothing also nulls the column.
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Id_dlgvp)
		Else
			Me.Id_dlgvp = Me.SetIntegerAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Iddlgv_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Iddlgv_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetIntegerAsString(MyBase.GetField(fields.Iddlgv_dlgvp, ColumnNames.Iddlgv_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Iddlgv_dlgvp)
		Else
			Me.Iddlgv_dlgvp = Me.SetIntegerAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Empresa_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Empresa_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetIntegerAsString(MyBase.GetField(fields.Empresa_dlgvp, ColumnNames.Empresa_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Empresa_dlgvp)
		Else
			Me.Empresa_dlgvp = Me.SetIntegerAsString(Value)
		End If
	End Set
End Property

	''' <summary>
	''' For text columns the same rule means an empty Obra_dlgvp cannot be stored through this
	''' property: an assigned "" always becomes null.
	''' </summary>
	Public Overridable Property s_Obra_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Obra_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetStringAsString(MyBase.GetField(fields.Obra_dlgvp, ColumnNames.Obra_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Obra_dlgvp)
		Else
			Me.Obra_dlgvp = Me.SetStringAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Num_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Num_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetIntegerAsString(MyBase.GetField(fields.Num_dlgvp, ColumnNames.Num_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Num_dlgvp)
		Else
			Me.Num_dlgvp = Me.SetIntegerAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_NumParc_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.NumParc_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetShortAsString(MyBase.GetField(fields.NumParc_dlgvp, ColumnNames.NumParc_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.NumParc_dlgvp)
		Else
			Me.NumParc_dlgvp = Me.SetShortAsString(Value)
		End If
	End Set
End Property

	''' <summary>
	''' Date text becomes a DateTime through SetDateTimeAsString and is read back through
	''' GetDateTimeAsString. The text format on both sides is decided by those base helpers.
	''' </summary>
	Public Overridable Property s_DataPgto_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.DataPgto_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_dlgvp, ColumnNames.DataPgto_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.DataPgto_dlgvp)
		Else
			Me.DataPgto_dlgvp = Me.SetDateTimeAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Valor_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Valor_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetDoubleAsString(MyBase.GetField(fields.Valor_dlgvp, ColumnNames.Valor_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Valor_dlgvp)
		Else
			Me.Valor_dlgvp = Me.SetDoubleAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Banco_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Banco_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetIntegerAsString(MyBase.GetField(fields.Banco_dlgvp, ColumnNames.Banco_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Banco_dlgvp)
		Else
			Me.Banco_dlgvp = Me.SetIntegerAsString(Value)
		End If
	End Set
End Property

	Public Overridable Property s_Conta_dlgvp As String
	Get
		If Me.IsColumnNull(ColumnNames.Conta_dlgvp) Then
			Return String.Empty
		Else
			Return Me.GetStringAsString(MyBase.GetField(fields.Conta_dlgvp, ColumnNames.Conta_dlgvp))
		End If
	End Get
	Set
		If String.Empty = Value Then
			Me.SetColumnNull(ColumnNames.Conta_dlgvp)
		Else
			Me.Conta_dlgvp = Me.SetStringAsString(Value)
		End If
	End Set
End Property

	''' <summary>
	''' Created on first read and kept for the life of the entity, so the cached per-column
	''' WhereParameters survive between queries until WhereClauseReset is called.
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
	''' Same lazy creation as Where. The AggregateClause and its cached entries stay with the entity
	''' until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = nothing 
	Public ReadOnly Property Aggregate() As AggregateClause 
	Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
	End Get
End Property


#End Region		

#Region "Insert/Update/Delete Command"

	''' <summary>
	''' Builds a text command whose column list and ? placeholders come from the parameters that
	''' CreateParameters appends. The identity column is left out of the list and returned
	''' separately.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass()
		Dim sqlstr As New StringBuilder()
		Dim paramstr As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
		' The loop skips Id_dlgvp by Name. From the nine remaining parameters it yields
		' [Iddlgv_dlgvp],[Empresa_dlgvp],...,[Conta_dlgvp], plus nine ?, entries, and the trailing
		' comma of each list is cut off below.
		For Each p In cmd.Parameters
			If p.Name <> _DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp.Name Then
				sqlstr.Append("[")
				' Removing the @ turns the parameter name back into the column name; for example,
				' @Obra_dlgvp becomes Obra_dlgvp.
				sqlstr.Append(p.Name.Replace("@", ""))
				sqlstr.Append("],")
				paramstr.Append("?,")
			End If
		Next

		' The Id parameter is fetched from the command by name and switched to output, so the
		' trailing SELECT can hand back the new identity value through it.
		Dim p0 As UAUADODB.Parameter = New ParameterClass()
		p0 = cmd.Parameters.Item(_DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp.Name)
		p0.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' The ? placeholders bind by position. The nine in VALUES match the nine data parameters
		' in CreateParameters order, and the last ?, in SELECT ? = SCOPE_IDENTITY(), matches
		' Id_dlgvp, which CreateParameters appends last. ToString(0, Length - 1) drops the
		' trailing comma from each list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY() " & " ", New Object(3) {Me.QuerySource, sqlstr.ToString(0, sqlstr.Length - 1), paramstr.ToString(0, paramstr.Length - 1), "?"})
		Return cmd

	End Function


	''' <summary>
	''' Uses the same ten parameters, in the same order, as the insert. The statement text comes
	''' from GetSQLUpdate in the base, so reordering CreateParameters affects both commands.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function


	''' <summary>
	''' Needs only the key: one parameter is appended, its declaration text opens the command, and
	''' the DELETE targets the rows matching GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim wClause As New StringBuilder()
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' create a parameters for the where clause. 
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp)

		' Called after Append, so the command it receives already holds @Id_dlgvp. Its text
		' becomes the start of CommandText, and the DELETE is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + _
					Me.GetWherePrimaryKey()


		Return cmd
	End Function


	''' <summary>
	''' Appends one parameter per column in a fixed order, with Id_dlgvp last. GetInsertCommand
	''' depends on that order for positional binding, so any new column belongs before the Id line.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Iddlgv_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Empresa_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Obra_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Num_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.NumParc_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.DataPgto_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Valor_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Banco_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Conta_dlgvp)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp)

	End Sub

	''' <summary>
	''' Both overrides report Id_dlgvp, so the key and the identity are one column: the same column
	''' GetInsertCommand leaves out of its column list and reads back as output.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Id_dlgvp}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Id_dlgvp
	End Function

#End Region	

#Region "Query Where Clause"

	''' <summary>
	''' Holds a reference to the entity, so every condition it creates is registered on that
	''' entity's Query under its QuerySource. Each per-column property caches one WhereParameter,
	''' while TearOff creates and registers a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause) 
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Id_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Iddlgv_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Empresa_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Obra_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Num_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.NumParc_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.DataPgto_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Valor_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Banco_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Conta_dlgvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read registers a condition through TearOff and caches it; later reads return
		''' the same object without registering it again.
		''' </summary>
		Public ReadOnly Property Id_dlgvp() As WhereParameter 
			Get
				If _Id_dlgvp_W Is Nothing Then
					_Id_dlgvp_W = TearOff.Id_dlgvp
				End If
				Return _Id_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvp() As WhereParameter 
			Get
				If _Iddlgv_dlgvp_W Is Nothing Then
					_Iddlgv_dlgvp_W = TearOff.Iddlgv_dlgvp
				End If
				Return _Iddlgv_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvp() As WhereParameter 
			Get
				If _Empresa_dlgvp_W Is Nothing Then
					_Empresa_dlgvp_W = TearOff.Empresa_dlgvp
				End If
				Return _Empresa_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvp() As WhereParameter 
			Get
				If _Obra_dlgvp_W Is Nothing Then
					_Obra_dlgvp_W = TearOff.Obra_dlgvp
				End If
				Return _Obra_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Num_dlgvp() As WhereParameter 
			Get
				If _Num_dlgvp_W Is Nothing Then
					_Num_dlgvp_W = TearOff.Num_dlgvp
				End If
				Return _Num_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvp() As WhereParameter 
			Get
				If _NumParc_dlgvp_W Is Nothing Then
					_NumParc_dlgvp_W = TearOff.NumParc_dlgvp
				End If
				Return _NumParc_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_dlgvp() As WhereParameter 
			Get
				If _DataPgto_dlgvp_W Is Nothing Then
					_DataPgto_dlgvp_W = TearOff.DataPgto_dlgvp
				End If
				Return _DataPgto_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvp() As WhereParameter 
			Get
				If _Valor_dlgvp_W Is Nothing Then
					_Valor_dlgvp_W = TearOff.Valor_dlgvp
				End If
				Return _Valor_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvp() As WhereParameter 
			Get
				If _Banco_dlgvp_W Is Nothing Then
					_Banco_dlgvp_W = TearOff.Banco_dlgvp
				End If
				Return _Banco_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvp() As WhereParameter 
			Get
				If _Conta_dlgvp_W Is Nothing Then
					_Conta_dlgvp_W = TearOff.Conta_dlgvp
				End If
				Return _Conta_dlgvp_W
			End Get
		End Property

		Private _Id_dlgvp_W As WhereParameter = Nothing
		Private _Iddlgv_dlgvp_W As WhereParameter = Nothing
		Private _Empresa_dlgvp_W As WhereParameter = Nothing
		Private _Obra_dlgvp_W As WhereParameter = Nothing
		Private _Num_dlgvp_W As WhereParameter = Nothing
		Private _NumParc_dlgvp_W As WhereParameter = Nothing
		Private _DataPgto_dlgvp_W As WhereParameter = Nothing
		Private _Valor_dlgvp_W As WhereParameter = Nothing
		Private _Banco_dlgvp_W As WhereParameter = Nothing
		Private _Conta_dlgvp_W As WhereParameter = Nothing


		''' <summary>
		''' Clears every cached parameter, then flushes the query's where list. Both steps are
		''' needed: clearing only the cache would leave the old conditions in the query, and
		''' flushing only the query would keep handing out cached objects that were flushed.
		''' </summary>
		Public Sub WhereClauseReset()

		_Id_dlgvp_W = Nothing
		_Iddlgv_dlgvp_W = Nothing
		_Empresa_dlgvp_W = Nothing
		_Obra_dlgvp_W = Nothing
		_Num_dlgvp_W = Nothing
		_NumParc_dlgvp_W = Nothing
		_DataPgto_dlgvp_W = Nothing
		_Valor_dlgvp_W = Nothing
		_Banco_dlgvp_W = Nothing
		_Conta_dlgvp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The tear-off classes reach the entity through this private field of their enclosing
		''' clause, which a nested class is allowed to read.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Cached per-column entries register once on the
	''' entity's Query, and AggregateClauseReset clears the cache and flushes the query's aggregate
	''' list together.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause) 
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Id_dlgvp() As AggregateParameter
				Get
					' Aggregate parameters carry only the column name and the parameter. No
					' operand or QuerySource is passed, unlike the where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Iddlgv_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Empresa_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Obra_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Num_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.NumParc_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.DataPgto_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Valor_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Banco_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_dlgvp, _DistribuicaoLucroGeradaValorProcesso.Parameters.Conta_dlgvp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property Id_dlgvp() As AggregateParameter 
			Get
				If _Id_dlgvp_W Is Nothing Then
					_Id_dlgvp_W = TearOff.Id_dlgvp
				End If 
				Return _Id_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvp() As AggregateParameter 
			Get
				If _Iddlgv_dlgvp_W Is Nothing Then
					_Iddlgv_dlgvp_W = TearOff.Iddlgv_dlgvp
				End If 
				Return _Iddlgv_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvp() As AggregateParameter 
			Get
				If _Empresa_dlgvp_W Is Nothing Then
					_Empresa_dlgvp_W = TearOff.Empresa_dlgvp
				End If 
				Return _Empresa_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvp() As AggregateParameter 
			Get
				If _Obra_dlgvp_W Is Nothing Then
					_Obra_dlgvp_W = TearOff.Obra_dlgvp
				End If 
				Return _Obra_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Num_dlgvp() As AggregateParameter 
			Get
				If _Num_dlgvp_W Is Nothing Then
					_Num_dlgvp_W = TearOff.Num_dlgvp
				End If 
				Return _Num_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvp() As AggregateParameter 
			Get
				If _NumParc_dlgvp_W Is Nothing Then
					_NumParc_dlgvp_W = TearOff.NumParc_dlgvp
				End If 
				Return _NumParc_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_dlgvp() As AggregateParameter 
			Get
				If _DataPgto_dlgvp_W Is Nothing Then
					_DataPgto_dlgvp_W = TearOff.DataPgto_dlgvp
				End If 
				Return _DataPgto_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvp() As AggregateParameter 
			Get
				If _Valor_dlgvp_W Is Nothing Then
					_Valor_dlgvp_W = TearOff.Valor_dlgvp
				End If 
				Return _Valor_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvp() As AggregateParameter 
			Get
				If _Banco_dlgvp_W Is Nothing Then
					_Banco_dlgvp_W = TearOff.Banco_dlgvp
				End If 
				Return _Banco_dlgvp_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvp() As AggregateParameter 
			Get
				If _Conta_dlgvp_W Is Nothing Then
					_Conta_dlgvp_W = TearOff.Conta_dlgvp
				End If 
				Return _Conta_dlgvp_W
			End Get
		End Property

		Private _Id_dlgvp_W As AggregateParameter = Nothing
		Private _Iddlgv_dlgvp_W As AggregateParameter = Nothing
		Private _Empresa_dlgvp_W As AggregateParameter = Nothing
		Private _Obra_dlgvp_W As AggregateParameter = Nothing
		Private _Num_dlgvp_W As AggregateParameter = Nothing
		Private _NumParc_dlgvp_W As AggregateParameter = Nothing
		Private _DataPgto_dlgvp_W As AggregateParameter = Nothing
		Private _Valor_dlgvp_W As AggregateParameter = Nothing
		Private _Banco_dlgvp_W As AggregateParameter = Nothing
		Private _Conta_dlgvp_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()
		_Id_dlgvp_W = Nothing
		_Iddlgv_dlgvp_W = Nothing
		_Empresa_dlgvp_W = Nothing
		_Obra_dlgvp_W = Nothing
		_Num_dlgvp_W = Nothing
		_NumParc_dlgvp_W = Nothing
		_DataPgto_dlgvp_W = Nothing
		_Valor_dlgvp_W = Nothing
		_Banco_dlgvp_W = Nothing
		_Conta_dlgvp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

#Region "Properties" 
	public Sub Item(ByVal Index as Integer)

		' Positions the cursor instead of returning a row. An index at or past RowCount walks
		' every row and leaves the cursor on the last row. Zero or a negative index goes to
		' the first row. Otherwise the cursor moves Index times from the first row, e.g. Index
		' 3 with 10 rows lands on the fourth row. Each call starts again from the first row,
		' so the cost grows with Index. With nothing loaded, any index only rewinds.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 to Me.RowCount -2
				Me.MoveNext()
			Next
			Return
		End If
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		For i As Integer = 0 to Index-1
			Me.MoveNext()
		Next

	End Sub


#End Region  

#Region "Join Enhanced"
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The first read creates the proxy and hands it to Query.SetJoins, so the query and this
	''' property share one list. Later reads return it without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
           Get
               If (_joins Is Nothing) Then
                   _joins = New JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property

	''' <summary>
	''' Wraps one JoinParameter taken from the proxy. It adds typed accessors for join conditions on
	''' this table's columns, and passes result-column choices straight to that JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
		    _joinparameter = JParameter 
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If ( _tearOff Is Nothing ) Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter; ClearResultColumn below removes all such additions in one
		''' call.
		''' </summary>
		Public Sub AddResultColumn( ByVal ColumnName As String )
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's condition dictionary and the cached conditions together.
		''' Otherwise a cached property would keep returning a condition that is no longer in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_dlgvp_J = Nothing
			_Iddlgv_dlgvp_J = Nothing
			_Empresa_dlgvp_J = Nothing
			_Obra_dlgvp_J = Nothing
			_Num_dlgvp_J = Nothing
			_NumParc_dlgvp_J = Nothing
			_DataPgto_dlgvp_J = Nothing
			_Valor_dlgvp_J = Nothing
			_Banco_dlgvp_J = Nothing
			_Conta_dlgvp_J = Nothing
		End Sub

		''' <summary>
		''' Keys each condition by an alias string. When the key is already in JoinConditions, the
		''' existing condition is returned and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
		ByVal ColumnParameter as UAUADODB.Parameter, _
		Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal
								 ) As JoinCondition

			Dim cond As JoinCondition 
			Dim lwAlias as String

			' Without a FromJoinClause the key is just the column name; for example, @Obra_dlgvp
			' gives Obra_dlgvp, the same key the TearOff properties use, so both paths can return
			' one shared condition. With a FromJoinClause whose alias is X, the key becomes
			' [X].[Obra_dlgvp].
			If FromJoinClause is Nothing then
				lwAlias = ColumnParameter.Name.Replace("@","")	
			Else
				lwAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." _
				+ "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			If _joinparameter.JoinConditions.ContainsKey(lwAlias) then
				cond = _joinparameter.JoinConditions(lwAlias)
			Else
				' New conditions made here pass Nothing as the last argument, where the TearOff
				' properties pass the table name.
				cond = new JoinCondition(lwAlias, ColumnParameter, string.Empty, Operand, false, Nothing, Nothing)
				_joinparameter.AddJoinCondition(cond)

			End If
			
			Return cond
	End Function
	

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so
		''' this cache lasts only while the caller keeps the clause; the condition itself stays in
		''' the JoinParameter.
		''' </summary>
		Public ReadOnly Property Id_dlgvp As JoinCondition
			Get
				If ( _Id_dlgvp_J Is Nothing ) Then
					_Id_dlgvp_J = TearOff.Id_dlgvp
				End If
				Return _Id_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvp As JoinCondition
			Get
				If ( _Iddlgv_dlgvp_J Is Nothing ) Then
					_Iddlgv_dlgvp_J = TearOff.Iddlgv_dlgvp
				End If
				Return _Iddlgv_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvp As JoinCondition
			Get
				If ( _Empresa_dlgvp_J Is Nothing ) Then
					_Empresa_dlgvp_J = TearOff.Empresa_dlgvp
				End If
				Return _Empresa_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvp As JoinCondition
			Get
				If ( _Obra_dlgvp_J Is Nothing ) Then
					_Obra_dlgvp_J = TearOff.Obra_dlgvp
				End If
				Return _Obra_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Num_dlgvp As JoinCondition
			Get
				If ( _Num_dlgvp_J Is Nothing ) Then
					_Num_dlgvp_J = TearOff.Num_dlgvp
				End If
				Return _Num_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvp As JoinCondition
			Get
				If ( _NumParc_dlgvp_J Is Nothing ) Then
					_NumParc_dlgvp_J = TearOff.NumParc_dlgvp
				End If
				Return _NumParc_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property DataPgto_dlgvp As JoinCondition
			Get
				If ( _DataPgto_dlgvp_J Is Nothing ) Then
					_DataPgto_dlgvp_J = TearOff.DataPgto_dlgvp
				End If
				Return _DataPgto_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvp As JoinCondition
			Get
				If ( _Valor_dlgvp_J Is Nothing ) Then
					_Valor_dlgvp_J = TearOff.Valor_dlgvp
				End If
				Return _Valor_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvp As JoinCondition
			Get
				If ( _Banco_dlgvp_J Is Nothing ) Then
					_Banco_dlgvp_J = TearOff.Banco_dlgvp
				End If
				Return _Banco_dlgvp_J
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvp As JoinCondition
			Get
				If ( _Conta_dlgvp_J Is Nothing ) Then
					_Conta_dlgvp_J = TearOff.Conta_dlgvp
				End If
				Return _Conta_dlgvp_J
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal paramClause As JoinParameter)
				Me._clause = paramClause
			End Sub
		
			''' <summary>
			''' Each property looks its column name up in JoinConditions first and returns any
			''' existing entry. Repeated reads, or a new JoinClause over the same JoinParameter,
			''' therefore never add a duplicate; only a missing key creates an Equal condition
			''' tagged with the table name.
			''' </summary>
			Public ReadOnly Property Id_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Id_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Id_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Id_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Iddlgv_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Iddlgv_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Iddlgv_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Iddlgv_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Empresa_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Empresa_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Empresa_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Obra_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Obra_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Obra_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Num_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Num_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Num_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Num_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property NumParc_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.NumParc_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.NumParc_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.NumParc_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property DataPgto_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.DataPgto_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.DataPgto_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.DataPgto_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Valor_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Valor_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Valor_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Banco_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Banco_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Banco_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_dlgvp) then
						Return _clause.JoinConditions(ColumnNames.Conta_dlgvp)	
					End If		
					Dim where As New JoinCondition(ColumnNames.Conta_dlgvp , _DistribuicaoLucroGeradaValorProcesso.Parameters.Conta_dlgvp, String.Empty, WhereParameter.Operand.Equal, False, nothing, "DistribuicaoLucroGeradaValorProcesso")
					_clause.AddJoinCondition(Where)
					Return  where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

		Private _Id_dlgvp_J As JoinCondition = Nothing
		Private _Iddlgv_dlgvp_J As JoinCondition = Nothing
		Private _Empresa_dlgvp_J As JoinCondition = Nothing
		Private _Obra_dlgvp_J As JoinCondition = Nothing
		Private _Num_dlgvp_J As JoinCondition = Nothing
		Private _NumParc_dlgvp_J As JoinCondition = Nothing
		Private _DataPgto_dlgvp_J As JoinCondition = Nothing
		Private _Valor_dlgvp_J As JoinCondition = Nothing
		Private _Banco_dlgvp_J As JoinCondition = Nothing
		Private _Conta_dlgvp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The default indexer returns a fresh JoinClause over the stored JoinParameter when the alias
	''' exists, and Nothing otherwise. Callers must check for Nothing before reading conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause 
			Get
				If Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

#End Region  	

#Region "Validação de Dados"

   ''' <summary>
   ''' Validation entry point used by AddNew, Insert and Alter. It consists of the not-null check,
   ''' and its Catch rethrows with Throw, which keeps the original exception and stack trace for the
   ''' caller.
   ''' </summary>
   Private Sub ValidaDados(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo)
       Try
           ValidaDadosNotNull(objDistribuicaoLucroGeradaValorProcessoInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(Id_dlgvp As Int32)
   End Sub


   ''' <summary>
   ''' Collects every missing required field before failing, so one ExceptionValoresInvalidos names
   ''' them all. The list keeps a trailing comma: for example, a missing Obra and Conta give
   ''' Obra_dlgvp,Conta_dlgvp,. Only these three fields are checked here.
   ''' </summary>
   Private Sub ValidaDadosNotNull(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo)
       Dim campos As String = ""
       Try
           If objDistribuicaoLucroGeradaValorProcessoInfo.Obra_dlgvp Is Nothing Then campos += "Obra_dlgvp,"
           If objDistribuicaoLucroGeradaValorProcessoInfo.DataPgto_dlgvp = "#12:00:00 AM#" Then campos += "DataPgto_dlgvp,"
           If objDistribuicaoLucroGeradaValorProcessoInfo.Conta_dlgvp Is Nothing Then campos += "Conta_dlgvp,"
           If campos <> "" Then
               Throw New ExceptionValoresInvalidos("", campos)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub
#End Region

#Region "CRUD"

   ''' <summary>
   ''' With rows loaded, it searches for the Info's key and adds a row only when the search ends at
   ''' EOF; otherwise the fields are written into the row the view is on after the search. With no
   ''' rows loaded, it always adds a new row.
   ''' </summary>
   Public Overloads Sub AddNew(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo)
       Try
           ValidaDados(objDistribuicaoLucroGeradaValorProcessoInfo)
           If Me.RowCount <> 0 Then
               Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorProcessoInfo)
               If Me.DefaultView.EOF Then MyBase.AddNew()
           Else
               MyBase.AddNew()
           End If
           ' Iddlgv_dlgvp is the only column whose null state is copied; the others are assigned
           ' as plain values. Id_dlgvp is not copied, so a found row keeps its key.
           If objDistribuicaoLucroGeradaValorProcessoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorProcessoInfo.ColumnNames.Iddlgv_dlgvp) Then
               Me.SetColumnNull(objDistribuicaoLucroGeradaValorProcessoInfo.ColumnNames.Iddlgv_dlgvp)
           Else
               Me.Iddlgv_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Iddlgv_dlgvp
           End If
           Me.Empresa_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Empresa_dlgvp
           Me.Obra_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Obra_dlgvp
           Me.Num_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Num_dlgvp
           Me.NumParc_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.NumParc_dlgvp
           Me.DataPgto_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.DataPgto_dlgvp
           Me.Valor_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Valor_dlgvp
           Me.Banco_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Banco_dlgvp
           Me.Conta_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Conta_dlgvp
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Validates, lets the base insert the Info, and then returns Id_dlgvp read from that same Info.
   ''' The caller receives whatever value the base call leaves there.
   ''' </summary>
   Public Function Insert(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo) As Int32
       Try
		ValidaDados(objDistribuicaoLucroGeradaValorProcessoInfo)
		MyBase.Insert(objDistribuicaoLucroGeradaValorProcessoInfo)
       	Return objDistribuicaoLucroGeradaValorProcessoInfo.Id_dlgvp
       Catch ex As Exception
           Throw
       End Try
   End Function

   ''' <summary>
   ''' Runs the same validation as Insert; a failed check throws before the base is reached.
   ''' </summary>
   Public Sub Alter(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo)
       Try
           ValidaDados(objDistribuicaoLucroGeradaValorProcessoInfo)
		MyBase.Alter(objDistribuicaoLucroGeradaValorProcessoInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

''' <summary>
''' Wraps the key in a new Info with only Id_dlgvp set and calls the Info overload, so both paths
''' share the local row cleanup.
''' </summary>
Public Sub Delete(Id_dlgvp As Int32)
       Try
           ValidaDELETE(Id_dlgvp)
           Dim objDistribuicaoLucroGeradaValorProcessoInfo As New DistribuicaoLucroGeradaValorProcessoInfo
           objDistribuicaoLucroGeradaValorProcessoInfo.Id_dlgvp = Id_dlgvp
           Delete(objDistribuicaoLucroGeradaValorProcessoInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Deletes through the base. If rows are loaded, it then removes the same row from the local
   ''' view so that row no longer shows up, saving and restoring the caller's position and filter
   ''' around the search.
   ''' </summary>
   Public Sub Delete(objDistribuicaoLucroGeradaValorProcessoInfo As DistribuicaoLucroGeradaValorProcessoInfo)
	Dim objDistribuicaoLucroGeradaValorProcesso As New DistribuicaoLucroGeradaValorProcesso
       Try
           ValidaDELETE(objDistribuicaoLucroGeradaValorProcessoInfo.Id_dlgvp)
           MyBase.Delete(objDistribuicaoLucroGeradaValorProcessoInfo)
		If Me.RowCount <> 0 Then
			Me.ArmazenarPosicaoEFiltro()
			' The lookup uses a fresh Info that carries only the key, not the caller's object.
			Dim obj as New DistribuicaoLucroGeradaValorProcessoInfo
			obj.Id_dlgvp = objDistribuicaoLucroGeradaValorProcessoInfo.Id_dlgvp
			Me.FindByPrimaryKey(obj)
			' At EOF the row was not among the loaded rows, and nothing local is removed;
			' otherwise the current row is deleted from the view.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			' Reached only on the normal path. If the search or the removal throws, the saved
			' position and filter are not restored before the rethrow.
			Me.RestaurarPosicaoFiltro()
		End If
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Public Function GetInfoData() As DistribuicaoLucroGeradaValorProcessoInfo
   Dim objDistribuicaoLucroGeradaValorProcessoInfo As New DistribuicaoLucroGeradaValorProcessoInfo
       ' This is False when EOF or BOF holds, i.e. no row is current. In that case a default
       ' info is returned.
       If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
           objDistribuicaoLucroGeradaValorProcessoInfo.Id_dlgvp = Me.Id_dlgvp
           ' A null Iddlgv_dlgvp leaves the Info's own default in place, matching the null
           ' handling in AddNew. The other columns are read through the typed getters.
           If Not Me.IsColumnNull(ColumnNames.Iddlgv_dlgvp) Then
               objDistribuicaoLucroGeradaValorProcessoInfo.Iddlgv_dlgvp = Me.Iddlgv_dlgvp
           End If
           objDistribuicaoLucroGeradaValorProcessoInfo.Empresa_dlgvp = Me.Empresa_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.Obra_dlgvp = Me.Obra_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.Num_dlgvp = Me.Num_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.NumParc_dlgvp = Me.NumParc_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.DataPgto_dlgvp = Me.DataPgto_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.Valor_dlgvp = Me.Valor_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.Banco_dlgvp = Me.Banco_dlgvp
           objDistribuicaoLucroGeradaValorProcessoInfo.Conta_dlgvp = Me.Conta_dlgvp
       End If
       Return objDistribuicaoLucroGeradaValorProcessoInfo
   End Function

#End Region	

End Class
