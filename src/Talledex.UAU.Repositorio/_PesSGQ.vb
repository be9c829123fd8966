' Maps the PesSGQ table onto a row-set entity: typed properties read and write the current row,
' and the s_ string twins turn String.Empty into a database null. LoadAll and LoadByPrimaryKey
' build SELECT text from QuerySource, while the overridden GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand build statements from the shared Parameters factory. Where, Aggregate and Joins
' lazily create clause objects whose per-column properties register parameters or conditions with
' the base Query and cache them until reset. The PesSGQInfo overloads of AddNew, Insert, Alter and
' Delete validate first, then move values between an info object and the row.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' Holds no row data of its own; every column property goes through the SqlClientEntity field
''' accessors on the current row, and the Delete overload below instantiates the concrete PesSGQ
''' class built on it.
''' </summary>
Public MustInherit Class _PesSGQ
	Inherits SqlClientEntity

	''' <summary>
	''' One UAUADODB.Field slot per column, handed to GetField together with the column name on
	''' every typed read and write; nothing in this class assigns the slots itself.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
		' the insert and delete commands, and each where parameter added by the where tear-off.
		' Changing it after construction redirects all of them at once.
		Me.QuerySource = "PesSGQ"
	End Sub

#Region "Where Clause Parameters"
	''' <summary>
	''' Factory for the typed command parameters, one per column, each named @ followed by its
	''' column name. Each read calls CriaADODBAParameter again and nothing is stored in this class.
	''' GetInsertCommand and AddJoinCondition strip the @ to recover the column, so the text after @
	''' must stay equal to the ColumnNames constant.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
    Public Class Parameters
		Public shared ReadOnly Property CodPessoas_pes() As UAUADODB.Parameter
    	    Get
    	        ' The SQL types line up with the typed properties: Int with Int32, TinyInt with
    	        ' Byte, SmallInt with Int16 and Bit with Boolean. Changing one side alone makes
    	        ' the parameter type disagree with the value the property holds.
    	        Return UAUADODBUtil.CriaADODBAParameter("@CodPessoas_pes", System.Data.SQLDBTYPE.Int, 0)
            End Get
        End Property
		Public shared ReadOnly Property QualiFor_pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@QualiFor_pes", System.Data.SQLDBTYPE.TinyInt, 0)
            End Get
        End Property
		Public shared ReadOnly Property Audi_pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@Audi_pes", System.Data.SQLDBTYPE.TinyInt, 0)
            End Get
        End Property
		Public shared ReadOnly Property Emp_pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@Emp_pes", System.Data.SQLDBTYPE.SmallInt, 0)
            End Get
        End Property
		Public shared ReadOnly Property Funcionario_Pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@Funcionario_Pes", System.Data.SQLDBTYPE.Bit, 0)
            End Get
        End Property
		Public shared ReadOnly Property Cliente_pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@Cliente_pes", System.Data.SQLDBTYPE.Bit, 0)
            End Get
        End Property
		Public shared ReadOnly Property Fornecedor_pes() As UAUADODB.Parameter
    	    Get
    	        Return UAUADODBUtil.CriaADODBAParameter("@Fornecedor_pes", System.Data.SQLDBTYPE.Bit, 0)
            End Get
        End Property
	End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Private holder for the per-column Field slots passed to GetField; it has exactly one
	''' property per column, in the same set as ColumnNames.
	''' </summary>
	Private Class MyFields
		Public Property CodPessoas_pes As UAUADODB.Field

		Public Property QualiFor_pes As UAUADODB.Field

		Public Property Audi_pes As UAUADODB.Field

		Public Property Emp_pes As UAUADODB.Field

		Public Property Funcionario_Pes As UAUADODB.Field

		Public Property Cliente_pes As UAUADODB.Field

		Public Property Fornecedor_pes As UAUADODB.Field
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used as keys by IsColumnNull, SetColumnNull, GetField, WhereParameter,
	''' AggregateParameter and JoinCondition. Each value equals its constant's name and the text
	''' after @ in Parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
    Public class ColumnNames
		
        Public Const CodPessoas_pes As String = "CodPessoas_pes"
    	 
	
        Public Const QualiFor_pes As String = "QualiFor_pes"
    	 
	
        Public Const Audi_pes As String = "Audi_pes"
    	 
	
        Public Const Emp_pes As String = "Emp_pes"
    	 
	
        Public Const Funcionario_Pes As String = "Funcionario_Pes"
    	 
	
        Public Const Cliente_pes As String = "Cliente_pes"
    	 
	
        Public Const Fornecedor_pes As String = "Fornecedor_pes"
    	
    End Class
	
	
    ''' <summary>
    ''' Instance-property form of the same names for COM clients, handed out by ColumnNamesCOM; each
    ''' property only returns its ColumnNames constant, so the two classes cannot drift apart as
    ''' long as new columns are added to both.
    ''' </summary>
    <ComClass()>
    Public Class PesSGQColumnNames

        Public ReadOnly Property CodPessoas_pes() As String
            Get
                Return ColumnNames.CodPessoas_pes
            End Get
        End Property
		Public ReadOnly Property QualiFor_pes() As String
            Get
                Return ColumnNames.QualiFor_pes
            End Get
        End Property
		Public ReadOnly Property Audi_pes() As String
            Get
                Return ColumnNames.Audi_pes
            End Get
        End Property
		Public ReadOnly Property Emp_pes() As String
            Get
                Return ColumnNames.Emp_pes
            End Get
        End Property
		Public ReadOnly Property Funcionario_Pes() As String
            Get
                Return ColumnNames.Funcionario_Pes
            End Get
        End Property
		Public ReadOnly Property Cliente_pes() As String
            Get
                Return ColumnNames.Cliente_pes
            End Get
        End Property
		Public ReadOnly Property Fornecedor_pes() As String
            Get
                Return ColumnNames.Fornecedor_pes
            End Get
        End Property

    End Class

#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed accessors act on the current row only, so the cursor must already sit on a row, for
	''' example through Item or a load. The getter converts with GetInteger; what a null column
	''' yields is left to the base class, so use s_CodPessoas_pes when a null must be told apart
	''' from a value.
	''' </summary>
	Public Overridable Property CodPessoas_pes() As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPessoas_pes, ColumnNames.CodPessoas_pes))
		End Get
		Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.CodPessoas_pes, ColumnNames.CodPessoas_pes), Value)
		End Set
    End Property
	
	''' <summary>
	''' Byte covers 0 to 255, the same range as the TinyInt parameter used for this column.
	''' </summary>
	Public Overridable Property QualiFor_pes() As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(fields.QualiFor_pes, ColumnNames.QualiFor_pes))
		End Get
		Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.QualiFor_pes, ColumnNames.QualiFor_pes), Value)
		End Set
    End Property
	
	Public Overridable Property Audi_pes() As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(fields.Audi_pes, ColumnNames.Audi_pes))
		End Get
		Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Audi_pes, ColumnNames.Audi_pes), Value)
		End Set
    End Property
	
	''' <summary>
	''' Int16 matches the SmallInt parameter; Emp_pes is the second half of the primary key, after
	''' CodPessoas_pes.
	''' </summary>
	Public Overridable Property Emp_pes() As Int16
		Get
				Return MyBase.GetShort(MyBase.GetField(fields.Emp_pes, ColumnNames.Emp_pes))
		End Get
		Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Emp_pes, ColumnNames.Emp_pes), Value)
		End Set
    End Property
	
	''' <summary>
	''' Boolean columns pair with the Bit parameters; the Info overload of AddNew copies these as
	''' plain values and never sets them null.
	''' </summary>
	Public Overridable Property Funcionario_Pes() As Boolean
		Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Funcionario_Pes, ColumnNames.Funcionario_Pes))
		End Get
		Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Funcionario_Pes, ColumnNames.Funcionario_Pes), Value)
		End Set
    End Property
	
	Public Overridable Property Cliente_pes() As Boolean
		Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Cliente_pes, ColumnNames.Cliente_pes))
		End Get
		Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Cliente_pes, ColumnNames.Cliente_pes), Value)
		End Set
    End Property
	
	Public Overridable Property Fornecedor_pes() As Boolean
		Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Fornecedor_pes, ColumnNames.Fornecedor_pes))
		End Get
		Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Fornecedor_pes, ColumnNames.Fornecedor_pes), Value)
		End Set
    End Property
	
			
    ''' <summary>
    ''' String twin that carries nulls: a null column reads as String.Empty, and assigning
    ''' String.Empty sets the column null instead of parsing. Any other text goes through
    ''' SetIntegerAsString and then the typed setter, so how bad text is handled is up to
    ''' SetIntegerAsString. Example: "" leaves the column null; "42" is converted and stored through
    ''' CodPessoas_pes.
    ''' </summary>
    Public Overridable Property s_CodPessoas_pes() As String
        Get
			If IsColumnNull(ColumnNames.CodPessoas_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPessoas_pes, ColumnNames.CodPessoas_pes))
			End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column null.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CodPessoas_pes)
            Else 
                Me.CodPessoas_pes = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Same null convention as s_CodPessoas_pes, converted through the Byte helpers; text beyond
    ''' the Byte range depends on SetByteAsString.
    ''' </summary>
    Public Overridable Property s_QualiFor_pes() As String
        Get
			If IsColumnNull(ColumnNames.QualiFor_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.QualiFor_pes, ColumnNames.QualiFor_pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.QualiFor_pes)
            Else 
                Me.QualiFor_pes = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Same null convention, Byte conversion; the Info overload of AddNew also keeps nulls for this
    ''' column.
    ''' </summary>
    Public Overridable Property s_Audi_pes() As String
        Get
			If IsColumnNull(ColumnNames.Audi_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Audi_pes, ColumnNames.Audi_pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Audi_pes)
            Else 
                Me.Audi_pes = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Same null convention through the Int16 helpers; since Emp_pes is a key column, setting it
    ''' null affects key lookups on this row.
    ''' </summary>
    Public Overridable Property s_Emp_pes() As String
        Get
			If IsColumnNull(ColumnNames.Emp_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_pes, ColumnNames.Emp_pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Emp_pes)
            Else 
                Me.Emp_pes = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Boolean twin; the exact text produced for True and False comes from GetBooleanAsString and
    ''' is read back through SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_Funcionario_Pes() As String
        Get
			If IsColumnNull(ColumnNames.Funcionario_Pes) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Funcionario_Pes, ColumnNames.Funcionario_Pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Funcionario_Pes)
            Else 
                Me.Funcionario_Pes = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Cliente_pes() As String
        Get
			If IsColumnNull(ColumnNames.Cliente_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Cliente_pes, ColumnNames.Cliente_pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Cliente_pes)
            Else 
                Me.Cliente_pes = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Fornecedor_pes() As String
        Get
			If IsColumnNull(ColumnNames.Fornecedor_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Fornecedor_pes, ColumnNames.Fornecedor_pes))
			End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Fornecedor_pes)
            Else 
                Me.Fornecedor_pes = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
	
#End Region	

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, so all where parameters added
    ''' through it gather in the same Query until WhereClauseReset is called.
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
    ''' Same lazy single instance as Where; its parameters gather in the Query until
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


#Region "Methods" 

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
        ' Loads every row with no WHERE clause; the table name is used here without the square
        ' brackets the other statements put around it.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
	End Function
	
    ''' <summary>
    ''' Builds a declaration block for the two key parameters, appends SELECT * FROM [table] WHERE
    ''' and the key condition from GetWherePrimaryKey, then runs the batch with parms supplying the
    ''' values. The order, CodPessoas_pes then Emp_pes, matches GetPrimaryKeyFields. Example: (15,
    ''' 2) loads the row whose CodPessoas_pes is 15 and Emp_pes is 2, if one exists; the Boolean
    ''' returned is whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( CodPessoas_pes As Int32,  Emp_pes As Int16) As Boolean
        Dim parms As New ListDictionary
        Dim sqlWhereParameters As String = ""
        ' The keys of parms are the Parameter objects and the values are the arguments;
        ' CriaDeclaracaoParametros reads this same dictionary to produce the declarations.
        parms.Add(Parameters.CodPessoas_pes, CodPessoas_pes)
		parms.Add(Parameters.Emp_pes, Emp_pes)
		Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        
        ' The SELECT is appended after the declarations so both travel to the server as one
        ' command text.
        sqlDeclareParameters += "SELECT * FROM [" & Me.QuerySource & "] WHERE "

        sqlWhereParameters = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlDeclareParameters + sqlWhereParameters, parms)
    End Function
	
	''' <summary>
	''' A Static local in an instance method is kept per instance in VB, so each entity builds one
	''' PesSGQColumnNames on its first call and returns that same object on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As PesSGQColumnNames
        Static objColumnNames As PesSGQColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PesSGQColumnNames()
        End If
        Return objColumnNames
    End Function
	
	''' <summary>
	''' The parameter names drive the column list: each parameter from CreateParameters adds [name
	''' without @] and one ? placeholder, so placeholder n is bound to parameter n purely by
	''' position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		Dim sCmdText As StringBuilder = New StringBuilder
		Dim sCmdValues As StringBuilder = New StringBuilder

		cmd = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		Dim objParam As UAUADODB.Parameter
        
        For Each objParam In cmd.Parameters()
            sCmdText.Append("[")
            ' Trace: @CodPessoas_pes becomes [CodPessoas_pes],; after all seven passes both texts
            ' end in a comma.
            sCmdText.Append(objParam.Name.Replace("@", ""))
            sCmdText.Append("],")
            
            sCmdValues.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO [PesSGQ]
        ' ([CodPessoas_pes],[QualiFor_pes],...,[Fornecedor_pes]) VALUES (?,?,?,?,?,?,?). This
        ' relies on at least one parameter; with none, Length - 1 would be -1 and ToString would
        ' throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
            Me.QuerySource, 
            sCmdText.ToString(0, sCmdText.Length - 1),
            sCmdValues.ToString(0, sCmdValues.Length - 1) )

        Return cmd
	End Function
	
	''' <summary>
	''' Uses the same seven parameters in the same order as the insert and lets GetSQLUpdate build
	''' the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            
		Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
		Return cmd
	End Function
	
    ''' <summary>
    ''' Only the two key parameters are appended, in GetPrimaryKeyFields order; the text becomes a
    ''' declaration block for them followed by DELETE FROM [table] WHERE and the base class's key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPessoas_pes)
		cmd.Parameters.Append(Parameters.Emp_pes)
                        
        ' The declaration text is assigned first and the DELETE appended after it, so both run as
        ' one command.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] " + 
            "WHERE " & MyBase.GetWherePrimaryKey()
        
		Return cmd
    End Function	
	
	''' <summary>
	''' This order is the column order of the INSERT and the order of its ? placeholders. Adding a
	''' column means adding its parameter here as well as in Parameters, MyFields, ColumnNames and
	''' the typed properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
        cmd.Parameters.Append(Parameters.CodPessoas_pes)
		cmd.Parameters.Append(Parameters.QualiFor_pes)
		cmd.Parameters.Append(Parameters.Audi_pes)
		cmd.Parameters.Append(Parameters.Emp_pes)
		cmd.Parameters.Append(Parameters.Funcionario_Pes)
		cmd.Parameters.Append(Parameters.Cliente_pes)
		cmd.Parameters.Append(Parameters.Fornecedor_pes)
			
	End Sub
		
        
	''' <summary>
	''' Names the key columns the base class reads for its key operations; it must agree with the
	''' key parameters appended in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
    	Return New String(){"CodPessoas_pes","Emp_pes"}
    End Function
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index. An Index at or beyond RowCount walks to the
	''' last row. Zero or a negative Index lands on the first row. With five rows, Item(3) rewinds
	''' and moves three times to reach the fourth row, while Item(5) and Item(9) both end on the
	''' last row.
	''' </summary>
	Public Sub Item(Index as Integer)
	    Dim intPosition as Integer 
	    ' With no rows loaded, every Index of zero or more takes this branch.
	    If Index >= MyBase.RowCount() Then
            MyBase.Rewind() 
	        
            ' Runs RowCount - 1 times, walking from the first row to the last; with no rows the
            ' range 0 To -2 is empty and only Rewind takes effect.
            For intPosition = 0 To MyBase.RowCount() - 2
                MyBase.MoveNext()
            Next
            
	    ElseIf Index <= 0 Then
	        MyBase.Rewind()
	    Else
            MyBase.Rewind() 
            
	        ' Index moves from the first row reach the row at zero-based position Index.
	        For intPosition = 0 To Index - 1
                MyBase.MoveNext()
	        Next
	    End If
	End Sub
#End Region
	
	
#Region "Join"
	''' <summary>
	''' The first read creates the proxy and registers it with Query.SetJoins; later reads return
	''' the same proxy, so joins added to it stay attached to this entity's query.
	''' </summary>
	Private _joins As _PesSGQ.JoinsProxy = Nothing
	Public ReadOnly Property Joins() As _PesSGQ.JoinsProxy
        Get	            
            If _joins Is Nothing _
            Then
                _joins = New _PesSGQ.JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
        
            Return _joins            
        End Get
    End Property
		
	<System.Runtime.InteropServices.ComVisible(false)>    
	Public Class JoinClause
        
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        
        Private _joinparameter As JoinParameter
        
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created once per JoinClause and reused; every column property below reaches the
        ''' conditions through it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                   _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
		
		''' <summary>
		''' Passes the column straight to the wrapped JoinParameter, which owns the result-column
		''' list; ClearResultColumn empties that same list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
		
		Public Sub ClearResultColumn()
		    _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the shared condition dictionary and every cached _J field together; clearing only
		''' the dictionary would leave the properties returning conditions no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodPessoas_pes_J = Nothing
            _QualiFor_pes_J = Nothing
            _Audi_pes_J = Nothing
            _Emp_pes_J = Nothing
            _Funcionario_Pes_J = Nothing
            _Cliente_pes_J = Nothing
            _Fornecedor_pes_J = Nothing
        End Sub
		
		''' <summary>
		''' The column text is the bare column name when FromJoinClause is Nothing, otherwise
		''' [alias].[column] using the other clause's JoinedAlias. Example: a FromJoinClause with
		''' alias p and Parameters.Emp_pes gives [p].[Emp_pes]; Nothing gives Emp_pes, the same key
		''' TearOff.Emp_pes uses, so both paths return one shared condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _PesSGQ.JoinClause, _
				ByVal ColumnParameter As UAUADODB.Parameter, _
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            
            Dim objJoinCondition As JoinCondition
            Dim ColumnFullName As String
            
            If FromJoinClause Is Nothing Then
		        ColumnFullName = ColumnParameter.Name.Replace("@", "")
		    Else
		        ColumnFullName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" &
		            ColumnParameter.Name.Replace("@", "") & "]"
            End If
            
            ' A condition already stored under the same text is returned unchanged, so Operand
            ' only takes effect when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(ColumnFullName)  Then
                objJoinCondition = _joinparameter.JoinConditions(ColumnFullName)
            Else
                objJoinCondition = new JoinCondition (ColumnFullName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objJoinCondition)
            End If
                
            Return objJoinCondition
        End Function

        
			
		''' <summary>
		''' Cached after the first read; the TearOff property it calls finds or adds the condition,
		''' so repeated reads never add a second one.
		''' </summary>
		Private _CodPessoas_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property CodPessoas_pes() As JoinCondition
            Get
                If _CodPessoas_pes_J Is Nothing Then
                    _CodPessoas_pes_J = TearOff.CodPessoas_pes
                End If
                Return _CodPessoas_pes_J
            End Get
        End Property
		

		Private _QualiFor_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property QualiFor_pes() As JoinCondition
            Get
                If _QualiFor_pes_J Is Nothing Then
                    _QualiFor_pes_J = TearOff.QualiFor_pes
                End If
                Return _QualiFor_pes_J
            End Get
        End Property
		

		Private _Audi_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property Audi_pes() As JoinCondition
            Get
                If _Audi_pes_J Is Nothing Then
                    _Audi_pes_J = TearOff.Audi_pes
                End If
                Return _Audi_pes_J
            End Get
        End Property
		

		Private _Emp_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property Emp_pes() As JoinCondition
            Get
                If _Emp_pes_J Is Nothing Then
                    _Emp_pes_J = TearOff.Emp_pes
                End If
                Return _Emp_pes_J
            End Get
        End Property
		

		Private _Funcionario_Pes_J As JoinCondition = Nothing
	    Public ReadOnly Property Funcionario_Pes() As JoinCondition
            Get
                If _Funcionario_Pes_J Is Nothing Then
                    _Funcionario_Pes_J = TearOff.Funcionario_Pes
                End If
                Return _Funcionario_Pes_J
            End Get
        End Property
		

		Private _Cliente_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property Cliente_pes() As JoinCondition
            Get
                If _Cliente_pes_J Is Nothing Then
                    _Cliente_pes_J = TearOff.Cliente_pes
                End If
                Return _Cliente_pes_J
            End Get
        End Property
		

		Private _Fornecedor_pes_J As JoinCondition = Nothing
	    Public ReadOnly Property Fornecedor_pes() As JoinCondition
            Get
                If _Fornecedor_pes_J Is Nothing Then
                    _Fornecedor_pes_J = TearOff.Fornecedor_pes
                End If
                Return _Fornecedor_pes_J
            End Get
        End Property
		

		<System.Runtime.InteropServices.ComVisible(false)>        
        Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Private _clause as JoinParameter
            
					
			Public ReadOnly Property CodPessoas_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPessoas_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.CodPessoas_pes)
		            Else
		                where = new JoinCondition (ColumnNames.CodPessoas_pes, _PesSGQ.Parameters.CodPessoas_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property QualiFor_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.QualiFor_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.QualiFor_pes)
		            Else
		                where = new JoinCondition (ColumnNames.QualiFor_pes, _PesSGQ.Parameters.QualiFor_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property Audi_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.Audi_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.Audi_pes)
		            Else
		                where = new JoinCondition (ColumnNames.Audi_pes, _PesSGQ.Parameters.Audi_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property Emp_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.Emp_pes)
		            Else
		                where = new JoinCondition (ColumnNames.Emp_pes, _PesSGQ.Parameters.Emp_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property Funcionario_Pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.Funcionario_Pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.Funcionario_Pes)
		            Else
		                where = new JoinCondition (ColumnNames.Funcionario_Pes, _PesSGQ.Parameters.Funcionario_Pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property Cliente_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cliente_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.Cliente_pes)
		            Else
		                where = new JoinCondition (ColumnNames.Cliente_pes, _PesSGQ.Parameters.Cliente_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
			Public ReadOnly Property Fornecedor_pes() As JoinCondition
            	Get
	                
		            Dim where As JoinCondition
		            If Me._clause.JoinConditions.ContainsKey(ColumnNames.Fornecedor_pes)  Then
		                where = Me._clause.JoinConditions(ColumnNames.Fornecedor_pes)
		            Else
		                where = new JoinCondition (ColumnNames.Fornecedor_pes, _PesSGQ.Parameters.Fornecedor_pes, "", WhereParameter.Operand.Equal, False, Nothing, "PesSGQ")
			            Me._clause.AddJoinCondition(where)
					End If
		            Return where
                End Get
            End Property
					
						
		End Class
		
	End Class
	
	<System.Runtime.InteropServices.ComVisible(false)>
    Public class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to return a fresh JoinClause around the stored JoinParameter on
        ''' each read, or Nothing for an unknown alias, so callers must check for Nothing.
        ''' Conditions persist across reads because they live in the JoinParameter, but the cached
        ''' _J fields do not.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) as _PesSGQ.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New _PesSGQ.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
            
           
        End Property
        
    End Class
	
#End Region	
	
#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(false)>    
	Public Class WhereClause

        ''' <summary>
        ''' Takes the owning entity so tear-off properties can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As BusinessEntity
        
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                  _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

	    
		''' <summary>
		''' Cached until WhereClauseReset; the first read is what adds the parameter to the query.
		''' </summary>
		Private _CodPessoas_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property CodPessoas_pes() As WhereParameter
            Get
                If _CodPessoas_pes_W Is Nothing Then
                    _CodPessoas_pes_W = TearOff.CodPessoas_pes
                End If
                Return _CodPessoas_pes_W
            End Get
        End Property
    	
		Private _QualiFor_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property QualiFor_pes() As WhereParameter
            Get
                If _QualiFor_pes_W Is Nothing Then
                    _QualiFor_pes_W = TearOff.QualiFor_pes
                End If
                Return _QualiFor_pes_W
            End Get
        End Property
    	
		Private _Audi_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property Audi_pes() As WhereParameter
            Get
                If _Audi_pes_W Is Nothing Then
                    _Audi_pes_W = TearOff.Audi_pes
                End If
                Return _Audi_pes_W
            End Get
        End Property
    	
		Private _Emp_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property Emp_pes() As WhereParameter
            Get
                If _Emp_pes_W Is Nothing Then
                    _Emp_pes_W = TearOff.Emp_pes
                End If
                Return _Emp_pes_W
            End Get
        End Property
    	
		Private _Funcionario_Pes_W As WhereParameter = Nothing
	    Public ReadOnly Property Funcionario_Pes() As WhereParameter
            Get
                If _Funcionario_Pes_W Is Nothing Then
                    _Funcionario_Pes_W = TearOff.Funcionario_Pes
                End If
                Return _Funcionario_Pes_W
            End Get
        End Property
    	
		Private _Cliente_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property Cliente_pes() As WhereParameter
            Get
                If _Cliente_pes_W Is Nothing Then
                    _Cliente_pes_W = TearOff.Cliente_pes
                End If
                Return _Cliente_pes_W
            End Get
        End Property
    	
		Private _Fornecedor_pes_W As WhereParameter = Nothing
	    Public ReadOnly Property Fornecedor_pes() As WhereParameter
            Get
                If _Fornecedor_pes_W Is Nothing Then
                    _Fornecedor_pes_W = TearOff.Fornecedor_pes
                End If
                Return _Fornecedor_pes_W
            End Get
        End Property
    	    	
		''' <summary>
		''' Drops the cached parameters and flushes the Query's where list together; without
		''' clearing the caches, the next read would hand back a parameter the flush had already
		''' removed from the query.
		''' </summary>
		Public Sub WhereClauseReset()
    	
			_CodPessoas_pes_W = Nothing
        		    	
			_QualiFor_pes_W = Nothing
        		    	
			_Audi_pes_W = Nothing
        		    	
			_Emp_pes_W = Nothing
        		    	
			_Funcionario_Pes_W = Nothing
        		    	
			_Cliente_pes_W = Nothing
        		    	
			_Fornecedor_pes_W = Nothing
        		    
			Me._entity.Query.FlushWhereParameters()
        	    		
        End Sub
	
        <System.Runtime.InteropServices.ComVisible(false)>        
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
			
		Public ReadOnly Property CodPessoas_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPessoas_pes, Parameters.CodPessoas_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property QualiFor_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.QualiFor_pes, Parameters.QualiFor_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property Audi_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Audi_pes, Parameters.Audi_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property Emp_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_pes, Parameters.Emp_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property Funcionario_Pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Funcionario_Pes, Parameters.Funcionario_Pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property Cliente_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_pes, Parameters.Cliente_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
		Public ReadOnly Property Fornecedor_pes() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Fornecedor_pes, Parameters.Fornecedor_pes, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

			
            Private _clause as WhereClause
        End Class
	End Class
#End Region	
	
#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                  _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

				
		Private _CodPessoas_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property CodPessoas_pes() As AggregateParameter
            Get
                If _CodPessoas_pes_W Is Nothing Then
                    _CodPessoas_pes_W = TearOff.CodPessoas_pes
                End If
                Return _CodPessoas_pes_W
            End Get
        End Property

		Private _QualiFor_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property QualiFor_pes() As AggregateParameter
            Get
                If _QualiFor_pes_W Is Nothing Then
                    _QualiFor_pes_W = TearOff.QualiFor_pes
                End If
                Return _QualiFor_pes_W
            End Get
        End Property

		Private _Audi_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property Audi_pes() As AggregateParameter
            Get
                If _Audi_pes_W Is Nothing Then
                    _Audi_pes_W = TearOff.Audi_pes
                End If
                Return _Audi_pes_W
            End Get
        End Property

		Private _Emp_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property Emp_pes() As AggregateParameter
            Get
                If _Emp_pes_W Is Nothing Then
                    _Emp_pes_W = TearOff.Emp_pes
                End If
                Return _Emp_pes_W
            End Get
        End Property

		Private _Funcionario_Pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property Funcionario_Pes() As AggregateParameter
            Get
                If _Funcionario_Pes_W Is Nothing Then
                    _Funcionario_Pes_W = TearOff.Funcionario_Pes
                End If
                Return _Funcionario_Pes_W
            End Get
        End Property

		Private _Cliente_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property Cliente_pes() As AggregateParameter
            Get
                If _Cliente_pes_W Is Nothing Then
                    _Cliente_pes_W = TearOff.Cliente_pes
                End If
                Return _Cliente_pes_W
            End Get
        End Property

		Private _Fornecedor_pes_W As AggregateParameter = Nothing
	    Public ReadOnly Property Fornecedor_pes() As AggregateParameter
            Get
                If _Fornecedor_pes_W Is Nothing Then
                    _Fornecedor_pes_W = TearOff.Fornecedor_pes
                End If
                Return _Fornecedor_pes_W
            End Get
        End Property

    	    	
		''' <summary>
		''' Clears the cached parameters together with the Query's aggregate list, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
    	
			_CodPessoas_pes_W = Nothing
        		    	
			_QualiFor_pes_W = Nothing
        		    	
			_Audi_pes_W = Nothing
        		    	
			_Emp_pes_W = Nothing
        		    	
			_Funcionario_Pes_W = Nothing
        		    	
			_Cliente_pes_W = Nothing
        		    	
			_Fornecedor_pes_W = Nothing
        		    
			Me._entity.Query.FlushAggregateParameters()
        	    	
        End Sub
	
        <System.Runtime.InteropServices.ComVisible(false)>        
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
					
			Public ReadOnly Property CodPessoas_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPessoas_pes, Parameters.CodPessoas_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property QualiFor_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QualiFor_pes, Parameters.QualiFor_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property Audi_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Audi_pes, Parameters.Audi_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property Emp_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_pes, Parameters.Emp_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property Funcionario_Pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Funcionario_Pes, Parameters.Funcionario_Pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property Cliente_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_pes, Parameters.Cliente_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property

					
			Public ReadOnly Property Fornecedor_pes() As AggregateParameter
            	Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fornecedor_pes, Parameters.Fornecedor_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
			End Property


            Private _clause as AggregateClause
        End Class
		
	End Class		
#End Region	

	''' <summary>
	''' Acts as an upsert into the loaded rows: when any rows are loaded it searches the info's key
	''' and adds a row only if the view ends at EOF, otherwise the found row is overwritten; with no
	''' rows loaded it always adds. Example: rows (1,1) and (2,1) loaded and info key (2,1) updates
	''' the second row in place; key (3,1) adds a third.
	''' </summary>
	Public Overloads Sub AddNew(objPesSGQInfo As PesSGQInfo)
            Try

                ValidaDados(objPesSGQInfo)

						If MyBase.RowCount() <> 0 Then
                        MyBase.FindByPrimaryKey(objPesSGQInfo)
                        If Me.DefaultView.EOF Then
                            MyBase.AddNew()
                        End If
                    Else
                        MyBase.AddNew()
                    End If

				
					' Key columns are copied as plain values and never set null.
					CodPessoas_pes = objPesSGQInfo.CodPessoas_pes
				
				' QualiFor_pes and Audi_pes carry a null from the info across as a null column;
				' the flag columns below are copied as plain values.
				If objPesSGQInfo.IsColumnNull(objPesSGQInfo.ColumnNames().QualiFor_pes) Then
                    MyBase.SetColumnNull(objPesSGQInfo.ColumnNames().QualiFor_pes)
				Else
					QualiFor_pes = objPesSGQInfo.QualiFor_pes
				End If
				
				If objPesSGQInfo.IsColumnNull(objPesSGQInfo.ColumnNames().Audi_pes) Then
                    MyBase.SetColumnNull(objPesSGQInfo.ColumnNames().Audi_pes)
				Else
					Audi_pes = objPesSGQInfo.Audi_pes
				End If
				
					Emp_pes = objPesSGQInfo.Emp_pes
				
					Funcionario_Pes = objPesSGQInfo.Funcionario_Pes
				
					Cliente_pes = objPesSGQInfo.Cliente_pes
				
					Fornecedor_pes = objPesSGQInfo.Fornecedor_pes
				
            Catch ex As Exception
                ' A bare Throw rethrows the caught exception with its original stack trace.
                Throw
            End Try
        End Sub
		
		''' <summary>
		''' Validation runs before the base insert, so a rejected info never reaches the insert
		''' command.
		''' </summary>
		Public Overloads Sub Insert(ByVal objPesSGQInfo As PesSGQInfo)
            Try
                ValidaDados(objPesSGQInfo)
                MyBase.Insert(objPesSGQInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
		
        ''' <summary>
        ''' Same order as Insert: validate, then hand the info to the base update path.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objPesSGQInfo As PesSGQInfo)
            Try
                ValidaDados(objPesSGQInfo)
                MyBase.Alter(objPesSGQInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
		
		''' <summary>
		''' Builds an info holding only the two key values and hands it to the info overload, which
		''' runs ValidaDELETE again with the same key.
		''' </summary>
		Public Overloads Sub Delete(ByVal CodPessoas_pes as Int32,  ByVal Emp_pes as Int16)
			Try
				ValidaDELETE(CodPessoas_pes, Emp_pes)

                Dim objPesSGQInfo As New PesSGQInfo
                            
                            objPesSGQInfo.CodPessoas_pes = CodPessoas_pes
							objPesSGQInfo.Emp_pes = Emp_pes
							Delete(objPesSGQInfo)
			Catch ex As Exception
                Throw
            End Try
		End Sub
		
        ''' <summary>
        ''' After the base delete, the same row is also removed from the loaded rows so the
        ''' in-memory set matches. Position and filter are saved, the key is found, the current row
        ''' is deleted and accepted, then position and filter are restored. Nothing is searched when
        ''' no rows are loaded.
        ''' </summary>
        Public Overloads Sub Delete(ByVal objPesSGQInfo As PesSGQInfo)
			Dim objPesSGQLocal As New PesSGQ
            Try
                ValidaDELETE(objPesSGQInfo.CodPessoas_pes, objPesSGQInfo.Emp_pes)
		        
                MyBase.Delete(objPesSGQInfo)
                If MyBase.RowCount <> 0 Then
                    MyBase.ArmazenarPosicaoEFiltro()
                    ' Only the key values are copied into the search object.
                    Dim objPesSGQTempInfo As New PesSGQInfo
                    
                            objPesSGQTempInfo.CodPessoas_pes = objPesSGQInfo.CodPessoas_pes
							objPesSGQTempInfo.Emp_pes = objPesSGQInfo.Emp_pes

                    MyBase.FindByPrimaryKey(objPesSGQTempInfo)
                    ' EOF after the search means the row is not among the loaded rows, so there is
                    ' nothing local to remove.
                    If Not Me.DefaultView.EOF Then
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If
                    ' Restore runs whether or not the row was found, putting back the cursor and
                    ' filter saved before the search.
                    MyBase.RestaurarPosicaoFiltro()

                End If
			Catch ex As Exception
				Throw
			End Try
        End Sub
		
        ''' <summary>
        ''' Copies the current row into a new PesSGQInfo; null QualiFor_pes and Audi_pes are not
        ''' assigned, so those members keep whatever a new info holds.
        ''' </summary>
        Public Function GetInfoData() As PesSGQInfo
            Dim objPesSGQInfo As New PesSGQInfo
            ' EOF or BOF means there is no current row. In that case a blank info is returned
            ' rather than reading a row that does not exist.
            If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
                objPesSGQInfo.CodPessoas_pes = Me.CodPessoas_pes
				If Not IsColumnNull(ColumnNames.QualiFor_pes) Then
                    objPesSGQInfo.QualiFor_pes = Me.QualiFor_pes
				End If
				If Not IsColumnNull(ColumnNames.Audi_pes) Then
                    objPesSGQInfo.Audi_pes = Me.Audi_pes
				End If
                objPesSGQInfo.Emp_pes = Me.Emp_pes
                objPesSGQInfo.Funcionario_Pes = Me.Funcionario_Pes
                objPesSGQInfo.Cliente_pes = Me.Cliente_pes
                objPesSGQInfo.Fornecedor_pes = Me.Fornecedor_pes
                        End If

            Return objPesSGQInfo
        End Function
		
        ''' <summary>
        ''' Single entry point for the checks run by AddNew, Insert and Alter; rules added here
        ''' apply to all three.
        ''' </summary>
        Private Sub ValidaDados(ByVal objPesSGQInfo As PesSGQInfo)
            Try

                ValidaDadosNotNull(objPesSGQInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub
		
		
		''' <summary>
		''' Called by both Delete overloads with the key before anything is deleted; an exception
		''' thrown here stops the delete.
		''' </summary>
		Private Sub ValidaDELETE(ByVal CodPessoas_pes as Int32,  ByVal Emp_pes as Int16)
        End Sub
        
		
        ''' <summary>
        ''' Gathers messages in strMsg and throws one ExceptionValoresInvalidos carrying them when
        ''' strMsg is not empty, so several failed checks can be reported together.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objPesSGQInfo As PesSGQInfo)
            Dim strMsg As String = ""

            Try

                If strMsg <> "" Then
                    Throw New ExceptionValoresInvalidos("", strMsg)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
		
End Class
