' Base data-access class for the ModeloVendaImposto table, which has three columns: NumMven_mvi
' (Int), CodDescCon_mvi (VarChar 5) and CAP_mvi (VarChar 30), with a key on CodDescCon_mvi plus
' NumMven_mvi. Nested Where, Aggregate and Join builders are created lazily and add parameters to
' the entity's Query object the first time a column property is read. Typed and string column
' properties read and write the current row through the base GetField helpers. The command methods
' build ADODB commands whose positional "?" placeholders follow the order in which the parameters
' are appended. The Info-based methods validate first and then call the base Insert, Alter or
' Delete, and Delete also removes the matching row from the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Concrete subclasses inherit the table binding from the constructor, which sets QuerySource to
''' "ModeloVendaImposto". Every SQL text built below uses that value as its table name.
''' </summary>
Public MustInherit Class _ModeloVendaImposto
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder returned by the entity's Where property. A column property such as
    ''' NumMven_mvi adds its WhereParameter to the query on first read and returns that same object
    ''' on later reads. TearOff adds a new parameter on every read, so it is the way to filter the
    ''' same column twice.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOff instance is kept per clause. It holds no state besides the clause it came
        ''' from, so reusing it is harmless.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ' 13/05/2009 - BusinessEntity vira Private
        Private _tearOff As TearOffWhereParameter
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumMven_mvi() As WhereParameter
                Get
                    ' Each read builds a new WhereParameter with the Equal operand. Its ADODB
                    ' parameter comes from Parameters.NumMven_mvi, whose name is "@NumMven_mvi".
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_mvi, Parameters.NumMven_mvi, WhereParameter.Operand.Equal)
                    ' The parameter joins the query as soon as the property is read, before the
                    ' caller sets any value. Reading a TearOff property only to inspect it still
                    ' adds a condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where   
                End Get
            End Property

            Public ReadOnly Property CodDescCon_mvi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescCon_mvi, Parameters.CodDescCon_mvi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where   
                End Get
            End Property

            Public ReadOnly Property CAP_mvi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_mvi, Parameters.CAP_mvi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where   
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The cache makes repeated reads add the condition only once. After the first read,
        ''' Where.NumMven_mvi always returns the same parameter object until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumMven_mvi() As WhereParameter 
            Get
                If _NumMven_mvi_W Is Nothing Then
                    _NumMven_mvi_W = Me.TearOff.NumMven_mvi
                End If
                Return _NumMven_mvi_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_mvi() As WhereParameter 
            Get
                If _CodDescCon_mvi_W Is Nothing Then
                    _CodDescCon_mvi_W = Me.TearOff.CodDescCon_mvi
                End If
                Return _CodDescCon_mvi_W
            End Get
        End Property

        Public ReadOnly Property CAP_mvi() As WhereParameter 
            Get
                If _CAP_mvi_W Is Nothing Then
                    _CAP_mvi_W = Me.TearOff.CAP_mvi
                End If
                Return _CAP_mvi_W
            End Get
        End Property

        Private _NumMven_mvi_W As WhereParameter = Nothing
        Private _CodDescCon_mvi_W As WhereParameter = Nothing
        Private _CAP_mvi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. If only the query were flushed, the cached properties would keep
        ''' returning parameters that are no longer in the query. If only the caches were cleared,
        ''' the old parameters would stay in the query while new ones were added next to them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumMven_mvi_W = Nothing
            _CodDescCon_mvi_W = Nothing
            _CAP_mvi_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause, returned by the entity's Aggregate property. It has
    ''' the same caching and tear-off pattern, but the parameters go to AddAggregateParameter
    ''' without a QuerySource.
    ''' </summary>
    <ComVisible(False)>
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

        Private _tearOff As TearOffAggregateParameter
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Like the where tear-off, each read creates a new AggregateParameter and adds it to
            ''' the query, so reading the same property twice adds two aggregates.
            ''' </summary>
            Public ReadOnly Property NumMven_mvi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMven_mvi, Parameters.NumMven_mvi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDescCon_mvi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescCon_mvi, Parameters.CodDescCon_mvi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_mvi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_mvi, Parameters.CAP_mvi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property NumMven_mvi() As AggregateParameter 
            Get
                If _NumMven_mvi_W Is Nothing Then
                    _NumMven_mvi_W = TearOff.NumMven_mvi
                End If
                Return _NumMven_mvi_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_mvi() As AggregateParameter 
            Get
                If _CodDescCon_mvi_W Is Nothing Then
                    _CodDescCon_mvi_W = TearOff.CodDescCon_mvi
                End If
                Return _CodDescCon_mvi_W
            End Get
        End Property

        Public ReadOnly Property CAP_mvi() As AggregateParameter 
            Get
                If _CAP_mvi_W Is Nothing Then
                    _CAP_mvi_W = TearOff.CAP_mvi
                End If
                Return _CAP_mvi_W
            End Get
        End Property

        Private _NumMven_mvi_W As AggregateParameter = Nothing
        Private _CodDescCon_mvi_W As AggregateParameter = Nothing
        Private _CAP_mvi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The caches and the query's aggregate list are cleared together for the same reason as in
        ''' WhereClauseReset: otherwise the cached properties would point at parameters that were
        ''' flushed.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumMven_mvi_W = Nothing
        _CodDescCon_mvi_W = Nothing
        _CAP_mvi_W  = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. The indexer builds a new wrapper on each
    ''' lookup, so the _J caches below last only as long as one wrapper. Duplicate conditions are
    ''' still avoided because the TearOff properties look up the JoinConditions dictionary by column
    ''' name first.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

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

        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and this wrapper's caches together. The caches would
        ''' otherwise keep returning conditions that were removed from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumMven_mvi_J = Nothing
            _CodDescCon_mvi_J = Nothing
            _CAP_mvi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' Stripping "@" makes the key equal the plain column name. A condition added here
                ' with FromJoinClause Nothing is therefore the same dictionary entry that the
                ' TearOff property of that column finds.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The lookup key is ColumnNames.NumMven_mvi, which is "NumMven_mvi". That is the same
            ''' key AddJoinCondition(Nothing, Parameters.NumMven_mvi) computes, so the two paths
            ''' share one condition.
            ''' </summary>
            Public ReadOnly Property NumMven_mvi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMven_mvi) Then
                        condition = _clause.JoinConditions(ColumnNames.NumMven_mvi)
                    Else
                        condition = New JoinCondition(ColumnNames.NumMven_mvi, Parameters.NumMven_mvi, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVendaImposto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodDescCon_mvi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodDescCon_mvi) Then
                        condition = _clause.JoinConditions(ColumnNames.CodDescCon_mvi)
                    Else
                        condition = New JoinCondition(ColumnNames.CodDescCon_mvi, Parameters.CodDescCon_mvi, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVendaImposto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CAP_mvi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CAP_mvi) Then
                        condition = _clause.JoinConditions(ColumnNames.CAP_mvi)
                    Else
                        condition = New JoinCondition(ColumnNames.CAP_mvi, Parameters.CAP_mvi, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVendaImposto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Public ReadOnly Property NumMven_mvi() As JoinCondition
            Get
                If _NumMven_mvi_J Is Nothing Then
                    _NumMven_mvi_J = TearOff.NumMven_mvi
                End If
                Return _NumMven_mvi_J
            End Get
        End Property

        Public ReadOnly Property CodDescCon_mvi() As JoinCondition
            Get
                If _CodDescCon_mvi_J Is Nothing Then
                    _CodDescCon_mvi_J = TearOff.CodDescCon_mvi
                End If
                Return _CodDescCon_mvi_J
            End Get
        End Property

        Public ReadOnly Property CAP_mvi() As JoinCondition
            Get
                If _CAP_mvi_J Is Nothing Then
                    _CAP_mvi_J = TearOff.CAP_mvi
                End If
                Return _CAP_mvi_J
            End Get
        End Property

        Private _NumMven_mvi_J As JoinCondition = Nothing
        Private _CodDescCon_mvi_J As JoinCondition = Nothing
        Private _CAP_mvi_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Join list registered with the query by the entity's Joins property. The Shadows indexer
    ''' hides the base item type and hands out JoinClause wrappers instead.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it. Each successful lookup returns a new JoinClause over the same stored
        ''' JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' ADODB parameter factories, one per column. Each property calls CriaADODBAParameter on every
    ''' read instead of caching a parameter. The name is the column name with an "@" prefix, which
    ''' GetInsertCommand and AddJoinCondition strip to get the column back.
    ''' </summary>
    <ComVisible(False)> 
    Public class Parameters 
        
        Public Shared ReadOnly Property NumMven_mvi As UAUADODB.Parameter
            Get
                ' The Int parameter is given size 0, while the VarChar parameters below carry the
                ' column widths 5 and 30.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMven_mvi", SqlDbType.Int , 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDescCon_mvi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDescCon_mvi", SqlDbType.VarChar , 5)
            End Get
        End Property

        Public Shared ReadOnly Property CAP_mvi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_mvi", SqlDbType.VarChar , 30)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the same column names as the ColumnNames constants, but as instance properties of a
    ''' COM class. Callers reach it through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public class ModeloVendaImpostoColumnNames

        Public ReadOnly Property NumMven_mvi() As String
            Get
                Return ColumnNames.NumMven_mvi
            End Get
        End Property

        Public ReadOnly Property CodDescCon_mvi() As String
            Get
                Return ColumnNames.CodDescCon_mvi
            End Get
        End Property

        Public ReadOnly Property CAP_mvi() As String
            Get
                Return ColumnNames.CAP_mvi
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Column-name constants used as keys in field access, null checks and join-condition lookups.
    ''' They must match the parameter names without the "@".
    ''' </summary>
    <ComVisible(False)> 
    Public class ColumnNames
        
        Public Const NumMven_mvi As String = "NumMven_mvi"
        Public Const CodDescCon_mvi As String = "CodDescCon_mvi"
        Public Const CAP_mvi As String = "CAP_mvi"

    End Class

        ''' <summary>
        ''' Created on first call and then reused, so each entity hands out a single
        ''' ModeloVendaImpostoColumnNames instance.
        ''' </summary>
        Public Function ColumnNamesCOM() As ModeloVendaImpostoColumnNames
            If _columnNamesCOM Is Nothing Then
                _columnNamesCOM = New ModeloVendaImpostoColumnNames()
            End If

            Return _columnNamesCOM
        End Function

        Private _columnNamesCOM As ModeloVendaImpostoColumnNames
#End Region	

#Region "StringPropertyNames"

    ''' <summary>
    ''' Each value is the name of the matching s_ string property defined further down, not a
    ''' database column name.
    ''' </summary>
    <ComVisible(False)> 
    Public class PropertyNames
        
        Public Const NumMven_mvi As String = "s_NumMven_mvi"
        Public Const CodDescCon_mvi As String = "s_CodDescCon_mvi"
        Public Const CAP_mvi As String = "s_CAP_mvi"

    End Class
#End Region		
    
#Region "ColumnProperties"
        ''' <summary>
        ''' Reads and writes go through MyBase.GetField, which is given the column's slot in fields
        ''' together with the column name. The typed value is then read or written on the current
        ''' row.
        ''' </summary>
        Public Overridable Property NumMven_mvi As Integer 
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMven_mvi, ColumnNames.NumMven_mvi))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumMven_mvi, ColumnNames.NumMven_mvi), Value)
            End Set
        End Property

        Public Overridable Property CodDescCon_mvi As String 
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodDescCon_mvi, ColumnNames.CodDescCon_mvi))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodDescCon_mvi, ColumnNames.CodDescCon_mvi), Value)
            End Set
        End Property

        Public Overridable Property CAP_mvi As String 
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CAP_mvi, ColumnNames.CAP_mvi))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CAP_mvi, ColumnNames.CAP_mvi), Value)
            End Set
        End Property


#End Region  

#Region "String Properties"

        ''' <summary>
        ''' String view of the integer column. A null column reads as String.Empty, and assigning
        ''' String.Empty sets the column to null. Any other text is converted by SetIntegerAsString
        ''' and stored through the typed NumMven_mvi setter.
        ''' </summary>
        Public Overridable Property s_NumMven_mvi As String 
            Get
                If Me.IsColumnNull(ColumnNames.NumMven_mvi) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMven_mvi, ColumnNames.NumMven_mvi))
                End If
            End Get
            Set(ByVal Value As String)
                ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
                ' also sets the column to null.
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumMven_mvi)
                Else
                    NumMven_mvi = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null mapping as s_NumMven_mvi. Because of it, an empty string can never be stored
        ''' in CodDescCon_mvi through this property; it always becomes null.
        ''' </summary>
        Public Overridable Property s_CodDescCon_mvi As String 
            Get
                If Me.IsColumnNull(ColumnNames.CodDescCon_mvi) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDescCon_mvi, ColumnNames.CodDescCon_mvi))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.CodDescCon_mvi)
                Else
                    CodDescCon_mvi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null mapping as s_CodDescCon_mvi. Assigning "" or Nothing to s_CAP_mvi sets CAP_mvi
        ''' to null instead of storing an empty string.
        ''' </summary>
        Public Overridable Property s_CAP_mvi As String 
            Get
                If Me.IsColumnNull(ColumnNames.CAP_mvi) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CAP_mvi, ColumnNames.CAP_mvi))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.CAP_mvi)
                Else
                    CAP_mvi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


#End Region

#Region "Where Clause"
        ''' <summary>
        ''' One WhereClause is kept per entity. Its cached parameters therefore stay in the query
        ''' across reads until WhereClauseReset is called.
        ''' </summary>
        Public ReadOnly Property Where As WhereClause
            Get
                If _whereClause Is Nothing Then
                    _whereClause = New WhereClause(Me)
                End If
        
                Return Me._whereClause
            End Get
        End Property

        ''' <summary>
        ''' One AggregateClause is kept per entity, with the same lifetime rule as Where.
        ''' </summary>
        Public ReadOnly Property Aggregate As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
        
                Return Me._aggregateClause
            End Get
        End Property

        Private _whereClause As WhereClause = Nothing
        Private _aggregateClause As AggregateClause = Nothing    
#End Region	

#Region "Command Methods"
        ''' <summary>
        ''' Column names are taken from the parameters that CreateParameters appends, in that order.
        ''' The resulting text is INSERT INTO [ModeloVendaImposto]
        ''' ([NumMven_mvi],[CodDescCon_mvi],[CAP_mvi]) VALUES (?,?,?), and its positional
        ''' placeholders bind to the parameters in the same order.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command
            Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
            Dim Insert As new System.Text.StringBuilder()
            Dim Values As new System.Text.StringBuilder()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
           
            Me.CreateParameters(cmd)

            Dim param as UAUADODB.Parameter
            For Each param in cmd.Parameters
                Insert.Append("[")
                Insert.Append(param.Name.Replace("@",""))
                Insert.Append("],")
                Values.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma that the loop leaves after the last
            ' column and after the last "?".
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Insert.ToString(0, Insert.Length - 1), Values.ToString(0, Values.Length - 1))

            Return cmd
        End Function

        ''' <summary>
        ''' The update text comes from MyBase.GetSQLUpdate, which is given the same three parameters
        ''' CreateParameters appends. Column order is therefore shared with the insert.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
            Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

                
            Me.CreateParameters(cmd)

            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            Return cmd
        End Function

        ''' <summary>
        ''' Only the two key parameters are appended, because the delete matches on the key alone.
        ''' The command text starts with the declaration that CriaDeclaracaoParametros builds from
        ''' those parameters, followed by the DELETE with MyBase.GetWherePrimaryKey as its
        ''' condition.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            Dim sqlText as New System.Text.StringBuilder()
            Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.NumMven_mvi)
            cmd.Parameters.Append(Parameters.CodDescCon_mvi)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros( cmd )

                cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

                    Return cmd

        End Function

        ''' <summary>
        ''' The append order here decides the column order in the insert text and the binding order
        ''' of its "?" placeholders. Reordering these lines changes both together.
        ''' </summary>
        Private sub CreateParameters(ByVal cmd As UAUADODB.Command )

            cmd.Parameters.Append(Parameters.NumMven_mvi)
            cmd.Parameters.Append(Parameters.CodDescCon_mvi)
            cmd.Parameters.Append(Parameters.CAP_mvi)

        End Sub
#End Region			

#Region "Primary Key"

        ''' <summary>
        ''' Composite key of CodDescCon_mvi and NumMven_mvi. LoadByPrimaryKey, both Delete overloads
        ''' and ValidaDELETE take the key in this same order.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return new String() {"CodDescCon_mvi" , "NumMven_mvi" }
        End Function

#End Region	

#Region "Fields Collection"

        ''' <summary>
        ''' Holds one Field slot per column. The column properties pass these slots to
        ''' MyBase.GetField on every read and write.
        ''' </summary>
        Private class MyFields
    
            Public Property NumMven_mvi As UAUADODB.Field 
            Public Property CodDescCon_mvi As UAUADODB.Field 
            Public Property CAP_mvi As UAUADODB.Field 
        End Class
        Private fields As MyFields = New MyFields()

#End Region		

#Region "Source of Query"

            Public Sub New() 
                MyBase.QuerySource = "ModeloVendaImposto"
            End Sub

#End Region	

#Region "AddNew"
        ''' <summary>
        ''' Only calls the base AddNew. The overload AddNew(objModeloVendaImpostoInfo) below builds
        ''' on that base call.
        ''' </summary>
        Public Overrides Sub AddNew()
        MyBase.AddNew()
        End Sub

#End Region	

#Region "LoadAll"

		    ''' <summary>
		    ''' Loads every row with no parameters. The result is whatever MyBase.LoadFromSql
		    ''' returns for that query.
		    ''' </summary>
		    Public Function LoadAll() As Boolean 
			    Dim _params As ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _params) 
		    End Function

#End Region

#Region "Load By Primary Key"

        ''' <summary>
        ''' Fills a ListDictionary that maps each key Parameter to its value. The SQL text starts
        ''' with the declaration built from that dictionary, then SELECT * FROM the table with
        ''' MyBase.GetWherePrimaryKey as the condition. The result is that of MyBase.LoadFromSql.
        ''' </summary>
        Public Overridable function LoadByPrimaryKey(ByVal CodDescCon_mvi As String , ByVal NumMven_mvi As Integer ) As Boolean

            Dim parametros as ListDictionary = New ListDictionary()
            dim sql as String = ""
            parametros.Add(Parameters.NumMven_mvi, NumMven_mvi)
            parametros.Add(Parameters.CodDescCon_mvi, CodDescCon_mvi)

        sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        sql += "SELECT * " + _
                      "FROM [" + Me.QuerySource + "]" + _
                      " WHERE " 
            
            sql += MyBase.GetWherePrimaryKey
            Return MyBase.LoadFromSql(sql, parametros)

        End Function

#End Region

#Region "Item"

        Public Sub Item(ByVal Index As Integer)

            Dim i As Integer

            ' Indexes at or past RowCount move to the last row, and negative indexes go to the
            ' first row. With RowCount 3, Index 2 does two MoveNext calls and lands on the third
            ' row. Index 5 does two calls and ends on the last row.
            If Index >= MyBase.RowCount Then
                MyBase.Rewind()
                ' The loop runs RowCount - 1 times. With RowCount 0 or 1 its body never runs, so
                ' Item(0) on an empty set falls into this branch and only rewinds.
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

#End Region

#Region "Properties"


        ''' <summary>
        ''' The proxy is created and passed to Query.SetJoins only on the first read. Later reads
        ''' return the same object, so joins added through it stay registered with the query.
        ''' </summary>
        Public ReadOnly Property Joins As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If

                Return _joins
            End Get
        End Property

        Private _joins As JoinsProxy = Nothing


#End Region
#Region "Valida Dados"
	        	
	    ''' <summary>
	    ''' Only the required-field check runs here. A plain Throw rethrows the same exception with
	    ''' its stack trace.
	    ''' </summary>
	    Private Sub ValidaDados(ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)
	    Try

		    Call ValidaDadosNotNull(objModeloVendaImpostoInfo)

	    Catch ex As Exception
		    Throw 
	    End Try
	    End Sub
    
#End Region

#Region "Valida Delete"
	        	
	    Private Sub ValidaDELETE(ByVal CodDescCon_mvi As String, ByVal NumMven_mvi As Integer )
	    Try

	    Catch ex As Exception
		    Throw
	    End Try
	    End Sub
    
#End Region

#Region "Valida Campos Obrigatórios"


	    ''' <summary>
	    ''' Builds a comma-terminated list of required string fields that are Nothing. If both are
	    ''' Nothing, the list is "CodDescCon_mvi,CAP_mvi,". The test is Is Nothing, so an empty
	    ''' string passes.
	    ''' </summary>
	    Private Sub ValidaDadosNotNull(ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)

		    dim strCampos As String = ""

		    Try

                    If objModeloVendaImpostoInfo.CodDescCon_mvi Is Nothing Then strCampos += "CodDescCon_mvi,"
                    If objModeloVendaImpostoInfo.CAP_mvi Is Nothing Then strCampos += "CAP_mvi,"

			    if strCampos <> "" Then
				    ' The exception carries the list of missing fields, and any non-empty list
				    ' raises it.
				    throw New ExceptionValoresInvalidos("", strCampos)
			    End If

		    Catch ex As Exception
			        Throw
		    End Try

	    End Sub

#End Region    

#Region "Add New"
	    ''' <summary>
	    ''' Acts as add-or-update on the loaded rows. When rows are loaded and the view is not at
	    ''' EOF after FindByPrimaryKey, the three fields are written into the row the view is on. A
	    ''' new row is added only when FindByPrimaryKey leaves the view at EOF or when nothing is
	    ''' loaded. Validation runs first, so a failing Info changes no row.
	    ''' </summary>
	    Public Overloads Sub AddNew(ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)

	    Try

		    Call ValidaDados(objModeloVendaImpostoInfo)

            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objModeloVendaImpostoInfo)
                If Me.DefaultView.EOF Then
                    Call MyBase.AddNew()
                End If
            Else
                Call MyBase.AddNew()
            End If

                ' These assignments go to whichever row is current after the branch above, either
                ' the existing row with the same key or the one just added.
                Me.NumMven_mvi = objModeloVendaImpostoInfo.NumMven_mvi
                Me.CodDescCon_mvi = objModeloVendaImpostoInfo.CodDescCon_mvi
                Me.CAP_mvi = objModeloVendaImpostoInfo.CAP_mvi

	    Catch ex As Exception
		    Throw
	    End Try
	    End Sub
#End Region

#Region "INSERT Método Criado Pelo UAUBuilderPro"
	    ''' <summary>
	    ''' Validation runs before MyBase.Insert, so an Info with a null CodDescCon_mvi or CAP_mvi
	    ''' raises ExceptionValoresInvalidos and nothing is inserted.
	    ''' </summary>
	    Public Sub Insert (ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)
	    Try

		    Call ValidaDados(objModeloVendaImpostoInfo)

		    Call MyBase.Insert(objModeloVendaImpostoInfo)

	    Catch ex As Exception
	            Throw 
	    End Try
	    End Sub
#End Region

#Region "ALTER Método Criado Pelo UAUBuilderPro"
	    ''' <summary>
	    ''' Same order as Insert: required fields are checked, then MyBase.Alter receives the whole
	    ''' Info.
	    ''' </summary>
	    Public Sub Alter (ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)
	    Try

		    Call ValidaDados(objModeloVendaImpostoInfo)

		    Call MyBase.Alter(objModeloVendaImpostoInfo)

	    Catch ex As Exception
		    Throw 
	    End Try
	    End Sub
#End Region

#Region "DELETE Método Criado Pelo UAUBuilderPro"
	    ''' <summary>
	    ''' Wraps the key in a new Info that has only NumMven_mvi and CodDescCon_mvi set, with
	    ''' CAP_mvi left at its default, and passes it to the Info overload. ValidaDELETE runs here
	    ''' and again in that overload.
	    ''' </summary>
	    Public Sub Delete (ByVal CodDescCon_mvi As String, ByVal NumMven_mvi As Integer )

	        Try
		        Call ValidaDELETE(CodDescCon_mvi, NumMven_mvi )

                Dim objModeloVendaImpostoInfo As New ModeloVendaImpostoInfo

                    objModeloVendaImpostoInfo.NumMven_mvi = NumMven_mvi
                    objModeloVendaImpostoInfo.CodDescCon_mvi = CodDescCon_mvi

            Call Delete(objModeloVendaImpostoInfo)

            Catch ex As Exception
				    Throw 
			
	        End Try
	    End Sub

	    ''' <summary>
	    ''' Deletes through MyBase.Delete first. When rows are loaded, the matching row is then also
	    ''' removed from the local recordset between ArmazenarPosicaoEFiltro and
	    ''' RestaurarPosicaoFiltro. Nothing local is touched when RowCount is 0.
	    ''' </summary>
	    Public Sub Delete (ByVal objModeloVendaImpostoInfo as ModeloVendaImpostoInfo)

	        Dim objModeloVendaImposto As New ModeloVendaImposto()

	        Try
		        Call ValidaDELETE(objModeloVendaImpostoInfo.CodDescCon_mvi, objModeloVendaImpostoInfo.NumMven_mvi )

                MyBase.Delete(objModeloVendaImpostoInfo)

                If Me.RowCount <> 0 Then

                    'Para manter a posicão e o filtro do Combo
                    Call Me.ArmazenarPosicaoEFiltro()

                    'Para Deletar o Item do Combo
                    Dim objModeloVendaImpostoKey As New ModeloVendaImpostoInfo
                        objModeloVendaImpostoKey.NumMven_mvi = objModeloVendaImpostoInfo.NumMven_mvi
                        objModeloVendaImpostoKey.CodDescCon_mvi = objModeloVendaImpostoInfo.CodDescCon_mvi

                    ' The lookup uses a new Info holding only the two key values, so it matches on
                    ' the key whatever CAP_mvi was in the Info passed in.
                    FindByPrimaryKey(objModeloVendaImpostoKey)

                    ' If the key is not among the loaded rows, nothing is removed locally, but the
                    ' stored position and filter are still restored afterwards.
                    If Not Me.DefaultView.EOF Then

                        ' Both calls use adAffectCurrent, so only the row that FindByPrimaryKey
                        ' found is deleted and accepted in the local set.
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                
                    End If

                    'Para Restaurar o Filtro e Posição atual
                    Call RestaurarPosicaoFiltro()

                End If

		    Catch ex As Exception
			        Throw
		
	        End Try

	    End Sub
#End Region

#Region "Get Info Method"

        ''' <summary>
        ''' Copies the current row into a new Info, the reverse of what
        ''' AddNew(objModeloVendaImpostoInfo) writes.
        ''' </summary>
        Public Function GetInfoData() As ModeloVendaImpostoInfo

            Dim objModeloVendaImpostoInfo As New ModeloVendaImpostoInfo()

            ' The fields are copied only when there is a current row, that is, when the view
            ' is at neither BOF nor EOF. Otherwise the returned Info keeps its default values.
            If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

                objModeloVendaImpostoInfo.NumMven_mvi = Me.NumMven_mvi
                objModeloVendaImpostoInfo.CodDescCon_mvi = Me.CodDescCon_mvi
                objModeloVendaImpostoInfo.CAP_mvi = Me.CAP_mvi

            End If

            Return objModeloVendaImpostoInfo

        End Function

#End Region

    End Class
