' Maps one database table, named by QuerySource, onto an ADO-based entity. Typed and string
' properties read and write columns of the current row, and the nested Parameters, ColumnNames,
' Where, Aggregate and Join classes let callers build queries against the same columns. Insert,
' update and delete commands are built from the Parameters list, with Num_jrfd as the identity key
' that the insert reads back through an output parameter. Where, Aggregate and Joins are created
' lazily per entity and register what callers touch on the entity's shared Query object, so
' reading a condition property is what adds it to the next query. The info-based methods near the
' end validate an info object and then either hand it to the base class or copy it into the loaded
' rows, and GetInfoData copies the current row back out.
#Region "Usings"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports UAUADODB
Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Base entity for the table. It is MustInherit, so callers need a subclass. Loading, saving,
''' cursor movement and field access come from SqlClientEntity members such as Query, LoadFromSql,
''' GetField, RowCount and DefaultView. This class supplies the table name, the column list, the
''' parameter types and the key column.
''' </summary>
Public MustInherit Class _JustificativaReqCompFatDireto
    Inherits SqlClientEntity

    Public Sub New()
        ' Every command, LoadAll, LoadByPrimaryKey and the where tear-offs read QuerySource. It
        ' must therefore name the table exactly as the SQL expects, and it is set before any of
        ' them can run.
        Me.QuerySource = "JustificativaReqCompFatDireto"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload taking an info object further down adds validation
    ''' and a lookup by key before it adds a row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for one entity. Each column property returns a WhereParameter that
    ''' is already registered on the entity's Query, so callers only set its value or operator
    ''' afterwards. ComVisible(False) keeps it out of the COM interface.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Uncached factory. Each read of one of its properties creates a new WhereParameter and
        ''' registers it on the Query again. Reading TearOff.Obra_jrfd twice therefore yields two
        ''' separate conditions on the same column, which lets one column appear in more than one
        ''' condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_jrfd() As WhereParameter
                Get
                    ' The column name is paired with its typed Parameter, and the pair is added
                    ' under the entity's QuerySource. Both reads go through _clause._entity, so
                    ' the tear-off depends on its WhereClause having been built with an entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_jrfd, Parameters.Num_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_jrfd, Parameters.Empresa_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_jrfd, Parameters.Obra_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPed_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPed_jrfd, Parameters.NumPed_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReq_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReq_jrfd, Parameters.NumReq_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJus_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoJus_jrfd, Parameters.TipoJus_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJusPadrao_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusPadrao_jrfd, Parameters.NumJusPadrao_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Justificativa_jrfd, Parameters.Justificativa_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_jrfd, Parameters.DataCad_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrsCad_jrfd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UrsCad_jrfd, Parameters.UrsCad_jrfd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning WhereClause, used to reach that class's private _entity
            ''' field. A nested class in VB may read private members of the class that contains it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached form of the tear-off. The first read creates and registers one WhereParameter,
        ''' and later reads return that same object. Where.Num_jrfd can be read many times but adds
        ''' only one condition until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_jrfd() As WhereParameter 
            Get
                If _Num_jrfd_W Is Nothing Then
                    _Num_jrfd_W = TearOff.Num_jrfd
                End If
                Return _Num_jrfd_W
            End Get
        End Property 

        ''' <summary>
        ''' Same pattern as Num_jrfd, repeated for each of the remaining columns: one registered
        ''' condition per column per reset cycle.
        ''' </summary>
        Public ReadOnly Property Empresa_jrfd() As WhereParameter 
            Get
                If _Empresa_jrfd_W Is Nothing Then
                    _Empresa_jrfd_W = TearOff.Empresa_jrfd
                End If
                Return _Empresa_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property Obra_jrfd() As WhereParameter 
            Get
                If _Obra_jrfd_W Is Nothing Then
                    _Obra_jrfd_W = TearOff.Obra_jrfd
                End If
                Return _Obra_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property NumPed_jrfd() As WhereParameter 
            Get
                If _NumPed_jrfd_W Is Nothing Then
                    _NumPed_jrfd_W = TearOff.NumPed_jrfd
                End If
                Return _NumPed_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property NumReq_jrfd() As WhereParameter 
            Get
                If _NumReq_jrfd_W Is Nothing Then
                    _NumReq_jrfd_W = TearOff.NumReq_jrfd
                End If
                Return _NumReq_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property TipoJus_jrfd() As WhereParameter 
            Get
                If _TipoJus_jrfd_W Is Nothing Then
                    _TipoJus_jrfd_W = TearOff.TipoJus_jrfd
                End If
                Return _TipoJus_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property NumJusPadrao_jrfd() As WhereParameter 
            Get
                If _NumJusPadrao_jrfd_W Is Nothing Then
                    _NumJusPadrao_jrfd_W = TearOff.NumJusPadrao_jrfd
                End If
                Return _NumJusPadrao_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property Justificativa_jrfd() As WhereParameter 
            Get
                If _Justificativa_jrfd_W Is Nothing Then
                    _Justificativa_jrfd_W = TearOff.Justificativa_jrfd
                End If
                Return _Justificativa_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property DataCad_jrfd() As WhereParameter 
            Get
                If _DataCad_jrfd_W Is Nothing Then
                    _DataCad_jrfd_W = TearOff.DataCad_jrfd
                End If
                Return _DataCad_jrfd_W
            End Get
        End Property 

        Public ReadOnly Property UrsCad_jrfd() As WhereParameter 
            Get
                If _UrsCad_jrfd_W Is Nothing Then
                    _UrsCad_jrfd_W = TearOff.UrsCad_jrfd
                End If
                Return _UrsCad_jrfd_W
            End Get
        End Property 

        ''' <summary>
        ''' Clears the ten cached parameters and flushes the Query's where list in the same call.
        ''' Both halves are needed. Clearing only the cache would leave the old conditions in the
        ''' query. Flushing only the query would leave cached objects from before the flush, and
        ''' later reads of Where properties would keep returning them.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_jrfd_W = Nothing
        _Empresa_jrfd_W = Nothing
        _Obra_jrfd_W = Nothing
        _NumPed_jrfd_W = Nothing
        _NumReq_jrfd_W = Nothing
        _TipoJus_jrfd_W = Nothing
        _NumJusPadrao_jrfd_W = Nothing
        _Justificativa_jrfd_W = Nothing
        _DataCad_jrfd_W = Nothing
        _UrsCad_jrfd_W = Nothing
            ' The cache fields cover only conditions obtained through the cached properties.
            ' Conditions read straight from TearOff are known to the Query alone, so this call is
            ' the only step here that reaches them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Nothing means the column has had no condition requested since
        ''' the last reset.
        ''' </summary>
        Private _Num_jrfd_W As WhereParameter = Nothing
        Private _Empresa_jrfd_W As WhereParameter = Nothing
        Private _Obra_jrfd_W As WhereParameter = Nothing
        Private _NumPed_jrfd_W As WhereParameter = Nothing
        Private _NumReq_jrfd_W As WhereParameter = Nothing
        Private _TipoJus_jrfd_W As WhereParameter = Nothing
        Private _NumJusPadrao_jrfd_W As WhereParameter = Nothing
        Private _Justificativa_jrfd_W As WhereParameter = Nothing
        Private _DataCad_jrfd_W As WhereParameter = Nothing
        Private _UrsCad_jrfd_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity is stored rather than its Query, so each tear-off read uses entity.Query as
        ''' it is at that moment.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per WhereClause, created on first use. It holds only the back reference, so
        ''' a single instance serves all reads.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)

                End if
                Return _tearOff
            End Get
        End Property 

        Private _tearOff as TearOffWhereParameter

        Private  _entity As BusinessEntity
    End Class	


    ''' <summary>
    ''' Same two-layer design as WhereClause, applied to aggregate parameters. The tear-off
    ''' registers a new AggregateParameter on each read, and the column properties cache one per
    ''' column. AggregateClauseReset clears both the cache and the Query's aggregate list.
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

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        

            Public ReadOnly Property Num_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_jrfd, Parameters.Num_jrfd)
                    ' Unlike the where tear-off, AddAggregateParameter receives only the parameter
                    ' itself, with no QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_jrfd, Parameters.Empresa_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_jrfd, Parameters.Obra_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPed_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPed_jrfd, Parameters.NumPed_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReq_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReq_jrfd, Parameters.NumReq_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJus_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoJus_jrfd, Parameters.TipoJus_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJusPadrao_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusPadrao_jrfd, Parameters.NumJusPadrao_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Justificativa_jrfd, Parameters.Justificativa_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_jrfd, Parameters.DataCad_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrsCad_jrfd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UrsCad_jrfd, Parameters.UrsCad_jrfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        
        ''' <summary>
        ''' The first read registers an aggregate for the column. Later reads return the same object
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_jrfd() As AggregateParameter 
            Get
                If _Num_jrfd_W Is Nothing Then
                    _Num_jrfd_W = TearOff.Num_jrfd
                End If
                Return _Num_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property Empresa_jrfd() As AggregateParameter 
            Get
                If _Empresa_jrfd_W Is Nothing Then
                    _Empresa_jrfd_W = TearOff.Empresa_jrfd
                End If
                Return _Empresa_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property Obra_jrfd() As AggregateParameter 
            Get
                If _Obra_jrfd_W Is Nothing Then
                    _Obra_jrfd_W = TearOff.Obra_jrfd
                End If
                Return _Obra_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property NumPed_jrfd() As AggregateParameter 
            Get
                If _NumPed_jrfd_W Is Nothing Then
                    _NumPed_jrfd_W = TearOff.NumPed_jrfd
                End If
                Return _NumPed_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property NumReq_jrfd() As AggregateParameter 
            Get
                If _NumReq_jrfd_W Is Nothing Then
                    _NumReq_jrfd_W = TearOff.NumReq_jrfd
                End If
                Return _NumReq_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property TipoJus_jrfd() As AggregateParameter 
            Get
                If _TipoJus_jrfd_W Is Nothing Then
                    _TipoJus_jrfd_W = TearOff.TipoJus_jrfd
                End If
                Return _TipoJus_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property NumJusPadrao_jrfd() As AggregateParameter 
            Get
                If _NumJusPadrao_jrfd_W Is Nothing Then
                    _NumJusPadrao_jrfd_W = TearOff.NumJusPadrao_jrfd
                End If
                Return _NumJusPadrao_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property Justificativa_jrfd() As AggregateParameter 
            Get
                If _Justificativa_jrfd_W Is Nothing Then
                    _Justificativa_jrfd_W = TearOff.Justificativa_jrfd
                End If
                Return _Justificativa_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property DataCad_jrfd() As AggregateParameter 
            Get
                If _DataCad_jrfd_W Is Nothing Then
                    _DataCad_jrfd_W = TearOff.DataCad_jrfd
                End If
                Return _DataCad_jrfd_W
            End Get
        End Property	

        Public ReadOnly Property UrsCad_jrfd() As AggregateParameter 
            Get
                If _UrsCad_jrfd_W Is Nothing Then
                    _UrsCad_jrfd_W = TearOff.UrsCad_jrfd
                End If
                Return _UrsCad_jrfd_W
            End Get
        End Property	

        ''' <summary>
        ''' Pairs the cache reset with FlushAggregateParameters, for the same reason as
        ''' WhereClauseReset. Aggregates taken straight from TearOff are reached only through the
        ''' flush.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_jrfd_W = Nothing
        _Empresa_jrfd_W = Nothing
        _Obra_jrfd_W = Nothing
        _NumPed_jrfd_W = Nothing
        _NumReq_jrfd_W = Nothing
        _TipoJus_jrfd_W = Nothing
        _NumJusPadrao_jrfd_W = Nothing
        _Justificativa_jrfd_W = Nothing
        _DataCad_jrfd_W = Nothing
        _UrsCad_jrfd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Num_jrfd_W As AggregateParameter = Nothing
        Private _Empresa_jrfd_W As AggregateParameter = Nothing
        Private _Obra_jrfd_W As AggregateParameter = Nothing
        Private _NumPed_jrfd_W As AggregateParameter = Nothing
        Private _NumReq_jrfd_W As AggregateParameter = Nothing
        Private _TipoJus_jrfd_W As AggregateParameter = Nothing
        Private _NumJusPadrao_jrfd_W As AggregateParameter = Nothing
        Private _Justificativa_jrfd_W As AggregateParameter = Nothing
        Private _DataCad_jrfd_W As AggregateParameter = Nothing
        Private _UrsCad_jrfd_W As AggregateParameter = Nothing
        

        Private  _entity As BusinessEntity
        
        Private _tearOff as TearOffAggregateParameter
    End Class

#End Region	

    ''' <summary>
    ''' Holds one Field slot per column. Every GetField call in the typed properties receives the
    ''' matching slot together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    
#Region "Where Clause"
    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, so all where conditions of this
    ''' entity accumulate in one WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing 

Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The WhereClause receives Me, so its tear-offs register conditions on this
                ' entity's Query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing


    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Same lazy creation as Where. All aggregate parameters of this entity go through
                ' one AggregateClause bound to Me.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
 
#End Region 	

    ''' <summary>
    ''' Builds a text command of the form INSERT INTO [table] (columns) VALUES (?,...) SELECT ? =
    ''' SCOPE_IDENTITY(). The key column is left out of both lists because the database assigns it.
    ''' Its parameter becomes an output bound to the last placeholder instead, so the new identity
    ''' comes back through the command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' Create the SQL Command Object
        Dim cmd As Command = New CommandClass()
        ' props collects bracketed column names and propsParam collects one ? per column. Both end
        ' with a comma that the Format call cuts off.
        Dim props As New System.Text.StringBuilder
        Dim propsParam As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_jrfd last. ADO binds ? placeholders by position, so the
        ' order matters. The nine value placeholders match the first nine parameters, and the
        ' final ? in the SELECT matches Num_jrfd. Moving Num_jrfd earlier in CreateParameters
        ' would shift every value into the wrong column.
        CreateParameters(cmd)
        Dim pk As Parameter
        Dim param As Parameter

        For Each param In cmd.Parameters
            ' The match is by name, so the parameter obtained from Parameters.Num_jrfd for this
            ' comparison still identifies the one appended to the command.
            If param.Name <> Parameters.Num_jrfd.Name Then
                props.Append("[")
                ' Parameter names carry an @ prefix, which is stripped here to get the column
                ' name. For example, @Empresa_jrfd becomes [Empresa_jrfd]. After all nine columns,
                ' props reads [Empresa_jrfd],[Obra_jrfd],...,[UrsCad_jrfd], and propsParam holds
                ' nine question marks, each followed by a comma.
                props.Append(param.Name.Replace("@", ""))
                props.Append("],")
                propsParam.Append("?,")
            End If
        Next

        Dim identityParam = New ParameterClass()
        ' The key is looked up by name in the command's own collection, so the direction change
        ' applies to the parameter that will actually be sent.
        pk = cmd.Parameters.Item(Parameters.Num_jrfd.Name)
        pk.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. SCOPE_IDENTITY returns
        ' the identity created in the current scope, so identities generated elsewhere, such as
        ' inside triggers, do not end up in Num_jrfd.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", _
                                        New Object() {QuerySource, _
                                                      props.ToString(0, props.Length - 1), _
                                                      propsParam.ToString(0, propsParam.Length - 1), _
                                                      "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert, including Num_jrfd. The SQL text itself
    ''' comes from the base GetSQLUpdate, built from those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' Create the SQL Command Object
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is attached. The command text starts with what
    ''' CriaDeclaracaoParametros builds from the command. It is followed by DELETE FROM [table]
    ''' WHERE and the condition that GetWherePrimaryKey returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim props As New System.Text.StringBuilder

        ' Create the SQL Command Object
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_jrfd)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + QuerySource + "]" & " WHERE " & GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixed order: the nine data columns, then Num_jrfd. GetInsertCommand depends on the key being
    ''' last, and GetUpdateCommand receives the same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
     
        cmd.Parameters.Append(Parameters.Empresa_jrfd)
        cmd.Parameters.Append(Parameters.Obra_jrfd)
        cmd.Parameters.Append(Parameters.NumPed_jrfd)
        cmd.Parameters.Append(Parameters.NumReq_jrfd)
        cmd.Parameters.Append(Parameters.TipoJus_jrfd)
        cmd.Parameters.Append(Parameters.NumJusPadrao_jrfd)
        cmd.Parameters.Append(Parameters.Justificativa_jrfd)
        cmd.Parameters.Append(Parameters.DataCad_jrfd)
        cmd.Parameters.Append(Parameters.UrsCad_jrfd)
        cmd.Parameters.Append(Parameters.Num_jrfd)			
    End Sub

    ''' <summary>
    ''' Returned as a one-element array, so Num_jrfd alone identifies a row. This matches
    ''' LoadByPrimaryKey and Delete, which take only that value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim ids As String() = {"Num_jrfd" }
        Return ids
    End Function

            
    ''' <summary>
    ''' The same column is reported as the identity, which matches the insert leaving it out of its
    ''' column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_jrfd"
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' 0 or negative lands on the first row. An Index at or above RowCount steps RowCount - 1
    ''' times and leaves the cursor on the last row. Example: RowCount 3 and Index 5 give two
    ''' MoveNext calls. Index 2 gives two and lands on the third row.
    ''' </summary>
    Sub Item(ByVal Index As Integer)

    Dim i As Integer
        If Index >= RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()

            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If


    End Sub

#Region "Parameters"
    ''' <summary>
    ''' Typed ADO parameter factories, one per column. Each is named with an @ prefix and carries
    ''' its SQL type and size. Each read calls CriaADODBAParameter again, and nothing is stored in
    ''' this class.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_jrfd As Parameter
            Get
                ' Size 0 is passed for the fixed-size types Int, SmallInt, TinyInt and DateTime.
                ' Only the VarChar columns give a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_jrfd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_jrfd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_jrfd As Parameter
            Get
                ' The declared lengths of the three text columns are 5 here, 250 for
                ' Justificativa_jrfd and 8 for UrsCad_jrfd.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_jrfd", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumPed_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPed_jrfd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumReq_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReq_jrfd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoJus_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoJus_jrfd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumJusPadrao_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJusPadrao_jrfd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Justificativa_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Justificativa_jrfd", SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_jrfd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UrsCad_jrfd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrsCad_jrfd", SqlDbType.VarChar, 8)
            End Get
        End Property
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' String constants equal to the parameter names without the @ prefix. They key GetField,
    ''' IsColumnNull and SetColumnNull, and they name the columns in the where, aggregate and join
    ''' parameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const Num_jrfd As String = "Num_jrfd"
        Public Const Empresa_jrfd As String = "Empresa_jrfd"
        Public Const Obra_jrfd As String = "Obra_jrfd"
        Public Const NumPed_jrfd As String = "NumPed_jrfd"
        Public Const NumReq_jrfd As String = "NumReq_jrfd"
        Public Const TipoJus_jrfd As String = "TipoJus_jrfd"
        Public Const NumJusPadrao_jrfd As String = "NumJusPadrao_jrfd"
        Public Const Justificativa_jrfd As String = "Justificativa_jrfd"
        Public Const DataCad_jrfd As String = "DataCad_jrfd"
        Public Const UrsCad_jrfd As String = "UrsCad_jrfd"

    End Class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' Private holder with one Field per column. In this class it appears only as the first
    ''' argument to GetField in the typed properties.
    ''' </summary>
    Private Class MyFields

        Private _Num_jrfd As Field
        Private _Empresa_jrfd As Field
        Private _Obra_jrfd As Field
        Private _NumPed_jrfd As Field
        Private _NumReq_jrfd As Field
        Private _TipoJus_jrfd As Field
        Private _NumJusPadrao_jrfd As Field
        Private _Justificativa_jrfd As Field
        Private _DataCad_jrfd As Field
        Private _UrsCad_jrfd As Field

        Public Property Num_jrfd As Field
            Get
                Return _Num_jrfd
            End Get
            Set(value As Field)
                _Num_jrfd = value
            End Set
        End Property

        Public Property Empresa_jrfd As Field
            Get
                Return _Empresa_jrfd
            End Get
            Set(value As Field)
                _Empresa_jrfd = value
            End Set
        End Property

        Public Property Obra_jrfd As Field
            Get
                Return _Obra_jrfd
            End Get
            Set(value As Field)
                _Obra_jrfd = value
            End Set
        End Property

        Public Property NumPed_jrfd As Field
            Get
                Return _NumPed_jrfd
            End Get
            Set(value As Field)
                _NumPed_jrfd = value
            End Set
        End Property

        Public Property NumReq_jrfd As Field
            Get
                Return _NumReq_jrfd
            End Get
            Set(value As Field)
                _NumReq_jrfd = value
            End Set
        End Property

        Public Property TipoJus_jrfd As Field
            Get
                Return _TipoJus_jrfd
            End Get
            Set(value As Field)
                _TipoJus_jrfd = value
            End Set
        End Property

        Public Property NumJusPadrao_jrfd As Field
            Get
                Return _NumJusPadrao_jrfd
            End Get
            Set(value As Field)
                _NumJusPadrao_jrfd = value
            End Set
        End Property

        Public Property Justificativa_jrfd As Field
            Get
                Return _Justificativa_jrfd
            End Get
            Set(value As Field)
                _Justificativa_jrfd = value
            End Set
        End Property

        Public Property DataCad_jrfd As Field
            Get
                Return _DataCad_jrfd
            End Get
            Set(value As Field)
                _DataCad_jrfd = value
            End Set
        End Property

        Public Property UrsCad_jrfd As Field
            Get
                Return _UrsCad_jrfd
            End Get
            Set(value As Field)
                _UrsCad_jrfd = value
            End Set
        End Property

    End Class
#End Region

#Region "Properties" 

    ''' <summary>
    ''' The typed accessors read and write the current row through GetField, using the stored Field
    ''' and the column name, and convert with the matching base Get/Set pair. The .NET types follow
    ''' the SQL types declared in Parameters: Int as Integer, SmallInt as Short, TinyInt as Byte,
    ''' VarChar as String and DateTime as Date.
    ''' </summary>
    Public Overridable Property Num_jrfd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_jrfd, ColumnNames.Num_jrfd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_jrfd, ColumnNames.Num_jrfd), Value)
        End Set
    End Property
    Public Overridable Property Empresa_jrfd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_jrfd, ColumnNames.Empresa_jrfd))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_jrfd, ColumnNames.Empresa_jrfd), Value)
        End Set
    End Property
    Public Overridable Property Obra_jrfd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_jrfd, ColumnNames.Obra_jrfd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_jrfd, ColumnNames.Obra_jrfd), Value)
        End Set
    End Property
    Public Overridable Property NumPed_jrfd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPed_jrfd, ColumnNames.NumPed_jrfd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPed_jrfd, ColumnNames.NumPed_jrfd), Value)
        End Set
    End Property
    Public Overridable Property NumReq_jrfd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReq_jrfd, ColumnNames.NumReq_jrfd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumReq_jrfd, ColumnNames.NumReq_jrfd), Value)
        End Set
    End Property
    ''' <summary>
    ''' TinyInt maps to Byte, so on the .NET side values are limited to the range 0 through 255.
    ''' </summary>
    Public Overridable Property TipoJus_jrfd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoJus_jrfd, ColumnNames.TipoJus_jrfd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoJus_jrfd, ColumnNames.TipoJus_jrfd), Value)
        End Set
    End Property
    Public Overridable Property NumJusPadrao_jrfd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJusPadrao_jrfd, ColumnNames.NumJusPadrao_jrfd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumJusPadrao_jrfd, ColumnNames.NumJusPadrao_jrfd), Value)
        End Set
    End Property
    Public Overridable Property Justificativa_jrfd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Justificativa_jrfd, ColumnNames.Justificativa_jrfd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Justificativa_jrfd, ColumnNames.Justificativa_jrfd), Value)
        End Set
    End Property
    Public Overridable Property DataCad_jrfd As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_jrfd, ColumnNames.DataCad_jrfd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_jrfd, ColumnNames.DataCad_jrfd), Value)
        End Set
    End Property
    Public Overridable Property UrsCad_jrfd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UrsCad_jrfd, ColumnNames.UrsCad_jrfd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UrsCad_jrfd, ColumnNames.UrsCad_jrfd), Value)
        End Set
    End Property

#Region "String Properties" 

    ''' <summary>
    ''' String view of the column. A null column reads as an empty string, and assigning an empty
    ''' string writes null instead of parsing. In VB, comparing strings with = treats Nothing as
    ''' equal to String.Empty, so assigning Nothing also sets the column to null.
    ''' </summary>
    Public Overridable Property s_Num_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_jrfd, ColumnNames.Num_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_jrfd)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed setter. Conversion rules and any conversion error therefore come from that
                ' base method.
                Me.Num_jrfd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_jrfd, ColumnNames.Empresa_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_jrfd)
            Else
                Me.Empresa_jrfd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns, the empty-string rule means an empty value cannot be stored through this
    ''' property. Assigning "" to s_Obra_jrfd leaves the column null, and reading it back gives ""
    ''' again, so empty and null look the same here.
    ''' </summary>
    Public Overridable Property s_Obra_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_jrfd, ColumnNames.Obra_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_jrfd)
            Else
                Me.Obra_jrfd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPed_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPed_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPed_jrfd, ColumnNames.NumPed_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumPed_jrfd)
            Else
                Me.NumPed_jrfd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumReq_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumReq_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumReq_jrfd, ColumnNames.NumReq_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumReq_jrfd)
            Else
                Me.NumReq_jrfd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoJus_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoJus_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoJus_jrfd, ColumnNames.TipoJus_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoJus_jrfd)
            Else
                Me.TipoJus_jrfd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumJusPadrao_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumJusPadrao_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJusPadrao_jrfd, ColumnNames.NumJusPadrao_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumJusPadrao_jrfd)
            Else
                Me.NumJusPadrao_jrfd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Justificativa_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.Justificativa_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Justificativa_jrfd, ColumnNames.Justificativa_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Justificativa_jrfd)
            Else
                Me.Justificativa_jrfd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_jrfd) Then
                Return String.Empty
            Else
                ' Date text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString.
                ' An empty string clears the column to null, as with the other columns.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_jrfd, ColumnNames.DataCad_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_jrfd)
            Else
                Me.DataCad_jrfd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UrsCad_jrfd As String
        Get
            If Me.IsColumnNull(ColumnNames.UrsCad_jrfd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UrsCad_jrfd, ColumnNames.UrsCad_jrfd))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UrsCad_jrfd)
            Else
                Me.UrsCad_jrfd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region  

#End Region	
    '<summary>
    '	Summary of LoadAll.
    '</summary>
    '<returns>Return bool.</returns>
    Public Function LoadAll() As Boolean		
    
        ' Loads every row of the table with no parameters. The Boolean result is whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

    End Function
    '<summary>
    '	Summary of LoadByPrimaryKey.
    '</summary>
    '<returns>Return bool.</returns>
    Public Overridable Function LoadByPrimaryKey( ByVal Num_jrfd As Integer) As Boolean
        ' The dictionary maps the key Parameter to the argument value. It feeds both the
        ' declaration text and the LoadFromSql call.
        Dim parms As ListDictionary = New ListDictionary()
        Dim wherePK As String = ""
        
        parms.Add(_JustificativaReqCompFatDireto.Parameters.Num_jrfd,Num_jrfd)

        Dim sqlDeclareParameters = UAUADODBUtil.CriaDeclaracaoParametros(parms)
                ' wherePK is still empty here, so this text ends with WHERE followed by nothing.
                ' The key condition is appended only in the LoadFromSql call, after
                ' GetWherePrimaryKey has run. Computing wherePK before this line would put the
                ' condition in twice, because it is appended again below.
                sqlDeclareParameters = sqlDeclareParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK

        wherePK = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlDeclareParameters & wherePK, parms)

    End Function		
#Region "Columns Object" 
    ''' <summary>
    ''' Returns one lazily created column-name object per entity. This lets COM callers, who cannot
    ''' see the ComVisible(False) ColumnNames class, read the same names.
    ''' </summary>
    Public Function ColumnNamesCOM() As JustificativaReqCompFatDiretoColumnNames
        If columnNames72FA0Empty Is Nothing Then
            columnNames72FA0Empty = new JustificativaReqCompFatDiretoColumnNames()
        End If
        Return columnNames72FA0Empty
    End Function
    Private columnNames72FA0Empty As JustificativaReqCompFatDiretoColumnNames

    ''' <summary>
    ''' Exposed to COM through ComClass. Each property returns the matching ColumnNames constant, so
    ''' both lists always hold the same strings.
    ''' </summary>
    <ComClass()>
    Public Class JustificativaReqCompFatDiretoColumnNames
        Public ReadOnly Property  Num_jrfd() As String
            Get
                Return ColumnNames.Num_jrfd
            End Get
        End Property

        Public ReadOnly Property  Empresa_jrfd() As String
            Get
                Return ColumnNames.Empresa_jrfd
            End Get
        End Property

        Public ReadOnly Property  Obra_jrfd() As String
            Get
                Return ColumnNames.Obra_jrfd
            End Get
        End Property

        Public ReadOnly Property  NumPed_jrfd() As String
            Get
                Return ColumnNames.NumPed_jrfd
            End Get
        End Property

        Public ReadOnly Property  NumReq_jrfd() As String
            Get
                Return ColumnNames.NumReq_jrfd
            End Get
        End Property

        Public ReadOnly Property  TipoJus_jrfd() As String
            Get
                Return ColumnNames.TipoJus_jrfd
            End Get
        End Property

        Public ReadOnly Property  NumJusPadrao_jrfd() As String
            Get
                Return ColumnNames.NumJusPadrao_jrfd
            End Get
        End Property

        Public ReadOnly Property  Justificativa_jrfd() As String
            Get
                Return ColumnNames.Justificativa_jrfd
            End Get
        End Property

        Public ReadOnly Property  DataCad_jrfd() As String
            Get
                Return ColumnNames.DataCad_jrfd
            End Get
        End Property

        Public ReadOnly Property  UrsCad_jrfd() As String
            Get
                Return ColumnNames.UrsCad_jrfd
            End Get
        End Property

    End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the entity's joins. Callers use it to add ON conditions by
    ''' column of this table, choose result columns from the joined table and clear conditions. It
    ''' holds no conditions itself: they all live in the wrapped JoinParameter's JoinConditions
    ''' dictionary.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "Nested TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, this one deduplicates. It first looks up the column name in
        ''' JoinConditions and creates a condition only when none exists, so reading the same
        ''' property twice returns the same condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

        Public Sub New(ByVal clause as JoinParameter)
        Me._clause = clause
        End Sub
    

        Public ReadOnly Property Num_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Num_jrfd") Then
                    where = Me._clause.JoinConditions("Num_jrfd")
                Else
                    ' New conditions compare with Equal, carry the column's typed parameter and
                    ' name the table JustificativaReqCompFatDireto. The remaining constructor
                    ' arguments are an empty string, False and Nothing.
                    where = New JoinCondition("Num_jrfd", Parameters.Num_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Empresa_jrfd") Then
                    where = Me._clause.JoinConditions("Empresa_jrfd")
                Else
                    where = New JoinCondition("Empresa_jrfd", Parameters.Empresa_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Obra_jrfd") Then
                    where = Me._clause.JoinConditions("Obra_jrfd")
                Else
                    where = New JoinCondition("Obra_jrfd", Parameters.Obra_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPed_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NumPed_jrfd") Then
                    where = Me._clause.JoinConditions("NumPed_jrfd")
                Else
                    where = New JoinCondition("NumPed_jrfd", Parameters.NumPed_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property NumReq_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NumReq_jrfd") Then
                    where = Me._clause.JoinConditions("NumReq_jrfd")
                Else
                    where = New JoinCondition("NumReq_jrfd", Parameters.NumReq_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoJus_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("TipoJus_jrfd") Then
                    where = Me._clause.JoinConditions("TipoJus_jrfd")
                Else
                    where = New JoinCondition("TipoJus_jrfd", Parameters.TipoJus_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property NumJusPadrao_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NumJusPadrao_jrfd") Then
                    where = Me._clause.JoinConditions("NumJusPadrao_jrfd")
                Else
                    where = New JoinCondition("NumJusPadrao_jrfd", Parameters.NumJusPadrao_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property Justificativa_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Justificativa_jrfd") Then
                    where = Me._clause.JoinConditions("Justificativa_jrfd")
                Else
                    where = New JoinCondition("Justificativa_jrfd", Parameters.Justificativa_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DataCad_jrfd") Then
                    where = Me._clause.JoinConditions("DataCad_jrfd")
                Else
                    where = New JoinCondition("DataCad_jrfd", Parameters.DataCad_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property

        Public ReadOnly Property UrsCad_jrfd() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("UrsCad_jrfd") Then
                    where = Me._clause.JoinConditions("UrsCad_jrfd")
                Else
                    where = New JoinCondition("UrsCad_jrfd", Parameters.UrsCad_jrfd, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaReqCompFatDireto")
                   Me._clause.AddJoinCondition(where)
                End If
                
                Return where
            End Get
        End Property


        Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' This cache sits on top of the tear-off's dictionary lookup. JoinsProxy builds a new
        ''' JoinClause on every lookup, so the cache helps only within one JoinClause instance,
        ''' while the dictionary keeps conditions unique across instances.
        ''' </summary>
        Public ReadOnly Property Num_jrfd() As JoinCondition 
            Get
                If _Num_jrfd_J Is Nothing Then
                    _Num_jrfd_J = TearOff.Num_jrfd
                End If
                Return _Num_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property Empresa_jrfd() As JoinCondition 
            Get
                If _Empresa_jrfd_J Is Nothing Then
                    _Empresa_jrfd_J = TearOff.Empresa_jrfd
                End If
                Return _Empresa_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property Obra_jrfd() As JoinCondition 
            Get
                If _Obra_jrfd_J Is Nothing Then
                    _Obra_jrfd_J = TearOff.Obra_jrfd
                End If
                Return _Obra_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property NumPed_jrfd() As JoinCondition 
            Get
                If _NumPed_jrfd_J Is Nothing Then
                    _NumPed_jrfd_J = TearOff.NumPed_jrfd
                End If
                Return _NumPed_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property NumReq_jrfd() As JoinCondition 
            Get
                If _NumReq_jrfd_J Is Nothing Then
                    _NumReq_jrfd_J = TearOff.NumReq_jrfd
                End If
                Return _NumReq_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property TipoJus_jrfd() As JoinCondition 
            Get
                If _TipoJus_jrfd_J Is Nothing Then
                    _TipoJus_jrfd_J = TearOff.TipoJus_jrfd
                End If
                Return _TipoJus_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property NumJusPadrao_jrfd() As JoinCondition 
            Get
                If _NumJusPadrao_jrfd_J Is Nothing Then
                    _NumJusPadrao_jrfd_J = TearOff.NumJusPadrao_jrfd
                End If
                Return _NumJusPadrao_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property Justificativa_jrfd() As JoinCondition 
            Get
                If _Justificativa_jrfd_J Is Nothing Then
                    _Justificativa_jrfd_J = TearOff.Justificativa_jrfd
                End If
                Return _Justificativa_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property DataCad_jrfd() As JoinCondition 
            Get
                If _DataCad_jrfd_J Is Nothing Then
                    _DataCad_jrfd_J = TearOff.DataCad_jrfd
                End If
                Return _DataCad_jrfd_J
            End Get
        End Property	

        Public ReadOnly Property UrsCad_jrfd() As JoinCondition 
            Get
                If _UrsCad_jrfd_J Is Nothing Then
                    _UrsCad_jrfd_J = TearOff.UrsCad_jrfd
                End If
                Return _UrsCad_jrfd_J
            End Get
        End Property


        ''' <summary>
        ''' Per-instance cache slots. ClearJoinConditions resets them together with the dictionary.
        ''' </summary>
        Private _Num_jrfd_J As JoinCondition = Nothing
        Private _Empresa_jrfd_J As JoinCondition = Nothing
        Private _Obra_jrfd_J As JoinCondition = Nothing
        Private _NumPed_jrfd_J As JoinCondition = Nothing
        Private _NumReq_jrfd_J As JoinCondition = Nothing
        Private _TipoJus_jrfd_J As JoinCondition = Nothing
        Private _NumJusPadrao_jrfd_J As JoinCondition = Nothing
        Private _Justificativa_jrfd_J As JoinCondition = Nothing
        Private _DataCad_jrfd_J As JoinCondition = Nothing
        Private _UrsCad_jrfd_J As JoinCondition = Nothing


        Public Sub AddResultColumn(ColumnName as string)

   ' Passes the column name to the wrapped JoinParameter as a result column taken from the joined
   ' table. ClearResultColumn removes all such columns at once.
   _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on the underlying join parameter, including those created
        ''' through the tear-off and its cache. The cached _J fields are reset here too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_jrfd_J = Nothing
            _Empresa_jrfd_J = Nothing
            _Obra_jrfd_J = Nothing
            _NumPed_jrfd_J = Nothing
            _NumReq_jrfd_J = Nothing
            _TipoJus_jrfd_J = Nothing
            _NumJusPadrao_jrfd_J = Nothing
            _Justificativa_jrfd_J = Nothing
            _DataCad_jrfd_J = Nothing
            _UrsCad_jrfd_J = Nothing
        End Sub 
        ''' <summary>
        ''' Stores the JoinParameter that JoinsProxy found by alias. Every member of this class
        ''' works on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built with the JoinParameter, not with Me. The conditions it
                    ' creates therefore belong to the join and remain in its dictionary after this
                    ' JoinClause is discarded.
                    _tearOff = new TearOffJoinParameter(_joinparameter)

                End if
                Return _tearOff
            End Get
        End Property 
        'Create join conditions table.column = table2columns.
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            ' Builds the dictionary key for the condition. Without a source clause, it is the bare
            ' column: Parameters.Obra_jrfd gives Obra_jrfd. With a source clause whose JoinedAlias
            ' is B, it gives [B].[Obra_jrfd]. The bare form is the key the tear-off uses, so
            ' AddJoinCondition(Nothing, Parameters.Obra_jrfd) returns a condition already made
            ' through TearOff.Obra_jrfd, and the reverse also holds.
            Dim AliasColumnName As string
            If FromJoinClause Is Nothing Then
                AliasColumnName = ColumnParameter.Name.Replace("@","")
            Else
                AliasColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If 
            Dim JoinCond As JoinCondition
            ' When a condition with this key already exists, it is returned unchanged, so an
            ' Operand passed on a later call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(AliasColumnName) Then                                
                JoinCond = _joinparameter.JoinConditions(AliasColumnName)
            Else                    
                JoinCond = New JoinCondition(AliasColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond                
        End Function

        Private _tearOff as TearOffJoinParameter	

        Private _joinparameter As JoinParameter 
    End Class	


#End Region	
    ''' <summary>
    ''' Typed indexer over ListJoinsParameter. An alias lookup wraps the stored JoinParameter in a
    ''' new JoinClause, or yields Nothing for an unknown alias, so callers check for Nothing before
    ''' using the result.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Default ReadOnly Property Item(JoinedAlias as String) as JoinClause

        Get 
            If Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            End If

                'If you dont find it return nothing!!
            Return Nothing
        End Get
        End Property
    
    End Class 
    
    Private _joins As JoinsProxy  = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Created on the first read and handed to Query.SetJoins only then, so the query and
            ' this property share the same list. Later reads return it without registering it
            ' again.
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)

            End If

            Return _joins
        End Get
    End Property


#Region "Métodos Para entidade"

#Region "Atributos"

''' <summary>
''' Validation entry point for AddNew, Insert and Alter. It runs only the not-null check, and the
''' bare Throw rethrows the original exception with its stack trace.
''' </summary>
Private Sub ValidaDados(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo)

    Try
        ValidaDadosNotNull(objJustificativaReqCompFatDiretoInfo)
        'Validações específicas da regra de negócio - Feita pela equipe de Especificação e Design
    Catch ex As System.Exception			
        Throw
    End Try

End Sub

Private Sub ValidaDELETE(Num_jrfd As Int32)

End Sub

''' <summary>
''' Collects the name of every missing required value into vazio and throws a single
''' ExceptionValoresInvalidos listing them all, rather than stopping at the first. Only the three
''' string columns and DataCad_jrfd are checked, so numeric fields such as Empresa_jrfd pass
''' whatever their value. Example: with Obra_jrfd and UrsCad_jrfd both Nothing, vazio ends as
''' Obra_jrfd,UrsCad_jrfd, including the trailing comma.
''' </summary>
Private Sub ValidaDadosNotNull(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo)

    Dim vazio As String = ""

    Try


        ' The test is Is Nothing, not emptiness, so an empty string passes here.
        If objJustificativaReqCompFatDiretoInfo.Obra_jrfd Is Nothing Then vazio = vazio & "Obra_jrfd,"

        If objJustificativaReqCompFatDiretoInfo.Justificativa_jrfd Is Nothing Then vazio = vazio & "Justificativa_jrfd,"

        ' DataCad_jrfd is a value type and cannot be Nothing. It is compared instead with the
        ' DateTime converted from this literal string, and a date equal to that value is reported
        ' as missing.
        If objJustificativaReqCompFatDiretoInfo.DataCad_jrfd = CType("#12:00:00 AM#", DateTime) Then vazio = vazio & "DataCad_jrfd,"

        If objJustificativaReqCompFatDiretoInfo.UrsCad_jrfd Is Nothing Then vazio = vazio & "UrsCad_jrfd,"


        ' An empty vazio means every check passed, and the method returns normally.
        If vazio <> "" Then
            Throw New ExceptionValoresInvalidos("", vazio)
        End If

    Catch ex As System.Exception			
        Throw
    End Try

End Sub

''' <summary>
''' Validates, then either reuses an existing row or adds one, and copies the nine data fields from
''' the info. When rows are loaded, FindByPrimaryKey looks for the info's key. If the key is found,
''' the fields overwrite that row, and only EOF leads to a new row. With no rows loaded, a row is
''' always added. Num_jrfd is not copied, so the key of an added row is not set here.
''' </summary>
Public Overloads Sub AddNew(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo)
    Try
        ValidaDados(objJustificativaReqCompFatDiretoInfo)

        If Me.RowCount <> 0 Then
      
            ' FindByPrimaryKey moves DefaultView, and EOF afterwards is taken to mean the key was
            ' not found.
            Me.FindByPrimaryKey(objJustificativaReqCompFatDiretoInfo)

            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
           
        Else
            MyBase.AddNew()
        End If

        Me.Empresa_jrfd = objJustificativaReqCompFatDiretoInfo.Empresa_jrfd
        Me.Obra_jrfd = objJustificativaReqCompFatDiretoInfo.Obra_jrfd
        Me.NumPed_jrfd = objJustificativaReqCompFatDiretoInfo.NumPed_jrfd
        Me.NumReq_jrfd = objJustificativaReqCompFatDiretoInfo.NumReq_jrfd
        Me.TipoJus_jrfd = objJustificativaReqCompFatDiretoInfo.TipoJus_jrfd
        Me.NumJusPadrao_jrfd = objJustificativaReqCompFatDiretoInfo.NumJusPadrao_jrfd
        Me.Justificativa_jrfd = objJustificativaReqCompFatDiretoInfo.Justificativa_jrfd
        Me.DataCad_jrfd = objJustificativaReqCompFatDiretoInfo.DataCad_jrfd
        Me.UrsCad_jrfd = objJustificativaReqCompFatDiretoInfo.UrsCad_jrfd

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Validates, passes the info to the base Insert, and returns the Num_jrfd the info holds once that
''' call has returned. Nothing in this method itself touches the loaded rows.
''' </summary>
Public Function Insert(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo) As Integer
    Try
        ValidaDados(objJustificativaReqCompFatDiretoInfo)
        MyBase.Insert(objJustificativaReqCompFatDiretoInfo)
        Return objJustificativaReqCompFatDiretoInfo.Num_jrfd
    Catch ex As Exception					
        Throw
    End Try
End Function

''' <summary>
''' Runs the same validation as Insert before handing the info to the base Alter. No key lookup is
''' done here.
''' </summary>
Public Sub Alter(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo)
    Try
        ValidaDados(objJustificativaReqCompFatDiretoInfo)
        MyBase.Alter(objJustificativaReqCompFatDiretoInfo)
    Catch ex As Exception					
        Throw
    End Try
End Sub

''' <summary>
''' Wraps the key in an otherwise empty info and calls the info overload, so both delete paths run
''' the same steps.
''' </summary>
Public Sub Delete(Num_jrfd As Int32)
    Try
        ValidaDELETE(Num_jrfd)
 
        Dim objJustificativaReqCompFatDiretoInfo As New JustificativaReqCompFatDiretoInfo
        objJustificativaReqCompFatDiretoInfo.Num_jrfd = Num_jrfd	

        Me.Delete(objJustificativaReqCompFatDiretoInfo)

    Catch ex As Exception					
        Throw
    End Try

End Sub

''' <summary>
''' Deletes through the base, then keeps the loaded rows in step. If any rows are loaded, it saves
''' position and filter, finds the row with the same key, removes it from the view, calls
''' AcceptChanges, and restores position and filter.
''' </summary>
Public Sub Delete(objJustificativaReqCompFatDiretoInfo As JustificativaReqCompFatDiretoInfo)
    Dim objJustificativaReqCompFatDireto As New JustificativaReqCompFatDireto
    Try
        ValidaDELETE(objJustificativaReqCompFatDiretoInfo.Num_jrfd)
        MyBase.Delete(objJustificativaReqCompFatDiretoInfo)

        If Me.RowCount <> 0 Then

            ' Saved before FindByPrimaryKey moves the view and restored at the end, so the
            ' caller's position and filter are put back after the lookup.
            Me.ArmazenarPosicaoEFiltro()

            Dim objJustificativaReqCompFatDiretoInfoTemp As New JustificativaReqCompFatDiretoInfo
            ' Only the key is copied into the temporary info, so the lookup depends on Num_jrfd
            ' alone.
            objJustificativaReqCompFatDiretoInfoTemp.Num_jrfd = objJustificativaReqCompFatDiretoInfo.Num_jrfd
        
            Me.FindByPrimaryKey(objJustificativaReqCompFatDiretoInfoTemp)

            ' When the row is not among the loaded rows, nothing local changes, but the base
            ' delete has already run.
            If Me.DefaultView.EOF = False Then
                Me.DefaultView.Delete()
                Me.AcceptChanges()
            End If

            Me.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception					
        Throw
    End Try
End Sub

''' <summary>
''' Copies the current row into a new info object. It falls back to an info with default values
''' when there is no current row, that is, when the view is at EOF or BOF.
''' </summary>
Public Function GetInfoData() As JustificativaReqCompFatDiretoInfo

    Dim objJustificativaReqCompFatDiretoInfo As New JustificativaReqCompFatDiretoInfo

    ' AndAlso means only a position at neither end counts as having a current row.
    If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
        objJustificativaReqCompFatDiretoInfo.Num_jrfd = Me.Num_jrfd
        objJustificativaReqCompFatDiretoInfo.Empresa_jrfd = Me.Empresa_jrfd
        objJustificativaReqCompFatDiretoInfo.Obra_jrfd = Me.Obra_jrfd
        objJustificativaReqCompFatDiretoInfo.NumPed_jrfd = Me.NumPed_jrfd
        objJustificativaReqCompFatDiretoInfo.NumReq_jrfd = Me.NumReq_jrfd
        objJustificativaReqCompFatDiretoInfo.TipoJus_jrfd = Me.TipoJus_jrfd
        objJustificativaReqCompFatDiretoInfo.NumJusPadrao_jrfd = Me.NumJusPadrao_jrfd
        objJustificativaReqCompFatDiretoInfo.Justificativa_jrfd = Me.Justificativa_jrfd
        objJustificativaReqCompFatDiretoInfo.DataCad_jrfd = Me.DataCad_jrfd
        objJustificativaReqCompFatDiretoInfo.UrsCad_jrfd = Me.UrsCad_jrfd


    End If

    Return objJustificativaReqCompFatDiretoInfo

End Function

#End Region

#End Region

End Class	
