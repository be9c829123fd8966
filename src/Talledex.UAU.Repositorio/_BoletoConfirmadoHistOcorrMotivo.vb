' Maps one database table, whose name is set as QuerySource in the constructor, onto an entity
' built on SqlClientEntity, with typed and string-form accessors for its three columns
' NumBcho_bchm, Num_bchm and CodigoMotivo_bchm. Loading goes through LoadFromSql, and the Insert,
' Update and Delete commands are built here from one parameter set that CreateParameters appends
' in a fixed order. The Where, Aggregate and Joins helpers are created lazily and hold state that
' they register on the entity's Query, so a criterion stays in force until its reset method
' flushes it. The info-based methods at the end first validate the info object, then call the base
' operation, and keep the rows already loaded in memory in step with the database.
Option Explicit On

Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _BoletoConfirmadoHistOcorrMotivo
    Inherits UAU.DAL.SqlClientEntity

#Region "Constructor Methods"

    Public Sub New()
        ' Every SQL text in this class is built from QuerySource, so this value decides which
        ' table all loads, inserts, updates and deletes touch.
        Me.QuerySource = "BoletoConfirmadoHistOcorrMotivo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with no filter; parameters is Nothing because the query has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
    End Function

    ''' <summary>
    ''' Loads a single record from the database based upon the Primary Key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_bchm As Integer) As Boolean
        Dim parameters As New System.Collections.Specialized.ListDictionary
        Dim strWherePrimaryKey As String = ""

        ' Only the Num_bchm parameter is added, since Num_bchm is the sole primary key field
        ' returned by GetPrimaryKeyFields.
        parameters.Add(_BoletoConfirmadoHistOcorrMotivo.Parameters.Num_bchm, Num_bchm)

        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWherePrimaryKey is still empty here, so strSQL ends in "WHERE " with no condition
        ' yet; the predicate is fetched on the next step and appended in the LoadFromSql call.
        strSQL = strSQL & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strWherePrimaryKey

        strWherePrimaryKey = MyBase.GetWherePrimaryKey

        ' The final text is the parameter declarations followed by the SELECT and the base class's
        ' primary key predicate; the result of LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql(strSQL + strWherePrimaryKey, parameters)
    End Function

#End Region

#Region "Column Names"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumBcho_bchm As String = "NumBcho_bchm"
        Public Const Num_bchm As String = "Num_bchm"
        Public Const CodigoMotivo_bchm As String = "CodigoMotivo_bchm"
    End Class

    ''' <summary>
    ''' Gives COM clients the same column names as read-only properties, because the ColumnNames
    ''' class above is hidden from COM.
    ''' </summary>
    <ComClass()>
    Public Class BoletoConfirmadoHistOcorrMotivoColumnNames

        Public ReadOnly Property NumBcho_bchm() As String
            Get
                Return "NumBcho_bchm"
            End Get
        End Property

        Public ReadOnly Property Num_bchm() As String
            Get
                Return "Num_bchm"
            End Get
        End Property

        Public ReadOnly Property CodigoMotivo_bchm() As String
            Get
                Return "CodigoMotivo_bchm"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates the COM name holder on the first call and returns that same instance on every later
    ''' call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As BoletoConfirmadoHistOcorrMotivoColumnNames
        If _column_names_COM Is Nothing Then
            _column_names_COM = New BoletoConfirmadoHistOcorrMotivoColumnNames()
        End If
        Return _column_names_COM
    End Function

    Private _column_names_COM As BoletoConfirmadoHistOcorrMotivoColumnNames

#End Region

#Region "Clausula Where - Tipos de Filtros"

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on the first access and then reused, so filters added through it build up on this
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
    ''' Lazily created in the same way as Where, so aggregate parameters build up on the Query until
    ''' AggregateClauseReset is called.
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

#Region "Clausulas For In - Filtros Restritos"

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves RowCount - 1 times from the first row, which
        ' leaves the cursor on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' Moves from the first row Index times; for example with RowCount 5 and Index 2 the
            ' loop runs for i = 0 and 1, which leaves the cursor on the third row, and an Index of
            ' 0 or below just rewinds to the first row.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next i
        End If
    End Sub

#End Region

#Region "Propriedades "

    ''' <summary>
    ''' Maps to BoletoConfirmadoHistOcorrMotivo.NumBcho_bchm
    ''' </summary>
    Public Overridable Property NumBcho_bchm() As Integer
        Get
            ' Reads through the base class, which is given both the cached Field holder in fields
            ' and the column name; the string overloads further down go through the same pair.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBcho_bchm, "NumBcho_bchm"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumBcho_bchm, "NumBcho_bchm"), value)
        End Set
    End Property

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is made and handed to Query.SetJoins only once, so every later access
            ' returns the same list that the query already uses.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy

    ''' <summary>
    ''' Maps to BoletoConfirmadoHistOcorrMotivo.Num_bchm
    ''' </summary>
    Public Overridable Property Num_bchm() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_bchm, "Num_bchm"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_bchm, "Num_bchm"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to BoletoConfirmadoHistOcorrMotivo.CodigoMotivo_bchm
    ''' </summary>
    Public Overridable Property CodigoMotivo_bchm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoMotivo_bchm, "CodigoMotivo_bchm"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodigoMotivo_bchm, "CodigoMotivo_bchm"), value)
        End Set
    End Property

    Public Overridable Property s_NumBcho_bchm() As String
        Get
            ' A NULL column reads as an empty string instead of failing the integer conversion, so
            ' callers can tell a missing value from 0.
            Return If(MyBase.IsColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.NumBcho_bchm), [String].Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBcho_bchm, "NumBcho_bchm")))
        End Get
        Set
            ' An empty string writes NULL to the column; any other text is converted by
            ' SetIntegerAsString and stored through the typed NumBcho_bchm property.
            If [String].Empty = value Then
                MyBase.SetColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.NumBcho_bchm)
            Else
                Me.NumBcho_bchm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_bchm() As String
        Get
            Return If(MyBase.IsColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.Num_bchm), [String].Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_bchm, "Num_bchm")))
        End Get
        Set
            ' Same rule as s_NumBcho_bchm: an empty string makes Num_bchm NULL, and other text is
            ' parsed as an integer.
            If [String].Empty = value Then
                MyBase.SetColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.Num_bchm)
            Else
                Me.Num_bchm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoMotivo_bchm() As String
        Get
            Return If(MyBase.IsColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.CodigoMotivo_bchm), [String].Empty, MyBase.GetStringAsString(MyBase.GetField(fields.CodigoMotivo_bchm, "CodigoMotivo_bchm")))
        End Get
        Set
            ' An empty string becomes NULL, so this setter cannot store an empty
            ' CodigoMotivo_bchm; any other text passes through SetStringAsString.
            If [String].Empty = value Then
                MyBase.SetColumnNull(_BoletoConfirmadoHistOcorrMotivo.ColumnNames.CodigoMotivo_bchm)
            Else
                Me.CodigoMotivo_bchm = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumBcho_bchm() As WhereParameter
                Get
                    ' Every read of a tear-off property creates and registers a new
                    ' WhereParameter, so reading it twice adds two filters on the same column; the
                    ' cached properties on WhereClause avoid this.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBcho_bchm, Parameters.NumBcho_bchm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_bchm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bchm, Parameters.Num_bchm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoMotivo_bchm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoMotivo_bchm, Parameters.CodigoMotivo_bchm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter


        Public ReadOnly Property NumBcho_bchm() As WhereParameter
            Get
                If _NumBcho_bchm_W Is Nothing Then
                    ' The first access registers a filter through TearOff and keeps it, so later
                    ' reads return the same WhereParameter for the caller to set a value on.
                    _NumBcho_bchm_W = TearOff.NumBcho_bchm
                End If
                Return _NumBcho_bchm_W
            End Get
        End Property
        Public ReadOnly Property Num_bchm() As WhereParameter
            Get
                If _Num_bchm_W Is Nothing Then
                    _Num_bchm_W = TearOff.Num_bchm
                End If
                Return _Num_bchm_W
            End Get
        End Property
        Public ReadOnly Property CodigoMotivo_bchm() As WhereParameter
            Get
                If _CodigoMotivo_bchm_W Is Nothing Then
                    _CodigoMotivo_bchm_W = TearOff.CodigoMotivo_bchm
                End If
                Return _CodigoMotivo_bchm_W
            End Get
        End Property

        Private _NumBcho_bchm_W As WhereParameter = Nothing
        Private _Num_bchm_W As WhereParameter = Nothing
        Private _CodigoMotivo_bchm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters together with the Query's where list; if only the Query
        ''' were flushed, the cached properties would hand back parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumBcho_bchm_W = Nothing
            _Num_bchm_W = Nothing
            _CodigoMotivo_bchm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumBcho_bchm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBcho_bchm, Parameters.NumBcho_bchm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_bchm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bchm, Parameters.Num_bchm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoMotivo_bchm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoMotivo_bchm, Parameters.CodigoMotivo_bchm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property NumBcho_bchm() As AggregateParameter
            Get
                If _NumBcho_bchm_W Is Nothing Then
                    ' Registers the aggregate through TearOff on the first read only and reuses it
                    ' after that.
                    _NumBcho_bchm_W = TearOff.NumBcho_bchm
                End If
                Return _NumBcho_bchm_W
            End Get
        End Property
        Public ReadOnly Property Num_bchm() As AggregateParameter
            Get
                If _Num_bchm_W Is Nothing Then
                    _Num_bchm_W = TearOff.Num_bchm
                End If
                Return _Num_bchm_W
            End Get
        End Property
        Public ReadOnly Property CodigoMotivo_bchm() As AggregateParameter
            Get
                If _CodigoMotivo_bchm_W Is Nothing Then
                    _CodigoMotivo_bchm_W = TearOff.CodigoMotivo_bchm
                End If
                Return _CodigoMotivo_bchm_W
            End Get
        End Property

        Private _NumBcho_bchm_W As AggregateParameter = Nothing
        Private _Num_bchm_W As AggregateParameter = Nothing
        Private _CodigoMotivo_bchm_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cache and the Query's aggregate list together, for the same reason given in
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumBcho_bchm_W = Nothing
            _Num_bchm_W = Nothing
            _CodigoMotivo_bchm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Join Clause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub


        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached condition fields are cleared together with the dictionary, so the properties
        ''' rebuild their conditions after a clear rather than return ones that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumBcho_bchm_J = Nothing
            _Num_bchm_J = Nothing
            _CodigoMotivo_bchm_J = Nothing
        End Sub


        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String = Nothing
            ' Without a source clause the key is the bare column name, for example "@Num_bchm"
            ' becomes "Num_bchm"; with a source clause whose alias is B it becomes
            ' "[B].[Num_bchm]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If


            Dim join As JoinCondition
            ' A condition already stored under the same key is returned as it is, so the Operand
            ' passed on a later call does not change it.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition gets an empty string and Nothing in its remaining arguments,
                ' unlike the column tear-offs below, which pass this table's name as the last
                ' argument.
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function

        Public ReadOnly Property NumBcho_bchm() As JoinCondition
            Get
                ' Looks up or creates the NumBcho_bchm condition through TearOff once and keeps it
                ' for later reads.
                If _NumBcho_bchm_J Is Nothing Then
                    _NumBcho_bchm_J = TearOff.NumBcho_bchm
                End If
                Return _NumBcho_bchm_J
            End Get
        End Property
        Public ReadOnly Property Num_bchm() As JoinCondition
            Get
                If _Num_bchm_J Is Nothing Then
                    _Num_bchm_J = TearOff.Num_bchm
                End If
                Return _Num_bchm_J
            End Get
        End Property
        Public ReadOnly Property CodigoMotivo_bchm() As JoinCondition
            Get
                If _CodigoMotivo_bchm_J Is Nothing Then
                    _CodigoMotivo_bchm_J = TearOff.CodigoMotivo_bchm
                End If
                Return _CodigoMotivo_bchm_J
            End Get
        End Property

        Private _NumBcho_bchm_J As JoinCondition = Nothing
        Private _Num_bchm_J As JoinCondition = Nothing
        Private _CodigoMotivo_bchm_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumBcho_bchm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    ' Keys on the bare column name and creates the condition only when it is
                    ' missing, so repeated reads do not add duplicates to JoinConditions.
                    If _clause.JoinConditions.ContainsKey("NumBcho_bchm") Then
                        join = _clause.JoinConditions("NumBcho_bchm")
                    Else
                        join = New JoinCondition("NumBcho_bchm", Parameters.NumBcho_bchm, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorrMotivo")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property Num_bchm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_bchm") Then
                        join = _clause.JoinConditions("Num_bchm")
                    Else
                        join = New JoinCondition("Num_bchm", Parameters.Num_bchm, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorrMotivo")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property CodigoMotivo_bchm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodigoMotivo_bchm") Then
                        join = _clause.JoinConditions("CodigoMotivo_bchm")
                    Else
                        join = New JoinCondition("CodigoMotivo_bchm", Parameters.CodigoMotivo_bchm, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorrMotivo")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property


            Private _clause As JoinParameter
        End Class


    End Class
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter


        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is made on each lookup, so its cached conditions
                    ' are not shared between lookups, though they all work on the same underlying
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region
#Region "Insert Method"

    Protected Overrides Function GetInsertCommand() As Command
        Dim SQL As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim SQLValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass
        cmd.CommandType = System.Data.CommandType.Text

        ' Parameters arrive in CreateParameters order: NumBcho_bchm, CodigoMotivo_bchm, then
        ' Num_bchm.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Num_bchm is the identity column, so it is left out of the column and value lists and
            ' the database generates it.
            If p.Name <> Parameters.Num_bchm.Name Then
                SQL.Append("[")
                SQL.Append(p.Name.Replace("@", ""))
                SQL.Append("],")

                SQLValues.Append("?,")
            End If

        Next

        Dim identityPrm As Parameter = New ParameterClass()
        ' Num_bchm becomes an output parameter that receives SCOPE_IDENTITY; because ADO binds "?"
        ' placeholders by position, it has to be the last parameter, matching the last "?" in the
        ' text.
        cmd.Parameters(Parameters.Num_bchm.Name).Direction = System.Data.ParameterDirection.Output

        ' With the default QuerySource this builds "INSERT INTO [BoletoConfirmadoHistOcorrMotivo]
        ' ([NumBcho_bchm],[CodigoMotivo_bchm]) VALUES (?,?)  SELECT ? = SCOPE_IDENTITY()", where
        ' ToString(0, Length - 1) removes each trailing comma.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
         Me.QuerySource, SQL.ToString(0, SQL.Length - 1), SQLValues.ToString(0, SQLValues.Length - 1), _
         "?")
        Return cmd
    End Function

#End Region


#Region "Update Method"


    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = System.Data.CommandType.Text
        Me.CreateParameters(cmd)

        ' The UPDATE text is built by the base class from the same three parameters that the
        ' insert uses.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

#End Region

#Region "Delete Method"


    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWherePrimaryKey As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandType.Text
        ' Only the key parameter is needed, since the delete filters on Num_bchm alone.
        cmd.Parameters.Append(Parameters.Num_bchm)

        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Places the parameter declarations before the DELETE, whose predicate comes from the base
        ' class's primary key clause, as in LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function


#End Region

    ''' <summary>
    ''' The append order is relied on by GetInsertCommand, which binds positional placeholders and
    ''' expects Num_bchm last; changing this order would misalign the values.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumBcho_bchm)
        cmd.Parameters.Append(Parameters.CodigoMotivo_bchm)
        cmd.Parameters.Append(Parameters.Num_bchm)

    End Sub

#Region "PrimaryKey & Identity"

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Num_bchm is both the only primary key field and the identity field, which is why inserts
        ' never send it and loads and deletes filter on it.
        Return New String() {"Num_bchm"}
    End Function


    Protected Overrides Function GetIdentityField() As String
        Return "Num_bchm"
    End Function

#End Region

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumBcho_bchm() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBcho_bchm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_bchm() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_bchm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoMotivo_bchm() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoMotivo_bchm", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class
#End Region

#Region "Validacao"

    Private Sub ValidaDados(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo)

        Try
            ' Null checks are the only validation run here, and any exception is rethrown
            ' unchanged to the caller.
            ValidaDadosNotNull(objBoletoConfirmadoHistOcorrMotivoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_bchm As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo)

        ' Collects the names of missing required fields, each followed by a comma, for example
        ' "CodigoMotivo_bchm,".
        Dim strCampos As String = ""

        Try

            ' Only Nothing is rejected here, so an empty CodigoMotivo_bchm passes this check.
            If objBoletoConfirmadoHistOcorrMotivoInfo.CodigoMotivo_bchm Is Nothing Then
                strCampos = strCampos & "CodigoMotivo_bchm,"
            End If

            If strCampos <> "" Then
                ' One exception carries every missing field name, so callers see them all at once
                ' rather than one per call.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

#Region "Metodos Adicionados"

    Public Overloads Sub AddNew(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo)

        Try
            ' Validation runs first, so an info object without CodigoMotivo_bchm throws before any
            ' row is added.
            ValidaDados(objBoletoConfirmadoHistOcorrMotivoInfo)

            If Me.RowCount <> 0 Then

                ' When rows are already loaded, the code looks for one with the same key; if one
                ' is found, the cursor stays on it and its values are overwritten instead of a
                ' duplicate row being added.
                Me.FindByPrimaryKey(objBoletoConfirmadoHistOcorrMotivoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' Num_bchm is not copied, because it is the identity that the database assigns on
            ' insert.
            Me.NumBcho_bchm = objBoletoConfirmadoHistOcorrMotivoInfo.NumBcho_bchm
            Me.CodigoMotivo_bchm = objBoletoConfirmadoHistOcorrMotivoInfo.CodigoMotivo_bchm

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function Insert(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo) As Integer

        Try
            ValidaDados(objBoletoConfirmadoHistOcorrMotivoInfo)
            ' After validation the base Insert does the database work.
            MyBase.Insert(objBoletoConfirmadoHistOcorrMotivoInfo)

            ' The new key is read back from the info object after the base insert, so the return
            ' value is whatever that call left in Num_bchm.
            Return objBoletoConfirmadoHistOcorrMotivoInfo.Num_bchm
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub Alter(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo)

        Try
            ValidaDados(objBoletoConfirmadoHistOcorrMotivoInfo)
            ' Validates with the same rule as Insert before the base Alter updates the row.
            MyBase.Alter(objBoletoConfirmadoHistOcorrMotivoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal Num_bchm As Integer)

        Try
            ValidaDELETE(Num_bchm)

            ' Builds an info object carrying only the key and hands it to the info-based Delete,
            ' which does the actual removal.
            Dim objBoletoConfirmadoHistOcorrMotivoInfo As New BoletoConfirmadoHistOcorrMotivoInfo
            objBoletoConfirmadoHistOcorrMotivoInfo.Num_bchm = Num_bchm

            Delete(objBoletoConfirmadoHistOcorrMotivoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub Delete(ByVal objBoletoConfirmadoHistOcorrMotivoInfo As BoletoConfirmadoHistOcorrMotivoInfo)
        Dim objBoletoConfirmadoHistOcorrMotivo As BoletoConfirmadoHistOcorrMotivo = New BoletoConfirmadoHistOcorrMotivo

        Try
            ValidaDELETE(objBoletoConfirmadoHistOcorrMotivoInfo.Num_bchm)
            ' The database row is removed first; the steps below only bring the loaded rows in
            ' line with it.
            MyBase.Delete(objBoletoConfirmadoHistOcorrMotivoInfo)

            If Me.RowCount <> 0 Then

                ' Position and filter are saved because FindByPrimaryKey moves the cursor, and
                ' they are restored afterwards so the caller's view is unchanged.
                Me.ArmazenarPosicaoEFiltro()

                Dim objBoletoConfirmadoHistOcorrMotivoLocalizarInfo As BoletoConfirmadoHistOcorrMotivoInfo = New BoletoConfirmadoHistOcorrMotivoInfo
                objBoletoConfirmadoHistOcorrMotivoLocalizarInfo.Num_bchm = objBoletoConfirmadoHistOcorrMotivoInfo.Num_bchm

                ' A fresh info object holding only the key is used for the search, so the lookup
                ' depends on Num_bchm alone.
                Me.FindByPrimaryKey(objBoletoConfirmadoHistOcorrMotivoLocalizarInfo)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Only the current row's change is accepted, so other pending edits in the
                    ' loaded rows are left as they are.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view has no current row (BOF or
    ''' EOF) it returns an info object with default values.
    ''' </summary>
    Public Function GetInfoData() As BoletoConfirmadoHistOcorrMotivoInfo

        Dim objRet As BoletoConfirmadoHistOcorrMotivoInfo = New BoletoConfirmadoHistOcorrMotivoInfo
        ' BOF or EOF is true when there is no current row, and then nothing is read.
        If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) = False Then

            objRet.NumBcho_bchm = Me.NumBcho_bchm
            objRet.Num_bchm = Me.Num_bchm
            objRet.CodigoMotivo_bchm = Me.CodigoMotivo_bchm
        End If

        Return objRet

    End Function

    ''' <summary>
    ''' Holds one Field per column, which the property accessors pass to GetField along with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumBcho_bchm As Field
        Public Property Num_bchm As Field
        Public Property CodigoMotivo_bchm As Field
    End Class
#End Region

    Private fields As New MyFields()

End Class
