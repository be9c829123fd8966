' Maps the AcServicoGe table onto an ADO-backed entity. Typed and string-form properties read and
' write the current recordset row, Info-based methods validate and then add, insert, alter or
' delete rows, and the load methods fill the recordset from SQL text. Queries are shaped through
' three builders reached from the entity: Where, Aggregate and Joins. Each is created once per
' entity, and each registers parameters with the shared Query object as its column properties are
' read. The nested Parameters and ColumnNames classes supply the per-column ADO parameters and
' names that the command builders, the query builders and the null checks all rely on, so those
' lists must stay in step. Insert and update use all twelve columns, while delete and key loading
' use only the nine key columns.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base for the AcServicoGe entity over table AcServicoGe, which has twelve columns. Nine of
''' them form the primary key, and Data_acsg, Qtde_acsg and Quem_acsg are the non-key columns.
''' </summary>
Public MustInherit Class _AcServicoGe
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds the where conditions for one entity. Every condition it creates is added to the
    ''' entity's Query under the entity's QuerySource, so conditions from the cached properties and
    ''' from the tear-off all end up on the same Query object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Only the entity is kept. Query and QuerySource are read from it each time a property is
        ''' read, not copied when the clause is created.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each property on the tear-off builds a new WhereParameter and registers it with the
        ''' query on every access. Two reads of TearOff.Obra_acsg add two separate conditions on
        ''' that column, for example the two ends of a range.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off keeps nothing but a reference back to this clause, so one instance
                ' per clause is enough. Caching it saves an allocation on each read but changes
                ' nothing in what gets registered.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property here follows the same three steps. It builds a WhereParameter from the
        ''' column name, a fresh Parameter and the Equal operand, registers it on the query, and
        ''' returns it. WhereParameter is a reference type, since the cache code tests it with Is
        ''' Nothing, so the caller and the query hold the same object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause reference is the tear-off's only state. Every property reaches the
            ''' entity, its Query and its QuerySource through it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            
            Public ReadOnly Property Empresa_acsg() As WhereParameter
            Get
                ' A single read gives a condition on Empresa_acsg with the Equal operand. The
                ' Parameter comes fresh from Parameters.Empresa_acsg, so two reads never share one
                ' Parameter object even when they target the same column.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_acsg, Parameters.Empresa_acsg, WhereParameter.Operand.Equal)
                ' Registration happens inside the getter. Simply reading the property, for any
                ' reason, adds a condition to the query, and nothing here removes it again.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Obra_acsg() As WhereParameter
            Get
                ' Obra_acsg is a VarChar key column, and its condition is built the same way as
                ' the numeric ones. The tear-off treats every column alike.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_acsg, Parameters.Obra_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Item_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_acsg, Parameters.Item_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Mes_acsg() As WhereParameter
            Get
                ' Mes_acsg carries the DateTime Parameter. The condition compares the column
                ' against that typed parameter rather than against text.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_acsg, Parameters.Mes_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Serv_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_acsg, Parameters.Serv_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Prod_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_acsg, Parameters.Prod_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Contrato_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_acsg, Parameters.Contrato_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property NumGestao_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGestao_acsg, Parameters.NumGestao_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Data_acsg() As WhereParameter
            Get
                ' Data_acsg is not part of the key, but the tear-off offers it exactly like the
                ' key columns, so rows can be filtered on it too.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_acsg, Parameters.Data_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Qtde_acsg() As WhereParameter
            Get
                ' The Parameter here comes from Parameters.Qtde_acsg, the one built with
                ' DataTypeEnum.adDouble rather than a SqlDbType, so this condition carries that
                ' ADO type.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_acsg, Parameters.Qtde_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Quem_acsg() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_acsg, Parameters.Quem_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Num_acsg() As WhereParameter
            Get
                ' Num_acsg is the last of the twelve properties. Each column in ColumnNames has
                ' one property on the tear-off and one cached property on the clause.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_acsg, Parameters.Num_acsg, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Nested classes in Visual Basic may read private members of the class that contains
            ''' them, which is how the tear-off reaches _entity on WhereClause through this field.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' This cached property registers its condition only on the first access. Later reads
        ''' return the same WhereParameter until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_acsg() As WhereParameter 
            Get
                ' Nothing means no condition on this column has come from this property yet.
                ' Mixing this property with TearOff.Empresa_acsg still gives two separate
                ' conditions: the one cached here and the one added by the direct tear-off read.
                If Me._Empresa_acsg_W Is Nothing Then
                    Me._Empresa_acsg_W = TearOff.Empresa_acsg
                End If
                Return Me._Empresa_acsg_W
            End Get
        End Property

        Public ReadOnly Property Obra_acsg() As WhereParameter 
            Get
                ' The same lazy pattern repeats for every column, and each property has its own
                ' slot, so reading Obra_acsg never affects the Empresa_acsg condition.
                If Me._Obra_acsg_W Is Nothing Then
                    Me._Obra_acsg_W = TearOff.Obra_acsg
                End If
                Return Me._Obra_acsg_W
            End Get
        End Property

        Public ReadOnly Property Item_acsg() As WhereParameter 
            Get
                If Me._Item_acsg_W Is Nothing Then
                    Me._Item_acsg_W = TearOff.Item_acsg
                End If
                Return Me._Item_acsg_W
            End Get
        End Property

        Public ReadOnly Property Mes_acsg() As WhereParameter 
            Get
                ' For Mes_acsg, for example, three reads in a row register one condition on the
                ' first read and return that same object on the second and third.
                If Me._Mes_acsg_W Is Nothing Then
                    Me._Mes_acsg_W = TearOff.Mes_acsg
                End If
                Return Me._Mes_acsg_W
            End Get
        End Property

        Public ReadOnly Property Serv_acsg() As WhereParameter 
            Get
                If Me._Serv_acsg_W Is Nothing Then
                    Me._Serv_acsg_W = TearOff.Serv_acsg
                End If
                Return Me._Serv_acsg_W
            End Get
        End Property

        Public ReadOnly Property Prod_acsg() As WhereParameter 
            Get
                If Me._Prod_acsg_W Is Nothing Then
                    Me._Prod_acsg_W = TearOff.Prod_acsg
                End If
                Return Me._Prod_acsg_W
            End Get
        End Property

        Public ReadOnly Property Contrato_acsg() As WhereParameter 
            Get
                If Me._Contrato_acsg_W Is Nothing Then
                    Me._Contrato_acsg_W = TearOff.Contrato_acsg
                End If
                Return Me._Contrato_acsg_W
            End Get
        End Property

        Public ReadOnly Property NumGestao_acsg() As WhereParameter 
            Get
                If Me._NumGestao_acsg_W Is Nothing Then
                    Me._NumGestao_acsg_W = TearOff.NumGestao_acsg
                End If
                Return Me._NumGestao_acsg_W
            End Get
        End Property

        Public ReadOnly Property Data_acsg() As WhereParameter 
            Get
                If Me._Data_acsg_W Is Nothing Then
                    Me._Data_acsg_W = TearOff.Data_acsg
                End If
                Return Me._Data_acsg_W
            End Get
        End Property

        Public ReadOnly Property Qtde_acsg() As WhereParameter 
            Get
                If Me._Qtde_acsg_W Is Nothing Then
                    Me._Qtde_acsg_W = TearOff.Qtde_acsg
                End If
                Return Me._Qtde_acsg_W
            End Get
        End Property

        Public ReadOnly Property Quem_acsg() As WhereParameter 
            Get
                If Me._Quem_acsg_W Is Nothing Then
                    Me._Quem_acsg_W = TearOff.Quem_acsg
                End If
                Return Me._Quem_acsg_W
            End Get
        End Property

        Public ReadOnly Property Num_acsg() As WhereParameter 
            Get
                If Me._Num_acsg_W Is Nothing Then
                    Me._Num_acsg_W = TearOff.Num_acsg
                End If
                Return Me._Num_acsg_W
            End Get
        End Property

        ''' <summary>
        ''' There is one slot per column. Each stays Nothing until its property is first read, and
        ''' WhereClauseReset sets all twelve back to Nothing.
        ''' </summary>
        Private _Empresa_acsg_W As WhereParameter = Nothing
        Private _Obra_acsg_W As WhereParameter = Nothing
        Private _Item_acsg_W As WhereParameter = Nothing
        Private _Mes_acsg_W As WhereParameter = Nothing
        Private _Serv_acsg_W As WhereParameter = Nothing
        Private _Prod_acsg_W As WhereParameter = Nothing
        Private _Contrato_acsg_W As WhereParameter = Nothing
        Private _NumGestao_acsg_W As WhereParameter = Nothing
        Private _Data_acsg_W As WhereParameter = Nothing
        Private _Qtde_acsg_W As WhereParameter = Nothing
        Private _Quem_acsg_W As WhereParameter = Nothing
        Private _Num_acsg_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and calls FlushWhereParameters on the query. After
        ''' this, the next read of a property registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Both halves of the reset are needed. Clearing the slots without flushing would leave old
        ' conditions in the query. Flushing without clearing would let the properties return
        ' parameters the query no longer holds, and those would never be registered again.
        _Empresa_acsg_W = Nothing
        _Obra_acsg_W = Nothing
        _Item_acsg_W = Nothing
        _Mes_acsg_W = Nothing
        _Serv_acsg_W = Nothing
        _Prod_acsg_W = Nothing
        _Contrato_acsg_W = Nothing
        _NumGestao_acsg_W = Nothing
        _Data_acsg_W = Nothing
        _Qtde_acsg_W = Nothing
        _Quem_acsg_W = Nothing
        _Num_acsg_W = Nothing
            ' Conditions added by direct TearOff reads have no slot here, so this call on the
            ' query is the only step in the reset that can reach them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' This is the BusinessEntity passed to the constructor. It owns the Query that every
        ''' condition from this clause goes to.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so the cached conditions above
    ''' persist across calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Passing Me ties the clause to this entity's Query. A clause created for one entity
            ' never adds conditions to another entity's query.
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
    ''' Mirrors WhereClause for aggregates, with the same tear-off plus cached-property layout. Each
    ''' parameter goes to Query.AddAggregateParameter, which, unlike the where call, takes no
    ''' QuerySource argument.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' As with WhereClause, only the entity is kept, and its Query is looked up at the moment
        ''' each aggregate is added.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Follows the same rule as the where tear-off: each read adds another
        ''' AggregateParameter to the query.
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
        ''' Each property builds an AggregateParameter from the column name and a fresh Parameter,
        ''' registers it on the query and returns it. No operand is passed, unlike the where
        ''' tear-off.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Empresa_acsg() As AggregateParameter
            Get
                ' Each read builds a new AggregateParameter and a new Parameter, so reading this
                ' property twice puts two aggregates on Empresa_acsg into the query.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_acsg, Parameters.Empresa_acsg)
                ' No QuerySource is given to the query here. The aggregate is identified only by
                ' its column name and parameter.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Obra_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_acsg, Parameters.Obra_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Item_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_acsg, Parameters.Item_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Mes_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_acsg, Parameters.Mes_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Serv_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_acsg, Parameters.Serv_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Prod_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_acsg, Parameters.Prod_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Contrato_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_acsg, Parameters.Contrato_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property NumGestao_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGestao_acsg, Parameters.NumGestao_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Data_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_acsg, Parameters.Data_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Qtde_acsg() As AggregateParameter
            Get
                ' Qtde_acsg is the Double column, and its aggregate carries the adDouble Parameter
                ' from Parameters.Qtde_acsg.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_acsg, Parameters.Qtde_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Quem_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_acsg, Parameters.Quem_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Num_acsg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_acsg, Parameters.Num_acsg)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
            End Property


            ''' <summary>
            ''' As in the where tear-off, the clause reference is the only state, and the entity is
            ''' reached through it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Only the first read adds an aggregate for the column. Later reads return the cached
        ''' one until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_acsg() As AggregateParameter 
            Get
                ' Nothing means this column has no aggregate from this property yet. Reading
                ' Empresa_acsg and then TearOff.Empresa_acsg registers two aggregates on the
                ' column, and only the first is cached.
                If Me._Empresa_acsg_W Is Nothing Then
                    Me._Empresa_acsg_W = TearOff.Empresa_acsg
                End If
                Return Me._Empresa_acsg_W
            End Get
        End Property

        Public ReadOnly Property Obra_acsg() As AggregateParameter 
            Get
                If Me._Obra_acsg_W Is Nothing Then
                    Me._Obra_acsg_W = TearOff.Obra_acsg
                End If
                Return Me._Obra_acsg_W
            End Get
        End Property

        Public ReadOnly Property Item_acsg() As AggregateParameter 
            Get
                If Me._Item_acsg_W Is Nothing Then
                    Me._Item_acsg_W = TearOff.Item_acsg
                End If
                Return Me._Item_acsg_W
            End Get
        End Property

        Public ReadOnly Property Mes_acsg() As AggregateParameter 
            Get
                If Me._Mes_acsg_W Is Nothing Then
                    Me._Mes_acsg_W = TearOff.Mes_acsg
                End If
                Return Me._Mes_acsg_W
            End Get
        End Property

        Public ReadOnly Property Serv_acsg() As AggregateParameter 
            Get
                If Me._Serv_acsg_W Is Nothing Then
                    Me._Serv_acsg_W = TearOff.Serv_acsg
                End If
                Return Me._Serv_acsg_W
            End Get
        End Property

        Public ReadOnly Property Prod_acsg() As AggregateParameter 
            Get
                If Me._Prod_acsg_W Is Nothing Then
                    Me._Prod_acsg_W = TearOff.Prod_acsg
                End If
                Return Me._Prod_acsg_W
            End Get
        End Property

        Public ReadOnly Property Contrato_acsg() As AggregateParameter 
            Get
                If Me._Contrato_acsg_W Is Nothing Then
                    Me._Contrato_acsg_W = TearOff.Contrato_acsg
                End If
                Return Me._Contrato_acsg_W
            End Get
        End Property

        Public ReadOnly Property NumGestao_acsg() As AggregateParameter 
            Get
                If Me._NumGestao_acsg_W Is Nothing Then
                    Me._NumGestao_acsg_W = TearOff.NumGestao_acsg
                End If
                Return Me._NumGestao_acsg_W
            End Get
        End Property

        Public ReadOnly Property Data_acsg() As AggregateParameter 
            Get
                If Me._Data_acsg_W Is Nothing Then
                    Me._Data_acsg_W = TearOff.Data_acsg
                End If
                Return Me._Data_acsg_W
            End Get
        End Property

        Public ReadOnly Property Qtde_acsg() As AggregateParameter 
            Get
                If Me._Qtde_acsg_W Is Nothing Then
                    Me._Qtde_acsg_W = TearOff.Qtde_acsg
                End If
                Return Me._Qtde_acsg_W
            End Get
        End Property

        Public ReadOnly Property Quem_acsg() As AggregateParameter 
            Get
                If Me._Quem_acsg_W Is Nothing Then
                    Me._Quem_acsg_W = TearOff.Quem_acsg
                End If
                Return Me._Quem_acsg_W
            End Get
        End Property

        Public ReadOnly Property Num_acsg() As AggregateParameter 
            Get
                If Me._Num_acsg_W Is Nothing Then
                    Me._Num_acsg_W = TearOff.Num_acsg
                End If
                Return Me._Num_acsg_W
            End Get
        End Property

        ''' <summary>
        ''' There is one aggregate slot per column, all Nothing at first and all set back to Nothing
        ''' by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_acsg_W As AggregateParameter = Nothing
        Private _Obra_acsg_W As AggregateParameter = Nothing
        Private _Item_acsg_W As AggregateParameter = Nothing
        Private _Mes_acsg_W As AggregateParameter = Nothing
        Private _Serv_acsg_W As AggregateParameter = Nothing
        Private _Prod_acsg_W As AggregateParameter = Nothing
        Private _Contrato_acsg_W As AggregateParameter = Nothing
        Private _NumGestao_acsg_W As AggregateParameter = Nothing
        Private _Data_acsg_W As AggregateParameter = Nothing
        Private _Qtde_acsg_W As AggregateParameter = Nothing
        Private _Quem_acsg_W As AggregateParameter = Nothing
        Private _Num_acsg_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and calls FlushAggregateParameters on the query, so the
        ''' next read registers again.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' The reset follows the same pattern as WhereClauseReset. The slots are cleared here and
        ' the query's aggregate list is flushed below, so the cached properties and the query
        ' agree that nothing is registered.
        _Empresa_acsg_W = Nothing
        _Obra_acsg_W = Nothing
        _Item_acsg_W = Nothing
        _Mes_acsg_W = Nothing
        _Serv_acsg_W = Nothing
        _Prod_acsg_W = Nothing
        _Contrato_acsg_W = Nothing
        _NumGestao_acsg_W = Nothing
        _Data_acsg_W = Nothing
        _Qtde_acsg_W = Nothing
        _Quem_acsg_W = Nothing
        _Num_acsg_W = Nothing
            ' Aggregates added by direct tear-off reads have no slot, so this flush on the query
            ' is the only step in the reset that reaches them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Passing Me ties the aggregate clause to this entity's Query, the same way Where does
            ' for conditions.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
#End Region    

    ''' <summary>
    ''' The INSERT text is built from the command's own parameter list rather than a fixed string.
    ''' sql collects the bracketed column names and sql2 the placeholders, and both are joined into
    ''' one statement at the end.
    ''' </summary>
    Protected Overrides function GetInsertCommand() As Command
    
        Dim cmd as Command = New Command()
        Dim sql as New StringBuilder
        Dim sql2 as New StringBuilder
        
        
        ' adCmdText makes ADO treat CommandText as SQL text rather than as a stored procedure or
        ' table name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the loop reads cmd.Parameters
        ' to write the column list.
        CreateParameters(cmd)

        Dim objParameter As Parameter
        ' The loop visits the parameters in the order CreateParameters appended them. That order
        ' decides both the column order and the placeholder order.
        For Each objParameter In cmd.Parameters
            sql.Append("[")
            ' A column name is taken as the parameter name with "@" removed, so "@Obra_acsg"
            ' becomes "[Obra_acsg]". Every parameter name in Parameters must therefore be the
            ' column name prefixed by "@".
            sql.Append(objParameter.Name.Replace("@", ""))
            sql.Append("],")
            ' Each parameter gets one "?" to match its one column. Twelve parameters give twelve
            ' placeholders and twelve columns.
            sql2.Append("?,")
        Next

        ' Each parameter adds one bracketed column and one positional "?" placeholder. ADO
        ' binds "?" by position, so the order of the column list, the placeholders and
        ' cmd.Parameters all come from the same loop. ToString(0, Length - 1) drops the
        ' trailing comma. With the twelve parameters from CreateParameters, this gives
        ' "[Empresa_acsg],...,[Num_acsg]" and "?,?,...,?" with twelve of each.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sql2.ToString(0, sql2.Length - 1))
        
        ' The command is returned with its twelve Parameter objects in place. This method assigns
        ' no values to them.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as insert. The statement text itself comes from
    ''' GetSQLUpdate, which is handed the parameter collection just built.
    ''' </summary>
    Protected Overrides function GetUpdateCommand() As Command
    
        Dim cmd as Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' CreateParameters must run first, since GetSQLUpdate builds its text from cmd.Parameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd

    End Function
    
    ''' <summary>
    ''' Builds a DELETE keyed on the nine primary-key columns. Its text is parameter declarations
    ''' followed by the DELETE statement.
    ''' </summary>
    Protected Overrides function GetDeleteCommand() As Command
    
        Dim sql as New StringBuilder()
        Dim cmd as Command = new Command()
        ' As in insert and update, the command is plain SQL text.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the nine key fields are appended. Data_acsg, Qtde_acsg and Quem_acsg are left
        ' out, which matches the key list in GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_acsg)
        cmd.Parameters.Append(Parameters.Obra_acsg)
        cmd.Parameters.Append(Parameters.Item_acsg)
        cmd.Parameters.Append(Parameters.Mes_acsg)
        cmd.Parameters.Append(Parameters.Serv_acsg)
        cmd.Parameters.Append(Parameters.Prod_acsg)
        cmd.Parameters.Append(Parameters.Contrato_acsg)
        cmd.Parameters.Append(Parameters.NumGestao_acsg)
        ' The append order is the CreateParameters order with the three non-key columns left out.
        ' Num_acsg therefore comes right after NumGestao_acsg.
        cmd.Parameters.Append(Parameters.Num_acsg)
    
        ' The text from CriaDeclaracaoParametros comes before the DELETE, which is appended to
        ' it rather than replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE text comes from GetWherePrimaryKey, and the declarations come from the nine
        ' parameters appended above. The two are produced separately and meet only in this string.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    
    End Function

    ''' <summary>
    ''' This is the single ordered list of all twelve columns, shared by insert and update.
    ''' Adding a column here adds it to both the INSERT column list and its placeholders.
    ''' </summary>
    Private sub CreateParameters(cmd as Command)
        ' Empresa_acsg is appended first, so it is the first bracketed column and the first "?" in
        ' the INSERT.
        cmd.Parameters.Append(Parameters.Empresa_acsg)
        cmd.Parameters.Append(Parameters.Obra_acsg)
        cmd.Parameters.Append(Parameters.Item_acsg)
        cmd.Parameters.Append(Parameters.Mes_acsg)
        cmd.Parameters.Append(Parameters.Serv_acsg)
        cmd.Parameters.Append(Parameters.Prod_acsg)
        cmd.Parameters.Append(Parameters.Contrato_acsg)
        cmd.Parameters.Append(Parameters.NumGestao_acsg)
        ' Data_acsg, Qtde_acsg and Quem_acsg come between NumGestao_acsg and Num_acsg, which puts
        ' the three non-key columns near the end of the insert column list rather than last.
        cmd.Parameters.Append(Parameters.Data_acsg)
        cmd.Parameters.Append(Parameters.Qtde_acsg)
        cmd.Parameters.Append(Parameters.Quem_acsg)
        ' Num_acsg is appended last. With these twelve appends, GetInsertCommand produces twelve
        ' columns and twelve placeholders.
        cmd.Parameters.Append(Parameters.Num_acsg)
    End Sub


#Region "Parameters"
    ''' <summary>
    ''' Every property returns a new Parameter object on each access, so commands never share a
    ''' Parameter instance. The names carry "@" because insert and the join keys strip it to get
    ''' the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 
    
        ''' <summary>
        ''' SmallInt matches the Int16 type of the Empresa_acsg property and of the Empresa_acsg
        ''' argument taken by Delete and LoadByPrimaryKey.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_acsg As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_acsg", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obra_acsg As Parameter
            Get
                ' The sizes 5, 50, 10 and 8 are the VarChar lengths. Fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_acsg", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property Item_acsg As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_acsg", SqlDbType.VarChar, 50)
            End Get
        End Property
        
        Public Shared ReadOnly Property Mes_acsg As Parameter
            Get
                ' DateTime here matches the DateTime type of the Mes_acsg property and of the
                ' Mes_acsg key argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_acsg", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Serv_acsg As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_acsg", SqlDbType.VarChar, 10)
            End Get
        End Property
        
        Public Shared ReadOnly Property Prod_acsg As Parameter
            Get
                ' Prod_acsg and Contrato_acsg both use Int, matching their Integer properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_acsg", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Contrato_acsg As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_acsg", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumGestao_acsg As Parameter
            Get
                ' NumGestao_acsg is SmallInt, like Empresa_acsg, and pairs with an Int16 property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumGestao_acsg", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Data_acsg As Parameter
            Get
                ' Data_acsg uses the same DateTime type as Mes_acsg, even though it is not a key
                ' column.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_acsg", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Qtde_acsg As Parameter
            Get
                ' Qtde_acsg is the only parameter declared with the ADO DataTypeEnum instead
                ' of SqlDbType. It also passes an extra 18, 6 pair.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_acsg", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property Quem_acsg As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_acsg", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property Num_acsg As Parameter
            Get
                ' Num_acsg is Int, paired with the Integer property and with the Integer Num_acsg
                ' argument in the key methods.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_acsg", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

#End Region    

    ''' <summary>
    ''' The key has nine fields, listed alphabetically. Data_acsg, Qtde_acsg and Quem_acsg are
    ''' outside it. Delete, LoadByPrimaryKey and both Delete overloads pass exactly these nine
    ''' fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Contrato_acsg", "Empresa_acsg", "Item_acsg", "Mes_acsg", "NumGestao_acsg", "Num_acsg", "Obra_acsg", "Prod_acsg", "Serv_acsg"}        
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row. For Index 2 it rewinds, then calls MoveNext twice,
    ''' landing on the third row. An index of zero or below lands on the first row.
    ''' </summary>
    Public sub Item(ByVal Index As Integer)

        ' For an Index at or past RowCount, the loop moves RowCount - 1 times from the start
        ' and leaves the cursor on the last row. With 3 rows and Index 5, it makes two moves
        ' and the cursor ends on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With zero rows, any Index of zero or more takes this branch. The loop then runs 0 To
            ' -2, so it makes no move after the rewind.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Elseif Index <= 0
            Me.Rewind()
        Else         
            Me.Rewind()
                    ' The bound Index - 1 gives exactly Index moves. For Index 1 the loop runs
                    ' once and moves from the first row to the second.
                    For i As Integer = 0 To Index - 1
                        Me.MoveNext()
                    Next
        End If

    End Sub

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and offers column properties that add conditions to it. The
    ''' conditions themselves live in the JoinConditions collection of that JoinParameter. This
    ''' class only adds cache slots and helpers on top.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
        
        ''' <summary>
        ''' The JoinParameter passed in is the only link to the join. Every property and helper
        ''' below works through it.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties are keyed by column name
        ''' in JoinConditions. A second read returns the existing condition instead of adding
        ''' another, so each column has at most one condition per join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                    ' The tear-off receives the JoinParameter, not this JoinClause, so it reads
                    ' and writes JoinConditions directly.
                    If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property looks up its column in JoinConditions before creating anything. That makes
        ''' repeated reads return one shared condition per column per join.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(_clause As JoinParameter)
                Me._clause = _clause
            End Sub
            
            Public ReadOnly Property Empresa_acsg() As JoinCondition
            Get
                ' The lookup key is the bare column name. A condition added through
                ' AddJoinCondition with a FromJoinClause uses a bracketed, alias-qualified key, so
                ' the two kinds of keys never match each other.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Empresa_acsg)
                Else
                    ' The last argument is the table name "AcServicoGe", the same value the
                    ' constructor gives QuerySource.
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Empresa_acsg, Parameters.Empresa_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    ' Adding the condition to the JoinParameter is what makes the ContainsKey
                    ' check above find it on the next read, even from a different JoinClause
                    ' wrapper.
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Obra_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Obra_acsg)
                Else
                    ' Obra_acsg follows the same lookup-or-create rule. Its condition also pairs
                    ' the column name with a fresh Parameter and the Equal operand.
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Obra_acsg, Parameters.Obra_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Item_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Item_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Item_acsg, Parameters.Item_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Mes_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Mes_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Mes_acsg, Parameters.Mes_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Serv_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Serv_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Serv_acsg, Parameters.Serv_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Prod_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Prod_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Prod_acsg, Parameters.Prod_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Contrato_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Contrato_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Contrato_acsg, Parameters.Contrato_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property NumGestao_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGestao_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.NumGestao_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.NumGestao_acsg, Parameters.NumGestao_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Data_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Data_acsg)
                Else
                    ' Non-key columns such as Data_acsg can take part in a join exactly like the
                    ' key columns.
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Data_acsg, Parameters.Data_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Qtde_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Qtde_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Qtde_acsg, Parameters.Qtde_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Quem_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Quem_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Quem_acsg, Parameters.Quem_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property

            Public ReadOnly Property Num_acsg() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_acsg) Then
                    Return Me._clause.JoinConditions(ColumnNames.Num_acsg)
                Else
                    Dim join As JoinCondition = New JoinCondition(ColumnNames.Num_acsg, Parameters.Num_acsg, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoGe")
                    Me._clause.AddJoinCondition(join)
                    Return join
                End If
            End Get          
            End Property


            ''' <summary>
            ''' This holds the JoinParameter, typed as _clause. The name differs from the other
            ''' tear-offs, but it plays the same role of pointing at the join.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' The column name is forwarded unchanged to AddResultColumnFromJoinedTable on the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns kept on the JoinParameter. The join conditions are left as
        ''' they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the shared JoinConditions and this wrapper's slots. Clearing only the
        ''' collection would leave the properties here returning conditions that are no longer part
        ''' of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_acsg_J = Nothing
            _Obra_acsg_J = Nothing
            _Item_acsg_J = Nothing
            _Mes_acsg_J = Nothing
            _Serv_acsg_J = Nothing
            _Prod_acsg_J = Nothing
            _Contrato_acsg_J = Nothing
            _NumGestao_acsg_J = Nothing
            _Data_acsg_J = Nothing
            _Qtde_acsg_J = Nothing
            _Quem_acsg_J = Nothing
            _Num_acsg_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition on a column of this join, optionally qualified by another join's alias.
        ''' The key used in JoinConditions, and the column text, depend on whether FromJoinClause is
        ''' given.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            Dim Condition As JoinCondition
            Dim columnname As String
            
            If FromJoinClause is Nothing
                ' With no FromJoinClause the key is the bare name, so "@Obra_acsg" becomes
                ' "Obra_acsg". That is the key the tear-off property Obra_acsg uses, so both paths
                ' return the same condition.
                columnname = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is A, "@Obra_acsg" becomes "[A].[Obra_acsg]".
                ' The column is then qualified with the other join's alias and is stored under
                ' that longer key.
                columnname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' If a condition already exists under the same key, it is returned unchanged, and
            ' the Operand passed in this call is not applied.
            If (_joinparameter.JoinConditions.ContainsKey(columnname)) Then
                Condition = _joinparameter.JoinConditions(columnname)
            Else
                ' No table name is passed here, unlike the tear-off conditions, which pass
                ' "AcServicoGe".
                Condition = New JoinCondition(columnname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition is stored on this clause's JoinParameter, not on the one
                ' behind FromJoinClause. The other join only supplies the alias.
                _joinparameter.AddJoinCondition(Condition)
            End If
            
            ' The caller receives the stored object, whether it was just created or already
            ' present.
            Return Condition
            
        End Function

        ''' <summary>
        ''' Returns the condition cached on this JoinClause instance. The condition itself lives
        ''' in the JoinParameter, so a fresh JoinClause over the same join finds it again
        ''' through the JoinConditions key.
        ''' </summary>
        Public ReadOnly Property Empresa_acsg() As JoinCondition
            Get
                ' After ClearJoinConditions both the slot and the collection entry are gone, so
                ' the next read adds a new condition.
                If Me._Empresa_acsg_J Is Nothing Then
                    Me._Empresa_acsg_J = TearOff.Empresa_acsg
                End If
                Return Me._Empresa_acsg_J
            End Get
        End Property

        Public ReadOnly Property Obra_acsg() As JoinCondition
            Get
                If Me._Obra_acsg_J Is Nothing Then
                    Me._Obra_acsg_J = TearOff.Obra_acsg
                End If
                Return Me._Obra_acsg_J
            End Get
        End Property

        Public ReadOnly Property Item_acsg() As JoinCondition
            Get
                If Me._Item_acsg_J Is Nothing Then
                    Me._Item_acsg_J = TearOff.Item_acsg
                End If
                Return Me._Item_acsg_J
            End Get
        End Property

        Public ReadOnly Property Mes_acsg() As JoinCondition
            Get
                If Me._Mes_acsg_J Is Nothing Then
                    Me._Mes_acsg_J = TearOff.Mes_acsg
                End If
                Return Me._Mes_acsg_J
            End Get
        End Property

        Public ReadOnly Property Serv_acsg() As JoinCondition
            Get
                If Me._Serv_acsg_J Is Nothing Then
                    Me._Serv_acsg_J = TearOff.Serv_acsg
                End If
                Return Me._Serv_acsg_J
            End Get
        End Property

        Public ReadOnly Property Prod_acsg() As JoinCondition
            Get
                If Me._Prod_acsg_J Is Nothing Then
                    Me._Prod_acsg_J = TearOff.Prod_acsg
                End If
                Return Me._Prod_acsg_J
            End Get
        End Property

        Public ReadOnly Property Contrato_acsg() As JoinCondition
            Get
                If Me._Contrato_acsg_J Is Nothing Then
                    Me._Contrato_acsg_J = TearOff.Contrato_acsg
                End If
                Return Me._Contrato_acsg_J
            End Get
        End Property

        Public ReadOnly Property NumGestao_acsg() As JoinCondition
            Get
                If Me._NumGestao_acsg_J Is Nothing Then
                    Me._NumGestao_acsg_J = TearOff.NumGestao_acsg
                End If
                Return Me._NumGestao_acsg_J
            End Get
        End Property

        Public ReadOnly Property Data_acsg() As JoinCondition
            Get
                If Me._Data_acsg_J Is Nothing Then
                    Me._Data_acsg_J = TearOff.Data_acsg
                End If
                Return Me._Data_acsg_J
            End Get
        End Property

        Public ReadOnly Property Qtde_acsg() As JoinCondition
            Get
                If Me._Qtde_acsg_J Is Nothing Then
                    Me._Qtde_acsg_J = TearOff.Qtde_acsg
                End If
                Return Me._Qtde_acsg_J
            End Get
        End Property

        Public ReadOnly Property Quem_acsg() As JoinCondition
            Get
                If Me._Quem_acsg_J Is Nothing Then
                    Me._Quem_acsg_J = TearOff.Quem_acsg
                End If
                Return Me._Quem_acsg_J
            End Get
        End Property

        Public ReadOnly Property Num_acsg() As JoinCondition
            Get
                If Me._Num_acsg_J Is Nothing Then
                    Me._Num_acsg_J = TearOff.Num_acsg
                End If
                Return Me._Num_acsg_J
            End Get
        End Property

        ''' <summary>
        ''' There is one slot per column, all Nothing at first. ClearJoinConditions sets them back
        ''' to Nothing together with the collection.
        ''' </summary>
        Private _Empresa_acsg_J As JoinCondition = Nothing
        Private _Obra_acsg_J As JoinCondition = Nothing
        Private _Item_acsg_J As JoinCondition = Nothing
        Private _Mes_acsg_J As JoinCondition = Nothing
        Private _Serv_acsg_J As JoinCondition = Nothing
        Private _Prod_acsg_J As JoinCondition = Nothing
        Private _Contrato_acsg_J As JoinCondition = Nothing
        Private _NumGestao_acsg_J As JoinCondition = Nothing
        Private _Data_acsg_J As JoinCondition = Nothing
        Private _Qtde_acsg_J As JoinCondition = Nothing
        Private _Quem_acsg_J As JoinCondition = Nothing
        Private _Num_acsg_J As JoinCondition = Nothing
        
        ''' <summary>
        ''' This is the JoinParameter received from JoinsProxy.Item. Every condition and
        ''' result-column change made through this clause goes to it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Inherits the list of joins from ListJoinsParameter and adds a string indexer that hands back
    ''' a typed JoinClause instead of the raw JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every lookup, so the wrapper's cached fields do
        ''' not carry over between lookups. An unknown alias gives Nothing rather than an
        ''' exception.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' MyBase.Item reaches the inherited lookup. Item in this class refers to the
                ' JoinClause indexer being defined here.
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' On first access the proxy is created and registered with the query through SetJoins.
    ''' Joins added later through it become part of the same query.
    ''' </summary>
    Public ReadOnly Property Joins  As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins runs only inside the Nothing check, so the query receives this one
                ' proxy object, and it stays registered for the life of the entity.
                Me.Query.SetJoins(_joins)
            End If

            return _joins

        End Get
    End Property
    Private _joins As JoinsProxy = Nothing
#End Region 'JoinClause


    ''' <summary>
    ''' Runs the not-null check. The bare Throw in the handler rethrows with the original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(objAcServicoGeInfo As AcServicoGeInfo) 
    Try
        ' Only the not-null check runs. Any exception from it leaves this method unchanged and
        ' reaches the caller.
        ValidaDadosNotNull(objAcServicoGeInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub
    Private Sub ValidaDELETE(Contrato_acsg As Integer , Empresa_acsg As Int16 , Item_acsg As String, Mes_acsg As DateTime , NumGestao_acsg As Int16 , Num_acsg As Integer , Obra_acsg As String , Prod_acsg As Integer , Serv_acsg As String )
    
 End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so a single exception names all
    ''' of them. The list is comma-terminated, for example "Obra_acsg,Serv_acsg,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAcServicoGeInfo As AcServicoGeInfo) 
    Dim vCampos As String = ""

    Try
        
        ' Only Obra_acsg, Item_acsg, Mes_acsg, Serv_acsg and Data_acsg are checked. Empresa_acsg,
        ' Prod_acsg, Contrato_acsg, NumGestao_acsg, Num_acsg, Qtde_acsg and Quem_acsg never appear
        ' in the message.
        If objAcServicoGeInfo.Obra_acsg Is Nothing Then vCampos = vCampos & "Obra_acsg,"
        
        If objAcServicoGeInfo.Item_acsg Is Nothing Then vCampos = vCampos & "Item_acsg,"
        
        If objAcServicoGeInfo.Mes_acsg = "#12:00:00 AM#" Then vCampos = vCampos & "Mes_acsg,"
        
        If objAcServicoGeInfo.Serv_acsg Is Nothing Then vCampos = vCampos & "Serv_acsg,"
        
        If objAcServicoGeInfo.Data_acsg = "#12:00:00 AM#" Then vCampos = vCampos & "Data_acsg,"
        
        ' An empty vCampos means every required field was present, and the method returns
        ' without throwing.
        If vCampos <> "" Then
            ' The first argument is empty and the list goes in the second. With Obra_acsg and
            ' Data_acsg both missing, the second argument is "Obra_acsg,Data_acsg,".
            Throw New ExceptionValoresInvalidos("", vCampos)

        End If

       Catch ex As Exception
        ' The handler rethrows the validation exception unchanged, so callers receive the
        ' ExceptionValoresInvalidos thrown above.
        Throw
        
    End Try
End Sub

    Public Overloads Sub AddNew ( objAcServicoGeInfo As AcServicoGeInfo)
    Try
        
        ' Validation runs before any row is added or positioned. A rejected Info leaves the
        ' recordset unchanged.
        ValidaDados(objAcServicoGeInfo)
        
        ' When rows are already loaded, this looks for a row with the same key first. If one
        ' is found, the cursor stays on it and the assignments below overwrite that row
        ' instead of adding a duplicate key.
        If Me.RowCount <> 0 Then
            ' FindByPrimaryKey leaves the cursor on the match or at EOF. The EOF test below is how
            ' a miss is detected.
            Me.FindByPrimaryKey(objAcServicoGeInfo)
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            ' With an empty recordset there is nothing to search, so a new row is added directly.
            MyBase.AddNew()
        End If
    

        ' Every column is written whether the row is new or was found. A found row gets its key
        ' fields rewritten with the same values and its other fields replaced.
        Me.Empresa_acsg = objAcServicoGeInfo.Empresa_acsg
    
        Me.Obra_acsg = objAcServicoGeInfo.Obra_acsg
    
        Me.Item_acsg = objAcServicoGeInfo.Item_acsg
    
        Me.Mes_acsg = objAcServicoGeInfo.Mes_acsg
    
        Me.Serv_acsg = objAcServicoGeInfo.Serv_acsg
    
        Me.Prod_acsg = objAcServicoGeInfo.Prod_acsg
    
        Me.Contrato_acsg = objAcServicoGeInfo.Contrato_acsg
    
        Me.NumGestao_acsg = objAcServicoGeInfo.NumGestao_acsg
    
        ' Data_acsg is copied as a plain value. Its presence was already required by the
        ' validation at the top.
        Me.Data_acsg = objAcServicoGeInfo.Data_acsg
    
        ' Qtde_acsg and Quem_acsg are the only columns copied with null preserved. A null in
        ' the Info becomes a database null instead of a default number or string.
        If (objAcServicoGeInfo.IsColumnNull(objAcServicoGeInfo.ColumnNames().Qtde_acsg)) Then
            Me.SetColumnNull(objAcServicoGeInfo.ColumnNames().Qtde_acsg)
        Else
            Me.Qtde_acsg = objAcServicoGeInfo.Qtde_acsg
        End If 
    
        If (objAcServicoGeInfo.IsColumnNull(objAcServicoGeInfo.ColumnNames().Quem_acsg)) Then
            Me.SetColumnNull(objAcServicoGeInfo.ColumnNames().Quem_acsg)
        Else
            Me.Quem_acsg = objAcServicoGeInfo.Quem_acsg
        End If 
    
        ' The assignments change only the in-memory row. Nothing in this method sends them to the
        ' database.
        Me.Num_acsg = objAcServicoGeInfo.Num_acsg
    
    
       Catch ex As Exception
        Throw
    End Try
End Sub     
        
    Public Overloads Sub Insert( objAcServicoGeInfo As AcServicoGeInfo)
    Try
        ' Insert and Alter run the same validation as AddNew before calling the base class. A
        ' missing required field stops them before the database is touched.
        ValidaDados(objAcServicoGeInfo)
        ' The Info goes to the base Insert unchanged. This overload only puts validation in front
        ' of it.
        MyBase.Insert(objAcServicoGeInfo)

       Catch ex As Exception
        Throw
    End Try
End Sub

    Public Overloads Sub Alter( objAcServicoGeInfo As AcServicoGeInfo)
    Try
        ValidaDados(objAcServicoGeInfo)
        ' As with Insert, the Info reaches the base Alter only after the same required-field check
        ' has passed.
        MyBase.Alter(objAcServicoGeInfo)

       Catch ex As Exception
        Throw
    End Try
End Sub

    ''' <summary>
    ''' Builds an Info holding only the nine key fields and hands it to the Info overload.
    ''' Data_acsg, Qtde_acsg and Quem_acsg stay at their defaults because delete reads only the
    ''' key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Contrato_acsg As Integer , ByVal Empresa_acsg As Int16 , ByVal Item_acsg As String, ByVal Mes_acsg As DateTime , ByVal NumGestao_acsg As Int16 , ByVal Num_acsg As Integer , ByVal Obra_acsg As String , ByVal Prod_acsg As Integer , ByVal Serv_acsg As String )
    Dim objAcServicoGeInfo As AcServicoGeInfo 
    Try
        ValidaDELETE(Contrato_acsg , Empresa_acsg , Item_acsg , Mes_acsg , NumGestao_acsg , Num_acsg , Obra_acsg , Prod_acsg , Serv_acsg )
        ' A fresh Info starts with every property at its default, so only the key assignments
        ' below carry data.
        objAcServicoGeInfo = new AcServicoGeInfo
    
        objAcServicoGeInfo.Empresa_acsg = Empresa_acsg
    
        objAcServicoGeInfo.Obra_acsg = Obra_acsg
    
        objAcServicoGeInfo.Item_acsg = Item_acsg
    
        objAcServicoGeInfo.Mes_acsg = Mes_acsg
    
        objAcServicoGeInfo.Serv_acsg = Serv_acsg
    
        objAcServicoGeInfo.Prod_acsg = Prod_acsg
    
        objAcServicoGeInfo.Contrato_acsg = Contrato_acsg
    
        objAcServicoGeInfo.NumGestao_acsg = NumGestao_acsg
    
        objAcServicoGeInfo.Num_acsg = Num_acsg
    
        ' Calling the Info overload sends the database delete and the local row removal through
        ' one path.
        Delete(objAcServicoGeInfo)
       Catch ex As Exception
        Throw
    End Try
End Sub

    Public Overloads Sub Delete( objAcServicoGeInfo As AcServicoGeInfo)
    Dim objAcServicoGe As AcServicoGe = new AcServicoGe 
    Try
        ' The nine key values are read from the Info in the same order as in the key overload's
        ' parameter list.
        ValidaDELETE(objAcServicoGeInfo.Contrato_acsg , objAcServicoGeInfo.Empresa_acsg , objAcServicoGeInfo.Item_acsg , objAcServicoGeInfo.Mes_acsg , objAcServicoGeInfo.NumGestao_acsg , objAcServicoGeInfo.Num_acsg , objAcServicoGeInfo.Obra_acsg , objAcServicoGeInfo.Prod_acsg , objAcServicoGeInfo.Serv_acsg )
        ' The database delete runs first. The steps below only keep the already loaded
        ' recordset consistent with it.
        MyBase.Delete(objAcServicoGeInfo)
        ' With nothing loaded there is no local row to remove, so both the position save and
        ' the restore are skipped together.
        If Me.RowCount <> 0 Then
            ' Searching moves the cursor and may change the filter. The position and filter
            ' are saved here and put back after the local row is removed.
            Me.ArmazenarPosicaoEFiltro()

            ' The search object carries only the nine key fields, which is all
            ' FindByPrimaryKey needs to locate the row.
            Dim objAcServicoGeInfoPesq As AcServicoGeInfo = new AcServicoGeInfo
        
        objAcServicoGeInfoPesq.Empresa_acsg = objAcServicoGeInfo.Empresa_acsg
        
        objAcServicoGeInfoPesq.Obra_acsg = objAcServicoGeInfo.Obra_acsg
        
        objAcServicoGeInfoPesq.Item_acsg = objAcServicoGeInfo.Item_acsg
        
        objAcServicoGeInfoPesq.Mes_acsg = objAcServicoGeInfo.Mes_acsg
        
        objAcServicoGeInfoPesq.Serv_acsg = objAcServicoGeInfo.Serv_acsg
        
        objAcServicoGeInfoPesq.Prod_acsg = objAcServicoGeInfo.Prod_acsg
        
        objAcServicoGeInfoPesq.Contrato_acsg = objAcServicoGeInfo.Contrato_acsg
        
        objAcServicoGeInfoPesq.NumGestao_acsg = objAcServicoGeInfo.NumGestao_acsg
        
        objAcServicoGeInfoPesq.Num_acsg = objAcServicoGeInfo.Num_acsg
        
            Me.FindByPrimaryKey(objAcServicoGeInfoPesq)
            If (Me.DefaultView.EOF = False) Then
                ' Removes the matching row from the loaded recordset, so it no longer shows a
                ' record already deleted in the database. If no match is found (EOF), nothing
                ' is removed.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                ' The local removal is committed at once, so a later save of this recordset
                ' does not try to delete the row a second time.
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
                
            End If

        ' The restore runs whether or not a match was found, so a missed search still leaves the
        ' cursor and filter as they were.
        Me.RestaurarPosicaoFiltro()
        
        End If
       Catch ex As Exception
        Throw
    End Try
End Sub


    ''' <summary>
    ''' Copies the current row into a new Info.
    ''' </summary>
    Public Function GetInfoData() As AcServicoGeInfo
    
        ' A new Info is created on every call, so changes to the returned object never touch the
        ' recordset.
        Dim objAcServicoGeInfo As AcServicoGeInfo = New AcServicoGeInfo()
        ' With no current row, EOF or BOF is true, as in an empty recordset. In that case the
        ' Info is returned with every property at its default.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
    
        ' The key columns and Data_acsg are copied without a null test, unlike Qtde_acsg and
        ' Quem_acsg below.
        objAcServicoGeInfo.Empresa_acsg = Me.Empresa_acsg
    
        objAcServicoGeInfo.Obra_acsg = Me.Obra_acsg
    
        objAcServicoGeInfo.Item_acsg = Me.Item_acsg
    
        objAcServicoGeInfo.Mes_acsg = Me.Mes_acsg
    
        objAcServicoGeInfo.Serv_acsg = Me.Serv_acsg
    
        objAcServicoGeInfo.Prod_acsg = Me.Prod_acsg
    
        objAcServicoGeInfo.Contrato_acsg = Me.Contrato_acsg
    
        objAcServicoGeInfo.NumGestao_acsg = Me.NumGestao_acsg
    
        objAcServicoGeInfo.Data_acsg = Me.Data_acsg
    
        ' When Qtde_acsg or Quem_acsg is null, the matching Info property is left unset
        ' instead of receiving a value.
        If Not Me.IsColumnNull("Qtde_acsg") Then
                objAcServicoGeInfo.Qtde_acsg = Me.Qtde_acsg
        End If    
    
        If Not Me.IsColumnNull("Quem_acsg") Then
                objAcServicoGeInfo.Quem_acsg = Me.Quem_acsg
        End If    
    
        ' Num_acsg is the last column copied, and it is copied without a null test.
        objAcServicoGeInfo.Num_acsg = Me.Num_acsg
    
        End If
        ' The same kind of Info is returned in both cases. From the object alone, callers cannot
        ' tell an empty recordset from a row whose values equal the defaults.
        Return(objAcServicoGeInfo)
    
    End Function


    ''' <summary>
    ''' Holds one ADO Field slot per column. The slots are handed to GetField together with the
    ''' matching ColumnNames value.
    ''' </summary>
    Private class MyFields

        Private _Empresa_acsg as UAUADODB.Field
        Private _Obra_acsg as UAUADODB.Field
        Private _Item_acsg as UAUADODB.Field
        Private _Mes_acsg as UAUADODB.Field
        Private _Serv_acsg as UAUADODB.Field
        Private _Prod_acsg as UAUADODB.Field
        Private _Contrato_acsg as UAUADODB.Field
        Private _NumGestao_acsg as UAUADODB.Field
        Private _Data_acsg as UAUADODB.Field
        Private _Qtde_acsg as UAUADODB.Field
        Private _Quem_acsg as UAUADODB.Field
        Private _Num_acsg as UAUADODB.Field
    
        ''' <summary>
        ''' These are plain get and set pairs with no logic. They exist so GetField has a slot for
        ''' each column.
        ''' </summary>
        Public Property Empresa_acsg As UAUADODB.Field
            Get
                Return _Empresa_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Empresa_acsg = value
             End Set
        End Property
        
        Public Property Obra_acsg As UAUADODB.Field
            Get
                Return _Obra_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Obra_acsg = value
             End Set
        End Property
        
        Public Property Item_acsg As UAUADODB.Field
            Get
                Return _Item_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Item_acsg = value
             End Set
        End Property
        
        Public Property Mes_acsg As UAUADODB.Field
            Get
                Return _Mes_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Mes_acsg = value
             End Set
        End Property
        
        Public Property Serv_acsg As UAUADODB.Field
            Get
                Return _Serv_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Serv_acsg = value
             End Set
        End Property
        
        Public Property Prod_acsg As UAUADODB.Field
            Get
                Return _Prod_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Prod_acsg = value
             End Set
        End Property
        
        Public Property Contrato_acsg As UAUADODB.Field
            Get
                Return _Contrato_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Contrato_acsg = value
             End Set
        End Property
        
        Public Property NumGestao_acsg As UAUADODB.Field
            Get
                Return _NumGestao_acsg                
            End get
            Set (value as UAUADODB.Field)
                _NumGestao_acsg = value
             End Set
        End Property
        
        Public Property Data_acsg As UAUADODB.Field
            Get
                Return _Data_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Data_acsg = value
             End Set
        End Property
        
        Public Property Qtde_acsg As UAUADODB.Field
            Get
                Return _Qtde_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Qtde_acsg = value
             End Set
        End Property
        
        Public Property Quem_acsg As UAUADODB.Field
            Get
                Return _Quem_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Quem_acsg = value
             End Set
        End Property
        
        Public Property Num_acsg As UAUADODB.Field
            Get
                Return _Num_acsg                
            End get
            Set (value as UAUADODB.Field)
                _Num_acsg = value
             End Set
        End Property
    
    End Class


    ''' <summary>
    ''' Each typed property pairs a Get and Set helper of the column's type with GetField.
    ''' Empresa_acsg uses the Short pair, matching its SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_acsg As Int16 
            Get
                  ' The fields slot and the column name are passed together to GetField.
                  Return Me.GetShort(Me.GetField(fields.Empresa_acsg, ColumnNames.Empresa_acsg))
            End Get

            Set
                ' Writes go through the same GetField call as reads, so the slot and the column
                ' name are always used together.
                Me.SetShort(Me.GetField(fields.Empresa_acsg, ColumnNames.Empresa_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Empresa_acsg As String
            Get
                ' A null column reads as String.Empty. Reading and then writing back the same
                ' text keeps the value null.
                If Me.IsColumnNull(ColumnNames.Empresa_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_acsg, ColumnNames.Empresa_acsg))
                End If
            End Get

            Set
                ' An empty string stores a database null rather than an empty value. An empty
                ' string can therefore never be stored through these s_ properties; it always
                ' becomes null.
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Empresa_acsg)
                Else
                    ' A non-empty string is converted by SetShortAsString and stored through the
                    ' typed Empresa_acsg setter, so text writes and typed writes end in the same
                    ' SetShort call.
                    Me.Empresa_acsg = Me.SetShortAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Obra_acsg As String 
            Get
                  ' String columns use the GetString and SetString pair, matching their VarChar
                  ' parameters.
                  Return Me.GetString(Me.GetField(fields.Obra_acsg, ColumnNames.Obra_acsg))
            End Get

            Set
                Me.SetString(Me.GetField(fields.Obra_acsg, ColumnNames.Obra_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Obra_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Obra_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(Me.fields.Obra_acsg, ColumnNames.Obra_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Obra_acsg)
                Else
                    ' Even for a string column the value passes through SetStringAsString, which
                    ' keeps every s_ setter on the same convert-then-assign path.
                    Me.Obra_acsg = Me.SetStringAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Item_acsg As String 
            Get
                  Return Me.GetString(Me.GetField(fields.Item_acsg, ColumnNames.Item_acsg))
            End Get

            Set
                Me.SetString(Me.GetField(fields.Item_acsg, ColumnNames.Item_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Item_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Item_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(Me.fields.Item_acsg, ColumnNames.Item_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Item_acsg)
                Else
                    Me.Item_acsg = Me.SetStringAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Mes_acsg As DateTime 
            Get
                  ' Mes_acsg uses the DateTime pair, in line with its DateTime parameter.
                  Return Me.GetDateTime(Me.GetField(fields.Mes_acsg, ColumnNames.Mes_acsg))
            End Get

            Set
                Me.SetDateTime(Me.GetField(fields.Mes_acsg, ColumnNames.Mes_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Mes_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Mes_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Mes_acsg, ColumnNames.Mes_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Mes_acsg)
                Else
                    ' Text is turned into a DateTime by SetDateTimeAsString before it reaches the
                    ' typed setter.
                    Me.Mes_acsg = Me.SetDateTimeAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Serv_acsg As String 
            Get
                  Return Me.GetString(Me.GetField(fields.Serv_acsg, ColumnNames.Serv_acsg))
            End Get

            Set
                Me.SetString(Me.GetField(fields.Serv_acsg, ColumnNames.Serv_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Serv_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Serv_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(Me.fields.Serv_acsg, ColumnNames.Serv_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Serv_acsg)
                Else
                    Me.Serv_acsg = Me.SetStringAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Prod_acsg As Integer 
            Get
                  ' Prod_acsg uses the Integer pair, matching its Int parameter.
                  Return Me.GetInteger(Me.GetField(fields.Prod_acsg, ColumnNames.Prod_acsg))
            End Get

            Set
                Me.SetInteger(Me.GetField(fields.Prod_acsg, ColumnNames.Prod_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Prod_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Prod_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(Me.GetField(Me.fields.Prod_acsg, ColumnNames.Prod_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Prod_acsg)
                Else
                    Me.Prod_acsg = Me.SetIntegerAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Contrato_acsg As Integer 
            Get
                  Return Me.GetInteger(Me.GetField(fields.Contrato_acsg, ColumnNames.Contrato_acsg))
            End Get

            Set
                Me.SetInteger(Me.GetField(fields.Contrato_acsg, ColumnNames.Contrato_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Contrato_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Contrato_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(Me.GetField(Me.fields.Contrato_acsg, ColumnNames.Contrato_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Contrato_acsg)
                Else
                    Me.Contrato_acsg = Me.SetIntegerAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property NumGestao_acsg As Int16 
            Get
                  ' NumGestao_acsg uses the Short pair, like Empresa_acsg.
                  Return Me.GetShort(Me.GetField(fields.NumGestao_acsg, ColumnNames.NumGestao_acsg))
            End Get

            Set
                Me.SetShort(Me.GetField(fields.NumGestao_acsg, ColumnNames.NumGestao_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_NumGestao_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.NumGestao_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.GetField(Me.fields.NumGestao_acsg, ColumnNames.NumGestao_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.NumGestao_acsg)
                Else
                    Me.NumGestao_acsg = Me.SetShortAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Data_acsg As DateTime 
            Get
                  ' Data_acsg shares the DateTime pair with Mes_acsg.
                  Return Me.GetDateTime(Me.GetField(fields.Data_acsg, ColumnNames.Data_acsg))
            End Get

            Set
                Me.SetDateTime(Me.GetField(fields.Data_acsg, ColumnNames.Data_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Data_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Data_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Data_acsg, ColumnNames.Data_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Data_acsg)
                Else
                    Me.Data_acsg = Me.SetDateTimeAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Qtde_acsg As Double 
            Get
                  ' The property is Double, matching the adDouble type given to its Parameter.
                  Return Me.GetDouble(Me.GetField(fields.Qtde_acsg, ColumnNames.Qtde_acsg))
            End Get

            Set
                Me.SetDouble(Me.GetField(fields.Qtde_acsg, ColumnNames.Qtde_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Qtde_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Qtde_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(Me.fields.Qtde_acsg, ColumnNames.Qtde_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Qtde_acsg)
                Else
                    ' Text for Qtde_acsg is converted by SetDoubleAsString before it is stored.
                    Me.Qtde_acsg = Me.SetDoubleAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Quem_acsg As String 
            Get
                  ' Quem_acsg uses the String pair, like the other VarChar columns.
                  Return Me.GetString(Me.GetField(fields.Quem_acsg, ColumnNames.Quem_acsg))
            End Get

            Set
                Me.SetString(Me.GetField(fields.Quem_acsg, ColumnNames.Quem_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Quem_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Quem_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(Me.fields.Quem_acsg, ColumnNames.Quem_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Quem_acsg)
                Else
                    Me.Quem_acsg = Me.SetStringAsString(Value)
                End If
            End Set
    End Property

    Public Overridable Property Num_acsg As Integer 
            Get
                  ' Num_acsg uses the Integer pair, matching its Int parameter.
                  Return Me.GetInteger(Me.GetField(fields.Num_acsg, ColumnNames.Num_acsg))
            End Get

            Set
                Me.SetInteger(Me.GetField(fields.Num_acsg, ColumnNames.Num_acsg), Value)
            End Set
        End Property

    Public Overridable Property s_Num_acsg As String
            Get
                If Me.IsColumnNull(ColumnNames.Num_acsg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_acsg, ColumnNames.Num_acsg))
                End If
            End Get

            Set
                If (String.Empty = Value) Then                    
                    SetColumnNull(ColumnNames.Num_acsg)
                Else
                    ' As in every s_ setter, a non-empty value goes through the typed property, so
                    ' both paths store the column the same way.
                    Me.Num_acsg = Me.SetIntegerAsString(Value)
                End If
            End Set
    End Property

    ''' <summary>
    ''' A single MyFields instance per entity is shared by every typed and s_ property.
    ''' </summary>
    Private fields as MyFields = new MyFields()


#Region "Dynamic Query Mechanism"
    ''' <summary>
    ''' QuerySource names the table used by INSERT, DELETE, LoadAll, LoadByPrimaryKey and the
    ''' tear-off join conditions.
    ''' </summary>
    Public Sub New()
        ' Setting QuerySource in the constructor means every other member sees the table name from
        ' the moment the entity exists.
        MyBase.QuerySource = "AcServicoGe"
    End Sub

    Public Overrides Sub AddNew()
        ' This override only calls the base. The Info overload of AddNew above shares the name
        ' through Overloads.
        MyBase.AddNew()
    End Sub
#End Region     ' Dynamic Query Mechanism

#Region "Fill By"
    ''' <summary>
    ''' Returns the Boolean from LoadFromSql for a plain select of every column of the table.
    ''' </summary>
    Public Function LoadAll() As Boolean 
        ' This is the only statement that puts QuerySource into the SQL text without square
        ' brackets.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(Contrato_acsg As Integer , Empresa_acsg As Int16 , Item_acsg As String, Mes_acsg As DateTime , NumGestao_acsg As Int16 , Num_acsg As Integer , Obra_acsg As String , Prod_acsg As Integer , Serv_acsg As String ) As Boolean

        ' The Parameter objects themselves are the keys, and each is paired with its value.
        ' Only the nine key fields are added.
        Dim listParameters As ListDictionary = New ListDictionary()
        ' wherePrimaryKey starts empty and is filled only after the SELECT text has been built.
        Dim wherePrimaryKey As String = ""
    
        listParameters.Add(Parameters.Empresa_acsg, Empresa_acsg)
    
        listParameters.Add(Parameters.Obra_acsg, Obra_acsg)
    
        listParameters.Add(Parameters.Item_acsg, Item_acsg)
    
        listParameters.Add(Parameters.Mes_acsg, Mes_acsg)
    
        listParameters.Add(Parameters.Serv_acsg, Serv_acsg)
    
        listParameters.Add(Parameters.Prod_acsg, Prod_acsg)
    
        listParameters.Add(Parameters.Contrato_acsg, Contrato_acsg)
    
        listParameters.Add(Parameters.NumGestao_acsg, NumGestao_acsg)
    
        listParameters.Add(Parameters.Num_acsg, Num_acsg)
    
        ' The declarations are generated from the nine entries in listParameters. ListDictionary
        ' keeps insertion order, so they come out in the order added above.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' wherePrimaryKey is still empty here, so this line ends the SQL text at "WHERE ". The
        ' key condition is added only by the concatenation at the return.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key condition is fetched here and joined to sql in the return statement, which makes
        ' it the end of the final text.
        wherePrimaryKey = Me.GetWherePrimaryKey()
        ' The parameters in listParameters must line up with the placeholders that
        ' GetWherePrimaryKey produces. All nine key fields are added above, and none of the
        ' other three columns.
        Return Me.LoadFromSql(sql + wherePrimaryKey, listParameters)
    
    End Function
#End Region

#Region "DataBinding Support"
    ''' <summary>
    ''' Created on first call and reused, so COM clients get one column-name object per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcServicoGeColumnNames
        ' The object is created lazily, and the same instance is returned on every later call.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New AcServicoGeColumnNames()
        End If
        Return _columnNamesCOM
    End Function
    Private _columnNamesCOM As AcServicoGeColumnNames

    ''' <summary>
    ''' This is the only nested class exposed to COM. The where, aggregate, join, parameter and
    ''' column-name classes are all marked ComVisible(False).
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class AcServicoGeColumnNames

        
                ''' <summary>
                ''' Each property returns the literal column name, the same text as the ColumnNames
                ''' constant of the same name.
                ''' </summary>
                Public ReadOnly Property Empresa_acsg As String
                Get
                    Return "Empresa_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Obra_acsg As String
                Get
                    Return "Obra_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Item_acsg As String
                Get
                    Return "Item_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Mes_acsg As String
                Get
                    Return "Mes_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Serv_acsg As String
                Get
                    Return "Serv_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Prod_acsg As String
                Get
                    Return "Prod_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Contrato_acsg As String
                Get
                    Return "Contrato_acsg"
                End Get
                End Property
            
                Public ReadOnly Property NumGestao_acsg As String
                Get
                    Return "NumGestao_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Data_acsg As String
                Get
                    Return "Data_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Qtde_acsg As String
                Get
                    Return "Qtde_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Quem_acsg As String
                Get
                    Return "Quem_acsg"
                End Get
                End Property
            
                Public ReadOnly Property Num_acsg As String
                Get
                    ' Num_acsg is the last of the twelve names, matching the twelve constants in
                    ' ColumnNames.
                    Return "Num_acsg"
                End Get
                End Property
            

    End Class

#End Region    


#Region "ColumnNames"
    
    ''' <summary>
    ''' These constants are the keys used by the tear-off properties, IsColumnNull and
    ''' SetColumnNull. Each must equal the matching Parameters name without "@" and the matching
    ''' AcServicoGeColumnNames string.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
    
        ''' <summary>
        ''' Const values are compiled into the code that uses them. A change made here reaches other
        ''' assemblies only when they are rebuilt.
        ''' </summary>
        Public Const Empresa_acsg As String = "Empresa_acsg"
    
        Public Const Obra_acsg As String = "Obra_acsg"
    
        Public Const Item_acsg As String = "Item_acsg"
    
        Public Const Mes_acsg As String = "Mes_acsg"
    
        Public Const Serv_acsg As String = "Serv_acsg"
    
        Public Const Prod_acsg As String = "Prod_acsg"
    
        Public Const Contrato_acsg As String = "Contrato_acsg"
    
        Public Const NumGestao_acsg As String = "NumGestao_acsg"
    
        Public Const Data_acsg As String = "Data_acsg"
    
        Public Const Qtde_acsg As String = "Qtde_acsg"
    
        Public Const Quem_acsg As String = "Quem_acsg"
    
        ''' <summary>
        ''' This is the last of the twelve constants. Each has a matching Parameters entry, tear-off
        ''' property and typed property.
        ''' </summary>
        Public Const Num_acsg As String = "Num_acsg"
    
    End Class

    #End Region	

End Class
