' Maps the Respostas table, with a small-integer key Num_Resp and a text column Descr_Resp, onto
' the SqlClientEntity base so that rows can be loaded, edited in memory and written back. Typed
' and string-form properties read and write the current row. Insert, update and delete commands
' are built from the two ADO parameters, always in the same order. The public AddNew, Insert,
' Alter and Delete overloads run ValidaDados first and then hand a RespostasInfo to the base
' class, while GetInfoData copies the current row back into one. Where, Aggregate and Joins are
' helpers created on first use that register parameters on the base Query, and their per-column
' properties cache what they register until a reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAU.DAL
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _Respostas
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL text and where-parameter registration in this class reads QuerySource, so
        ' setting it here ties the whole entity to the Respostas table.
        Me.QuerySource = "Respostas"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' A Nothing parameter list is passed because the statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Loads at most the row whose key equals Num_Resp, by prefixing the parameter declaration text
    ''' to a SELECT filtered on the primary key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Resp As Int16) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWherePrimaryKey As String = ""

        parameters.Add(_Respostas.Parameters.Num_Resp, Num_Resp)

        Dim _streDeclara As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWherePrimaryKey is still empty at this point, so this appends only "WHERE ". The key
        ' condition is added when the text is concatenated again on the return line.
        _streDeclara &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey

        ' The base class builds the key condition, presumably from the columns listed by
        ' GetPrimaryKeyFields.
        strWherePrimaryKey &= MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_streDeclara + strWherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates the COM-visible column-name holder on first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As RespostasColumnNames

        If m_RespostasColumnNamesCOM Is Nothing Then
            m_RespostasColumnNamesCOM = New RespostasColumnNames()
        End If

        Return m_RespostasColumnNamesCOM
    End Function

    Private m_RespostasColumnNamesCOM As RespostasColumnNames

    ''' <summary>
    ''' Reads and writes the current row's key through the base accessors. The MyFields slot and the
    ''' column name are passed together to GetField.
    ''' </summary>
    Public Overridable Property Num_Resp() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_Resp, "Num_Resp"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Num_Resp, "Num_Resp"), Value)
        End Set
    End Property

    Public Overridable Property Descr_Resp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_Resp, "Descr_Resp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_Resp, "Descr_Resp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of Num_Resp in which a null column and an empty string stand for each other.
    ''' Reading a null gives "", and assigning "" sets the column to null instead of parsing it.
    ''' </summary>
    Public Overridable Property s_Num_Resp() As String
        Get
            If Me.IsColumnNull("Num_Resp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_Resp, "Num_Resp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Num_Resp")
            Else
                ' Any non-empty text goes through SetShortAsString, so text that cannot become an
                ' Int16 fails there and not here.
                Me.Num_Resp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_Resp, so a stored empty string and a null column cannot
    ''' be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Descr_Resp() As String
        Get
            If Me.IsColumnNull("Descr_Resp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_Resp, "Descr_Resp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Descr_Resp")
            Else
                Me.Descr_Resp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first read and reused afterwards, so the per-column WhereParameter objects it
    ''' caches stay registered on the query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created like Where. Its cached AggregateParameter objects persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. With the two parameters it yields INSERT
    ''' INTO [Respostas] ([Num_Resp],[Descr_Resp]) VALUES (?,?), so the values must be bound in the
    ''' order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim cmi As New StringBuilder
        Dim cav As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            cmi.Append("[")
            ' Parameter names carry a leading @ that is stripped to get the column name, for
            ' example @Descr_Resp becomes Descr_Resp.
            cmi.Append(param.Name.Replace("@", ""))
            cmi.Append("],")
            cav.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " & _
                                               "VALUES ({2})  ", _
                                        Me.QuerySource, _
                                        cmi.ToString(0, cmi.Length - 1), _
                                        cav.ToString(0, cav.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text is produced by the base class from the same two parameters used for INSERT.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is needed to delete. The command text is the declaration generated
    ''' for that parameter, followed by DELETE with the base class's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim parameters As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_Respostas.Parameters.Num_Resp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order, key first and then description, that GetInsertCommand and
    ''' GetUpdateCommand rely on.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_Respostas.Parameters.Num_Resp)

        cmd.Parameters.Append(_Respostas.Parameters.Descr_Resp)

    End Sub

    ''' <summary>
    ''' Returns a one-element array because the table's key is the single column Num_Resp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim keys(0) As String

        keys(0) = "Num_Resp"

        Return keys
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so cost grows with Index. Values
    ''' past the end clamp to the last row and values at or below zero clamp to the first.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        'Se o Index for maior que a quantidade de registros
        'carregados movemos para o final
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Stepping RowCount minus one times from the first row reaches the last row. For
            ' example, with five rows and Index 7 it moves four times. With no rows the loop does
            ' not run and only the rewind happens.
            For I As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        'Se o Index for menor ou igual a zero movemos para o 
        'inicio
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        'Movemos o recordset para o registro do Index
        MyBase.Rewind()
        ' Index moves from the first row reach the zero-based row Index. For example, Index 3 with
        ' five rows lands on the fourth row.
        For I As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub


    ''' <summary>
    ''' Holds the Field slots handed to GetField by the column properties, one slot per column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first read creates the proxy and registers it once with the base Query, so joins added
    ''' through it take part in the generated query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter before they touch the base
    ''' class. Exceptions are rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRespostasInfo As RespostasInfo)
        Try
            Me.ValidaDadosNotNull(objRespostasInfo)
        Catch eValidaDados As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Resp As Int16)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-terminated list. Only
    ''' Descr_Resp is checked, so a missing description produces "Descr_Resp," as the message
    ''' argument of ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRespostasInfo As RespostasInfo)
        Dim StrMensagem As String = ""
        Try
            If objRespostasInfo.Descr_Resp Is Nothing Then
                StrMensagem += "Descr_Resp,"
            End If

            If StrMensagem <> "" Then
                Throw (New ExceptionValoresInvalidos("", StrMensagem))
            End If
        Catch eValidaDadosNotNull As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an in-memory upsert. When rows are loaded it first looks for the key and overwrites
    ''' the found row, and a new row is added only when the lookup ends at EOF or nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRespostasInfo As RespostasInfo)
        Try
            ValidaDados(objRespostasInfo)
            ' RowCount is used as a Boolean, so any nonzero count takes the lookup branch.
            If MyBase.RowCount Then
                MyBase.FindByPrimaryKey(objRespostasInfo)
                If (Me.DefaultView.EOF) Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current: the existing row found by key, or
            ' the row just added.
            Me.Num_Resp = objRespostasInfo.Num_Resp
            Me.Descr_Resp = objRespostasInfo.Descr_Resp
        Catch eInsercao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an invalid object never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objRespostasInfo As RespostasInfo)
        Try
            Me.ValidaDados(objRespostasInfo)
            MyBase.Insert(objRespostasInfo)
        Catch eInsercao As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objRespostasInfo As RespostasInfo)
        Try
            ValidaDados(objRespostasInfo)
            MyBase.Alter(objRespostasInfo)
        Catch eAlteracao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new RespostasInfo so that both Delete overloads share one path.
    ''' </summary>
    Public Sub Delete(ByVal Num_Resp As Int16)
        Try
            Me.ValidaDELETE(Num_Resp)
            Dim objRespostasInfo As New RespostasInfo
            objRespostasInfo.Num_Resp = Num_Resp
            Me.Delete(objRespostasInfo)
        Catch eDelecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same key from the loaded rows, so the
    ''' in-memory set matches the table afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objRespostasInfo As RespostasInfo)
        Dim objRespostas As New Respostas
        Try
            Me.ValidaDELETE(objRespostasInfo.Num_Resp)
            MyBase.Delete(objRespostasInfo)

            If MyBase.RowCount Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor and are restored afterwards, so callers keep their place.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim key As New RespostasInfo
                key.Num_Resp = objRespostasInfo.Num_Resp
                ' The lookup uses a fresh object carrying only the key, so the other values in the
                ' caller's object do not affect the search.
                MyBase.FindByPrimaryKey(key)

                If (Me.DefaultView.EOF = False) Then
                    ' Removes only the current row found by the lookup and then accepts that
                    ' change, so it is not later treated as a pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If


                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch eDelecao As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As RespostasInfo
        Dim objRespostasInfo As New RespostasInfo

        ' Values are copied only when the view is at neither BOF nor EOF. Otherwise the
        ' returned object keeps its freshly constructed values.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
            objRespostasInfo.Num_Resp = Me.Num_Resp
            objRespostasInfo.Descr_Resp = Me.Descr_Resp
        End If

        Return objRespostasInfo
    End Function

    ''' <summary>
    ''' Supplies the ADO parameter definitions used by the commands and the query helpers. Each
    ''' property calls CriaADODBAParameter on every read rather than caching a result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Class Parameters

        Public Shared ReadOnly Property Num_Resp() As UAUADODB.Parameter
            Get
                ' The key is a SmallInt, matching the Int16 properties. A size of 0 is passed
                ' because a fixed-width type needs no length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Resp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_Resp() As UAUADODB.Parameter
            Get
                ' VarChar with a length of 30, the width the description parameter is declared
                ' with.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_Resp", SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-property copy of the ColumnNames constants so that COM clients, which cannot read
    ''' the constants, can still get the names.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class RespostasColumnNames

        Public ReadOnly Property Num_Resp() As String
            Get
                Return "Num_Resp"
            End Get
        End Property

        Public ReadOnly Property Descr_Resp() As String
            Get
                Return "Descr_Resp"
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const Num_Resp As String = "Num_Resp"
        Public Const Descr_Resp As String = "Descr_Resp"

    End Class

    ''' <summary>
    ''' The Field slots are only stored here. What fills them is decided by the base GetField.
    ''' </summary>
    Private Class MyFields
        Private _Num_Resp As Field
        Public Property [Num_Resp]() As Field
            Get
                Return Me._Num_Resp
            End Get
            Set(ByVal fld As Field)
                _Num_Resp = fld
            End Set
        End Property

        Private _Descr_Resp As Field
        Public Property [Descr_Resp]() As Field
            Get
                Return Me._Descr_Resp
            End Get
            Set(ByVal fld As Field)
                _Descr_Resp = fld
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds equality filters on the base Query. Each per-column property registers its
    ''' WhereParameter once and then returns the cached object, so repeated reads do not add
    ''' duplicate conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused.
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
        ''' Unlike the cached properties on WhereClause, every read of a property here creates and
        ''' registers a new WhereParameter, so reading TearOff.Num_Resp twice adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Resp, Parameters.Num_Resp, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, which is
                    ' Respostas here.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_Resp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Resp, Parameters.Descr_Resp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the TearOff result, so only the first read registers a condition.
        ''' </summary>
        Public ReadOnly Property Num_Resp() As WhereParameter
            Get
                If _Num_Resp_W Is Nothing Then
                    _Num_Resp_W = TearOff.Num_Resp
                End If
                Return _Num_Resp_W
            End Get
        End Property

        Public ReadOnly Property Descr_Resp() As WhereParameter
            Get
                If _Descr_Resp_W Is Nothing Then
                    _Descr_Resp_W = TearOff.Descr_Resp
                End If
                Return _Descr_Resp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both cached parameters and then flushes the query's where list, so the next
        ''' property read registers a fresh condition. Clearing only one of the two would leave the
        ''' caches and the query out of step.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Resp_W = Nothing
            _Descr_Resp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_Resp_W As WhereParameter = Nothing
        Private _Descr_Resp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameter objects through
    ''' AddAggregateParameter, without a table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read creates and registers a new aggregate parameter, and the cached
        ''' properties of AggregateClause are what prevent duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Resp, Parameters.Num_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_Resp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Resp, Parameters.Descr_Resp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Only the first read registers through TearOff, and later reads return the cached object
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_Resp() As AggregateParameter
            Get
                If _Num_Resp_W Is Nothing Then
                    _Num_Resp_W = TearOff.Num_Resp
                End If
                Return _Num_Resp_W
            End Get
        End Property

        Public ReadOnly Property Descr_Resp() As AggregateParameter
            Get
                If _Descr_Resp_W Is Nothing Then
                    _Descr_Resp_W = TearOff.Descr_Resp
                End If
                Return _Descr_Resp_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Resp_W = Nothing
            _Descr_Resp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_Resp_W As AggregateParameter = Nothing
        Private _Descr_Resp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions and result columns to it. Conditions are kept in
    ''' its JoinConditions dictionary, keyed by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()


        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached conditions together, so later property
        ''' reads create new conditions instead of returning ones no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _Num_Resp_J = Nothing
            _Descr_Resp_J = Nothing

        End Sub

        ''' <summary>
        ''' Returns the existing condition for a column if one is already keyed, so Operand only
        ''' applies when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim strColumnParam As String
            If FromJoinClause Is Nothing Then
                strColumnParam = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join the key is qualified by that join's alias. For example, alias
                ' R and parameter @Num_Resp give [R].[Num_Resp], while without a source join it is
                ' just Num_Resp.
                strColumnParam = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If


            Dim condition As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(strColumnParam) Then
                condition = _joinparameter.JoinConditions.Item(strColumnParam)
            Else
                condition = New JoinCondition(strColumnParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition

        End Function

        ''' <summary>
        ''' Caches the TearOff result on this JoinClause instance. The TearOff itself also reuses
        ''' any condition already in the dictionary.
        ''' </summary>
        Public ReadOnly Property Num_Resp() As JoinCondition
            Get
                If _Num_Resp_J Is Nothing Then
                    _Num_Resp_J = TearOff.Num_Resp
                End If
                Return _Num_Resp_J
            End Get
        End Property

        Public ReadOnly Property Descr_Resp() As JoinCondition
            Get
                If _Descr_Resp_J Is Nothing Then
                    _Descr_Resp_J = TearOff.Descr_Resp
                End If
                Return _Descr_Resp_J
            End Get
        End Property

        Private _Num_Resp_J As JoinCondition = Nothing
        Private _Descr_Resp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter


        <System.Runtime.InteropServices.ComVisible(False)> Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the condition up by bare column name and creates it only when absent, tagging
            ''' new conditions with the table name Respostas.
            ''' </summary>
            Public ReadOnly Property Num_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Resp) Then
                        where = _clause.JoinConditions(ColumnNames.Num_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_Resp, Parameters.Num_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "Respostas")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_Resp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_Resp) Then
                        where = _clause.JoinConditions(ColumnNames.Descr_Resp)
                    Else
                        where = New JoinCondition(ColumnNames.Descr_Resp, Parameters.Descr_Resp, "", WhereParameter.Operand.Equal, False, Nothing, "Respostas")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an unknown alias. Each read for a known alias wraps the stored
        ''' JoinParameter in a new JoinClause, so cached per-column conditions do not survive
        ''' between reads, although the conditions themselves stay in the JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class


End Class
