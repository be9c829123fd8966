' Maps rows of the ParcelaClientesCobranca table to a typed entity built on SqlClientEntity, with
' eight columns read and written through typed properties and through s_ text properties that turn
' an empty string into NULL. Loading runs SQL text whose parameter declarations come from
' UAUADODBUtil. The insert, update and delete commands are assembled from the shared Parameters
' factory, and Id_pcc is the identity key that the insert reads back from SCOPE_IDENTITY. Nested
' Where, Aggregate and join helpers create parameter objects, register them with the base Query
' and cache one per column until their reset methods clear them. AddNew, Insert and Alter check
' the Info's required strings before acting, and Delete also removes the matching row from the
' loaded set.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' The constructor fixes QuerySource, which every SQL text built in this class uses as its table
''' name, so derived classes inherit the table binding unchanged.
''' </summary>
Public MustInherit Class _ParcelaClientesCobranca 
			Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One Field slot per column; each typed property passes its slot to GetField together with the
	''' column name.
	''' </summary>
	Private fields as MyFields = new MyFields
	''' <summary>
	''' Created on the first read of Where and then kept, so the per-column parameters cached inside
	''' it persist across queries until WhereClauseReset runs.
	''' </summary>
	Private _whereClause as WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept in the same way, until AggregateClauseReset
	''' runs.
	''' </summary>
	Private _aggregateClause as AggregateClause = Nothing

	''' <summary>
	''' Created, and registered with the base Query, on the first read of Joins.
	''' </summary>
	Private _joins as JoinsProxy = Nothing



	Public Sub New() 
		Me.QuerySource = "ParcelaClientesCobranca"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub		

	Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		' Passing Nothing for the parameter list sends plain text with no bound values; the caller
		' gets whatever LoadFromSql reports.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_pcc As Int64) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The dictionary maps the Id_pcc parameter object to the requested key;
		' CriaDeclaracaoParametros turns it into the text placed ahead of the SELECT.
		parameters.Add(_ParcelaClientesCobranca.Parameters.Id_pcc, Id_pcc)

		Dim strParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still empty here, so the text ends with WHERE. The key predicate is
		' added when the LoadFromSql call below appends the value assigned next.
		strParametros = strParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey() 

		Return Me.LoadFromSql(strParametros & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private _ColumnNames As ParcelaClientesCobrancaColumnNames
	Public Function ColumnNamesCOM() As ParcelaClientesCobrancaColumnNames

		' Built on first call and then reused, so every call returns the same names object.
		If  _ColumnNames Is Nothing Then _ColumnNames = new ParcelaClientesCobrancaColumnNames()

		Return _ColumnNames
	End Function


	''' <summary>
	''' The typed properties go through the base class by column name. Each CLR type matches its
	''' parameter's SQL type: Id_pcc is Int64 for BigInt, Empresa_pcc is Int16 for SmallInt, and the
	''' Int columns are Int32.
	''' </summary>
	Public Overridable Property Id_pcc As Int64
		Get
			Return MyBase.GetLong(Me.GetField(fields.Id_pcc,"Id_pcc"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(Me.GetField(fields.Id_pcc,"Id_pcc"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_pcc As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_pcc,"Empresa_pcc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(Me.GetField(fields.Empresa_pcc,"Empresa_pcc"), Value)
		End Set
	End Property

	Public Overridable Property Obra_pcc As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Obra_pcc,"Obra_pcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Obra_pcc,"Obra_pcc"), Value)
		End Set
	End Property

	Public Overridable Property NumVend_pcc As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumVend_pcc,"NumVend_pcc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumVend_pcc,"NumVend_pcc"), Value)
		End Set
	End Property

	Public Overridable Property NumParc_pcc As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumParc_pcc,"NumParc_pcc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumParc_pcc,"NumParc_pcc"), Value)
		End Set
	End Property

	Public Overridable Property NumParcGer_pcc As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumParcGer_pcc,"NumParcGer_pcc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumParcGer_pcc,"NumParcGer_pcc"), Value)
		End Set
	End Property

	Public Overridable Property TipoParc_pcc As String
		Get
			Return MyBase.GetString(Me.GetField(fields.TipoParc_pcc,"TipoParc_pcc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.TipoParc_pcc,"TipoParc_pcc"), Value)
		End Set
	End Property

	Public Overridable Property Cliente_pcc As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Cliente_pcc,"Cliente_pcc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(fields.Cliente_pcc,"Cliente_pcc"), Value)
		End Set
	End Property


	''' <summary>
	''' A NULL column reads as String.Empty, and assigning String.Empty stores NULL, so the text
	''' form round-trips NULL as "". Any other text goes through the matching SetXAsString
	''' conversion and then the typed setter; for example, s_Id_pcc = "25" ends with Id_pcc set from
	''' SetLongAsString("25").
	''' </summary>
	Public Overridable Property s_Id_pcc As String
		Get
			If Me.IsColumnNull("Id_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetLongAsString(Me.GetField(fields.Id_pcc,"Id_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("Id_pcc") 
			Else
				Me.Id_pcc = Me.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_pcc As String
		Get
			If Me.IsColumnNull("Empresa_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_pcc,"Empresa_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("Empresa_pcc") 
			Else
				Me.Empresa_pcc = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_pcc As String
		Get
			If Me.IsColumnNull("Obra_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetStringAsString(Me.GetField(fields.Obra_pcc,"Obra_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			' For the string columns, assigning "" through the s_ property stores NULL, not an
			' empty string, and the value reads back as String.Empty.
			If Value = String.Empty Then
				Me.SetColumnNull("Obra_pcc") 
			Else
				Me.Obra_pcc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_pcc As String
		Get
			If Me.IsColumnNull("NumVend_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetIntegerAsString(Me.GetField(fields.NumVend_pcc,"NumVend_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("NumVend_pcc") 
			Else
				Me.NumVend_pcc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_pcc As String
		Get
			If Me.IsColumnNull("NumParc_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetIntegerAsString(Me.GetField(fields.NumParc_pcc,"NumParc_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("NumParc_pcc") 
			Else
				Me.NumParc_pcc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_pcc As String
		Get
			If Me.IsColumnNull("NumParcGer_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetIntegerAsString(Me.GetField(fields.NumParcGer_pcc,"NumParcGer_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("NumParcGer_pcc") 
			Else
				Me.NumParcGer_pcc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoParc_pcc As String
		Get
			If Me.IsColumnNull("TipoParc_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetStringAsString(Me.GetField(fields.TipoParc_pcc,"TipoParc_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("TipoParc_pcc") 
			Else
				Me.TipoParc_pcc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cliente_pcc As String
		Get
			If Me.IsColumnNull("Cliente_pcc") Then
				Return  String.Empty 
			Else 
				Return Me.GetIntegerAsString(Me.GetField(fields.Cliente_pcc,"Cliente_pcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull("Cliente_pcc") 
			Else
				Me.Cliente_pcc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	Public ReadOnly Property Where() As WhereClause

		Get
			' The clause is built once per entity, so values cached in its column properties
			' survive until WhereClause.WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get

	End Property

	Public ReadOnly Property Aggregate() As AggregateClause

		Get
			' Built once per entity, like Where; AggregateClauseReset is what clears its cached
			' parameters.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get

	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim fields As StringBuilder = New StringBuilder()
		Dim fieldValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends the seven data columns and then Id_pcc last. That order decides
		' how the placeholders below bind.
		Me.CreateParameters(cmd)

		For Each objParameter As UAUADODB.Parameter In cmd.Parameters
			' The identity column is kept out of the column list and VALUES so the database
			' assigns it.
			If objParameter.Name <> _ParcelaClientesCobranca.Parameters.Id_pcc.Name Then
				fields.Append("[")
				' Removing @ lets the parameter name serve as the column name; for example,
				' @Obra_pcc becomes [Obra_pcc].
				fields.Append(objParameter.Name.Replace("@","")) 
				fields.Append("],")
				fieldValues.Append("?,")
			End If			
		Next
		
		Dim newParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		
		' As an output parameter, Id_pcc receives the value selected from SCOPE_IDENTITY in the
		' same batch.
		cmd.Parameters(_ParcelaClientesCobranca.Parameters.Id_pcc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput		
		' ToString(0, Length - 1) drops each trailing comma. The ? markers bind by position: the
		' seven VALUES markers take the seven data parameters in append order, and the last ?
		' after SELECT takes Id_pcc, so Id_pcc must stay last. The result is INSERT INTO
		' [ParcelaClientesCobranca] ([Empresa_pcc],...,[Cliente_pcc]) VALUES (?,?,?,?,?,?,?)
		' SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, fields.ToString(0, fields.Length - 1), fieldValues.ToString(0, fieldValues.Length - 1), "?"})
		
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Same eight parameters in the same order as the insert; GetSQLUpdate builds the statement
		' text from that collection.
		Me.CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim paramNames As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The key is the only bound parameter, and CriaDeclaracaoParametros declares it in the
		' text ahead of the DELETE.
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.Id_pcc)
		cmd.CommandText =	UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText +=  _
			"DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 	
			
		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' This order sets the INSERT column list and its placeholder order. Keep Id_pcc last so it
		' lines up with the output ? after SELECT.
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.Empresa_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.Obra_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.NumVend_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.NumParc_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.NumParcGer_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.TipoParc_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.Cliente_pcc)
		cmd.Parameters.Append(_ParcelaClientesCobranca.Parameters.Id_pcc)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Id_pcc is the single key column, which is also the one excluded from the INSERT and
		' bound as output there.
		Return New String() {"Id_pcc"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' Reports the same column as the identity, matching the SCOPE_IDENTITY read in
		' GetInsertCommand.
		Return "Id_pcc"
	End Function		


	''' <summary>
	''' Positions the cursor by index. Index 0 or any negative index goes to the first row. An
	''' index of RowCount or more moves RowCount - 1 steps and ends on the last row. Example:
	''' Index 2 rewinds and then moves twice, landing on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' When the set is empty, RowCount is 0. Any index of zero or more then lands here with a
		' loop of no passes, and a negative one rewinds in the next branch, so an empty set only
		' ever rewinds.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' Moving RowCount - 1 times from the first row leaves the cursor on the last row.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		Else

			If Index <= 0 Then

				Me.Rewind()

			Else

				Me.Rewind()

				' Each call walks from the first row, so the cost grows with Index. With RowCount
				' 10 and Index 4, MoveNext runs four times and the cursor stops on the fifth row.
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next

			End If

		End If

	End Sub

	Public ReadOnly Property Joins() As JoinsProxy

		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only on the first read, so from then on the base Query and this
				' property share one JoinsProxy.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get

	End Property


	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every read instead of holding one object.
	''' Size is 0 for the fixed-width types, and the VarChar sizes are 5 for Obra_pcc and 3 for
	''' TipoParc_pcc.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
	
		Public Shared ReadOnly Property Id_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_pcc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pcc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pcc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_pcc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pcc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_pcc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoParc_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_pcc", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Cliente_pcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cliente_pcc", SqlDbType.Int, 0)
			End Get
		End Property


	End Class

	''' <summary>
	''' Carries the same names as ColumnNames, but as instance properties on a COM class, reached
	''' through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ParcelaClientesCobrancaColumnNames 
	

		Public ReadOnly Property Id_pcc() As String 
			Get
				Return "Id_pcc"
			End Get
		End Property

		Public ReadOnly Property Empresa_pcc() As String 
			Get
				Return "Empresa_pcc"
			End Get
		End Property

		Public ReadOnly Property Obra_pcc() As String 
			Get
				Return "Obra_pcc"
			End Get
		End Property

		Public ReadOnly Property NumVend_pcc() As String 
			Get
				Return "NumVend_pcc"
			End Get
		End Property

		Public ReadOnly Property NumParc_pcc() As String 
			Get
				Return "NumParc_pcc"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pcc() As String 
			Get
				Return "NumParcGer_pcc"
			End Get
		End Property

		Public ReadOnly Property TipoParc_pcc() As String 
			Get
				Return "TipoParc_pcc"
			End Get
		End Property

		Public ReadOnly Property Cliente_pcc() As String 
			Get
				Return "Cliente_pcc"
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants supply the column names for where and aggregate parameters, and the
	''' dictionary keys for join conditions.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames 
	
		Public Const Id_pcc As String = "Id_pcc"
		Public Const Empresa_pcc As String = "Empresa_pcc"
		Public Const Obra_pcc As String = "Obra_pcc"
		Public Const NumVend_pcc As String = "NumVend_pcc"
		Public Const NumParc_pcc As String = "NumParc_pcc"
		Public Const NumParcGer_pcc As String = "NumParcGer_pcc"
		Public Const TipoParc_pcc As String = "TipoParc_pcc"
		Public Const Cliente_pcc As String = "Cliente_pcc"

	End Class		

	''' <summary>
	''' Per-column Field slots, one per table column, passed to GetField by the typed properties.
	''' </summary>
	Private class MyFields 
	
		Public Property Id_pcc() As UAUADODB.Field
		Public Property Empresa_pcc() As UAUADODB.Field
		Public Property Obra_pcc() As UAUADODB.Field
		Public Property NumVend_pcc() As UAUADODB.Field
		Public Property NumParc_pcc() As UAUADODB.Field
		Public Property NumParcGer_pcc() As UAUADODB.Field
		Public Property TipoParc_pcc() As UAUADODB.Field
		Public Property Cliente_pcc() As UAUADODB.Field

	End Class		

	''' <summary>
	''' Each column property returns a single cached WhereParameter. The first read goes through
	''' TearOff, which registers the parameter with the entity's Query, and later reads return that
	''' same object without adding another condition.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' TearOff registers a new Equal condition on every read. Reading TearOff.NumParc_pcc twice
		''' therefore adds two separate parameters for that column, which the cached properties
		''' never do.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Id_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property Id_pcc() As WhereParameter 
			Get
				If _Id_pcc_W Is Nothing Then
					_Id_pcc_W = TearOff.Id_pcc
				End If
				Return _Id_pcc_W
			End Get
		End Property

		Private _Empresa_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_pcc() As WhereParameter 
			Get
				If _Empresa_pcc_W Is Nothing Then
					_Empresa_pcc_W = TearOff.Empresa_pcc
				End If
				Return _Empresa_pcc_W
			End Get
		End Property

		Private _Obra_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_pcc() As WhereParameter 
			Get
				If _Obra_pcc_W Is Nothing Then
					_Obra_pcc_W = TearOff.Obra_pcc
				End If
				Return _Obra_pcc_W
			End Get
		End Property

		Private _NumVend_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property NumVend_pcc() As WhereParameter 
			Get
				If _NumVend_pcc_W Is Nothing Then
					_NumVend_pcc_W = TearOff.NumVend_pcc
				End If
				Return _NumVend_pcc_W
			End Get
		End Property

		Private _NumParc_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property NumParc_pcc() As WhereParameter 
			Get
				If _NumParc_pcc_W Is Nothing Then
					_NumParc_pcc_W = TearOff.NumParc_pcc
				End If
				Return _NumParc_pcc_W
			End Get
		End Property

		Private _NumParcGer_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property NumParcGer_pcc() As WhereParameter 
			Get
				If _NumParcGer_pcc_W Is Nothing Then
					_NumParcGer_pcc_W = TearOff.NumParcGer_pcc
				End If
				Return _NumParcGer_pcc_W
			End Get
		End Property

		Private _TipoParc_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property TipoParc_pcc() As WhereParameter 
			Get
				If _TipoParc_pcc_W Is Nothing Then
					_TipoParc_pcc_W = TearOff.TipoParc_pcc
				End If
				Return _TipoParc_pcc_W
			End Get
		End Property

		Private _Cliente_pcc_W As WhereParameter = Nothing
		Public ReadOnly Property Cliente_pcc() As WhereParameter 
			Get
				If _Cliente_pcc_W Is Nothing Then
					_Cliente_pcc_W = TearOff.Cliente_pcc
				End If
				Return _Cliente_pcc_W
			End Get
		End Property


		''' <summary>
		''' Clearing the caches and flushing the Query go together. A flush alone would leave cached
		''' parameters that are no longer registered, and clearing alone would leave the old
		''' conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_pcc_W = Nothing
			_Empresa_pcc_W = Nothing
			_Obra_pcc_W = Nothing
			_NumVend_pcc_W = Nothing
			_NumParc_pcc_W = Nothing
			_NumParcGer_pcc_W = Nothing
			_TipoParc_pcc_W = Nothing
			_Cliente_pcc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity 
		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)>		
		Public Class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Id_pcc() As WhereParameter
				Get
					' Builds the column's condition with Equal and the column's Parameter, and
					' registers it under the entity's QuerySource before returning it.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Id_pcc, Parameters.Id_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Empresa_pcc, Parameters.Empresa_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Obra_pcc, Parameters.Obra_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumVend_pcc, Parameters.NumVend_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumParc_pcc, Parameters.NumParc_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumParcGer_pcc, Parameters.NumParcGer_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoParc_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.TipoParc_pcc, Parameters.TipoParc_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_pcc() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Cliente_pcc, Parameters.Cliente_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class


	''' <summary>
	''' Works like WhereClause for aggregates. Cached per-column parameters are registered through
	''' Query.AddAggregateParameter without a table name, and TearOff adds a new parameter on each
	''' read.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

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

		Private _Id_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property Id_pcc() As AggregateParameter 
			Get
				If _Id_pcc_W Is Nothing Then
					_Id_pcc_W = TearOff.Id_pcc
				End If
				Return _Id_pcc_W
			End Get
		End Property

		Private _Empresa_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_pcc() As AggregateParameter 
			Get
				If _Empresa_pcc_W Is Nothing Then
					_Empresa_pcc_W = TearOff.Empresa_pcc
				End If
				Return _Empresa_pcc_W
			End Get
		End Property

		Private _Obra_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_pcc() As AggregateParameter 
			Get
				If _Obra_pcc_W Is Nothing Then
					_Obra_pcc_W = TearOff.Obra_pcc
				End If
				Return _Obra_pcc_W
			End Get
		End Property

		Private _NumVend_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVend_pcc() As AggregateParameter 
			Get
				If _NumVend_pcc_W Is Nothing Then
					_NumVend_pcc_W = TearOff.NumVend_pcc
				End If
				Return _NumVend_pcc_W
			End Get
		End Property

		Private _NumParc_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumParc_pcc() As AggregateParameter 
			Get
				If _NumParc_pcc_W Is Nothing Then
					_NumParc_pcc_W = TearOff.NumParc_pcc
				End If
				Return _NumParc_pcc_W
			End Get
		End Property

		Private _NumParcGer_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumParcGer_pcc() As AggregateParameter 
			Get
				If _NumParcGer_pcc_W Is Nothing Then
					_NumParcGer_pcc_W = TearOff.NumParcGer_pcc
				End If
				Return _NumParcGer_pcc_W
			End Get
		End Property

		Private _TipoParc_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property TipoParc_pcc() As AggregateParameter 
			Get
				If _TipoParc_pcc_W Is Nothing Then
					_TipoParc_pcc_W = TearOff.TipoParc_pcc
				End If
				Return _TipoParc_pcc_W
			End Get
		End Property

		Private _Cliente_pcc_W As AggregateParameter = Nothing
		Public ReadOnly Property Cliente_pcc() As AggregateParameter 
			Get
				If _Cliente_pcc_W Is Nothing Then
					_Cliente_pcc_W = TearOff.Cliente_pcc
				End If
				Return _Cliente_pcc_W
			End Get
		End Property


		Public Sub AggregateClauseReset()

			_Id_pcc_W = Nothing
			_Empresa_pcc_W = Nothing
			_Obra_pcc_W = Nothing
			_NumVend_pcc_W = Nothing
			_NumParc_pcc_W = Nothing
			_NumParcGer_pcc_W = Nothing
			_TipoParc_pcc_W = Nothing
			_Cliente_pcc_W = Nothing
				' Flushing the Query's aggregates together with the caches makes the next column
				' read register a fresh parameter.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity 
		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Id_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Id_pcc, Parameters.Id_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Empresa_pcc, Parameters.Empresa_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Obra_pcc, Parameters.Obra_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumVend_pcc, Parameters.NumVend_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumParc_pcc, Parameters.NumParc_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumParcGer_pcc, Parameters.NumParcGer_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoParc_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TipoParc_pcc, Parameters.TipoParc_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_pcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Cliente_pcc, Parameters.Cliente_pcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. JoinsProxy builds a new JoinClause on each
	''' lookup, so the fields cached here last only for that wrapper, while the conditions
	''' themselves stay in the JoinParameter's dictionary.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built on first use from the same JoinParameter, so the tear-off and this
					' clause read and write one conditions dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(Byval ColumnName As String) 

			' Result-column handling is passed straight to the wrapped JoinParameter; this clause
			' keeps no copy.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		Protected Sub ClearJoinConditions()

			' Empties the dictionary and the cached fields together, so no property keeps
			' returning a condition that has left the dictionary.
			_joinparameter.JoinConditions.Clear()
			_Id_pcc_J = Nothing
			_Empresa_pcc_J = Nothing
			_Obra_pcc_J = Nothing
			_NumVend_pcc_J = Nothing
			_NumParc_pcc_J = Nothing
			_NumParcGer_pcc_J = Nothing
			_TipoParc_pcc_J = Nothing
			_Cliente_pcc_J = Nothing

		End Sub

		''' <summary>
		''' Builds the dictionary key from the parameter name and returns the condition stored under
		''' that key, creating and adding it only when the key is absent.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
							ByVal ColumnParameter As UAUADODB.Parameter, _
							Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCond As JoinCondition

			Dim strColumnName As String

			If FromJoinClause Is Nothing Then
				' With no source clause, the key is the bare column name; for example,
				' @Cliente_pcc gives Cliente_pcc, the same key the TearOff properties use.
				strColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' Otherwise the column is qualified by the other join's alias; for example, alias
				' pc with @Cliente_pcc gives [pc].[Cliente_pcc].
				strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' When a condition already exists under that key, it is returned as stored, and the
			' Operand passed to this call has no effect.
			If Not _joinparameter.JoinConditions.ContainsKey(strColumnName) Then
				joinCond = new JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCond)
			Else
				joinCond = _joinparameter.JoinConditions(strColumnName)
			End If

			Return joinCond

		End Function

		Public ReadOnly Property Id_pcc() As JoinCondition 
			Get
				If _Id_pcc_J Is Nothing Then
					' TearOff returns the stored condition when the key is already present, so
					' repeated lookups through fresh JoinClause wrappers still reach the same
					' condition.
					_Id_pcc_J = TearOff.Id_pcc
				End If
				Return _Id_pcc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_pcc() As JoinCondition 
			Get
				If _Empresa_pcc_J Is Nothing Then
					_Empresa_pcc_J = TearOff.Empresa_pcc
				End If
				Return _Empresa_pcc_J
			End Get
		End Property

		Public ReadOnly Property Obra_pcc() As JoinCondition 
			Get
				If _Obra_pcc_J Is Nothing Then
					_Obra_pcc_J = TearOff.Obra_pcc
				End If
				Return _Obra_pcc_J
			End Get
		End Property

		Public ReadOnly Property NumVend_pcc() As JoinCondition 
			Get
				If _NumVend_pcc_J Is Nothing Then
					_NumVend_pcc_J = TearOff.NumVend_pcc
				End If
				Return _NumVend_pcc_J
			End Get
		End Property

		Public ReadOnly Property NumParc_pcc() As JoinCondition 
			Get
				If _NumParc_pcc_J Is Nothing Then
					_NumParc_pcc_J = TearOff.NumParc_pcc
				End If
				Return _NumParc_pcc_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pcc() As JoinCondition 
			Get
				If _NumParcGer_pcc_J Is Nothing Then
					_NumParcGer_pcc_J = TearOff.NumParcGer_pcc
				End If
				Return _NumParcGer_pcc_J
			End Get
		End Property

		Public ReadOnly Property TipoParc_pcc() As JoinCondition 
			Get
				If _TipoParc_pcc_J Is Nothing Then
					_TipoParc_pcc_J = TearOff.TipoParc_pcc
				End If
				Return _TipoParc_pcc_J
			End Get
		End Property

		Public ReadOnly Property Cliente_pcc() As JoinCondition 
			Get
				If _Cliente_pcc_J Is Nothing Then
					_Cliente_pcc_J = TearOff.Cliente_pcc
				End If
				Return _Cliente_pcc_J
			End Get
		End Property

		Private _Id_pcc_J As JoinCondition = Nothing
		Private _Empresa_pcc_J As JoinCondition = Nothing
		Private _Obra_pcc_J As JoinCondition = Nothing
		Private _NumVend_pcc_J As JoinCondition = Nothing
		Private _NumParc_pcc_J As JoinCondition = Nothing
		Private _NumParcGer_pcc_J As JoinCondition = Nothing
		Private _TipoParc_pcc_J As JoinCondition = Nothing
		Private _Cliente_pcc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Id_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					' Unlike the where tear-off, a condition is created only when the column's key
					' is absent, so repeated reads return one condition per column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Id_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Id_pcc)
					Else
						' This passes the table name as the last argument, where AddJoinCondition
						' passes Nothing.
						joinCond = New JoinCondition( _
									ColumnNames.Id_pcc, _
									Parameters.Id_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Empresa_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Empresa_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.Empresa_pcc, _
									Parameters.Empresa_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Obra_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Obra_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.Obra_pcc, _
									Parameters.Obra_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumVend_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.NumVend_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.NumVend_pcc, _
									Parameters.NumVend_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumParc_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.NumParc_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.NumParc_pcc, _
									Parameters.NumParc_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumParcGer_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.NumParcGer_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.NumParcGer_pcc, _
									Parameters.NumParcGer_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property TipoParc_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.TipoParc_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.TipoParc_pcc, _
									Parameters.TipoParc_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Cliente_pcc() As JoinCondition
				Get
					Dim joinCond As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Cliente_pcc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Cliente_pcc)
					Else
						joinCond = New JoinCondition( _
									ColumnNames.Cliente_pcc, _
									Parameters.Cliente_pcc, _
									"", _
									WhereParameter.Operand.Equal, _
									False, _
									Nothing, _
									"ParcelaClientesCobranca")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New() 
		End Sub


		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get

				' An unknown alias returns Nothing, so callers must check the result. Each hit
				' wraps the stored JoinParameter in a new JoinClause.
				If Me.Contains(JoinedAlias) Then
					return New JoinClause(MyBase.Item(JoinedAlias))
				End If
	
				Return Nothing

			End Get

		End Property
	End Class

	Private Sub ValidaDados(ByVal objParcelaClientesCobrancaInfo as ParcelaClientesCobrancaInfo)
	
		Try
			' This is the one check used by AddNew, Insert and Alter. The bare Throw rethrows the
			' original exception with its stack intact.
			ValidaDadosNotNull(objParcelaClientesCobrancaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Id_pcc as Int64)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objParcelaClientesCobrancaInfo as ParcelaClientesCobrancaInfo)

		Dim parametros As String = ""

		Try
			' A Nothing Info fails here with NullReferenceException, which propagates through the
			' rethrow below.
			If objParcelaClientesCobrancaInfo.Obra_pcc Is Nothing Then
				parametros += "Obra_pcc,"
			End If

			If objParcelaClientesCobrancaInfo.TipoParc_pcc Is Nothing Then
				parametros += "TipoParc_pcc,"
			End If

			' All missing names are gathered before a single throw. If both are Nothing, the list
			' is Obra_pcc,TipoParc_pcc, with its trailing comma. Only Nothing is rejected, so
			' empty strings pass.
			If parametros <> "" Then
				Throw New ExceptionValoresInvalidos("", parametros)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub AddNew(ByVal objParcelaClientesCobrancaInfo As ParcelaClientesCobrancaInfo)
	
		Try
			ValidaDados(objParcelaClientesCobrancaInfo)

			' With rows loaded, an Info whose key matches a loaded row makes that row current, and
			' the copies below overwrite it. Only when the lookup ends at EOF is a new row added.
			' With no rows loaded, a new row is added without any search.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objParcelaClientesCobrancaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Id_pcc is not copied, so an existing row keeps its key and a new row gets no key
			' from the Info.
			Me.Empresa_pcc = objParcelaClientesCobrancaInfo.Empresa_pcc
			Me.Obra_pcc = objParcelaClientesCobrancaInfo.Obra_pcc
			Me.NumVend_pcc = objParcelaClientesCobrancaInfo.NumVend_pcc
			Me.NumParc_pcc = objParcelaClientesCobrancaInfo.NumParc_pcc
			Me.NumParcGer_pcc = objParcelaClientesCobrancaInfo.NumParcGer_pcc
			Me.TipoParc_pcc = objParcelaClientesCobrancaInfo.TipoParc_pcc
			Me.Cliente_pcc = objParcelaClientesCobrancaInfo.Cliente_pcc

		Catch ex As Exception
			Throw
		End Try

	End Sub


	Public Function Insert(ByVal objParcelaClientesCobrancaInfo As ParcelaClientesCobrancaInfo) As Int32 

		Try
			ValidaDados(objParcelaClientesCobrancaInfo)
			
			' Validation runs first, so an Info with a Nothing Obra_pcc or TipoParc_pcc never
			' reaches the base Insert.
			MyBase.Insert(objParcelaClientesCobrancaInfo)


			' Returns the Id_pcc the Info holds after the base Insert, narrowed by CInt. A value
			' above 2,147,483,647 raises OverflowException at this point.
			Return CInt(objParcelaClientesCobrancaInfo.Id_pcc)


		Catch ex As Exception
			Throw
		End Try


	End Function

	Public Sub Alter(ByVal objParcelaClientesCobrancaInfo as ParcelaClientesCobrancaInfo)
	
		Try
			ValidaDados(objParcelaClientesCobrancaInfo)
			' Same validation as Insert, then the whole Info goes to the base Alter. This method
			' does no bookkeeping on the loaded rows itself.
			MyBase.Alter(objParcelaClientesCobrancaInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal Id_pcc as Int64)

		Try
			ValidaDELETE(Id_pcc)
			' Only the key is set on this Info, which is all the Info-based Delete uses.
			' ValidaDados is not run, so the Nothing strings raise nothing.
			Dim objParcelaClientesCobrancaInfo As ParcelaClientesCobrancaInfo = New ParcelaClientesCobrancaInfo()
			objParcelaClientesCobrancaInfo.Id_pcc = Id_pcc
			Delete(objParcelaClientesCobrancaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub


	Public Sub Delete(ByVal objParcelaClientesCobrancaInfo as ParcelaClientesCobrancaInfo)
	
		Dim objParcelaClientesCobranca As ParcelaClientesCobranca = New ParcelaClientesCobranca()

		Try
			ValidaDELETE(objParcelaClientesCobrancaInfo.Id_pcc)
			' The base Delete runs before the loaded rows are touched, so the local removal below
			' follows the base call.
			MyBase.Delete(objParcelaClientesCobrancaInfo)

			' Loaded rows are brought in line only when the set is not empty; with no rows, the
			' base Delete is the only effect.
			If Me.RowCount <> 0 Then
				' The key lookup below repositions the view, so the current position and filter
				' are stored first and restored once the lookup and removal are done.
				Me.ArmazenarPosicaoEFiltro()
				Dim objpkinfo As ParcelaClientesCobrancaInfo = New ParcelaClientesCobrancaInfo()

				objpkinfo.Id_pcc = objParcelaClientesCobrancaInfo.Id_pcc
				MyBase.FindByPrimaryKey(objpkinfo)

				If Not Me.DefaultView.EOF Then
					' Deletes the matching loaded row and accepts the change for the current row
					' only, leaving any other pending changes in the set as they were.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As ParcelaClientesCobrancaInfo
	
		Dim objParcelaClientesCobrancaInfo As New ParcelaClientesCobrancaInfo()

		' If there is no current row, EOF or BOF is true. The info is then returned with every
		' field at its default: zero for numbers and Nothing for strings.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			' Unlike AddNew, this copies the key too, so the returned Info carries the row's
			' Id_pcc together with its seven data fields.
			objParcelaClientesCobrancaInfo.Id_pcc = Me.Id_pcc
			objParcelaClientesCobrancaInfo.Empresa_pcc = Me.Empresa_pcc
			objParcelaClientesCobrancaInfo.Obra_pcc = Me.Obra_pcc
			objParcelaClientesCobrancaInfo.NumVend_pcc = Me.NumVend_pcc
			objParcelaClientesCobrancaInfo.NumParc_pcc = Me.NumParc_pcc
			objParcelaClientesCobrancaInfo.NumParcGer_pcc = Me.NumParcGer_pcc
			objParcelaClientesCobrancaInfo.TipoParc_pcc = Me.TipoParc_pcc
			objParcelaClientesCobrancaInfo.Cliente_pcc = Me.Cliente_pcc
		End If

		Return objParcelaClientesCobrancaInfo

	End Function

End Class
