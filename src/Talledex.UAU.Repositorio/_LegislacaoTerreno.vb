' Maps rows of the LegislacaoTerreno source onto an entity built on SqlClientEntity, with one
' typed property and one string property per column, and commands for insert, update and delete.
' LoadAll and LoadByPrimaryKey fill the entity with SELECT text built around QuerySource. Property
' reads and writes go through GetField with a MyFields slot and a column name. The info-object
' methods (AddNew, Insert, Alter, Delete, GetInfoData) move data between a LegislacaoTerrenoInfo
' and the entity, validating before any write. The Where, Aggregate and Joins helpers register
' conditions on the base Query object, and each one is kept until its reset method or
' ClearJoinConditions runs.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so it is used through a subclass; the recordset, cursor, Query object and
''' load/save plumbing all come from SqlClientEntity.
''' </summary>
Public MustInherit Class _LegislacaoTerreno
    Inherits SqlClientEntity

#Region "Where Clause"

    ''' <summary>
    ''' One MyFields per entity; each property passes its slot here, together with the column name,
    ''' to GetField, so every column accessor goes through this one object.
    ''' </summary>
    Private fields As New _LegislacaoTerreno.MyFields()
    ''' <summary>
    ''' Created on first use by the Where property and then reused, so conditions registered through
    ''' it stay on the Query until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As _LegislacaoTerreno.WhereClause = Nothing
    ''' <summary>
    ''' Created on first use by the Aggregate property; it keeps the aggregate parameters it has
    ''' already registered until AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As _LegislacaoTerreno.AggregateClause = Nothing
    ''' <summary>
    ''' Created on first use by the Joins property, which also hands it to Query.SetJoins, so that
    ''' registration happens only once per entity.
    ''' </summary>
    Private _joins As _LegislacaoTerreno.JoinsProxy = Nothing

#End Region	

#Region "Constructors"
	Public Sub New()
        ' Every SELECT, INSERT and DELETE text built here and every where parameter registered
        ' through the tear-off uses this name, so all of them depend on it being set before any
        ' other call.
        Me.QuerySource = "LegislacaoTerreno"
    End Sub

#End Region	
    ''' <summary>
    ''' Only forwards to the base AddNew; the overload below that takes an info object is the one
    ''' that also validates and fills columns.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub
    ''' <summary>
    ''' Loads every row of QuerySource with no parameters; the base LoadFromSql decides what the
    ''' Boolean result means.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' The parameter list is Nothing here because the text has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Loads the row for one composite key. The text is the parameter declarations, then the SELECT
    ''' with a bracketed table name, then the primary-key condition from the base class, all bound
    ''' to the two values collected below.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodLeg_LegTerr As String, ByVal CodTerr_LegTerr As String) As Boolean
        Dim parameters As New ListDictionary
        Dim strWhere As String = ""
        Dim sql As String


        ' The ListDictionary is keyed by freshly created Parameter objects and holds the caller's
        ' values; both key values must be present for the primary-key condition to match.
        parameters.Add(_LegislacaoTerreno.Parameters.CodTerr_LegTerr, CodTerr_LegTerr)
        parameters.Add(_LegislacaoTerreno.Parameters.CodLeg_LegTerr, CodLeg_LegTerr)

        ' The declaration text made from the collected parameters goes first, ahead of the SELECT.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The WHERE text comes from GetWherePrimaryKey and is appended to the SELECT in the next
        ' call, so the query's filter is whatever the base class builds from GetPrimaryKeyFields.
        strWhere = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sql + strWhere, parameters, CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Cache for the COM-visible column-name object, filled on the first ColumnNamesCOM call.
    ''' </summary>
    Private Clase As _LegislacaoTerreno.LegislacaoTerrenoColumnNames
    ''' <summary>
    ''' Returns one shared LegislacaoTerrenoColumnNames per entity, created lazily, so COM callers
    ''' can read column names that constants alone can't expose.
    ''' </summary>
    Public Function ColumnNamesCOM() As _LegislacaoTerreno.LegislacaoTerrenoColumnNames

        If Clase Is Nothing Then
            Clase = New _LegislacaoTerreno.LegislacaoTerrenoColumnNames()
        End If

        Return Clase

    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads and writes its column through GetField with the matching MyFields
    ''' slot and ColumnNames constant; the base Get/Set helpers decide how a null column is treated,
    ''' which is why the s_ properties check IsColumnNull first.
    ''' </summary>
    Public Overridable Property CodTerr_LegTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodTerr_LegTerr, _LegislacaoTerreno.ColumnNames.CodTerr_LegTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodTerr_LegTerr, _LegislacaoTerreno.ColumnNames.CodTerr_LegTerr), Value)
        End Set
    End Property
    Public Overridable Property CodLeg_LegTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodLeg_LegTerr, _LegislacaoTerreno.ColumnNames.CodLeg_LegTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodLeg_LegTerr, _LegislacaoTerreno.ColumnNames.CodLeg_LegTerr), Value)
        End Set
    End Property
    Public Overridable Property Observacao_LegTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Observacao_LegTerr, _LegislacaoTerreno.ColumnNames.Observacao_LegTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Observacao_LegTerr, _LegislacaoTerreno.ColumnNames.Observacao_LegTerr), Value)
        End Set
    End Property
    Public Overridable Property VersaoDoc_LegTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.VersaoDoc_LegTerr, _LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.VersaoDoc_LegTerr, _LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_LegTerr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_LegTerr, _LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_LegTerr, _LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr), Value)
        End Set
    End Property
    ''' <summary>
    ''' The only date column; its parameter is created as SqlDbType.DateTime with size 0 and it
    ''' takes part in the not-null validation.
    ''' </summary>
    Public Overridable Property DataAlt_LegTerr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_LegTerr, _LegislacaoTerreno.ColumnNames.DataAlt_LegTerr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_LegTerr, _LegislacaoTerreno.ColumnNames.DataAlt_LegTerr), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column; AddNew and GetInfoData both treat it as optional, copying it only when it is
    ''' not null.
    ''' </summary>
    Public Overridable Property NumReviDoc_LegTerr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReviDoc_LegTerr, _LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumReviDoc_LegTerr, _LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column, optional in the same way as NumReviDoc_LegTerr in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property CodCadDoc_LegTerr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodCadDoc_LegTerr, _LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodCadDoc_LegTerr, _LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column where the empty string stands for a null
    ''' column: reading a null gives String.Empty, and writing String.Empty sets the column to null
    ''' instead of storing text.
    ''' </summary>
    Public Overridable Property s_CodTerr_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.CodTerr_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTerr_LegTerr, _LegislacaoTerreno.ColumnNames.CodTerr_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            ' This test is what maps "" to null, so it is not possible to store an empty string
            ' through this property; any other text goes through SetStringAsString and the typed
            ' setter.
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.CodTerr_LegTerr)
            Else
                Me.CodTerr_LegTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodLeg_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.CodLeg_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodLeg_LegTerr, _LegislacaoTerreno.ColumnNames.CodLeg_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.CodLeg_LegTerr)
            Else
                Me.CodLeg_LegTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Observacao_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.Observacao_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Observacao_LegTerr, _LegislacaoTerreno.ColumnNames.Observacao_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.Observacao_LegTerr)
            Else
                Me.Observacao_LegTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_VersaoDoc_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.VersaoDoc_LegTerr, _LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr)
            Else
                Me.VersaoDoc_LegTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_LegTerr, _LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr)
            Else
                Me.UsrAlt_LegTerr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A non-empty value is converted by SetDateTimeAsString before reaching the DateTime property,
    ''' so text that doesn't convert fails there rather than being stored.
    ''' </summary>
    Public Overridable Property s_DataAlt_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.DataAlt_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_LegTerr, _LegislacaoTerreno.ColumnNames.DataAlt_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.DataAlt_LegTerr)
            Else
                Me.DataAlt_LegTerr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A non-empty value is converted by SetIntegerAsString; for example "3" becomes the Integer 3
    ''' and is written through NumReviDoc_LegTerr.
    ''' </summary>
    Public Overridable Property s_NumReviDoc_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumReviDoc_LegTerr, _LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr)
            Else
                Me.NumReviDoc_LegTerr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCadDoc_LegTerr As String
        Get
            If Me.IsColumnNull(_LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodCadDoc_LegTerr, _LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr)
            Else
                Me.CodCadDoc_LegTerr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns the per-entity WhereClause, created on first access with this entity, so its cached
    ''' parameters and the Query they were registered on stay tied to it.
    ''' </summary>
    Public ReadOnly Property Where() As _LegislacaoTerreno.WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New _LegislacaoTerreno.WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    ''' <summary>
    ''' Returns the per-entity AggregateClause, created lazily like Where; its parameters are
    ''' registered on the same base Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _LegislacaoTerreno.AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New _LegislacaoTerreno.AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region "BusinessEntity Overrides"
    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends: each parameter
    ''' name, without its "@", becomes a bracketed column and each one adds a "?" placeholder, so
    ''' the column order always matches the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        cmd = New CommandClass
        Dim strSQLNames, strSQLValues As System.Text.StringBuilder
        strSQLNames = New StringBuilder
        strSQLValues = New StringBuilder


        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Fills the command with all eight column parameters; the loop below derives the INSERT
        ' text from them, so a column missing here is missing from the INSERT.
        Me.CreateParameters(cmd)

        Dim param As UAUADODB.Parameter

        ' For example, the first two parameters give "[CodTerr_LegTerr],[CodLeg_LegTerr]," and
        ' "?,?," after two passes.
        For Each param In cmd.Parameters
            strSQLNames.Append("[" & param.Name.Replace("@", "") & "],")
            strSQLValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder; both are non-empty
        ' because CreateParameters always appends eight parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLNames.ToString(0, strSQLNames.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))


        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same eight parameters as the INSERT and leaves the text to the base GetSQLUpdate,
    ''' which receives the parameter collection to build from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        cmd = New CommandClass


        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The update text is made only after the parameters exist, because GetSQLUpdate is given
        ' cmd.Parameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE bound only to the two key columns: parameter declarations first, then the
    ''' bracketed table name and the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New StringBuilder
        Dim cmd As UAUADODB.Command
        cmd = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameters are appended here, not the full set from CreateParameters,
        ' because the DELETE needs nothing but the key.
        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.CodTerr_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.CodLeg_LegTerr)
        ' Assigning with = and then appending with &= keeps the declarations ahead of the DELETE
        ' statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" &
            " WHERE " & Me.GetWherePrimaryKey


        Return cmd
    End Function
    ''' <summary>
    ''' Appends one freshly created parameter per column in a fixed order (keys first, then the
    ''' other six); GetInsertCommand derives its column list from this order, so reordering changes
    ''' the INSERT text too.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)


        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.CodTerr_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.CodLeg_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.Observacao_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.VersaoDoc_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.UsrAlt_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.DataAlt_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.NumReviDoc_LegTerr)

        cmd.Parameters.Append(_LegislacaoTerreno.Parameters.CodCadDoc_LegTerr)

    End Sub

    ''' <summary>
    ''' Tells the base class which columns form the key; GetWherePrimaryKey, used by
    ''' LoadByPrimaryKey and GetDeleteCommand, works from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodLeg_LegTerr", "CodTerr_LegTerr"}
    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping
    ''' out-of-range values to the first or last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer
        Dim count As Integer

        ' An index at or past the end moves RowCount - 1 times from the rewound position, leaving
        ' the cursor on the last row. For example, with RowCount 3 and Index 5, the loop runs 2
        ' times.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            count = MyBase.RowCount - 2
            For i = 0 To count Step 1
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Zero or a negative index leaves the cursor on the first row after the rewind.
        If (Index <= 0) Then
            MyBase.Rewind()
            Return
        End If

        ' For an index inside the range the loop steps Index times; for example Index 2 runs
        ' MoveNext twice, from row 0 to row 2.
        MyBase.Rewind()
        count = Index - 1
        For i = 0 To count Step 1
            MyBase.MoveNext()
        Next
    End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Creates the JoinsProxy once and registers it with the base Query, so joins added through it
    ''' later are seen by that Query.
    ''' </summary>
    Public ReadOnly Property Joins() As _LegislacaoTerreno.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _LegislacaoTerreno.JoinsProxy()
                ' SetJoins runs only on creation; a second access returns the same proxy without
                ' registering it again.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region


#Region "Métodos Customizados"


    ''' <summary>
    ''' Validações de Campos -ADD-
    ''' </summary>
    ''' <param name="objLegislacaoTerrenoInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDados(ByVal objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        '>> Validações
        Try

            ' All field checks for add, insert and alter go through here; any failure reaches the
            ' caller as the exception thrown by ValidaDadosNotNull.
            ValidaDadosNotNull(objLegislacaoTerrenoInfo)

        Catch ex As Exception
            ' Throw with no argument re-raises the same exception, so the caller sees the original
            ' exception type and stack.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validações de Campos -DELETE-
    ''' </summary>
    ''' <param name="CodLeg_LegTerr"></param>
    ''' <param name="CodTerr_LegTerr"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDELETE(ByVal CodLeg_LegTerr As String, ByVal CodTerr_LegTerr As String)
        '>> Validações
    End Sub

    ''' <summary>
    ''' Validações de Preenchimento de Campos
    ''' </summary>
    ''' <param name="objLegislacaoTerrenoInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDadosNotNull(ByVal objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        ' Collects the name of each missing required field, each followed by a comma, so one
        ' exception can report them all at once.
        Dim strErros As String = ""

        Try


            ' A Nothing string fails the check; an empty string is not Nothing and passes. For
            ' example, CodTerr and UsrAlt both Nothing give "CodTerr_LegTerr,UsrAlt_LegTerr,".
            If objLegislacaoTerrenoInfo.CodTerr_LegTerr Is Nothing Then
                strErros &= "CodTerr_LegTerr,"
            End If
            If objLegislacaoTerrenoInfo.CodLeg_LegTerr Is Nothing Then
                strErros &= "CodLeg_LegTerr,"
            End If
            If objLegislacaoTerrenoInfo.VersaoDoc_LegTerr Is Nothing Then
                strErros &= "VersaoDoc_LegTerr,"
            End If
            If objLegislacaoTerrenoInfo.UsrAlt_LegTerr Is Nothing Then
                strErros &= "UsrAlt_LegTerr,"
            End If
            ' The date is checked against the literal shown rather than against Nothing, because
            ' DataAlt_LegTerr is a DateTime.
            If objLegislacaoTerrenoInfo.DataAlt_LegTerr = "#12:00:00 AM#" Then
                strErros &= "DataAlt_LegTerr,"
            End If
            ' Observacao, NumReviDoc and CodCadDoc are not checked, so the exception lists only
            ' missing key, version, user or date fields, with the trailing comma kept.
            If Not strErros = "" Then
                Throw New ExceptionValoresInvalidos("", strErros)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the entity, reusing the row with the same key if one is loaded
    ''' and otherwise appending a new row. Validation runs first, so nothing changes when a required
    ''' field is missing.
    ''' </summary>
    Public Overloads Sub AddNew(objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        Try
            'Valida Regras de Negócio
            Me.ValidaDados(objLegislacaoTerrenoInfo)

            Dim qtdRegistros As Integer
            ' The row count picks the path: with rows loaded, a key search is needed before
            ' deciding whether to append.
            qtdRegistros = Me.RowCount

            'Se existir Registros na tabela, vamos usar o Find para ver se o registro já está aqui...
            'Se não existir, vamos usar o AddNew, assim podemos poupar processamento e tempo de resposta.
            If (qtdRegistros <> 0) Then
                ' FindByPrimaryKey positions the cursor on a matching loaded row; when it finds
                ' one, the assignments below overwrite that row instead of adding a duplicate key.
                Me.FindByPrimaryKey(objLegislacaoTerrenoInfo)
                ' EOF after the search means no loaded row has this key, so a new row is appended.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is appended directly.
                MyBase.AddNew()
            End If

            'Campos obrigatórios. (Primary keys e campos Not-Null.)
            Me.CodTerr_LegTerr = objLegislacaoTerrenoInfo.CodTerr_LegTerr
            ' Both key columns are always assigned, whether the row is new or was found.
            Me.CodLeg_LegTerr = objLegislacaoTerrenoInfo.CodLeg_LegTerr
            'Campos não obrigatórios.
            If objLegislacaoTerrenoInfo.IsColumnNull(objLegislacaoTerrenoInfo.ColumnNames().Observacao_LegTerr) Then
                ' A null optional column in the info object is carried over as null rather than
                ' copied as a value.
                Me.SetColumnNull(objLegislacaoTerrenoInfo.ColumnNames.Observacao_LegTerr)
            Else
                Me.Observacao_LegTerr = objLegislacaoTerrenoInfo.Observacao_LegTerr
            End If
            'Last Table Fields
            Me.VersaoDoc_LegTerr = objLegislacaoTerrenoInfo.VersaoDoc_LegTerr
            Me.UsrAlt_LegTerr = objLegislacaoTerrenoInfo.UsrAlt_LegTerr
            ' VersaoDoc, UsrAlt and DataAlt are copied unconditionally; validation has already
            ' rejected them when missing.
            Me.DataAlt_LegTerr = objLegislacaoTerrenoInfo.DataAlt_LegTerr
            If objLegislacaoTerrenoInfo.IsColumnNull(objLegislacaoTerrenoInfo.ColumnNames().NumReviDoc_LegTerr) Then
                ' NumReviDoc and CodCadDoc follow the same null-or-copy rule as Observacao.
                Me.SetColumnNull(objLegislacaoTerrenoInfo.ColumnNames.NumReviDoc_LegTerr)
            Else
                Me.NumReviDoc_LegTerr = objLegislacaoTerrenoInfo.NumReviDoc_LegTerr
            End If
            If objLegislacaoTerrenoInfo.IsColumnNull(objLegislacaoTerrenoInfo.ColumnNames().CodCadDoc_LegTerr) Then
                Me.SetColumnNull(objLegislacaoTerrenoInfo.ColumnNames.CodCadDoc_LegTerr)
            Else
                Me.CodCadDoc_LegTerr = objLegislacaoTerrenoInfo.CodCadDoc_LegTerr
            End If



        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object and hands it to the base Insert; a validation failure stops the
    ''' call before the base method runs.
    ''' </summary>
    Public Sub Insert(objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        Try
            'Valida Regras de Negócio
            Me.ValidaDados(objLegislacaoTerrenoInfo)
            MyBase.Insert(objLegislacaoTerrenoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the same info object.
    ''' </summary>
    Public Sub Alter(objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        Try
            'Valida Regras de Negócio
            Me.ValidaDados(objLegislacaoTerrenoInfo)

            MyBase.Alter(objLegislacaoTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the two key values and delegates to the info overload,
    ''' so both overloads follow the same deletion path.
    ''' </summary>
    Public Overloads Sub Delete(CodLeg_LegTerr As String, CodTerr_LegTerr As String)
        Try
            'Valida Regras de Negócio
            Me.ValidaDELETE(CodLeg_LegTerr, CodTerr_LegTerr)

            Dim objLegislacaoTerrenoInfo As New LegislacaoTerrenoInfo
            objLegislacaoTerrenoInfo.CodTerr_LegTerr = CodTerr_LegTerr
            objLegislacaoTerrenoInfo.CodLeg_LegTerr = CodLeg_LegTerr

            ' Only the keys are set on this object; the other columns stay at their defaults,
            ' which the info overload does not read.
            Me.Delete(objLegislacaoTerrenoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class and then removes the same key from the loaded rows, keeping
    ''' the entity in line with the delete. The cursor position and filter are restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(objLegislacaoTerrenoInfo As LegislacaoTerrenoInfo)
        Dim objLegislacaoTerreno As New LegislacaoTerreno 'ADICIONADO AUTOMATICAMENTE

        Try
            'Valida Regras de Negócio
            Me.ValidaDELETE(objLegislacaoTerrenoInfo.CodLeg_LegTerr, objLegislacaoTerrenoInfo.CodTerr_LegTerr)

            ' The base Delete receives the whole info object; the local cleanup below runs only if
            ' it returns without an exception.
            MyBase.Delete(objLegislacaoTerrenoInfo)

            ' With no rows loaded there is no local copy to remove, so the search and restore are
            ' skipped.
            If (MyBase.RowCount <> 0) Then
                ' Saved before FindByPrimaryKey moves the cursor, so RestaurarPosicaoFiltro can
                ' put it back after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A key-only info object is searched, so the match depends on the two key columns
                ' alone.
                Dim objLegislacaoTerrenoInfoKEY As New LegislacaoTerrenoInfo
                objLegislacaoTerrenoInfoKEY.CodTerr_LegTerr = objLegislacaoTerrenoInfo.CodTerr_LegTerr
                objLegislacaoTerrenoInfoKEY.CodLeg_LegTerr = objLegislacaoTerrenoInfo.CodLeg_LegTerr
                MyBase.FindByPrimaryKey(objLegislacaoTerrenoInfoKEY)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row from the default view and then accepts that
                    ' change, so the loaded rows no longer include the deleted key.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter whether or not a local row was found.
                MyBase.RestaurarPosicaoFiltro()


            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function GetInfoData() As LegislacaoTerrenoInfo

        Dim obj As New LegislacaoTerrenoInfo()

        ' The values are copied only when there is a current row, that is, when the cursor is at
        ' neither BOF nor EOF. With no current row, a blank info object is returned.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

            obj.CodTerr_LegTerr = Me.CodTerr_LegTerr
            obj.CodLeg_LegTerr = Me.CodLeg_LegTerr
            ' Nullable columns are copied only when they are not null; otherwise the info object
            ' keeps its own default for them.
            If Not Me.IsColumnNull("Observacao_LegTerr") Then
                obj.Observacao_LegTerr = Me.Observacao_LegTerr
            End If
            obj.VersaoDoc_LegTerr = Me.VersaoDoc_LegTerr
            obj.UsrAlt_LegTerr = Me.UsrAlt_LegTerr
            obj.DataAlt_LegTerr = Me.DataAlt_LegTerr
            If Not Me.IsColumnNull("NumReviDoc_LegTerr") Then
                obj.NumReviDoc_LegTerr = Me.NumReviDoc_LegTerr
            End If
            If Not Me.IsColumnNull("CodCadDoc_LegTerr") Then
                obj.CodCadDoc_LegTerr = Me.CodCadDoc_LegTerr
            End If
        End If

        Return obj

    End Function


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADODB parameters of each column. Each property creates a new Parameter on
    ''' every access, so callers never share a parameter object, and the names and sizes here drive
    ''' the INSERT column list and the where, aggregate and join conditions.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class Parameters


        Public Shared ReadOnly Property CodTerr_LegTerr As Parameter
            Get
                ' The two key columns are VarChar of size 20; a longer value doesn't fit the
                ' declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerr_LegTerr", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodLeg_LegTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodLeg_LegTerr", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_LegTerr As Parameter
            Get
                ' The largest text column, VarChar 500.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_LegTerr", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoDoc_LegTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoDoc_LegTerr", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_LegTerr As Parameter
            Get
                ' VarChar 8, the shortest text column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_LegTerr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_LegTerr As Parameter
            Get
                ' DateTime and Int parameters are created with size 0, leaving the length to the
                ' type.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_LegTerr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReviDoc_LegTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReviDoc_LegTerr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCadDoc_LegTerr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCadDoc_LegTerr", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constant column names; typed properties, s_ properties, IsColumnNull calls and tear-offs all
    ''' key on these strings, so each must match the real column name.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames


        Public Const CodTerr_LegTerr As String = "CodTerr_LegTerr" 
        Public Const CodLeg_LegTerr As String = "CodLeg_LegTerr" 
        Public Const Observacao_LegTerr As String = "Observacao_LegTerr" 
        Public Const VersaoDoc_LegTerr As String = "VersaoDoc_LegTerr" 
        Public Const UsrAlt_LegTerr As String = "UsrAlt_LegTerr" 
        Public Const DataAlt_LegTerr As String = "DataAlt_LegTerr" 
        Public Const NumReviDoc_LegTerr As String = "NumReviDoc_LegTerr" 
        Public Const CodCadDoc_LegTerr As String = "CodCadDoc_LegTerr" 


    End Class
    ''' <summary>
    ''' COM-exposed instance wrapper that returns the same strings as the ColumnNames constants,
    ''' since constants on a nested class are not reachable through COM; ColumnNamesCOM hands out
    ''' one shared instance.
    ''' </summary>
    <ComClass()>
    Public Class LegislacaoTerrenoColumnNames


        Public ReadOnly Property CodTerr_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.CodTerr_LegTerr
            End Get
        End Property

        Public ReadOnly Property CodLeg_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.CodLeg_LegTerr
            End Get
        End Property

        Public ReadOnly Property Observacao_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.Observacao_LegTerr
            End Get
        End Property

        Public ReadOnly Property VersaoDoc_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr
            End Get
        End Property

        Public ReadOnly Property DataAlt_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.DataAlt_LegTerr
            End Get
        End Property

        Public ReadOnly Property NumReviDoc_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_LegTerr() As String
            Get
                Return _LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr
            End Get
        End Property

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column; the property accessors pass these slots to
    ''' GetField and never set them directly.
    ''' </summary>
    Private class MyFields

        Public Property CodTerr_LegTerr As UAUADODB.Field
        Public Property CodLeg_LegTerr As UAUADODB.Field
        Public Property Observacao_LegTerr As UAUADODB.Field
        Public Property VersaoDoc_LegTerr As UAUADODB.Field
        Public Property UsrAlt_LegTerr As UAUADODB.Field
        Public Property DataAlt_LegTerr As UAUADODB.Field
        Public Property NumReviDoc_LegTerr As UAUADODB.Field
        Public Property CodCadDoc_LegTerr As UAUADODB.Field

    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Keeps at most one registered where parameter per column, created on first use through
    ''' TearOff; the cache and the Query's where list are cleared together by WhereClauseReset.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        ''' <summary>
        ''' The tear-off is created once per clause and keeps a reference back to it, so it can
        ''' reach the entity's Query through _clause._entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As _LegislacaoTerreno.WhereClause.TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New _LegislacaoTerreno.WhereClause.TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first access creates and registers an equality condition through the tear-off; later
        ''' accesses return the same object, so repeated use adds no duplicate condition.
        ''' </summary>
        Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodTerr_LegTerr_W Is Nothing Then
                    _CodTerr_LegTerr_W = TearOff.CodTerr_LegTerr
                End If
                Return _CodTerr_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodLeg_LegTerr_W Is Nothing Then
                    _CodLeg_LegTerr_W = TearOff.CodLeg_LegTerr
                End If
                Return _CodLeg_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Observacao_LegTerr_W Is Nothing Then
                    _Observacao_LegTerr_W = TearOff.Observacao_LegTerr
                End If
                Return _Observacao_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _VersaoDoc_LegTerr_W Is Nothing Then
                    _VersaoDoc_LegTerr_W = TearOff.VersaoDoc_LegTerr
                End If
                Return _VersaoDoc_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_LegTerr_W Is Nothing Then
                    _UsrAlt_LegTerr_W = TearOff.UsrAlt_LegTerr
                End If
                Return _UsrAlt_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_LegTerr_W Is Nothing Then
                    _DataAlt_LegTerr_W = TearOff.DataAlt_LegTerr
                End If
                Return _DataAlt_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumReviDoc_LegTerr_W Is Nothing Then
                    _NumReviDoc_LegTerr_W = TearOff.NumReviDoc_LegTerr
                End If
                Return _NumReviDoc_LegTerr_W
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodCadDoc_LegTerr_W Is Nothing Then
                    _CodCadDoc_LegTerr_W = TearOff.CodCadDoc_LegTerr
                End If
                Return _CodCadDoc_LegTerr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and the Query's where list together; after a reset the next
        ''' property access creates and registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodTerr_LegTerr_W = Nothing
            _CodLeg_LegTerr_W = Nothing
            _Observacao_LegTerr_W = Nothing
            _VersaoDoc_LegTerr_W = Nothing
            _UsrAlt_LegTerr_W = Nothing
            _DataAlt_LegTerr_W = Nothing
            _NumReviDoc_LegTerr_W = Nothing
            _CodCadDoc_LegTerr_W = Nothing
            ' Without this flush the cleared parameters would still sit on the Query while the
            ' cache no longer refers to them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

	Private _CodTerr_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _CodLeg_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _Observacao_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _VersaoDoc_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _UsrAlt_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _DataAlt_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumReviDoc_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _CodCadDoc_LegTerr_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As _LegislacaoTerreno.WhereClause.TearOffWhereParameter

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each property here creates and registers a
        ''' new condition on every access, so reading one twice adds two conditions for that column.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As _LegislacaoTerreno.WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    ' Every condition is built with Operand.Equal and a new parameter from the
                    ' Parameters factory, keyed by the ColumnNames constant.
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodTerr_LegTerr, Parameters.CodTerr_LegTerr, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, which ties the condition to this
                    ' table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodLeg_LegTerr, Parameters.CodLeg_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Observacao_LegTerr, Parameters.Observacao_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.VersaoDoc_LegTerr, Parameters.VersaoDoc_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_LegTerr, Parameters.UsrAlt_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_LegTerr, Parameters.DataAlt_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumReviDoc_LegTerr, Parameters.NumReviDoc_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter
                    where = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCadDoc_LegTerr, Parameters.CodCadDoc_LegTerr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as _LegislacaoTerreno.WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: one cached AggregateParameter per column, created
    ''' through the tear-off and cleared by AggregateClauseReset.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As _LegislacaoTerreno.AggregateClause.TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new _LegislacaoTerreno.AggregateClause.TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

	''' <summary>
	''' The first access registers the aggregate parameter; later accesses return the cached one
	''' without registering it again.
	''' </summary>
	Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _CodTerr_LegTerr_W Is Nothing Then
				_CodTerr_LegTerr_W = TearOff.CodTerr_LegTerr
			End If
			Return _CodTerr_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _CodLeg_LegTerr_W Is Nothing Then
				_CodLeg_LegTerr_W = TearOff.CodLeg_LegTerr
			End If
			Return _CodLeg_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _Observacao_LegTerr_W Is Nothing Then
				_Observacao_LegTerr_W = TearOff.Observacao_LegTerr
			End If
			Return _Observacao_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _VersaoDoc_LegTerr_W Is Nothing Then
				_VersaoDoc_LegTerr_W = TearOff.VersaoDoc_LegTerr
			End If
			Return _VersaoDoc_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _UsrAlt_LegTerr_W Is Nothing Then
				_UsrAlt_LegTerr_W = TearOff.UsrAlt_LegTerr
			End If
			Return _UsrAlt_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _DataAlt_LegTerr_W Is Nothing Then
				_DataAlt_LegTerr_W = TearOff.DataAlt_LegTerr
			End If
			Return _DataAlt_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _NumReviDoc_LegTerr_W Is Nothing Then
				_NumReviDoc_LegTerr_W = TearOff.NumReviDoc_LegTerr
			End If
			Return _NumReviDoc_LegTerr_W
		End Get
	End Property

	Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
		Get
			If _CodCadDoc_LegTerr_W Is Nothing Then
				_CodCadDoc_LegTerr_W = TearOff.CodCadDoc_LegTerr
			End If
			Return _CodCadDoc_LegTerr_W
		End Get
	End Property


    ''' <summary>
    ''' Drops every cached aggregate parameter and flushes the Query's aggregate list, so the cache
    ''' and the Query stay empty together.
    ''' </summary>
    Public Sub AggregateClauseReset()

	_CodTerr_LegTerr_W = Nothing
	_CodLeg_LegTerr_W = Nothing
	_Observacao_LegTerr_W = Nothing
	_VersaoDoc_LegTerr_W = Nothing
	_UsrAlt_LegTerr_W = Nothing
	_DataAlt_LegTerr_W = Nothing
	_NumReviDoc_LegTerr_W = Nothing
	_CodCadDoc_LegTerr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

	Private _CodTerr_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _CodLeg_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _Observacao_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _VersaoDoc_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _UsrAlt_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _DataAlt_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumReviDoc_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _CodCadDoc_LegTerr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As _LegislacaoTerreno.AggregateClause.TearOffAggregateParameter

        ''' <summary>
        ''' Each property creates and registers a new AggregateParameter on every access; only the
        ''' cache in AggregateClause keeps the count at one per column.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As _LegislacaoTerreno.AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodTerr_LegTerr, Parameters.CodTerr_LegTerr)
                    ' AddAggregateParameter takes no table name, unlike AddWhereParemeter, which
                    ' is given QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodLeg_LegTerr, Parameters.CodLeg_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Observacao_LegTerr, Parameters.Observacao_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.VersaoDoc_LegTerr, Parameters.VersaoDoc_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_LegTerr, Parameters.UsrAlt_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_LegTerr, Parameters.DataAlt_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumReviDoc_LegTerr, Parameters.NumReviDoc_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCadDoc_LegTerr, Parameters.CodCadDoc_LegTerr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                return where
            End Get
        End Property


            Private _clause as _LegislacaoTerreno.AggregateClause
        End Class
    End Class
#End Region	

#Region "Join Clause"


    ''' <summary>
    ''' Wraps one JoinParameter and exposes its join conditions per column. The conditions live in
    ''' the JoinParameter's JoinConditions dictionary, so they outlast this wrapper even though
    ''' JoinsProxy creates a new wrapper on each lookup.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One tear-off per wrapper, built on the same JoinParameter, so conditions it creates go
        ''' into that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As _LegislacaoTerreno.JoinClause.TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new _LegislacaoTerreno.JoinClause.TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are kept on the JoinParameter, not on this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so the next property access
        ''' creates a new condition instead of returning one that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodTerr_LegTerr_J = Nothing
            _CodLeg_LegTerr_J = Nothing
            _Observacao_LegTerr_J = Nothing
            _VersaoDoc_LegTerr_J = Nothing
            _UsrAlt_LegTerr_J = Nothing
            _DataAlt_LegTerr_J = Nothing
            _NumReviDoc_LegTerr_J = Nothing
            _CodCadDoc_LegTerr_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, reusing one already stored under the same name.
        ''' Operand is applied only when a new condition is created; for an existing one the stored
        ''' condition is returned as is.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As _LegislacaoTerreno.JoinClause, _
                                         ColumnParameter As Parameter, _
                                         Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim JC As Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String
            ' Without another join clause the key is the bare column name taken from the parameter
            ' name without "@"; for example "@CodLeg_LegTerr" gives "CodLeg_LegTerr".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another join clause the key is qualified by that clause's alias; for
                ' example alias "T" and "@CodLeg_LegTerr" give "[T].[CodLeg_LegTerr]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
                            ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup uses the same key built above, so a bare name and a qualified name for
            ' the same column produce two separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                JC = _joinparameter.JoinConditions(ColumnName)
            Else
                ' New conditions get an empty string and Nothing in the slots the tear-off
                ' properties fill with Nothing and "LegislacaoTerreno".
                JC = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JC)
            End If
            Return JC
        End Function
	
	''' <summary>
	''' Cached per wrapper; the first access asks the tear-off, which reuses a condition already in
	''' the dictionary, so a new wrapper over the same JoinParameter gets the existing condition.
	''' </summary>
	Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _CodTerr_LegTerr_J Is Nothing Then
				_CodTerr_LegTerr_J = TearOff.CodTerr_LegTerr
			End If
			Return _CodTerr_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _CodLeg_LegTerr_J Is Nothing Then
				_CodLeg_LegTerr_J = TearOff.CodLeg_LegTerr
			End If
			Return _CodLeg_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _Observacao_LegTerr_J Is Nothing Then
				_Observacao_LegTerr_J = TearOff.Observacao_LegTerr
			End If
			Return _Observacao_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _VersaoDoc_LegTerr_J Is Nothing Then
				_VersaoDoc_LegTerr_J = TearOff.VersaoDoc_LegTerr
			End If
			Return _VersaoDoc_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _UsrAlt_LegTerr_J Is Nothing Then
				_UsrAlt_LegTerr_J = TearOff.UsrAlt_LegTerr
			End If
			Return _UsrAlt_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _DataAlt_LegTerr_J Is Nothing Then
				_DataAlt_LegTerr_J = TearOff.DataAlt_LegTerr
			End If
			Return _DataAlt_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _NumReviDoc_LegTerr_J Is Nothing Then
				_NumReviDoc_LegTerr_J = TearOff.NumReviDoc_LegTerr
			End If
			Return _NumReviDoc_LegTerr_J
		End Get
	End Property

	Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
		Get		
			If _CodCadDoc_LegTerr_J Is Nothing Then
				_CodCadDoc_LegTerr_J = TearOff.CodCadDoc_LegTerr
			End If
			Return _CodCadDoc_LegTerr_J
		End Get
	End Property


	Private _CodTerr_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _CodLeg_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _Observacao_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _VersaoDoc_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _UsrAlt_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _DataAlt_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumReviDoc_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _CodCadDoc_LegTerr_J As Talledex.UAU.DAL.JoinCondition = Nothing


        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As _LegislacaoTerreno.JoinClause.TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up its column's condition by the ColumnNames constant and creates
        ''' and adds it only when it is missing, so repeated access never adds a second condition
        ''' for that column.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

        Public ReadOnly Property CodTerr_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    ' The key is the bare column name, which matches the key AddJoinCondition uses
                    ' when no other join clause is given.
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.CodTerr_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.CodTerr_LegTerr)
                    Else
                        ' New conditions use Operand.Equal and a fresh parameter from the factory,
                        ' and name LegislacaoTerreno in the last argument.
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.CodTerr_LegTerr, _LegislacaoTerreno.Parameters.CodTerr_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property CodLeg_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.CodLeg_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.CodLeg_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.CodLeg_LegTerr, _LegislacaoTerreno.Parameters.CodLeg_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property Observacao_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.Observacao_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.Observacao_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.Observacao_LegTerr, _LegislacaoTerreno.Parameters.Observacao_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property VersaoDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.VersaoDoc_LegTerr, _LegislacaoTerreno.Parameters.VersaoDoc_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property UsrAlt_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.UsrAlt_LegTerr, _LegislacaoTerreno.Parameters.UsrAlt_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property DataAlt_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.DataAlt_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.DataAlt_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.DataAlt_LegTerr, _LegislacaoTerreno.Parameters.DataAlt_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property NumReviDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.NumReviDoc_LegTerr, _LegislacaoTerreno.Parameters.NumReviDoc_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        

        Public ReadOnly Property CodCadDoc_LegTerr() As Talledex.UAU.DAL.JoinCondition
            Get
                    Dim JC As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr) Then
                        JC = _clause.JoinConditions(_LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr)
                    Else
                        JC = New Talledex.UAU.DAL.JoinCondition(_LegislacaoTerreno.ColumnNames.CodCadDoc_LegTerr, _LegislacaoTerreno.Parameters.CodCadDoc_LegTerr, "", WhereParameter.Operand.Equal, False, Nothing, "LegislacaoTerreno")
                        _clause.AddJoinCondition(JC)
                    End If
                    Return JC
            End Get
        End Property        


                Private _clause as Talledex.UAU.DAL.JoinParameter
            End Class
    End Class

        ''' <summary>
        ''' Indexed by join alias over the base list of join parameters; it is the object passed to
        ''' Query.SetJoins by the Joins property.
        ''' </summary>
        <ComVisibleAttribute(False)> _
   Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property JoinParameter(ByVal JoinedAlias As String) As _LegislacaoTerreno.JoinClause

            Get
                ' An alias not in the list returns Nothing, so callers must check the result
                ' before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup; its cached conditions are rebuilt
                    ' from the JoinParameter's dictionary, so conditions added through an earlier
                    ' wrapper are still found.
                    Return New _LegislacaoTerreno.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get

        End Property

    End Class
#End Region	

End Class
