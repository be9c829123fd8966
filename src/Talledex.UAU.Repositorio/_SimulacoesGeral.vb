' Maps the SimulacoesGeral table, keyed by the pair NumCotG_SmlG and Num_SmlG, onto a
' SqlClientEntity recordset. Typed and string properties read and write the current row's four
' columns, and the Load methods fill the rows with SELECT text built from QuerySource. Insert,
' Alter, AddNew and the Delete overloads take a SimulacoesGeralInfo and run the not-null checks
' before handing off to the base class. The protected overrides GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand build parameterized ADO commands from the shared Parameters factory. The
' nested Where, Aggregate and Join classes register conditions and aggregate columns on the base
' Query object and cache each one until their reset methods clear it.
Imports System
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the table entity; the constructor fixes QuerySource, which LoadAll,
''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where tear-offs use as the table
''' name.
''' </summary>
Public MustInherit Class _SimulacoesGeral
	Inherits SqlClientEntity

		Public Sub New() 
			Me.QuerySource = "SimulacoesGeral"
		End Sub
		
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	''' <summary>
	''' Loads every row of the table; the parameter list is Nothing because the plain SELECT text
	''' carries no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Loads the rows matching both key values by prefixing the SELECT with parameter declarations
	''' built from the two keys and letting GetWherePrimaryKey supply the condition text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCotG_SmlG As Integer, ByVal Num_SmlG As Integer) As Boolean
	
		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereParameterList As String = ""
		
		' The keys are Parameter objects from the Parameters class, each mapped to its value.
		' Num_SmlG goes in before NumCotG_SmlG, the same order GetDeleteCommand appends its key
		' parameters, and a ListDictionary keeps insertion order.
		parametros.Add(_SimulacoesGeral.Parameters.Num_SmlG, Num_SmlG)
		parametros.Add(_SimulacoesGeral.Parameters.NumCotG_SmlG, NumCotG_SmlG)
		
		Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		
		' whereParameterList is still empty here, so this text ends at "WHERE "; the key condition
		' is appended only in the LoadFromSql call, after GetWherePrimaryKey has filled the
		' variable.
		_sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + whereParameterList
		
		whereParameterList = Me.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(_sql + whereParameterList, parametros, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' A Static local in an instance method is kept per instance, so each entity builds its
	''' column-name object on the first call and reuses it afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As _SimulacoesGeral.SimulacoesGeralColumnNames
		Static m_columnNamesCOM As _SimulacoesGeral.SimulacoesGeralColumnNames
		If m_columnNamesCOM Is Nothing Then
			m_columnNamesCOM = New _SimulacoesGeral.SimulacoesGeralColumnNames()
		End If 
		Return CType(m_columnNamesCOM, _SimulacoesGeral.SimulacoesGeralColumnNames)
	End Function
    
    ''' <summary>
    ''' Compile-time constants for the four column names, used by the typed properties, the null
    ''' checks, the key list and the clause builders.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
		Public Const NumCotG_SmlG As String = "NumCotG_SmlG"
		Public Const UsrCad_SmlG As String = "UsrCad_SmlG"
		Public Const DataCad_SmlG As String = "DataCad_SmlG"
		Public Const Num_SmlG As String = "Num_SmlG"
	End Class
	
	''' <summary>
	''' COM-visible counterpart of ColumnNames; each property returns a literal equal to the
	''' matching constant, so renaming a column means changing both classes.
	''' </summary>
	<ComClass()>
    Public Class SimulacoesGeralColumnNames
        
        Public ReadOnly Property NumCotG_SmlG() As String
            Get 
                Return "NumCotG_SmlG"
            End Get
        End Property
        Public ReadOnly Property UsrCad_SmlG() As String
            Get 
                Return "UsrCad_SmlG"
            End Get
        End Property
        Public ReadOnly Property DataCad_SmlG() As String
            Get 
                Return "DataCad_SmlG"
            End Get
        End Property
        Public ReadOnly Property Num_SmlG() As String
            Get 
                Return "Num_SmlG"
            End Get
        End Property
		
    End Class
	
    ''' <summary>
    ''' The typed accessors act on whatever row the recordset cursor is on, so position it first
    ''' with a Load, Item or FindByPrimaryKey. Each one passes its MyFields slot and its column name
    ''' to GetField and converts with the base Get or Set helper for the column's type.
    ''' </summary>
    Public Overridable Property NumCotG_SmlG As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCotG_SmlG, ColumnNames.NumCotG_SmlG))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCotG_SmlG, ColumnNames.NumCotG_SmlG), Value)
        End Set
    End Property
    Public Overridable Property UsrCad_SmlG As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_SmlG, ColumnNames.UsrCad_SmlG))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_SmlG, ColumnNames.UsrCad_SmlG), Value)
        End Set
    End Property
    Public Overridable Property DataCad_SmlG As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_SmlG, ColumnNames.DataCad_SmlG))
        End Get
        Set(Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_SmlG, ColumnNames.DataCad_SmlG), Value)
        End Set
    End Property
    Public Overridable Property Num_SmlG As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_SmlG, ColumnNames.Num_SmlG))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_SmlG, ColumnNames.Num_SmlG), Value)
        End Set
    End Property
	''' <summary>
	''' String views of the same columns: a null column reads as String.Empty, and writing
	''' String.Empty stores null. In VB a Nothing string compares equal to "", so writing Nothing
	''' also stores null. Any other text goes through SetIntegerAsString and is stored by the typed
	''' NumCotG_SmlG setter, so it takes the same GetField path.
	''' </summary>
	Public Overridable Property s_NumCotG_SmlG As String
        Get
            If MyBase.IsColumnNull(_SimulacoesGeral.ColumnNames.NumCotG_SmlG) Then 
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCotG_SmlG, ColumnNames.NumCotG_SmlG))
            End If
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_SimulacoesGeral.ColumnNames.NumCotG_SmlG)
            Else
                Me.NumCotG_SmlG = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because "" maps to null, an empty user code cannot be stored through this property; only a
    ''' null can.
    ''' </summary>
    Public Overridable Property s_UsrCad_SmlG As String
        Get
            If MyBase.IsColumnNull(_SimulacoesGeral.ColumnNames.UsrCad_SmlG) Then 
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_SmlG, ColumnNames.UsrCad_SmlG))
            End If
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_SimulacoesGeral.ColumnNames.UsrCad_SmlG)
            Else
                Me.UsrCad_SmlG = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString on write and formatted by GetDateTimeAsString
    ''' on read, so the accepted formats are those of the base helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_SmlG As String
        Get
            If MyBase.IsColumnNull(_SimulacoesGeral.ColumnNames.DataCad_SmlG) Then 
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_SmlG, ColumnNames.DataCad_SmlG))
            End If
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_SimulacoesGeral.ColumnNames.DataCad_SmlG)
            Else
                Me.DataCad_SmlG = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Num_SmlG As String
        Get
            If MyBase.IsColumnNull(_SimulacoesGeral.ColumnNames.Num_SmlG) Then 
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_SmlG, ColumnNames.Num_SmlG))
            End If
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_SimulacoesGeral.ColumnNames.Num_SmlG)
            Else
                Me.Num_SmlG = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
	
	''' <summary>
	''' Created on first use and then kept, so conditions added through Where accumulate on this
	''' entity's query until WhereClauseReset is called.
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
    ''' Same lazy creation as Where; aggregate columns accumulate on the query until
    ''' AggregateClauseReset is called.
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
	''' The column list and the ? placeholders both come from one loop over the parameters
	''' CreateParameters appends, so they always match by position. With the four parameters the
	''' text is INSERT INTO [SimulacoesGeral]
	''' ([NumCotG_SmlG],[UsrCad_SmlG],[DataCad_SmlG],[Num_SmlG]) VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim command As Command = New CommandClass()
        Dim strCmd As StringBuilder = new StringBuilder()
        Dim strParameters As StringBuilder = new StringBuilder()
        
        command.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(command)
        
        For Each param As UAUADODB.Parameter In command.Parameters
            strCmd.Append("[")
            ' Column names are the parameter names with "@" removed, so each Parameters entry must
            ' be named "@" followed by its column.
            strCmd.Append(param.Name.Replace("@", ""))
            strCmd.Append("],")
            strParameters.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma, so at least one parameter is needed;
        ' an empty builder would ask for a length of -1.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
            strCmd.ToString(0, strCmd.Length - 1), strParameters.ToString(0, strParameters.Length - 1))
        
        Return command
    End Function
    
    ''' <summary>
    ''' Uses the same four parameters as the insert; the statement text comes from the base
    ''' GetSQLUpdate, which is given this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim command As Command = New CommandClass()

        command.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(command)
        command.CommandText = Me.GetSQLUpdate(command.Parameters)
        Return command
    End Function
    
    ''' <summary>
    ''' Deletes by composite key only. Just the two key parameters are appended, Num_SmlG then
    ''' NumCotG_SmlG. Their declarations are prefixed to the DELETE text, and GetWherePrimaryKey
    ''' then adds the condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As StringBuilder = New StringBuilder()
        Dim command As Command = New CommandClass()
		command.CommandType = CommandTypeEnum.adCmdText
		command.Parameters.Append(Parameters.Num_SmlG)
		command.Parameters.Append(Parameters.NumCotG_SmlG)
		command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)
		command.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return command
    End Function
    
	''' <summary>
	''' Appends all four parameters in column order. GetInsertCommand derives its column list from
	''' this order and GetUpdateCommand passes the same collection on, so a new column must be added
	''' here and in Parameters, ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumCotG_SmlG)
		cmd.Parameters.Append(Parameters.UsrCad_SmlG)
		cmd.Parameters.Append(Parameters.DataCad_SmlG)
		cmd.Parameters.Append(Parameters.Num_SmlG)
	End Sub
	
	''' <summary>
	''' Declares the composite key: a row is identified only by NumCotG_SmlG and Num_SmlG together.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { 
			_SimulacoesGeral.ColumnNames.NumCotG_SmlG ,
			_SimulacoesGeral.ColumnNames.Num_SmlG 
        }
    End Function
    
	''' <summary>
	''' The position is reached by rewinding and stepping forward Index times, so Index 3 lands on
	''' the fourth row. Index 0 or below stays on the first row. An Index of RowCount or more steps
	''' to the last row instead of throwing.
	''' </summary>
	Public Sub Item (ByVal Index As Int32)
		' With RowCount 0, any Index of 0 or more takes this branch: the loop 0 To -2 runs no
		' times, so only Rewind happens. With RowCount 5 and Index 9 the loop steps four times,
		' onto the fifth row.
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
			Next i
		End If
	End Sub
	
	''' <summary>
	''' The joins list is created and registered with Query through SetJoins only on the first read;
	''' every later read returns that same registered list.
	''' </summary>
	Public Overloads ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	Private  _joins As JoinsProxy = Nothing 
	
	''' <summary>
	''' Runs the checks shared by AddNew, Insert and Alter. The Catch rethrows with a bare Throw, so
	''' the caller sees the original exception and stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo)
    
		Try
			Call ValidaDadosNotNull(objSimulacoesGeralInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal NumCotG_SmlG As Integer, ByVal Num_SmlG As Integer)
	End Sub
	
	''' <summary>
	''' Collects every failing field before throwing, so one ExceptionValoresInvalidos names all of
	''' them. With both checks failing, msgCampo is "UsrCad_SmlG,DataCad_SmlG," including the
	''' trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo)
		Dim msgCampo As String = ""
		Try
			
			' Only a Nothing user code fails this check; an empty string passes.
			If (objSimulacoesGeralInfo.UsrCad_SmlG Is Nothing) Then
				msgCampo = msgCampo & "UsrCad_SmlG,"
			End If
			
			If (objSimulacoesGeralInfo.DataCad_SmlG = "#12:00:00 AM#") Then
				msgCampo = msgCampo & "DataCad_SmlG,"
			End If
			
			If (msgCampo <> "") Then
				Throw New ExceptionValoresInvalidos("", msgCampo)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Stages the info as a row in the local recordset. When rows are loaded, it looks up the key
    ''' first, adds a row only if none matches and otherwise overwrites the matched row. An empty
    ''' recordset always gets a new row. Validation runs before any of this, so invalid input leaves
    ''' the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew (ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo) 
        Try 
			
			ValidaDados(objSimulacoesGeralInfo)

			If Me.RowCount <> 0 Then
        		Me.FindByPrimaryKey(objSimulacoesGeralInfo)
            	If Me.DefaultView.EOF Then
                	MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
            
            ' These assignments write to whichever row is current, either the new one or the one
            ' FindByPrimaryKey found. In the second case the key columns are rewritten with equal
            ' values.
            Me.NumCotG_SmlG = CType(objSimulacoesGeralInfo.NumCotG_SmlG, Integer)
            
            Me.UsrCad_SmlG = CType(objSimulacoesGeralInfo.UsrCad_SmlG, String)
            
            Me.DataCad_SmlG = CType(objSimulacoesGeralInfo.DataCad_SmlG, Date)
            
            Me.Num_SmlG = CType(objSimulacoesGeralInfo.Num_SmlG, Integer)
           
        Catch ex As Exception
            Throw
        End Try
    End Sub 
    
    ''' <summary>
    ''' Validates before handing off to the base Insert, so a missing user code throws
    ''' ExceptionValoresInvalidos before the base class is called.
    ''' </summary>
    Public Sub Insert(ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo)
		
		Try
			
			ValidaDados(objSimulacoesGeralInfo)

			MyBase.Insert(objSimulacoesGeralInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Applies the same validation as Insert, so an update must supply UsrCad_SmlG and DataCad_SmlG
	''' even when only one column changes.
	''' </summary>
	Public Sub Alter(ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo)
		
		Try
			
			ValidaDados(objSimulacoesGeralInfo)

			MyBase.Alter(objSimulacoesGeralInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Wraps the raw key values in an info that carries only the two key fields and forwards it to
	''' the other overload, so both paths share the recordset cleanup.
	''' </summary>
	Public Sub Delete(ByVal NumCotG_SmlG As Integer, ByVal Num_SmlG As Integer)
    
		Try
			Call ValidaDELETE(NumCotG_SmlG, Num_SmlG)
			Dim objSimulacoesGeralInfo As New SimulacoesGeralInfo()
			objSimulacoesGeralInfo.Num_SmlG=Num_SmlG
			objSimulacoesGeralInfo.NumCotG_SmlG=NumCotG_SmlG
			Delete(objSimulacoesGeralInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Removes the row through the base Delete. If rows are loaded locally, it also drops the
	''' matching row from DefaultView. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket
	''' the lookup because FindByPrimaryKey moves the cursor.
	''' </summary>
	Public Sub Delete(ByVal objSimulacoesGeralInfo As SimulacoesGeralInfo)
		Dim ocSimulacoesGeral As New SimulacoesGeral()
		Try
			Call ValidaDELETE(objSimulacoesGeralInfo.NumCotG_SmlG, objSimulacoesGeralInfo.Num_SmlG)
			MyBase.Delete(objSimulacoesGeralInfo)
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh info holding only the keys, so no other field of the
				' caller's object takes part in the match.
				Dim insSimulacoesGeralInfo As New SimulacoesGeralInfo()
				insSimulacoesGeralInfo.Num_SmlG=objSimulacoesGeralInfo.Num_SmlG
				insSimulacoesGeralInfo.NumCotG_SmlG=objSimulacoesGeralInfo.NumCotG_SmlG
				Me.FindByPrimaryKey(insSimulacoesGeralInfo)
				If Not Me.DefaultView.EOF Then
					' Both the delete and the accept use adAffectCurrent, so they affect only the
					' record FindByPrimaryKey located.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Function GetInfoData() As SimulacoesGeralInfo
		Dim objSimulacoesGeralInfo  As New SimulacoesGeralInfo()
		' Fields are copied only when the cursor is at neither BOF nor EOF, that is, on a
		' current row. Otherwise the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objSimulacoesGeralInfo.NumCotG_SmlG = Me.NumCotG_SmlG
			objSimulacoesGeralInfo.UsrCad_SmlG = Me.UsrCad_SmlG
			objSimulacoesGeralInfo.DataCad_SmlG = Me.DataCad_SmlG
			objSimulacoesGeralInfo.Num_SmlG = Me.Num_SmlG
			
		End If
		Return objSimulacoesGeralInfo
		
	End Function
	
	''' <summary>
	''' Each property read calls CriaADODBAParameter again rather than returning a stored object.
	''' The names carry the "@" prefix that GetInsertCommand and AddJoinCondition strip to get
	''' column names. UsrCad_SmlG is VarChar of size 8, and the others pass size 0.
	''' </summary>
	<ComVisible(False)> _
    Public Class Parameters 
	
		Public Shared ReadOnly Property NumCotG_SmlG As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCotG_SmlG", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_SmlG As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_SmlG", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_SmlG As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_SmlG", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_SmlG As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_SmlG", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
	
	''' <summary>
	''' Per-instance Field slots that every typed property hands to GetField along with the column
	''' name.
	''' </summary>
	Private fields As MyFields = New MyFields() 

	Private Class MyFields
		Public Property NumCotG_SmlG As Field
		Public Property UsrCad_SmlG As Field
		Public Property DataCad_SmlG As Field
		Public Property Num_SmlG As Field
    End Class
    
	''' <summary>
	''' Builds equality conditions on the entity's query. A column property registers a
	''' WhereParameter on its first read and returns the cached one afterwards. Reading
	''' Where.Num_SmlG twice therefore adds one condition, while each read of TearOff.Num_SmlG adds
	''' another.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause 
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property NumCotG_SmlG As WhereParameter
            Get
                If _NumCotG_SmlG_W Is Nothing Then
                    _NumCotG_SmlG_W = TearOff.NumCotG_SmlG
                    
                End If
                Return _NumCotG_SmlG_W
            End Get
        End Property
        Private _NumCotG_SmlG_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_SmlG As WhereParameter
            Get
                If _UsrCad_SmlG_W Is Nothing Then
                    _UsrCad_SmlG_W = TearOff.UsrCad_SmlG
                    
                End If
                Return _UsrCad_SmlG_W
            End Get
        End Property
        Private _UsrCad_SmlG_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_SmlG As WhereParameter
            Get
                If _DataCad_SmlG_W Is Nothing Then
                    _DataCad_SmlG_W = TearOff.DataCad_SmlG
                    
                End If
                Return _DataCad_SmlG_W
            End Get
        End Property
        Private _DataCad_SmlG_W As WhereParameter = Nothing
        Public ReadOnly Property Num_SmlG As WhereParameter
            Get
                If _Num_SmlG_W Is Nothing Then
                    _Num_SmlG_W = TearOff.Num_SmlG
                    
                End If
                Return _Num_SmlG_W
            End Get
        End Property
        Private _Num_SmlG_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clears the cached parameters and flushes the query's list together. Clearing only the
        ''' cache would make the next read add a second condition beside the old one.
        ''' </summary>
        Public Sub WhereClauseReset()
			
            _NumCotG_SmlG_W = Nothing
            
            _UsrCad_SmlG_W = Nothing
            
            _DataCad_SmlG_W = Nothing
            
            _Num_SmlG_W = Nothing
            
            _entity.Query.FlushWhereParameters()
			
		End Sub
	
		Private _entity As BusinessEntity 
		
		''' <summary>
		''' Every read of these getters has a side effect: it builds a new Equal WhereParameter and
		''' adds it to the query under the entity's QuerySource. They reach _entity, a private
		''' member of WhereClause, because this class is nested inside it.
		''' </summary>
		<ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
			Public ReadOnly Property NumCotG_SmlG() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCotG_SmlG, Parameters.NumCotG_SmlG, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_SmlG() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_SmlG, Parameters.UsrCad_SmlG, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_SmlG() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_SmlG, Parameters.DataCad_SmlG, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Num_SmlG() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_SmlG, Parameters.Num_SmlG, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause 
		End Class
    End Class
     
	''' <summary>
	''' Follows the same caching scheme as WhereClause, for aggregate columns; AggregateClauseReset
	''' clears the cache and flushes the query's aggregates together.
	''' </summary>
	<ComVisible(False)>
    Public Class AggregateClause 
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter		
        Public ReadOnly Property NumCotG_SmlG As AggregateParameter
            Get
                If _NumCotG_SmlG_W Is Nothing Then
                    _NumCotG_SmlG_W = TearOff.NumCotG_SmlG
                End If
                Return _NumCotG_SmlG_W
            End Get
        End Property

        Private _NumCotG_SmlG_W As AggregateParameter = Nothing
 
        Public ReadOnly Property UsrCad_SmlG As AggregateParameter
            Get
                If _UsrCad_SmlG_W Is Nothing Then
                    _UsrCad_SmlG_W = TearOff.UsrCad_SmlG
                End If
                Return _UsrCad_SmlG_W
            End Get
        End Property

        Private _UsrCad_SmlG_W As AggregateParameter = Nothing
 
        Public ReadOnly Property DataCad_SmlG As AggregateParameter
            Get
                If _DataCad_SmlG_W Is Nothing Then
                    _DataCad_SmlG_W = TearOff.DataCad_SmlG
                End If
                Return _DataCad_SmlG_W
            End Get
        End Property

        Private _DataCad_SmlG_W As AggregateParameter = Nothing
 
        Public ReadOnly Property Num_SmlG As AggregateParameter
            Get
                If _Num_SmlG_W Is Nothing Then
                    _Num_SmlG_W = TearOff.Num_SmlG
                End If
                Return _Num_SmlG_W
            End Get
        End Property

        Private _Num_SmlG_W As AggregateParameter = Nothing
 
        Public Sub AggregateClauseReset()
			
			_NumCotG_SmlG_W = Nothing
			
			_UsrCad_SmlG_W = Nothing
			
			_DataCad_SmlG_W = Nothing
			
			_Num_SmlG_W = Nothing
			
			_entity.Query.FlushAggregateParameters()
        
		End Sub
	
		Private _entity As BusinessEntity 
		
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so only the cached
		''' AggregateClause properties avoid duplicates.
		''' </summary>
		<ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
			Public ReadOnly Property NumCotG_SmlG() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCotG_SmlG, Parameters.NumCotG_SmlG)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		Public ReadOnly Property UsrCad_SmlG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_SmlG, Parameters.UsrCad_SmlG)
					Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_SmlG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_SmlG, Parameters.DataCad_SmlG)
					Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_SmlG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_SmlG, Parameters.Num_SmlG)
					Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		End Class
    End Class

	''' <summary>
	''' Wraps one JoinParameter from the joins list. The column properties and AddJoinCondition look
	''' a key up in JoinConditions before creating a condition, so a repeated request returns the
	''' existing condition instead of adding a duplicate.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter		
		Public Sub AddResultColumn(ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears both the parameter's conditions and this wrapper's cached references. The next
		''' property read then creates and registers a fresh condition instead of returning one that
		''' is no longer in the list.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCotG_SmlG_J = Nothing
			_UsrCad_SmlG_J = Nothing
			_DataCad_SmlG_J = Nothing
			_Num_SmlG_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand  As WhereParameter.Operand = WhereParameter.Operand.Equal) AS JoinCondition
			
			Dim FromColumnName as String
			if FromJoinClause is nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			Dim join as JoinCondition
			if _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				join = _joinparameter.JoinConditions(FromColumnName)
			Else
    			join = new JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
    			_joinparameter.AddJoinCondition(join)
			End If
			Return join
		End Function
		
		Public ReadOnly Property NumCotG_SmlG() As JoinCondition
			Get
				If _NumCotG_SmlG_J Is Nothing Then
					_NumCotG_SmlG_J = TearOff.NumCotG_SmlG
				End If
				Return _NumCotG_SmlG_J
			End Get
		End Property
        Private _NumCotG_SmlG_J As JoinCondition = Nothing   
		
		Public ReadOnly Property UsrCad_SmlG() As JoinCondition
			Get
				If _UsrCad_SmlG_J Is Nothing Then
					_UsrCad_SmlG_J = TearOff.UsrCad_SmlG
				End If
				Return _UsrCad_SmlG_J
			End Get
		End Property
        Private _UsrCad_SmlG_J As JoinCondition = Nothing   
		
		Public ReadOnly Property DataCad_SmlG() As JoinCondition
			Get
				If _DataCad_SmlG_J Is Nothing Then
					_DataCad_SmlG_J = TearOff.DataCad_SmlG
				End If
				Return _DataCad_SmlG_J
			End Get
		End Property
        Private _DataCad_SmlG_J As JoinCondition = Nothing   
		
		Public ReadOnly Property Num_SmlG() As JoinCondition
			Get
				If _Num_SmlG_J Is Nothing Then
					_Num_SmlG_J = TearOff.Num_SmlG
				End If
				Return _Num_SmlG_J
			End Get
		End Property
        Private _Num_SmlG_J As JoinCondition = Nothing   

	''' <summary>
	''' This field belongs to JoinClause and is also handed to its TearOff, so both work on the same
	''' JoinConditions.
	''' </summary>
	Private _joinparameter As JoinParameter	

		''' <summary>
		''' Conditions are keyed by the bare column name and created with the Equal operand and
		''' "SimulacoesGeral" as the last constructor argument. Because lookup goes through
		''' JoinConditions, separate JoinClause wrappers over one JoinParameter reach the same
		''' condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumCotG_SmlG() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCotG_SmlG) Then
						where = _clause.JoinConditions(ColumnNames.NumCotG_SmlG)
					Else
						where = New JoinCondition(ColumnNames.NumCotG_SmlG, Parameters.NumCotG_SmlG, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesGeral")
						_clause.AddJoinCondition(where)
					End If
					Return where 	
				End Get		
			End Property
			Public ReadOnly Property UsrCad_SmlG() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_SmlG) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_SmlG)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_SmlG, Parameters.UsrCad_SmlG, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesGeral")
						_clause.AddJoinCondition(where)
					End If
					Return where 	
				End Get		
			End Property
			Public ReadOnly Property DataCad_SmlG() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_SmlG) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_SmlG)
					Else
						where = New JoinCondition(ColumnNames.DataCad_SmlG, Parameters.DataCad_SmlG, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesGeral")
						_clause.AddJoinCondition(where)
					End If
					Return where 	
				End Get		
			End Property
			Public ReadOnly Property Num_SmlG() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_SmlG) Then
						where = _clause.JoinConditions(ColumnNames.Num_SmlG)
					Else
						where = New JoinCondition(ColumnNames.Num_SmlG, Parameters.Num_SmlG, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesGeral")
						_clause.AddJoinCondition(where)
					End If
					Return where 	
				End Get		
			End Property

			Private _clause as JoinParameter
		End Class
	End Class
	''' <summary>
	''' Joins list whose indexer wraps the stored JoinParameter for an alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause on every read, or Nothing for an unknown alias, so callers must
		''' check for Nothing. The wrappers' cached fields are not shared between reads, but their
		''' conditions are, through JoinConditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) AS JoinClause
			Get
				If me.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property
	End Class		
End Class
