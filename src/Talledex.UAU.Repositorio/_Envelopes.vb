' Maps the Envelopes table to an ADO-style entity: typed and string properties read and write the
' current row, SQL builders produce the insert, update and delete commands, and nested helper
' classes register where, aggregate and join conditions on the base Query. A write goes through
' AddNew, Insert, Alter or Delete with an EnvelopesInfo, which first pass ValidaDados (Delete runs
' ValidaDELETE instead) and then hand the info to the base class. Num_env is both the primary key
' and the identity, so inserts leave it out of the column list and read it back through an output
' parameter. The Where, Aggregate and Joins helpers are created lazily per entity and cache one
' condition per column until they are reset. The parameter order from CreateParameters must match
' the positional ? markers in the insert text.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery



Public MustInherit Class _Envelopes
	Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity holds the Field references that the typed properties pass to
    ''' GetField. Its slots start as Nothing, and the entity's instance is the only one the
    ''' accessors use.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' The SELECT, INSERT and DELETE text and the where registrations read the table name from
        ' QuerySource. The join conditions further down spell "Envelopes" out as a literal, so
        ' they do not follow a change made here.
        Me.QuerySource = "Envelopes"
    End Sub

#Region "Auto Generated"

    ''' <summary>
    ''' Delegates unchanged to the base. The overload taking an EnvelopesInfo, further down, is the
    ''' one that fills the new row's columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Selects every row of QuerySource as plain text and passes Nothing as the parameter
        ' collection, because nothing needs binding.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
		
    ''' <summary>
    ''' Loads at most the one row whose Num_env equals the argument. The value travels in the
    ''' parameter dictionary and is not written into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_env As Integer) As Boolean

        ' A ListDictionary keeps insertion order, so CriaDeclaracaoParametros sees the single key
        ' parameter exactly as it was added.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim wColumn As String = ""

        parameters.Add(_Envelopes.Parameters.Num_env, Num_env)
		    

        ' The statement opens with the parameter declarations built from the dictionary, and the
        ' SELECT is appended after them. For that reason the same dictionary is also handed to
        ' LoadFromSql.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wColumn is still empty at this point, so the text ends at "WHERE ". The primary-key
        ' predicate from the base is assigned on the next step and only joined to the text in the
        ' return.
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wColumn

        wColumn = MyBase.GetWherePrimaryKey()
	    
        Return MyBase.LoadFromSql(sql & wColumn, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the EnvelopesColumnNames object on the first call and returns that same instance on
    ''' every later call from this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As EnvelopesColumnNames
        If _EnvelopesColumnNames Is Nothing Then
            _EnvelopesColumnNames = New EnvelopesColumnNames()
        End If

        Return _EnvelopesColumnNames
    End Function

    Private _EnvelopesColumnNames As EnvelopesColumnNames

	
    ''' <summary>
    ''' Typed accessors. Each one passes its MyFields slot together with the column name to
    ''' GetField, then converts through the base Get/Set helper for the column's type (Integer,
    ''' String, DateTime or Byte). Null handling is left to the s_ variants and IsColumnNull.
    ''' </summary>
    Public Overridable Property Num_env() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_env, "Num_env"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_env, "Num_env"), Value)
        End Set
    End Property
			
    Public Overridable Property NumInt_env() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumInt_env, "NumInt_env"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumInt_env, "NumInt_env"), Value)
        End Set
    End Property
			
    Public Overridable Property NumExterno_env() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumExterno_env, "NumExterno_env"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumExterno_env, "NumExterno_env"), Value)
        End Set
    End Property
			
    Public Overridable Property ParametrosExterno_env() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ParametrosExterno_env, "ParametrosExterno_env"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ParametrosExterno_env, "ParametrosExterno_env"), Value)
        End Set
    End Property
			
    Public Overridable Property Descricao_env() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_env, "Descricao_env"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_env, "Descricao_env"), Value)
        End Set
    End Property
			
    Public Overridable Property UsrCad_env() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_env, "UsrCad_env"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_env, "UsrCad_env"), Value)
        End Set
    End Property
			
    ''' <summary>
    ''' Dates go through GetDateTime and SetDateTime. A null DataCad_env or DataAlt_env is detected
    ''' through IsColumnNull, as the s_ properties and GetInfoData do, not through this property.
    ''' </summary>
    Public Overridable Property DataCad_env() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_env, "DataCad_env"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_env, "DataCad_env"), Value)
        End Set
    End Property
			
    Public Overridable Property UsrAlt_env() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_env, "UsrAlt_env"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_env, "UsrAlt_env"), Value)
        End Set
    End Property
			
    Public Overridable Property DataAlt_env() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_env, "DataAlt_env"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_env, "DataAlt_env"), Value)
        End Set
    End Property
			
    ''' <summary>
    ''' Status_env is a Byte and is bound as a TinyInt parameter, so the value range on both sides
    ''' is 0 to 255.
    ''' </summary>
    Public Overridable Property Status_env() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_env, "Status_env"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_env, "Status_env"), Value)
        End Set
    End Property
			
	
#End Region
	
#Region "ADO Like Methods and Properties"

    ''' <summary>
    ''' String facades over the typed properties, in which an empty string stands for database null
    ''' in both directions. Setting s_Num_env to "" marks the column null, and a null column reads
    ''' back as "". Any other text is converted by SetIntegerAsString and stored through Num_env.
    ''' </summary>
    Public Overridable Property s_Num_env() As String
        Get
            If Me.IsColumnNull("Num_env") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_env, "Num_env"))
        End Get
        Set(ByVal Value As String)
            ' The empty-string test runs before any conversion, so these setters never store "" as
            ' a value, not even for the text columns. Setting s_Descricao_env to "" leaves
            ' Descricao_env null rather than empty.
            If String.Empty = value Then
                Me.SetColumnNull("Num_env")
            Else
                Me.Num_env = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumInt_env() As String
        Get
            If Me.IsColumnNull("NumInt_env") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumInt_env, "NumInt_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumInt_env")
            Else
                Me.NumInt_env = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumExterno_env() As String
        Get
            If Me.IsColumnNull("NumExterno_env") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumExterno_env, "NumExterno_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumExterno_env")
            Else
                Me.NumExterno_env = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParametrosExterno_env() As String
        Get
            If Me.IsColumnNull("ParametrosExterno_env") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ParametrosExterno_env, "ParametrosExterno_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ParametrosExterno_env")
            Else
                Me.ParametrosExterno_env = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_env() As String
        Get
            If Me.IsColumnNull("Descricao_env") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_env, "Descricao_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Descricao_env")
            Else
                Me.Descricao_env = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_env() As String
        Get
            If Me.IsColumnNull("UsrCad_env") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_env, "UsrCad_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_env")
            Else
                Me.UsrCad_env = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text round-trips through the base helpers SetDateTimeAsString and GetDateTimeAsString.
    ''' Only the empty string is special-cased here; every other string is passed to the parser.
    ''' </summary>
    Public Overridable Property s_DataCad_env() As String
        Get
            If Me.IsColumnNull("DataCad_env") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_env, "DataCad_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_env")
            Else
                Me.DataCad_env = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_env() As String
        Get
            If Me.IsColumnNull("UsrAlt_env") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_env, "UsrAlt_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrAlt_env")
            Else
                Me.UsrAlt_env = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_env() As String
        Get
            If Me.IsColumnNull("DataAlt_env") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_env, "DataAlt_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAlt_env")
            Else
                Me.DataAlt_env = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_env() As String
        Get
            If Me.IsColumnNull("Status_env") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_env, "Status_env"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Status_env")
            Else
                Me.Status_env = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region	

#Region "Where Clause"
        ''' <summary>
        ''' Created on first access and kept for the entity's lifetime. Conditions cached inside it
        ''' therefore last until WhereClauseReset is called, even across loads.
        ''' </summary>
        Public ReadOnly Property Where() As WhereClause
            Get
                If _whereClause Is Nothing Then
                    _whereClause = New WhereClause(Me)
                End If
        
                Return _whereClause
            End Get
        End Property
        
        Dim _whereClause As WhereClause = Nothing
        
        ''' <summary>
        ''' Same lazy pattern as Where. The aggregate caches persist until AggregateClauseReset.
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
#End Region	

	
#Region "SQL and Parameter functions"
	
    ''' <summary>
    ''' Builds the INSERT with positional ? markers. CreateParameters appends ten parameters with
    ''' Num_env last. The loop skips Num_env, so nine column names and nine markers are collected,
    ''' and the final ? in the SELECT then binds to Num_env, matching the order of cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        
        Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strSqlVal As System.Text.StringBuilder = New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
	
        ' Column names come from the parameter names with @ removed, so @NumInt_env yields
        ' [NumInt_env]. Each parameter name must therefore spell its column name exactly.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_env.Name Then
                strSql.Append("[" + p.Name.Replace("@", "") + "],")
                strSqlVal.Append("?,")
            End If
        Next
        Dim identParameter As UAUADODB.Parameter = New UAUADODB.Parameter()
        ' The lookup by name returns the Num_env parameter already appended to cmd. Setting its
        ' direction therefore changes the command's own parameter.
        identParameter = cmd.Parameters(Parameters.Num_env.Name)
        ' As an output parameter, Num_env sends no value and carries the SCOPE_IDENTITY result
        ' back after execution.
        identParameter.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]". The
        ' text reads INSERT INTO [Envelopes] ([NumInt_env],...,[Status_env]) VALUES (?,...,?)
        ' followed by SELECT ? = SCOPE_IDENTITY(). SCOPE_IDENTITY returns the identity made in the
        ' same scope, so inserts done by triggers on other tables do not change it.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                New Object() {Me.QuerySource, strSql.ToString(0, strSql.Length - 1), strSqlVal.ToString(0, strSqlVal.Length - 1), "?"})
	    
        Return cmd
				
    End Function
	
    ''' <summary>
    ''' Uses the same parameter set and order as the insert, Num_env included. The base builds the
    ''' UPDATE text from that collection, so any change to CreateParameters affects both statements.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
				
    End Function
	
    ''' <summary>
    ''' Deletion binds only the key. It appends one Num_env parameter, adds a declaration prefix
    ''' from CriaDeclaracaoParametros, and then appends a DELETE filtered by the base's primary-key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
        Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_env())
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText &  "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	    
        Return cmd
    
    End Function
	
    ''' <summary>
    ''' This append order is the contract for the positional markers in GetInsertCommand. Num_env
    ''' must stay last, because the INSERT puts its marker after the nine value markers. A new
    ''' column needs a parameter here, a matching Parameters property, and a MyFields slot.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
        cmd.Parameters.Append(Parameters.NumInt_env())
        cmd.Parameters.Append(Parameters.NumExterno_env())
        cmd.Parameters.Append(Parameters.ParametrosExterno_env())
        cmd.Parameters.Append(Parameters.Descricao_env())
        cmd.Parameters.Append(Parameters.UsrCad_env())
        cmd.Parameters.Append(Parameters.DataCad_env())
        cmd.Parameters.Append(Parameters.UsrAlt_env())
        cmd.Parameters.Append(Parameters.DataAlt_env())
        cmd.Parameters.Append(Parameters.Status_env())
        cmd.Parameters.Append(Parameters.Num_env())
    
    End Sub
	
    ''' <summary>
    ''' Num_env is the only key column and, through GetIdentityField, also the identity. That is why
    ''' the insert omits it from the columns and reads it back instead.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        Return New String() { "Num_env" }
    End Function
    
    Protected Overrides Function GetIdentityField() as String 
        Return "Num_env"
    End Function

#End Region

#Region "Columns Struct"

''' <summary>
''' Constants used as the column names of the where and aggregate conditions. EnvelopesColumnNames
''' exposes the same values as read-only properties on the COM class.
''' </summary>
<ComVisible(False)>Public Class ColumnNames
        
        Public Const Num_env As String = "Num_env"
        Public Const NumInt_env As String = "NumInt_env"
        Public Const NumExterno_env As String = "NumExterno_env"
        Public Const ParametrosExterno_env As String = "ParametrosExterno_env"
        Public Const Descricao_env As String = "Descricao_env"
        Public Const UsrCad_env As String = "UsrCad_env"
        Public Const DataCad_env As String = "DataCad_env"
        Public Const UsrAlt_env As String = "UsrAlt_env"
        Public Const DataAlt_env As String = "DataAlt_env"
        Public Const Status_env As String = "Status_env"
    End Class
    
    <ComClass()>Public Class EnvelopesColumnNames
        
        Public ReadOnly Property Num_env() As String
            Get
                Return ColumnNames.Num_env
            End Get
        End Property

        Public ReadOnly Property NumInt_env() As String
            Get
                Return ColumnNames.NumInt_env
            End Get
        End Property

        Public ReadOnly Property NumExterno_env() As String
            Get
                Return ColumnNames.NumExterno_env
            End Get
        End Property

        Public ReadOnly Property ParametrosExterno_env() As String
            Get
                Return ColumnNames.ParametrosExterno_env
            End Get
        End Property

        Public ReadOnly Property Descricao_env() As String
            Get
                Return ColumnNames.Descricao_env
            End Get
        End Property

        Public ReadOnly Property UsrCad_env() As String
            Get
                Return ColumnNames.UsrCad_env
            End Get
        End Property

        Public ReadOnly Property DataCad_env() As String
            Get
                Return ColumnNames.DataCad_env
            End Get
        End Property

        Public ReadOnly Property UsrAlt_env() As String
            Get
                Return ColumnNames.UsrAlt_env
            End Get
        End Property

        Public ReadOnly Property DataAlt_env() As String
            Get
                Return ColumnNames.DataAlt_env
            End Get
        End Property

        Public ReadOnly Property Status_env() As String
            Get
                Return ColumnNames.Status_env
            End Get
        End Property

    End Class
#End Region	

#Region "Parameters Member Class"

    ''' <summary>
    ''' These are factories, not cached values. Each property read builds a new Parameter with the
    ''' column's type and size, so two reads of Num_env give two separate objects, and appending
    ''' both would add the parameter twice.
    ''' </summary>
    <ComVisible(false)>Public class Parameters 

    
        Public Shared ReadOnly Property Num_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                ' Size 0 is passed for the fixed-size Int, DateTime and TinyInt types. The VarChar
                ' parameters carry their lengths (512, 60 and 8), and the Text parameter uses
                ' Integer.MaxValue.
                param = UAUADODBUtil.CriaADODBAParameter("@Num_env", SqlDbType.Int, 0)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property NumInt_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@NumInt_env", SqlDbType.Int, 0)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property NumExterno_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@NumExterno_env", SqlDbType.VarChar, 512)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property ParametrosExterno_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@ParametrosExterno_env", SqlDbType.Text, Integer.MaxValue)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property Descricao_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@Descricao_env", SqlDbType.VarChar, 60)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property UsrCad_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@UsrCad_env", SqlDbType.VarChar, 8)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property DataCad_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@DataCad_env", SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property UsrAlt_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@UsrAlt_env", SqlDbType.VarChar, 8)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property DataAlt_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@DataAlt_env", SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property
    
        Public Shared ReadOnly Property Status_env As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter
                param = UAUADODBUtil.CriaADODBAParameter("@Status_env", SqlDbType.TinyInt, 0)
                Return param
            End Get
        End Property
    
    End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Collects where conditions on the entity's Query. The plain properties below cache one
    ''' WhereParameter per column, so repeated access returns the same registered condition. TearOff
    ''' adds a fresh one on every read, which allows more than one condition on a single column.
    ''' </summary>
    <ComVisible(False)>Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first use and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Each read creates a WhereParameter with operand None over a fresh parameter and
            ''' registers it under QuerySource. Reading this property twice therefore registers two
            ''' conditions on Num_env.
            ''' </summary>
            Public ReadOnly Property Num_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_env, Parameters.Num_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInt_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumInt_env, Parameters.NumInt_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExterno_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExterno_env, Parameters.NumExterno_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametrosExterno_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParametrosExterno_env, Parameters.ParametrosExterno_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_env, Parameters.Descricao_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_env, Parameters.UsrCad_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_env, Parameters.DataCad_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_env, Parameters.UsrAlt_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_env, Parameters.DataAlt_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_env() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_env, Parameters.Status_env, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it. Later reads return
        ''' the cached condition without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_env() As WhereParameter
            Get
                If _Num_env_W Is Nothing Then
                    _Num_env_W = TearOff.Num_env
                End If
                Return _Num_env_W
            End Get
        End Property
		
        Public ReadOnly Property NumInt_env() As WhereParameter
            Get
                If _NumInt_env_W Is Nothing Then
                    _NumInt_env_W = TearOff.NumInt_env
                End If
                Return _NumInt_env_W
            End Get
        End Property
		
        Public ReadOnly Property NumExterno_env() As WhereParameter
            Get
                If _NumExterno_env_W Is Nothing Then
                    _NumExterno_env_W = TearOff.NumExterno_env
                End If
                Return _NumExterno_env_W
            End Get
        End Property
		
        Public ReadOnly Property ParametrosExterno_env() As WhereParameter
            Get
                If _ParametrosExterno_env_W Is Nothing Then
                    _ParametrosExterno_env_W = TearOff.ParametrosExterno_env
                End If
                Return _ParametrosExterno_env_W
            End Get
        End Property
		
        Public ReadOnly Property Descricao_env() As WhereParameter
            Get
                If _Descricao_env_W Is Nothing Then
                    _Descricao_env_W = TearOff.Descricao_env
                End If
                Return _Descricao_env_W
            End Get
        End Property
		
        Public ReadOnly Property UsrCad_env() As WhereParameter
            Get
                If _UsrCad_env_W Is Nothing Then
                    _UsrCad_env_W = TearOff.UsrCad_env
                End If
                Return _UsrCad_env_W
            End Get
        End Property
		
        Public ReadOnly Property DataCad_env() As WhereParameter
            Get
                If _DataCad_env_W Is Nothing Then
                    _DataCad_env_W = TearOff.DataCad_env
                End If
                Return _DataCad_env_W
            End Get
        End Property
		
        Public ReadOnly Property UsrAlt_env() As WhereParameter
            Get
                If _UsrAlt_env_W Is Nothing Then
                    _UsrAlt_env_W = TearOff.UsrAlt_env
                End If
                Return _UsrAlt_env_W
            End Get
        End Property
		
        Public ReadOnly Property DataAlt_env() As WhereParameter
            Get
                If _DataAlt_env_W Is Nothing Then
                    _DataAlt_env_W = TearOff.DataAlt_env
                End If
                Return _DataAlt_env_W
            End Get
        End Property
		
        Public ReadOnly Property Status_env() As WhereParameter
            Get
                If _Status_env_W Is Nothing Then
                    _Status_env_W = TearOff.Status_env
                End If
                Return _Status_env_W
            End Get
        End Property

        Private _Num_env_W As WhereParameter = Nothing
        Private _NumInt_env_W As WhereParameter = Nothing
        Private _NumExterno_env_W As WhereParameter = Nothing
        Private _ParametrosExterno_env_W As WhereParameter = Nothing
        Private _Descricao_env_W As WhereParameter = Nothing
        Private _UsrCad_env_W As WhereParameter = Nothing
        Private _DataCad_env_W As WhereParameter = Nothing
        Private _UsrAlt_env_W As WhereParameter = Nothing
        Private _DataAlt_env_W As WhereParameter = Nothing
        Private _Status_env_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both the caches and the Query's list are cleared. Flushing only the Query would leave
        ''' cached parameters that the property getters return without re-registering. Clearing only
        ''' the caches would leave the old conditions active in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_env_W = Nothing
        _NumInt_env_W = Nothing
        _NumExterno_env_W = Nothing
        _ParametrosExterno_env_W = Nothing
        _Descricao_env_W = Nothing
        _UsrCad_env_W = Nothing
        _DataCad_env_W = Nothing
        _UsrAlt_env_W = Nothing
        _DataAlt_env_W = Nothing
        _Status_env_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
    
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. It registers AggregateParameter objects through
    ''' AddAggregateParameter, which takes no table name.
    ''' </summary>
    <ComVisible(False)>Public Class AggregateClause
    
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

        <ComVisible(False)>Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter for the column, so repeated
            ''' reads register repeated aggregates.
            ''' </summary>
            Public ReadOnly Property Num_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_env, Parameters.Num_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInt_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumInt_env, Parameters.NumInt_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExterno_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExterno_env, Parameters.NumExterno_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametrosExterno_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParametrosExterno_env, Parameters.ParametrosExterno_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_env, Parameters.Descricao_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_env, Parameters.UsrCad_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_env, Parameters.DataCad_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_env, Parameters.UsrAlt_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_env, Parameters.DataAlt_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_env() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_env, Parameters.Status_env)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
		
        ''' <summary>
        ''' Cached like the where properties, giving one registration per column until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_env() As AggregateParameter 
            Get
                If _Num_env_W Is Nothing Then
                    _Num_env_W = TearOff.Num_env
                End If
                Return _Num_env_W
            End Get
        End Property
		
        Public ReadOnly Property NumInt_env() As AggregateParameter 
            Get
                If _NumInt_env_W Is Nothing Then
                    _NumInt_env_W = TearOff.NumInt_env
                End If
                Return _NumInt_env_W
            End Get
        End Property
		
        Public ReadOnly Property NumExterno_env() As AggregateParameter 
            Get
                If _NumExterno_env_W Is Nothing Then
                    _NumExterno_env_W = TearOff.NumExterno_env
                End If
                Return _NumExterno_env_W
            End Get
        End Property
		
        Public ReadOnly Property ParametrosExterno_env() As AggregateParameter 
            Get
                If _ParametrosExterno_env_W Is Nothing Then
                    _ParametrosExterno_env_W = TearOff.ParametrosExterno_env
                End If
                Return _ParametrosExterno_env_W
            End Get
        End Property
		
        Public ReadOnly Property Descricao_env() As AggregateParameter 
            Get
                If _Descricao_env_W Is Nothing Then
                    _Descricao_env_W = TearOff.Descricao_env
                End If
                Return _Descricao_env_W
            End Get
        End Property
		
        Public ReadOnly Property UsrCad_env() As AggregateParameter 
            Get
                If _UsrCad_env_W Is Nothing Then
                    _UsrCad_env_W = TearOff.UsrCad_env
                End If
                Return _UsrCad_env_W
            End Get
        End Property
		
        Public ReadOnly Property DataCad_env() As AggregateParameter 
            Get
                If _DataCad_env_W Is Nothing Then
                    _DataCad_env_W = TearOff.DataCad_env
                End If
                Return _DataCad_env_W
            End Get
        End Property
		
        Public ReadOnly Property UsrAlt_env() As AggregateParameter 
            Get
                If _UsrAlt_env_W Is Nothing Then
                    _UsrAlt_env_W = TearOff.UsrAlt_env
                End If
                Return _UsrAlt_env_W
            End Get
        End Property
		
        Public ReadOnly Property DataAlt_env() As AggregateParameter 
            Get
                If _DataAlt_env_W Is Nothing Then
                    _DataAlt_env_W = TearOff.DataAlt_env
                End If
                Return _DataAlt_env_W
            End Get
        End Property
		
        Public ReadOnly Property Status_env() As AggregateParameter 
            Get
                If _Status_env_W Is Nothing Then
                    _Status_env_W = TearOff.Status_env
                End If
                Return _Status_env_W
            End Get
        End Property


        Private _Num_env_W As AggregateParameter = Nothing
        Private _NumInt_env_W As AggregateParameter = Nothing
        Private _NumExterno_env_W As AggregateParameter = Nothing
        Private _ParametrosExterno_env_W As AggregateParameter = Nothing
        Private _Descricao_env_W As AggregateParameter = Nothing
        Private _UsrCad_env_W As AggregateParameter = Nothing
        Private _DataCad_env_W As AggregateParameter = Nothing
        Private _UsrAlt_env_W As AggregateParameter = Nothing
        Private _DataAlt_env_W As AggregateParameter = Nothing
        Private _Status_env_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached aggregate and flushes the Query's aggregate list, so the following
        ''' reads register fresh parameters.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_env_W = Nothing
        _NumInt_env_W = Nothing
        _NumExterno_env_W = Nothing
        _ParametrosExterno_env_W = Nothing
        _Descricao_env_W = Nothing
        _UsrCad_env_W = Nothing
        _DataCad_env_W = Nothing
        _UsrAlt_env_W = Nothing
        _DataAlt_env_W = Nothing
        _Status_env_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
       
    
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the entry for a joined table, and adds join conditions or result
    ''' columns to it. Unlike the where tear-offs, conditions are keyed by column name in
    ''' JoinConditions, so asking for the same column twice returns the existing condition.
    ''' </summary>
    <ComVisible(False)>Public class JoinClause
    
        Public Sub New(byval JParameter as JoinParameter  )
            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is handed the JoinParameter itself, not this clause. Both
                    ' therefore work on the same JoinConditions dictionary.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		
            Public ReadOnly Property Num_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The bare column name is looked up first. Only when it is absent is a new
                    ' condition made, with an empty value, operand None and table name
                    ' "Envelopes", and added to the JoinParameter.
                    If _clause.JoinConditions.ContainsKey("Num_env") Then

                        where = _clause.JoinConditions("Num_env")

                    Else

                        where = New JoinCondition("Num_env", Parameters.Num_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInt_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumInt_env") Then

                        where = _clause.JoinConditions("NumInt_env")

                    Else

                        where = New JoinCondition("NumInt_env", Parameters.NumInt_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExterno_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumExterno_env") Then

                        where = _clause.JoinConditions("NumExterno_env")

                    Else

                        where = New JoinCondition("NumExterno_env", Parameters.NumExterno_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property ParametrosExterno_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ParametrosExterno_env") Then

                        where = _clause.JoinConditions("ParametrosExterno_env")

                    Else

                        where = New JoinCondition("ParametrosExterno_env", Parameters.ParametrosExterno_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("Descricao_env") Then

                        where = _clause.JoinConditions("Descricao_env")

                    Else

                        where = New JoinCondition("Descricao_env", Parameters.Descricao_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("UsrCad_env") Then

                        where = _clause.JoinConditions("UsrCad_env")

                    Else

                        where = New JoinCondition("UsrCad_env", Parameters.UsrCad_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("DataCad_env") Then

                        where = _clause.JoinConditions("DataCad_env")

                    Else

                        where = New JoinCondition("DataCad_env", Parameters.DataCad_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("UsrAlt_env") Then

                        where = _clause.JoinConditions("UsrAlt_env")

                    Else

                        where = New JoinCondition("UsrAlt_env", Parameters.UsrAlt_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("DataAlt_env") Then

                        where = _clause.JoinConditions("DataAlt_env")

                    Else

                        where = New JoinCondition("DataAlt_env", Parameters.DataAlt_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_env() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("Status_env") Then

                        where = _clause.JoinConditions("Status_env")

                    Else

                        where = New JoinCondition("Status_env", Parameters.Status_env, String.Empty, WhereParameter.Operand.None, false, nothing, "Envelopes")
                        Me._clause.AddJoinCondition(where)

                    End If     

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
        
        ''' <summary>
        ''' Result columns are stored on the JoinParameter, so they outlive this wrapper object.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName )
        End Sub

        Public Sub ClearResultColumn()
           _joinparameter.ClearResultColumnFromJoinedTable()      
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the per-column caches together. Clearing only the
        ''' dictionary would leave cached conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear         
           _Num_env_J = Nothing
           _NumInt_env_J = Nothing
           _NumExterno_env_J = Nothing
           _ParametrosExterno_env_J = Nothing
           _Descricao_env_J = Nothing
           _UsrCad_env_J = Nothing
           _DataCad_env_J = Nothing
           _UsrAlt_env_J = Nothing
           _DataAlt_env_J = Nothing
           _Status_env_J = Nothing
        End Sub

        Public Function AddJoinCondition (ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.None) As JoinCondition

          Dim ParameterName as String = Nothing

          If (FromJoinClause is Nothing)
               ParameterName = ColumnParameter.Name.Replace("@", "")
          Else
               ParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
          End If
          Dim JoinConditions As JoinCondition = Nothing
          ' An existing key returns the condition already stored. The Operand passed on a repeat
          ' call is then ignored.
          If _joinparameter.JoinConditions.ContainsKey(ParameterName)Then
                JoinConditions = _joinparameter.JoinConditions(ParameterName)
          Else
                ' The table argument is Nothing here, unlike the tear-off properties, and with a
                ' FromJoinClause the alias is carried in the key instead.
                JoinConditions = New JoinCondition(ParameterName, ColumnParameter, String.Empty, Operand, false, nothing, nothing)
                Me._joinparameter.AddJoinCondition(JoinConditions)
          End If
          Return JoinConditions
       End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on each indexer
        ''' read, so this cache lasts only while the caller keeps one instance. The dictionary
        ''' lookup in TearOff still finds conditions added earlier.
        ''' </summary>
        Public ReadOnly Property Num_env() As JoinCondition
            Get
                If _Num_env_J Is Nothing Then
                    _Num_env_J = TearOff.Num_env
                End If
                Return _Num_env_J
            End Get
        End Property
		
        Public ReadOnly Property NumInt_env() As JoinCondition
            Get
                If _NumInt_env_J Is Nothing Then
                    _NumInt_env_J = TearOff.NumInt_env
                End If
                Return _NumInt_env_J
            End Get
        End Property
		
        Public ReadOnly Property NumExterno_env() As JoinCondition
            Get
                If _NumExterno_env_J Is Nothing Then
                    _NumExterno_env_J = TearOff.NumExterno_env
                End If
                Return _NumExterno_env_J
            End Get
        End Property
		
        Public ReadOnly Property ParametrosExterno_env() As JoinCondition
            Get
                If _ParametrosExterno_env_J Is Nothing Then
                    _ParametrosExterno_env_J = TearOff.ParametrosExterno_env
                End If
                Return _ParametrosExterno_env_J
            End Get
        End Property
		
        Public ReadOnly Property Descricao_env() As JoinCondition
            Get
                If _Descricao_env_J Is Nothing Then
                    _Descricao_env_J = TearOff.Descricao_env
                End If
                Return _Descricao_env_J
            End Get
        End Property
		
        Public ReadOnly Property UsrCad_env() As JoinCondition
            Get
                If _UsrCad_env_J Is Nothing Then
                    _UsrCad_env_J = TearOff.UsrCad_env
                End If
                Return _UsrCad_env_J
            End Get
        End Property
		
        Public ReadOnly Property DataCad_env() As JoinCondition
            Get
                If _DataCad_env_J Is Nothing Then
                    _DataCad_env_J = TearOff.DataCad_env
                End If
                Return _DataCad_env_J
            End Get
        End Property
		
        Public ReadOnly Property UsrAlt_env() As JoinCondition
            Get
                If _UsrAlt_env_J Is Nothing Then
                    _UsrAlt_env_J = TearOff.UsrAlt_env
                End If
                Return _UsrAlt_env_J
            End Get
        End Property
		
        Public ReadOnly Property DataAlt_env() As JoinCondition
            Get
                If _DataAlt_env_J Is Nothing Then
                    _DataAlt_env_J = TearOff.DataAlt_env
                End If
                Return _DataAlt_env_J
            End Get
        End Property
		
        Public ReadOnly Property Status_env() As JoinCondition
            Get
                If _Status_env_J Is Nothing Then
                    _Status_env_J = TearOff.Status_env
                End If
                Return _Status_env_J
            End Get
        End Property

        Private _Num_env_J As JoinCondition = Nothing
        Private _NumInt_env_J As JoinCondition = Nothing
        Private _NumExterno_env_J As JoinCondition = Nothing
        Private _ParametrosExterno_env_J As JoinCondition = Nothing
        Private _Descricao_env_J As JoinCondition = Nothing
        Private _UsrCad_env_J As JoinCondition = Nothing
        Private _DataCad_env_J As JoinCondition = Nothing
        Private _UsrAlt_env_J As JoinCondition = Nothing
        Private _DataAlt_env_J As JoinCondition = Nothing
        Private _Status_env_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter 
        Private _tearOff As TearOffJoinParameter
    End Class
			
    ''' <summary>
    ''' Indexer over the joins registered with the Query, keyed by alias.
    ''' </summary>
    <ComVisible(False)>Public class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(byVal JoinedAlias as String) As JoinClause 
            Get
                ' Each read wraps the stored JoinParameter in a new JoinClause. An unknown alias
                ' gives Nothing, so callers must check for it before use.
                if contains(JoinedAlias) then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class
    
#End Region	

#Region "Fields Struct"
	''' <summary>
	''' Holds one Field reference per column, which the typed properties pass to GetField.
	''' </summary>
	Private Class MyFields
	
	
        Public Property Num_env As UAUADODB.Field
        Public Property NumInt_env As UAUADODB.Field
        Public Property NumExterno_env As UAUADODB.Field
        Public Property ParametrosExterno_env As UAUADODB.Field
        Public Property Descricao_env As UAUADODB.Field
        Public Property UsrCad_env As UAUADODB.Field
        Public Property DataCad_env As UAUADODB.Field
        Public Property UsrAlt_env As UAUADODB.Field
        Public Property DataAlt_env As UAUADODB.Field
        Public Property Status_env As UAUADODB.Field
    
	End Class
#End Region	

#Region "Navigation Methods"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. An Index at or past RowCount steps RowCount - 1 times and leaves the
    ''' cursor on the last row. Zero or a negative Index stays on the first row. For example, Index
    ''' 2 on five rows rewinds and then moves twice.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer) 
        ' This test runs before the Index <= 0 test, so on an empty set any Index of zero or more
        ' lands here. The loop 0 To -2 does not run, and only Rewind is called.
        If Index >= Me.RowCount Then

            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next 

            Return

        End If

        If Index <= 0 Then

            Me.Rewind()
            Return

        End If

        Me.Rewind()

        For i As Integer = 0 To Index - 1

            Me.MoveNext()

        Next	

    End Sub

    Private _joins As JoinsProxy = Nothing 
    ''' <summary>
    ''' Created once per entity and registered with the Query by SetJoins on first access. Later
    ''' reads return the same proxy the Query holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get    
    End Property

#End Region

#Region "Insert/Update/Delete"
		
    ''' <summary>
    ''' Runs the not-null checks. Throw with no operand rethrows the same exception with its stack
    ''' trace unchanged, so callers see the original failure.
    ''' </summary>
    Private Sub ValidaDados(objEnvelopesInfo As EnvelopesInfo)

        Try 

          ValidaDadosNotNull(objEnvelopesInfo)

       Catch ex As Exception

            Throw

        End Try
    End Sub
	
    Private Sub ValidaDELETE(Num_env As Int32  )

    End Sub
	
    ''' <summary>
    ''' Collects the names of missing required fields and throws once, so the caller sees all of
    ''' them together. Each name is followed by a comma: with NumExterno_env and UsrCad_env missing,
    ''' the second argument is "NumExterno_env,UsrCad_env,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEnvelopesInfo As EnvelopesInfo)
            Dim strReturn As String

        strReturn = ""
            Try


                If objEnvelopesInfo.NumExterno_env Is Nothing Then
                    strReturn += "NumExterno_env," 
                End If
                If objEnvelopesInfo.Descricao_env Is Nothing Then
                    strReturn += "Descricao_env," 
                End If
                If objEnvelopesInfo.UsrCad_env Is Nothing Then
                    strReturn += "UsrCad_env," 
                End If
                If objEnvelopesInfo.DataCad_env = "#12:00:00 AM#" Then
                    strReturn += "DataCad_env," 
                End If

                If strReturn <> "" Then

                    Throw New ExceptionValoresInvalidos("", strReturn)

                End If

            Catch ex As Exception
            Throw

            End Try 
        End Sub

    ''' <summary>
    ''' Prepares the current row from an info without saving it. With rows loaded, the key is
    ''' searched with FindByPrimaryKey: a match becomes current and is overwritten in place, and no
    ''' match adds a row. With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEnvelopesInfo As EnvelopesInfo)
		
        Try 

           ValidaDados(objEnvelopesInfo) 


            If (Not Me.RowCount = 0)

                MyBase.FindByPrimaryKey(objEnvelopesInfo)           

                ' The code reads EOF after the search as no match, and only then adds a row.
                ' Otherwise the found row stays current and receives the values below.
                If (Me.DefaultView.EOF) Then

                    MyBase.AddNew

                End If

            Else

                MyBase.AddNew

            End If

            ' Num_env is not copied, so an overwritten row keeps its key and a new row gets its
            ' key from the identity. ParametrosExterno_env, UsrAlt_env and DataAlt_env are set
            ' null when the info's own column is null. The other columns are assigned directly.
            Me.NumInt_env = objEnvelopesInfo.NumInt_env
            Me.NumExterno_env = objEnvelopesInfo.NumExterno_env
            If objEnvelopesInfo.IsColumnNull(objEnvelopesInfo.ColumnNames().ParametrosExterno_env) Then
                MyBase.SetColumnNull(objEnvelopesInfo.ColumnNames().ParametrosExterno_env)
            Else
                Me.ParametrosExterno_env = objEnvelopesInfo.ParametrosExterno_env
            End If
            Me.Descricao_env = objEnvelopesInfo.Descricao_env
            Me.UsrCad_env = objEnvelopesInfo.UsrCad_env
            Me.DataCad_env = objEnvelopesInfo.DataCad_env
            If objEnvelopesInfo.IsColumnNull(objEnvelopesInfo.ColumnNames().UsrAlt_env) Then
                MyBase.SetColumnNull(objEnvelopesInfo.ColumnNames().UsrAlt_env)
            Else
                Me.UsrAlt_env = objEnvelopesInfo.UsrAlt_env
            End If
            If objEnvelopesInfo.IsColumnNull(objEnvelopesInfo.ColumnNames().DataAlt_env) Then
                MyBase.SetColumnNull(objEnvelopesInfo.ColumnNames().DataAlt_env)
            Else
                Me.DataAlt_env = objEnvelopesInfo.DataAlt_env
            End If
            Me.Status_env = objEnvelopesInfo.Status_env
				

        Catch ex As Exception

            Throw

        End Try

    End Sub

	
    ''' <summary>
    ''' Validates and hands the info to the base insert, then returns the info's Num_env. The result
    ''' is the new key only if the base insert writes the identity back into the info.
    ''' </summary>
    Public Function Insert(ByVal objEnvelopesInfo As EnvelopesInfo) As Integer
        Try		           	        

            ValidaDados(objEnvelopesInfo)
            MyBase.Insert(objEnvelopesInfo)
           
            Return (objEnvelopesInfo.Num_env)

        Catch ex As Exception

            Throw

        End Try

    End Function
	
    ''' <summary>
    ''' Applies the same not-null rules as an insert before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objEnvelopesInfo As EnvelopesInfo)
	
        Try		           

          ValidaDados(objEnvelopesInfo)  
            MyBase.Alter(objEnvelopesInfo)
			
        Catch ex As Exception

            Throw

        End Try
	              
    End Sub
    
    ''' <summary>
    ''' Key-only overload. It builds an info holding just Num_env and delegates, so the other fields
    ''' stay at their constructed defaults.
    ''' </summary>
    Public Sub Delete(ByVal Num_env As Int32 )
        Try
    
            ValidaDELETE(Num_env)
            Dim objEnvelopesInfo = New EnvelopesInfo()
             objEnvelopesInfo.Num_env = Num_env
            
            Delete(objEnvelopesInfo)

      	
        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row in the database through the base. If rows are loaded locally, it then
    ''' removes the same key from them so the local set matches the database.
    ''' </summary>
    Public Sub Delete(ByVal objEnvelopesInfo As EnvelopesInfo)
        Dim objEnvelopesX As Envelopes = New Envelopes()
		       
        Try
    
            ValidaDELETE(objEnvelopesInfo.Num_env)

            MyBase.Delete(objEnvelopesInfo)

        ' With an empty local set, only the database delete happens.
        If (Not Me.RowCount = 0)

            ' Saves the cursor position and filter first, because the key search moves the cursor.
            ' RestaurarPosicaoFiltro runs after the If whether or not the row was found.
            MyBase.ArmazenarPosicaoEFiltro()
            Dim objEnvelopesInfoAux As EnvelopesInfo = New EnvelopesInfo
            objEnvelopesInfoAux.Num_env = objEnvelopesInfo.Num_env

            MyBase.FindByPrimaryKey(objEnvelopesInfoAux)

            If (Not Me.DefaultView.EOF) Then

                ' adAffectCurrent limits both the view delete and AcceptChanges to the row the
                ' search made current.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

            End If

            MyBase.RestaurarPosicaoFiltro()

        End If      	
			
        Catch ex As Exception
        Throw

        End Try
    End Sub	
    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when the view is at BOF
    ''' or EOF, with no current row, and then an info with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As EnvelopesInfo
	
        ' A new info is created on each call. Changes to it do not reach the entity's row unless
        ' it is passed back through AddNew or Alter.
        Dim objEnvelopesInfo As EnvelopesInfo = New EnvelopesInfo	
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF)
		             
            objEnvelopesInfo.Num_env = Me.Num_env
            objEnvelopesInfo.NumInt_env = Me.NumInt_env
            objEnvelopesInfo.NumExterno_env = Me.NumExterno_env
            ' The three nullable columns are copied only when they are not null. A null leaves the
            ' info's value as it was when the info was constructed.
            If Not Me.IsColumnNull("ParametrosExterno_env") Then
                objEnvelopesInfo.ParametrosExterno_env = Me.ParametrosExterno_env
            End If
            objEnvelopesInfo.Descricao_env = Me.Descricao_env
            objEnvelopesInfo.UsrCad_env = Me.UsrCad_env
            objEnvelopesInfo.DataCad_env = Me.DataCad_env
            If Not Me.IsColumnNull("UsrAlt_env") Then
                objEnvelopesInfo.UsrAlt_env = Me.UsrAlt_env
            End If
            If Not Me.IsColumnNull("DataAlt_env") Then
                objEnvelopesInfo.DataAlt_env = Me.DataAlt_env
            End If
            objEnvelopesInfo.Status_env = Me.Status_env
			
        End If
	   
        Return objEnvelopesInfo
    End Function  
	
#End Region	

End Class
