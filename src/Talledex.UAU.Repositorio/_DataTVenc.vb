' Maps the DataTVenc table, whose composite key is CodTV_dtv plus Data_dtv, onto SqlClientEntity.
' The constructor sets QuerySource, the load methods build SQL from it, and the Get*Command
' overrides give the base ADO commands whose parameters come from the Parameters factory in a
' fixed order. Typed and string properties read and write the current row through MyFields
' entries. The nested Where, Aggregate and Join classes are lazily created builders that register
' parameters on the entity's Query, so conditions accumulate until the matching reset or flush.
Imports System

Imports System.Data


Imports System.Data.SqlTypes
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _DataTVenc
    Inherits SqlClientEntity


    Public Sub New()
        ' Every SQL statement below names this source, so it must be set before any load or
        ' command is built.
        Me.QuerySource = "DataTVenc"
    End Sub


    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean


        Dim parmLoadAll As ListDictionary = Nothing

        ' Passes no parameters, so the statement is sent as a plain select of every row.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parmLoadAll)


    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal CodTV_dtv As String, ByVal Data_dtv As DateTime) As Boolean

        Dim parmLoadByPrimaryKey As ListDictionary = New ListDictionary
        Dim whereLoadByPrimaryKey As String = ""
        Dim Parte As String = ""
        parmLoadByPrimaryKey.Add(Parameters.CodTV_dtv, CodTV_dtv)
        parmLoadByPrimaryKey.Add(Parameters.Data_dtv, Data_dtv)

        Parte += Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parmLoadByPrimaryKey)
        ' whereLoadByPrimaryKey is still empty here, so this adds only "WHERE ". The key predicate
        ' is filled in at the next step and appended in the return line.
        Parte += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereLoadByPrimaryKey

        whereLoadByPrimaryKey = Me.GetWherePrimaryKey()

        ' The final text is the CriaDeclaracaoParametros output for both key parameters, then
        ' "SELECT * FROM [DataTVenc] WHERE " followed by GetWherePrimaryKey's result, run with the
        ' two key values.
        Return MyBase.LoadFromSql(Parte + whereLoadByPrimaryKey, parmLoadByPrimaryKey)

    End Function

    ''' <summary>
    ''' Backing cache for ColumnNamesCOM, Nothing until the first call.
    ''' </summary>
    Dim nx As DataTVencColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As DataTVencColumnNames
        If nx Is Nothing Then nx = New DataTVencColumnNames
        Return nx

    End Function

    ''' <summary>
    ''' Reads and writes the current row, handing both the MyFields entry and the column name to the
    ''' base GetField.
    ''' </summary>
    Public Overridable Property CodTV_dtv() As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.CodTV_dtv, "CodTV_dtv")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTV_dtv, "CodTV_dtv"), Value)
        End Set
    End Property

    Public Overridable Property Data_dtv() As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(fields.Data_dtv, "Data_dtv")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_dtv, "Data_dtv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the key. A null column reads as an empty string, and assigning an empty
    ''' string sets the column to null instead of storing "", so the two states cannot be told apart
    ''' through this property. Other values are converted by SetStringAsString and then go through
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_CodTV_dtv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodTV_dtv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTV_dtv, "CodTV_dtv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodTV_dtv")
                Return
            End If
            CodTV_dtv = MyBase.SetStringAsString(Value)
        End Set
End Property
    ''' <summary>
    ''' Uses the same null and empty-string mapping as s_CodTV_dtv. A non-empty value is converted
    ''' by SetDateTimeAsString before the typed Data_dtv setter stores it.
    ''' </summary>
    Public Overridable Property s_Data_dtv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Data_dtv) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_dtv, "Data_dtv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Data_dtv")
                Return
            End If
            Data_dtv = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause per entity, created on first read, so its cached conditions live as long as
    ''' the entity.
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
    ''' Lazily created once per entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        Dim cmdInsert As Command = New CommandClass()
        Dim ColumnList As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim ValueList As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmdInsert.CommandType = CommandTypeEnum.adCmdText
        ' The parameter order set by CreateParameters becomes the order of both lists below, which
        ' keeps each positional ? lined up with its column.
        Me.CreateParameters(cmdInsert)

        Dim p As Parameter
For Each p In cmdInsert.Parameters
            ' Column names come from the parameter names with @ removed, so each parameter name
            ' must match its column name.
            ColumnList.Append("[")
            ColumnList.Append(p.Name.Replace("@", ""))
            ColumnList.Append("],")
            ValueList.Append("?,")
        Next


        ' ToString(0, Length - 1) drops the trailing comma. With the two parameters and the
        ' default source, the text is INSERT INTO [DataTVenc] ([CodTV_dtv],[Data_dtv]) VALUES
        ' (?,?).
        Dim strSql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColumnList.ToString(0, ColumnList.Length - 1), ValueList.ToString(0, ValueList.Length - 1))
        cmdInsert.CommandText = strSql
        Return cmdInsert

    End Function

    Protected Overrides Function GetUpdateCommand() As Command


        Dim cmdUpdate As Command = New CommandClass()

        cmdUpdate.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmdUpdate)
        ' The base GetSQLUpdate builds the update text from the same two parameters in the same
        ' order.
        cmdUpdate.CommandText = GetSQLUpdate(cmdUpdate.Parameters)
        Return cmdUpdate

    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmdDelete As Command = New CommandClass()

        cmdDelete.CommandType = CommandTypeEnum.adCmdText
        ' Both key parameters must be appended before CriaDeclaracaoParametros reads the command's
        ' parameters. The DELETE text is appended after its output.
        cmdDelete.Parameters.Append(Parameters.CodTV_dtv)
        cmdDelete.Parameters.Append(Parameters.Data_dtv)
        cmdDelete.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)
        With cmdDelete
            .CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        End With
   
        Return cmdDelete

    End Function

    Private Sub CreateParameters(ByVal cmd As Command)
        ' The order is fixed as CodTV_dtv then Data_dtv, and GetInsertCommand builds its column
        ' list from this order.
        cmd.Parameters.Append(Parameters.CodTV_dtv)
        cmd.Parameters.Append(Parameters.Data_dtv)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' This is the composite key: a row is identified only by both columns together.
        Return New String() {ColumnNames.CodTV_dtv, ColumnNames.Data_dtv}

    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row. Example: with 10 rows, Index 3 rewinds and steps 3
    ''' times to reach the fourth row. Index &lt;= 0 stays on the first row. Index &gt;=
    ''' RowCount steps RowCount - 1 times, to the last row. With 0 rows and Index 0 the first
    ''' branch runs with an empty loop.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again, so nothing is cached here. CodTV_dtv is
        ''' VarChar with size 5.
        ''' </summary>
        Public Shared ReadOnly Property CodTV_dtv() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTV_dtv", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Data_dtv() As Parameter
            Get
                ' Size 0 is passed for the DateTime parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_dtv", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

''' <summary>
''' Exposes the ColumnNames constants as instance properties that return the same strings.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class DataTVencColumnNames

Public ReadOnly Property CodTV_dtv() As String
Get
	Return ColumnNames.CodTV_dtv
End Get
End Property

Public ReadOnly Property Data_dtv() As String
Get
	Return ColumnNames.Data_dtv
End Get
End Property

End Class
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const CodTV_dtv As String = "CodTV_dtv"
        Public Const Data_dtv As String = "Data_dtv"

    End Class

    ''' <summary>
    ''' Holds one Field per column, which the property accessors pass to GetField. The fields
    ''' instance below is created together with the entity.
    ''' </summary>
    Private Class MyFields

        Public Property CodTV_dtv() As Field
            Get
                Return _CodTV_dtv
            End Get
            Set(ByVal Value As Field)
                _CodTV_dtv = Value
            End Set
        End Property
        Private _CodTV_dtv As Field
        Public Property Data_dtv() As Field
            Get
                Return _Data_dtv
            End Get
            Set(ByVal Value As Field)
                _Data_dtv = Value
            End Set
        End Property
        Private _Data_dtv As Field
    End Class

    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. The named properties register a condition
    ''' once and return it from then on. TearOff registers a new one on every read, so reading
    ''' TearOff.CodTV_dtv twice adds two Equal conditions on CodTV_dtv.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodTV_dtv() As WhereParameter
            Get
                If _CodTV_dtv_W Is Nothing Then
                    _CodTV_dtv_W = TearOff.CodTV_dtv
                End If
                Return _CodTV_dtv_W
            End Get
        End Property

        Public ReadOnly Property Data_dtv() As WhereParameter
            Get
                If _Data_dtv_W Is Nothing Then
                    _Data_dtv_W = TearOff.Data_dtv
                End If
                Return _Data_dtv_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes the Query's where parameters, so the next
        ''' property read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodTV_dtv_W = Nothing
            _Data_dtv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _CodTV_dtv_W As WhereParameter = Nothing
        Private _Data_dtv_W As WhereParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property CodTV_dtv() As WhereParameter
                Get
                    ' Each read creates and registers a new Equal condition on the entity's Query,
                    ' tagged with its QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTV_dtv, Parameters.CodTV_dtv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Data_dtv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_dtv, Parameters.Data_dtv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Follows the same pattern as WhereClause for aggregate parameters. Named properties register
    ''' once and cache, TearOff registers on every read, and AggregateClauseReset clears both the
    ''' cache and the Query's list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Public ReadOnly Property CodTV_dtv() As AggregateParameter
            Get
                If _CodTV_dtv_W Is Nothing Then
                    _CodTV_dtv_W = TearOff.CodTV_dtv
                End If
                Return _CodTV_dtv_W
            End Get
        End Property

        Public ReadOnly Property Data_dtv() As AggregateParameter
            Get
                If _Data_dtv_W Is Nothing Then
                    _Data_dtv_W = TearOff.Data_dtv
                End If
                Return _Data_dtv_W
            End Get
        End Property

        Public Sub AggregateClauseReset()

        _CodTV_dtv_W = Nothing
        _Data_dtv_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _CodTV_dtv_W As AggregateParameter = Nothing
        Private _Data_dtv_W As AggregateParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTV_dtv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTV_dtv, Parameters.CodTV_dtv)
                    ' Added without the source name, unlike the where parameters.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_dtv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_dtv, Parameters.Data_dtv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        Private _tearOff As TearOffAggregateParameter
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and reads or adds its conditions, which are keyed by column name, so
    ''' asking for the same column again returns the existing condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off shares this clause's JoinParameter, so conditions it adds
                    ' appear in the same JoinConditions.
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
        ''' The cached conditions are cleared together with the dictionary, so later reads create
        ''' new ones instead of returning removed objects.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodTV_dtv_J = Nothing
            _Data_dtv_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' Without a source clause the bare column name is used; otherwise the name is
            ' qualified by that clause's alias. For example, alias T and parameter @CodTV_dtv give
            ' [T].[CodTV_dtv].
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' A key already present returns the existing condition, and the Operand passed now is
            ' not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        Public ReadOnly Property CodTV_dtv() As JoinCondition
            Get
                If _CodTV_dtv_J Is Nothing Then
                    _CodTV_dtv_J = TearOff.CodTV_dtv
                End If
                Return _CodTV_dtv_J
            End Get
        End Property

        Public ReadOnly Property Data_dtv() As JoinCondition
            Get
                If _Data_dtv_J Is Nothing Then
                    _Data_dtv_J = TearOff.Data_dtv
                End If
                Return _Data_dtv_J
            End Get
        End Property

        Private _CodTV_dtv_J As JoinCondition = Nothing
        Private _Data_dtv_J As JoinCondition = Nothing

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTV_dtv() As JoinCondition
                Get
                    Dim join As JoinCondition
                    ' The lookup uses the bare column name. If none is found, a new condition is
                    ' created for the DataTVenc table and added, so repeated reads do not
                    ' duplicate it.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTV_dtv) Then
                        join = _clause.JoinConditions(ColumnNames.CodTV_dtv)
                    Else
                        join = New JoinCondition(ColumnNames.CodTV_dtv, Parameters.CodTV_dtv, "", WhereParameter.Operand.Equal, False, Nothing, "DataTVenc")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property Data_dtv() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_dtv) Then
                        join = _clause.JoinConditions(ColumnNames.Data_dtv)
                    Else
                        join = New JoinCondition(ColumnNames.Data_dtv, Parameters.Data_dtv, "", WhereParameter.Operand.Equal, False, Nothing, "DataTVenc")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' Each read wraps the stored JoinParameter in a new JoinClause, so its cached
                ' conditions are not shared between reads, though the TearOff lookup still finds
                ' conditions already in the dictionary. An unknown alias returns Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created and handed to Query.SetJoins once, on first read; later reads return the
            ' same proxy.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The clause builders stay Nothing until their property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    Private fields As MyFields = New MyFields

End Class
