' Wraps the UsrGrpAtualizaBD table as an abstract entity on top of SqlClientEntity. It loads rows
' into the base recordset from SQL text plus a parameter list, and it exposes the two columns as
' typed properties and as string-form properties. It also supplies the insert, update and delete
' commands that the base class runs. Where, Aggregate and Joins are created on first use, and they
' register conditions on the base Query object as their column properties are read. The Info-based
' AddNew, Insert, Alter and Delete run a not-null check on UsrGrp_ugabd first. Delete also removes
' the matching row from the loaded recordset, keeping the caller's position and filter.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL.Exceptions
Imports System.Runtime.InteropServices
Imports UAUConstantes

'/// <summary>
'/// Encapsulates the 'UsrGrpAtualizaBD' table
'/// </summary>

Public MustInherit Class _UsrGrpAtualizaBD
    Inherits SqlClientEntity


    ''' <summary>
    ''' Every SQL statement built in this class uses QuerySource as the table name, so it must be
    ''' set before any load or command is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "UsrGrpAtualizaBD"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The overload taking an Info object further down adds key lookup
    ''' and value copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' No parameters are needed for an unfiltered select, so Nothing is passed. The Boolean result
    ''' comes straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean


        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        Dim sqlAccess As String = "SELECT * FROM " & Me.QuerySource
        Return MyBase.LoadFromSql(sqlAccess, parameters)

    End Function

    ''' <summary>
    ''' Builds a parameter declaration prefix from the list, then the select, then the key condition
    ''' returned by the base GetWherePrimaryKey. The key parameter is VarChar of size 8, as defined
    ''' in Parameters.UsrGrp_ugabd.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal UsrGrp_ugabd As String) As Boolean


        Dim parameters As New System.Collections.Specialized.ListDictionary()
        Dim wherePrimaryKey As String = ""

        parameters.Add(_UsrGrpAtualizaBD.Parameters.UsrGrp_ugabd, UsrGrp_ugabd)

        ' wherePrimaryKey is still empty here, so this string ends at WHERE. The actual key
        ' condition is appended two steps later, after GetWherePrimaryKey has been read.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = Me.GetWherePrimaryKey

        sqlAccess &= wherePrimaryKey

        Return MyBase.LoadFromSql(sqlAccess, parameters)

    End Function



    ''' <summary>
    ''' Creates the COM-facing column-name object once and caches it in auc, so repeated calls
    ''' return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsrGrpAtualizaBDColumnNames
        If auc Is Nothing Then
            auc = New UsrGrpAtualizaBDColumnNames()
        End If

        Return auc

    End Function


    Private auc As UsrGrpAtualizaBDColumnNames



    ''' <summary>
    ''' Reads and writes go through the base GetField, which is given both this entity's MyFields
    ''' slot and the column name.
    ''' </summary>
    Public Overridable Property UsrGrp_ugabd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrGrp_ugabd, "UsrGrp_ugabd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrGrp_ugabd, "UsrGrp_ugabd"), Value)
        End Set
    End Property
    Public Overridable Property Tipo_ugabd() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ugabd, "Tipo_ugabd"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_ugabd, "Tipo_ugabd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as String.Empty, and assigning String.Empty stores a null. Because of
    ''' this, an empty string and a null cannot be told apart through this property. Any other text
    ''' is converted by SetStringAsString and written through the typed property.
    ''' </summary>
    Public Overridable Property s_UsrGrp_ugabd() As String
        Get
            If MyBase.IsColumnNull("UsrGrp_ugabd") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrGrp_ugabd, "UsrGrp_ugabd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrGrp_ugabd")
            Else
                Me.UsrGrp_ugabd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null and empty-string mapping as s_UsrGrp_ugabd. Non-empty text is converted to a Byte
    ''' by SetByteAsString before it is stored through Tipo_ugabd.
    ''' </summary>
    Public Overridable Property s_Tipo_ugabd() As String
        Get
            If MyBase.IsColumnNull("Tipo_ugabd") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ugabd, "Tipo_ugabd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_ugabd")
            Else
                Me.Tipo_ugabd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' One MyFields instance per entity holds the Field references handed to GetField by the column
    ''' properties.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Contains references to this object's fields.
    ''' </summary>
    Private Class MyFields
        Public Property UsrGrp_ugabd As UAUADODB.Field
        Public Property Tipo_ugabd As UAUADODB.Field
    End Class

    '/// <summary>
    '/// Where Parameters for Repository.UsrGrpAtualizaBD
    '/// </summary>
    <ComVisible(False)>
    Public Class Parameters


        ''' <summary>
        ''' Each read builds a new Parameter through CriaADODBAParameter, so every caller gets its
        ''' own object, here a VarChar of size 8.
        ''' </summary>
        Public Shared ReadOnly Property UsrGrp_ugabd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrGrp_ugabd", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Also a fresh object per read, typed TinyInt and created with size 0.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_ugabd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ugabd", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' These constants are the names used in generated SQL, in where and aggregate parameters, and
    ''' as keys in the join-condition dictionary.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const UsrGrp_ugabd As String = "UsrGrp_ugabd"
        Public Const Tipo_ugabd As String = "Tipo_ugabd"

    End Class

    ''' <summary>
    ''' Exposes the same constants as instance properties for COM callers; ColumnNamesCOM returns
    ''' the instance.
    ''' </summary>
    <ComClass()>
    Public Class UsrGrpAtualizaBDColumnNames

        Public ReadOnly Property UsrGrp_ugabd() As String
            Get
                Return ColumnNames.UsrGrp_ugabd
            End Get
        End Property
        Public ReadOnly Property Tipo_ugabd() As String
            Get
                Return ColumnNames.Tipo_ugabd
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Created on first access and kept for the life of the entity, so every caller shares one
    ''' clause and its cached parameters.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first access and shared in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing


    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause; the tear-off itself keeps no per-column cache.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new Equal parameter and adds it to the entity's Query. Reading
            ''' twice therefore adds two conditions, which is why the WhereClause properties below
            ''' cache the result.
            ''' </summary>
            Public ReadOnly Property UsrGrp_ugabd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrGrp_ugabd, Parameters.UsrGrp_ugabd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ugabd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ugabd, Parameters.Tipo_ugabd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads return and register a single
        ''' parameter until WhereClauseReset is called.
        ''' </summary>
        Public ReadOnly Property UsrGrp_ugabd() As WhereParameter
            Get
                If _UsrGrp_ugabd_W Is Nothing Then
                    _UsrGrp_ugabd_W = TearOff.UsrGrp_ugabd
                End If
                Return _UsrGrp_ugabd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ugabd() As WhereParameter
            Get
                If _Tipo_ugabd_W Is Nothing Then
                    _Tipo_ugabd_W = TearOff.Tipo_ugabd
                End If
                Return _Tipo_ugabd_W
            End Get
        End Property

        Private _UsrGrp_ugabd_W As WhereParameter = Nothing
        Private _Tipo_ugabd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's where list. Clearing only the cache
        ''' would leave old conditions in the query, and flushing only the query would leave the
        ''' cache pointing at parameters that are no longer applied.
        ''' </summary>
        Public Sub WhereClauseReset()

            _UsrGrp_ugabd_W = Nothing
            _Tipo_ugabd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Like the where tear-off, each read creates a new aggregate parameter and adds it to
            ''' the Query.
            ''' </summary>
            Public ReadOnly Property UsrGrp_ugabd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrGrp_ugabd, Parameters.UsrGrp_ugabd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ugabd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ugabd, Parameters.Tipo_ugabd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result so one aggregate per column is registered until
        ''' AggregateClauseReset is called.
        ''' </summary>
        Public ReadOnly Property UsrGrp_ugabd() As AggregateParameter
            Get
                If _UsrGrp_ugabd_W Is Nothing Then
                    _UsrGrp_ugabd_W = TearOff.UsrGrp_ugabd
                End If
                Return _UsrGrp_ugabd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ugabd() As AggregateParameter
            Get
                If _Tipo_ugabd_W Is Nothing Then
                    _Tipo_ugabd_W = TearOff.Tipo_ugabd
                End If
                Return _Tipo_ugabd_W
            End Get
        End Property

        Private _UsrGrp_ugabd_W As AggregateParameter = Nothing
        Private _Tipo_ugabd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the per-column caches together with the Query's aggregate list, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _UsrGrp_ugabd_W = Nothing
            _Tipo_ugabd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps a JoinParameter held by JoinsProxy. The proxy builds a new JoinClause on each
        ''' lookup, so the _J caches below live only as long as that wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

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
        ''' Empties the condition dictionary and the cached conditions together, so the next column
        ''' property read builds a new condition instead of returning a removed one.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _UsrGrp_ugabd_J = Nothing
            _Tipo_ugabd_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim ColumnAlias As String
            If FromJoinClause Is Nothing Then
                ColumnAlias = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(ColumnAlias)) Then
                jc = _joinparameter.JoinConditions(ColumnAlias)
            Else
                jc = New JoinCondition(ColumnAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance after the first tear-off lookup.
        ''' </summary>
        Public ReadOnly Property UsrGrp_ugabd() As JoinCondition
            Get
                If _UsrGrp_ugabd_J Is Nothing Then
                    _UsrGrp_ugabd_J = TearOff.UsrGrp_ugabd
                End If
                Return _UsrGrp_ugabd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ugabd() As JoinCondition
            Get
                If _Tipo_ugabd_J Is Nothing Then
                    _Tipo_ugabd_J = TearOff.Tipo_ugabd
                End If
                Return _Tipo_ugabd_J
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up or adds a condition keyed by the bare column name, so it shares its entry
            ''' with AddJoinCondition(Nothing, Parameters.UsrGrp_ugabd). Conditions created here
            ''' pass the table name as the last argument, where AddJoinCondition passes Nothing.
            ''' </summary>
            Public ReadOnly Property UsrGrp_ugabd() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrGrp_ugabd)) Then
                        jc = _clause.JoinConditions(ColumnNames.UsrGrp_ugabd)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrGrp_ugabd, Parameters.UsrGrp_ugabd, "", WhereParameter.Operand.Equal, False, Nothing, "UsrGrpAtualizaBD")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-or-add by bare column name as UsrGrp_ugabd, for the TinyInt column.
            ''' </summary>
            Public ReadOnly Property Tipo_ugabd() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ugabd)) Then
                        jc = _clause.JoinConditions(ColumnNames.Tipo_ugabd)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_ugabd, Parameters.Tipo_ugabd, "", WhereParameter.Operand.Equal, False, Nothing, "UsrGrpAtualizaBD")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        Private _UsrGrp_ugabd_J As JoinCondition = Nothing
        Private _Tipo_ugabd_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias. For a known alias it wraps the stored
        ''' JoinParameter in a new JoinClause on each access.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once, so joins added through it are
    ''' seen by the query from then on.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Builds the column list and the ? placeholders from the parameters that CreateParameters
    ''' appended. With the two current parameters the text is INSERT INTO [UsrGrpAtualizaBD]
    ''' ([UsrGrp_ugabd],[Tipo_ugabd]) VALUES (?,?). ToString(0, Length - 1) drops the trailing comma
    ''' from each list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sombe As StringBuilder = New StringBuilder()
        Dim sombvalues As StringBuilder = New StringBuilder()

        cmd.CommandType = 1

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            sombe.Append("[")
            sombe.Append(p.Name.Replace("@", ""))
            sombe.Append("],")
            sombvalues.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sombe.ToString(0, sombe.Length - 1), sombvalues.ToString(0, sombvalues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert, while the statement text comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = 1
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is the declaration prefix from
    ''' CriaDeclaracaoParametros followed by a DELETE filtered by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim filterparams As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = 1
        cmd.Parameters.Append(Parameters.UsrGrp_ugabd)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The append order fixes the column order in the INSERT and the order of its ? placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.UsrGrp_ugabd)
        cmd.Parameters.Append(Parameters.Tipo_ugabd)

    End Sub

    ''' <summary>
    ''' The key is a single column, matching the one parameter used by LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"UsrGrp_ugabd"}
    End Function


    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. With 3 rows,
    ''' Index 2 makes two MoveNext calls and stops on the third row. Index 0 or below stays on
    ''' the first row. Index 3 or above makes 2 calls, which leaves the cursor on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= RowCount Then
            Me.Rewind()
            ' With RowCount 0 this loop runs from 0 to -2, which is zero iterations, so only the
            ' Rewind happens.
            For cont As Int32 = 0 To RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For cont As Int32 = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs only the not-null check; the catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Try
            ValidaDadosNotNull(objUsrGrpAtualizaBDInfo)
        Catch exn As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(UsrGrp_ugabd As String)

    End Sub


    ''' <summary>
    ''' Collects the names of invalid columns into a comma-terminated list. A missing UsrGrp_ugabd
    ''' gives "UsrGrp_ugabd," as the second argument of ExceptionValoresInvalidos. Only UsrGrp_ugabd
    ''' is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Dim colunasinvalidas As String = ""
        Try
            If objUsrGrpAtualizaBDInfo.UsrGrp_ugabd Is Nothing Then
                colunasinvalidas &= "UsrGrp_ugabd" & ","
            End If

            If Not colunasinvalidas = "" Then
                Throw New ExceptionValoresInvalidos("", colunasinvalidas)
            End If
        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With rows loaded, FindByPrimaryKey positions on the matching key, and a new row is added
    ''' only when nothing matches (EOF). Otherwise the assignments below overwrite the existing row.
    ''' With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Try
            ValidaDados(objUsrGrpAtualizaBDInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objUsrGrpAtualizaBDInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.UsrGrp_ugabd = objUsrGrpAtualizaBDInfo.UsrGrp_ugabd
            Me.Tipo_ugabd = objUsrGrpAtualizaBDInfo.Tipo_ugabd
        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the Info to the base Insert.
    ''' </summary>
    Public Sub Insert(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Try
            ValidaDados(objUsrGrpAtualizaBDInfo)
            MyBase.Insert(objUsrGrpAtualizaBDInfo)
        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Try
            ValidaDados(objUsrGrpAtualizaBDInfo)
            MyBase.Alter(objUsrGrpAtualizaBDInfo)
        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an Info with only UsrGrp_ugabd set and passes it to the Info overload.
    ''' </summary>
    Public Sub Delete(UsrGrp_ugabd As String)
        Try
            ValidaDELETE(UsrGrp_ugabd)

            Dim objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo = New UsrGrpAtualizaBDInfo()
            objUsrGrpAtualizaBDInfo.UsrGrp_ugabd = UsrGrp_ugabd
            Me.Delete(objUsrGrpAtualizaBDInfo)
        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The database delete runs first through the base. Then, if rows are loaded, the current
    ''' position and filter are saved, because the key lookup repositions the view. The matching row
    ''' is removed and accepted for the current row only, and the position and filter are then
    ''' restored.
    ''' </summary>
    Public Sub Delete(objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo)
        Dim objUsrGrpAtualizaBD As UsrGrpAtualizaBD = New UsrGrpAtualizaBD()
        Try
            ValidaDELETE(objUsrGrpAtualizaBDInfo.UsrGrp_ugabd)
            MyBase.Delete(objUsrGrpAtualizaBDInfo)
            If Me.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim info As UsrGrpAtualizaBDInfo = New UsrGrpAtualizaBDInfo()
                info.UsrGrp_ugabd = objUsrGrpAtualizaBDInfo.UsrGrp_ugabd
                Me.FindByPrimaryKey(info)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch exn As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new Info object holding copies of the current row's two values.
    ''' </summary>
    Public Function GetInfoData() As UsrGrpAtualizaBDInfo
        Dim objUsrGrpAtualizaBDInfo As UsrGrpAtualizaBDInfo = New UsrGrpAtualizaBDInfo()

        ' EOF or BOF means no current row. In that case the returned Info keeps its default
        ' values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objUsrGrpAtualizaBDInfo.UsrGrp_ugabd = Me.UsrGrp_ugabd
            objUsrGrpAtualizaBDInfo.Tipo_ugabd = Me.Tipo_ugabd
        End If
        Return objUsrGrpAtualizaBDInfo
    End Function

End Class
