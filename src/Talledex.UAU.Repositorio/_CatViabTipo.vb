' Maps the CatViabTipo table onto an ADO recordset entity built on SqlClientEntity. The table is
' keyed by the pair CatTipoMov_cvt and CodCatViab_cvt and carries the double Porc_cvt. Typed
' properties read and write the current row through GetField, and the s_ properties convert to and
' from strings, turning an empty string into a column null. Where, Aggregate and Joins lazily
' build clause objects whose column getters register parameters with the base Query, so merely
' reading them shapes the next dynamic query. AddNew, Insert and Alter take a CatViabTipoInfo,
' reject it when either key is Nothing, and hand it to the base class, while Delete also removes
' the matching row from the loaded recordset.
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices

Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract base for the table entity; Delete creates the concrete CatViabTipo type.
''' </summary>
Public MustInherit Class _CatViabTipo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name by every typed
    ''' and string property.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name that the SELECT, INSERT and DELETE text and every where
        ' parameter use.
        Me.QuerySource = "CatViabTipo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column with no parameters; the result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters)
    End Function

    ''' <summary>
    ''' Both keys go into one parameter dictionary. CriaDeclaracaoParametros turns it into a
    ''' declaration prefix, and GetWherePrimaryKey supplies the key predicate appended to the
    ''' SELECT. The argument order (CatTipoMov_cvt first) follows GetPrimaryKeyFields, while the
    ''' parameters are added CodCatViab_cvt first.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CatTipoMov_cvt As String, ByVal CodCatViab_cvt As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        parameters.Add(_CatViabTipo.Parameters.CodCatViab_cvt, CodCatViab_cvt)
        parameters.Add(_CatViabTipo.Parameters.CatTipoMov_cvt, CatTipoMov_cvt)

        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        query += ("SELECT * FROM [" + Me.QuerySource) & "] WHERE " & where
        where = Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql((query + where), parameters)
    End Function

#Region "ColumnNames"

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused after that.
    ''' </summary>
    Private _columnNames As CatViabTipoColumnNames

    ''' <summary>
    ''' Exposes the column name strings to COM callers, because the nested ColumnNames and
    ''' Parameters classes are marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As CatViabTipoColumnNames
        If (Me._columnNames Is Nothing) Then
            Me._columnNames = New CatViabTipoColumnNames()
        End If

        Return Me._columnNames
    End Function

    <ComVisible(False)> _
    Public Shadows Class Parameters

        Public Shared ReadOnly Property CodCatViab_cvt() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_cvt", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CatTipoMov_cvt() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CatTipoMov_cvt", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Porc_cvt() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Porc_cvt", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    End Class

#Region "CatViabTipoColumnNames Class"

    <ComClass()> _
    Public Class CatViabTipoColumnNames

        Public ReadOnly Property CodCatViab_cvt() As String
            Get
                Return ColumnNames.CodCatViab_cvt
            End Get
        End Property
        Public ReadOnly Property CatTipoMov_cvt() As String
            Get
                Return ColumnNames.CatTipoMov_cvt
            End Get
        End Property
        Public ReadOnly Property Porc_cvt() As String
            Get
                Return ColumnNames.Porc_cvt
            End Get
        End Property
    End Class

    <ComVisible(False)> _
    Public Shadows Class ColumnNames
        Public Const CodCatViab_cvt As String = "CodCatViab_cvt"
        Public Const CatTipoMov_cvt As String = "CatTipoMov_cvt"
        Public Const Porc_cvt As String = "Porc_cvt"
    End Class

#End Region

#End Region

#Region "Fields"

    ''' <summary>
    ''' Plain holder for the three Field slots, with no logic beyond get and set.
    ''' </summary>
    Private Class MyFields
        Private _CodCatViab_cvt As UAUADODB.Field
        Private _CatTipoMov_cvt As UAUADODB.Field
        Private _Porc_cvt As UAUADODB.Field

        Public Property CodCatViab_cvt() As UAUADODB.Field
            Get
                Return _CodCatViab_cvt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCatViab_cvt = Value
            End Set
        End Property

        Public Property CatTipoMov_cvt() As UAUADODB.Field
            Get
                Return _CatTipoMov_cvt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CatTipoMov_cvt = Value
            End Set
        End Property

        Public Property Porc_cvt() As UAUADODB.Field
            Get
                Return _Porc_cvt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Porc_cvt = Value
            End Set
        End Property
    End Class

#End Region

#Region "Properties Methods"
    ' CodCatViab_cvt ---------------------------------------------------------------------------------------
    Public Overridable Property CodCatViab_cvt() As String
        Get
            ' Reads the current row's value through GetString, using the cached Field slot and the
            ' column name together.
            Return Me.GetString(Me.GetField(Me.fields.CodCatViab_cvt, ColumnNames.CodCatViab_cvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodCatViab_cvt, ColumnNames.CodCatViab_cvt), Value)
        End Set
    End Property

    ' CatTipoMov_cvt ---------------------------------------------------------------------------------------
    Public Overridable Property CatTipoMov_cvt() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CatTipoMov_cvt, ColumnNames.CatTipoMov_cvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CatTipoMov_cvt, ColumnNames.CatTipoMov_cvt), Value)
        End Set
    End Property

    ' Porc_cvt ---------------------------------------------------------------------------------------
    Public Overridable Property Porc_cvt() As Double
        Get
            ' Read as a Double; a null column is handled by GetDouble, so callers that need to
            ' tell null apart should use IsColumnNull or s_Porc_cvt.
            Return Me.GetDouble(Me.GetField(Me.fields.Porc_cvt, ColumnNames.Porc_cvt))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.Porc_cvt, ColumnNames.Porc_cvt), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    Public Overridable Property s_CodCatViab_cvt() As String
        Get
            ' A null column reads as String.Empty, so the empty string and null cannot be told
            ' apart through this property.
            If Me.IsColumnNull(ColumnNames.CodCatViab_cvt) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodCatViab_cvt, ColumnNames.CodCatViab_cvt))
        End Get
        Set(ByVal Value As String)
            ' Assigning an empty string stores a database null instead of an empty value; any
            ' other text goes through SetStringAsString and then the typed property.
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodCatViab_cvt)
            Else
                Me.CodCatViab_cvt = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CatTipoMov_cvt() As String
        Get
            If Me.IsColumnNull(ColumnNames.CatTipoMov_cvt) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CatTipoMov_cvt, ColumnNames.CatTipoMov_cvt))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CatTipoMov_cvt)
            Else
                Me.CatTipoMov_cvt = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Porc_cvt() As String
        Get
            ' Same null rule as the key columns: a null Porc_cvt reads as an empty string, and
            ' otherwise GetDoubleAsString formats the value.
            If Me.IsColumnNull(ColumnNames.Porc_cvt) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.Porc_cvt, ColumnNames.Porc_cvt))
        End Get
        Set(ByVal Value As String)
            ' "" sets Porc_cvt to null, while a value such as "12.5" goes through
            ' SetDoubleAsString and is stored via the Double property.
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Porc_cvt)
            Else
                Me.Porc_cvt = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use; it shares this clause's entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCatViab_cvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_cvt, Parameters.CodCatViab_cvt)
                    ' Registration happens inside the getter, keyed by the entity's QuerySource,
                    ' so the returned parameter is already part of the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatTipoMov_cvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CatTipoMov_cvt, Parameters.CatTipoMov_cvt)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_cvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_cvt, Parameters.Porc_cvt)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property CodCatViab_cvt() As WhereParameter
            Get
                If Me._CodCatViab_cvt_W Is Nothing Then
                    Me._CodCatViab_cvt_W = TearOff.CodCatViab_cvt
                End If
                Return Me._CodCatViab_cvt_W
            End Get
        End Property

        Public ReadOnly Property CatTipoMov_cvt() As WhereParameter
            Get
                If Me._CatTipoMov_cvt_W Is Nothing Then
                    Me._CatTipoMov_cvt_W = TearOff.CatTipoMov_cvt
                End If
                Return Me._CatTipoMov_cvt_W
            End Get
        End Property

        Public ReadOnly Property Porc_cvt() As WhereParameter
            Get
                If Me._Porc_cvt_W Is Nothing Then
                    Me._Porc_cvt_W = TearOff.Porc_cvt
                End If
                Return Me._Porc_cvt_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cache and the query's where list. Flushing alone would leave the cached
        ''' properties returning parameters that are no longer registered, and clearing only the
        ''' cache would leave old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._CodCatViab_cvt_W = Nothing
            Me._CatTipoMov_cvt_W = Nothing
            Me._Porc_cvt_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _CodCatViab_cvt_W As WhereParameter = Nothing
        Private _CatTipoMov_cvt_W As WhereParameter = Nothing
        Private _Porc_cvt_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created, shared by the cached aggregate properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCatViab_cvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_cvt, Parameters.CodCatViab_cvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatTipoMov_cvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatTipoMov_cvt, Parameters.CatTipoMov_cvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_cvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_cvt, Parameters.Porc_cvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	'AggregateParameter TearOff's

        Public ReadOnly Property CodCatViab_cvt() As AggregateParameter
            Get
                If Me._CodCatViab_cvt_W Is Nothing Then
                    Me._CodCatViab_cvt_W = TearOff.CodCatViab_cvt
                End If
                Return Me._CodCatViab_cvt_W
            End Get
        End Property

        Public ReadOnly Property CatTipoMov_cvt() As AggregateParameter
            Get
                If Me._CatTipoMov_cvt_W Is Nothing Then
                    Me._CatTipoMov_cvt_W = TearOff.CatTipoMov_cvt
                End If
                Return Me._CatTipoMov_cvt_W
            End Get
        End Property

        Public ReadOnly Property Porc_cvt() As AggregateParameter
            Get
                If Me._Porc_cvt_W Is Nothing Then
                    Me._Porc_cvt_W = TearOff.Porc_cvt
                End If
                Return Me._Porc_cvt_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes them from the query, so the next read
        ''' registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._CodCatViab_cvt_W = Nothing
            Me._CatTipoMov_cvt_W = Nothing
            Me._Porc_cvt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _CodCatViab_cvt_W As AggregateParameter = Nothing
        Private _CatTipoMov_cvt_W As AggregateParameter = Nothing
        Private _Porc_cvt_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

#End Region

    ''' <summary>
    ''' The column list comes from the parameter names with "@" removed, and the value list has one
    ''' "?" per parameter, both in CreateParameters order. With the three parameters this gives
    ''' INSERT INTO [CatViabTipo] ([CodCatViab_cvt],[CatTipoMov_cvt],[Porc_cvt]) VALUES (?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbQueryColumns As New StringBuilder
        Dim sbQueryValues As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            sbQueryColumns.Append("[")
            sbQueryColumns.Append(p.Name.Replace("@", ""))
            sbQueryColumns.Append("],")
            sbQueryValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma each loop leaves; CreateParameters
        ' always appends three parameters, so both builders are non-empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, sbQueryColumns.ToString(0, sbQueryColumns.Length - 1), _
            sbQueryValues.ToString(0, sbQueryValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The update text is built by GetSQLUpdate from the same three parameters that the insert
    ''' uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended. Their declaration prefix from
    ''' CriaDeclaracaoParametros comes before the DELETE, whose WHERE uses GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sbTmpSql As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodCatViab_cvt)
        cmd.Parameters.Append(Parameters.CatTipoMov_cvt)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The append order sets the INSERT column order: CodCatViab_cvt, CatTipoMov_cvt, then
    ''' Porc_cvt.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodCatViab_cvt)
        cmd.Parameters.Append(Parameters.CatTipoMov_cvt)
        cmd.Parameters.Append(Parameters.Porc_cvt)
    End Sub

    ''' <summary>
    ''' The key columns come in the order CatTipoMov_cvt, CodCatViab_cvt, which differs from the
    ''' parameter order in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk(1) As String

        pk(0) = "CatTipoMov_cvt"
        pk(1) = "CodCatViab_cvt"
        Return pk
    End Function

#Region "Dynamic"
    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward, so every call costs up to Index
    ''' moves from the start.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        Dim incr As Integer

        ' An index at or past RowCount calls MoveNext RowCount - 1 times from the start, which
        ' leaves the recordset on the last row. With 3 rows, Item(5) moves 2 times and ends on
        ' the last row, while Item(2) moves twice and lands on the third row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For incr = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and negative indexes both end on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            For incr = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Dynamic Query Engine"
    ''' <summary>
    ''' Created by Joins and handed to Query.SetJoins once, so the query keeps a reference to this
    ''' list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property


        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCatViab_cvt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCatViab_cvt) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodCatViab_cvt)
                    Else
                        where = New JoinCondition(ColumnNames.CodCatViab_cvt, Parameters.CodCatViab_cvt, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatTipoMov_cvt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CatTipoMov_cvt) Then
                        where = Me._clause.JoinConditions(ColumnNames.CatTipoMov_cvt)
                    Else
                        where = New JoinCondition(ColumnNames.CatTipoMov_cvt, Parameters.CatTipoMov_cvt, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_cvt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Porc_cvt) Then
                        where = Me._clause.JoinConditions(ColumnNames.Porc_cvt)
                    Else
                        where = New JoinCondition(ColumnNames.Porc_cvt, Parameters.Porc_cvt, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
        ''' <summary>
        ''' Result columns are recorded on the underlying JoinParameter, so they outlive this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the stored conditions and the cached properties together; otherwise a cached
        ''' property would still return a condition that has been removed from JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodCatViab_cvt_J = Nothing
            Me._CatTipoMov_cvt_J = Nothing
            Me._Porc_cvt_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Join As JoinCondition
            Dim JoinConditionKey As String

            If FromJoinClause Is Nothing Then
                JoinConditionKey = ColumnParameter.Name.Replace("@", "")
            Else
                JoinConditionKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + _
                    "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(JoinConditionKey) Then
                Join = Me._joinparameter.JoinConditions(JoinConditionKey)
            Else
                Join = New JoinCondition(JoinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(Join)
            End If

            Return Join
        End Function

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter

        Public ReadOnly Property CodCatViab_cvt() As JoinCondition
            Get
                If Me._CodCatViab_cvt_J Is Nothing Then
                    Me._CodCatViab_cvt_J = TearOff.CodCatViab_cvt
                End If
                Return Me._CodCatViab_cvt_J
            End Get
        End Property

        Public ReadOnly Property CatTipoMov_cvt() As JoinCondition
            Get
                If Me._CatTipoMov_cvt_J Is Nothing Then
                    Me._CatTipoMov_cvt_J = TearOff.CatTipoMov_cvt
                End If
                Return Me._CatTipoMov_cvt_J
            End Get
        End Property

        Public ReadOnly Property Porc_cvt() As JoinCondition
            Get
                If Me._Porc_cvt_J Is Nothing Then
                    Me._Porc_cvt_J = TearOff.Porc_cvt
                End If
                Return Me._Porc_cvt_J
            End Get
        End Property


        Private _CodCatViab_cvt_J As JoinCondition = Nothing
        Private _CatTipoMov_cvt_J As JoinCondition = Nothing
        Private _Porc_cvt_J As JoinCondition = Nothing
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created and registered with Query.SetJoins on first access only.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region  'Dynamic Query Engine

#End Region

#Region "Add, Alter, Delete"


    ''' <summary>
    ''' Validation currently consists of the not-null check on the two key columns.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCatViabTipoInfo As CatViabTipoInfo)

        Try
            ValidaDadosNotNull(objCatViabTipoInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal CatTipoMov_cvt As String, ByVal CodCatViab_cvt As String)

    End Sub


    ''' <summary>
    ''' Collects every missing key name into one comma-terminated list before throwing once. When
    ''' both keys are Nothing the list is "CodCatViab_cvt,CatTipoMov_cvt,". An empty string is not
    ''' Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCatViabTipoInfo As CatViabTipoInfo)
        Dim sCampo As String = ""
        Try

            If objCatViabTipoInfo.CodCatViab_cvt Is Nothing Then
                sCampo = sCampo & "CodCatViab_cvt,"
            End If

            If objCatViabTipoInfo.CatTipoMov_cvt Is Nothing Then
                sCampo = sCampo & "CatTipoMov_cvt,"
            End If
            If sCampo <> "" Then
                Throw New ExceptionValoresInvalidos("", sCampo)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' With rows loaded, FindByPrimaryKey looks for the same key. A match is overwritten in place;
    ''' with no match (EOF) or an empty recordset, a new row is added. The values are then written
    ''' to whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCatViabTipoInfo As CatViabTipoInfo)
        Try
            ValidaDados(objCatViabTipoInfo)

            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objCatViabTipoInfo)

                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.CodCatViab_cvt = objCatViabTipoInfo.CodCatViab_cvt
            Me.CatTipoMov_cvt = objCatViabTipoInfo.CatTipoMov_cvt

            ' A null Porc_cvt in the info becomes a column null rather than being read as a Double
            ' and written as a value.
            If objCatViabTipoInfo.IsColumnNull(objCatViabTipoInfo.ColumnNames.Porc_cvt) Then
                MyBase.SetColumnNull(objCatViabTipoInfo.ColumnNames.Porc_cvt)
            Else
                Me.Porc_cvt = objCatViabTipoInfo.Porc_cvt
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a null key throws ExceptionValoresInvalidos before the base Insert
    ''' is reached.
    ''' </summary>
    Public Sub Insert(ByVal objCatViabTipoInfo As CatViabTipoInfo)
        Try
            ValidaDados(objCatViabTipoInfo)

            MyBase.Insert(objCatViabTipoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the keys are checked and then the base Alter receives the whole info.
    ''' </summary>
    Public Sub Alter(ByVal objCatViabTipoInfo As CatViabTipoInfo)

        Try
            ValidaDados(objCatViabTipoInfo)
            MyBase.Alter(objCatViabTipoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info that carries only the two keys and forwards it to the other Delete overload.
    ''' </summary>
    Public Sub Delete(ByVal CatTipoMov_cvt As String, ByVal CodCatViab_cvt As String)
        Try
            ValidaDELETE(CatTipoMov_cvt, CodCatViab_cvt)


            Dim objCatViabTipoInfo = New CatViabTipoInfo
            objCatViabTipoInfo.CodCatViab_cvt = CodCatViab_cvt
            objCatViabTipoInfo.CatTipoMov_cvt = CatTipoMov_cvt

            Delete(objCatViabTipoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. If rows are loaded, the matching row is then also removed from
    ''' the recordset, so the loaded data stays in step.
    ''' </summary>
    Public Sub Delete(ByVal objCatViabTipoInfo As Talledex.UAU.Repositorio.CatViabTipoInfo)
        Dim objCatViabTipo As New CatViabTipo
        Try

            ValidaDELETE(objCatViabTipoInfo.CatTipoMov_cvt, objCatViabTipoInfo.CodCatViab_cvt)
            MyBase.Delete(objCatViabTipoInfo)

            If Me.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search, because
                ' FindByPrimaryKey moves the current row.
                Me.ArmazenarPosicaoEFiltro()

                Dim objCatViabTipoInfoTemp = New CatViabTipoInfo

                objCatViabTipoInfoTemp.CodCatViab_cvt = objCatViabTipoInfo.CodCatViab_cvt
                ' Only the key fields are copied into the search info, since FindByPrimaryKey
                ' needs nothing else.
                objCatViabTipoInfoTemp.CatTipoMov_cvt = objCatViabTipoInfo.CatTipoMov_cvt

                MyBase.FindByPrimaryKey(objCatViabTipoInfoTemp)

                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The row is deleted and accepted only when the search found it (not EOF);
                    ' otherwise the recordset is left unchanged.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns a new CatViabTipoInfo on each call, filled from the current row; with no current row
    ''' its fields are left unassigned.
    ''' </summary>
    Public Function GetInfoData() As CatViabTipoInfo

        Dim info As CatViabTipoInfo = New CatViabTipoInfo

        ' This reads the current row unless the recordset is at BOF or EOF, which is how ADO reports
        ' that there is no current row. When Porc_cvt is null, info.Porc_cvt is left unassigned.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

            info.CodCatViab_cvt = Me.CodCatViab_cvt
            info.CatTipoMov_cvt = Me.CatTipoMov_cvt

            If Not Me.IsColumnNull(ColumnNames.Porc_cvt) Then
                info.Porc_cvt = Me.Porc_cvt
            End If

        End If

        Return info
    End Function

#End Region


End Class
