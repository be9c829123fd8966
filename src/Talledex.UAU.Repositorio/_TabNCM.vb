' Maps the TabNCM table onto a recordset-backed entity whose typed properties read and write the
' current row. Parameters gives each column a parameter definition with name, SQL type and size.
' These definitions are shared by the key load, the Where, Aggregate and Join builders, and the
' insert, update and delete commands. The builders are reached through lazily created clause
' objects, and each column property caches its condition until the matching reset. Insert text
' binds values by position, so CreateParameters sets both the column list and the placeholder
' order.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

'''<summary>
'''  Summary of _TabNCM.
'''</summary>
Partial Public MustInherit Class _TabNCM
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field per column, each starting as Nothing. Every property passes its entry to
    ''' GetField together with the column name, so the entry and the name must refer to the same
    ''' column.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Public Sub New()
        ' Every load, WHERE registration and generated command below names its table through
        ' QuerySource, so this assignment decides the table for all of them.
        Me.QuerySource = "TabNCM"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' No parameters are passed; the text selects every row and column of QuerySource and runs
        ' as a text command.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_ncm As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim where As String = ""
        ' The key value is bound under the Codigo_ncm definition, a VarChar of size 8.
        parameters.Add(_TabNCM.Parameters.Codigo_ncm, Codigo_ncm)
        ' The text returned for the parameter dictionary is placed ahead of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' where is still empty when appended here, so the text ends in "WHERE ". The base class
        ' key predicate is fetched on the next line and joined on in the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Private _columnNamesCOM As TabNCMColumnNames

    Public Function ColumnNamesCOM() As TabNCMColumnNames
        ' Created on the first call and kept, so every call returns the same instance.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New TabNCMColumnNames
        End If
        Return _columnNamesCOM
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every read and caches nothing, so two reads of
    ''' Parameters.Codigo_ncm make two factory calls. The names carry an @, which the insert and
    ''' join code strip to get the bare column name. Size 0 is passed for the TinyInt and DateTime
    ''' columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_ncm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ncm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_ncm() As UAUADODB.Parameter
            Get
                ' Descr_ncm is the only column declared with size 100; the other VarChar columns
                ' use 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ncm", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_ncm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ncm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ncm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ncm", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ncm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ncm", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed instance form of the ColumnNames constants, reached through ColumnNamesCOM; each
    ''' property returns a fixed string.
    ''' </summary>
    <ComClass()> _
    Public Class TabNCMColumnNames

        Public ReadOnly Property Codigo_ncm() As String
            Get
                Return "Codigo_ncm"
            End Get
        End Property

        Public ReadOnly Property Descr_ncm() As String
            Get
                Return "Descr_ncm"
            End Get
        End Property

        Public ReadOnly Property AtInat_ncm() As String
            Get
                Return "AtInat_ncm"
            End Get
        End Property

        Public ReadOnly Property DataCad_ncm() As String
            Get
                Return "DataCad_ncm"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ncm() As String
            Get
                Return "UsrCad_ncm"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys the Where, Aggregate and Join builders use. They must match the
    ''' names given to GetField in the typed properties.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Codigo_ncm As String = "Codigo_ncm"
        Public Const Descr_ncm As String = "Descr_ncm"
        Public Const AtInat_ncm As String = "AtInat_ncm"
        Public Const DataCad_ncm As String = "DataCad_ncm"
        Public Const UsrCad_ncm As String = "UsrCad_ncm"
    End Class
#End Region

#Region "Fields"
    Private Class MyFields
        Public Property Codigo_ncm As UAUADODB.Field
        Public Property Descr_ncm As UAUADODB.Field
        Public Property AtInat_ncm As UAUADODB.Field
        Public Property DataCad_ncm As UAUADODB.Field
        Public Property UsrCad_ncm As UAUADODB.Field
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed access to the current row: each getter and setter goes through the column's entry in
    ''' fields and the base class conversion for its type.
    ''' </summary>
    Public Overridable Property Codigo_ncm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_ncm, "Codigo_ncm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_ncm, "Codigo_ncm"), Value)
        End Set
    End Property

    Public Overridable Property Descr_ncm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_ncm, "Descr_ncm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_ncm, "Descr_ncm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte is the .NET type for the TinyInt column, so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property AtInat_ncm() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_ncm, "AtInat_ncm"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_ncm, "AtInat_ncm"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ncm() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ncm, "DataCad_ncm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ncm, "DataCad_ncm"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ncm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ncm, "UsrCad_ncm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ncm, "UsrCad_ncm"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The s_ properties carry NULL as an empty string in both directions. A NULL column reads as
    ''' String.Empty, and assigning String.Empty sets the column to NULL instead of storing empty
    ''' text. Any other text is converted by the base class and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Codigo_ncm() As String
        Get
            If MyBase.IsColumnNull("Codigo_ncm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_ncm, "Codigo_ncm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Codigo_ncm")
            Else
                Me.Codigo_ncm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_ncm() As String
        Get
            If MyBase.IsColumnNull("Descr_ncm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_ncm, "Descr_ncm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_ncm")
            Else
                Me.Descr_ncm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_ncm() As String
        Get
            If MyBase.IsColumnNull("AtInat_ncm") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_ncm, "AtInat_ncm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_ncm")
            Else
                ' For example, assigning "" writes NULL, while assigning "5" is converted by
                ' SetByteAsString and stored through AtInat_ncm.
                Me.AtInat_ncm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ncm() As String
        Get
            If MyBase.IsColumnNull("DataCad_ncm") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ncm, "DataCad_ncm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_ncm")
            Else
                ' Non-empty text is converted by SetDateTimeAsString before it reaches
                ' DataCad_ncm; empty text gives a NULL date.
                Me.DataCad_ncm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ncm() As String
        Get
            If MyBase.IsColumnNull("UsrCad_ncm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ncm, "UsrCad_ncm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_ncm")
            Else
                Me.UsrCad_ncm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' WHERE conditions can be built two ways. TearOff makes and registers a new parameter on every
    ''' read, while this class's column properties cache the first one. Reading Where.Codigo_ncm
    ''' twice registers one condition; reading Where.TearOff.Codigo_ncm twice registers two, which
    ''' allows two conditions on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off object is made once per clause and kept, but its own properties
                    ' do no caching.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            Public ReadOnly Property Codigo_ncm() As WhereParameter
                Get
                    ' Each read creates an Equal parameter from the column constant and its
                    ' definition. The parameter is added to the query under the entity's
                    ' QuerySource before it is returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_ncm, Parameters.Codigo_ncm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ncm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ncm, Parameters.Descr_ncm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ncm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ncm, Parameters.AtInat_ncm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ncm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ncm, Parameters.DataCad_ncm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ncm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ncm, Parameters.UsrCad_ncm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Public ReadOnly Property Codigo_ncm() As WhereParameter 
            Get 
                If _Codigo_ncm_W Is Nothing Then
                    ' The first read goes through TearOff, so it registers exactly one parameter;
                    ' later reads return it without adding more until WhereClauseReset.
                    _Codigo_ncm_W = TearOff.Codigo_ncm
                End If
                Return _Codigo_ncm_W
            End Get
        End Property

        Public ReadOnly Property Descr_ncm() As WhereParameter 
            Get 
                If _Descr_ncm_W Is Nothing Then
                    _Descr_ncm_W = TearOff.Descr_ncm
                End If
                Return _Descr_ncm_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ncm() As WhereParameter 
            Get 
                If _AtInat_ncm_W Is Nothing Then
                    _AtInat_ncm_W = TearOff.AtInat_ncm
                End If
                Return _AtInat_ncm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ncm() As WhereParameter 
            Get 
                If _DataCad_ncm_W Is Nothing Then
                    _DataCad_ncm_W = TearOff.DataCad_ncm
                End If
                Return _DataCad_ncm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ncm() As WhereParameter 
            Get 
                If _UsrCad_ncm_W Is Nothing Then
                    _UsrCad_ncm_W = TearOff.UsrCad_ncm
                End If
                Return _UsrCad_ncm_W
            End Get
        End Property

        Private _Codigo_ncm_W As WhereParameter = Nothing
        Private _Descr_ncm_W As WhereParameter = Nothing
        Private _AtInat_ncm_W As WhereParameter = Nothing
        Private _DataCad_ncm_W As WhereParameter = Nothing
        Private _UsrCad_ncm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's WHERE list together. Clearing only the
        ''' cache would leave the old conditions in the query. Clearing only the query would let the
        ''' properties return parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_ncm_W = Nothing
        _Descr_ncm_W = Nothing
        _AtInat_ncm_W = Nothing
        _DataCad_ncm_W = Nothing
        _UsrCad_ncm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on the first read and reused, so cached column conditions persist between
            ' reads until WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
    Private _whereClause As WhereClause = Nothing
#End Region    

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, except that AddAggregateParameter gets no table name and no operand
    ''' is set.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Codigo_ncm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ncm, Parameters.Codigo_ncm)
                    ' Each read adds another aggregate parameter to the query; only the cached
                    ' properties below stop repeats.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ncm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ncm, Parameters.Descr_ncm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ncm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ncm, Parameters.AtInat_ncm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ncm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ncm, Parameters.DataCad_ncm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ncm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ncm, Parameters.UsrCad_ncm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        Public ReadOnly Property Codigo_ncm() As AggregateParameter 
            Get
                If _Codigo_ncm_W Is Nothing Then
                    _Codigo_ncm_W = TearOff.Codigo_ncm
                End If
                Return _Codigo_ncm_W
            End Get
        End Property

        Public ReadOnly Property Descr_ncm() As AggregateParameter 
            Get
                If _Descr_ncm_W Is Nothing Then
                    _Descr_ncm_W = TearOff.Descr_ncm
                End If
                Return _Descr_ncm_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ncm() As AggregateParameter 
            Get
                If _AtInat_ncm_W Is Nothing Then
                    _AtInat_ncm_W = TearOff.AtInat_ncm
                End If
                Return _AtInat_ncm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ncm() As AggregateParameter 
            Get
                If _DataCad_ncm_W Is Nothing Then
                    _DataCad_ncm_W = TearOff.DataCad_ncm
                End If
                Return _DataCad_ncm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ncm() As AggregateParameter 
            Get
                If _UsrCad_ncm_W Is Nothing Then
                    _UsrCad_ncm_W = TearOff.UsrCad_ncm
                End If
                Return _UsrCad_ncm_W
            End Get
        End Property

        Private _Codigo_ncm_W As AggregateParameter = Nothing
        Private _Descr_ncm_W As AggregateParameter = Nothing
        Private _AtInat_ncm_W As AggregateParameter = Nothing
        Private _DataCad_ncm_W As AggregateParameter = Nothing
        Private _UsrCad_ncm_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the cached parameters and the query's aggregate list
        ''' are cleared together, so the next property read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

    _Codigo_ncm_W = Nothing
    _Descr_ncm_W = Nothing
    _AtInat_ncm_W = Nothing
    _DataCad_ncm_W = Nothing
    _UsrCad_ncm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Made once per entity, so aggregate parameters cached in the clause persist across
            ' reads until AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
    
    Private _aggregateClause As AggregateClause = Nothing
#End Region    

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. Its conditions live in that parameter's JoinConditions dictionary,
    ''' keyed by column name, and the _J fields only cache entries that dictionary already holds.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off shares the wrapped join parameter, so conditions it adds land
                    ' in the same dictionary that AddJoinCondition checks.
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
        ''' Empties the dictionary and the cached fields together, so the column properties build
        ''' fresh conditions on the next read instead of returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_ncm_J = Nothing
            _Descr_ncm_J = Nothing
            _AtInat_ncm_J = Nothing
            _DataCad_ncm_J = Nothing
            _UsrCad_ncm_J = Nothing
        End Sub

        ''' <summary>
        ''' The condition's key is the parameter name without @, qualified by the other join's alias
        ''' when one is given. For Parameters.Codigo_ncm with no FromJoinClause the key is
        ''' Codigo_ncm; with a FromJoinClause aliased T2 it is [T2].[Codigo_ncm]. If a condition
        ''' already exists under that key it is returned unchanged, so a different Operand on a
        ''' repeated call has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_ncm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    ' Works as get-or-create on the bare column name. This condition and one added
                    ' by AddJoinCondition without a FromJoinClause share the key Codigo_ncm and so
                    ' are the same object. A condition made here passes "TabNCM" as the last
                    ' argument, where AddJoinCondition passes Nothing.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_ncm) Then
                        join = _clause.JoinConditions(ColumnNames.Codigo_ncm)
                    Else
                        join = New JoinCondition(ColumnNames.Codigo_ncm, Parameters.Codigo_ncm, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCM")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property Descr_ncm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_ncm) Then
                        join = _clause.JoinConditions(ColumnNames.Descr_ncm)
                    Else
                        join = New JoinCondition(ColumnNames.Descr_ncm, Parameters.Descr_ncm, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCM")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property AtInat_ncm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ncm) Then
                        join = _clause.JoinConditions(ColumnNames.AtInat_ncm)
                    Else
                        join = New JoinCondition(ColumnNames.AtInat_ncm, Parameters.AtInat_ncm, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCM")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property DataCad_ncm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ncm) Then
                        join = _clause.JoinConditions(ColumnNames.DataCad_ncm)
                    Else
                        join = New JoinCondition(ColumnNames.DataCad_ncm, Parameters.DataCad_ncm, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCM")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Public ReadOnly Property UsrCad_ncm() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ncm) Then
                        join = _clause.JoinConditions(ColumnNames.UsrCad_ncm)
                    Else
                        join = New JoinCondition(ColumnNames.UsrCad_ncm, Parameters.UsrCad_ncm, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCM")
                        _clause.AddJoinCondition(join)
                    End If
                    Return join
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Public ReadOnly Property Codigo_ncm() As JoinCondition
            Get
                If _Codigo_ncm_J Is Nothing Then
                    ' The cache only saves a dictionary lookup; without it TearOff would still
                    ' return the existing condition rather than add a second one.
                    _Codigo_ncm_J = TearOff.Codigo_ncm
                End If
                Return _Codigo_ncm_J
            End Get
        End Property

        Public ReadOnly Property Descr_ncm() As JoinCondition
            Get
                If _Descr_ncm_J Is Nothing Then
                    _Descr_ncm_J = TearOff.Descr_ncm
                End If
                Return _Descr_ncm_J
            End Get
        End Property

        Public ReadOnly Property AtInat_ncm() As JoinCondition
            Get
                If _AtInat_ncm_J Is Nothing Then
                    _AtInat_ncm_J = TearOff.AtInat_ncm
                End If
                Return _AtInat_ncm_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ncm() As JoinCondition
            Get
                If _DataCad_ncm_J Is Nothing Then
                    _DataCad_ncm_J = TearOff.DataCad_ncm
                End If
                Return _DataCad_ncm_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ncm() As JoinCondition
            Get
                If _UsrCad_ncm_J Is Nothing Then
                    _UsrCad_ncm_J = TearOff.UsrCad_ncm
                End If
                Return _UsrCad_ncm_J
            End Get
        End Property

        Private _Codigo_ncm_J As JoinCondition = Nothing
        Private _Descr_ncm_J As JoinCondition = Nothing
        Private _AtInat_ncm_J As JoinCondition = Nothing
        Private _DataCad_ncm_J As JoinCondition = Nothing
        Private _UsrCad_ncm_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass
        Dim pFields As StringBuilder = new StringBuilder
        Dim pValues As StringBuilder = new StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The column list and the ? placeholders are built in the same loop over these parameters,
        ' so they always have the same count and order.
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
pFields.Append( "[" )
            ' Stripping @ turns the parameter name into the column name, so @Codigo_ncm becomes
            ' [Codigo_ncm].
            pFields.Append(p.Name.Replace( "@", "" ))
            pFields.Append("],")
            pValues.Append("?" & ",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder, which needs at least
        ' one parameter; CreateParameters appends five. The result is INSERT INTO [TabNCM]
        ' ([Codigo_ncm],[Descr_ncm],[AtInat_ncm],[DataCad_ncm],[UsrCad_ncm]) VALUES (?,?,?,?,?).
        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, pFields.ToString(0, pFields.Length - 1), pValues.ToString(0, pValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' Uses the same five parameters as the insert and leaves the statement text to the base
        ' class GetSQLUpdate.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, so this command binds Codigo_ncm alone.
        cmd.Parameters.Append(Parameters.Codigo_ncm)


        ' The declaration text for that parameter comes first, then the DELETE with the base class
        ' key predicate is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The append order sets both the INSERT column order and its placeholder order, and the
        ' update command receives the parameters in this same order.
        cmd.Parameters.Append(Parameters.Codigo_ncm)
        cmd.Parameters.Append(Parameters.Descr_ncm)
        cmd.Parameters.Append(Parameters.AtInat_ncm)
        cmd.Parameters.Append(Parameters.DataCad_ncm)
        cmd.Parameters.Append(Parameters.UsrCad_ncm)
    End Sub
End Class
