' Maps the HistoricoPadrao_PersoCap table onto an in-memory recordset entity built on
' SqlClientEntity, where all nine columns together form the primary key. Reads go through
' LoadFromSql with parameter declaration text placed before the SELECT, and the Get*Command
' overrides build the INSERT, UPDATE and DELETE commands that the base class runs. The Info-based
' AddNew, Insert, Alter and Delete methods validate their input and then act through the base
' class; Delete also removes the matching row from the loaded recordset. Nested Where, Aggregate
' and Join clause classes register per-column parameters on the entity's shared Query object and
' cache the first one created for each column until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so instances come from a derived type. Row data lives in the base
''' recordset. The lazily created Where, Aggregate, Joins and ColumnNamesCOM helpers are each kept
''' in a field of this class and reused for the life of the instance.
''' </summary>
Public MustInherit Class _HistoricoPadrao_PersoCap
    Inherits SqlClientEntity
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the matching ColumnNames constant, so a slot and a name used in the same accessor must
    ''' refer to the same column.
    ''' </summary>
    Private fields As New MyFields()
    Public Sub New() 
		' QuerySource is the table name read by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and every WhereClause registration, so changing it here redirects all of them
		' at once.
		Me.QuerySource                   = "HistoricoPadrao_PersoCap"
    End Sub
    Public Overrides Sub AddNew()
       MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Selects every row of the table into the entity with no parameters. Unlike the other
    ''' statements in this class, the table name is not wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim criteria As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Loads the row whose nine key columns all equal the arguments. Each Parameter/value pair goes
    ''' into whereParam, which serves two purposes: it generates the declaration text at the front
    ''' of the SQL, and it is handed to LoadFromSql with the values. Every column is a key column,
    ''' so the arguments describe a complete row. The pairs are added in the same order that
    ''' GetPrimaryKeyFields lists the keys.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal AnoPer_CgerPer As Short, ByVal CapPer_CgerPer As String, ByVal CodIdPer_CgerPer As Long, ByVal CodigoCger_CgerPer As String, ByVal CredDebPer_CgerPer As String, ByVal EmpresaPer_CgerPer As Short, ByVal EtapaPer_CgerPer As String, ByVal ProvRealPer_CgerPer As String, ByVal TipoCger_CgerPer As Byte) As Boolean
        Dim whereParam As ListDictionary = New ListDictionary()
        Dim whereSQL As String = ""
        whereParam.Add(Parameters.AnoPer_CgerPer, AnoPer_CgerPer)
        whereParam.Add(Parameters.CapPer_CgerPer, CapPer_CgerPer)
        whereParam.Add(Parameters.CodIdPer_CgerPer, CodIdPer_CgerPer)
        whereParam.Add(Parameters.CodigoCger_CgerPer, CodigoCger_CgerPer)
        whereParam.Add(Parameters.CredDebPer_CgerPer, CredDebPer_CgerPer)
        whereParam.Add(Parameters.EmpresaPer_CgerPer, EmpresaPer_CgerPer)
        whereParam.Add(Parameters.EtapaPer_CgerPer, EtapaPer_CgerPer)
        whereParam.Add(Parameters.ProvRealPer_CgerPer, ProvRealPer_CgerPer)
        whereParam.Add(Parameters.TipoCger_CgerPer, TipoCger_CgerPer)
        ' The declaration text built from the parameters comes first, and the SELECT is appended
        ' after it as part of the same command text.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(whereParam)
	' whereSQL is still empty at this point, so strSQL ends with "WHERE ". The key condition from
	' GetWherePrimaryKey is assigned on the next line and joined on in the Return, so the
	' statement is only complete when LoadFromSql receives it.
	strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource + "] WHERE " + whereSQL
	whereSQL = MyBase.GetWherePrimaryKey()

	
        Return MyBase.LoadFromSql(strSQL + whereSQL, whereParam, CommandTypeEnum.adCmdText)
    End Function
    private vn as HistoricoPadrao_PersoCapColumnNames

	''' <summary>
	''' Creates the COM-facing column-name object on the first call and returns that same instance
	''' on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As HistoricoPadrao_PersoCapColumnNames
		If vn Is Nothing Then
			vn = New HistoricoPadrao_PersoCapColumnNames
		End If
		Return vn
	End Function

    ''' <summary>
    ''' Typed accessors read and write the row the cursor is on, using the base Get/Set pair that
    ''' matches the column type. They give null no special handling; the s_ properties further down
    ''' map null to an empty string.
    ''' </summary>
    Public Overridable Property CodigoCger_CgerPer As String
        Get 
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoCger_CgerPer, ColumnNames.CodigoCger_CgerPer))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoCger_CgerPer, ColumnNames.CodigoCger_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' Short matches the SmallInt type declared for EmpresaPer_CgerPer in Parameters.
    ''' </summary>
    Public Overridable Property EmpresaPer_CgerPer As Short
        Get 
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaPer_CgerPer, ColumnNames.EmpresaPer_CgerPer))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaPer_CgerPer, ColumnNames.EmpresaPer_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' Declared as VarChar with size 30 in Parameters, the same as CodigoCger_CgerPer.
    ''' </summary>
    Public Overridable Property CapPer_CgerPer As String
        Get 
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapPer_CgerPer, ColumnNames.CapPer_CgerPer))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapPer_CgerPer, ColumnNames.CapPer_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' ProvRealPer_CgerPer, EtapaPer_CgerPer and CredDebPer_CgerPer are each declared as VarChar
    ''' with size 1 in Parameters.
    ''' </summary>
    Public Overridable Property ProvRealPer_CgerPer As String
        Get 
            Return MyBase.GetString(MyBase.GetField(Me.fields.ProvRealPer_CgerPer, ColumnNames.ProvRealPer_CgerPer))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ProvRealPer_CgerPer, ColumnNames.ProvRealPer_CgerPer), Value)
        End Set
    End Property 
    
    Public Overridable Property EtapaPer_CgerPer As String
        Get 
            Return MyBase.GetString(MyBase.GetField(Me.fields.EtapaPer_CgerPer, ColumnNames.EtapaPer_CgerPer))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.EtapaPer_CgerPer, ColumnNames.EtapaPer_CgerPer), Value)
        End Set
    End Property 
    
    Public Overridable Property CredDebPer_CgerPer As String
        Get 
            Return MyBase.GetString(MyBase.GetField(Me.fields.CredDebPer_CgerPer, ColumnNames.CredDebPer_CgerPer))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CredDebPer_CgerPer, ColumnNames.CredDebPer_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' Long matches the BigInt parameter. In this class, Short, Long and Byte correspond to
    ''' SmallInt, BigInt and TinyInt.
    ''' </summary>
    Public Overridable Property CodIdPer_CgerPer As Long
        Get 
            Return MyBase.GetLong(MyBase.GetField(Me.fields.CodIdPer_CgerPer, ColumnNames.CodIdPer_CgerPer))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.CodIdPer_CgerPer, ColumnNames.CodIdPer_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' A Short, like EmpresaPer_CgerPer, bound as SmallInt.
    ''' </summary>
    Public Overridable Property AnoPer_CgerPer As Short
        Get 
            Return MyBase.GetShort(MyBase.GetField(Me.fields.AnoPer_CgerPer, ColumnNames.AnoPer_CgerPer))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.AnoPer_CgerPer, ColumnNames.AnoPer_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' Byte matches the TinyInt parameter, so a value read or written here lies between 0 and 255.
    ''' </summary>
    Public Overridable Property TipoCger_CgerPer As Byte
        Get 
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCger_CgerPer, ColumnNames.TipoCger_CgerPer))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoCger_CgerPer, ColumnNames.TipoCger_CgerPer), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' String-form accessor. A null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null rather than storing text. As a result, an empty string and null look the
    ''' same through this property.
    ''' </summary>
    Public Overridable Property s_CodigoCger_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.CodigoCger_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoCger_CgerPer, ColumnNames.CodigoCger_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodigoCger_CgerPer)
			Else
				' Non-empty input goes through SetStringAsString and is then assigned through the
				' typed property, so it follows the same path as a direct typed assignment.
				Me.CodigoCger_CgerPer = MyBase.SetStringAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' Uses the same null and empty-string rule. On read, GetShortAsString formats the stored
    ''' Short. On write, SetShortAsString turns the text into the Short that the typed property then
    ''' receives.
    ''' </summary>
    Public Overridable Property s_EmpresaPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.EmpresaPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaPer_CgerPer, ColumnNames.EmpresaPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaPer_CgerPer)
			Else
				Me.EmpresaPer_CgerPer = MyBase.SetShortAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' Uses the same pattern for the VarChar(30) column CapPer_CgerPer.
    ''' </summary>
    Public Overridable Property s_CapPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.CapPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapPer_CgerPer, ColumnNames.CapPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CapPer_CgerPer)
			Else
				Me.CapPer_CgerPer = MyBase.SetStringAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' Uses the same pattern for a one-character VarChar column.
    ''' </summary>
    Public Overridable Property s_ProvRealPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.ProvRealPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ProvRealPer_CgerPer, ColumnNames.ProvRealPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ProvRealPer_CgerPer)
			Else
				Me.ProvRealPer_CgerPer = MyBase.SetStringAsString(Value)
			End If
        End Set
    End Property 
    
    Public Overridable Property s_EtapaPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.EtapaPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.EtapaPer_CgerPer, ColumnNames.EtapaPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EtapaPer_CgerPer)
			Else
				Me.EtapaPer_CgerPer = MyBase.SetStringAsString(Value)
			End If
        End Set
    End Property 
    
    Public Overridable Property s_CredDebPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.CredDebPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CredDebPer_CgerPer, ColumnNames.CredDebPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CredDebPer_CgerPer)
			Else
				Me.CredDebPer_CgerPer = MyBase.SetStringAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' On write, SetLongAsString converts the text and the result goes to the Long property that is
    ''' bound as BigInt.
    ''' </summary>
    Public Overridable Property s_CodIdPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.CodIdPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.CodIdPer_CgerPer, ColumnNames.CodIdPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodIdPer_CgerPer)
			Else
				Me.CodIdPer_CgerPer = MyBase.SetLongAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' Follows the same null and empty-string rule as s_EmpresaPer_CgerPer, since both columns are
    ''' Short.
    ''' </summary>
    Public Overridable Property s_AnoPer_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.AnoPer_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.AnoPer_CgerPer, ColumnNames.AnoPer_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AnoPer_CgerPer)
			Else
				Me.AnoPer_CgerPer = MyBase.SetShortAsString(Value)
			End If
        End Set
    End Property 
    
    ''' <summary>
    ''' The result of SetByteAsString is assigned to the Byte property, so whatever is stored lies
    ''' between 0 and 255.
    ''' </summary>
    Public Overridable Property s_TipoCger_CgerPer As String
        Get 
            If MyBase.IsColumnNull(ColumnNames.TipoCger_CgerPer) Then
                Return String.Empty
            Else 
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoCger_CgerPer, ColumnNames.TipoCger_CgerPer))
            End If 
        End Get
        Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoCger_CgerPer)
			Else
				Me.TipoCger_CgerPer = MyBase.SetByteAsString(Value)
			End If
        End Set
    End Property 
    
    
    Private _whereClause As WhereClause = Nothing 
    ''' <summary>
    ''' Created once and bound to this entity. Conditions added through it accumulate on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get 
	        If _whereClause Is Nothing Then
	            _whereClause = New WhereClause(Me)
	        End If
	        Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created once and bound to this entity. Aggregate parameters added through it accumulate on
    ''' the Query until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get 
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT whose column list and "?" placeholders both come from a single pass over
    ''' the parameters in CreateParameters order. The nth column name therefore always pairs with
    ''' the nth placeholder and the nth parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sqls As StringBuilder = New StringBuilder()
        Dim sqlv As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Each parameter name minus its "@" gives the bracketed column name, for example
        ' "@AnoPer_CgerPer" becomes "[AnoPer_CgerPer],". Each pass also adds one "?," to the value
        ' list.
        For Each p As Parameter In cmd.Parameters
            sqlS.Append("[")
		sqlS.Append(p.Name.Replace("@",""))
		sqlS.Append("],")
		sqlV.Append("?,")
        Next
        ' ToString(0, Length - 1) removes the trailing comma from both lists. With the nine
        ' parameters this produces ([CodigoCger_CgerPer],...,[TipoCger_CgerPer]) VALUES
        ' (?,?,?,?,?,?,?,?,?) after the bracketed table name.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, sqlS.ToString(0, sqlS.Length - 1), sqlV.ToString(0, sqlV.Length - 1))
        
	Return cmd    
    End Function

    ''' <summary>
    ''' Uses the same nine parameters, in the same order as the insert, and leaves building the
    ''' statement text to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE that matches the row on all nine key columns. The parameter declaration text
    ''' comes before the statement, in the same way as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command 
		Dim sqlWhere As StringBuilder = New StringBuilder()
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters are appended in key order (Ano, Cap, CodId, Codigo, CredDeb, Empresa,
		' Etapa, ProvReal, Tipo). This is the order in GetPrimaryKeyFields, not the column order
		' used by CreateParameters.
		cmd.Parameters.Append(Parameters.AnoPer_CgerPer)
		cmd.Parameters.Append(Parameters.CapPer_CgerPer)
		cmd.Parameters.Append(Parameters.CodIdPer_CgerPer)
		cmd.Parameters.Append(Parameters.CodigoCger_CgerPer)
		cmd.Parameters.Append(Parameters.CredDebPer_CgerPer)
		cmd.Parameters.Append(Parameters.EmpresaPer_CgerPer)
		cmd.Parameters.Append(Parameters.EtapaPer_CgerPer)
		cmd.Parameters.Append(Parameters.ProvRealPer_CgerPer)
		cmd.Parameters.Append(Parameters.TipoCger_CgerPer)
		' The declaration text generated from the appended parameters becomes the start of
		' CommandText, and the DELETE is appended after it on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function
	
    ''' <summary>
    ''' Appends one parameter per column in column order. GetInsertCommand derives its column list
    ''' and placeholders from this order, and GetUpdateCommand passes the same collection to
    ''' GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
	  cmd.Parameters.Append(Parameters.CodigoCger_CgerPer)
	  cmd.Parameters.Append(Parameters.EmpresaPer_CgerPer)
	  cmd.Parameters.Append(Parameters.CapPer_CgerPer)
	  cmd.Parameters.Append(Parameters.ProvRealPer_CgerPer)
	  cmd.Parameters.Append(Parameters.EtapaPer_CgerPer)
	  cmd.Parameters.Append(Parameters.CredDebPer_CgerPer)
	  cmd.Parameters.Append(Parameters.CodIdPer_CgerPer)
	  cmd.Parameters.Append(Parameters.AnoPer_CgerPer)
	  cmd.Parameters.Append(Parameters.TipoCger_CgerPer)

    End Sub

	''' <summary>
	''' New String(8) has an upper bound of 8, which gives nine elements, one for each column. Every
	''' column of the table is part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(8){"AnoPer_CgerPer" _
							,"CapPer_CgerPer" _
							,"CodIdPer_CgerPer" _
							,"CodigoCger_CgerPer" _
							,"CredDebPer_CgerPer" _
							,"EmpresaPer_CgerPer" _
							,"EtapaPer_CgerPer" _
							,"ProvRealPer_CgerPer" _
							,"TipoCger_CgerPer" _
							}
	End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example, Index 2
    ''' means two MoveNext calls and lands on the third row. Any Index of RowCount or more steps
    ''' RowCount - 1 times, which leaves the cursor on the last row. Zero or a negative Index leaves
    ''' it on the first row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, any Index of 0 or more takes this branch. The loop bound becomes -2,
        ' so the loop does not run and only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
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
        Dim j As Integer
        ' For example, Index 3 with five rows runs j = 0, 1, 2, which is three steps from the
        ' first row onto the fourth.
        For j = 0 To Index - 1
            MyBase.MoveNext()
        Next           
    End Sub

    Private _joins as JoinsProxy  
    ''' <summary>
    ''' Creates the proxy on the first read and registers it with the Query through SetJoins only at
    ''' that time. Later reads return the same proxy, which is already registered.
    ''' </summary>
    Public Overloads ReadOnly Property Joins() As JoinsProxy  
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins  
        End Get
    End Property

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter. The Catch rethrows the exception
	''' unchanged, so callers see the original error raised by ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objHistoricoPadrao_PersoCapInfo as HistoricoPadrao_PersoCapInfo)
		Try
			ValidaDadosNotNull(objHistoricoPadrao_PersoCapInfo)
		
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal AnoPer_CgerPer As Short, ByVal CapPer_CgerPer As String, ByVal CodIdPer_CgerPer As Long, ByVal CodigoCger_CgerPer As String, ByVal CredDebPer_CgerPer As String, ByVal EmpresaPer_CgerPer As Short, ByVal EtapaPer_CgerPer As String, ByVal ProvRealPer_CgerPer As String, ByVal TipoCger_CgerPer As Byte)
	
	End Sub
	
	''' <summary>
	''' Collects the name of each String field that is Nothing and throws once with all of them,
	''' rather than stopping at the first. The four other fields are Short, Long or Byte value
	''' types, which cannot be Nothing. An empty string is not Nothing, so it passes this check. For
	''' example, missing CapPer and CredDebPer produce "CapPer_CgerPer,CredDebPer_CgerPer,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHistoricoPadrao_PersoCapInfo as HistoricoPadrao_PersoCapInfo)
		Dim mensagem As String = ""
		Try
			If objHistoricoPadrao_PersoCapInfo.CodigoCger_CgerPer Is Nothing Then
				mensagem = mensagem + "CodigoCger_CgerPer," 
			End If
			If objHistoricoPadrao_PersoCapInfo.CapPer_CgerPer Is Nothing Then
				mensagem = mensagem + "CapPer_CgerPer," 
			End If
			If objHistoricoPadrao_PersoCapInfo.ProvRealPer_CgerPer Is Nothing Then
				mensagem = mensagem + "ProvRealPer_CgerPer," 
			End If
			If objHistoricoPadrao_PersoCapInfo.EtapaPer_CgerPer Is Nothing Then
				mensagem = mensagem + "EtapaPer_CgerPer," 
			End If
			If objHistoricoPadrao_PersoCapInfo.CredDebPer_CgerPer Is Nothing Then
				mensagem = mensagem + "CredDebPer_CgerPer," 
			End If
			
			' A non-empty list means at least one field was missing. The list, which keeps its
			' trailing comma, is passed as the second argument of ExceptionValoresInvalidos.
			If not mensagem = "" Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If		
		Catch ex As Exception
			Throw	
		End Try
	End Sub
	
	''' <summary>
	''' Puts the Info values into the loaded recordset without touching the database. If a loaded
	''' row already has the same key, that row is overwritten; otherwise a new row is added and
	''' filled.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHistoricoPadrao_PersoCapInfo As HistoricoPadrao_PersoCapInfo) 
		try
			ValidaDados(objHistoricoPadrao_PersoCapInfo)
			
			' With rows loaded, the method first looks for a row with the same key. With no rows
			' loaded, a new row is always added.
			If Not (Me.RowCount = 0) Then
				Me.FindByPrimaryKey(objHistoricoPadrao_PersoCapInfo)
						
				' EOF after FindByPrimaryKey means no loaded row matched, so a new row is added.
				' If a row did match, the cursor stays on it and the assignments below rewrite it
				' in place.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The nine assignments go to whichever row is current. Because every column is a key
			' column, a matched row receives the values it already holds.
			Me.CodigoCger_CgerPer = objHistoricoPadrao_PersoCapInfo.CodigoCger_CgerPer
			Me.EmpresaPer_CgerPer = objHistoricoPadrao_PersoCapInfo.EmpresaPer_CgerPer
			Me.CapPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CapPer_CgerPer
			Me.ProvRealPer_CgerPer = objHistoricoPadrao_PersoCapInfo.ProvRealPer_CgerPer
			Me.EtapaPer_CgerPer = objHistoricoPadrao_PersoCapInfo.EtapaPer_CgerPer
			Me.CredDebPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CredDebPer_CgerPer
			Me.CodIdPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CodIdPer_CgerPer
			Me.AnoPer_CgerPer = objHistoricoPadrao_PersoCapInfo.AnoPer_CgerPer
			Me.TipoCger_CgerPer = objHistoricoPadrao_PersoCapInfo.TipoCger_CgerPer
		Catch ex As Exception
			Throw
		End Try	
	End Sub

    ''' <summary>
    ''' Validates first, so a missing String field throws before the base Insert receives the
    ''' object. The CType cast passes the object to the base class as an Info.
    ''' </summary>
    Public Sub Insert(ByVal objHistoricoPadrao_PersoCapInfo As HistoricoPadrao_PersoCapInfo) 
		try
			ValidaDados(objHistoricoPadrao_PersoCapInfo)
			
	       MyBase.Insert(CType(objHistoricoPadrao_PersoCapInfo, Info))
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Uses the same validate-then-delegate order as Insert, with the base Alter performing the
    ''' change.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoPadrao_PersoCapInfo As HistoricoPadrao_PersoCapInfo) 
		try
			ValidaDados(objHistoricoPadrao_PersoCapInfo)
			
	       MyBase.Alter(CType(objHistoricoPadrao_PersoCapInfo, Info))
		Catch ex As Exception
			Throw
		End Try
    End Sub

	''' <summary>
	''' Packs the nine key arguments into an Info object and passes it to the Info overload. Both
	''' overloads therefore end in the same database delete and local-row removal.
	''' </summary>
	Public Sub Delete(ByVal AnoPer_CgerPer As Short, ByVal CapPer_CgerPer As String, ByVal CodIdPer_CgerPer As Long, ByVal CodigoCger_CgerPer As String, ByVal CredDebPer_CgerPer As String, ByVal EmpresaPer_CgerPer As Short, ByVal EtapaPer_CgerPer As String, ByVal ProvRealPer_CgerPer As String, ByVal TipoCger_CgerPer As Byte) 
		Try
			ValidaDELETE(AnoPer_CgerPer, CapPer_CgerPer, CodIdPer_CgerPer, CodigoCger_CgerPer, CredDebPer_CgerPer, EmpresaPer_CgerPer, EtapaPer_CgerPer, ProvRealPer_CgerPer, TipoCger_CgerPer)
	        Dim _info As HistoricoPadrao_PersoCapInfo = new HistoricoPadrao_PersoCapInfo()
			_info.AnoPer_CgerPer = AnoPer_CgerPer
			_info.CapPer_CgerPer = CapPer_CgerPer
			_info.CodIdPer_CgerPer = CodIdPer_CgerPer
			_info.CodigoCger_CgerPer = CodigoCger_CgerPer
			_info.CredDebPer_CgerPer = CredDebPer_CgerPer
			_info.EmpresaPer_CgerPer = EmpresaPer_CgerPer
			_info.EtapaPer_CgerPer = EtapaPer_CgerPer
			_info.ProvRealPer_CgerPer = ProvRealPer_CgerPer
			_info.TipoCger_CgerPer = TipoCger_CgerPer
			Delete(_info)
		Catch ex As Exception
			Throw
		End Try	
	End Sub
	
    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the matching row from
    ''' the loaded recordset if it is there. The database delete runs first, so an exception from it
    ''' leaves the loaded rows untouched.
    ''' </summary>
    Public Sub Delete(ByVal objHistoricoPadrao_PersoCapInfo As HistoricoPadrao_PersoCapInfo) 
    	Dim objHistoricoPadrao_PersoCap = new HistoricoPadrao_PersoCap()
		Try
			ValidaDELETE(objHistoricoPadrao_PersoCapInfo.AnoPer_CgerPer, objHistoricoPadrao_PersoCapInfo.CapPer_CgerPer, objHistoricoPadrao_PersoCapInfo.CodIdPer_CgerPer, objHistoricoPadrao_PersoCapInfo.CodigoCger_CgerPer, objHistoricoPadrao_PersoCapInfo.CredDebPer_CgerPer, objHistoricoPadrao_PersoCapInfo.EmpresaPer_CgerPer, objHistoricoPadrao_PersoCapInfo.EtapaPer_CgerPer, objHistoricoPadrao_PersoCapInfo.ProvRealPer_CgerPer, objHistoricoPadrao_PersoCapInfo.TipoCger_CgerPer)
	       MyBase.Delete(CType(objHistoricoPadrao_PersoCapInfo, Info))
		' With no loaded rows there is no local copy to remove, and neither
		' ArmazenarPosicaoEFiltro nor RestaurarPosicaoFiltro is called.
		If not (Me.RowCount = 0) Then
			Me.ArmazenarPosicaoEFiltro()
		' Copies all nine fields, which are exactly the key fields, into a new object that is used
		' only for the lookup.
		Dim param As HistoricoPadrao_PersoCapInfo = new HistoricoPadrao_PersoCapInfo
			param.AnoPer_CgerPer = objHistoricoPadrao_PersoCapInfo.AnoPer_CgerPer
			param.CapPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CapPer_CgerPer
			param.CodIdPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CodIdPer_CgerPer
			param.CodigoCger_CgerPer = objHistoricoPadrao_PersoCapInfo.CodigoCger_CgerPer
			param.CredDebPer_CgerPer = objHistoricoPadrao_PersoCapInfo.CredDebPer_CgerPer
			param.EmpresaPer_CgerPer = objHistoricoPadrao_PersoCapInfo.EmpresaPer_CgerPer
			param.EtapaPer_CgerPer = objHistoricoPadrao_PersoCapInfo.EtapaPer_CgerPer
			param.ProvRealPer_CgerPer = objHistoricoPadrao_PersoCapInfo.ProvRealPer_CgerPer
			param.TipoCger_CgerPer = objHistoricoPadrao_PersoCapInfo.TipoCger_CgerPer
			FindByPrimaryKey(param)
		
			' EOF after the lookup means the row was not among the loaded rows, and nothing is
			' removed. Otherwise the row is deleted from DefaultView, and AcceptChanges is applied
			' with adAffectCurrent, which limits it to the current row.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete()
				Me.AcceptChanges(AffectEnum.adAffectCurrent)	 
			End If
			' Runs on both outcomes of the EOF test, so RestaurarPosicaoFiltro always follows the
			' FindByPrimaryKey lookup that came after ArmazenarPosicaoEFiltro.
			Me.RestaurarPosicaoFiltro()
		End If
		Catch ex As Exception
			Throw
		End Try    
    End Sub

    ''' <summary>
    ''' Copies the row the cursor is on into a new Info object. Position the cursor first, through a
    ''' load, Item or FindByPrimaryKey, to choose which row is copied.
    ''' </summary>
    Public Function GetInfoData() As HistoricoPadrao_PersoCapInfo
			Dim objHistoricoPadrao_PersoCapInfo as HistoricoPadrao_PersoCapInfo = New HistoricoPadrao_PersoCapInfo()
			' EOF or BOF true means the recordset has no current row. In that case the
			' returned object keeps its default values and no field is read.
			If Not(me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
				objHistoricoPadrao_PersoCapInfo.CodigoCger_CgerPer = CodigoCger_CgerPer
				objHistoricoPadrao_PersoCapInfo.EmpresaPer_CgerPer = EmpresaPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.CapPer_CgerPer = CapPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.ProvRealPer_CgerPer = ProvRealPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.EtapaPer_CgerPer = EtapaPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.CredDebPer_CgerPer = CredDebPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.CodIdPer_CgerPer = CodIdPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.AnoPer_CgerPer = AnoPer_CgerPer
				objHistoricoPadrao_PersoCapInfo.TipoCger_CgerPer = TipoCger_CgerPer
			End If	
			Return objHistoricoPadrao_PersoCapInfo
    	End Function
    	
		''' <summary>
		''' Creates the parameters used by the commands and by the where, aggregate and join
		''' clauses. Each property calls CriaADODBAParameter on every read instead of keeping a
		''' stored instance. Each name is the column name prefixed with "@", which GetInsertCommand
		''' and AddJoinCondition strip off to recover the column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	    Public class Parameters
		
			Public Shared ReadOnly Property CodigoCger_CgerPer As Parameter
				Get
					' VarChar with size 30. The numeric parameters below pass 0 as their size.
					Return UAUADODBUtil.CriaADODBAParameter("@CodigoCger_CgerPer", SqlDbType.VarChar, 30) 
				End Get
			End Property
			Public Shared ReadOnly Property EmpresaPer_CgerPer As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPer_CgerPer", SqlDbType.SmallInt, 0) 
				End Get
			End Property
			Public Shared ReadOnly Property CapPer_CgerPer As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapPer_CgerPer", SqlDbType.VarChar, 30) 
				End Get
			End Property
			Public Shared ReadOnly Property ProvRealPer_CgerPer As Parameter
				Get
					' VarChar with size 1, which is also used for EtapaPer_CgerPer and
					' CredDebPer_CgerPer.
					Return UAUADODBUtil.CriaADODBAParameter("@ProvRealPer_CgerPer", SqlDbType.VarChar, 1) 
				End Get
			End Property
			Public Shared ReadOnly Property EtapaPer_CgerPer As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EtapaPer_CgerPer", SqlDbType.VarChar, 1) 
				End Get
			End Property
			Public Shared ReadOnly Property CredDebPer_CgerPer As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CredDebPer_CgerPer", SqlDbType.VarChar, 1) 
				End Get
			End Property
			Public Shared ReadOnly Property CodIdPer_CgerPer As Parameter
				Get
					' BigInt, matching the Long property CodIdPer_CgerPer.
					Return UAUADODBUtil.CriaADODBAParameter("@CodIdPer_CgerPer", SqlDbType.BigInt, 0) 
				End Get
			End Property
			Public Shared ReadOnly Property AnoPer_CgerPer As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AnoPer_CgerPer", SqlDbType.SmallInt, 0) 
				End Get
			End Property
			Public Shared ReadOnly Property TipoCger_CgerPer As Parameter
				Get
					' TinyInt, matching the Byte property TipoCger_CgerPer.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoCger_CgerPer", SqlDbType.TinyInt, 0) 
				End Get
			End Property
	End Class
	
	''' <summary>
	''' Instance properties that return the same strings as the ColumnNames constants. This class is
	''' marked ComClass so it is exposed to COM, while ColumnNames is marked not COM-visible.
	''' ColumnNamesCOM returns a single shared instance of this class.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class HistoricoPadrao_PersoCapColumnNames

		Public ReadOnly Property CodigoCger_CgerPer As String
			Get
				Return "CodigoCger_CgerPer"
			End Get
		End Property
		Public ReadOnly Property EmpresaPer_CgerPer As String
			Get
				Return "EmpresaPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property CapPer_CgerPer As String
			Get
				Return "CapPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property ProvRealPer_CgerPer As String
			Get
				Return "ProvRealPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property EtapaPer_CgerPer As String
			Get
				Return "EtapaPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property CredDebPer_CgerPer As String
			Get
				Return "CredDebPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property CodIdPer_CgerPer As String
			Get
				Return "CodIdPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property AnoPer_CgerPer As String
			Get
				Return "AnoPer_CgerPer"
			End Get
		End Property
		Public ReadOnly Property TipoCger_CgerPer As String
			Get
				Return "TipoCger_CgerPer"
			End Get
		End Property
    End Class
    	
	''' <summary>
	''' Column-name constants used by every accessor, by the null checks in the s_ properties and by
	''' the where, aggregate and join clauses. Each value must equal the text of the matching
	''' parameter name after its "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class ColumnNames
		
			Public Const CodigoCger_CgerPer As String = "CodigoCger_CgerPer"
			Public Const EmpresaPer_CgerPer As String = "EmpresaPer_CgerPer"
			Public Const CapPer_CgerPer As String = "CapPer_CgerPer"
			Public Const ProvRealPer_CgerPer As String = "ProvRealPer_CgerPer"
			Public Const EtapaPer_CgerPer As String = "EtapaPer_CgerPer"
			Public Const CredDebPer_CgerPer As String = "CredDebPer_CgerPer"
			Public Const CodIdPer_CgerPer As String = "CodIdPer_CgerPer"
			Public Const AnoPer_CgerPer As String = "AnoPer_CgerPer"
			Public Const TipoCger_CgerPer As String = "TipoCger_CgerPer"

      End Class
    		
    ''' <summary>
    ''' One Field property per column, passed to GetField together with the column name in each
    ''' typed accessor.
    ''' </summary>
    Private Class MyFields
		Public Property CodigoCger_CgerPer As Field 
        
        Public Property EmpresaPer_CgerPer As Field 
        
        Public Property CapPer_CgerPer As Field 
        
        Public Property ProvRealPer_CgerPer As Field 
        
        Public Property EtapaPer_CgerPer As Field 
        
        Public Property CredDebPer_CgerPer As Field 
        
        Public Property CodIdPer_CgerPer As Field 
        
        Public Property AnoPer_CgerPer As Field 
        
        Public Property TipoCger_CgerPer As Field 
        
	End Class    

    ''' <summary>
    ''' Builds equality conditions on the columns of this entity. Each column property registers a
    ''' condition only on its first read and returns that cached condition afterwards, until
    ''' WhereClauseReset is called.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause
		Private _CodigoCger_CgerPer_W As WhereParameter = Nothing
		Private _EmpresaPer_CgerPer_W As WhereParameter = Nothing
		Private _CapPer_CgerPer_W As WhereParameter = Nothing
		Private _ProvRealPer_CgerPer_W As WhereParameter = Nothing
		Private _EtapaPer_CgerPer_W As WhereParameter = Nothing
		Private _CredDebPer_CgerPer_W As WhereParameter = Nothing
		Private _CodIdPer_CgerPer_W As WhereParameter = Nothing
		Private _AnoPer_CgerPer_W As WhereParameter = Nothing
		Private _TipoCger_CgerPer_W As WhereParameter = Nothing
		
		''' <summary>
		''' The entity whose Query receives the registrations and whose QuerySource names the table
		''' in each condition.
		''' </summary>
		Private _entity As BusinessEntity  

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity 
        End Sub  
		
		Private _tearOff as TearOffWhereParameter  
        ''' <summary>
        ''' Created once per clause and then reused. Each read of one of its column properties
        ''' registers another condition.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter  
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff  
            End Get  
        End Property  

        ''' <summary>
        ''' Returns the cached condition for this column. It is created and registered through
        ''' TearOff on the first read only, so repeated reads refer to one condition rather than
        ''' adding more.
        ''' </summary>
        Public ReadOnly Property CodigoCger_CgerPer() As WhereParameter   
            Get
		        If _CodigoCger_CgerPer_W Is Nothing Then
		            _CodigoCger_CgerPer_W = TearOff.CodigoCger_CgerPer
		        End If
		        Return _CodigoCger_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property EmpresaPer_CgerPer() As WhereParameter   
            Get
		        If _EmpresaPer_CgerPer_W Is Nothing Then
		            _EmpresaPer_CgerPer_W = TearOff.EmpresaPer_CgerPer
		        End If
		        Return _EmpresaPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CapPer_CgerPer() As WhereParameter   
            Get
		        If _CapPer_CgerPer_W Is Nothing Then
		            _CapPer_CgerPer_W = TearOff.CapPer_CgerPer
		        End If
		        Return _CapPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property ProvRealPer_CgerPer() As WhereParameter   
            Get
		        If _ProvRealPer_CgerPer_W Is Nothing Then
		            _ProvRealPer_CgerPer_W = TearOff.ProvRealPer_CgerPer
		        End If
		        Return _ProvRealPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property EtapaPer_CgerPer() As WhereParameter   
            Get
		        If _EtapaPer_CgerPer_W Is Nothing Then
		            _EtapaPer_CgerPer_W = TearOff.EtapaPer_CgerPer
		        End If
		        Return _EtapaPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CredDebPer_CgerPer() As WhereParameter   
            Get
		        If _CredDebPer_CgerPer_W Is Nothing Then
		            _CredDebPer_CgerPer_W = TearOff.CredDebPer_CgerPer
		        End If
		        Return _CredDebPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CodIdPer_CgerPer() As WhereParameter   
            Get
		        If _CodIdPer_CgerPer_W Is Nothing Then
		            _CodIdPer_CgerPer_W = TearOff.CodIdPer_CgerPer
		        End If
		        Return _CodIdPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property AnoPer_CgerPer() As WhereParameter   
            Get
		        If _AnoPer_CgerPer_W Is Nothing Then
		            _AnoPer_CgerPer_W = TearOff.AnoPer_CgerPer
		        End If
		        Return _AnoPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property TipoCger_CgerPer() As WhereParameter   
            Get
		        If _TipoCger_CgerPer_W Is Nothing Then
		            _TipoCger_CgerPer_W = TearOff.TipoCger_CgerPer
		        End If
		        Return _TipoCger_CgerPer_W
		    End Get
		End Property

        
    
        ''' <summary>
        ''' Clears every cached column condition and flushes the registered conditions from the
        ''' Query. Clearing the caches makes the next read register a fresh condition, and the flush
        ''' removes the old conditions from the Query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _CodigoCger_CgerPer_W = Nothing
				_EmpresaPer_CgerPer_W = Nothing
				_CapPer_CgerPer_W = Nothing
				_ProvRealPer_CgerPer_W = Nothing
				_EtapaPer_CgerPer_W = Nothing
				_CredDebPer_CgerPer_W = Nothing
				_CodIdPer_CgerPer_W = Nothing
				_AnoPer_CgerPer_W = Nothing
				_TipoCger_CgerPer_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffWhereParameter

		    Public Sub New(ByVal clause As WhereClause)
			    Me._clause = clause
		    End Sub
		

        Public ReadOnly Property CodigoCger_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCger_CgerPer, Parameters.CodigoCger_CgerPer, WhereParameter.Operand.Equal)
                ' The registration passes the entity's QuerySource, so the condition is tied to
                ' this table's name.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPer_CgerPer, Parameters.EmpresaPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CapPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CapPer_CgerPer, Parameters.CapPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ProvRealPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ProvRealPer_CgerPer, Parameters.ProvRealPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EtapaPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EtapaPer_CgerPer, Parameters.EtapaPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CredDebPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDebPer_CgerPer, Parameters.CredDebPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodIdPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdPer_CgerPer, Parameters.CodIdPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AnoPer_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoPer_CgerPer, Parameters.AnoPer_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoCger_CgerPer() As WhereParameter  
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCger_CgerPer, Parameters.TipoCger_CgerPer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        	''' <summary>
        	''' Reference back to the owning WhereClause, used to reach that clause's entity.
        	''' </summary>
        	Private _clause as WhereClause
		End Class
    End Class
    
    ''' <summary>
    ''' The same caching and reset scheme as WhereClause, applied to aggregate parameters. Here the
    ''' first read of a column property registers an AggregateParameter on the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class AggregateClause
		Private _CodigoCger_CgerPer_W As AggregateParameter = Nothing
		Private _EmpresaPer_CgerPer_W As AggregateParameter = Nothing
		Private _CapPer_CgerPer_W As AggregateParameter = Nothing
		Private _ProvRealPer_CgerPer_W As AggregateParameter = Nothing
		Private _EtapaPer_CgerPer_W As AggregateParameter = Nothing
		Private _CredDebPer_CgerPer_W As AggregateParameter = Nothing
		Private _CodIdPer_CgerPer_W As AggregateParameter = Nothing
		Private _AnoPer_CgerPer_W As AggregateParameter = Nothing
		Private _TipoCger_CgerPer_W As AggregateParameter = Nothing
		
		Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff as TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first AggregateParameter created for this column, so repeated reads do not
        ''' register it again.
        ''' </summary>
        Public ReadOnly Property CodigoCger_CgerPer() As AggregateParameter  
            Get
		        If _CodigoCger_CgerPer_W Is Nothing Then
		            _CodigoCger_CgerPer_W = TearOff.CodigoCger_CgerPer
		        End If
		        Return _CodigoCger_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property EmpresaPer_CgerPer() As AggregateParameter  
            Get
		        If _EmpresaPer_CgerPer_W Is Nothing Then
		            _EmpresaPer_CgerPer_W = TearOff.EmpresaPer_CgerPer
		        End If
		        Return _EmpresaPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CapPer_CgerPer() As AggregateParameter  
            Get
		        If _CapPer_CgerPer_W Is Nothing Then
		            _CapPer_CgerPer_W = TearOff.CapPer_CgerPer
		        End If
		        Return _CapPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property ProvRealPer_CgerPer() As AggregateParameter  
            Get
		        If _ProvRealPer_CgerPer_W Is Nothing Then
		            _ProvRealPer_CgerPer_W = TearOff.ProvRealPer_CgerPer
		        End If
		        Return _ProvRealPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property EtapaPer_CgerPer() As AggregateParameter  
            Get
		        If _EtapaPer_CgerPer_W Is Nothing Then
		            _EtapaPer_CgerPer_W = TearOff.EtapaPer_CgerPer
		        End If
		        Return _EtapaPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CredDebPer_CgerPer() As AggregateParameter  
            Get
		        If _CredDebPer_CgerPer_W Is Nothing Then
		            _CredDebPer_CgerPer_W = TearOff.CredDebPer_CgerPer
		        End If
		        Return _CredDebPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property CodIdPer_CgerPer() As AggregateParameter  
            Get
		        If _CodIdPer_CgerPer_W Is Nothing Then
		            _CodIdPer_CgerPer_W = TearOff.CodIdPer_CgerPer
		        End If
		        Return _CodIdPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property AnoPer_CgerPer() As AggregateParameter  
            Get
		        If _AnoPer_CgerPer_W Is Nothing Then
		            _AnoPer_CgerPer_W = TearOff.AnoPer_CgerPer
		        End If
		        Return _AnoPer_CgerPer_W
		    End Get
		End Property

        Public ReadOnly Property TipoCger_CgerPer() As AggregateParameter  
            Get
		        If _TipoCger_CgerPer_W Is Nothing Then
		            _TipoCger_CgerPer_W = TearOff.TipoCger_CgerPer
		        End If
		        Return _TipoCger_CgerPer_W
		    End Get
		End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the parameters already registered
        ''' with the Query, so the next column read starts a new registration.
        ''' </summary>
        Public Sub AggregateClauseReset()
        
			_CodigoCger_CgerPer_W = Nothing
			_EmpresaPer_CgerPer_W = Nothing
			_CapPer_CgerPer_W = Nothing
			_ProvRealPer_CgerPer_W = Nothing
			_EtapaPer_CgerPer_W = Nothing
			_CredDebPer_CgerPer_W = Nothing
			_CodIdPer_CgerPer_W = Nothing
			_AnoPer_CgerPer_W = Nothing
			_TipoCger_CgerPer_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    	Public class TearOffAggregateParameter

		    Public Sub New(ByVal clause As AggregateClause)
			    Me._clause = clause
		    End Sub
		

        Public ReadOnly Property CodigoCger_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCger_CgerPer, Parameters.CodigoCger_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPer_CgerPer, Parameters.EmpresaPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CapPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapPer_CgerPer, Parameters.CapPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ProvRealPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProvRealPer_CgerPer, Parameters.ProvRealPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EtapaPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EtapaPer_CgerPer, Parameters.EtapaPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CredDebPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDebPer_CgerPer, Parameters.CredDebPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodIdPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdPer_CgerPer, Parameters.CodIdPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AnoPer_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoPer_CgerPer, Parameters.AnoPer_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoCger_CgerPer() As AggregateParameter  
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCger_CgerPer, Parameters.TipoCger_CgerPer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        	Private _clause as AggregateClause
		End Class
    End Class    
    
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Column properties cache their condition per
    ''' JoinClause instance, and TearOffJoinParameter also looks in the JoinConditions dictionary of
    ''' the JoinParameter. A condition therefore carries over to the separate JoinClause objects
    ''' that JoinsProxy.Item returns for the same alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinClause
		Private _CodigoCger_CgerPer_J As JoinCondition = nothing
		Private _EmpresaPer_CgerPer_J As JoinCondition = nothing
		Private _CapPer_CgerPer_J As JoinCondition = nothing
		Private _ProvRealPer_CgerPer_J As JoinCondition = nothing
		Private _EtapaPer_CgerPer_J As JoinCondition = nothing
		Private _CredDebPer_CgerPer_J As JoinCondition = nothing
		Private _CodIdPer_CgerPer_J As JoinCondition = nothing
		Private _AnoPer_CgerPer_J As JoinCondition = nothing
		Private _TipoCger_CgerPer_J As JoinCondition = nothing
		
		Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        Private _tearOff As TearOffJoinParameter  
        Public ReadOnly Property TearOff() As TearOffJoinParameter  
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff  
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the wrapped JoinParameter as a result column taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the dictionary and the cached fields together. Clearing only the dictionary
        ''' would leave the cached fields holding conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodigoCger_CgerPer_J = Nothing
            Me._EmpresaPer_CgerPer_J = Nothing
            Me._CapPer_CgerPer_J = Nothing
            Me._ProvRealPer_CgerPer_J = Nothing
            Me._EtapaPer_CgerPer_J = Nothing
            Me._CredDebPer_CgerPer_J = Nothing
            Me._CodIdPer_CgerPer_J = Nothing
            Me._AnoPer_CgerPer_J = Nothing
            Me._TipoCger_CgerPer_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds a join condition keyed by a column reference. When a condition with that
        ''' key already exists, it is returned as it is and the Operand argument has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim from As String

            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause the key is the bare column name, so "@AnoPer_CgerPer"
                ' gives "AnoPer_CgerPer". This is the same string that TearOffJoinParameter checks
                ' for that column.
                from = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is h, "@AnoPer_CgerPer" gives
                ' "[h].[AnoPer_CgerPer]", which qualifies the column with the alias of the other
                ' join.
                from = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            
            Dim JoinCond As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(from) Then
                JoinCond = Me._joinparameter.JoinConditions.Item(from)
            Else
                ' The empty string, False and the two Nothing arguments are passed as they stand,
                ' and the chosen Operand is used only when a new condition is created.
                JoinCond = New JoinCondition(from, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCond)
            End If
            Return JoinCond
        End Function

        ''' <summary>
        ''' Returns the condition cached on this JoinClause instance, getting it from TearOff on the
        ''' first read.
        ''' </summary>
        Public ReadOnly Property CodigoCger_CgerPer() As JoinCondition  
            Get
		        If _CodigoCger_CgerPer_J Is Nothing Then
		            _CodigoCger_CgerPer_J = TearOff.CodigoCger_CgerPer
		        End If
		        Return _CodigoCger_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property EmpresaPer_CgerPer() As JoinCondition  
            Get
		        If _EmpresaPer_CgerPer_J Is Nothing Then
		            _EmpresaPer_CgerPer_J = TearOff.EmpresaPer_CgerPer
		        End If
		        Return _EmpresaPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property CapPer_CgerPer() As JoinCondition  
            Get
		        If _CapPer_CgerPer_J Is Nothing Then
		            _CapPer_CgerPer_J = TearOff.CapPer_CgerPer
		        End If
		        Return _CapPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property ProvRealPer_CgerPer() As JoinCondition  
            Get
		        If _ProvRealPer_CgerPer_J Is Nothing Then
		            _ProvRealPer_CgerPer_J = TearOff.ProvRealPer_CgerPer
		        End If
		        Return _ProvRealPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property EtapaPer_CgerPer() As JoinCondition  
            Get
		        If _EtapaPer_CgerPer_J Is Nothing Then
		            _EtapaPer_CgerPer_J = TearOff.EtapaPer_CgerPer
		        End If
		        Return _EtapaPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property CredDebPer_CgerPer() As JoinCondition  
            Get
		        If _CredDebPer_CgerPer_J Is Nothing Then
		            _CredDebPer_CgerPer_J = TearOff.CredDebPer_CgerPer
		        End If
		        Return _CredDebPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property CodIdPer_CgerPer() As JoinCondition  
            Get
		        If _CodIdPer_CgerPer_J Is Nothing Then
		            _CodIdPer_CgerPer_J = TearOff.CodIdPer_CgerPer
		        End If
		        Return _CodIdPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property AnoPer_CgerPer() As JoinCondition  
            Get
		        If _AnoPer_CgerPer_J Is Nothing Then
		            _AnoPer_CgerPer_J = TearOff.AnoPer_CgerPer
		        End If
		        Return _AnoPer_CgerPer_J
		    End Get
		End Property 

        Public ReadOnly Property TipoCger_CgerPer() As JoinCondition  
            Get
		        If _TipoCger_CgerPer_J Is Nothing Then
		            _TipoCger_CgerPer_J = TearOff.TipoCger_CgerPer
		        End If
		        Return _TipoCger_CgerPer_J
		    End Get
		End Property 

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
		
		Public ReadOnly Property CodigoCger_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("CodigoCger_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("CodigoCger_CgerPer")
                Else
                    ' Unlike AddJoinCondition, which passes Nothing as the last argument, this
                    ' passes the table name "HistoricoPadrao_PersoCap".
                    where = New JoinCondition(ColumnNames.CodigoCger_CgerPer, Parameters.CodigoCger_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property EmpresaPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("EmpresaPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("EmpresaPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.EmpresaPer_CgerPer, Parameters.EmpresaPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property CapPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("CapPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("CapPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.CapPer_CgerPer, Parameters.CapPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property ProvRealPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("ProvRealPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("ProvRealPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.ProvRealPer_CgerPer, Parameters.ProvRealPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property EtapaPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("EtapaPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("EtapaPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.EtapaPer_CgerPer, Parameters.EtapaPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property CredDebPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("CredDebPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("CredDebPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.CredDebPer_CgerPer, Parameters.CredDebPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property CodIdPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("CodIdPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("CodIdPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.CodIdPer_CgerPer, Parameters.CodIdPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property AnoPer_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("AnoPer_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("AnoPer_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.AnoPer_CgerPer, Parameters.AnoPer_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Public ReadOnly Property TipoCger_CgerPer() As JoinCondition
			Get
		        Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("TipoCger_CgerPer") Then
                    where = Me._clause.JoinConditions.Item("TipoCger_CgerPer")
                Else
                    where = New JoinCondition(ColumnNames.TipoCger_CgerPer, Parameters.TipoCger_CgerPer, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao_PersoCap")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
			End Get
		End Property 

		Private _clause as JoinParameter
		End Class
	End Class
	
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
		
        Public Sub New()
            MyBase.New()
        End Sub
        
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is created on every lookup, and an unknown alias returns
                ' Nothing. Conditions persist across lookups because they are stored in the shared
                ' JoinParameter, not in the wrapper.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))  
                End If
                Return Nothing
            End Get
        End Property
    End class 
      	
End Class
