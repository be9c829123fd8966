' Maps one database table, whose name is set in the constructor as QuerySource, onto an ADO-style
' recordset entity, with typed and string accessors for each column and with SQL command builders
' for insert, update and delete. Callers load rows through LoadAll or LoadByPrimaryKey and move
' the cursor with Item. They copy data between the current row and a
' DistribuicaoLucroComposicaoInfo object through AddNew and GetInfoData, and persist it through
' Insert, Alter and Delete, each of which runs ValidaDados or ValidaDELETE before the base class
' call. The nested WhereClause, AggregateClause and JoinClause types add filter, aggregate and
' join conditions to the entity's shared Query object. Those conditions stay registered until the
' matching reset or clear method removes them. Parameter order in CreateParameters matters because
' the insert text binds values by position.
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

''' <summary>
''' Abstract entity over the table named in QuerySource. Each column has a typed property, an s_
''' string property, a Parameters entry, a ColumnNames constant and a MyFields slot, so adding a
''' column means touching all of these plus CreateParameters, AddNew and GetInfoData.
''' </summary>
Public MustInherit Class _DistribuicaoLucroComposicao
Inherits SqlClientEntity

  ''' <summary>
  ''' Per-instance holder of Field references, handed to GetField together with the column name on
  ''' every typed get and set.
  ''' </summary>
  Private fields As MyFields = New MyFields()

  Public Sub New() 
' Every SQL text, where registration and join registration below reads this value, so it must be
' set before any load or save.
Me.QuerySource = "DistribuicaoLucroComposicao"
  End Sub

  ''' <summary>
  ''' Adds an empty row with no values copied; the overload that takes an info object fills the
  ''' columns after adding or finding the row.
  ''' </summary>
  Public Overrides Sub AddNew()
  	MyBase.AddNew()
  End Sub

  ''' <summary>
  ''' Loads every row of the table with no filter; the parameter dictionary is passed as Nothing
  ''' because the text has no placeholders.
  ''' </summary>
  Public Overloads Function LoadAll() As Boolean
  
  Dim parameters As ListDictionary = Nothing        
      
  	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
      
  End Function

  ''' <summary>
  ''' Loads the single row whose Id_dlc matches. The parameter is registered under the shared
  ''' Parameters.Id_dlc definition so that the declaration prefix and the base key condition refer
  ''' to the same name.
  ''' </summary>
  Public Overridable Overloads Function LoadByPrimaryKey(Id_dlc As Integer) As Boolean

      Dim parms As ListDictionary = New ListDictionary()
      Dim strWhere As String = ""

parms.Add(_DistribuicaoLucroComposicao.Parameters.Id_dlc, Id_dlc)	

' The declaration text built from the dictionary is placed in front of the SELECT, so the key
' value travels as a parameter and is never concatenated into the SQL.
Dim sqlDeclaracaoparms As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)        
      
' strWhere is still empty here, so this text ends with "WHERE " and the key condition is appended
' only in the LoadFromSql call below.
Dim sql As String = sqlDeclaracaoparms & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
' The condition comes from the base class, which uses GetPrimaryKeyFields, so it covers Id_dlc
' only.
strWhere = MyBase.GetWherePrimaryKey()

' Returns whatever LoadFromSql reports; a key with no matching row leaves an empty set rather than
' raising here.
Return MyBase.LoadFromSql(sql + strWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Cached COM-visible column-name object, created on the first ColumnNamesCOM call and reused
  ''' afterwards.
  ''' </summary>
  Private pd As DistribuicaoLucroComposicaoColumnNames
  
  ''' <summary>
  ''' Lazily creates the column-name object so that COM clients, which cannot read the Const members
  ''' of ColumnNames, get the same strings through properties.
  ''' </summary>
  Public Function ColumnNamesCOM() As DistribuicaoLucroComposicaoColumnNames
      If pd Is Nothing Then
          pd = new DistribuicaoLucroComposicaoColumnNames()
      End If
      Return pd
  End Function
  
 
  ''' <summary>
  ''' Typed accessors read and write the current row through the base GetX and SetX helpers. They
  ''' hold no value of their own, so they depend on the cursor position set by a load, Item or
  ''' FindByPrimaryKey.
  ''' </summary>
  Public Overridable Property [Id_dlc] As Integer
      Get
          Return MyBase.GetInteger(MyBase.GetField (fields.[Id_dlc], "Id_dlc" ))
      End Get
      Set(ByVal Value As Integer)
          MyBase.SetInteger(MyBase.GetField (fields.[Id_dlc], "Id_dlc"), Value)
      End Set
  End Property

 
  Public Overridable Property [Iddl_dlc] As Integer
      Get
          Return MyBase.GetInteger(MyBase.GetField (fields.[Iddl_dlc], "Iddl_dlc" ))
      End Get
      Set(ByVal Value As Integer)
          MyBase.SetInteger(MyBase.GetField (fields.[Iddl_dlc], "Iddl_dlc"), Value)
      End Set
  End Property

 
  ''' <summary>
  ''' The three Tipo and Composicao columns are Byte on this side and TinyInt in Parameters, so
  ''' values above 255 cannot be stored through these accessors.
  ''' </summary>
  Public Overridable Property [TipoValor_dlc] As [Byte]
      Get
          Return MyBase.GetByte(MyBase.GetField (fields.[TipoValor_dlc], "TipoValor_dlc" ))
      End Get
      Set(ByVal Value As [Byte])
          MyBase.SetByte(MyBase.GetField (fields.[TipoValor_dlc], "TipoValor_dlc"), Value)
      End Set
  End Property

 
  Public Overridable Property [Composicao_dlc] As [Byte]
      Get
          Return MyBase.GetByte(MyBase.GetField (fields.[Composicao_dlc], "Composicao_dlc" ))
      End Get
      Set(ByVal Value As [Byte])
          MyBase.SetByte(MyBase.GetField (fields.[Composicao_dlc], "Composicao_dlc"), Value)
      End Set
  End Property

 
  Public Overridable Property [TipoComposicao_dlc] As [Byte]
      Get
          Return MyBase.GetByte(MyBase.GetField (fields.[TipoComposicao_dlc], "TipoComposicao_dlc" ))
      End Get
      Set(ByVal Value As [Byte])
          MyBase.SetByte(MyBase.GetField (fields.[TipoComposicao_dlc], "TipoComposicao_dlc"), Value)
      End Set
  End Property

 
  ''' <summary>
  ''' String columns map to VarChar parameters of size 255 for Descricao_dlc and 20 for Conta_dlc;
  ''' the setter itself does not trim to those lengths.
  ''' </summary>
  Public Overridable Property [Descricao_dlc] As [String]
      Get
          Return MyBase.GetString(MyBase.GetField (fields.[Descricao_dlc], "Descricao_dlc" ))
      End Get
      Set(ByVal Value As [String])
          MyBase.SetString(MyBase.GetField (fields.[Descricao_dlc], "Descricao_dlc"), Value)
      End Set
  End Property

 
  ''' <summary>
  ''' EmpresaBanco_dlc and Banco_dlc are Short here and SmallInt in Parameters.
  ''' </summary>
  Public Overridable Property [EmpresaBanco_dlc] As Short
      Get
          Return MyBase.GetShort(MyBase.GetField (fields.[EmpresaBanco_dlc], "EmpresaBanco_dlc" ))
      End Get
      Set(ByVal Value As Short)
          MyBase.SetShort(MyBase.GetField (fields.[EmpresaBanco_dlc], "EmpresaBanco_dlc"), Value)
      End Set
  End Property

 
  Public Overridable Property [Banco_dlc] As Short
      Get
          Return MyBase.GetShort(MyBase.GetField (fields.[Banco_dlc], "Banco_dlc" ))
      End Get
      Set(ByVal Value As Short)
          MyBase.SetShort(MyBase.GetField (fields.[Banco_dlc], "Banco_dlc"), Value)
      End Set
  End Property

 
  Public Overridable Property [Conta_dlc] As [String]
      Get
          Return MyBase.GetString(MyBase.GetField (fields.[Conta_dlc], "Conta_dlc" ))
      End Get
      Set(ByVal Value As [String])
          MyBase.SetString(MyBase.GetField (fields.[Conta_dlc], "Conta_dlc"), Value)
      End Set
  End Property


  ''' <summary>
  ''' The s_ properties form a string view over the typed columns. A null column reads as an empty
  ''' string, and assigning an empty string sets the column to null instead of parsing. For example,
  ''' s_Banco_dlc = "" makes IsColumnNull("Banco_dlc") true, and reading it back gives "".
  ''' </summary>
  Public Overridable Property [s_Id_dlc] As String
      Get
          If IsColumnNull("Id_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetIntegerAsString(MyBase.GetField (fields.[Id_dlc], "Id_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          ' Only the exact empty string is treated as null; text of spaces goes on to the parse
          ' step.
          If String.Empty = value Then
              MyBase.SetColumnNull("Id_dlc")
          Else
              ' A non-empty value is converted by the base SetIntegerAsString and then stored
              ' through the typed property, so it follows the same path as a direct integer
              ' assignment.
              Me.[Id_dlc] = MyBase.SetIntegerAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_Iddl_dlc] As String
      Get
          If IsColumnNull("Iddl_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetIntegerAsString(MyBase.GetField (fields.[Iddl_dlc], "Iddl_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("Iddl_dlc")
          Else
              Me.[Iddl_dlc] = MyBase.SetIntegerAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_TipoValor_dlc] As String
      Get
          If IsColumnNull("TipoValor_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetByteAsString(MyBase.GetField (fields.[TipoValor_dlc], "TipoValor_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("TipoValor_dlc")
          Else
              Me.[TipoValor_dlc] = MyBase.SetByteAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_Composicao_dlc] As String
      Get
          If IsColumnNull("Composicao_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetByteAsString(MyBase.GetField (fields.[Composicao_dlc], "Composicao_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("Composicao_dlc")
          Else
              Me.[Composicao_dlc] = MyBase.SetByteAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_TipoComposicao_dlc] As String
      Get
          If IsColumnNull("TipoComposicao_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetByteAsString(MyBase.GetField (fields.[TipoComposicao_dlc], "TipoComposicao_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("TipoComposicao_dlc")
          Else
              Me.[TipoComposicao_dlc] = MyBase.SetByteAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_Descricao_dlc] As String
      Get
          If IsColumnNull("Descricao_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetStringAsString(MyBase.GetField (fields.[Descricao_dlc], "Descricao_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("Descricao_dlc")
          Else
              ' For string columns the conversion helper still runs, so any handling it applies is
              ' shared with the other s_ setters.
              Me.[Descricao_dlc] = MyBase.SetStringAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_EmpresaBanco_dlc] As String
      Get
          If IsColumnNull("EmpresaBanco_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetShortAsString(MyBase.GetField (fields.[EmpresaBanco_dlc], "EmpresaBanco_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("EmpresaBanco_dlc")
          Else
              Me.[EmpresaBanco_dlc] = MyBase.SetShortAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_Banco_dlc] As String
      Get
          If IsColumnNull("Banco_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetShortAsString(MyBase.GetField (fields.[Banco_dlc], "Banco_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("Banco_dlc")
          Else
              Me.[Banco_dlc] = MyBase.SetShortAsString(value)
          End If
      End Set
  End Property

  Public Overridable Property [s_Conta_dlc] As String
      Get
          If IsColumnNull("Conta_dlc") Then
              Return String.Empty
          Else
              Return MyBase.GetStringAsString(MyBase.GetField (fields.[Conta_dlc], "Conta_dlc" ))
          End If
      End Get
      Set(ByVal Value As String)
          If String.Empty = value Then
              MyBase.SetColumnNull("Conta_dlc")
          Else
              Me.[Conta_dlc] = MyBase.SetStringAsString(value)
          End If
      End Set
  End Property



  ''' <summary>
  ''' Built once per entity on the first read of Where and reused, so cached where parameters
  ''' survive between reads until WhereClauseReset.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  ''' <summary>
  ''' Entry point for equality filters on any column; each condition obtained through it is added to
  ''' this entity's Query.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
      Get
          If _whereClause Is Nothing Then
              _whereClause = new WhereClause(Me)
          End If
          Return _whereClause
     End Get
  End Property
  
  Private _aggregateClause As AggregateClause = Nothing
  ''' <summary>
  ''' Same lazy, per-entity pattern as Where, but for aggregate parameters added to the Query.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
      Get
          If _aggregateClause Is Nothing Then
              _aggregateClause = new AggregateClause(Me)
          End If
          Return _aggregateClause
      End Get
  End Property
  
  ''' <summary>
  ''' Builds a parameterized INSERT that leaves out the identity column and reads the new identity
  ''' back through an output parameter in the same command text.
  ''' </summary>
  Protected Overrides Function getInsertCommand() As UAUADODB.Command
  
      Dim icomm As UAUADODB.Command = new UAUADODB.CommandClass()
      Dim sqlFields As New StringBuilder
      Dim sqlValues As New StringBuilder
          
      icomm.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      
      ' All nine parameters are appended, Id_dlc last; the loop below skips Id_dlc for the column
      ' and value lists, but the parameter stays in the collection for the output step.
      CreateParameters(icomm)
      
      Dim prm As Parameter
      ' Each remaining parameter adds "[Name]," to the field list and "?," to the value list.
      ' Names come from the parameter with "@" removed, so "@Iddl_dlc" becomes "[Iddl_dlc]".
      For Each prm In  icomm.Parameters
          If Not prm.Name = Parameters.[Id_dlc].Name Then
              sqlFields.Append("[") 
              sqlFields.Append(prm.Name.Replace("@","")) 
              sqlFields.Append("],") 
              sqlValues.Append("?,")
          End If
      Next

' The parameter object created here is replaced at once by the one already in the command, so the
' Direction change below applies to the collection entry for Id_dlc.
Dim p As Parameter = New ParameterClass()
p =icomm.Parameters(Parameters.[Id_dlc].Name)
' As an output parameter, Id_dlc receives the value chosen in the SELECT after the INSERT.
p.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

      ' The last character of each list is cut to drop the trailing comma. With eight non-key
      ' columns the text gets eight value markers and then a ninth "?" for SCOPE_IDENTITY. Because
      ' "?" markers bind by position, Id_dlc must remain the last parameter appended in
      ' CreateParameters.
      icomm.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
      " SELECT {3} = SCOPE_IDENTITY()  " _
      , Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?")
      
      Return icomm
      
  End Function

  ''' <summary>
  ''' Uses the same nine parameters as insert, including Id_dlc, and lets the base GetSQLUpdate turn
  ''' that collection into the UPDATE text.
  ''' </summary>
  Protected Overrides Function getUpdateCommand() As UAUADODB.Command

      Dim ucomm As UAUADODB.Command = New UAUADODB.CommandClass()
      ucomm.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      
      CreateParameters(ucomm)
      
      ' The SQL text is derived from the parameter collection, so the set of columns updated
      ' follows CreateParameters.
      ucomm.CommandText = GetSQLUpdate(ucomm.Parameters)

Return ucomm

  End Function
  
  ''' <summary>
  ''' Builds a DELETE that takes only the primary key as a parameter.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

  Dim sqlFields As New StringBuilder
  
  Dim dcomm As UAUADODB.Command = New UAUADODB.CommandClass()
  
  dcomm.CommandType = UAUADODB.CommandTypeEnum.adCmdText
  
  ' Only Id_dlc is appended, which matches GetWherePrimaryKey since GetPrimaryKeyFields lists only
  ' that column.
  dcomm.Parameters.Append(Parameters.[Id_dlc])
  
  ' The declaration text comes first and the DELETE is appended to it below, in the same order as
  ' in LoadByPrimaryKey.
  dcomm.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(dcomm)
  
  dcomm.CommandText += _
   "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

    Return dcomm
  End Function

  ''' <summary>
  ''' Fills a command with the parameters for every column. Insert and update both depend on this
  ''' order: insert binds by position and expects Id_dlc last.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As Command)
  
      cmd.Parameters.Append(Parameters.[Iddl_dlc])
      cmd.Parameters.Append(Parameters.[TipoValor_dlc])
      cmd.Parameters.Append(Parameters.[Composicao_dlc])
      cmd.Parameters.Append(Parameters.[TipoComposicao_dlc])
      cmd.Parameters.Append(Parameters.[Descricao_dlc])
      cmd.Parameters.Append(Parameters.[EmpresaBanco_dlc])
      cmd.Parameters.Append(Parameters.[Banco_dlc])
      cmd.Parameters.Append(Parameters.[Conta_dlc])
      ' Keep this append last; getInsertCommand binds its final "?" to this parameter as the
      ' identity output.
      cmd.Parameters.Append(Parameters.[Id_dlc])
      
  End Sub
  
  ''' <summary>
  ''' The key list has one column, and both the key WHERE text and the delete parameter rest on it;
  ''' a composite key would need changes in GetDeleteCommand as well.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields As String()

  	Return New String() {"Id_dlc"}
  
  End Function
  
  ''' <summary>
  ''' Names the same column as the key, so the key is assigned by the database and never written on
  ''' insert.
  ''' </summary>
  Protected Overrides Function GetIdentityField As String
  	GetIdentityField = "Id_dlc"
  End Function

Public Sub Item(ByVal Index As Integer)

' Index is clamped. At or above RowCount, the cursor moves forward RowCount - 1 times from
' the first row and ends on the last row. At or below zero, it stays on the first row.
' Example: with 5 rows, Index 2 makes two MoveNext calls and lands on the third row, and
' Index 9 makes four.
If Index >= Me.RowCount Then
	Me.Rewind()
	For i As Integer = 0 To Me.RowCount - 2
		Me.MoveNext()
	Next
ElseIf Index <= 0 Then
	Me.Rewind()
Else
	Me.Rewind()
	For i As Integer = 0 To Index - 1
		Me.MoveNext()
	Next
End If

End Sub

  ''' <summary>
  ''' Creates the join proxy on first use and registers it with the Query, so that registration
  ''' happens once per entity and later reads return the same proxy.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
Get
	If _joins Is Nothing Then
		_joins = new JoinsProxy()
		' Registration must follow creation in this branch; the joins a caller adds through the
		' proxy reach the Query only through this call.
		Me.Query.SetJoins(_joins)
	End If

	Return _joins
End Get
  End Property
  
  ''' <summary>
  ''' Backing field for Joins; Nothing until the first read.
  ''' </summary>
  Private _joins As JoinsProxy = Nothing

''' <summary>
''' Single validation step run by AddNew, Insert and Alter before any data is touched. The bare
''' Throw rethrows the same exception with its stack intact.
''' </summary>
Private Sub ValidaDados(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo)

Try
	
	ValidaDadosNotNull(objDistribuicaoLucroComposicaoInfo)
	
Catch ex As Exception
	Throw
End Try

End Sub


Private Sub ValidaDELETE(ByVal [Id_dlc] As Integer)

End Sub

''' <summary>
''' Collects error text in sMsgError and throws ExceptionValoresInvalidos when the text is not empty
''' at the check.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo)

Dim sMsgError As String = "" 

Try
	If sMsgError <> "" Then
		Throw New ExceptionValoresInvalidos("", sMsgError)
	End If
   
Catch ex As Exception
	Throw
End Try

End Sub

''' <summary>
''' Copies an info object into the set. When rows are loaded, the key is looked up first: a match is
''' overwritten in place and a miss adds a new row. With no rows, a new row is always added. Id_dlc
''' itself is never copied here, so a new row leaves the key to the database.
''' </summary>
Public Overloads Sub AddNew(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo)

Try
	ValidaDados(objDistribuicaoLucroComposicaoInfo)
	
	' An empty set skips the lookup, since FindByPrimaryKey could only end at EOF there.
	If Me.RowCount <> 0 Then
		Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoInfo)
		' EOF after the search means no row has the info's key; otherwise the cursor stays on the
		' match and the assignments below overwrite it.
		If Me.DefaultView.EOF Then
			MyBase.AddNew()
		End If
	Else
		MyBase.AddNew()
	End If

	' Nullable columns follow this pattern: a null on the info becomes a null on the row instead
	' of a default value.
	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Iddl_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Iddl_dlc)
	Else
		Me.[Iddl_dlc] = objDistribuicaoLucroComposicaoInfo.[Iddl_dlc]
	End If

	' TipoValor_dlc and Composicao_dlc are copied without a null check, so the row always gets
	' whatever value the info returns for them.
	Me.[TipoValor_dlc] = objDistribuicaoLucroComposicaoInfo.[TipoValor_dlc]

	Me.[Composicao_dlc] = objDistribuicaoLucroComposicaoInfo.[Composicao_dlc]

	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().TipoComposicao_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().TipoComposicao_dlc)
	Else
		Me.[TipoComposicao_dlc] = objDistribuicaoLucroComposicaoInfo.[TipoComposicao_dlc]
	End If	

	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Descricao_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Descricao_dlc)
	Else
		Me.[Descricao_dlc] = objDistribuicaoLucroComposicaoInfo.[Descricao_dlc]
	End If	

	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().EmpresaBanco_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().EmpresaBanco_dlc)
	Else
		Me.[EmpresaBanco_dlc] = objDistribuicaoLucroComposicaoInfo.[EmpresaBanco_dlc]
	End If	

	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Banco_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Banco_dlc)
	Else
		Me.[Banco_dlc] = objDistribuicaoLucroComposicaoInfo.[Banco_dlc]
	End If	

	If objDistribuicaoLucroComposicaoInfo.IsColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Conta_dlc) Then
		Me.SetColumnNull(objDistribuicaoLucroComposicaoInfo.ColumnNames().Conta_dlc)
	Else
		Me.[Conta_dlc] = objDistribuicaoLucroComposicaoInfo.[Conta_dlc]
	End If	

	
Catch ex As Exception
	Throw
End Try

End Sub

''' <summary>
''' Validates, hands the info to the base Insert and returns the info's Id_dlc.
''' </summary>
Public Function Insert(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo) As Integer

Try
	ValidaDados(objDistribuicaoLucroComposicaoInfo)
	
	MyBase.Insert(objDistribuicaoLucroComposicaoInfo)
	' The value is read after the base Insert has run, so callers get whatever Id_dlc holds on the
	' info at that point.
	Return objDistribuicaoLucroComposicaoInfo.Id_dlc

Catch ex As Exception
	Throw
End Try

End Function

''' <summary>
''' Validates and hands the whole info to the base Alter; which row changes depends on the Id_dlc
''' the info carries.
''' </summary>
Public Sub Alter(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo)

Try
	ValidaDados(objDistribuicaoLucroComposicaoInfo)

	MyBase.Alter(objDistribuicaoLucroComposicaoInfo)

Catch ex As Exception
	Throw
End Try

End Sub

''' <summary>
''' Deletes by key alone by wrapping the key in an info and passing it to the info overload, so both
''' paths share the same local clean-up.
''' </summary>
Public Sub Delete(ByVal [Id_dlc] As Integer)

Try
	ValidaDELETE([Id_dlc])
	
	' Only Id_dlc is set on this info; the other columns stay unassigned, which is enough because
	' deletion uses only the key.
	Dim objDistribuicaoLucroComposicao as New DistribuicaoLucroComposicaoInfo()

	objDistribuicaoLucroComposicao.[Id_dlc] = [Id_dlc]
	
	Me.Delete(objDistribuicaoLucroComposicao)
	
Catch ex As Exception
	Throw
End Try

End Sub

''' <summary>
''' Deletes the row in the database through the base class and then, if rows are loaded, removes the
''' matching row from the local set as well, keeping the cursor position and filter the caller had.
''' </summary>
Public Sub Delete(ByVal objDistribuicaoLucroComposicaoInfo As DistribuicaoLucroComposicaoInfo)

Dim con As SqlClientEntity = new DistribuicaoLucroComposicao()

Try

	ValidaDELETE(objDistribuicaoLucroComposicaoInfo.[Id_dlc])

	' The database delete runs before the local set is touched, so an exception here leaves the
	' loaded rows unchanged.
	MyBase.Delete(objDistribuicaoLucroComposicaoInfo)	
	
	' With no rows loaded there is nothing to remove locally and the position save and restore are
	' skipped.
	If Me.RowCount <> 0 Then
	
		' The search below moves the cursor and may change the filter, so the state is saved first
		' and put back after.
		Me.ArmazenarPosicaoEFiltro()

           ' Efetua select para buscar registro excluido 
           Dim objDistribuicaoLucroComposicaoExclusao As DistribuicaoLucroComposicaoInfo = New DistribuicaoLucroComposicaoInfo()
           
           objDistribuicaoLucroComposicaoExclusao.[Id_dlc] = objDistribuicaoLucroComposicaoInfo.Id_dlc
              ' A fresh info with only the key is used for the search, so values in the caller's
              ' info cannot affect which row is found.
              Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoExclusao)

              ' Confere se registro foi encontrado 
              If Not Me.DefaultView.EOF Then
			' Only the current row is removed, the one the search landed on.
			Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
               ' Commits the local removal for that row only.
               Me.AcceptChanges(AffectEnum.adAffectCurrent)
              End If
           
		' Runs whether or not a row was found, so the caller's position and filter are always put
		' back after a save.
		Me.RestaurarPosicaoFiltro()

          End If
       
Catch ex As Exception
	Throw
End Try

End Sub


Public Function GetInfoData() As DistribuicaoLucroComposicaoInfo

Dim info As New DistribuicaoLucroComposicaoInfo()

' Fields are copied only when the view is on a row, with neither EOF nor BOF set.
' Otherwise, as on an empty set, an info with nothing assigned is returned.
If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		' Id_dlc, TipoValor_dlc and Composicao_dlc are copied without null checks; the other
		' columns are copied only when not null, leaving them unassigned on the info.
		info.Id_dlc = Id_dlc

	If Not Me.IsColumnNull("Iddl_dlc") Then
		info.[Iddl_dlc] = [Iddl_dlc]
	End If

	info.[TipoValor_dlc] = [TipoValor_dlc]

	info.[Composicao_dlc] = [Composicao_dlc]

	If Not Me.IsColumnNull("TipoComposicao_dlc") Then
		info.[TipoComposicao_dlc] = [TipoComposicao_dlc]
	End If

	If Not Me.IsColumnNull("Descricao_dlc") Then
		info.[Descricao_dlc] = [Descricao_dlc]
	End If

	If Not Me.IsColumnNull("EmpresaBanco_dlc") Then
		info.[EmpresaBanco_dlc] = [EmpresaBanco_dlc]
	End If

	If Not Me.IsColumnNull("Banco_dlc") Then
		info.[Banco_dlc] = [Banco_dlc]
	End If

	If Not Me.IsColumnNull("Conta_dlc") Then
		info.[Conta_dlc] = [Conta_dlc]
	End If

End If

Return info

End Function

  ''' <summary>
  ''' Parameter definitions, one per column, with the "@" name, SQL type and size used by the
  ''' commands, where clauses, aggregates and joins.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisibleAttribute(false)>  
  Public class Parameters
  
      Public Shared ReadOnly Property [Id_dlc] As UAUADODB.Parameter
          Get
              ' Each read calls the factory again, so callers that append a parameter to a command
              ' read the property at that point rather than holding one shared object.
              Return UAUADODBUtil.CriaADODBAParameter("@Id_dlc", System.Data.SqlDbType.Int, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [Iddl_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Iddl_dlc", System.Data.SqlDbType.Int, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [TipoValor_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@TipoValor_dlc", System.Data.SqlDbType.TinyInt, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [Composicao_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Composicao_dlc", System.Data.SqlDbType.TinyInt, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [TipoComposicao_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@TipoComposicao_dlc", System.Data.SqlDbType.TinyInt, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [Descricao_dlc] As UAUADODB.Parameter
          Get
              ' VarChar parameters carry their length, 255 here and 20 for Conta_dlc; the numeric
              ' ones pass 0 as size.
              Return UAUADODBUtil.CriaADODBAParameter("@Descricao_dlc", System.Data.SqlDbType.VarChar, 255)
          End Get
      End Property
      Public Shared ReadOnly Property [EmpresaBanco_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_dlc", System.Data.SqlDbType.SmallInt, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [Banco_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Banco_dlc", System.Data.SqlDbType.SmallInt, 0)
          End Get
      End Property
      Public Shared ReadOnly Property [Conta_dlc] As UAUADODB.Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Conta_dlc", System.Data.SqlDbType.VarChar, 20)
          End Get
      End Property
  
  End Class

  ''' <summary>
  ''' COM-exposed copy of the column names as properties, holding the same strings as the constants
  ''' in ColumnNames.
  ''' </summary>
  <ComClass()> _
  Public Class DistribuicaoLucroComposicaoColumnNames
      
      Public ReadOnly Property Id_dlc() As String
          Get
              Return "Id_dlc"
          End Get
      End Property
      
      Public ReadOnly Property Iddl_dlc() As String
          Get
              Return "Iddl_dlc"
          End Get
      End Property
      
      Public ReadOnly Property TipoValor_dlc() As String
          Get
              Return "TipoValor_dlc"
          End Get
      End Property
      
      Public ReadOnly Property Composicao_dlc() As String
          Get
              Return "Composicao_dlc"
          End Get
      End Property
      
      Public ReadOnly Property TipoComposicao_dlc() As String
          Get
              Return "TipoComposicao_dlc"
          End Get
      End Property
      
      Public ReadOnly Property Descricao_dlc() As String
          Get
              Return "Descricao_dlc"
          End Get
      End Property
      
      Public ReadOnly Property EmpresaBanco_dlc() As String
          Get
              Return "EmpresaBanco_dlc"
          End Get
      End Property
      
      Public ReadOnly Property Banco_dlc() As String
          Get
              Return "Banco_dlc"
          End Get
      End Property
      
      Public ReadOnly Property Conta_dlc() As String
          Get
              Return "Conta_dlc"
          End Get
      End Property
      
  End Class
  ''' <summary>
  ''' Compile-time column names used by the where, aggregate and join builders and by IsColumnNull
  ''' calls; they must match the Parameters names with "@" removed.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisibleAttribute(false)>  
  Public class ColumnNames

      Public Const [Id_dlc] As String = "Id_dlc"
      Public Const [Iddl_dlc] As String = "Iddl_dlc"
      Public Const [TipoValor_dlc] As String = "TipoValor_dlc"
      Public Const [Composicao_dlc] As String = "Composicao_dlc"
      Public Const [TipoComposicao_dlc] As String = "TipoComposicao_dlc"
      Public Const [Descricao_dlc] As String = "Descricao_dlc"
      Public Const [EmpresaBanco_dlc] As String = "EmpresaBanco_dlc"
      Public Const [Banco_dlc] As String = "Banco_dlc"
      Public Const [Conta_dlc] As String = "Conta_dlc"

  End Class

  ''' <summary>
  ''' Plain holder of one Field reference per column, read and written only through GetField calls
  ''' in the typed accessors.
  ''' </summary>
  Private Class MyFields
      Private _Id_dlc As UAUADODB.Field
      Private _Iddl_dlc As UAUADODB.Field
      Private _TipoValor_dlc As UAUADODB.Field
      Private _Composicao_dlc As UAUADODB.Field
      Private _TipoComposicao_dlc As UAUADODB.Field
      Private _Descricao_dlc As UAUADODB.Field
      Private _EmpresaBanco_dlc As UAUADODB.Field
      Private _Banco_dlc As UAUADODB.Field
      Private _Conta_dlc As UAUADODB.Field

  	Public Property [Id_dlc] As UAUADODB.Field
  		Get
  			Return _Id_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Id_dlc = value
  		End Set
  	End Property
  	Public Property [Iddl_dlc] As UAUADODB.Field
  		Get
  			Return _Iddl_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Iddl_dlc = value
  		End Set
  	End Property
  	Public Property [TipoValor_dlc] As UAUADODB.Field
  		Get
  			Return _TipoValor_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_TipoValor_dlc = value
  		End Set
  	End Property
  	Public Property [Composicao_dlc] As UAUADODB.Field
  		Get
  			Return _Composicao_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Composicao_dlc = value
  		End Set
  	End Property
  	Public Property [TipoComposicao_dlc] As UAUADODB.Field
  		Get
  			Return _TipoComposicao_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_TipoComposicao_dlc = value
  		End Set
  	End Property
  	Public Property [Descricao_dlc] As UAUADODB.Field
  		Get
  			Return _Descricao_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Descricao_dlc = value
  		End Set
  	End Property
  	Public Property [EmpresaBanco_dlc] As UAUADODB.Field
  		Get
  			Return _EmpresaBanco_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_EmpresaBanco_dlc = value
  		End Set
  	End Property
  	Public Property [Banco_dlc] As UAUADODB.Field
  		Get
  			Return _Banco_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Banco_dlc = value
  		End Set
  	End Property
  	Public Property [Conta_dlc] As UAUADODB.Field
  		Get
  			Return _Conta_dlc
  		End Get
  		Set(ByVal value As UAUADODB.Field)
  			_Conta_dlc = value
  		End Set
  	End Property
  End Class
  
  ''' <summary>
  ''' Equality filters on this entity's columns. Every condition object it produces is registered in
  ''' the entity's Query under QuerySource.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisibleAttribute(false)>  
Public Class WhereClause

Public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
End Sub

''' <summary>
''' Created on first read and then reused for the lifetime of this clause.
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
  
''' <summary>
''' The non-cached builders: every property read makes a new equality WhereParameter and adds it to
''' the Query, so reading the same property twice adds two conditions.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)>  
Public Class TearOffWhereParameter

	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub


	Public ReadOnly Property [Id_dlc]() As WhereParameter
		Get
			' The column constant and the parameter definition are paired here, and the Operand is
			' fixed to Equal at creation.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Id_dlc], Parameters.[Id_dlc], WhereParameter.Operand.Equal)
			' Registration happens as a side effect of the property read, before the caller sets
			' any value on the returned parameter.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Iddl_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Iddl_dlc], Parameters.[Iddl_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoValor_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[TipoValor_dlc], Parameters.[TipoValor_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Composicao_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Composicao_dlc], Parameters.[Composicao_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoComposicao_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[TipoComposicao_dlc], Parameters.[TipoComposicao_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Descricao_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Descricao_dlc], Parameters.[Descricao_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [EmpresaBanco_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[EmpresaBanco_dlc], Parameters.[EmpresaBanco_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Banco_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Banco_dlc], Parameters.[Banco_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Conta_dlc]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.[Conta_dlc], Parameters.[Conta_dlc], WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Private _clause as WhereClause
End Class


''' <summary>
''' Cached access: the first read registers a condition through TearOff and later reads return that
''' same object, so only one Id_dlc condition is added until WhereClauseReset.
''' </summary>
Public ReadOnly Property [Id_dlc]() As WhereParameter 
	Get
		If _Id_dlc_W Is Nothing Then
			_Id_dlc_W = TearOff.[Id_dlc]
		End If
		Return _Id_dlc_W
	End Get
End Property

Public ReadOnly Property [Iddl_dlc]() As WhereParameter 
	Get
		If _Iddl_dlc_W Is Nothing Then
			_Iddl_dlc_W = TearOff.[Iddl_dlc]
		End If
		Return _Iddl_dlc_W
	End Get
End Property

Public ReadOnly Property [TipoValor_dlc]() As WhereParameter 
	Get
		If _TipoValor_dlc_W Is Nothing Then
			_TipoValor_dlc_W = TearOff.[TipoValor_dlc]
		End If
		Return _TipoValor_dlc_W
	End Get
End Property

Public ReadOnly Property [Composicao_dlc]() As WhereParameter 
	Get
		If _Composicao_dlc_W Is Nothing Then
			_Composicao_dlc_W = TearOff.[Composicao_dlc]
		End If
		Return _Composicao_dlc_W
	End Get
End Property

Public ReadOnly Property [TipoComposicao_dlc]() As WhereParameter 
	Get
		If _TipoComposicao_dlc_W Is Nothing Then
			_TipoComposicao_dlc_W = TearOff.[TipoComposicao_dlc]
		End If
		Return _TipoComposicao_dlc_W
	End Get
End Property

Public ReadOnly Property [Descricao_dlc]() As WhereParameter 
	Get
		If _Descricao_dlc_W Is Nothing Then
			_Descricao_dlc_W = TearOff.[Descricao_dlc]
		End If
		Return _Descricao_dlc_W
	End Get
End Property

Public ReadOnly Property [EmpresaBanco_dlc]() As WhereParameter 
	Get
		If _EmpresaBanco_dlc_W Is Nothing Then
			_EmpresaBanco_dlc_W = TearOff.[EmpresaBanco_dlc]
		End If
		Return _EmpresaBanco_dlc_W
	End Get
End Property

Public ReadOnly Property [Banco_dlc]() As WhereParameter 
	Get
		If _Banco_dlc_W Is Nothing Then
			_Banco_dlc_W = TearOff.[Banco_dlc]
		End If
		Return _Banco_dlc_W
	End Get
End Property

Public ReadOnly Property [Conta_dlc]() As WhereParameter 
	Get
		If _Conta_dlc_W Is Nothing Then
			_Conta_dlc_W = TearOff.[Conta_dlc]
		End If
		Return _Conta_dlc_W
	End Get
End Property

Private _Id_dlc_W As WhereParameter = Nothing
Private _Iddl_dlc_W As WhereParameter = Nothing
Private _TipoValor_dlc_W As WhereParameter = Nothing
Private _Composicao_dlc_W As WhereParameter = Nothing
Private _TipoComposicao_dlc_W As WhereParameter = Nothing
Private _Descricao_dlc_W As WhereParameter = Nothing
Private _EmpresaBanco_dlc_W As WhereParameter = Nothing
Private _Banco_dlc_W As WhereParameter = Nothing
Private _Conta_dlc_W As WhereParameter = Nothing

''' <summary>
''' Clears every cached where parameter and flushes the Query's where list. Both steps are needed:
''' clearing only the cache would leave old conditions in the Query, and flushing only the Query
''' would leave the cache pointing at conditions no longer in it.
''' </summary>
Public Sub WhereClauseReset()

_Id_dlc_W = Nothing
_Iddl_dlc_W = Nothing
_TipoValor_dlc_W = Nothing
_Composicao_dlc_W = Nothing
_TipoComposicao_dlc_W = Nothing
_Descricao_dlc_W = Nothing
_EmpresaBanco_dlc_W = Nothing
_Banco_dlc_W = Nothing
_Conta_dlc_W = Nothing
		Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
End Class
''' <summary>
''' Same structure as WhereClause, but the objects it produces are AggregateParameter entries added
''' through AddAggregateParameter, with no operand and no QuerySource argument.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)>  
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
  
''' <summary>
''' Each read makes and registers a new aggregate parameter, so repeated reads add repeated entries.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)>  
Public Class TearOffAggregateParameter

	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub


	Public ReadOnly Property [Id_dlc]() As AggregateParameter
		Get
			' The variable is named where, but it holds an aggregate parameter built from the
			' column constant and its parameter definition.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Id_dlc], Parameters.[Id_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Iddl_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Iddl_dlc], Parameters.[Iddl_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoValor_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[TipoValor_dlc], Parameters.[TipoValor_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Composicao_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Composicao_dlc], Parameters.[Composicao_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoComposicao_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[TipoComposicao_dlc], Parameters.[TipoComposicao_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Descricao_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Descricao_dlc], Parameters.[Descricao_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [EmpresaBanco_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[EmpresaBanco_dlc], Parameters.[EmpresaBanco_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Banco_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Banco_dlc], Parameters.[Banco_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Conta_dlc]() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Conta_dlc], Parameters.[Conta_dlc])
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


	Private _clause as AggregateClause
End Class


''' <summary>
''' Cached access to the aggregate for this column; one registration per clause until
''' AggregateClauseReset.
''' </summary>
Public ReadOnly Property [Id_dlc]() As AggregateParameter 
	Get
		If _Id_dlc_W Is Nothing Then
			_Id_dlc_W = TearOff.[Id_dlc]
		End If
		Return _Id_dlc_W
	End Get
End Property

Public ReadOnly Property [Iddl_dlc]() As AggregateParameter 
	Get
		If _Iddl_dlc_W Is Nothing Then
			_Iddl_dlc_W = TearOff.[Iddl_dlc]
		End If
		Return _Iddl_dlc_W
	End Get
End Property

Public ReadOnly Property [TipoValor_dlc]() As AggregateParameter 
	Get
		If _TipoValor_dlc_W Is Nothing Then
			_TipoValor_dlc_W = TearOff.[TipoValor_dlc]
		End If
		Return _TipoValor_dlc_W
	End Get
End Property

Public ReadOnly Property [Composicao_dlc]() As AggregateParameter 
	Get
		If _Composicao_dlc_W Is Nothing Then
			_Composicao_dlc_W = TearOff.[Composicao_dlc]
		End If
		Return _Composicao_dlc_W
	End Get
End Property

Public ReadOnly Property [TipoComposicao_dlc]() As AggregateParameter 
	Get
		If _TipoComposicao_dlc_W Is Nothing Then
			_TipoComposicao_dlc_W = TearOff.[TipoComposicao_dlc]
		End If
		Return _TipoComposicao_dlc_W
	End Get
End Property

Public ReadOnly Property [Descricao_dlc]() As AggregateParameter 
	Get
		If _Descricao_dlc_W Is Nothing Then
			_Descricao_dlc_W = TearOff.[Descricao_dlc]
		End If
		Return _Descricao_dlc_W
	End Get
End Property

Public ReadOnly Property [EmpresaBanco_dlc]() As AggregateParameter 
	Get
		If _EmpresaBanco_dlc_W Is Nothing Then
			_EmpresaBanco_dlc_W = TearOff.[EmpresaBanco_dlc]
		End If
		Return _EmpresaBanco_dlc_W
	End Get
End Property

Public ReadOnly Property [Banco_dlc]() As AggregateParameter 
	Get
		If _Banco_dlc_W Is Nothing Then
			_Banco_dlc_W = TearOff.[Banco_dlc]
		End If
		Return _Banco_dlc_W
	End Get
End Property

Public ReadOnly Property [Conta_dlc]() As AggregateParameter 
	Get
		If _Conta_dlc_W Is Nothing Then
			_Conta_dlc_W = TearOff.[Conta_dlc]
		End If
		Return _Conta_dlc_W
	End Get
End Property

Private _Id_dlc_W As AggregateParameter = Nothing
Private _Iddl_dlc_W As AggregateParameter = Nothing
Private _TipoValor_dlc_W As AggregateParameter = Nothing
Private _Composicao_dlc_W As AggregateParameter = Nothing
Private _TipoComposicao_dlc_W As AggregateParameter = Nothing
Private _Descricao_dlc_W As AggregateParameter = Nothing
Private _EmpresaBanco_dlc_W As AggregateParameter = Nothing
Private _Banco_dlc_W As AggregateParameter = Nothing
Private _Conta_dlc_W As AggregateParameter = Nothing

''' <summary>
''' Clears the cached aggregate parameters and flushes the Query's aggregate list, the two steps
''' kept together for the same reason as in WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_Id_dlc_W = Nothing
_Iddl_dlc_W = Nothing
_TipoValor_dlc_W = Nothing
_Composicao_dlc_W = Nothing
_TipoComposicao_dlc_W = Nothing
_Descricao_dlc_W = Nothing
_EmpresaBanco_dlc_W = Nothing
_Banco_dlc_W = Nothing
_Conta_dlc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
End Class
''' <summary>
''' Wraps one JoinParameter and builds join conditions on this entity's columns, reusing conditions
''' already stored in the JoinParameter's JoinConditions dictionary by column-name key.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
Public Class JoinClause

Public Sub New(ByVal JParameter As JoinParameter)
	Me._joinparameter = JParameter
End Sub	

Private _joinparameter As JoinParameter

Private _tearOff As TearOffJoinParameter

''' <summary>
''' Created on first read and bound to the same JoinParameter as this clause.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = new TearOffJoinParameter(Me._joinparameter)
		End If
		Return _tearOff
	End Get
End Property

''' <summary>
''' Adds a column from the joined table to the result, passed straight to the wrapped JoinParameter.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)			
	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
	Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clears the stored conditions and every cached condition field together, so the next property
''' read builds and registers a new condition instead of returning one no longer in the dictionary.
''' </summary>
Protected Sub ClearJoinConditions()
	Me._joinparameter.JoinConditions.Clear()
	Me._Id_dlc_J = Nothing
	Me._Iddl_dlc_J = Nothing
	Me._TipoValor_dlc_J = Nothing
	Me._Composicao_dlc_J = Nothing
	Me._TipoComposicao_dlc_J = Nothing
	Me._Descricao_dlc_J = Nothing
	Me._EmpresaBanco_dlc_J = Nothing
	Me._Banco_dlc_J = Nothing
	Me._Conta_dlc_J = Nothing
End Sub

''' <summary>
''' Returns the join condition for a column, creating it only when the key is not yet present, so
''' repeated calls with the same column share one condition.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
          Dim condition As JoinCondition
          Dim ColumnName As String
          ' With no source clause the key is the bare column name, for example "Iddl_dlc" from
          ' "@Iddl_dlc".
          If FromJoinClause Is Nothing Then
              ColumnName = ColumnParameter.Name.Replace("@","")
          Else
              ' With a source clause the key is qualified by that clause's alias: alias "dl" and
              ' parameter "@Iddl_dlc" give "[dl].[Iddl_dlc]", so the same column from two aliases
              ' yields two separate conditions.
              ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
          End If
          ' The lookup uses the same key that is stored, so the Operand argument applies only when
          ' the condition is first created; later calls return the existing one unchanged.
          If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
              condition = Me._joinparameter.JoinConditions(ColumnName)
          Else
              condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
              Me._joinparameter.AddJoinCondition(condition)
          End If

          Return condition
      End Function


''' <summary>
''' Cached per JoinClause instance; since JoinsProxy makes a new JoinClause on each lookup, the
''' cache lasts only for the clause object held by the caller, and the dictionary check in TearOff
''' prevents duplicates across instances.
''' </summary>
Public ReadOnly Property [Id_dlc]() as JoinCondition 
	Get						
	   If _Id_dlc_J Is Nothing Then
			_Id_dlc_J = TearOff.[Id_dlc]
		End If
		Return _Id_dlc_J
	End Get
End Property

Public ReadOnly Property [Iddl_dlc]() as JoinCondition 
	Get						
	   If _Iddl_dlc_J Is Nothing Then
			_Iddl_dlc_J = TearOff.[Iddl_dlc]
		End If
		Return _Iddl_dlc_J
	End Get
End Property

Public ReadOnly Property [TipoValor_dlc]() as JoinCondition 
	Get						
	   If _TipoValor_dlc_J Is Nothing Then
			_TipoValor_dlc_J = TearOff.[TipoValor_dlc]
		End If
		Return _TipoValor_dlc_J
	End Get
End Property

Public ReadOnly Property [Composicao_dlc]() as JoinCondition 
	Get						
	   If _Composicao_dlc_J Is Nothing Then
			_Composicao_dlc_J = TearOff.[Composicao_dlc]
		End If
		Return _Composicao_dlc_J
	End Get
End Property

Public ReadOnly Property [TipoComposicao_dlc]() as JoinCondition 
	Get						
	   If _TipoComposicao_dlc_J Is Nothing Then
			_TipoComposicao_dlc_J = TearOff.[TipoComposicao_dlc]
		End If
		Return _TipoComposicao_dlc_J
	End Get
End Property

Public ReadOnly Property [Descricao_dlc]() as JoinCondition 
	Get						
	   If _Descricao_dlc_J Is Nothing Then
			_Descricao_dlc_J = TearOff.[Descricao_dlc]
		End If
		Return _Descricao_dlc_J
	End Get
End Property

Public ReadOnly Property [EmpresaBanco_dlc]() as JoinCondition 
	Get						
	   If _EmpresaBanco_dlc_J Is Nothing Then
			_EmpresaBanco_dlc_J = TearOff.[EmpresaBanco_dlc]
		End If
		Return _EmpresaBanco_dlc_J
	End Get
End Property

Public ReadOnly Property [Banco_dlc]() as JoinCondition 
	Get						
	   If _Banco_dlc_J Is Nothing Then
			_Banco_dlc_J = TearOff.[Banco_dlc]
		End If
		Return _Banco_dlc_J
	End Get
End Property

Public ReadOnly Property [Conta_dlc]() as JoinCondition 
	Get						
	   If _Conta_dlc_J Is Nothing Then
			_Conta_dlc_J = TearOff.[Conta_dlc]
		End If
		Return _Conta_dlc_J
	End Get
End Property

Private _Id_dlc_J As JoinCondition = Nothing
Private _Iddl_dlc_J As JoinCondition = Nothing
Private _TipoValor_dlc_J As JoinCondition = Nothing
Private _Composicao_dlc_J As JoinCondition = Nothing
Private _TipoComposicao_dlc_J As JoinCondition = Nothing
Private _Descricao_dlc_J As JoinCondition = Nothing
Private _EmpresaBanco_dlc_J As JoinCondition = Nothing
Private _Banco_dlc_J As JoinCondition = Nothing
Private _Conta_dlc_J As JoinCondition = Nothing

''' <summary>
''' Builds join conditions keyed by the bare column name and tagged with the table name, reusing any
''' condition already stored under that key.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)>  
Public Class TearOffJoinParameter 

	Public sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub
	

	Public ReadOnly Property [Id_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			' The key is the unqualified column name, so a condition added by AddJoinCondition
			' with an alias-qualified key is not found by this check.
			If Me._clause.JoinConditions.ContainsKey("Id_dlc") Then
				where = Me._clause.JoinConditions("Id_dlc")
			Else
				' New conditions use the Equal operand and carry the table name as their last
				' argument, unlike AddJoinCondition, which passes Nothing there.
				where = new JoinCondition("Id_dlc", _DistribuicaoLucroComposicao.Parameters.[Id_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [Iddl_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Iddl_dlc") Then
				where = Me._clause.JoinConditions("Iddl_dlc")
			Else
				where = new JoinCondition("Iddl_dlc", _DistribuicaoLucroComposicao.Parameters.[Iddl_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoValor_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("TipoValor_dlc") Then
				where = Me._clause.JoinConditions("TipoValor_dlc")
			Else
				where = new JoinCondition("TipoValor_dlc", _DistribuicaoLucroComposicao.Parameters.[TipoValor_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [Composicao_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Composicao_dlc") Then
				where = Me._clause.JoinConditions("Composicao_dlc")
			Else
				where = new JoinCondition("Composicao_dlc", _DistribuicaoLucroComposicao.Parameters.[Composicao_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoComposicao_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("TipoComposicao_dlc") Then
				where = Me._clause.JoinConditions("TipoComposicao_dlc")
			Else
				where = new JoinCondition("TipoComposicao_dlc", _DistribuicaoLucroComposicao.Parameters.[TipoComposicao_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [Descricao_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Descricao_dlc") Then
				where = Me._clause.JoinConditions("Descricao_dlc")
			Else
				where = new JoinCondition("Descricao_dlc", _DistribuicaoLucroComposicao.Parameters.[Descricao_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [EmpresaBanco_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("EmpresaBanco_dlc") Then
				where = Me._clause.JoinConditions("EmpresaBanco_dlc")
			Else
				where = new JoinCondition("EmpresaBanco_dlc", _DistribuicaoLucroComposicao.Parameters.[EmpresaBanco_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [Banco_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Banco_dlc") Then
				where = Me._clause.JoinConditions("Banco_dlc")
			Else
				where = new JoinCondition("Banco_dlc", _DistribuicaoLucroComposicao.Parameters.[Banco_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property [Conta_dlc]() as JoinCondition 
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Conta_dlc") Then
				where = Me._clause.JoinConditions("Conta_dlc")
			Else
				where = new JoinCondition("Conta_dlc", _DistribuicaoLucroComposicao.Parameters.[Conta_dlc], "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicao")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property


	Private _clause as JoinParameter
End Class
End Class

''' <summary>
''' Collection of joins registered with the entity's Query, indexed by joined alias.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)>	
Public Class JoinsProxy
Inherits DynamicQuery.ListJoinsParameter 

''' <summary>
''' Returns a new JoinClause around the stored JoinParameter for the alias, or Nothing when no join
''' has that alias, so callers must check for Nothing before use.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	Get
		If MyBase.Contains(JoinedAlias) Then
			' A new wrapper is made on every lookup; conditions persist in the shared
			' JoinParameter, while the wrapper's own cached fields start empty each time.
			Return New JoinClause(MyBase.Item(JoinedAlias))
		Else
			Return Nothing
		End If
	End Get
End Property

End Class	

End Class
