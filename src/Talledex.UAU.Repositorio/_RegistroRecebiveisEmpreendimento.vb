' Maps one database table, named by QuerySource, onto a recordset-backed entity built on
' SqlClientEntity. Typed properties read and write the columns of the current row, and their s_
' string twins turn empty text into NULL and back. LoadAll and LoadByPrimaryKey build SELECT text
' and pass it to LoadFromSql. The base class asks this class for its insert, update and delete
' commands, with Num_rre serving as both primary key and identity. AddNew, Insert, Alter and
' Delete take an Info object and check its required text fields. Where, Aggregate and Joins are
' created on first use and add their conditions to the shared Query.
#Region "Imports Types"
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
#End Region

''' <summary>
''' Declared MustInherit, so it is used only through a subclass. The loaded rows, the cursor and the
''' Query all live in the base entity. This class adds the per-column mapping, the SQL text for its
''' table and the entry points that take an Info object.
''' </summary>
Public MustInherit Class _RegistroRecebiveisEmpreendimento
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field reference per column, each starting as Nothing. Every typed property passes
    ''' the matching reference to GetField together with the column name, so this single instance is
    ''' shared by all property reads and writes on this entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
#Region "WhereClause Caches"
''' <summary>
''' Created on the first read of Where and reused afterwards, so every condition added through it
''' lands on the same Query. WhereClauseReset clears the per-column caches inside it but keeps this
''' instance.
''' </summary>
Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created on the first read of Aggregate and reused afterwards. AggregateClauseReset empties its
''' per-column caches and flushes the Query's aggregate list, but this object stays.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
#End Region 'WhereClause Caches
#End Region

#Region "Constructors"
 
''' <summary>
''' Every subclass instance starts pointed at the same table. Nothing is loaded until one of the
''' Load methods or AddNew is called.
''' </summary>
Public Sub New() 
     ' Every statement built in this class takes its table name from QuerySource. For example,
     ' LoadByPrimaryKey produces SELECT * FROM [RegistroRecebiveisEmpreendimento] WHERE ..., so
     ' changing this value retargets loads, inserts, deletes and the where registrations together.
     Me.QuerySource = "RegistroRecebiveisEmpreendimento"
End Sub

#Region "Required Fields Only Constructor"
''' <summary>
''' Only delegates to the base. The overload taking an Info object below decides whether to call
''' this or to reuse an existing row with the same key.
''' </summary>
Public Overrides Sub AddNew()
    MyBase.AddNew()
End Sub

#End Region

#End Region 'Constructors

#Region "Load Methods" 	
#Region "Load by ... Methods"
''' <summary>
''' Passes a Nothing parameter list because the statement has no placeholders. The Boolean returned
''' is whatever LoadFromSql reports for the load, and the recordset it fills becomes the rows seen
''' by Item, GetInfoData and the typed properties.
''' </summary>
Public Function LoadAll() As Boolean
	Dim listParameters As ListDictionary = Nothing
	
	Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function

''' <summary>
''' Builds a parameterised query for a single key and loads its result into this entity. It returns
''' the Boolean from LoadFromSql, so a missing key is reported by that result rather than by an
''' exception raised here.
''' </summary>
Overridable Public Function LoadByPrimaryKey(ByVal Num_rre as Int64) As Boolean
	Dim listParameters As ListDictionary = New ListDictionary()
	Dim whereParameters As String = ""


    ' The key travels as the @Num_rre parameter defined in Parameters.Num_rre. The same list is
    ' later handed to LoadFromSql, so the value text and the parameter list must stay in step.
    listParameters.Add( _RegistroRecebiveisEmpreendimento.Parameters.Num_rre, Num_rre )
	
    ' The command text begins with the declaration that CriaDeclaracaoParametros builds from the
    ' list, and the SELECT appended after it refers to that parameter.
    Dim sqlcmdSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
    sqlcmdSelect  = sqlcmdSelect & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameters
    ' whereParameters is still empty when it is concatenated above, so the filter actually comes
    ' from the primary-key condition appended here. The final text reads as declaration, then
    ' SELECT * FROM [table] WHERE, then the key condition.
    whereParameters = Me.GetWherePrimaryKey()

    sqlcmdSelect = sqlcmdSelect & whereParameters

    ' Uses Me.LoadFromSql, so a subclass override would take part here, while LoadAll calls MyBase
    ' directly and bypasses any override.
    Return Me.LoadFromSql(sqlcmdSelect, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function

#End Region


#End Region 'Load Methods

#Region "Column Names"

    ''' <summary>
    ''' Creates the COM-visible column-name object on first call and returns that same instance on
    ''' every later call. Callers comparing references therefore always see one object per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As RegistroRecebiveisEmpreendimentoColumnNames
        If m_columnNames Is Nothing Then
            m_columnNames = New RegistroRecebiveisEmpreendimentoColumnNames()
        End If
        Return m_columnNames
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private m_columnNames As RegistroRecebiveisEmpreendimentoColumnNames


#End Region

#Region "Properties" 
    ''' <summary>
    ''' Every typed property uses the same route. The cached Field from fields and the column name
    ''' go to GetField, and the GetLong/SetLong pair converts between the field value and Int64.
    ''' Num_rre is the identity key, filled in through the output parameter when GetInsertCommand
    ''' runs.
    ''' </summary>
    Public Overridable Property Num_rre As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_rre, ColumnNames.Num_rre))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Num_rre, ColumnNames.Num_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' Its parameter is declared VarChar of length 36, so longer values depend on how the parameter
    ''' handles text past that size.
    ''' </summary>
    Public Overridable Property RefExtEmpreendimento_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.RefExtEmpreendimento_rre, ColumnNames.RefExtEmpreendimento_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.RefExtEmpreendimento_rre, ColumnNames.RefExtEmpreendimento_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a SQL DateTime through the DateTime helpers. ValidaDadosNotNull treats a midnight
    ''' default on the Info object as missing before any value reaches this setter.
    ''' </summary>
    Public Overridable Property DataCad_rre As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rre, ColumnNames.DataCad_rre))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rre, ColumnNames.DataCad_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter length is 8 characters, which is much shorter than the other VarChar column
    ''' here.
    ''' </summary>
    Public Overridable Property UsrCad_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_rre, ColumnNames.UsrCad_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_rre, ColumnNames.UsrCad_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the Byte helpers and maps to TinyInt, so only 0 to 255 can be held. A value such as 300
    ''' cannot be assigned through this property at all.
    ''' </summary>
    Public Overridable Property Status_rre As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_rre, ColumnNames.Status_rre))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_rre, ColumnNames.Status_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' A second BigInt column. It is written on every insert and AddNew, but ValidaDadosNotNull
    ''' does not check it because Int64 cannot be Nothing.
    ''' </summary>
    Public Overridable Property NumMapaConfigEmp_rre As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumMapaConfigEmp_rre, ColumnNames.NumMapaConfigEmp_rre))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumMapaConfigEmp_rre, ColumnNames.NumMapaConfigEmp_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as a Text parameter, so, unlike the VarChar columns, its size limit is
    ''' Integer.MaxValue.
    ''' </summary>
    Public Overridable Property PayloadBody_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rre, ColumnNames.PayloadBody_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBody_rre, ColumnNames.PayloadBody_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' The same Text mapping as PayloadBody_rre. Insert and Alter reject a Nothing value on the
    ''' Info object, so a NULL here can only come from the s_ setter or from loaded data.
    ''' </summary>
    Public Overridable Property PayloadResponse_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rre, ColumnNames.PayloadResponse_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rre, ColumnNames.PayloadResponse_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter length is 1, so a single character is the expected content.
    ''' </summary>
    Public Overridable Property TipoOperacao_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rre, ColumnNames.TipoOperacao_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rre, ColumnNames.TipoOperacao_rre), Value)
        End Set
    End Property

    ''' <summary>
    ''' A third Text column with the same rules as PayloadBody_rre, including the Nothing check in
    ''' ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property PayloadBodyCompleto_rre As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBodyCompleto_rre, ColumnNames.PayloadBodyCompleto_rre))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBodyCompleto_rre, ColumnNames.PayloadBodyCompleto_rre), Value)
        End Set
    End Property


#Region "String Properties" 

    ''' <summary>
    ''' All s_ properties check for NULL before reading, so a NULL column yields String.Empty
    ''' instead of reaching the typed getter. Setting an empty string stores NULL. Any other text
    ''' goes through SetLongAsString and then through the typed Num_rre setter, so "42" reaches the
    ''' column as the Int64 returned by that helper.
    ''' </summary>
    Public Overridable Property s_Num_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rre, ColumnNames.Num_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Num_rre)
            Else
                    Me.Num_rre = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns NULL and empty text fall together. Reading NULL gives "", and writing ""
    ''' stores NULL, so a real empty string can never be stored through this property.
    ''' </summary>
    Public Overridable Property s_RefExtEmpreendimento_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RefExtEmpreendimento_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtEmpreendimento_rre, ColumnNames.RefExtEmpreendimento_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.RefExtEmpreendimento_rre)
            Else
                    Me.RefExtEmpreendimento_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lets callers move the date as text. An empty string clears the column to NULL, and other
    ''' text is converted by SetDateTimeAsString before it goes through the DateTime setter.
    ''' </summary>
    Public Overridable Property s_DataCad_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rre, ColumnNames.DataCad_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_rre)
            Else
                    Me.DataCad_rre = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same NULL-to-empty rule as the other string columns. A value written here still
    ''' passes through the UsrCad_rre setter and its 8-character parameter when saved.
    ''' </summary>
    Public Overridable Property s_UsrCad_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_rre, ColumnNames.UsrCad_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_rre)
            Else
                    Me.UsrCad_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetByteAsString and then stored through Status_rre, so text
    ''' whose value falls outside 0 to 255 cannot end up in the Byte property.
    ''' </summary>
    Public Overridable Property s_Status_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_rre, ColumnNames.Status_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Status_rre)
            Else
                    Me.Status_rre = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_Num_rre but for the second BigInt column. An empty string makes it NULL rather
    ''' than zero.
    ''' </summary>
    Public Overridable Property s_NumMapaConfigEmp_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMapaConfigEmp_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumMapaConfigEmp_rre, ColumnNames.NumMapaConfigEmp_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumMapaConfigEmp_rre)
            Else
                    Me.NumMapaConfigEmp_rre = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is stored as NULL, an Info object copied later by GetInfoData from such a row
    ''' carries whatever GetString returns for NULL. ValidaDadosNotNull would then reject that
    ''' object if it is Nothing.
    ''' </summary>
    Public Overridable Property s_PayloadBody_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadBody_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rre, ColumnNames.PayloadBody_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.PayloadBody_rre)
            Else
                    Me.PayloadBody_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadResponse_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadResponse_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rre, ColumnNames.PayloadResponse_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.PayloadResponse_rre)
            Else
                    Me.PayloadResponse_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives the same NULL and empty-string round trip for the one-character column.
    ''' </summary>
    Public Overridable Property s_TipoOperacao_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoOperacao_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rre, ColumnNames.TipoOperacao_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.TipoOperacao_rre)
            Else
                    Me.TipoOperacao_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last s_ property, following the same NULL and empty-string rule as the other Text
    ''' columns.
    ''' </summary>
    Public Overridable Property s_PayloadBodyCompleto_rre As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadBodyCompleto_rre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBodyCompleto_rre, ColumnNames.PayloadBodyCompleto_rre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.PayloadBodyCompleto_rre)
            Else
                    Me.PayloadBodyCompleto_rre = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region  	


#End Region	

#Region "Where and Aggregate"
    ''' <summary>
    ''' Builds the WhereClause on first use and bound to this entity. Each column property on it
    ''' registers its condition with this entity's Query, which the base class uses when it builds
    ''' queries.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Works the same way for aggregates. Column properties on the returned object add
    ''' AggregateParameter entries to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Update Methods" 
    ''' <summary>
    ''' Produces the INSERT for the base class's save. Every non-key column is listed with a ?
    ''' placeholder, and the new identity comes back through the Num_rre output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim strNameColumn As New StringBuilder
        Dim strNameParameter As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends the nine data columns first and Num_rre last. ADO binds ?
        ' placeholders by position, so this order must match the column list and the final ? built
        ' below.
        CreateParameters(cmd)
        Dim cmdOField As Parameter
        For Each cmdOField In cmd.Parameters
            ' The key is left out of the column list because SQL Server assigns it as the
            ' identity. It is still in the Parameters collection and is bound to the trailing ? as
            ' output.
            If cmdOField.Name <> Parameters.Num_rre.Name Then
                strNameColumn.Append("[")
                ' Turns the parameter name into a column name by dropping the @. For example,
                ' @DataCad_rre becomes [DataCad_rre], so parameter names must equal column names
                ' apart from that prefix.
                strNameColumn.Append(cmdOField.Name.Replace("@", ""))
                strNameColumn.Append("],")
                strNameParameter.Append("?,")
            End If
        Next

        Dim key As New Parameter
        ' Fetches the key parameter by name from the collection and marks it as output, so the
        ' value written by the SELECT in the text is returned to the caller.
        key = cmd.Parameters.Item(Parameters.Num_rre.Name)
        key.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With the nine data columns the text reads INSERT INTO [table]
        ' ([RefExtEmpreendimento_rre],...,[PayloadBodyCompleto_rre]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY(). SCOPE_IDENTITY gives the identity generated by that INSERT in the same
        ' scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
        , Me.QuerySource _
        , strNameColumn.ToString(0, strNameColumn.Length - 1) _
        , strNameParameter.ToString(0, strNameParameter.Length - 1) _
        , "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a command with all ten parameters, the key included, and lets the base GetSQLUpdate
    ''' write the text from that collection. The parameter order therefore comes from
    ''' CreateParameters, just as it does for inserts.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The WHERE text comes from GetWherePrimaryKey, which the
    ''' base builds around the fields named in GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strKeysWhere As New StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_rre)
        ' The declaration text made from the command's parameters comes first, and the DELETE
        ' statement is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Shared by the insert and update builders. Num_rre must stay last, because GetInsertCommand
    ''' binds it to the trailing ? after the data-column placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.RefExtEmpreendimento_rre)
        cmd.Parameters.Append(Parameters.DataCad_rre)
        cmd.Parameters.Append(Parameters.UsrCad_rre)
        cmd.Parameters.Append(Parameters.Status_rre)
        cmd.Parameters.Append(Parameters.NumMapaConfigEmp_rre)
        cmd.Parameters.Append(Parameters.PayloadBody_rre)
        cmd.Parameters.Append(Parameters.PayloadResponse_rre)
        cmd.Parameters.Append(Parameters.TipoOperacao_rre)
        cmd.Parameters.Append(Parameters.PayloadBodyCompleto_rre)
        cmd.Parameters.Append(Parameters.Num_rre)
    End Sub

    ''' <summary>
    ''' Tells the base class that Num_rre alone identifies a row. GetWherePrimaryKey and the key
    ''' searches used by AddNew and Delete rest on this.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_rre"}
    End Function

    ''' <summary>
    ''' The same column is the identity, which is why GetInsertCommand leaves it out of the column
    ''' list and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_rre"
    End Function
#End Region 'Update Methods

#Region "Item Methods" 
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward, so each call
    ''' costs one move per row skipped. It returns nothing, and the typed properties then read the
    ''' row it lands on.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        Dim len As Integer

        If Index >= Me.RowCount Then
            Me.Rewind()
            len = Me.RowCount - 2
            ' When Index is at or past RowCount, the loop makes RowCount - 1 moves, which ends
            ' on the last row. For example, RowCount 5 gives 4 moves.
            For i = 0 To len
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' Otherwise Index moves are made. For example, Index 3 gives len 2, the loop runs for
            ' i = 0, 1 and 2, and the cursor stops on row 3, which is the fourth row.
            Me.Rewind()
            len = Index - 1
            For i = 0 To len
                Me.MoveNext()
            Next
        End If

    End Sub
#End Region

#Region "Joins Methods"

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so the Query receives no joins list for an entity
    ''' that never uses joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and passed to Query.SetJoins only once. Later reads return the
            ' same object, so joins added through it stay attached to this entity's Query.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property


#End Region

#Region "Validação de Dados"
    ''' <summary>
    ''' Runs the required-field checks and rethrows whatever they raise. The bare Throw keeps the
    ''' original exception and stack trace for the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo)
        Try

            ValidaDadosNotNull(objRegistroRecebiveisEmpreendimentoInfo)

		Catch ex As Exception
			Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Num_rre As Int64)
		
    End Sub
    ''' <summary>
    ''' Collects every missing field before failing, so one exception names all of them rather than
    ''' only the first one found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo)
        Dim strErroMsg As String = ""
        Try
			' Only reference-typed fields can be tested with Is Nothing. Status_rre and
			' NumMapaConfigEmp_rre are never checked here.
			If objRegistroRecebiveisEmpreendimentoInfo.RefExtEmpreendimento_rre Is Nothing Then
				strErroMsg = strErroMsg & "RefExtEmpreendimento_rre,"
			End If


			If objRegistroRecebiveisEmpreendimentoInfo.DataCad_rre = "#12:00:00 AM#" then
				strErroMsg = strErroMsg & "DataCad_rre,"
			End If

			If objRegistroRecebiveisEmpreendimentoInfo.UsrCad_rre Is Nothing Then
				strErroMsg = strErroMsg & "UsrCad_rre,"
			End If


			If objRegistroRecebiveisEmpreendimentoInfo.PayloadBody_rre Is Nothing Then
				strErroMsg = strErroMsg & "PayloadBody_rre,"
			End If


			If objRegistroRecebiveisEmpreendimentoInfo.PayloadResponse_rre Is Nothing Then
				strErroMsg = strErroMsg & "PayloadResponse_rre,"
			End If


			If objRegistroRecebiveisEmpreendimentoInfo.TipoOperacao_rre Is Nothing Then
				strErroMsg = strErroMsg & "TipoOperacao_rre,"
			End If


			If objRegistroRecebiveisEmpreendimentoInfo.PayloadBodyCompleto_rre Is Nothing Then
				strErroMsg = strErroMsg & "PayloadBodyCompleto_rre,"
			End If

			' The message lists the failing column names, each followed by a comma. For example, a
			' missing user and a missing operation type give "UsrCad_rre,TipoOperacao_rre,".
			If strErroMsg <> "" Then
				Throw New ExceptionValoresInvalidos("", strErroMsg)
			End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Adds or updates a row in the loaded recordset only and makes no database call. When a row
    ''' with the same key is already loaded it becomes the current row and is overwritten; otherwise
    ''' a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo)
        Try

            ValidaDados(objRegistroRecebiveisEmpreendimentoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objRegistroRecebiveisEmpreendimentoInfo)
                ' EOF after the search means no loaded row has that key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			' Num_rre is not copied. A newly added row gets its key only when it is saved and the
			' identity comes back through the insert command.
			Me.RefExtEmpreendimento_rre = objRegistroRecebiveisEmpreendimentoInfo.RefExtEmpreendimento_rre
			Me.DataCad_rre = objRegistroRecebiveisEmpreendimentoInfo.DataCad_rre
			Me.UsrCad_rre = objRegistroRecebiveisEmpreendimentoInfo.UsrCad_rre
			Me.Status_rre = objRegistroRecebiveisEmpreendimentoInfo.Status_rre
			Me.NumMapaConfigEmp_rre = objRegistroRecebiveisEmpreendimentoInfo.NumMapaConfigEmp_rre
			Me.PayloadBody_rre = objRegistroRecebiveisEmpreendimentoInfo.PayloadBody_rre
			Me.PayloadResponse_rre = objRegistroRecebiveisEmpreendimentoInfo.PayloadResponse_rre
			Me.TipoOperacao_rre = objRegistroRecebiveisEmpreendimentoInfo.TipoOperacao_rre
			Me.PayloadBodyCompleto_rre = objRegistroRecebiveisEmpreendimentoInfo.PayloadBodyCompleto_rre

        Catch ex As Exception
			Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates the object, then lets the base class insert it, and returns the Num_rre that the
    ''' Info object holds once MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo) As Integer
        Try

            ValidaDados(objRegistroRecebiveisEmpreendimentoInfo)

            MyBase.Insert(objRegistroRecebiveisEmpreendimentoInfo)
            ' CInt raises OverflowException when the Int64 key falls outside the Integer range,
            ' for example 3000000000, so very large identities cannot be returned through this
            ' method.
            Return CInt(objRegistroRecebiveisEmpreendimentoInfo.Num_rre)

        Catch ex As Exception
			Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Applies the same required-field checks as Insert before handing the object to the base
    ''' update.
    ''' </summary>
    Public Sub Alter(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo)
        Try

            ValidaDados(objRegistroRecebiveisEmpreendimentoInfo)

            MyBase.Alter(objRegistroRecebiveisEmpreendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Wraps a bare key in a fresh Info object, so the base delete and the later row search see
    ''' only Num_rre set. Every other field keeps its default value.
    ''' </summary>
    Public Sub Delete(ByVal Num_rre As Int64)
        Try

            ValidaDELETE(Num_rre)

            Dim objRegistroRecebiveisEmpreendimentoInfo As New RegistroRecebiveisEmpreendimentoInfo
            objRegistroRecebiveisEmpreendimentoInfo.Num_rre = Num_rre
            Delete(objRegistroRecebiveisEmpreendimentoInfo)
        Catch ex As Exception
			Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes in the database through the base class first, then removes the same key from the
    ''' loaded recordset so that already-loaded data no longer shows it.
    ''' </summary>
    Public Sub Delete(ByVal objRegistroRecebiveisEmpreendimentoInfo As RegistroRecebiveisEmpreendimentoInfo)
        Dim objRegistroRecebiveisEmpreendimento As New RegistroRecebiveisEmpreendimento
        Try

            ValidaDELETE(objRegistroRecebiveisEmpreendimentoInfo.Num_rre)

            MyBase.Delete(objRegistroRecebiveisEmpreendimentoInfo)
            If Me.RowCount <> 0 Then
                ' Armazena a DefaultView - os registro que ainda tenham neste filtro, devem permanecer no DefaultView
                Me.ArmazenarPosicaoEFiltro()

                ' The search receives a new object that holds only the key, so the caller's other
                ' field values cannot affect which row is found.
                Dim objRegistroRecebiveisEmpreendimentoInfoChave As New RegistroRecebiveisEmpreendimentoInfo
                objRegistroRecebiveisEmpreendimentoInfoChave.Num_rre = objRegistroRecebiveisEmpreendimentoInfo.Num_rre

                Me.FindByPrimaryKey(objRegistroRecebiveisEmpreendimentoInfoChave)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row found above and accepts the change for that row
                    ' alone, so other pending edits in the recordset are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restaura a DefaultView com o filtro realizado
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
			Throw
        End Try
    End Sub
#End Region

#Region "Get Info"
    ''' <summary>
    ''' Copies the current row into a new Info object, which makes it the usual bridge from Item or
    ''' LoadByPrimaryKey to the Info-based Alter and Delete.
    ''' </summary>
    Public Function GetInfoData() As RegistroRecebiveisEmpreendimentoInfo
        Dim objRegistroRecebiveisEmpreendimentoInfo As New RegistroRecebiveisEmpreendimentoInfo()

        ' This is false when EOF or BOF is true, which is the case when there is no current
        ' row. In that case the returned info keeps its default values (0, Nothing,
        ' DateTime.MinValue) and no exception is raised.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objRegistroRecebiveisEmpreendimentoInfo.Num_rre = Me.Num_rre
			objRegistroRecebiveisEmpreendimentoInfo.RefExtEmpreendimento_rre = Me.RefExtEmpreendimento_rre
			objRegistroRecebiveisEmpreendimentoInfo.DataCad_rre = Me.DataCad_rre
			objRegistroRecebiveisEmpreendimentoInfo.UsrCad_rre = Me.UsrCad_rre
			objRegistroRecebiveisEmpreendimentoInfo.Status_rre = Me.Status_rre
			objRegistroRecebiveisEmpreendimentoInfo.NumMapaConfigEmp_rre = Me.NumMapaConfigEmp_rre
			objRegistroRecebiveisEmpreendimentoInfo.PayloadBody_rre = Me.PayloadBody_rre
			objRegistroRecebiveisEmpreendimentoInfo.PayloadResponse_rre = Me.PayloadResponse_rre
			objRegistroRecebiveisEmpreendimentoInfo.TipoOperacao_rre = Me.TipoOperacao_rre
			objRegistroRecebiveisEmpreendimentoInfo.PayloadBodyCompleto_rre = Me.PayloadBodyCompleto_rre
        End If

        Return objRegistroRecebiveisEmpreendimentoInfo
    End Function
#End Region

#Region "Identity and Parameters class"
    ''' <summary>
    ''' Defines the ADO parameter for each column. Every read calls CriaADODBAParameter again and
    ''' returns its result rather than a stored object, and each name is the column name prefixed
    ''' with @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' BigInt is passed with size 0, as are the other fixed-size types here. Only the VarChar
        ''' and Text parameters carry a length.
        ''' </summary>
        Public Shared ReadOnly Property Num_rre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rre", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RefExtEmpreendimento_rre() As UAUADODB.Parameter
            Get
                ' Length 36. GetInsertCommand and the where, aggregate and join builders all take
                ' this definition.
                Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rre", SqlDbType.VarChar, 36)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_rre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rre", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_rre() As UAUADODB.Parameter
            Get
                ' Length 8, matching the short user-code column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rre", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Status_rre() As UAUADODB.Parameter
            Get
                ' TinyInt, which matches the Byte type used by Status_rre.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_rre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMapaConfigEmp_rre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMapaConfigEmp_rre", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBody_rre() As UAUADODB.Parameter
            Get
                ' 2147483647 is Integer.MaxValue, the size given to all three Text columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rre", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadResponse_rre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rre", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOperacao_rre() As UAUADODB.Parameter
            Get
                ' Length 1, so the operation type is a single character.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rre", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBodyCompleto_rre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rre", SqlDbType.Text, 2147483647)
            End Get
        End Property


        Public Sub New()
        End Sub
    End Class

#Region "ColumnNames class"

    ''' <summary>
    ''' Holds the column names as constants for use within .NET code. Each one matches the column
    ''' name that Parameters gives once the @ is removed, which GetInsertCommand relies on.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_rre As String = "Num_rre"
        Public Const RefExtEmpreendimento_rre As String = "RefExtEmpreendimento_rre"
        Public Const DataCad_rre As String = "DataCad_rre"
        Public Const UsrCad_rre As String = "UsrCad_rre"
        Public Const Status_rre As String = "Status_rre"
        Public Const NumMapaConfigEmp_rre As String = "NumMapaConfigEmp_rre"
        Public Const PayloadBody_rre As String = "PayloadBody_rre"
        Public Const PayloadResponse_rre As String = "PayloadResponse_rre"
        Public Const TipoOperacao_rre As String = "TipoOperacao_rre"
        Public Const PayloadBodyCompleto_rre As String = "PayloadBodyCompleto_rre"

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties of a COM class, so COM clients can get them
    ''' through ColumnNamesCOM. Each string must stay equal to its constant in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class RegistroRecebiveisEmpreendimentoColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Num_rre() As String
            Get
                Return "Num_rre"
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rre() As String
            Get
                Return "RefExtEmpreendimento_rre"
            End Get
        End Property

        Public ReadOnly Property DataCad_rre() As String
            Get
                Return "DataCad_rre"
            End Get
        End Property

        Public ReadOnly Property UsrCad_rre() As String
            Get
                Return "UsrCad_rre"
            End Get
        End Property

        Public ReadOnly Property Status_rre() As String
            Get
                Return "Status_rre"
            End Get
        End Property

        Public ReadOnly Property NumMapaConfigEmp_rre() As String
            Get
                Return "NumMapaConfigEmp_rre"
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rre() As String
            Get
                Return "PayloadBody_rre"
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rre() As String
            Get
                Return "PayloadResponse_rre"
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rre() As String
            Get
                Return "TipoOperacao_rre"
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rre() As String
            Get
                Return "PayloadBodyCompleto_rre"
            End Get
        End Property

    End Class
#End Region	


#End Region

#Region "Fields"
    ''' <summary>
    ''' One slot per column holding the UAUADODB.Field that the typed properties pass to GetField.
    ''' All slots start as Nothing, and nothing in this class assigns them directly.
    ''' </summary>
    Private Class MyFields
        Private _Num_rre As UAUADODB.Field
        Private _RefExtEmpreendimento_rre As UAUADODB.Field
        Private _DataCad_rre As UAUADODB.Field
        Private _UsrCad_rre As UAUADODB.Field
        Private _Status_rre As UAUADODB.Field
        Private _NumMapaConfigEmp_rre As UAUADODB.Field
        Private _PayloadBody_rre As UAUADODB.Field
        Private _PayloadResponse_rre As UAUADODB.Field
        Private _TipoOperacao_rre As UAUADODB.Field
        Private _PayloadBodyCompleto_rre As UAUADODB.Field

        Public Sub New()
        End Sub

        Public Property Num_rre() As UAUADODB.Field
            Get
                Return _Num_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_rre = Value
            End Set
        End Property

        Public Property RefExtEmpreendimento_rre() As UAUADODB.Field
            Get
                Return _RefExtEmpreendimento_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _RefExtEmpreendimento_rre = Value
            End Set
        End Property

        Public Property DataCad_rre() As UAUADODB.Field
            Get
                Return _DataCad_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_rre = Value
            End Set
        End Property

        Public Property UsrCad_rre() As UAUADODB.Field
            Get
                Return _UsrCad_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_rre = Value
            End Set
        End Property

        Public Property Status_rre() As UAUADODB.Field
            Get
                Return _Status_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Status_rre = Value
            End Set
        End Property

        Public Property NumMapaConfigEmp_rre() As UAUADODB.Field
            Get
                Return _NumMapaConfigEmp_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumMapaConfigEmp_rre = Value
            End Set
        End Property

        Public Property PayloadBody_rre() As UAUADODB.Field
            Get
                Return _PayloadBody_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadBody_rre = Value
            End Set
        End Property

        Public Property PayloadResponse_rre() As UAUADODB.Field
            Get
                Return _PayloadResponse_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadResponse_rre = Value
            End Set
        End Property

        Public Property TipoOperacao_rre() As UAUADODB.Field
            Get
                Return _TipoOperacao_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoOperacao_rre = Value
            End Set
        End Property

        Public Property PayloadBodyCompleto_rre() As UAUADODB.Field
            Get
                Return _PayloadBodyCompleto_rre
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadBodyCompleto_rre = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Offers each column as a WhereParameter. The first read of a column creates and registers a
    ''' condition, and later reads return that same one, so reading a property twice does not add a
    ''' second condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Private _Num_rre_W As WhereParameter = Nothing
        Private _RefExtEmpreendimento_rre_W As WhereParameter = Nothing
        Private _DataCad_rre_W As WhereParameter = Nothing
        Private _UsrCad_rre_W As WhereParameter = Nothing
        Private _Status_rre_W As WhereParameter = Nothing
        Private _NumMapaConfigEmp_rre_W As WhereParameter = Nothing
        Private _PayloadBody_rre_W As WhereParameter = Nothing
        Private _PayloadResponse_rre_W As WhereParameter = Nothing
        Private _TipoOperacao_rre_W As WhereParameter = Nothing
        Private _PayloadBodyCompleto_rre_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per clause. Each of its properties adds a new
        ''' condition on every read, which lets callers put two conditions on the same column, such
        ''' as a lower and an upper bound on DataCad_rre.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads such as Where.Num_rre.Value and
        ''' Where.Num_rre.Operator refer to one registered condition.
        ''' </summary>
        Public ReadOnly Property Num_rre() As WhereParameter
            Get
                If _Num_rre_W Is Nothing Then
                    _Num_rre_W = TearOff.Num_rre
                End If
                Return _Num_rre_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rre() As WhereParameter
            Get
                If _RefExtEmpreendimento_rre_W Is Nothing Then
                    _RefExtEmpreendimento_rre_W = TearOff.RefExtEmpreendimento_rre
                End If
                Return _RefExtEmpreendimento_rre_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rre() As WhereParameter
            Get
                If _DataCad_rre_W Is Nothing Then
                    _DataCad_rre_W = TearOff.DataCad_rre
                End If
                Return _DataCad_rre_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rre() As WhereParameter
            Get
                If _UsrCad_rre_W Is Nothing Then
                    _UsrCad_rre_W = TearOff.UsrCad_rre
                End If
                Return _UsrCad_rre_W
            End Get
        End Property

        Public ReadOnly Property Status_rre() As WhereParameter
            Get
                If _Status_rre_W Is Nothing Then
                    _Status_rre_W = TearOff.Status_rre
                End If
                Return _Status_rre_W
            End Get
        End Property

        Public ReadOnly Property NumMapaConfigEmp_rre() As WhereParameter
            Get
                If _NumMapaConfigEmp_rre_W Is Nothing Then
                    _NumMapaConfigEmp_rre_W = TearOff.NumMapaConfigEmp_rre
                End If
                Return _NumMapaConfigEmp_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rre() As WhereParameter
            Get
                If _PayloadBody_rre_W Is Nothing Then
                    _PayloadBody_rre_W = TearOff.PayloadBody_rre
                End If
                Return _PayloadBody_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rre() As WhereParameter
            Get
                If _PayloadResponse_rre_W Is Nothing Then
                    _PayloadResponse_rre_W = TearOff.PayloadResponse_rre
                End If
                Return _PayloadResponse_rre_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rre() As WhereParameter
            Get
                If _TipoOperacao_rre_W Is Nothing Then
                    _TipoOperacao_rre_W = TearOff.TipoOperacao_rre
                End If
                Return _TipoOperacao_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rre() As WhereParameter
            Get
                If _PayloadBodyCompleto_rre_W Is Nothing Then
                    _PayloadBodyCompleto_rre_W = TearOff.PayloadBodyCompleto_rre
                End If
                Return _PayloadBodyCompleto_rre_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing only the caches would leave the old conditions in the Query, and flushing only
        ''' the Query would leave the caches handing back parameters it no longer holds. Doing both
        ''' lets the next read register a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_rre_W = Nothing
            _RefExtEmpreendimento_rre_W = Nothing
            _DataCad_rre_W = Nothing
            _UsrCad_rre_W = Nothing
            _Status_rre_W = Nothing
            _NumMapaConfigEmp_rre_W = Nothing
            _PayloadBody_rre_W = Nothing
            _PayloadResponse_rre_W = Nothing
            _TipoOperacao_rre_W = Nothing
            _PayloadBodyCompleto_rre_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
#End Region

#Region "TearOff's"
        ''' <summary>
        ''' Builds conditions without caching them. Each property returns a new WhereParameter
        ''' already added to the entity's Query under the entity's QuerySource.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rre() As WhereParameter
                Get
                    ' The operand starts as Equal, with the column name and the Parameters
                    ' definition as the other arguments. The condition is added to the Query
                    ' before it is returned, so the caller only sets its value or changes its
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rre, Parameters.Num_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtEmpreendimento_rre, Parameters.RefExtEmpreendimento_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rre, Parameters.DataCad_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rre, Parameters.UsrCad_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_rre, Parameters.Status_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMapaConfigEmp_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMapaConfigEmp_rre, Parameters.NumMapaConfigEmp_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rre, Parameters.PayloadBody_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rre, Parameters.PayloadResponse_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rre, Parameters.TipoOperacao_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rre, Parameters.PayloadBodyCompleto_rre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause. The first read of a column registers an
    ''' AggregateParameter with the Query, and later reads reuse it until AggregateClauseReset
    ''' clears the caches.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Private _Num_rre_W As AggregateParameter = Nothing
        Private _RefExtEmpreendimento_rre_W As AggregateParameter = Nothing
        Private _DataCad_rre_W As AggregateParameter = Nothing
        Private _UsrCad_rre_W As AggregateParameter = Nothing
        Private _Status_rre_W As AggregateParameter = Nothing
        Private _NumMapaConfigEmp_rre_W As AggregateParameter = Nothing
        Private _PayloadBody_rre_W As AggregateParameter = Nothing
        Private _PayloadResponse_rre_W As AggregateParameter = Nothing
        Private _TipoOperacao_rre_W As AggregateParameter = Nothing
        Private _PayloadBodyCompleto_rre_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        ''' <summary>
        ''' Gives new, uncached aggregate parameters, so more than one aggregate can be requested on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_rre() As AggregateParameter
            Get
                If _Num_rre_W Is Nothing Then
                    _Num_rre_W = TearOff.Num_rre
                End If
                Return _Num_rre_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rre() As AggregateParameter
            Get
                If _RefExtEmpreendimento_rre_W Is Nothing Then
                    _RefExtEmpreendimento_rre_W = TearOff.RefExtEmpreendimento_rre
                End If
                Return _RefExtEmpreendimento_rre_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rre() As AggregateParameter
            Get
                If _DataCad_rre_W Is Nothing Then
                    _DataCad_rre_W = TearOff.DataCad_rre
                End If
                Return _DataCad_rre_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rre() As AggregateParameter
            Get
                If _UsrCad_rre_W Is Nothing Then
                    _UsrCad_rre_W = TearOff.UsrCad_rre
                End If
                Return _UsrCad_rre_W
            End Get
        End Property

        Public ReadOnly Property Status_rre() As AggregateParameter
            Get
                If _Status_rre_W Is Nothing Then
                    _Status_rre_W = TearOff.Status_rre
                End If
                Return _Status_rre_W
            End Get
        End Property

        Public ReadOnly Property NumMapaConfigEmp_rre() As AggregateParameter
            Get
                If _NumMapaConfigEmp_rre_W Is Nothing Then
                    _NumMapaConfigEmp_rre_W = TearOff.NumMapaConfigEmp_rre
                End If
                Return _NumMapaConfigEmp_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rre() As AggregateParameter
            Get
                If _PayloadBody_rre_W Is Nothing Then
                    _PayloadBody_rre_W = TearOff.PayloadBody_rre
                End If
                Return _PayloadBody_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rre() As AggregateParameter
            Get
                If _PayloadResponse_rre_W Is Nothing Then
                    _PayloadResponse_rre_W = TearOff.PayloadResponse_rre
                End If
                Return _PayloadResponse_rre_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rre() As AggregateParameter
            Get
                If _TipoOperacao_rre_W Is Nothing Then
                    _TipoOperacao_rre_W = TearOff.TipoOperacao_rre
                End If
                Return _TipoOperacao_rre_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rre() As AggregateParameter
            Get
                If _PayloadBodyCompleto_rre_W Is Nothing Then
                    _PayloadBodyCompleto_rre_W = TearOff.PayloadBodyCompleto_rre
                End If
                Return _PayloadBodyCompleto_rre_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate list together, for the
        ''' same reason WhereClauseReset does.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_rre_W = Nothing
            _RefExtEmpreendimento_rre_W = Nothing
            _DataCad_rre_W = Nothing
            _UsrCad_rre_W = Nothing
            _Status_rre_W = Nothing
            _NumMapaConfigEmp_rre_W = Nothing
            _PayloadBody_rre_W = Nothing
            _PayloadResponse_rre_W = Nothing
            _TipoOperacao_rre_W = Nothing
            _PayloadBodyCompleto_rre_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Each property creates a new AggregateParameter and adds it to the Query on every read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rre() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, no QuerySource is passed, so registration
                    ' depends only on the entity's Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rre, Parameters.Num_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtEmpreendimento_rre, Parameters.RefExtEmpreendimento_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rre, Parameters.DataCad_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rre, Parameters.UsrCad_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_rre, Parameters.Status_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMapaConfigEmp_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMapaConfigEmp_rre, Parameters.NumMapaConfigEmp_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rre, Parameters.PayloadBody_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rre, Parameters.PayloadResponse_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rre, Parameters.TipoOperacao_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rre, Parameters.PayloadBodyCompleto_rre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

    End Class
#End Region

#Region "Proxy"

    ''' <summary>
    ''' Wraps one JoinParameter taken from the joins list and offers this table's columns as join
    ''' conditions. The per-column fields cache only within this wrapper, while the JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, prevents duplicates across wrappers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause

        Private _Num_rre_J As JoinCondition = Nothing
        Private _RefExtEmpreendimento_rre_J As JoinCondition = Nothing
        Private _DataCad_rre_J As JoinCondition = Nothing
        Private _UsrCad_rre_J As JoinCondition = Nothing
        Private _Status_rre_J As JoinCondition = Nothing
        Private _NumMapaConfigEmp_rre_J As JoinCondition = Nothing
        Private _PayloadBody_rre_J As JoinCondition = Nothing
        Private _PayloadResponse_rre_J As JoinCondition = Nothing
        Private _TipoOperacao_rre_J As JoinCondition = Nothing
        Private _PayloadBodyCompleto_rre_J As JoinCondition = Nothing

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so conditions it adds
        ''' go into the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property 

        ''' <summary>
        ''' Forwards to the JoinParameter, so columns from the joined table reach the result list
        ''' kept by that parameter, not this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the local caches together. Clearing only the caches would let
        ''' the property getters find the old entries again by key.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rre_J = Nothing
            Me._RefExtEmpreendimento_rre_J = Nothing
            Me._DataCad_rre_J = Nothing
            Me._UsrCad_rre_J = Nothing
            Me._Status_rre_J = Nothing
            Me._NumMapaConfigEmp_rre_J = Nothing
            Me._PayloadBody_rre_J = Nothing
            Me._PayloadResponse_rre_J = Nothing
            Me._TipoOperacao_rre_J = Nothing
            Me._PayloadBodyCompleto_rre_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored for a column key, or creates and registers one when the key
        ''' is new. Asking twice for the same column therefore yields the same object, and the
        ''' Operand argument is applied only on first creation.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim objetoJoinCondition As JoinCondition
            Dim keyComplete as string

            If FromJoinClause is Nothing Then
                ' With no source clause the key is the bare column name, such as Num_rre. That is
                ' the same key the tear-off properties use, so both routes share one entry.
                keyComplete = ColumnParameter.Name.Replace("@", "")
            else
                
                ' A source clause qualifies the column with its alias. For alias R and parameter
                ' @Num_rre the key becomes [R].[Num_rre], which is distinct from the bare Num_rre
                ' entry.
                keyComplete = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(keyComplete) Then
                objetoJoinCondition = _joinparameter.JoinConditions(keyComplete)

            Else
                objetoJoinCondition = Nothing
                ' The table argument is Nothing here, while the tear-off properties pass
                ' RegistroRecebiveisEmpreendimento, so the two routes build conditions that differ
                ' in that argument.
                objetoJoinCondition = new JoinCondition(keyComplete, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objetoJoinCondition)

            End If

            Return objetoJoinCondition
        End Function

        ''' <summary>
        ''' The first read takes the condition from the tear-off, which either finds the dictionary
        ''' entry or creates it. Later reads on the same wrapper return the cached reference.
        ''' </summary>
        Public ReadOnly Property Num_rre() As JoinCondition
            Get
                If _Num_rre_J Is Nothing Then
                    _Num_rre_J = TearOff.Num_rre
                End If
                Return _Num_rre_J
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rre() As JoinCondition
            Get
                If _RefExtEmpreendimento_rre_J Is Nothing Then
                    _RefExtEmpreendimento_rre_J = TearOff.RefExtEmpreendimento_rre
                End If
                Return _RefExtEmpreendimento_rre_J
            End Get
        End Property

        Public ReadOnly Property DataCad_rre() As JoinCondition
            Get
                If _DataCad_rre_J Is Nothing Then
                    _DataCad_rre_J = TearOff.DataCad_rre
                End If
                Return _DataCad_rre_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_rre() As JoinCondition
            Get
                If _UsrCad_rre_J Is Nothing Then
                    _UsrCad_rre_J = TearOff.UsrCad_rre
                End If
                Return _UsrCad_rre_J
            End Get
        End Property

        Public ReadOnly Property Status_rre() As JoinCondition
            Get
                If _Status_rre_J Is Nothing Then
                    _Status_rre_J = TearOff.Status_rre
                End If
                Return _Status_rre_J
            End Get
        End Property

        Public ReadOnly Property NumMapaConfigEmp_rre() As JoinCondition
            Get
                If _NumMapaConfigEmp_rre_J Is Nothing Then
                    _NumMapaConfigEmp_rre_J = TearOff.NumMapaConfigEmp_rre
                End If
                Return _NumMapaConfigEmp_rre_J
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rre() As JoinCondition
            Get
                If _PayloadBody_rre_J Is Nothing Then
                    _PayloadBody_rre_J = TearOff.PayloadBody_rre
                End If
                Return _PayloadBody_rre_J
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rre() As JoinCondition
            Get
                If _PayloadResponse_rre_J Is Nothing Then
                    _PayloadResponse_rre_J = TearOff.PayloadResponse_rre
                End If
                Return _PayloadResponse_rre_J
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rre() As JoinCondition
            Get
                If _TipoOperacao_rre_J Is Nothing Then
                    _TipoOperacao_rre_J = TearOff.TipoOperacao_rre
                End If
                Return _TipoOperacao_rre_J
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rre() As JoinCondition
            Get
                If _PayloadBodyCompleto_rre_J Is Nothing Then
                    _PayloadBodyCompleto_rre_J = TearOff.PayloadBodyCompleto_rre
                End If
                Return _PayloadBodyCompleto_rre_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up or creates conditions directly in the JoinParameter's dictionary under the bare
        ''' column name, so calling any property more than once returns the first condition stored.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        ' A condition added earlier under this key, including one made by
                        ' AddJoinCondition with a Nothing source, is returned unchanged, together
                        ' with its existing operand.
                        If Me._clause.JoinConditions.ContainsKey("Num_rre") Then
                           where = Me._clause.JoinConditions("Num_rre")
                        Else
                            ' New conditions default to Equal and are tagged with this entity's
                            ' table name before they are added to the JoinParameter.
                            where = new JoinCondition("Num_rre", Parameters.Num_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("RefExtEmpreendimento_rre") Then
                           where = Me._clause.JoinConditions("RefExtEmpreendimento_rre")
                        Else
                            where = new JoinCondition("RefExtEmpreendimento_rre", Parameters.RefExtEmpreendimento_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("DataCad_rre") Then
                           where = Me._clause.JoinConditions("DataCad_rre")
                        Else
                            where = new JoinCondition("DataCad_rre", Parameters.DataCad_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("UsrCad_rre") Then
                           where = Me._clause.JoinConditions("UsrCad_rre")
                        Else
                            where = new JoinCondition("UsrCad_rre", Parameters.UsrCad_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("Status_rre") Then
                           where = Me._clause.JoinConditions("Status_rre")
                        Else
                            where = new JoinCondition("Status_rre", Parameters.Status_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMapaConfigEmp_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("NumMapaConfigEmp_rre") Then
                           where = Me._clause.JoinConditions("NumMapaConfigEmp_rre")
                        Else
                            where = new JoinCondition("NumMapaConfigEmp_rre", Parameters.NumMapaConfigEmp_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("PayloadBody_rre") Then
                           where = Me._clause.JoinConditions("PayloadBody_rre")
                        Else
                            where = new JoinCondition("PayloadBody_rre", Parameters.PayloadBody_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("PayloadResponse_rre") Then
                           where = Me._clause.JoinConditions("PayloadResponse_rre")
                        Else
                            where = new JoinCondition("PayloadResponse_rre", Parameters.PayloadResponse_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("TipoOperacao_rre") Then
                           where = Me._clause.JoinConditions("TipoOperacao_rre")
                        Else
                            where = new JoinCondition("TipoOperacao_rre", Parameters.TipoOperacao_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rre() As JoinCondition
                Get
                    Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey("PayloadBodyCompleto_rre") Then
                           where = Me._clause.JoinConditions("PayloadBodyCompleto_rre")
                        Else
                            where = new JoinCondition("PayloadBodyCompleto_rre", Parameters.PayloadBodyCompleto_rre, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisEmpreendimento")
                            Me._clause.AddJoinCondition(where)
                        End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

    End Class
    

    ''' <summary>
    ''' Serves as the joins list that the Joins property hands to the Query. Indexing it by alias
    ''' wraps the stored JoinParameter in this table's JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

		''' <summary>
		''' Each read builds a new JoinClause around the stored JoinParameter, so the wrapper's
		''' cached properties do not persist between reads. The conditions themselves persist in
		''' that parameter's dictionary.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An alias that is not in the list gives Nothing, so callers must check the
					' result before using it.
					Return Nothing
				End If
			End Get
		End Property

    End Class
#End Region
End Class
