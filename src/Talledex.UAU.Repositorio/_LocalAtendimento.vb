' Maps the LocalAtendimento table to an editable entity built on SqlClientEntity: it loads rows,
' exposes each of the five columns as a typed and a string property, and builds the ADODB insert,
' update and delete commands from positional parameters. The nested Where, Aggregate and Join
' clause classes register column parameters with the base Query object so that dynamic queries can
' filter, aggregate or join on these columns. The Info-based methods run a not-null check first
' and then hand off to the base class. After a database delete they also remove the matching row
' from the loaded rows.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The entity state is the base class's current recordset row. The typed properties, GetInfoData,
''' AddNew and Delete all read or write whatever row the cursor is on, so changing the position with
''' Item, FindByPrimaryKey or Rewind changes what these members touch.
''' </summary>
Public MustInherit Class _LocalAtendimento
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and the where parameters all build their SQL from it, so it must be set before
        ' any of them run.
        Me.QuerySource = "LocalAtendimento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter dictionary is left as Nothing
    ''' because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters)

    End Function

    ''' <summary>
    ''' Builds the SQL text as parameter declarations, then the SELECT, then the primary-key
    ''' predicate, and binds the key value under the Num_Lca parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Lca As Int16) As Boolean
        Dim parameters As New ListDictionary
        Dim where As String = ""

        parameters.Add(_LocalAtendimento.Parameters.Num_Lca, Num_Lca)

        ' The declaration text comes first so that the parameter it declares is in scope for the
        ' WHERE text that the base class appends.
        Dim SqlCmdString As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point where is still empty, so this line ends with "WHERE ". The key predicate
        ' from GetWherePrimaryKey is added only in the Return statement below.
        SqlCmdString &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql(SqlCmdString & where, parameters)

    End Function

    ''' <summary>
    ''' The Static local keeps one LocalAtendimentoColumnNames per entity instance. It is created on
    ''' the first call and returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As LocalAtendimentoColumnNames
        Static objColumnNames As LocalAtendimentoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New LocalAtendimentoColumnNames
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Parameter factories, one per column, giving the SQL type and size used in every command and
    ''' clause in this class. Sizes are 150 for Descr_Lca, 8 for UsrCad_Lca and 0 for the
    ''' fixed-width types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_Lca() As UAUADODB.Parameter
            Get
                ' The factory is called again on every read of the property rather than keeping
                ' one stored instance, so each command or clause gets the result of its own call.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Lca", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_Lca() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_Lca", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Lca() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Lca", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_Lca() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Lca", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Lca() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Lca", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible wrapper that returns the same strings as the ColumnNames constants. ColumnNames
    ''' itself is hidden from COM, so COM clients read the column names through this class.
    ''' </summary>
    <ComClass()> Public Class LocalAtendimentoColumnNames

        Public ReadOnly Property Num_Lca() As String
            Get
                Return _LocalAtendimento.ColumnNames.Num_Lca
            End Get
        End Property

        Public ReadOnly Property Descr_Lca() As String
            Get
                Return _LocalAtendimento.ColumnNames.Descr_Lca
            End Get
        End Property

        Public ReadOnly Property DataCad_Lca() As String
            Get
                Return _LocalAtendimento.ColumnNames.DataCad_Lca
            End Get
        End Property

        Public ReadOnly Property AtInat_Lca() As String
            Get
                Return _LocalAtendimento.ColumnNames.AtInat_Lca
            End Get
        End Property

        Public ReadOnly Property UsrCad_Lca() As String
            Get
                Return _LocalAtendimento.ColumnNames.UsrCad_Lca
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column name constants. They match the parameter names without the leading @, which is what
    ''' GetInsertCommand derives when it strips that prefix.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_Lca As String = "Num_Lca"
        Public Const Descr_Lca As String = "Descr_Lca"
        Public Const DataCad_Lca As String = "DataCad_Lca"
        Public Const AtInat_Lca As String = "AtInat_Lca"
        Public Const UsrCad_Lca As String = "UsrCad_Lca"

    End Class


    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As New MyFields
    Private Class MyFields

        Public Property Num_Lca() As UAUADODB.Field
        Public Property Descr_Lca() As UAUADODB.Field
        Public Property DataCad_Lca() As UAUADODB.Field
        Public Property AtInat_Lca() As UAUADODB.Field
        Public Property UsrCad_Lca() As UAUADODB.Field

    End Class

#Region "Properties"

    ''' <summary>
    ''' The typed properties read and write the current row through the base class's typed Get/Set
    ''' helpers. The Int16, String, DateTime and Byte types line up with SmallInt, VarChar, DateTime
    ''' and TinyInt in Parameters.
    ''' </summary>
    Public Overridable Property Num_Lca() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_Lca, "Num_Lca"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Num_Lca, "Num_Lca"), Value)
        End Set
    End Property

    Public Overridable Property Descr_Lca() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_Lca, "Descr_Lca"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_Lca, "Descr_Lca"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Lca() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Lca, "DataCad_Lca"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Lca, "DataCad_Lca"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_Lca() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Lca, "AtInat_Lca"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_Lca, "AtInat_Lca"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Lca() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Lca, "UsrCad_Lca"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Lca, "UsrCad_Lca"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String properties map database null to String.Empty in both directions. For example, setting
    ''' "" calls SetColumnNull, and setting "12" is converted by SetShortAsString and then stored
    ''' through Num_Lca.
    ''' </summary>
    Public Overridable Property s_Num_Lca() As String
        Get
            If MyBase.IsColumnNull("Num_Lca") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_Lca, "Num_Lca"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Setting an empty string stores null instead of a zero-length value. For the text
            ' columns this means a blank Descr_Lca or UsrCad_Lca reads back as "" whether it was
            ' null or blank.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_Lca")
            Else
                Me.Num_Lca = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_Lca. Here the conversion helpers are the string ones, so
    ''' a non-empty value is stored as text.
    ''' </summary>
    Public Overridable Property s_Descr_Lca() As String
        Get
            If MyBase.IsColumnNull("Descr_Lca") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_Lca, "Descr_Lca"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_Lca")
            Else
                Me.Descr_Lca = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Lca() As String
        Get
            If MyBase.IsColumnNull("DataCad_Lca") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Lca, "DataCad_Lca"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_Lca")
            Else
                Me.DataCad_Lca = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_Lca() As String
        Get
            If MyBase.IsColumnNull("AtInat_Lca") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Lca, "AtInat_Lca"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_Lca")
            Else
                Me.AtInat_Lca = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Lca() As String
        Get
            If MyBase.IsColumnNull("UsrCad_Lca") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Lca, "UsrCad_Lca"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_Lca")
            Else
                Me.UsrCad_Lca = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter contributes "[name]," to the column list and "?,"
    ''' to the value list, in the order CreateParameters appended them. That order therefore decides
    ''' which value fills which column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As New Command
        Dim Cols As New Text.StringBuilder
        Dim Vals As New Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The parameter name "@Descr_Lca" becomes the column "[Descr_Lca]". CreateParameters
        ' always appends five parameters, so both builders end with a comma when the loop
        ' finishes.
        For Each FieldParam As UAUADODB.Parameter In cmd.Parameters

            Cols.Append("[")
            Cols.Append(FieldParam.Name.Replace("@", ""))
            Cols.Append("],")
            Vals.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the final comma. For the five columns the result is
        ' "INSERT INTO [LocalAtendimento] ([Num_Lca],...,[UsrCad_Lca]) VALUES (?,?,?,?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Cols.ToString(0, Cols.Length - 1), Vals.ToString(0, Vals.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE uses the same five parameters as the insert. The base GetSQLUpdate turns that
    ''' parameter collection into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' Only the key parameter is attached, because the DELETE filters on the primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sb As New Text.StringBuilder
        Dim cmd As New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_LocalAtendimento.Parameters.Num_Lca)
        ' The command text begins with the parameter declarations, and the DELETE text is appended
        ' after them, matching the layout used by LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all five column parameters in a fixed order. The insert command relies on this order
    ''' for its positional "?" values, so the column list and the placeholders stay aligned only
    ''' while this sequence is kept.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_LocalAtendimento.Parameters.Num_Lca)
        cmd.Parameters.Append(_LocalAtendimento.Parameters.Descr_Lca)
        cmd.Parameters.Append(_LocalAtendimento.Parameters.DataCad_Lca)
        cmd.Parameters.Append(_LocalAtendimento.Parameters.AtInat_Lca)
        cmd.Parameters.Append(_LocalAtendimento.Parameters.UsrCad_Lca)

    End Sub
    ''' <summary>
    ''' Reports a single-column primary key, Num_Lca.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim strPrimaryKeys() As String = {"Num_Lca"}
        Return strPrimaryKeys
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim CountIndex As Integer
        ' Any Index at or beyond RowCount rewinds and moves RowCount - 1 times, which ends
        ' on the last row. For example, with 3 rows, Index 7 gives two MoveNext calls.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            For CountIndex = 0 To (Me.RowCount - 2)
                MyBase.MoveNext()
            Next
        Else
            ' Zero or a negative Index leaves the cursor on the first row after Rewind.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' Index n performs n MoveNext calls from the first row. For example, Index 2 moves
                ' twice and lands on the third row.
                For CountIndex = 0 To (Index - 1)
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and registered once with the base Query through SetJoins. Later
    ''' reads return the same proxy, so every joins change goes into the one collection the query
    ''' already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and reused afterwards. All where parameters added through it
    ''' therefore go to this entity's Query.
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
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#Region "WhereClause"

    ''' <summary>
    ''' The cached column properties return the same WhereParameter on repeated reads, so a filter
    ''' is added to the query only once per column. TearOff adds a new one on every read, which
    ''' allows several conditions on the same column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff and so registers a parameter with the query. Later
        ''' reads return the cached parameter without registering it again.
        ''' </summary>
        Public ReadOnly Property Num_Lca() As WhereParameter
            Get
                If _Num_Lca_W Is Nothing Then
                    _Num_Lca_W = TearOff.Num_Lca
                End If
                Return _Num_Lca_W
            End Get
        End Property

        Public ReadOnly Property Descr_Lca() As WhereParameter
            Get
                If _Descr_Lca_W Is Nothing Then
                    _Descr_Lca_W = TearOff.Descr_Lca
                End If
                Return _Descr_Lca_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Lca() As WhereParameter
            Get
                If _DataCad_Lca_W Is Nothing Then
                    _DataCad_Lca_W = TearOff.DataCad_Lca
                End If
                Return _DataCad_Lca_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Lca() As WhereParameter
            Get
                If _AtInat_Lca_W Is Nothing Then
                    _AtInat_Lca_W = TearOff.AtInat_Lca
                End If
                Return _AtInat_Lca_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Lca() As WhereParameter
            Get
                If _UsrCad_Lca_W Is Nothing Then
                    _UsrCad_Lca_W = TearOff.UsrCad_Lca
                End If
                Return _UsrCad_Lca_W
            End Get
        End Property

        Private _Num_Lca_W As WhereParameter = Nothing
        Private _Descr_Lca_W As WhereParameter = Nothing
        Private _DataCad_Lca_W As WhereParameter = Nothing
        Private _AtInat_Lca_W As WhereParameter = Nothing
        Private _UsrCad_Lca_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. After a reset,
        ''' the next read of a column property registers a new parameter instead of returning one
        ''' the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Lca_W = Nothing
            _Descr_Lca_W = Nothing
            _DataCad_Lca_W = Nothing
            _AtInat_Lca_W = Nothing
            _UsrCad_Lca_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property read builds a WhereParameter with the Equal operand and adds it to the
        ''' query under the entity's QuerySource. Two reads therefore add two independent
        ''' conditions.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Lca() As WhereParameter
                Get
                    ' The parameter definition comes from Parameters, so the filter value is typed
                    ' as SmallInt, the same as in the insert and key commands.
                    Dim wp As WhereParameter = New WhereParameter("Num_Lca", _LocalAtendimento.Parameters.Num_Lca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property Descr_Lca() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("Descr_Lca", _LocalAtendimento.Parameters.Descr_Lca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property DataCad_Lca() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("DataCad_Lca", _LocalAtendimento.Parameters.DataCad_Lca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property AtInat_Lca() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("AtInat_Lca", _LocalAtendimento.Parameters.AtInat_Lca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property UsrCad_Lca() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("UsrCad_Lca", _LocalAtendimento.Parameters.UsrCad_Lca, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Private _clause As WhereClause

        End Class

    End Class

#End Region

#Region "AggregateClause"

    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The cached properties add each column's aggregate
    ''' once, TearOff adds a new one on every read, and AggregateClauseReset clears both the cache
    ''' and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

        Public ReadOnly Property Num_Lca() As AggregateParameter
            Get
                If _Num_Lca_W Is Nothing Then
                    _Num_Lca_W = TearOff.Num_Lca
                End If
                Return _Num_Lca_W
            End Get
        End Property

        Public ReadOnly Property Descr_Lca() As AggregateParameter
            Get
                If _Descr_Lca_W Is Nothing Then
                    _Descr_Lca_W = TearOff.Descr_Lca
                End If
                Return _Descr_Lca_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Lca() As AggregateParameter
            Get
                If _DataCad_Lca_W Is Nothing Then
                    _DataCad_Lca_W = TearOff.DataCad_Lca
                End If
                Return _DataCad_Lca_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Lca() As AggregateParameter
            Get
                If _AtInat_Lca_W Is Nothing Then
                    _AtInat_Lca_W = TearOff.AtInat_Lca
                End If
                Return _AtInat_Lca_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Lca() As AggregateParameter
            Get
                If _UsrCad_Lca_W Is Nothing Then
                    _UsrCad_Lca_W = TearOff.UsrCad_Lca
                End If
                Return _UsrCad_Lca_W
            End Get
        End Property

        Private _Num_Lca_W As AggregateParameter = Nothing
        Private _Descr_Lca_W As AggregateParameter = Nothing
        Private _DataCad_Lca_W As AggregateParameter = Nothing
        Private _AtInat_Lca_W As AggregateParameter = Nothing
        Private _UsrCad_Lca_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _Num_Lca_W = Nothing
            _Descr_Lca_W = Nothing
            _DataCad_Lca_W = Nothing
            _AtInat_Lca_W = Nothing
            _UsrCad_Lca_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates an AggregateParameter for the column and adds it to the query before
        ''' returning it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Lca() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Num_Lca", _LocalAtendimento.Parameters.Num_Lca)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Descr_Lca() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Descr_Lca", _LocalAtendimento.Parameters.Descr_Lca)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_Lca() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataCad_Lca", _LocalAtendimento.Parameters.DataCad_Lca)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property AtInat_Lca() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("AtInat_Lca", _LocalAtendimento.Parameters.AtInat_Lca)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_Lca() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("UsrCad_Lca", _LocalAtendimento.Parameters.UsrCad_Lca)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Private _clause As AggregateClause

        End Class

    End Class

#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter from the joins proxy. The column properties and AddJoinCondition all
    ''' store their conditions in that parameter's JoinConditions, keyed by column text, so the same
    ''' key never gets a second entry.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the wrapped JoinParameter so that the joined table
        ''' contributes that column to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached condition fields are cleared along with the dictionary. Without this, the
        ''' column properties would keep returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_Lca_J = Nothing
            Me._Descr_Lca_J = Nothing
            Me._DataCad_Lca_J = Nothing
            Me._AtInat_Lca_J = Nothing
            Me._UsrCad_Lca_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition for the computed key if there is one; otherwise it
        ''' creates and registers a new condition. When a condition already exists, the Operand
        ''' argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCond As JoinCondition
            Dim columnKey As String

            ' Without a source clause the key is the bare column name. With one it is qualified by
            ' that clause's alias, so a source alias "L" and the parameter "@Num_Lca" give
            ' "[L].[Num_Lca]".
            If FromJoinClause Is Nothing Then
                columnKey = ColumnParameter.Name.Replace("@", "")
            Else
                columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
                joinCond = Me._joinparameter.JoinConditions(columnKey)
            Else
                joinCond = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function

        ''' <summary>
        ''' The cached condition lasts only as long as this JoinClause. JoinsProxy returns a new
        ''' wrapper on each lookup, but the condition itself stays in the JoinParameter's
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property Num_Lca() As JoinCondition
            Get
                If _Num_Lca_J Is Nothing Then
                    _Num_Lca_J = TearOff.Num_Lca
                End If
                Return _Num_Lca_J
            End Get
        End Property

        Public ReadOnly Property Descr_Lca() As JoinCondition
            Get
                If _Descr_Lca_J Is Nothing Then
                    _Descr_Lca_J = TearOff.Descr_Lca
                End If
                Return _Descr_Lca_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Lca() As JoinCondition
            Get
                If _DataCad_Lca_J Is Nothing Then
                    _DataCad_Lca_J = TearOff.DataCad_Lca
                End If
                Return _DataCad_Lca_J
            End Get
        End Property

        Public ReadOnly Property AtInat_Lca() As JoinCondition
            Get
                If _AtInat_Lca_J Is Nothing Then
                    _AtInat_Lca_J = TearOff.AtInat_Lca
                End If
                Return _AtInat_Lca_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Lca() As JoinCondition
            Get
                If _UsrCad_Lca_J Is Nothing Then
                    _UsrCad_Lca_J = TearOff.UsrCad_Lca
                End If
                Return _UsrCad_Lca_J
            End Get
        End Property

        Private _Num_Lca_J As JoinCondition = Nothing
        Private _Descr_Lca_J As JoinCondition = Nothing
        Private _DataCad_Lca_J As JoinCondition = Nothing
        Private _AtInat_Lca_J As JoinCondition = Nothing
        Private _UsrCad_Lca_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates the join condition for a column on the wrapped JoinParameter, using
        ''' the bare column name as the key. These conditions use the Equal operand and pass
        ''' "LocalAtendimento" as the last constructor argument.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Lca() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' Checking the key first means repeated reads return one shared condition
                    ' instead of adding duplicates to the join.
                    If Me._clause.JoinConditions.ContainsKey("Num_Lca") Then
                        joinCond = Me._clause.JoinConditions("Num_Lca")
                    Else
                        joinCond = New JoinCondition("Num_Lca", _LocalAtendimento.Parameters.Num_Lca, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Descr_Lca() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descr_Lca") Then
                        joinCond = Me._clause.JoinConditions("Descr_Lca")
                    Else
                        joinCond = New JoinCondition("Descr_Lca", _LocalAtendimento.Parameters.Descr_Lca, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DataCad_Lca() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_Lca") Then
                        joinCond = Me._clause.JoinConditions("DataCad_Lca")
                    Else
                        joinCond = New JoinCondition("DataCad_Lca", _LocalAtendimento.Parameters.DataCad_Lca, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property AtInat_Lca() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtInat_Lca") Then
                        joinCond = Me._clause.JoinConditions("AtInat_Lca")
                    Else
                        joinCond = New JoinCondition("AtInat_Lca", _LocalAtendimento.Parameters.AtInat_Lca, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property UsrCad_Lca() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_Lca") Then
                        joinCond = Me._clause.JoinConditions("UsrCad_Lca")
                    Else
                        joinCond = New JoinCondition("UsrCad_Lca", _LocalAtendimento.Parameters.UsrCad_Lca, "", WhereParameter.Operand.Equal, False, Nothing, "LocalAtendimento")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

    End Class

    ''' <summary>
    ''' Indexer over the base joins list that wraps the stored JoinParameter in a JoinClause, giving
    ''' typed access to this table's columns.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before use. A known alias
        ''' gets a new JoinClause wrapper on every access.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Validação dos dados para evitar inconsistência
    ''' </summary>
#Region "Validação dos Dados"

    ''' <summary>
    ''' Single entry point for validation before insert, alter and AddNew. For now it runs only the
    ''' not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)
        Try
            ValidaDadosNotNull(objLocalAtendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Lca As Int16)

    End Sub


    ''' <summary>
    ''' Collects the name of every missing required column, each followed by a comma, and raises one
    ''' exception listing them all. For example, a null Descr_Lca and UsrCad_Lca give
    ''' "Descr_Lca,UsrCad_Lca,". Num_Lca and AtInat_Lca are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)

        Dim strCampos As String = ""

        Try
            If objLocalAtendimentoInfo.Descr_Lca Is Nothing Then
                strCampos += "Descr_Lca,"
            End If

            ' The time-only literal #12:00:00 AM# equals the default DateTime, midnight on
            ' 1/1/0001. A DataCad_Lca that was never assigned is therefore reported as missing.
            If objLocalAtendimentoInfo.DataCad_Lca = #12:00:00 AM# Then
                strCampos += "DataCad_Lca,"
            End If

            If objLocalAtendimentoInfo.UsrCad_Lca Is Nothing Then
                strCampos += "UsrCad_Lca,"
            End If

            ' Throws only when at least one column was added to the list, so an object with all
            ' three fields set passes silently.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Metodos para inserir dados na tabela 
    ''' </summary>
#Region "Metodos para Insert / Alter / Delete"

    ''' <summary>
    ''' Fills the current row from the Info object. When rows are loaded and one has the same key,
    ''' that row is overwritten; otherwise a new row is appended. Nothing is written to the database
    ''' here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)
        Try
            ValidaDados(objLocalAtendimentoInfo)

            ' With no rows loaded there is nothing to search, so the method goes straight to
            ' appending a new row.
            If MyBase.RowCount <> 0 Then

                'localiza o registro na tabela 
                MyBase.FindByPrimaryKey(objLocalAtendimentoInfo)

                ' EOF after FindByPrimaryKey means no row matched the key. If a row did match, the
                ' cursor stays on it, and the assignments below update that row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current, so they must follow the
            ' positioning above.
            Me.Num_Lca = objLocalAtendimentoInfo.Num_Lca
            Me.Descr_Lca = objLocalAtendimentoInfo.Descr_Lca
            Me.DataCad_Lca = objLocalAtendimentoInfo.DataCad_Lca
            Me.AtInat_Lca = objLocalAtendimentoInfo.AtInat_Lca
            Me.UsrCad_Lca = objLocalAtendimentoInfo.UsrCad_Lca
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so missing required columns raise
    ''' ExceptionValoresInvalidos before anything reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)
        Try

            Me.ValidaDados(objLocalAtendimentoInfo)

            MyBase.Insert(objLocalAtendimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation gate as Insert, followed by the base update for the object's values.
    ''' </summary>
    Public Sub Alter(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)
        Try
            Me.ValidaDados(objLocalAtendimentoInfo)

            MyBase.Alter(objLocalAtendimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Wraps the key in an Info object and delegates to the Info overload, which does the database
    ''' delete and removes the matching loaded row.
    ''' </summary>
    Public Sub Delete(ByVal Num_Lca As Int16)

        Try

            Me.ValidaDELETE(Num_Lca)

            Dim objLocalAtendimentoInfo As New LocalAtendimentoInfo

            ' Only the key is set. The other fields keep their defaults, because the delete path
            ' uses Num_Lca alone.
            objLocalAtendimentoInfo.Num_Lca = Num_Lca

            Me.Delete(objLocalAtendimentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class. If rows are loaded, it then removes
    ''' the matching row from them while keeping the caller's cursor position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objLocalAtendimentoInfo As LocalAtendimentoInfo)

        Dim objLocalAtendimento As New LocalAtendimento

        Try

            Me.ValidaDELETE(objLocalAtendimentoInfo.Num_Lca)

            ' The database delete comes first. The loaded rows are adjusted only if this call
            ' returns without throwing.
            MyBase.Delete(objLocalAtendimentoInfo)

            ' Position and filter are saved before FindByPrimaryKey moves the cursor, and restored
            ' after the local delete. The caller's view of the loaded rows is therefore unchanged
            ' apart from the removed row.
            If MyBase.RowCount <> 0 Then

                'Armazenar posição atual e filtro.
                MyBase.ArmazenarPosicaoEFiltro()

                'Delete do Registro
                Dim objParam As New LocalAtendimentoInfo
                objParam.Num_Lca = objLocalAtendimentoInfo.Num_Lca
                ' The search uses a fresh Info object that carries only the key, the same lookup
                ' that AddNew uses.
                MyBase.FindByPrimaryKey(objParam)

                ' When no loaded row has the key, the local rows are left as they are and only the
                ' position and filter are restored.
                If Me.DefaultView.EOF = False Then

                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    'Atualiza o banco
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If
                'Restaura posição e filtro
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    'Retorna um objeto de LocalAtendimentoInfo com dados de registro da posição atual
    'do objeto _LocalAtendimento
    '*************************************************************************************************************
    Public Function GetInfoData() As LocalAtendimentoInfo

        ' A new Info object is created on every call, so changes made to the returned object do
        ' not affect the entity's row.
        Dim objLocalAtInfo As New LocalAtendimentoInfo

        ' The condition is False when BOF or EOF is True, that is, when there is no current
        ' row. In that case an info object with default values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objLocalAtInfo.Num_Lca = Num_Lca

            objLocalAtInfo.Descr_Lca = Descr_Lca

            objLocalAtInfo.DataCad_Lca = DataCad_Lca

            objLocalAtInfo.AtInat_Lca = AtInat_Lca

            objLocalAtInfo.UsrCad_Lca = UsrCad_Lca

        End If

        Return objLocalAtInfo

    End Function

End Class
