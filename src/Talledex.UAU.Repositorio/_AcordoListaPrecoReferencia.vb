' Maps one table, named by QuerySource, to an ADO recordset entity. It supplies typed and
' string-based column properties, lazily built Where, Aggregate and Join helpers that register
' parameters on the shared Query object, and the SQL command builders the base entity calls to
' insert, update and delete. Where, Aggregate and Joins each cache one helper per entity instance,
' so repeated access keeps adding to the same query state until the matching reset or clear is
' called. The Info-object methods validate first, then delegate to the base class. After a
' database delete, the row is also removed from the loaded recordset so the local view matches the
' table.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the entity, so the only instances are of a derived class such as
''' AcordoListaPrecoReferencia, which Delete itself creates.
''' </summary>
Public MustInherit Class _AcordoListaPrecoReferencia
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Constructor"
    Public Sub New()
        ' Every SQL string built in this class reads the table name from QuerySource, so this
        ' assignment must happen before any load or command is built.
        Me.QuerySource = "AcordoListaPrecoReferencia"
    End Sub

#End Region

#Region "AddNew"


    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll"

    ''' <summary>
    ''' Returns whatever the base LoadFromSql reports; no parameters are needed, so Nothing is
    ''' passed instead of an empty dictionary.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "LoadByPrimaryKey"
    ''' <summary>
    ''' Loads at most the row whose single key column Num_aclpr equals the argument, by sending a
    ''' parameter declaration prefix followed by a SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_aclpr As Int32) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim sqlAccess As String

        Dim wherePK As String = ""

        parameters.Add(_AcordoListaPrecoReferencia.Parameters.Num_aclpr, Num_aclpr)

        sqlAccess = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePK is still empty here, so this text ends at "WHERE "; the key condition from
        ' GetWherePrimaryKey is appended only in the LoadFromSql call below.
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK
        wherePK = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess + wherePK, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNamesCOM"

    Private al As _AcordoListaPrecoReferencia.AcordoListaPrecoReferenciaColumnNames
    ''' <summary>
    ''' Lazily creates one column-name wrapper and hands back that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcordoListaPrecoReferenciaColumnNames
        If (al Is Nothing) Then al = New AcordoListaPrecoReferenciaColumnNames()
        Return al
    End Function

#End Region

#Region "Properties"
    Public Overridable Property Num_aclpr() As Int32
        Get
            ' Passes the per-column Field slot held in fields, together with the column name, to
            ' GetField; the base then reads the value as an integer.
            Return MyBase.GetInteger(Me.GetField(fields.Num_aclpr, "Num_aclpr"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(fields.Num_aclpr, "Num_aclpr"), Value)
        End Set
    End Property
    Public Overridable Property NumAc_aclpr() As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumAc_aclpr, "NumAc_aclpr"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(fields.NumAc_aclpr, "NumAc_aclpr"), Value)
        End Set
    End Property
    Public Overridable Property NumLista_aclpr() As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumLista_aclpr, "NumLista_aclpr"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(fields.NumLista_aclpr, "NumLista_aclpr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_aclpr in which a database null and an empty string stand for each other.
    ''' </summary>
    Public Overridable Property s_Num_aclpr() As String
        Get
            If MyBase.IsColumnNull("Num_aclpr") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_aclpr, "Num_aclpr"))
        End Get
        Set(ByVal Value As String)
            ' An empty string stores a null. Any other text goes through SetIntegerAsString and
            ' then the typed setter, so "12" ends up as the integer 12 in the column.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_aclpr")
            Else
                Me.Num_aclpr = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-and-empty mapping as s_Num_aclpr, applied to the NumAc_aclpr column.
    ''' </summary>
    Public Overridable Property s_NumAc_aclpr() As String
        Get
            If MyBase.IsColumnNull("NumAc_aclpr") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumAc_aclpr, "NumAc_aclpr"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAc_aclpr")
            Else
                Me.NumAc_aclpr = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-and-empty mapping as s_Num_aclpr, applied to the NumLista_aclpr column.
    ''' </summary>
    Public Overridable Property s_NumLista_aclpr() As String
        Get
            If MyBase.IsColumnNull("NumLista_aclpr") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumLista_aclpr, "NumLista_aclpr"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumLista_aclpr")
            Else
                Me.NumLista_aclpr = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds one Field slot per column; every typed property passes its slot to GetField.
    ''' </summary>
    Private fields As New MyFields

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query; each column gets one cached parameter, and
    ''' TearOff is available when more than one condition on the same column is needed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read builds a new Equal WhereParameter and registers it on the query, so
        ''' reading the same property twice adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_aclpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_AcordoListaPrecoReferencia.ColumnNames.Num_aclpr, _AcordoListaPrecoReferencia.Parameters.Num_aclpr, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so simply reading the property
                    ' changes the query even if the returned parameter is never used.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAc_aclpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_AcordoListaPrecoReferencia.ColumnNames.NumAc_aclpr, _AcordoListaPrecoReferencia.Parameters.NumAc_aclpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLista_aclpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_AcordoListaPrecoReferencia.ColumnNames.NumLista_aclpr, _AcordoListaPrecoReferencia.Parameters.NumLista_aclpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first use and reused afterwards; it holds a back-reference to this clause so
        ''' it can reach _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first tear-off parameter, so repeated reads of Where.Num_aclpr return the
        ''' same object and register it only once.
        ''' </summary>
        Public ReadOnly Property Num_aclpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If Me._Num_aclpr_W Is Nothing Then
                    Me._Num_aclpr_W = TearOff.Num_aclpr
                End If
                Return Me._Num_aclpr_W
            End Get
        End Property

        Public ReadOnly Property NumAc_aclpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If Me._NumAc_aclpr_W Is Nothing Then
                    Me._NumAc_aclpr_W = TearOff.NumAc_aclpr
                End If
                Return Me._NumAc_aclpr_W
            End Get
        End Property

        Public ReadOnly Property NumLista_aclpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If Me._NumLista_aclpr_W Is Nothing Then
                    Me._NumLista_aclpr_W = TearOff.NumLista_aclpr
                End If
                Return Me._NumLista_aclpr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters as well as the query's list; otherwise the next read would
        ''' return a parameter that was already flushed from the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_aclpr_W = Nothing
            Me._NumAc_aclpr_W = Nothing
            Me._NumLista_aclpr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
            Private _entity As Talledex.UAU.DAL.BusinessEntity
             Private _tearOff As TearOffWhereParameter
            Private _Num_aclpr_W As Talledex.UAU.DAL.WhereParameter  = Nothing
            Private _NumAc_aclpr_W As Talledex.UAU.DAL.WhereParameter  = Nothing
            Private _NumLista_aclpr_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        End Class

    Private _whereClause As _AcordoListaPrecoReferencia.WhereClause = Nothing
    Public ReadOnly Property Where() As _AcordoListaPrecoReferencia.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _AcordoListaPrecoReferencia.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: cached per column, with TearOff giving a new
    ''' registered parameter on each read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


    ''' <summary>
    ''' Each read creates an AggregateParameter for the column and adds it to the query's aggregate
    ''' list.
    ''' </summary>
    Public ReadOnly Property Num_aclpr() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aclpr, Parameters.Num_aclpr)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumAc_aclpr() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAc_aclpr, Parameters.NumAc_aclpr)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumLista_aclpr() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_aclpr, Parameters.NumLista_aclpr)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property


            Private _clause as AggregateClause
        End Class
#End Region	

    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
        Me._entity = entity
    End Sub
    
        ''' <summary>
        ''' Built lazily and reused; it keeps this clause so its properties can reach _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property


        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so repeated reads add it to the
        ''' query only once.
        ''' </summary>
        Public ReadOnly Property Num_aclpr() As AggregateParameter 
            Get
                    If Me._Num_aclpr_W Is Nothing Then
                        Me._Num_aclpr_W = TearOff.Num_aclpr
                    End If
                Return Me._Num_aclpr_W
            End Get
        End Property

        Public ReadOnly Property NumAc_aclpr() As AggregateParameter 
            Get
                    If Me._NumAc_aclpr_W Is Nothing Then
                        Me._NumAc_aclpr_W = TearOff.NumAc_aclpr
                    End If
                Return Me._NumAc_aclpr_W
            End Get
        End Property

        Public ReadOnly Property NumLista_aclpr() As AggregateParameter 
            Get
                    If Me._NumLista_aclpr_W Is Nothing Then
                        Me._NumLista_aclpr_W = TearOff.NumLista_aclpr
                    End If
                Return Me._NumLista_aclpr_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the three caches together with the query's aggregate list so later reads register
        ''' fresh parameters.
        ''' </summary>
        Public Sub AggregateClauseReset()

                Me._Num_aclpr_W = Nothing
                Me._NumAc_aclpr_W = Nothing
                Me._NumLista_aclpr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Private _Num_aclpr_W As AggregateParameter = Nothing
        Private _NumAc_aclpr_W As AggregateParameter = Nothing
        Private _NumLista_aclpr_W As AggregateParameter = Nothing
    End Class


    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' One AggregateClause per entity, created on first access and bound to this entity's Query.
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

#Region "SqlAccessHelper"

    ''' <summary>
    ''' The key column is an identity, so it is left out of the column list and read back through an
    ''' output parameter instead.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strColumns As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_aclpr last, and the positional ? markers depend on that
        ' order: the two column markers come first, and the final ? receives SCOPE_IDENTITY().
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters

            ' Parameter names carry an @ prefix, which is removed to get the bracketed column
            ' name, so @NumAc_aclpr becomes [NumAc_aclpr].
            If p.Name <> Parameters.Num_aclpr.Name then
                strColumns.Append("[")
                strColumns.Append(p.Name.Replace("@", ""))
                strColumns.Append("],")
                strValues.Append("?,")
            End If
        Next

        Dim identityParameter As Parameter = New ParameterClass()
        ' Marking the key parameter as output lets the value assigned by SCOPE_IDENTITY() come
        ' back on the command after execution.
        cmd.Parameters.Item(Parameters.Num_aclpr.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma. With this table the text becomes
        ' INSERT INTO [AcordoListaPrecoReferencia] ([NumAc_aclpr],[NumLista_aclpr]) VALUES (?,?)
        ' followed by SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Supplies all three parameters, key included, and leaves building the UPDATE text to the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Needs only the key parameter; the declaration prefix built from it comes before the DELETE
    ''' text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_aclpr)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
         Return cmd
    End Function

    ''' <summary>
    ''' The order matters to GetInsertCommand: the non-key columns must come before Num_aclpr so the
    ''' positional markers line up.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumAc_aclpr)
        cmd.Parameters.Append(Parameters.NumLista_aclpr)
        cmd.Parameters.Append(Parameters.Num_aclpr)
    End Sub

    ''' <summary>
    ''' The key has one column, and that column is also the identity reported below, which is why
    ''' inserts omit it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aclpr"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_aclpr"
    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
    ''' Index 2 rewinds and moves twice, landing on the third row. Zero or a negative index
    ''' stays on the first row. An index of RowCount or more steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 every index lands here; Rewind runs and the loop bound of -2 means no
        ' MoveNext happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            ' Runs RowCount - 1 times from the first row, so with 5 rows it moves four times and
            ' stops on the fifth.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
                Exit Sub
            End If
            MyBase.Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "JoinClause Implementation"
    ''' <summary>
    ''' Wraps a JoinParameter from the query and exposes per-column join conditions, caching each
    ''' one the first time it is read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, these properties look the condition up by column name first,
        ''' so repeated reads return the existing condition instead of adding a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_aclpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_aclpr") Then
                        where = _clause.JoinConditions("Num_aclpr")
                    Else
                        ' New conditions use Equal and are tagged with this table's name; the
                        ' literal key "Num_aclpr" must match the key that AddJoinCondition stores
                        ' under, or the lookup above would miss.
                        where = New JoinCondition("Num_aclpr", _AcordoListaPrecoReferencia.Parameters.Num_aclpr, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoListaPrecoReferencia")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAc_aclpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumAc_aclpr") Then
                        where = _clause.JoinConditions("NumAc_aclpr")
                    Else
                        where = New JoinCondition("NumAc_aclpr", _AcordoListaPrecoReferencia.Parameters.NumAc_aclpr, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoListaPrecoReferencia")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLista_aclpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumLista_aclpr") Then
                        where = _clause.JoinConditions("NumLista_aclpr")
                    Else
                        where = New JoinCondition("NumLista_aclpr", _AcordoListaPrecoReferencia.Parameters.NumLista_aclpr, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoListaPrecoReferencia")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

#Region "Properties"
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            MyBase.New()
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the join parameter, adding a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
            
        End Sub

        ''' <summary>
        ''' Clears the cached conditions together with the dictionary, so the next property read
        ''' builds and registers a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_aclpr_J = Nothing
            Me._NumAc_aclpr_J = Nothing
            Me._NumLista_aclpr_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the condition key from the parameter name without its @. With no FromJoinClause
        ''' the key is just the column, for example NumAc_aclpr. Otherwise it is qualified by that
        ''' clause's alias, for example [x].[NumAc_aclpr] for alias x.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _condcol As String
            If FromJoinClause Is Nothing Then
                _condcol = ColumnParameter.Name.Replace("@", "")
            Else
                _condcol = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim _joinCond As JoinCondition
            ' Reusing an existing entry keeps one condition per key; in that case the Operand
            ' argument is ignored and the stored condition keeps its original operand.
            If _joinparameter.JoinConditions.ContainsKey(_condcol) Then
                _joinCond = _joinparameter.JoinConditions(_condcol)
            Else
                _joinCond = New JoinCondition(_condcol, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(_joinCond)
            End If

            Return _joinCond
        End Function

        ''' <summary>
        ''' The cache sits on top of the tear-off's own dictionary lookup, so the first read adds
        ''' the condition and later reads return it directly.
        ''' </summary>
        Public ReadOnly Property Num_aclpr() As JoinCondition
            Get
                If Me._Num_aclpr_J is Nothing Then
                    Me._Num_aclpr_J = Me.TearOff.Num_aclpr
                End If
                Return Me._Num_aclpr_J
            End Get
        End Property

        Public ReadOnly Property NumAc_aclpr() As JoinCondition
            Get
                If Me._NumAc_aclpr_J is Nothing Then
                    Me._NumAc_aclpr_J = Me.TearOff.NumAc_aclpr
                End If
                Return Me._NumAc_aclpr_J
            End Get
        End Property

        Public ReadOnly Property NumLista_aclpr() As JoinCondition
            Get
                If Me._NumLista_aclpr_J is Nothing Then
                    Me._NumLista_aclpr_J = Me.TearOff.NumLista_aclpr
                End If
                Return Me._NumLista_aclpr_J
            End Get
        End Property
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        Private _Num_aclpr_J As JoinCondition = Nothing
        Private _NumAc_aclpr_J As JoinCondition = Nothing
        Private _NumLista_aclpr_J As JoinCondition = Nothing

#End Region	

    End Class

    ''' <summary>
    ''' Indexer view over the query's join list that wraps the matching JoinParameter in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias. Each call builds a new JoinClause, so its caches
        ''' do not carry over between lookups, although the conditions stored on the underlying
        ''' JoinParameter do.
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

    ''' <summary>
    ''' Creates the proxy once and hands it to the query through SetJoins, so joins added later
    ''' through this property are the ones the query uses.
    ''' </summary>
    Public Overridable ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


    Private _joins As JoinsProxy = Nothing

#End Region


#Region "Validacoes"

    ''' <summary>
    ''' Bare Throw rethrows the caught exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo)
        Try 
            ValidaDadosNotNull(objAcordoListaPrecoReferenciaInfo)
        Catch ex As Exception
            Throw 
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_aclpr As Int32)

    End Sub

    ''' <summary>
    ''' Gathers messages in strMensagem and raises ExceptionValoresInvalidos only when the text is
    ''' not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo)

        Dim strMensagem As String = ""
        

        Try    
        
            If strMensagem <> "" Then  
                Throw New ExceptionValoresInvalidos("", strMensagem) 
            End If
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew"

    ''' <summary>
    ''' Puts the entity on a row for the given info: a matching row found by key when rows are
    ''' loaded, or otherwise a new row added through the base AddNew.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo)

        Try
            ValidaDados(objAcordoListaPrecoReferenciaInfo)

            If MyBase.RowCount <> 0 Then
                ' When the key is found, the current row is the existing one, and the assignments
                ' below overwrite its values instead of adding a row.
                MyBase.FindByPrimaryKey(objAcordoListaPrecoReferenciaInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' ''< AddNewNoNulls > 
            NumAc_aclpr = objAcordoListaPrecoReferenciaInfo.NumAc_aclpr
            ' Num_aclpr is not copied because it is the identity column and is assigned by the
            ' database on insert.
            NumLista_aclpr = objAcordoListaPrecoReferenciaInfo.NumLista_aclpr
            ' ''</ AddNewNoNulls > 

        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Returns the Num_aclpr read from the info object after the base Insert, so the caller gets
    ''' whatever key value that call leaves on the object.
    ''' </summary>
    Public Function Insert(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo) As Int32
        Try                
            ValidaDados(objAcordoListaPrecoReferenciaInfo)
            MyBase.Insert(objAcordoListaPrecoReferenciaInfo)
            Return objAcordoListaPrecoReferenciaInfo.Num_aclpr
        Catch ex As Exception
            Throw
        End Try
        
    End Function

#End Region        

#Region "Alter"

    ''' <summary>
    ''' Validates and then hands the whole info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo)
        Try                                
            ValidaDados(objAcordoListaPrecoReferenciaInfo)
            MyBase.Alter(objAcordoListaPrecoReferenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Wraps the key in an info object so both overloads share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal Num_aclpr As Int32)
        Try                
            ValidaDELETE(Num_aclpr)
            Dim objIndetifica as new AcordoListaPrecoReferenciaInfo
            
            objIndetifica.Num_aclpr = Num_aclpr
            Delete(objIndetifica)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the same row from the locally loaded recordset so the
    ''' loaded data matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objAcordoListaPrecoReferenciaInfo as AcordoListaPrecoReferenciaInfo)
        Dim businessEnitiy As New AcordoListaPrecoReferencia
        Try                
            ValidaDELETE(objAcordoListaPrecoReferenciaInfo.Num_aclpr)
            MyBase.Delete(objAcordoListaPrecoReferenciaInfo)
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' they are restored afterwards so the caller's view is unchanged.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objIdentifica as new AcordoListaPrecoReferenciaInfo
                objIdentifica.Num_aclpr = objAcordoListaPrecoReferenciaInfo.Num_aclpr
                MyBase.FindByPrimaryKey(objIdentifica)


                ' EOF after the search means the row was not among the loaded rows, so there is
                ' nothing to remove locally.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting only the current row commits the local removal without touching
                    ' pending changes on other rows.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    Public Function GetInfoData() As AcordoListaPrecoReferenciaInfo
        Dim oINfo as new AcordoListaPrecoReferenciaInfo
        ' False when BOF or EOF is set, that is, when there is no current row. In that case
        ' the returned info keeps its default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then                                    
           
            oINfo.Num_aclpr = Num_aclpr                                                                    
                        
            oINfo.NumAc_aclpr = NumAc_aclpr                                                                    
                        
            oINfo.NumLista_aclpr = NumLista_aclpr                                                                    
                                        
        End If
        Return oINfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Nothing is cached in this class; each read calls CriaADODBAParameter again with the @ name
    ''' and integer type.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 
    
        Public Shared ReadOnly Property Num_aclpr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aclpr", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumAc_aclpr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAc_aclpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLista_aclpr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_aclpr", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "AcordoListaPrecoReferenciaColumnNames"
    ''' <summary>
    ''' Gives COM clients instance properties that return the same strings as the shared ColumnNames
    ''' constants.
    ''' </summary>
    <ComClass()>
    Public Class AcordoListaPrecoReferenciaColumnNames

        Public ReadOnly Property Num_aclpr() As String
            Get
                Return ColumnNames.Num_aclpr
            End Get
        End Property
        Public ReadOnly Property NumAc_aclpr() As String
            Get
                Return ColumnNames.NumAc_aclpr
            End Get
        End Property
        Public ReadOnly Property NumLista_aclpr() As String
            Get
                Return ColumnNames.NumLista_aclpr
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Column names as constants; the where helpers use them to build conditions and the COM
    ''' wrapper returns them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames         
    
        Public Const Num_aclpr As String = "Num_aclpr"
        Public Const NumAc_aclpr As String = "NumAc_aclpr"
        Public Const NumLista_aclpr As String = "NumLista_aclpr"

    End Class
#End Region		

#Region "Private Methods "

    ''' <summary>
    ''' Holds one Field slot per column, used only as the first argument to GetField by the typed
    ''' and string properties.
    ''' </summary>
    Private Class MyFields            
        Public Property Num_aclpr As Field
        Public Property NumAc_aclpr As Field
        Public Property NumLista_aclpr As Field
    End Class

#End Region	

End Class '_AcordoListaPrecoReferencia
