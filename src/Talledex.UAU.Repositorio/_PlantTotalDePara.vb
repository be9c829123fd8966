' Maps the PlantTotalDePara table onto a SqlClientEntity: rows are loaded by SQL text, ADO
' commands are built for insert, update and delete, and each column is exposed as a typed property
' and as a string property. The six key columns drive LoadByPrimaryKey, the delete command and
' both Delete overloads. Nested Where, Aggregate and Join clause classes turn columns into
' parameters registered on the entity's Query, caching one per column until a reset clears the
' cache. ColumnNames and Parameters supply the names and ADO parameters that every other part
' builds on, and Info objects carry row values in and out.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Being MustInherit, this class is only instantiated through a derived class; Delete creates a
''' PlantTotalDePara, which is the type used that way in this file.
''' </summary>
Public MustInherit Class _PlantTotalDePara
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement built here and for every where condition
        ' registered, so it has to be set before any load or command is made.
        Me.QuerySource = "PlantTotalDePara"
    End Sub

    Public Overrides Sub AddNew()
        ' Forwards straight to the base; the overload taking an Info validates first and may reuse
        ' an existing row instead of adding one.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No placeholders appear in this statement, so no parameter list is passed.
        Dim parametros As ListDictionary = Nothing
        ' Selects every column of every row of the table; the result replaces whatever the base
        ' class loaded before.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments come in alphabetical order (Contrato first), but the parameters are added
    ''' below in column order (Empresa, Obra, Item, Serv, Prod, Contrato); callers must follow the
    ''' argument order, not the column order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Contrato_pltdp As Integer, ByVal Empresa_pltdp As Short, ByVal Item_pltdp As String, ByVal Obra_pltdp As String, ByVal Prod_pltdp As Integer, ByVal Serv_pltdp As String) As Boolean
        ' Each key is a Parameter built by the Parameters class and each value is the matching
        ' argument; a ListDictionary enumerates in insertion order, so the generated text follows
        ' the order of the Add calls.
        Dim parametros As ListDictionary = New ListDictionary()
        parametros.Add(Parameters.Empresa_pltdp, Empresa_pltdp)
        parametros.Add(Parameters.Obra_pltdp, Obra_pltdp)
        parametros.Add(Parameters.Item_pltdp, Item_pltdp)
        parametros.Add(Parameters.Serv_pltdp, Serv_pltdp)
        parametros.Add(Parameters.Prod_pltdp, Prod_pltdp)
        parametros.Add(Parameters.Contrato_pltdp, Contrato_pltdp)

        ' The text produced from the parameter list comes first in the statement, and the SELECT
        ' is appended after it, so both travel as a single command text.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' The table name is bracketed here so that a name containing special characters still
        ' parses.
        strSql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "
        ' The condition after WHERE comes from the base class; GetDeleteCommand ends with the same
        ' call, so loading and deleting filter on the same key text.
        Return MyBase.LoadFromSql(strSql & MyBase.GetWherePrimaryKey(), parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on first call and reused, so each entity hands out a single column-name object to
    ''' COM clients.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlantTotalDeParaColumnNames
        If _objColumnNamesCOM Is Nothing Then
            _objColumnNamesCOM = New PlantTotalDeParaColumnNames()
        End If
        Return _objColumnNamesCOM
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private _objColumnNamesCOM As PlantTotalDeParaColumnNames

#Region "Collection Properties"

    ''' <summary>
    ''' One UAUADODB.Field slot per table column, nine in all, in the same order as ColumnNames.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_pltdp As UAUADODB.Field
        Public Property Obra_pltdp As UAUADODB.Field
        Public Property Item_pltdp As UAUADODB.Field
        Public Property Serv_pltdp As UAUADODB.Field
        Public Property Prod_pltdp As UAUADODB.Field
        Public Property Contrato_pltdp As UAUADODB.Field
        Public Property PlanoContas_Pltdp As UAUADODB.Field
        Public Property UsrAlt_Pltdp As UAUADODB.Field
        Public Property DataAlt_Pltdp As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with each entity instance, so every entity has its own set of slots.
    ''' </summary>
    Private fields As New MyFields()

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each per-column property below registers a WhereParameter through TearOff on first read and
    ''' then returns the cached object, so repeated reads of one column touch a single condition and
    ''' add nothing more.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept to reach its Query and its QuerySource when conditions are
        ''' registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause and then reused; the tear-off itself keeps no cache, only the back
        ''' reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Every read of a property here builds a new WhereParameter with the Equal operand and
        ''' appends it to the entity's Query, so reading the same property twice registers two
        ''' conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pltdp() As WhereParameter
                Get
                    ' Column name from ColumnNames, a freshly built SmallInt parameter from
                    ' Parameters, and Equal as the operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pltdp, Parameters.Empresa_pltdp, WhereParameter.Operand.Equal)
                    ' The table name is passed with the condition, tying it to this entity's
                    ' QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pltdp() As WhereParameter
                Get
                    ' Same pattern for the VarChar(5) Obra_pltdp column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pltdp, Parameters.Obra_pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pltdp() As WhereParameter
                Get
                    ' Same pattern for the VarChar(50) Item_pltdp column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_pltdp, Parameters.Item_pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pltdp() As WhereParameter
                Get
                    ' Same pattern for the VarChar(10) Serv_pltdp column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_pltdp, Parameters.Serv_pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pltdp() As WhereParameter
                Get
                    ' Same pattern for the Int Prod_pltdp column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_pltdp, Parameters.Prod_pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pltdp() As WhereParameter
                Get
                    ' Same pattern for the Int Contrato_pltdp column, the last of the six key
                    ' columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_pltdp, Parameters.Contrato_pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlanoContas_Pltdp() As WhereParameter
                Get
                    ' PlanoContas_Pltdp is not a key column, but it can be filtered the same way
                    ' (VarChar 40).
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PlanoContas_Pltdp, Parameters.PlanoContas_Pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Pltdp() As WhereParameter
                Get
                    ' VarChar(8) column; it is registered like the key columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Pltdp, Parameters.UsrAlt_Pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Pltdp() As WhereParameter
                Get
                    ' DateTime column; the parameter is built with size 0 because the type has a
                    ' fixed size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Pltdp, Parameters.DataAlt_Pltdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference used to reach the outer clause's private _entity, which nested
            ''' classes are allowed to read.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff and so registers the condition with Query; later
        ''' reads return that same object until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_pltdp() As WhereParameter
            Get
                If _Empresa_pltdp_W Is Nothing Then
                    _Empresa_pltdp_W = TearOff.Empresa_pltdp
                End If
                Return _Empresa_pltdp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_pltdp, for Obra_pltdp.
        ''' </summary>
        Public ReadOnly Property Obra_pltdp() As WhereParameter
            Get
                If _Obra_pltdp_W Is Nothing Then
                    _Obra_pltdp_W = TearOff.Obra_pltdp
                End If
                Return _Obra_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Item_pltdp() As WhereParameter
            Get
                If _Item_pltdp_W Is Nothing Then
                    _Item_pltdp_W = TearOff.Item_pltdp
                End If
                Return _Item_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Serv_pltdp() As WhereParameter
            Get
                If _Serv_pltdp_W Is Nothing Then
                    _Serv_pltdp_W = TearOff.Serv_pltdp
                End If
                Return _Serv_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Prod_pltdp() As WhereParameter
            Get
                If _Prod_pltdp_W Is Nothing Then
                    _Prod_pltdp_W = TearOff.Prod_pltdp
                End If
                Return _Prod_pltdp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching for Contrato_pltdp; after a reset the next read registers a fresh
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Contrato_pltdp() As WhereParameter
            Get
                If _Contrato_pltdp_W Is Nothing Then
                    _Contrato_pltdp_W = TearOff.Contrato_pltdp
                End If
                Return _Contrato_pltdp_W
            End Get
        End Property

        Public ReadOnly Property PlanoContas_Pltdp() As WhereParameter
            Get
                If _PlanoContas_Pltdp_W Is Nothing Then
                    _PlanoContas_Pltdp_W = TearOff.PlanoContas_Pltdp
                End If
                Return _PlanoContas_Pltdp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Pltdp() As WhereParameter
            Get
                If _UsrAlt_Pltdp_W Is Nothing Then
                    _UsrAlt_Pltdp_W = TearOff.UsrAlt_Pltdp
                End If
                Return _UsrAlt_Pltdp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Pltdp() As WhereParameter
            Get
                If _DataAlt_Pltdp_W Is Nothing Then
                    _DataAlt_Pltdp_W = TearOff.DataAlt_Pltdp
                End If
                Return _DataAlt_Pltdp_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has no cached condition yet; the next read of its property will
        ''' register one.
        ''' </summary>
        Private _Empresa_pltdp_W As WhereParameter = Nothing
        Private _Obra_pltdp_W As WhereParameter = Nothing
        Private _Item_pltdp_W As WhereParameter = Nothing
        Private _Serv_pltdp_W As WhereParameter = Nothing
        Private _Prod_pltdp_W As WhereParameter = Nothing
        Private _Contrato_pltdp_W As WhereParameter = Nothing
        Private _PlanoContas_Pltdp_W As WhereParameter = Nothing
        Private _UsrAlt_Pltdp_W As WhereParameter = Nothing
        Private _DataAlt_Pltdp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed: flushing Query without clearing these caches would make later
        ''' reads return objects no longer registered, so their conditions would be silently
        ''' ignored; clearing the caches without flushing would leave the old conditions in the
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_pltdp_W = Nothing
            _Obra_pltdp_W = Nothing
            _Item_pltdp_W = Nothing
            _Serv_pltdp_W = Nothing
            _Prod_pltdp_W = Nothing
            _Contrato_pltdp_W = Nothing
            _PlanoContas_Pltdp_W = Nothing
            _UsrAlt_Pltdp_W = Nothing
            _DataAlt_Pltdp_W = Nothing
            ' Flushes every where parameter held by Query, including any added directly through
            ' TearOff that no cache ever held.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One clause per entity, created on first use, so the per-column caches live as long as the
    ''' entity does.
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
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: a per-column property caches the AggregateParameter that
    ''' TearOff first registers with Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause, like the where tear-off.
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
        ''' <summary>
        ''' Each read appends a new AggregateParameter to Query; unlike the where tear-off, no
        ''' operand and no table name are passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pltdp, Parameters.Empresa_pltdp)
                    ' AddAggregateParameter receives only the parameter, not QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pltdp, Parameters.Obra_pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_pltdp, Parameters.Item_pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_pltdp, Parameters.Serv_pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_pltdp, Parameters.Prod_pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_pltdp, Parameters.Contrato_pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlanoContas_Pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlanoContas_Pltdp, Parameters.PlanoContas_Pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Pltdp, Parameters.UsrAlt_Pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Pltdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Pltdp, Parameters.DataAlt_Pltdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference through which the outer clause's private _entity is reached.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers through TearOff; later reads return the cached object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_pltdp() As AggregateParameter
            Get
                If _Empresa_pltdp_W Is Nothing Then
                    _Empresa_pltdp_W = TearOff.Empresa_pltdp
                End If
                Return _Empresa_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Obra_pltdp() As AggregateParameter
            Get
                If _Obra_pltdp_W Is Nothing Then
                    _Obra_pltdp_W = TearOff.Obra_pltdp
                End If
                Return _Obra_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Item_pltdp() As AggregateParameter
            Get
                If _Item_pltdp_W Is Nothing Then
                    _Item_pltdp_W = TearOff.Item_pltdp
                End If
                Return _Item_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Serv_pltdp() As AggregateParameter
            Get
                If _Serv_pltdp_W Is Nothing Then
                    _Serv_pltdp_W = TearOff.Serv_pltdp
                End If
                Return _Serv_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Prod_pltdp() As AggregateParameter
            Get
                If _Prod_pltdp_W Is Nothing Then
                    _Prod_pltdp_W = TearOff.Prod_pltdp
                End If
                Return _Prod_pltdp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pltdp() As AggregateParameter
            Get
                If _Contrato_pltdp_W Is Nothing Then
                    _Contrato_pltdp_W = TearOff.Contrato_pltdp
                End If
                Return _Contrato_pltdp_W
            End Get
        End Property

        Public ReadOnly Property PlanoContas_Pltdp() As AggregateParameter
            Get
                If _PlanoContas_Pltdp_W Is Nothing Then
                    _PlanoContas_Pltdp_W = TearOff.PlanoContas_Pltdp
                End If
                Return _PlanoContas_Pltdp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Pltdp() As AggregateParameter
            Get
                If _UsrAlt_Pltdp_W Is Nothing Then
                    _UsrAlt_Pltdp_W = TearOff.UsrAlt_Pltdp
                End If
                Return _UsrAlt_Pltdp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Pltdp() As AggregateParameter
            Get
                If _DataAlt_Pltdp_W Is Nothing Then
                    _DataAlt_Pltdp_W = TearOff.DataAlt_Pltdp
                End If
                Return _DataAlt_Pltdp_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has not been added as an aggregate since the last reset.
        ''' </summary>
        Private _Empresa_pltdp_W As AggregateParameter = Nothing
        Private _Obra_pltdp_W As AggregateParameter = Nothing
        Private _Item_pltdp_W As AggregateParameter = Nothing
        Private _Serv_pltdp_W As AggregateParameter = Nothing
        Private _Prod_pltdp_W As AggregateParameter = Nothing
        Private _Contrato_pltdp_W As AggregateParameter = Nothing
        Private _PlanoContas_Pltdp_W As AggregateParameter = Nothing
        Private _UsrAlt_Pltdp_W As AggregateParameter = Nothing
        Private _DataAlt_Pltdp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes Query together, for the same reason as WhereClauseReset: a
        ''' cache entry surviving a flush would point at a parameter Query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_pltdp_W = Nothing
            _Obra_pltdp_W = Nothing
            _Item_pltdp_W = Nothing
            _Serv_pltdp_W = Nothing
            _Prod_pltdp_W = Nothing
            _Contrato_pltdp_W = Nothing
            _PlanoContas_Pltdp_W = Nothing
            _UsrAlt_Pltdp_W = Nothing
            _DataAlt_Pltdp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime.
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
    ''' The column list and the placeholders both come from the parameters that CreateParameters
    ''' appends, so the columns and the positional "?" marks always line up in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim cmds As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all nine parameters in column order; the loop below reads their names back from
        ' that collection.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            cmds.Append("[")
            ' Strips the prefix from each parameter name, so "@Obra_pltdp" becomes the column name
            ' "Obra_pltdp".
            cmds.Append(p.Name.Replace("@", ""))
            cmds.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma; with nine parameters the result is
        ' "INSERT INTO [PlantTotalDePara] ([Empresa_pltdp],…,[DataAlt_Pltdp]) VALUES
        ' (?,?,?,?,?,?,?,?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmds.ToString(0, cmds.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert, and lets the base GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

#Region "XXXDelete methods"

    ''' <summary>
    ''' Only the six key parameters are appended, in the same order LoadByPrimaryKey adds them, and
    ''' the WHERE text comes from the same base call.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' parameters
        cmd.Parameters.Append(Parameters.Empresa_pltdp)
        cmd.Parameters.Append(Parameters.Obra_pltdp)
        cmd.Parameters.Append(Parameters.Item_pltdp)
        cmd.Parameters.Append(Parameters.Serv_pltdp)
        cmd.Parameters.Append(Parameters.Prod_pltdp)
        cmd.Parameters.Append(Parameters.Contrato_pltdp)

        ' The text generated from the command's parameters is assigned first, and the DELETE is
        ' then appended to it with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function
#End Region

    ''' <summary>
    ''' Fixes the column order shared by insert and update. A new column must be added here, in
    ''' Parameters, in ColumnNames and in the properties, or inserts and updates will leave it out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_pltdp)
        cmd.Parameters.Append(Parameters.Obra_pltdp)
        cmd.Parameters.Append(Parameters.Item_pltdp)
        cmd.Parameters.Append(Parameters.Serv_pltdp)
        cmd.Parameters.Append(Parameters.Prod_pltdp)
        cmd.Parameters.Append(Parameters.Contrato_pltdp)
        cmd.Parameters.Append(Parameters.PlanoContas_Pltdp)
        cmd.Parameters.Append(Parameters.UsrAlt_Pltdp)
        cmd.Parameters.Append(Parameters.DataAlt_Pltdp)

    End Sub

    ''' <summary>
    ''' Dim x(5) gives indices 0 to 5, so six names; they come in the same alphabetical order as the
    ''' LoadByPrimaryKey and Delete arguments.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim strPrimaryKeyFields(5) As String
        strPrimaryKeyFields(0) = "Contrato_pltdp"
        strPrimaryKeyFields(1) = "Empresa_pltdp"
        strPrimaryKeyFields(2) = "Item_pltdp"
        strPrimaryKeyFields(3) = "Obra_pltdp"
        strPrimaryKeyFields(4) = "Prod_pltdp"
        strPrimaryKeyFields(5) = "Serv_pltdp"
        Return strPrimaryKeyFields
    End Function

#Region "Delete methods C#"
    ''' <summary>
    ''' Runs before Insert, Alter and AddNew(Info); any failure is rethrown with Throw, so the
    ''' original stack trace is kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Try
            ValidaDadosNotNull(objPlantTotalDeParaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called first by both Delete overloads with the six key values, before any row is touched.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Contrato_pltdp As Integer, ByVal Empresa_pltdp As Short, ByVal Item_pltdp As String, ByVal Obra_pltdp As String, ByVal Prod_pltdp As Integer, ByVal Serv_pltdp As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of each missing field into one comma-separated list, so a single exception
    ''' reports all of them; with Obra_pltdp and UsrAlt_Pltdp both Nothing, the list is
    ''' "Obra_pltdp,UsrAlt_Pltdp,". Empresa_pltdp, Prod_pltdp and Contrato_pltdp are not checked
    ''' here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Dim strErro As String
        strErro = ""

        Try
            If objPlantTotalDeParaInfo.Obra_pltdp Is Nothing Then strErro &= "Obra_pltdp,"
            If objPlantTotalDeParaInfo.Item_pltdp Is Nothing Then strErro &= "Item_pltdp,"
            If objPlantTotalDeParaInfo.Serv_pltdp Is Nothing Then strErro &= "Serv_pltdp,"
            If objPlantTotalDeParaInfo.PlanoContas_Pltdp Is Nothing Then strErro &= "PlanoContas_Pltdp,"
            If objPlantTotalDeParaInfo.UsrAlt_Pltdp Is Nothing Then strErro &= "UsrAlt_Pltdp,"
            ' The date field is compared with a literal rather than with Nothing; a match counts
            ' it as missing and adds its name to the list.
            If objPlantTotalDeParaInfo.DataAlt_Pltdp = "#12:00:00 AM#" Then strErro &= "DataAlt_Pltdp,"
            ' Throws only when at least one field was named, with the list, trailing comma
            ' included, as the second argument.
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info, then chooses the row to write: with rows already loaded it searches by
    ''' key and adds a row only when the search ends at EOF; otherwise it writes onto the row found.
    ''' Calling this twice with the same key therefore overwrites one row instead of adding two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Try
            ValidaDados(objPlantTotalDeParaInfo)
            ' With no rows loaded there is nothing to search, so a row is added straight away.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPlantTotalDeParaInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All nine values go onto the current row through the typed setters, whether that row
            ' is new or was found by the key search.
            Me.Empresa_pltdp = objPlantTotalDeParaInfo.Empresa_pltdp
            Me.Obra_pltdp = objPlantTotalDeParaInfo.Obra_pltdp
            Me.Item_pltdp = objPlantTotalDeParaInfo.Item_pltdp
            Me.Serv_pltdp = objPlantTotalDeParaInfo.Serv_pltdp
            Me.Prod_pltdp = objPlantTotalDeParaInfo.Prod_pltdp
            Me.Contrato_pltdp = objPlantTotalDeParaInfo.Contrato_pltdp
            Me.PlanoContas_Pltdp = objPlantTotalDeParaInfo.PlanoContas_Pltdp
            Me.UsrAlt_Pltdp = objPlantTotalDeParaInfo.UsrAlt_Pltdp
            Me.DataAlt_Pltdp = objPlantTotalDeParaInfo.DataAlt_Pltdp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an Info missing required fields never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Try
            ValidaDados(objPlantTotalDeParaInfo)
            MyBase.Insert(objPlantTotalDeParaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then pass the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Try
            ValidaDados(objPlantTotalDeParaInfo)
            MyBase.Alter(objPlantTotalDeParaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the six key fields are filled in the Info built here; the other fields keep their
    ''' defaults before the Info overload is called.
    ''' </summary>
    Public Sub Delete(ByVal Contrato_pltdp As Integer, ByVal Empresa_pltdp As Short, ByVal Item_pltdp As String, ByVal Obra_pltdp As String, ByVal Prod_pltdp As Integer, ByVal Serv_pltdp As String)
        Try
            ValidaDELETE(Contrato_pltdp, Empresa_pltdp, Item_pltdp, Obra_pltdp, Prod_pltdp, Serv_pltdp)
            Dim objInfo As PlantTotalDeParaInfo = New PlantTotalDeParaInfo
            objInfo.Empresa_pltdp = Empresa_pltdp
            objInfo.Obra_pltdp = Obra_pltdp
            objInfo.Item_pltdp = Item_pltdp
            objInfo.Serv_pltdp = Serv_pltdp
            objInfo.Prod_pltdp = Prod_pltdp
            objInfo.Contrato_pltdp = Contrato_pltdp
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then, if rows are loaded, removes the same row from the local view
    ''' so the loaded data matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objPlantTotalDeParaInfo As PlantTotalDeParaInfo)
        Dim oMSTREntity As PlantTotalDePara = New PlantTotalDePara()
        Try
            ValidaDELETE(objPlantTotalDeParaInfo.Contrato_pltdp, objPlantTotalDeParaInfo.Empresa_pltdp, objPlantTotalDeParaInfo.Item_pltdp, objPlantTotalDeParaInfo.Obra_pltdp, objPlantTotalDeParaInfo.Prod_pltdp, objPlantTotalDeParaInfo.Serv_pltdp)
            MyBase.Delete(objPlantTotalDeParaInfo)
            ' With no rows loaded there is no local copy to remove.
            If Me.RowCount <> 0 Then
                ' The save here and RestaurarPosicaoFiltro below bracket the key search, which
                ' moves the cursor; the caller's position and filter are put back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info holding only the key is passed to FindByPrimaryKey.
                Dim objPlantTotalDeParaInfoKey As PlantTotalDeParaInfo = New PlantTotalDeParaInfo
                objPlantTotalDeParaInfoKey.Empresa_pltdp = objPlantTotalDeParaInfo.Empresa_pltdp
                objPlantTotalDeParaInfoKey.Obra_pltdp = objPlantTotalDeParaInfo.Obra_pltdp
                objPlantTotalDeParaInfoKey.Item_pltdp = objPlantTotalDeParaInfo.Item_pltdp
                objPlantTotalDeParaInfoKey.Serv_pltdp = objPlantTotalDeParaInfo.Serv_pltdp
                objPlantTotalDeParaInfoKey.Prod_pltdp = objPlantTotalDeParaInfo.Prod_pltdp
                objPlantTotalDeParaInfoKey.Contrato_pltdp = objPlantTotalDeParaInfo.Contrato_pltdp
                Me.FindByPrimaryKey(objPlantTotalDeParaInfoKey)
                ' EOF after the search means no loaded row has this key, so nothing is removed
                ' locally.
                If Me.DefaultView.EOF = False Then
                    ' adAffectCurrent limits the delete, and the AcceptChanges call after it, to
                    ' the current record, so other rows in the view are untouched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each call returns a new Info, filled through the typed getters from the current row.
    ''' </summary>
    Public Function GetInfoData() As PlantTotalDeParaInfo
        Dim objPlantTotalDeParaInfo As PlantTotalDeParaInfo = New PlantTotalDeParaInfo
        ' In ADO, EOF or BOF is True when the recordset has no current row. In that case a
        ' blank Info is returned instead of an exception.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objPlantTotalDeParaInfo.Empresa_pltdp = Me.Empresa_pltdp
            objPlantTotalDeParaInfo.Obra_pltdp = Me.Obra_pltdp
            objPlantTotalDeParaInfo.Item_pltdp = Me.Item_pltdp
            objPlantTotalDeParaInfo.Serv_pltdp = Me.Serv_pltdp
            objPlantTotalDeParaInfo.Prod_pltdp = Me.Prod_pltdp
            objPlantTotalDeParaInfo.Contrato_pltdp = Me.Contrato_pltdp
            objPlantTotalDeParaInfo.PlanoContas_Pltdp = Me.PlanoContas_Pltdp
            objPlantTotalDeParaInfo.UsrAlt_Pltdp = Me.UsrAlt_Pltdp
            objPlantTotalDeParaInfo.DataAlt_Pltdp = Me.DataAlt_Pltdp
        End If
        Return objPlantTotalDeParaInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read instead of returning a shared
    ''' instance. VarChar parameters carry their column lengths (5, 50, 10, 40, 8); fixed-size types
    ''' pass 0. Every name carries the "@" prefix that GetInsertCommand and AddJoinCondition strip.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_pltdp() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the Empresa_pltdp property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pltdp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pltdp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_pltdp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_pltdp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_pltdp() As UAUADODB.Parameter
            Get
                ' Int matches the Integer type of the Prod_pltdp property.
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_pltdp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_pltdp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PlanoContas_Pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlanoContas_Pltdp", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Pltdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Pltdp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Pltdp() As UAUADODB.Parameter
            Get
                ' DateTime matches the DataAlt_Pltdp property.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Pltdp", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' COM does not expose shared members or constants, so these instance properties republish
    ''' ColumnNames for COM clients.
    ''' </summary>
    <ComClass()> _
    Public Class PlantTotalDeParaColumnNames
        Public ReadOnly Property Empresa_pltdp As String
            Get
                Return ColumnNames.Empresa_pltdp
            End Get
        End Property
        Public ReadOnly Property Obra_pltdp As String
            Get
                Return ColumnNames.Obra_pltdp
            End Get
        End Property
        Public ReadOnly Property Item_pltdp As String
            Get
                Return ColumnNames.Item_pltdp
            End Get
        End Property
        Public ReadOnly Property Serv_pltdp As String
            Get
                Return ColumnNames.Serv_pltdp
            End Get
        End Property
        Public ReadOnly Property Prod_pltdp As String
            Get
                Return ColumnNames.Prod_pltdp
            End Get
        End Property
        Public ReadOnly Property Contrato_pltdp As String
            Get
                Return ColumnNames.Contrato_pltdp
            End Get
        End Property
        Public ReadOnly Property PlanoContas_Pltdp As String
            Get
                Return ColumnNames.PlanoContas_Pltdp
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Pltdp As String
            Get
                Return ColumnNames.UsrAlt_Pltdp
            End Get
        End Property
        Public ReadOnly Property DataAlt_Pltdp As String
            Get
                Return ColumnNames.DataAlt_Pltdp
            End Get
        End Property
    End Class

#Region "ColumnNames"

    ''' <summary>
    ''' The values must match the table's column names exactly, since they are used to read cells
    ''' and to build where, aggregate and join conditions; GetPrimaryKeyFields repeats six of them
    ''' as separate literals.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_pltdp As String = "Empresa_pltdp"
        Public Const Obra_pltdp As String = "Obra_pltdp"
        Public Const Item_pltdp As String = "Item_pltdp"
        Public Const Serv_pltdp As String = "Serv_pltdp"
        Public Const Prod_pltdp As String = "Prod_pltdp"
        Public Const Contrato_pltdp As String = "Contrato_pltdp"
        Public Const PlanoContas_Pltdp As String = "PlanoContas_Pltdp"
        Public Const UsrAlt_Pltdp As String = "UsrAlt_Pltdp"
        Public Const DataAlt_Pltdp As String = "DataAlt_Pltdp"
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row through the base typed accessors, keyed by the column name.
    ''' </summary>
    Public Overridable Property Empresa_pltdp As Short
        Get
            Return Me.GetShort(ColumnNames.Empresa_pltdp)
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(ColumnNames.Empresa_pltdp, Value)
        End Set
    End Property

    Public Overridable Property Obra_pltdp As String
        Get
            Return Me.GetString(ColumnNames.Obra_pltdp)
        End Get
        Set(ByVal Value As String)
            Me.SetString(ColumnNames.Obra_pltdp, Value)
        End Set
    End Property

    Public Overridable Property Item_pltdp As String
        Get
            Return Me.GetString(ColumnNames.Item_pltdp)
        End Get
        Set(ByVal Value As String)
            Me.SetString(ColumnNames.Item_pltdp, Value)
        End Set
    End Property

    Public Overridable Property Serv_pltdp As String
        Get
            Return Me.GetString(ColumnNames.Serv_pltdp)
        End Get
        Set(ByVal Value As String)
            Me.SetString(ColumnNames.Serv_pltdp, Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer property, matching the Int parameter.
    ''' </summary>
    Public Overridable Property Prod_pltdp As Integer
        Get
            Return Me.GetInteger(ColumnNames.Prod_pltdp)
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(ColumnNames.Prod_pltdp, Value)
        End Set
    End Property

    Public Overridable Property Contrato_pltdp As Integer
        Get
            Return Me.GetInteger(ColumnNames.Contrato_pltdp)
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(ColumnNames.Contrato_pltdp, Value)
        End Set
    End Property

    Public Overridable Property PlanoContas_Pltdp As String
        Get
            Return Me.GetString(ColumnNames.PlanoContas_Pltdp)
        End Get
        Set(ByVal Value As String)
            Me.SetString(ColumnNames.PlanoContas_Pltdp, Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Pltdp As String
        Get
            Return Me.GetString(ColumnNames.UsrAlt_Pltdp)
        End Get
        Set(ByVal Value As String)
            Me.SetString(ColumnNames.UsrAlt_Pltdp, Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime property, matching the DateTime parameter.
    ''' </summary>
    Public Overridable Property DataAlt_Pltdp As DateTime
        Get
            Return Me.GetDateTime(ColumnNames.DataAlt_Pltdp)
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(ColumnNames.DataAlt_Pltdp, Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' A null column is read as String.Empty. When set, an empty string makes the column null; any
    ''' other text passes through SetShortAsString and then through the Empresa_pltdp setter.
    ''' </summary>
    Public Overridable Property s_Empresa_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Empresa_pltdp), String.Empty, Me.GetShortAsString(ColumnNames.Empresa_pltdp))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_pltdp)
            Else
                Me.Empresa_pltdp = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping for a string column, passed through SetStringAsString before the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Obra_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Obra_pltdp), String.Empty, Me.GetStringAsString(ColumnNames.Obra_pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_pltdp)
            Else
                Me.Obra_pltdp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Item_pltdp), String.Empty, Me.GetStringAsString(ColumnNames.Item_pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Item_pltdp)
            Else
                Me.Item_pltdp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Serv_pltdp), String.Empty, Me.GetStringAsString(ColumnNames.Serv_pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Serv_pltdp)
            Else
                Me.Serv_pltdp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; the text goes through SetIntegerAsString before the Prod_pltdp setter.
    ''' </summary>
    Public Overridable Property s_Prod_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Prod_pltdp), String.Empty, Me.GetIntegerAsString(ColumnNames.Prod_pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Prod_pltdp)
            Else
                Me.Prod_pltdp = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as Prod_pltdp, for the key column Contrato_pltdp.
    ''' </summary>
    Public Overridable Property s_Contrato_pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Contrato_pltdp), String.Empty, Me.GetIntegerAsString(ColumnNames.Contrato_pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Contrato_pltdp)
            Else
                Me.Contrato_pltdp = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PlanoContas_Pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.PlanoContas_Pltdp), String.Empty, Me.GetStringAsString(ColumnNames.PlanoContas_Pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PlanoContas_Pltdp)
            Else
                Me.PlanoContas_Pltdp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.UsrAlt_Pltdp), String.Empty, Me.GetStringAsString(ColumnNames.UsrAlt_Pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_Pltdp)
            Else
                Me.UsrAlt_Pltdp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column; GetDateTimeAsString formats it on read, and SetDateTimeAsString turns the text
    ''' into the DateTime assigned on write.
    ''' </summary>
    Public Overridable Property s_DataAlt_Pltdp As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.DataAlt_Pltdp), String.Empty, Me.GetDateTimeAsString(ColumnNames.DataAlt_Pltdp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_Pltdp)
            Else
                Me.DataAlt_Pltdp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "DynamicQuery Helper"

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. With RowCount 5:
    ''' Index 2 gives two MoveNext calls and lands on the third row; Index 7 runs the loop 0 to 3,
    ''' four moves, and lands on the fifth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times from the first row. This leaves
        ' the cursor on the last row instead of throwing.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Zero or any negative index leaves the cursor on the first row.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' Each call starts again from the first row, so the cost grows with Index, not with the
        ' distance from the current position.
        MyBase.Rewind()

        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' SetJoins is called only once, when the proxy is first created; later reads return the same
    ''' proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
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
    ''' Wraps one JoinParameter from JoinsProxy and offers a JoinCondition per column of this table,
    ''' plus AddJoinCondition for columns of other joined tables.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, each property first looks the column up in JoinConditions and
        ''' reuses any condition found, so repeated reads never add a duplicate.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name, so it matches conditions added by these
                    ' properties, and by AddJoinCondition when no FromJoinClause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_pltdp)
                    Else
                        ' The table name is passed as a literal here, not through QuerySource.
                        where = New JoinCondition(ColumnNames.Empresa_pltdp, Parameters.Empresa_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_pltdp, Parameters.Obra_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Item_pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.Item_pltdp, Parameters.Item_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Serv_pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.Serv_pltdp, Parameters.Serv_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Prod_pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.Prod_pltdp, Parameters.Prod_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.Contrato_pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_pltdp, Parameters.Contrato_pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlanoContas_Pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PlanoContas_Pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.PlanoContas_Pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.PlanoContas_Pltdp, Parameters.PlanoContas_Pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.UsrAlt_Pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_Pltdp, Parameters.UsrAlt_Pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Pltdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Pltdp) Then
                        where = _clause.JoinConditions(ColumnNames.DataAlt_Pltdp)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_Pltdp, Parameters.DataAlt_Pltdp, "", WhereParameter.Operand.Equal, False, Nothing, "PlantTotalDePara")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter that holds the conditions, shared with the owning JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Cached per JoinClause; JoinsProxy builds a new JoinClause on every read, so this cache
        ''' only lasts as long as the wrapper, while the ContainsKey check in the tear-off keeps
        ''' conditions unique.
        ''' </summary>
        Public ReadOnly Property Empresa_pltdp() As JoinCondition
            Get
                If _Empresa_pltdp_J Is Nothing Then
                    _Empresa_pltdp_J = TearOff.Empresa_pltdp
                End If
                Return _Empresa_pltdp_J
            End Get
        End Property

        Public ReadOnly Property Obra_pltdp() As JoinCondition
            Get
                If _Obra_pltdp_J Is Nothing Then
                    _Obra_pltdp_J = TearOff.Obra_pltdp
                End If
                Return _Obra_pltdp_J
            End Get
        End Property

        Public ReadOnly Property Item_pltdp() As JoinCondition
            Get
                If _Item_pltdp_J Is Nothing Then
                    _Item_pltdp_J = TearOff.Item_pltdp
                End If
                Return _Item_pltdp_J
            End Get
        End Property

        Public ReadOnly Property Serv_pltdp() As JoinCondition
            Get
                If _Serv_pltdp_J Is Nothing Then
                    _Serv_pltdp_J = TearOff.Serv_pltdp
                End If
                Return _Serv_pltdp_J
            End Get
        End Property

        Public ReadOnly Property Prod_pltdp() As JoinCondition
            Get
                If _Prod_pltdp_J Is Nothing Then
                    _Prod_pltdp_J = TearOff.Prod_pltdp
                End If
                Return _Prod_pltdp_J
            End Get
        End Property

        Public ReadOnly Property Contrato_pltdp() As JoinCondition
            Get
                If _Contrato_pltdp_J Is Nothing Then
                    _Contrato_pltdp_J = TearOff.Contrato_pltdp
                End If
                Return _Contrato_pltdp_J
            End Get
        End Property

        Public ReadOnly Property PlanoContas_Pltdp() As JoinCondition
            Get
                If _PlanoContas_Pltdp_J Is Nothing Then
                    _PlanoContas_Pltdp_J = TearOff.PlanoContas_Pltdp
                End If
                Return _PlanoContas_Pltdp_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Pltdp() As JoinCondition
            Get
                If _UsrAlt_Pltdp_J Is Nothing Then
                    _UsrAlt_Pltdp_J = TearOff.UsrAlt_Pltdp
                End If
                Return _UsrAlt_Pltdp_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Pltdp() As JoinCondition
            Get
                If _DataAlt_Pltdp_J Is Nothing Then
                    _DataAlt_Pltdp_J = TearOff.DataAlt_Pltdp
                End If
                Return _DataAlt_Pltdp_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the matching property is first read on this wrapper.
        ''' </summary>
        Private _Empresa_pltdp_J As JoinCondition = Nothing
        Private _Obra_pltdp_J As JoinCondition = Nothing
        Private _Item_pltdp_J As JoinCondition = Nothing
        Private _Serv_pltdp_J As JoinCondition = Nothing
        Private _Prod_pltdp_J As JoinCondition = Nothing
        Private _Contrato_pltdp_J As JoinCondition = Nothing
        Private _PlanoContas_Pltdp_J As JoinCondition = Nothing
        Private _UsrAlt_Pltdp_J As JoinCondition = Nothing
        Private _DataAlt_Pltdp_J As JoinCondition = Nothing

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built from the JoinParameter, not from the clause, and reused for this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter = Nothing

        ''' <summary>
        ''' Forwards the column name unchanged to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the wrapper's caches together; clearing only the
        ''' dictionary would leave cached conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_pltdp_J = Nothing
            Me._Obra_pltdp_J = Nothing
            Me._Item_pltdp_J = Nothing
            Me._Serv_pltdp_J = Nothing
            Me._Prod_pltdp_J = Nothing
            Me._Contrato_pltdp_J = Nothing
            Me._PlanoContas_Pltdp_J = Nothing
            Me._UsrAlt_Pltdp_J = Nothing
            Me._DataAlt_Pltdp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim strColumnName As String

            If FromJoinClause Is Nothing Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                condition = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' No table name is passed here, unlike the per-column tear-off properties.
                condition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Indexed by join alias; each read wraps the stored JoinParameter in a new JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        Default Public ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing, so callers must check before using the result.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

#End Region

End Class
