' Maps the AcompExecContrato table onto a typed SqlClientEntity, reading and writing loaded rows
' through one typed property and one string property per column. Shared factories in Parameters
' and names in ColumnNames feed all SQL built here: the SELECTs, the INSERT derived from parameter
' names, the UPDATE and the keyed DELETE. Nested WhereClause, AggregateClause and JoinClause
' families collect filters, aggregates and join conditions. Each caches one object per column and
' offers a TearOff that creates more. The info-object methods validate an AcompExecContratoInfo
' first, then copy it into the current row, pass it to the base class, or build one from the
' current row.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU
Imports UAUADODB
''' <summary>
''' Typed entity for the AcompExecContrato table, keyed by Empresa_aec, Contrato_aec and
''' Cod_aec. All SQL built here names the table through QuerySource. Every parameter name is "@"
''' plus the column name, and the INSERT and join code relies on that.
''' </summary>
Public MustInherit Class _AcompExecContrato
    Inherits SqlClientEntity

    ''' <summary>
    ''' Takes no arguments. The implicit base constructor runs before the assignment below, so no
    ''' member of this class can build SQL before QuerySource holds the table name. A subclass that
    ''' calls MyBase.New gets the same table name unless it sets QuerySource again afterward.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name in LoadAll, LoadByPrimaryKey, GetInsertCommand and
        ' GetDeleteCommand, and the source passed with every where parameter. Changing it
        ' moves all of them at once.
        Me.QuerySource = "AcompExecContrato"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on this entity's Query. Each column has two access paths. The
    ''' property on this class caches one WhereParameter per column. TearOff creates and
    ''' registers a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Called by the outer Where property with the entity itself, so every condition this
        ''' clause creates lands on that entity's Query. The entity is typed as BusinessEntity here,
        ''' and only its Query and QuerySource are used.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Every property here adds a fresh equality WhereParameter to the query as a side
        ''' effect of being read. Reading TearOff.Qtde_aec twice registers two conditions on
        ''' Qtde_aec, which is how two conditions on one column are expressed. A stray read or a
        ''' debugger watch also adds one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Receives the owning WhereClause, not the entity. Every property reaches Query and
            ''' QuerySource through _clause._entity, which a nested class may read even though the
            ''' field is private to its containing class.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_aec() As WhereParameter
                Get
                    ' The operand starts as equal, and the parameter carries the name, type
                    ' and size from Parameters.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_aec, Parameters.Empresa_aec, WhereParameter.Operand.equal)
                    ' Registration happens on the read, so the condition is in the query from
                    ' here on whether or not the caller assigns a value afterward.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    ' The caller gets back the object that was just registered. When the cached
                    ' WhereClause property calls this getter, the returned object is also what it
                    ' stores in its cache field.
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Same steps as Empresa_aec. A condition is built from ColumnNames.Contrato_aec and a
            ''' fresh Parameters.Contrato_aec, then registered under QuerySource. Contrato_aec is
            ''' one of the three key columns, but a condition on it alone does not narrow the result
            ''' to one row.
            ''' </summary>
            Public ReadOnly Property Contrato_aec() As WhereParameter
                Get
                    ' Parameters.Contrato_aec is a shared property that calls the factory on each
                    ' read, so each condition built here is handed the result of its own factory
                    ' call.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Contrato_aec, Parameters.Contrato_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Cod_aec() As WhereParameter
                Get
                    ' Cod_aec is the third key column. A lookup by full key needs conditions on
                    ' Empresa_aec, Contrato_aec and Cod_aec, or LoadByPrimaryKey, which builds the
                    ' key condition itself.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Cod_aec, Parameters.Cod_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Item_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Item_aec, Parameters.Item_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Serv_aec is a text column. The parameter passed in carries varchar with length 10
            ''' from Parameters.Serv_aec, and nothing here checks the length of a value compared
            ''' against it.
            ''' </summary>
            Public ReadOnly Property Serv_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Serv_aec, Parameters.Serv_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Sequencia_aec is compared as text, varchar(20), so ordering or equality follows
            ''' string rules, not numeric ones, for example "10" sorts before "9".
            ''' </summary>
            Public ReadOnly Property Sequencia_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Sequencia_aec, Parameters.Sequencia_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodItem_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodItem_aec, Parameters.CodItem_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Qtde_aec is the one Double column, and its parameter is typed with adDouble and two
            ''' numbers. The condition still starts with Operand.equal, which compares the exact
            ''' stored Double value.
            ''' </summary>
            Public ReadOnly Property Qtde_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Qtde_aec, Parameters.Qtde_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Porc_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Porc_aec, Parameters.Porc_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Date columns start with Operand.equal as well, which in SQL matches only rows whose
            ''' DateTime is identical, time part included.
            ''' </summary>
            Public ReadOnly Property DtCriacao_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_aec, Parameters.DtCriacao_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtInicio_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtInicio_aec, Parameters.DtInicio_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtFim_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtFim_aec, Parameters.DtFim_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Etapa_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Etapa_aec, Parameters.Etapa_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obs_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obs_aec, Parameters.Obs_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Status_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_aec, Parameters.Status_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' A condition on Usuario_aec has no required-value check. The rule that Usuario_aec
            ''' must be set applies only to info objects passed through ValidaDados.
            ''' </summary>
            Public ReadOnly Property Usuario_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Usuario_aec, Parameters.Usuario_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodMed_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodMed_aec, Parameters.CodMed_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Anexos_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_aec, Parameters.Anexos_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' The last of the nineteen columns. Adding a column means adding a tear-off here with
            ''' the same three steps and a cached property on WhereClause.
            ''' </summary>
            Public ReadOnly Property CodGeral_aec() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodGeral_aec, Parameters.CodGeral_aec, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced, so a tear-off always registers on
            ''' the query of the entity that owned its WhereClause.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created on first read and kept for the life of this WhereClause. It holds only a
        ''' back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per WhereClause. The tear-off keeps only the back reference, so
                ' sharing one instance changes nothing about what its properties register.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read. No method in this class sets it back to Nothing,
        ''' and WhereClauseReset leaves it in place because it holds no conditions.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read registers the condition through TearOff and caches it. Later reads
        ''' return the same object, so setting Where.Empresa_aec twice changes one condition
        ''' instead of adding a second.
        ''' </summary>
        Public ReadOnly Property Empresa_aec() As WhereParameter 
            Get
                ' Nothing means either never read or cleared by WhereClauseReset. In both cases
                ' the next read registers a new condition on Query.
                If _Empresa_aec_W Is Nothing Then
                    ' The cache only stores what TearOff returns, and the registration itself
                    ' happens inside the tear-off getter. Assigning here without going through
                    ' TearOff would leave the condition out of the query.
                    _Empresa_aec_W = TearOff.Empresa_aec
                End If
                Return _Empresa_aec_W
            End Get
        End Property

        Public ReadOnly Property Contrato_aec() As WhereParameter 
            Get
                If _Contrato_aec_W Is Nothing Then
                    _Contrato_aec_W = TearOff.Contrato_aec
                End If
                Return _Contrato_aec_W
            End Get
        End Property

        Public ReadOnly Property Cod_aec() As WhereParameter 
            Get
                ' Each column has its own cache field. Caching Cod_aec here does not stop a later
                ' TearOff.Cod_aec read from adding a second Cod_aec condition beside this one.
                If _Cod_aec_W Is Nothing Then
                    _Cod_aec_W = TearOff.Cod_aec
                End If
                Return _Cod_aec_W
            End Get
        End Property

        Public ReadOnly Property Item_aec() As WhereParameter 
            Get
                If _Item_aec_W Is Nothing Then
                    _Item_aec_W = TearOff.Item_aec
                End If
                Return _Item_aec_W
            End Get
        End Property

        Public ReadOnly Property Serv_aec() As WhereParameter 
            Get
                ' Same pattern as Empresa_aec, for the text column Serv_aec. The cached object is
                ' shared by every caller that reads Where.Serv_aec until the next reset.
                If _Serv_aec_W Is Nothing Then
                    _Serv_aec_W = TearOff.Serv_aec
                End If
                Return _Serv_aec_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_aec() As WhereParameter 
            Get
                If _Sequencia_aec_W Is Nothing Then
                    _Sequencia_aec_W = TearOff.Sequencia_aec
                End If
                Return _Sequencia_aec_W
            End Get
        End Property

        Public ReadOnly Property CodItem_aec() As WhereParameter 
            Get
                If _CodItem_aec_W Is Nothing Then
                    _CodItem_aec_W = TearOff.CodItem_aec
                End If
                Return _CodItem_aec_W
            End Get
        End Property

        Public ReadOnly Property Qtde_aec() As WhereParameter 
            Get
                ' After this property has cached its parameter, TearOff.Qtde_aec can still add
                ' more Qtde_aec conditions. The query then holds the cached one plus each tear-off
                ' one.
                If _Qtde_aec_W Is Nothing Then
                    _Qtde_aec_W = TearOff.Qtde_aec
                End If
                Return _Qtde_aec_W
            End Get
        End Property

        Public ReadOnly Property Porc_aec() As WhereParameter 
            Get
                If _Porc_aec_W Is Nothing Then
                    _Porc_aec_W = TearOff.Porc_aec
                End If
                Return _Porc_aec_W
            End Get
        End Property

        Public ReadOnly Property DtCriacao_aec() As WhereParameter 
            Get
                If _DtCriacao_aec_W Is Nothing Then
                    _DtCriacao_aec_W = TearOff.DtCriacao_aec
                End If
                Return _DtCriacao_aec_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_aec() As WhereParameter 
            Get
                If _DtInicio_aec_W Is Nothing Then
                    _DtInicio_aec_W = TearOff.DtInicio_aec
                End If
                Return _DtInicio_aec_W
            End Get
        End Property

        Public ReadOnly Property DtFim_aec() As WhereParameter 
            Get
                If _DtFim_aec_W Is Nothing Then
                    _DtFim_aec_W = TearOff.DtFim_aec
                End If
                Return _DtFim_aec_W
            End Get
        End Property

        Public ReadOnly Property Etapa_aec() As WhereParameter 
            Get
                If _Etapa_aec_W Is Nothing Then
                    _Etapa_aec_W = TearOff.Etapa_aec
                End If
                Return _Etapa_aec_W
            End Get
        End Property

        Public ReadOnly Property Obs_aec() As WhereParameter 
            Get
                If _Obs_aec_W Is Nothing Then
                    _Obs_aec_W = TearOff.Obs_aec
                End If
                Return _Obs_aec_W
            End Get
        End Property

        Public ReadOnly Property Status_aec() As WhereParameter 
            Get
                ' Reading Where.Status_aec for a value check, for example in a condition,
                ' registers the parameter even if no value is assigned afterward. The registration
                ' happens on the first read, not on the assignment.
                If _Status_aec_W Is Nothing Then
                    _Status_aec_W = TearOff.Status_aec
                End If
                Return _Status_aec_W
            End Get
        End Property

        Public ReadOnly Property Usuario_aec() As WhereParameter 
            Get
                If _Usuario_aec_W Is Nothing Then
                    _Usuario_aec_W = TearOff.Usuario_aec
                End If
                Return _Usuario_aec_W
            End Get
        End Property

        Public ReadOnly Property CodMed_aec() As WhereParameter 
            Get
                If _CodMed_aec_W Is Nothing Then
                    _CodMed_aec_W = TearOff.CodMed_aec
                End If
                Return _CodMed_aec_W
            End Get
        End Property

        Public ReadOnly Property Anexos_aec() As WhereParameter 
            Get
                If _Anexos_aec_W Is Nothing Then
                    _Anexos_aec_W = TearOff.Anexos_aec
                End If
                Return _Anexos_aec_W
            End Get
        End Property

        Public ReadOnly Property CodGeral_aec() As WhereParameter 
            Get
                If _CodGeral_aec_W Is Nothing Then
                    _CodGeral_aec_W = TearOff.CodGeral_aec
                End If
                Return _CodGeral_aec_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the Where properties. All start as Nothing, each is filled on the
        ''' first read of its property, and WhereClauseReset sets every one back to Nothing.
        ''' </summary>
        Private _Empresa_aec_W As WhereParameter = Nothing
        Private _Contrato_aec_W As WhereParameter = Nothing
        Private _Cod_aec_W As WhereParameter = Nothing
        Private _Item_aec_W As WhereParameter = Nothing
        Private _Serv_aec_W As WhereParameter = Nothing
        Private _Sequencia_aec_W As WhereParameter = Nothing
        Private _CodItem_aec_W As WhereParameter = Nothing
        Private _Qtde_aec_W As WhereParameter = Nothing
        Private _Porc_aec_W As WhereParameter = Nothing
        Private _DtCriacao_aec_W As WhereParameter = Nothing
        Private _DtInicio_aec_W As WhereParameter = Nothing
        Private _DtFim_aec_W As WhereParameter = Nothing
        Private _Etapa_aec_W As WhereParameter = Nothing
        Private _Obs_aec_W As WhereParameter = Nothing
        Private _Status_aec_W As WhereParameter = Nothing
        Private _Usuario_aec_W As WhereParameter = Nothing
        Private _CodMed_aec_W As WhereParameter = Nothing
        Private _Anexos_aec_W As WhereParameter = Nothing
        Private _CodGeral_aec_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old
        ''' conditions in the query. Flushing only the query would leave the properties handing
        ''' back parameters that are no longer registered, so values set on them would not reach
        ''' the query.
        ''' </summary>
        Public Sub WhereClauseReset()

' The nineteen fields are cleared in column order. A column added later needs a line here too, or
' its property would keep returning a parameter that FlushWhereParameters has taken off the query.
_Empresa_aec_W = Nothing
_Contrato_aec_W = Nothing
_Cod_aec_W = Nothing
_Item_aec_W = Nothing
_Serv_aec_W = Nothing
_Sequencia_aec_W = Nothing
_CodItem_aec_W = Nothing
_Qtde_aec_W = Nothing
_Porc_aec_W = Nothing
_DtCriacao_aec_W = Nothing
_DtInicio_aec_W = Nothing
_DtFim_aec_W = Nothing
_Etapa_aec_W = Nothing
_Obs_aec_W = Nothing
_Status_aec_W = Nothing
_Usuario_aec_W = Nothing
_CodMed_aec_W = Nothing
_Anexos_aec_W = Nothing
_CodGeral_aec_W = Nothing
            ' Runs after the fields are cleared. Neither step reads what the other changes, so the
            ' order between them does not affect the result.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity given to the constructor. WhereClause reaches Query and QuerySource only
        ''' through this reference, and the tear-off reads it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Same pattern as WhereClause for aggregate columns. Property reads cache one
    ''' AggregateParameter per column, and TearOff reads add a new one each time. These go
    ''' through AddAggregateParameter without the QuerySource argument that where conditions
    ''' pass.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Called by the outer Aggregate property with the entity itself. Every aggregate parameter
        ''' created through this clause goes to that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
''' <summary>
''' Every read adds a new AggregateParameter to the query. Read the cached properties on
''' AggregateClause to get one parameter per column.
''' </summary>
<ComVisible(False)> _
Public class TearOffAggregateParameter

    ''' <summary>
    ''' Receives the owning AggregateClause. The properties reach the entity's Query through
    ''' _clause._entity, as in the where tear-off.
    ''' </summary>
    Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
    End Sub
    

    Public ReadOnly Property Empresa_aec() As AggregateParameter
        Get
            ' An AggregateParameter takes only the column name and the Parameter. No operand is
            ' passed, unlike WhereParameter, which is built with Operand.equal.
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aec, Parameters.Empresa_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            ' The registered object is returned. The cached AggregateClause property stores this
            ' same object in its field.
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Contrato_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_aec, Parameters.Contrato_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Cod_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Cod_aec, Parameters.Cod_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Item_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Item_aec, Parameters.Item_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Serv_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Serv_aec, Parameters.Serv_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Sequencia_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_aec, Parameters.Sequencia_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property CodItem_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_aec, Parameters.CodItem_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Qtde_aec() As AggregateParameter
        Get
            ' Same steps for the Double column Qtde_aec. Each read calls Parameters.Qtde_aec again
            ' and appends another aggregate entry for the column.
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_aec, Parameters.Qtde_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Porc_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Porc_aec, Parameters.Porc_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property DtCriacao_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_aec, Parameters.DtCriacao_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property DtInicio_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtInicio_aec, Parameters.DtInicio_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property DtFim_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtFim_aec, Parameters.DtFim_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Etapa_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Etapa_aec, Parameters.Etapa_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Obs_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obs_aec, Parameters.Obs_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Status_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_aec, Parameters.Status_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Usuario_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_aec, Parameters.Usuario_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property CodMed_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_aec, Parameters.CodMed_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    Public ReadOnly Property Anexos_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_aec, Parameters.Anexos_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property

    ''' <summary>
    ''' The last column. A new column needs a property here and a cached counterpart on
    ''' AggregateClause, plus a line in AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property CodGeral_aec() As AggregateParameter
        Get
            Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodGeral_aec, Parameters.CodGeral_aec)
            Me._clause._entity.Query.AddAggregateParameter(parametro)
            Return parametro
        End Get
    End Property


    ''' <summary>
    ''' Set once in the constructor and never replaced.
    ''' </summary>
    Private _clause as AggregateClause
End Class
#End Region	

    Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            ' One tear-off per AggregateClause, created on first read. It holds only the back
            ' reference, so it is never cleared.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cached after the first read, so repeated reads refer to one aggregate entry until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_aec() As AggregateParameter 
            Get
                ' Nothing until the first read or after AggregateClauseReset. Either way, the next
                ' read appends a new aggregate entry through TearOff.
                If _Empresa_aec_W Is Nothing Then
                    ' The entry is added to Query inside the TearOff getter. This line only keeps
                    ' the returned object for later reads.
                    _Empresa_aec_W = TearOff.Empresa_aec
                End If
                Return _Empresa_aec_W
            End Get
        End Property

        Public ReadOnly Property Contrato_aec() As AggregateParameter 
            Get
                If _Contrato_aec_W Is Nothing Then
                    _Contrato_aec_W = TearOff.Contrato_aec
                End If
                Return _Contrato_aec_W
            End Get
        End Property

        Public ReadOnly Property Cod_aec() As AggregateParameter 
            Get
                If _Cod_aec_W Is Nothing Then
                    _Cod_aec_W = TearOff.Cod_aec
                End If
                Return _Cod_aec_W
            End Get
        End Property

        Public ReadOnly Property Item_aec() As AggregateParameter 
            Get
                If _Item_aec_W Is Nothing Then
                    _Item_aec_W = TearOff.Item_aec
                End If
                Return _Item_aec_W
            End Get
        End Property

        Public ReadOnly Property Serv_aec() As AggregateParameter 
            Get
                If _Serv_aec_W Is Nothing Then
                    _Serv_aec_W = TearOff.Serv_aec
                End If
                Return _Serv_aec_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_aec() As AggregateParameter 
            Get
                If _Sequencia_aec_W Is Nothing Then
                    _Sequencia_aec_W = TearOff.Sequencia_aec
                End If
                Return _Sequencia_aec_W
            End Get
        End Property

        Public ReadOnly Property CodItem_aec() As AggregateParameter 
            Get
                If _CodItem_aec_W Is Nothing Then
                    _CodItem_aec_W = TearOff.CodItem_aec
                End If
                Return _CodItem_aec_W
            End Get
        End Property

        Public ReadOnly Property Qtde_aec() As AggregateParameter 
            Get
                ' Cached per column, so Aggregate.Qtde_aec returns one entry while
                ' TearOff.Qtde_aec keeps adding new ones alongside it.
                If _Qtde_aec_W Is Nothing Then
                    _Qtde_aec_W = TearOff.Qtde_aec
                End If
                Return _Qtde_aec_W
            End Get
        End Property

        Public ReadOnly Property Porc_aec() As AggregateParameter 
            Get
                If _Porc_aec_W Is Nothing Then
                    _Porc_aec_W = TearOff.Porc_aec
                End If
                Return _Porc_aec_W
            End Get
        End Property

        Public ReadOnly Property DtCriacao_aec() As AggregateParameter 
            Get
                If _DtCriacao_aec_W Is Nothing Then
                    _DtCriacao_aec_W = TearOff.DtCriacao_aec
                End If
                Return _DtCriacao_aec_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_aec() As AggregateParameter 
            Get
                If _DtInicio_aec_W Is Nothing Then
                    _DtInicio_aec_W = TearOff.DtInicio_aec
                End If
                Return _DtInicio_aec_W
            End Get
        End Property

        Public ReadOnly Property DtFim_aec() As AggregateParameter 
            Get
                If _DtFim_aec_W Is Nothing Then
                    _DtFim_aec_W = TearOff.DtFim_aec
                End If
                Return _DtFim_aec_W
            End Get
        End Property

        Public ReadOnly Property Etapa_aec() As AggregateParameter 
            Get
                If _Etapa_aec_W Is Nothing Then
                    _Etapa_aec_W = TearOff.Etapa_aec
                End If
                Return _Etapa_aec_W
            End Get
        End Property

        Public ReadOnly Property Obs_aec() As AggregateParameter 
            Get
                If _Obs_aec_W Is Nothing Then
                    _Obs_aec_W = TearOff.Obs_aec
                End If
                Return _Obs_aec_W
            End Get
        End Property

        Public ReadOnly Property Status_aec() As AggregateParameter 
            Get
                If _Status_aec_W Is Nothing Then
                    _Status_aec_W = TearOff.Status_aec
                End If
                Return _Status_aec_W
            End Get
        End Property

        Public ReadOnly Property Usuario_aec() As AggregateParameter 
            Get
                If _Usuario_aec_W Is Nothing Then
                    _Usuario_aec_W = TearOff.Usuario_aec
                End If
                Return _Usuario_aec_W
            End Get
        End Property

        Public ReadOnly Property CodMed_aec() As AggregateParameter 
            Get
                If _CodMed_aec_W Is Nothing Then
                    _CodMed_aec_W = TearOff.CodMed_aec
                End If
                Return _CodMed_aec_W
            End Get
        End Property

        Public ReadOnly Property Anexos_aec() As AggregateParameter 
            Get
                If _Anexos_aec_W Is Nothing Then
                    _Anexos_aec_W = TearOff.Anexos_aec
                End If
                Return _Anexos_aec_W
            End Get
        End Property

        Public ReadOnly Property CodGeral_aec() As AggregateParameter 
            Get
                If _CodGeral_aec_W Is Nothing Then
                    _CodGeral_aec_W = TearOff.CodGeral_aec
                End If
                Return _CodGeral_aec_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the aggregate properties. They are separate from WhereClause's
        ''' fields of the same names, so resetting one clause leaves the other's caches as they
        ''' were.
        ''' </summary>
        Private _Empresa_aec_W As AggregateParameter = Nothing
        Private _Contrato_aec_W As AggregateParameter = Nothing
        Private _Cod_aec_W As AggregateParameter = Nothing
        Private _Item_aec_W As AggregateParameter = Nothing
        Private _Serv_aec_W As AggregateParameter = Nothing
        Private _Sequencia_aec_W As AggregateParameter = Nothing
        Private _CodItem_aec_W As AggregateParameter = Nothing
        Private _Qtde_aec_W As AggregateParameter = Nothing
        Private _Porc_aec_W As AggregateParameter = Nothing
        Private _DtCriacao_aec_W As AggregateParameter = Nothing
        Private _DtInicio_aec_W As AggregateParameter = Nothing
        Private _DtFim_aec_W As AggregateParameter = Nothing
        Private _Etapa_aec_W As AggregateParameter = Nothing
        Private _Obs_aec_W As AggregateParameter = Nothing
        Private _Status_aec_W As AggregateParameter = Nothing
        Private _Usuario_aec_W As AggregateParameter = Nothing
        Private _CodMed_aec_W As AggregateParameter = Nothing
        Private _Anexos_aec_W As AggregateParameter = Nothing
        Private _CodGeral_aec_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same rule as WhereClauseReset: the cached fields and the query's aggregate
        ''' parameters are cleared together, so neither refers to parameters the other no longer
        ''' has.
        ''' </summary>
        Public Sub AggregateClauseReset()

' A column added to the entity needs a line here, a cache field and a property, or its cached
' entry would survive a reset while the query's list is flushed.
_Empresa_aec_W = Nothing
_Contrato_aec_W = Nothing
_Cod_aec_W = Nothing
_Item_aec_W = Nothing
_Serv_aec_W = Nothing
_Sequencia_aec_W = Nothing
_CodItem_aec_W = Nothing
_Qtde_aec_W = Nothing
_Porc_aec_W = Nothing
_DtCriacao_aec_W = Nothing
_DtInicio_aec_W = Nothing
_DtFim_aec_W = Nothing
_Etapa_aec_W = Nothing
_Obs_aec_W = Nothing
_Status_aec_W = Nothing
_Usuario_aec_W = Nothing
_CodMed_aec_W = Nothing
_Anexos_aec_W = Nothing
_CodGeral_aec_W = Nothing
            ' Flushes the aggregate list on Query, which is the list the tear-off adds to, after
            ' every cache field has been cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' The entity passed to the constructor. It is the only route to Query for this clause and
        ''' its tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Parameter factories. Each property read calls UAUADODBUtil.CriaADODBAParameter again.
    ''' The number after the type is 0 for fixed-width types and the varchar length for text
    ''' columns.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters 
    
        Public Shared ReadOnly Property Empresa_aec() As Parameter
            Get
                ' Names must stay "@" plus the column name. GetInsertCommand strips "@" to get
                ' its column list, and AddJoinCondition does the same to build its key.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aec", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Contrato_aec is int, matching the Int32 property and the Integer argument of
        ''' LoadByPrimaryKey and the key-based Delete.
        ''' </summary>
        Public Shared ReadOnly Property Contrato_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_aec", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cod_aec() As Parameter
            Get
                ' Cod_aec is int as well. It is the first name in GetPrimaryKeyFields but the
                ' third parameter in every list built in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_aec", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_aec() As Parameter
            Get
                ' smallint, read and written through the Int16 property, so values run from -32768
                ' to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_aec", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_aec() As Parameter
            Get
                ' varchar with length 10. This factory supplies the name, type and size for where,
                ' aggregate, join, insert and update parameters for the column.
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_aec", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_aec() As Parameter
            Get
                ' varchar(20), held in a String property. It is compared and stored as text, not
                ' as a number.
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_aec", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodItem_aec() As Parameter
            Get
                ' varchar(30), the widest of the short text columns.
                Return UAUADODBUtil.CriaADODBAParameter("@CodItem_aec", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_aec() As Parameter
            Get
                ' The only parameter typed with the ADO DataTypeEnum instead of SqlDbType, and
                ' the only one given two numbers, 18 and 6. The Qtde_aec property is Double.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_aec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Porc_aec() As Parameter
            Get
                ' tinyint here and Byte on the property, so the range both allow is 0 to 255.
                ' The same holds for Status_aec and Anexos_aec.
                Return UAUADODBUtil.CriaADODBAParameter("@Porc_aec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtCriacao_aec() As Parameter
            Get
                ' DateTime with size 0, like the other fixed-width types. DtInicio_aec and
                ' DtFim_aec use the same type and size.
                Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_aec", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicio_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_aec", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtFim_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFim_aec", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Etapa_aec() As Parameter
            Get
                ' varchar(200), the same size as Obs_aec below.
                Return UAUADODBUtil.CriaADODBAParameter("@Etapa_aec", SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_aec", SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property Status_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_aec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_aec() As Parameter
            Get
                ' varchar(8). This is the one column ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_aec", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodMed_aec() As Parameter
            Get
                ' int, matching the Int32 property.
                Return UAUADODBUtil.CriaADODBAParameter("@CodMed_aec", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_aec() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_aec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodGeral_aec() As Parameter
            Get
                ' int, the last column in CreateParameters and therefore the last column and
                ' placeholder in the INSERT.
                Return UAUADODBUtil.CriaADODBAParameter("@CodGeral_aec", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, hidden from COM. The values must match the table columns, the
    ''' parameter names without "@", and the literals passed to GetField.
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames
    
        ''' <summary>
        ''' These constants are used by the where, aggregate and join helpers and by
        ''' GetPrimaryKeyFields. The typed and s_ properties and GetInfoData pass their own string
        ''' literals instead, so a rename must change both.
        ''' </summary>
        Public Const Empresa_aec As String = "Empresa_aec"
        Public Const Contrato_aec As String = "Contrato_aec"
        Public Const Cod_aec As String = "Cod_aec"
        Public Const Item_aec As String = "Item_aec"
        Public Const Serv_aec As String = "Serv_aec"
        Public Const Sequencia_aec As String = "Sequencia_aec"
        Public Const CodItem_aec As String = "CodItem_aec"
        Public Const Qtde_aec As String = "Qtde_aec"
        Public Const Porc_aec As String = "Porc_aec"
        Public Const DtCriacao_aec As String = "DtCriacao_aec"
        Public Const DtInicio_aec As String = "DtInicio_aec"
        Public Const DtFim_aec As String = "DtFim_aec"
        Public Const Etapa_aec As String = "Etapa_aec"
        Public Const Obs_aec As String = "Obs_aec"
        Public Const Status_aec As String = "Status_aec"
        Public Const Usuario_aec As String = "Usuario_aec"
        Public Const CodMed_aec As String = "CodMed_aec"
        Public Const Anexos_aec As String = "Anexos_aec"
        Public Const CodGeral_aec As String = "CodGeral_aec"

    End Class


    ''' <summary>
    ''' COM-visible copy of ColumnNames. Constants are not exported to COM, so COM callers read
    ''' the same names through these instance properties. Keep both lists in step when a column
    ''' is added or renamed.
    ''' </summary>
    <ComClass()> _
    Public Class AcompExecContratoColumnNames
    
        ''' <summary>
        ''' A public parameterless constructor, which a ComClass needs so COM clients can create it.
        ''' It sets nothing, because every property returns a literal.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a literal that must equal ColumnNames.Empresa_aec. This property does not read
        ''' the constant, so the two can drift apart unless edited together.
        ''' </summary>
        Public ReadOnly Property Empresa_aec() As String
            Get
                Return "Empresa_aec"
            End Get
        End Property

        Public ReadOnly Property Contrato_aec() As String
            Get
                Return "Contrato_aec"
            End Get
        End Property

        Public ReadOnly Property Cod_aec() As String
            Get
                Return "Cod_aec"
            End Get
        End Property

        Public ReadOnly Property Item_aec() As String
            Get
                Return "Item_aec"
            End Get
        End Property

        Public ReadOnly Property Serv_aec() As String
            Get
                Return "Serv_aec"
            End Get
        End Property

        Public ReadOnly Property Sequencia_aec() As String
            Get
                Return "Sequencia_aec"
            End Get
        End Property

        Public ReadOnly Property CodItem_aec() As String
            Get
                Return "CodItem_aec"
            End Get
        End Property

        Public ReadOnly Property Qtde_aec() As String
            Get
                Return "Qtde_aec"
            End Get
        End Property

        Public ReadOnly Property Porc_aec() As String
            Get
                Return "Porc_aec"
            End Get
        End Property

        Public ReadOnly Property DtCriacao_aec() As String
            Get
                Return "DtCriacao_aec"
            End Get
        End Property

        Public ReadOnly Property DtInicio_aec() As String
            Get
                Return "DtInicio_aec"
            End Get
        End Property

        Public ReadOnly Property DtFim_aec() As String
            Get
                Return "DtFim_aec"
            End Get
        End Property

        Public ReadOnly Property Etapa_aec() As String
            Get
                Return "Etapa_aec"
            End Get
        End Property

        Public ReadOnly Property Obs_aec() As String
            Get
                Return "Obs_aec"
            End Get
        End Property

        Public ReadOnly Property Status_aec() As String
            Get
                Return "Status_aec"
            End Get
        End Property

        Public ReadOnly Property Usuario_aec() As String
            Get
                Return "Usuario_aec"
            End Get
        End Property

        Public ReadOnly Property CodMed_aec() As String
            Get
                Return "CodMed_aec"
            End Get
        End Property

        Public ReadOnly Property Anexos_aec() As String
            Get
                Return "Anexos_aec"
            End Get
        End Property

        Public ReadOnly Property CodGeral_aec() As String
            Get
                Return "CodGeral_aec"
            End Get
        End Property


    End Class
#End Region	

    #Region "MyFields"
    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' The slot passed to GetField with "Empresa_aec" by both the typed and the s_ property for
        ''' the column. The pairing of slot and name is what links a property to its column.
        ''' </summary>
        Public Property Empresa_aec() As Field
            Get
                Return Me._Empresa_aec
            End Get
            Set(ByVal value As Field)
                Me._Empresa_aec = value
            End Set
        End Property
        ''' <summary>
        ''' No initializer, so the slot starts as Nothing for each new MyFields.
        ''' </summary>
        Private _Empresa_aec As Field

        Public Property Contrato_aec() As Field
            Get
                Return Me._Contrato_aec
            End Get
            Set(ByVal value As Field)
                Me._Contrato_aec = value
            End Set
        End Property
        Private _Contrato_aec As Field

        Public Property Cod_aec() As Field
            Get
                Return Me._Cod_aec
            End Get
            Set(ByVal value As Field)
                Me._Cod_aec = value
            End Set
        End Property
        Private _Cod_aec As Field

        Public Property Item_aec() As Field
            Get
                Return Me._Item_aec
            End Get
            Set(ByVal value As Field)
                Me._Item_aec = value
            End Set
        End Property
        Private _Item_aec As Field

        Public Property Serv_aec() As Field
            Get
                Return Me._Serv_aec
            End Get
            Set(ByVal value As Field)
                Me._Serv_aec = value
            End Set
        End Property
        Private _Serv_aec As Field

        Public Property Sequencia_aec() As Field
            Get
                Return Me._Sequencia_aec
            End Get
            Set(ByVal value As Field)
                Me._Sequencia_aec = value
            End Set
        End Property
        Private _Sequencia_aec As Field

        Public Property CodItem_aec() As Field
            Get
                Return Me._CodItem_aec
            End Get
            Set(ByVal value As Field)
                Me._CodItem_aec = value
            End Set
        End Property
        Private _CodItem_aec As Field

        Public Property Qtde_aec() As Field
            Get
                Return Me._Qtde_aec
            End Get
            Set(ByVal value As Field)
                Me._Qtde_aec = value
            End Set
        End Property
        Private _Qtde_aec As Field

        Public Property Porc_aec() As Field
            Get
                Return Me._Porc_aec
            End Get
            Set(ByVal value As Field)
                Me._Porc_aec = value
            End Set
        End Property
        Private _Porc_aec As Field

        Public Property DtCriacao_aec() As Field
            Get
                Return Me._DtCriacao_aec
            End Get
            Set(ByVal value As Field)
                Me._DtCriacao_aec = value
            End Set
        End Property
        Private _DtCriacao_aec As Field

        Public Property DtInicio_aec() As Field
            Get
                Return Me._DtInicio_aec
            End Get
            Set(ByVal value As Field)
                Me._DtInicio_aec = value
            End Set
        End Property
        Private _DtInicio_aec As Field

        Public Property DtFim_aec() As Field
            Get
                Return Me._DtFim_aec
            End Get
            Set(ByVal value As Field)
                Me._DtFim_aec = value
            End Set
        End Property
        Private _DtFim_aec As Field

        Public Property Etapa_aec() As Field
            Get
                Return Me._Etapa_aec
            End Get
            Set(ByVal value As Field)
                Me._Etapa_aec = value
            End Set
        End Property
        Private _Etapa_aec As Field

        Public Property Obs_aec() As Field
            Get
                Return Me._Obs_aec
            End Get
            Set(ByVal value As Field)
                Me._Obs_aec = value
            End Set
        End Property
        Private _Obs_aec As Field

        Public Property Status_aec() As Field
            Get
                Return Me._Status_aec
            End Get
            Set(ByVal value As Field)
                Me._Status_aec = value
            End Set
        End Property
        Private _Status_aec As Field

        Public Property Usuario_aec() As Field
            Get
                Return Me._Usuario_aec
            End Get
            Set(ByVal value As Field)
                Me._Usuario_aec = value
            End Set
        End Property
        Private _Usuario_aec As Field

        Public Property CodMed_aec() As Field
            Get
                Return Me._CodMed_aec
            End Get
            Set(ByVal value As Field)
                Me._CodMed_aec = value
            End Set
        End Property
        Private _CodMed_aec As Field

        Public Property Anexos_aec() As Field
            Get
                Return Me._Anexos_aec
            End Get
            Set(ByVal value As Field)
                Me._Anexos_aec = value
            End Set
        End Property
        Private _Anexos_aec As Field

        Public Property CodGeral_aec() As Field
            Get
                Return Me._CodGeral_aec
            End Get
            Set(ByVal value As Field)
                Me._CodGeral_aec = value
            End Set
        End Property
        Private _CodGeral_aec As Field

    End Class
#End Region	

#Region "Join Clause"
''' <summary>
''' Join helpers for one joined table, wrapping a JoinParameter. Conditions live in its
''' JoinConditions dictionary keyed by text, so asking twice for the same key returns the
''' existing condition instead of adding another.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

    ''' <summary>
    ''' Wraps one JoinParameter. Every member here reads or writes that object, so two JoinClause
    ''' instances built over the same JoinParameter see the same stored conditions and result
    ''' columns.
    ''' </summary>
    Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Built on first read and bound to the same JoinParameter, so its conditions share a
    ''' dictionary with AddJoinCondition.
    ''' </summary>
    Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                ' The tear-off receives the JoinParameter itself, not this JoinClause. Its lookups
                ' and additions therefore go to the same JoinConditions dictionary that
                ' AddJoinCondition uses.
                _tearOff = new JoinClause.TearOffJoinParameter(_joinparameter)
            End If

            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' Forwards the name to the JoinParameter unchanged. Nothing here checks it against this
    ''' table's columns or against ColumnNames.
    ''' </summary>
    Public Sub AddResultColumn(ColumnName as String)
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub
     
    ''' <summary>
    ''' Clears only result columns. Join conditions and the per-column caches stay as they are;
    ''' ClearJoinConditions handles those.
    ''' </summary>
    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Empties the dictionary and sets the per-column fields below back to Nothing, so their
    ''' next read adds a new condition.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        ' The dictionary is shared with AddJoinCondition, so conditions stored there under aliased
        ' keys such as "[X].[Cod_aec]" are removed along with the bare-name ones.
        _joinparameter.JoinConditions.Clear()
        ' Each cache field is cleared as well. Otherwise the column property would keep returning
        ' a condition the dictionary no longer holds.
        _Empresa_aec_J = Nothing
        _Contrato_aec_J = Nothing
        _Cod_aec_J = Nothing
        _Item_aec_J = Nothing
        _Serv_aec_J = Nothing
        _Sequencia_aec_J = Nothing
        _CodItem_aec_J = Nothing
        _Qtde_aec_J = Nothing
        _Porc_aec_J = Nothing
        _DtCriacao_aec_J = Nothing
        _DtInicio_aec_J = Nothing
        _DtFim_aec_J = Nothing
        _Etapa_aec_J = Nothing
        _Obs_aec_J = Nothing
        _Status_aec_J = Nothing
        _Usuario_aec_J = Nothing
        _CodMed_aec_J = Nothing
        _Anexos_aec_J = Nothing
        _CodGeral_aec_J = Nothing
    End Sub

    ''' <summary>
    ''' Returns the join condition stored under a key built from ColumnParameter, creating and
    ''' storing it first if the key is absent. The key is the bare column name when FromJoinClause
    ''' is Nothing, and the bracketed alias and column otherwise, so conditions from different
    ''' joined tables on one column stay separate. Operand is used only when the condition is
    ''' created.
    ''' </summary>
    Public Function AddJoinCondition(FromJoinClause as JoinClause ,ColumnParameter as UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.equal) as Talledex.UAU.DAL.JoinCondition

        dim fromJoinAlias As String

        ' A bare key is the same key the column properties use. So AddJoinCondition(Nothing,
        ' Parameters.Contrato_aec) and Contrato_aec share one condition, whichever path
        ' created it first.
        if FromJoinClause Is Nothing Then
            fromJoinAlias = ColumnParameter.Name.Replace("@","")
        Else
            ' Example: a FromJoinClause whose JoinedAlias is X with Parameters.Cod_aec gives
            ' "[X].[Cod_aec]". That key never equals the bare "Cod_aec" used by the column
            ' properties, so it is a separate entry.
            fromJoinAlias = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[",ColumnParameter.Name.Replace("@",""),"]")
        End If

        dim join As JoinCondition

        ' On a hit, the stored condition is returned unchanged and the Operand argument is not
        ' applied.
        if _joinparameter.JoinConditions.ContainsKey(fromJoinAlias) Then
            join = _joinparameter.JoinConditions(fromJoinAlias)
        Else
            ' The last argument is Nothing here, while the column tear-offs pass
            ' "AcompExecContrato". Which value a key carries depends on which path created it
            ' first.
            join = new JoinCondition(fromJoinAlias, ColumnParameter, string.Empty, Operand, False, Nothing, Nothing)
            ' Added through the JoinParameter's AddJoinCondition, the same call the column
            ' tear-offs use, so both paths fill one dictionary and later lookups by either path
            ' find it.
            _joinparameter.AddJoinCondition(join)
        End If
    
        ' On both paths the returned object is the one in the dictionary: either the stored one or
        ' the one just added.
        Return join

    End Function

        ''' <summary>
        ''' Cached on the first read of this JoinClause instance. Later reads skip the
        ''' dictionary until ClearJoinConditions sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Empresa_aec_J Is Nothing Then
                    ' TearOff looks up the bare key "Empresa_aec" first. A condition created
                    ' earlier through AddJoinCondition(Nothing, Parameters.Empresa_aec) is
                    ' therefore returned and cached here rather than duplicated.
                    _Empresa_aec_J = TearOff.Empresa_aec
                End If
                Return _Empresa_aec_J
            End Get
        End Property

        Public ReadOnly Property Contrato_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                ' Same pattern for Contrato_aec. Once cached on this instance, a
                ' ClearJoinConditions on another JoinClause over the same JoinParameter empties
                ' the dictionary but not this field.
                If _Contrato_aec_J Is Nothing Then
                    _Contrato_aec_J = TearOff.Contrato_aec
                End If
                Return _Contrato_aec_J
            End Get
        End Property

        Public ReadOnly Property Cod_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Cod_aec_J Is Nothing Then
                    _Cod_aec_J = TearOff.Cod_aec
                End If
                Return _Cod_aec_J
            End Get
        End Property

        Public ReadOnly Property Item_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Item_aec_J Is Nothing Then
                    _Item_aec_J = TearOff.Item_aec
                End If
                Return _Item_aec_J
            End Get
        End Property

        Public ReadOnly Property Serv_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Serv_aec_J Is Nothing Then
                    _Serv_aec_J = TearOff.Serv_aec
                End If
                Return _Serv_aec_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Sequencia_aec_J Is Nothing Then
                    _Sequencia_aec_J = TearOff.Sequencia_aec
                End If
                Return _Sequencia_aec_J
            End Get
        End Property

        Public ReadOnly Property CodItem_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodItem_aec_J Is Nothing Then
                    _CodItem_aec_J = TearOff.CodItem_aec
                End If
                Return _CodItem_aec_J
            End Get
        End Property

        Public ReadOnly Property Qtde_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Qtde_aec_J Is Nothing Then
                    ' Caches the Qtde_aec condition. It was created with Operand.equal unless
                    ' AddJoinCondition created it first with a different operand.
                    _Qtde_aec_J = TearOff.Qtde_aec
                End If
                Return _Qtde_aec_J
            End Get
        End Property

        Public ReadOnly Property Porc_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Porc_aec_J Is Nothing Then
                    _Porc_aec_J = TearOff.Porc_aec
                End If
                Return _Porc_aec_J
            End Get
        End Property

        Public ReadOnly Property DtCriacao_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtCriacao_aec_J Is Nothing Then
                    _DtCriacao_aec_J = TearOff.DtCriacao_aec
                End If
                Return _DtCriacao_aec_J
            End Get
        End Property

        Public ReadOnly Property DtInicio_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtInicio_aec_J Is Nothing Then
                    _DtInicio_aec_J = TearOff.DtInicio_aec
                End If
                Return _DtInicio_aec_J
            End Get
        End Property

        Public ReadOnly Property DtFim_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtFim_aec_J Is Nothing Then
                    _DtFim_aec_J = TearOff.DtFim_aec
                End If
                Return _DtFim_aec_J
            End Get
        End Property

        Public ReadOnly Property Etapa_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Etapa_aec_J Is Nothing Then
                    _Etapa_aec_J = TearOff.Etapa_aec
                End If
                Return _Etapa_aec_J
            End Get
        End Property

        Public ReadOnly Property Obs_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Obs_aec_J Is Nothing Then
                    _Obs_aec_J = TearOff.Obs_aec
                End If
                Return _Obs_aec_J
            End Get
        End Property

        Public ReadOnly Property Status_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Status_aec_J Is Nothing Then
                    _Status_aec_J = TearOff.Status_aec
                End If
                Return _Status_aec_J
            End Get
        End Property

        Public ReadOnly Property Usuario_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Usuario_aec_J Is Nothing Then
                    _Usuario_aec_J = TearOff.Usuario_aec
                End If
                Return _Usuario_aec_J
            End Get
        End Property

        Public ReadOnly Property CodMed_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodMed_aec_J Is Nothing Then
                    _CodMed_aec_J = TearOff.CodMed_aec
                End If
                Return _CodMed_aec_J
            End Get
        End Property

        Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Anexos_aec_J Is Nothing Then
                    _Anexos_aec_J = TearOff.Anexos_aec
                End If
                Return _Anexos_aec_J
            End Get
        End Property

        Public ReadOnly Property CodGeral_aec() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodGeral_aec_J Is Nothing Then
                    _CodGeral_aec_J = TearOff.CodGeral_aec
                End If
                Return _CodGeral_aec_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for this JoinClause instance. ClearJoinConditions is the only member
        ''' that sets them back to Nothing.
        ''' </summary>
        Private _Empresa_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Cod_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Serv_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Sequencia_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodItem_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Qtde_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Porc_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtCriacao_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtInicio_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtFim_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Etapa_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obs_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Usuario_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodMed_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodGeral_aec_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Looks up or creates the condition for each column under the bare column name, tagged
''' with the table name "AcompExecContrato". Unlike the where and aggregate tear-offs,
''' repeated reads do not add duplicates.
''' </summary>
<ComVisible(False)> _
    Public Class TearOffJoinParameter

        ''' <summary>
        ''' Receives the JoinParameter directly. This tear-off has no link back to the JoinClause,
        ''' so it cannot touch that clause's cache fields.
        ''' </summary>
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
    
            Public ReadOnly Property Empresa_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    ' The key is the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing. A hit returns the stored condition whichever path
                    ' created it.
                    if _clause.JoinConditions.ContainsKey("Empresa_aec") Then
                        joi = _clause.JoinConditions("Empresa_aec")
                    Else
                        ' Arguments in order: the bare key, a fresh parameter, String.Empty,
                        ' Operand.equal, False, Nothing and the table name. Only the column name
                        ' and parameter differ from column to column.
                        joi = new JoinCondition("Empresa_aec", _AcompExecContrato.Parameters.Empresa_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        ' Stored before returning, so the next read under the same key takes the
                        ' ContainsKey branch instead of creating another condition.
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Contrato_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Contrato_aec") Then
                        joi = _clause.JoinConditions("Contrato_aec")
                    Else
                        joi = new JoinCondition("Contrato_aec", _AcompExecContrato.Parameters.Contrato_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Cod_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Cod_aec") Then
                        joi = _clause.JoinConditions("Cod_aec")
                    Else
                        ' Same lookup or create for Cod_aec, under the key "Cod_aec".
                        joi = new JoinCondition("Cod_aec", _AcompExecContrato.Parameters.Cod_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Item_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Item_aec") Then
                        joi = _clause.JoinConditions("Item_aec")
                    Else
                        joi = new JoinCondition("Item_aec", _AcompExecContrato.Parameters.Item_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Serv_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Serv_aec") Then
                        joi = _clause.JoinConditions("Serv_aec")
                    Else
                        joi = new JoinCondition("Serv_aec", _AcompExecContrato.Parameters.Serv_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Sequencia_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Sequencia_aec") Then
                        joi = _clause.JoinConditions("Sequencia_aec")
                    Else
                        joi = new JoinCondition("Sequencia_aec", _AcompExecContrato.Parameters.Sequencia_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property CodItem_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("CodItem_aec") Then
                        joi = _clause.JoinConditions("CodItem_aec")
                    Else
                        joi = new JoinCondition("CodItem_aec", _AcompExecContrato.Parameters.CodItem_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Qtde_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Qtde_aec") Then
                        joi = _clause.JoinConditions("Qtde_aec")
                    Else
                        ' For Qtde_aec the parameter passed is the adDouble one from Parameters,
                        ' so the join condition carries the Double type and its two numbers.
                        joi = new JoinCondition("Qtde_aec", _AcompExecContrato.Parameters.Qtde_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Porc_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Porc_aec") Then
                        joi = _clause.JoinConditions("Porc_aec")
                    Else
                        joi = new JoinCondition("Porc_aec", _AcompExecContrato.Parameters.Porc_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property DtCriacao_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("DtCriacao_aec") Then
                        joi = _clause.JoinConditions("DtCriacao_aec")
                    Else
                        joi = new JoinCondition("DtCriacao_aec", _AcompExecContrato.Parameters.DtCriacao_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property DtInicio_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("DtInicio_aec") Then
                        joi = _clause.JoinConditions("DtInicio_aec")
                    Else
                        joi = new JoinCondition("DtInicio_aec", _AcompExecContrato.Parameters.DtInicio_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property DtFim_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("DtFim_aec") Then
                        joi = _clause.JoinConditions("DtFim_aec")
                    Else
                        joi = new JoinCondition("DtFim_aec", _AcompExecContrato.Parameters.DtFim_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Etapa_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Etapa_aec") Then
                        joi = _clause.JoinConditions("Etapa_aec")
                    Else
                        joi = new JoinCondition("Etapa_aec", _AcompExecContrato.Parameters.Etapa_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Obs_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Obs_aec") Then
                        joi = _clause.JoinConditions("Obs_aec")
                    Else
                        joi = new JoinCondition("Obs_aec", _AcompExecContrato.Parameters.Obs_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Status_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Status_aec") Then
                        joi = _clause.JoinConditions("Status_aec")
                    Else
                        joi = new JoinCondition("Status_aec", _AcompExecContrato.Parameters.Status_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Usuario_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Usuario_aec") Then
                        joi = _clause.JoinConditions("Usuario_aec")
                    Else
                        ' Usuario_aec gets the varchar(8) parameter. Joining on it compares text,
                        ' and no required-value rule applies here.
                        joi = new JoinCondition("Usuario_aec", _AcompExecContrato.Parameters.Usuario_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property CodMed_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("CodMed_aec") Then
                        joi = _clause.JoinConditions("CodMed_aec")
                    Else
                        joi = new JoinCondition("CodMed_aec", _AcompExecContrato.Parameters.CodMed_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property Anexos_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("Anexos_aec") Then
                        joi = _clause.JoinConditions("Anexos_aec")
                    Else
                        joi = new JoinCondition("Anexos_aec", _AcompExecContrato.Parameters.Anexos_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property

            Public ReadOnly Property CodGeral_aec() As Talledex.UAU.DAL.JoinCondition 
                Get

                    Dim joi As JoinCondition

                    if _clause.JoinConditions.ContainsKey("CodGeral_aec") Then
                        joi = _clause.JoinConditions("CodGeral_aec")
                    Else
                        joi = new JoinCondition("CodGeral_aec", _AcompExecContrato.Parameters.CodGeral_aec, string.Empty, WhereParameter.Operand.equal, False, Nothing, "AcompExecContrato")
                        _clause.AddJoinCondition(joi)
                    End If
    
                    Return joi
                    
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

                ''' <summary>
                ''' Built on the first TearOff read of each JoinClause. JoinsProxy creates a new
                ''' JoinClause on every lookup, so each lookup starts without one.
                ''' </summary>
                Private _tearOff As JoinClause.TearOffJoinParameter
        
                ''' <summary>
                ''' The JoinParameter this clause wraps. Every condition, result column and tear-off
                ''' operation goes through it.
                ''' </summary>
                Private _joinparameter as JoinParameter
    End Class


''' <summary>
''' Subclass of ListJoinsParameter whose only addition is an alias indexer that returns a JoinClause
''' wrapper instead of the stored JoinParameter.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Returns Nothing for an alias not in the list, so callers must check the result. Each call
''' wraps the stored JoinParameter in a new JoinClause. Conditions persist in the JoinParameter,
''' but a JoinClause's TearOff and cached fields last only as long as the caller keeps that
''' instance.
''' </summary>
Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    Get
        ' Contains is checked first, so an unknown alias returns Nothing and MyBase.Item is never
        ' called with it.
        If Me.Contains(JoinedAlias) Then
            ' A new wrapper on every call. Conditions set through it are stored in the
            ' JoinParameter, but its cached per-column fields are lost once the caller drops it.
            Return New JoinClause(MyBase.Item(JoinedAlias))
        Else
            return nothing
        End If
    End Get
End Property
End Class


#End Region	

#Region "Where Methods"
''' <summary>
''' Both fields are created lazily by Where and Aggregate and kept for the life of the entity. No
''' member of this class sets them back to Nothing.
''' </summary>
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing

''' <summary>
''' One WhereClause per entity, created on first use. Conditions added through it stay on Query
''' until WhereClauseReset flushes them.
''' </summary>
Public ReadOnly Property Where() As WhereClause
    Get
        ' The first read creates the clause with Me. Later reads return it, so its cached
        ' parameters and the query's where list stay in step.
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If

        Return _whereClause
    End Get
End Property

''' <summary>
''' One AggregateClause per entity, created on first use. Its parameters stay on Query until
''' AggregateClauseReset flushes them.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
    Get
        ' Same lazy creation for the aggregate clause. Its cached parameters live as long as this
        ' entity.
        If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
        End If

        Return _aggregateClause
    End Get
End Property

#End Region	

#Region "Query Methods"
    ''' <summary>
    ''' Only forwards to the base class. The overload taking an AcompExecContratoInfo is the one
    ''' that validates and copies values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The parameter list is Nothing because the statement has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing
        
        ' QuerySource is concatenated here without brackets. LoadByPrimaryKey, GetInsertCommand
        ' and GetDeleteCommand wrap it in square brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function


''' <summary>
''' Loads the row matching the composite key. Empresa_aec is Int16 to match its smallint
''' parameter, and the result is whatever LoadFromSql returns.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Cod_aec as Integer, ByVal Contrato_aec as Integer, ByVal Empresa_aec as Int16) As Boolean

    ' ListDictionary keeps insertion order when enumerated, so anything that walks this list sees
    ' Empresa, Contrato, Cod in that order.
    Dim listaParametros As ListDictionary = New ListDictionary()
    Dim strWherePrimaryKey As String = ""
    ' The parameters are listed as Empresa, Contrato, Cod. GetPrimaryKeyFields lists the key
    ' as Cod, Contrato, Empresa. Keep both orders in mind when changing either.
    listaParametros.Add(_AcompExecContrato.Parameters.Empresa_aec, empresa_aec)
    listaParametros.Add(_AcompExecContrato.Parameters.Contrato_aec, contrato_aec)
    ' Each key is a Parameter object from a new factory call, and each value is the matching
    ' method argument. For example, Cod_aec 42 is stored against the @Cod_aec parameter.
    listaParametros.Add(_AcompExecContrato.Parameters.Cod_aec, cod_aec)
    ' The declaration text built from the parameter list comes first, and the SELECT is
    ' appended after it.
    dim strCriaDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
    ' strWherePrimaryKey is still empty here, so this line adds only the text up to "WHERE ".
    ' The key condition is appended in the Return statement below. Moving the assignment above
    ' this line would put the condition into the statement twice.
    strCriaDeclaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
    ' Filled only after the SELECT text above is built. The only place its value reaches the
    ' SQL is the concatenation in the Return statement.
    strWherePrimaryKey = GetWherePrimaryKey()

    ' The final text is the declaration, then the SELECT up to "WHERE ", then the key condition.
    ' It is sent as adCmdText with the three-entry parameter list.
    Return MyBase.LoadFromSql(strCriaDeclaracao + strWherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

End Function


#End Region	

#Region "Properties"
''' <summary>
''' One MyFields per entity, created with the entity. Its slots are handed to GetField by every
''' typed and s_ property.
''' </summary>
Private fields as MyFields = new MyFields()
     #Region "IsColumnsNull Methods"
    Private ad As AcompExecContratoColumnNames
    ''' <summary>
    ''' Creates one AcompExecContratoColumnNames per entity on first call and returns that same
    ''' instance afterward.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcompExecContratoColumnNames
        ' Created once, on the first call, and reused. Every COM caller of this entity gets the
        ' same names object.
        If ad Is Nothing Then
            ad = New AcompExecContratoColumnNames()
        End If
        Return ad
    End Function

        #End Region	

''' <summary>
''' Each getter and setter passes its Field slot and the literal column name to GetField.
''' The literal must match the ColumnNames constant.
''' </summary>
Public Overridable Property Empresa_aec() As Int16
        Get
      ' GetField receives the slot and the name, and GetShort turns its result into Int16. The
      ' setter passes the same pair, so reads and writes address one Field.
      return MyBase.GetShort(MyBase.GetField(fields.Empresa_aec, "Empresa_aec"))
        End Get

        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_aec, "Empresa_aec"),value)
        End Set
    End Property

Public Overridable Property Contrato_aec() As Int32
        Get
      return MyBase.GetInteger(MyBase.GetField(fields.Contrato_aec, "Contrato_aec"))
        End Get

        Set
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_aec, "Contrato_aec"),value)
        End Set
    End Property

Public Overridable Property Cod_aec() As Int32
        Get
      return MyBase.GetInteger(MyBase.GetField(fields.Cod_aec, "Cod_aec"))
        End Get

        Set
            MyBase.SetInteger(MyBase.GetField(fields.Cod_aec, "Cod_aec"),value)
        End Set
    End Property

Public Overridable Property Item_aec() As Int16
        Get
      return MyBase.GetShort(MyBase.GetField(fields.Item_aec, "Item_aec"))
        End Get

        Set
            MyBase.SetShort(MyBase.GetField(fields.Item_aec, "Item_aec"),value)
        End Set
    End Property

''' <summary>
''' Text columns go through GetString and SetString. Length limits come only from the parameter
''' sizes; this property checks none.
''' </summary>
Public Overridable Property Serv_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.Serv_aec, "Serv_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.Serv_aec, "Serv_aec"),value)
        End Set
    End Property

Public Overridable Property Sequencia_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.Sequencia_aec, "Sequencia_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.Sequencia_aec, "Sequencia_aec"),value)
        End Set
    End Property

Public Overridable Property CodItem_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.CodItem_aec, "CodItem_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.CodItem_aec, "CodItem_aec"),value)
        End Set
    End Property

''' <summary>
''' Double, matching the adDouble parameter.
''' </summary>
Public Overridable Property Qtde_aec() As Double
        Get
      ' GetDouble and SetDouble match the adDouble parameter type, so no narrowing conversion
      ' occurs between the property and the parameter.
      return MyBase.GetDouble(MyBase.GetField(fields.Qtde_aec, "Qtde_aec"))
        End Get

        Set
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_aec, "Qtde_aec"),value)
        End Set
    End Property

''' <summary>
''' Byte, matching the tinyint parameter, so values run from 0 to 255.
''' </summary>
Public Overridable Property Porc_aec() As Byte
        Get
      return MyBase.GetByte(MyBase.GetField(fields.Porc_aec, "Porc_aec"))
        End Get

        Set
            MyBase.SetByte(MyBase.GetField(fields.Porc_aec, "Porc_aec"),value)
        End Set
    End Property

Public Overridable Property DtCriacao_aec() As DateTime
        Get
      return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_aec, "DtCriacao_aec"))
        End Get

        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_aec, "DtCriacao_aec"),value)
        End Set
    End Property

Public Overridable Property DtInicio_aec() As DateTime
        Get
      return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_aec, "DtInicio_aec"))
        End Get

        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_aec, "DtInicio_aec"),value)
        End Set
    End Property

Public Overridable Property DtFim_aec() As DateTime
        Get
      return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_aec, "DtFim_aec"))
        End Get

        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtFim_aec, "DtFim_aec"),value)
        End Set
    End Property

Public Overridable Property Etapa_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.Etapa_aec, "Etapa_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.Etapa_aec, "Etapa_aec"),value)
        End Set
    End Property

Public Overridable Property Obs_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.Obs_aec, "Obs_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.Obs_aec, "Obs_aec"),value)
        End Set
    End Property

Public Overridable Property Status_aec() As Byte
        Get
      return MyBase.GetByte(MyBase.GetField(fields.Status_aec, "Status_aec"))
        End Get

        Set
            MyBase.SetByte(MyBase.GetField(fields.Status_aec, "Status_aec"),value)
        End Set
    End Property

''' <summary>
''' Plain String setter. The Is Nothing rule for Usuario_aec lives in ValidaDadosNotNull and applies
''' to info objects, not to assignments here.
''' </summary>
Public Overridable Property Usuario_aec() As String
        Get
      return MyBase.GetString(MyBase.GetField(fields.Usuario_aec, "Usuario_aec"))
        End Get

        Set
            MyBase.SetString(MyBase.GetField(fields.Usuario_aec, "Usuario_aec"),value)
        End Set
    End Property

Public Overridable Property CodMed_aec() As Int32
        Get
      return MyBase.GetInteger(MyBase.GetField(fields.CodMed_aec, "CodMed_aec"))
        End Get

        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodMed_aec, "CodMed_aec"),value)
        End Set
    End Property

Public Overridable Property Anexos_aec() As Byte
        Get
      return MyBase.GetByte(MyBase.GetField(fields.Anexos_aec, "Anexos_aec"))
        End Get

        Set
            MyBase.SetByte(MyBase.GetField(fields.Anexos_aec, "Anexos_aec"),value)
        End Set
    End Property

Public Overridable Property CodGeral_aec() As Int32
        Get
      return MyBase.GetInteger(MyBase.GetField(fields.CodGeral_aec, "CodGeral_aec"))
        End Get

        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodGeral_aec, "CodGeral_aec"),value)
        End Set
    End Property


        ''' <summary>
        ''' String views of the columns. A NULL column reads as String.Empty, and writing
        ''' String.Empty stores NULL. VB string equality treats Nothing as equal to "", so
        ''' assigning Nothing also stores NULL.
        ''' </summary>
        Public Overridable Property s_Empresa_aec() As String
            Get
                ' IsColumnNull is given the literal column name, the same literal that GetField
                ' receives below.
                If Me.IsColumnNull("Empresa_aec") Then
                    Return String.Empty
                Else
                    ' Reached only for a non-null column, so GetShortAsString is never handed a
                    ' NULL column from this path.
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aec, "Empresa_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Empresa_aec")
                Else
                    ' Non-empty text is converted by SetShortAsString and then stored through
                    ' the typed property, so both paths write the same Field.
                    Me.Empresa_aec = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Contrato_aec() As String
            Get
                If Me.IsColumnNull("Contrato_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_aec, "Contrato_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    ' Writing "" here makes Contrato_aec NULL, a key column, even though AddNew
                    ' and GetInfoData copy the key columns without any null check.
                    Me.SetColumnNull("Contrato_aec")
                Else
                    Me.Contrato_aec = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Cod_aec() As String
            Get
                If Me.IsColumnNull("Cod_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_aec, "Cod_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Cod_aec")
                Else
                    ' Non-empty text is converted by SetIntegerAsString and assigned through the
                    ' Int32 property.
                    Me.Cod_aec = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Item_aec() As String
            Get
                If Me.IsColumnNull("Item_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_aec, "Item_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Item_aec")
                Else
                    Me.Item_aec = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' For text columns the same mapping means "" and NULL cannot be told apart on read,
        ''' and an empty string cannot be stored through the s_ properties.
        ''' </summary>
        Public Overridable Property s_Serv_aec() As String
            Get
                If Me.IsColumnNull("Serv_aec") Then
                    Return String.Empty
                Else
                    ' For text columns the conversion step is GetStringAsString, so the read path
                    ' has the same shape as the numeric ones.
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_aec, "Serv_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Serv_aec")
                Else
                    Me.Serv_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Sequencia_aec() As String
            Get
                If Me.IsColumnNull("Sequencia_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_aec, "Sequencia_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Sequencia_aec")
                Else
                    ' Sequencia_aec is text, so any non-empty string is passed to
                    ' SetStringAsString and stored as given. No numeric conversion happens.
                    Me.Sequencia_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CodItem_aec() As String
            Get
                If Me.IsColumnNull("CodItem_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodItem_aec, "CodItem_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CodItem_aec")
                Else
                    Me.CodItem_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Qtde_aec() As String
            Get
                If Me.IsColumnNull("Qtde_aec") Then
                    Return String.Empty
                Else
                    ' GetDoubleAsString produces the text for a non-null Qtde_aec. A NULL column
                    ' reads as "" instead.
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_aec, "Qtde_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Qtde_aec")
                Else
                    ' Qtde_aec text goes through SetDoubleAsString before reaching the Double
                    ' property.
                    Me.Qtde_aec = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes go through the Byte property, so the text form covers the values the
        ''' tinyint column holds, 0 to 255.
        ''' </summary>
        Public Overridable Property s_Porc_aec() As String
            Get
                If Me.IsColumnNull("Porc_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Porc_aec, "Porc_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Porc_aec")
                Else
                    Me.Porc_aec = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtCriacao_aec() As String
            Get
                If Me.IsColumnNull("DtCriacao_aec") Then
                    Return String.Empty
                Else
                    ' Non-null dates are formatted by GetDateTimeAsString. A NULL date reads as
                    ' "".
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_aec, "DtCriacao_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DtCriacao_aec")
                Else
                    ' Date text goes through SetDateTimeAsString before reaching the DateTime
                    ' property.
                    Me.DtCriacao_aec = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtInicio_aec() As String
            Get
                If Me.IsColumnNull("DtInicio_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicio_aec, "DtInicio_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DtInicio_aec")
                Else
                    Me.DtInicio_aec = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtFim_aec() As String
            Get
                If Me.IsColumnNull("DtFim_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFim_aec, "DtFim_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DtFim_aec")
                Else
                    Me.DtFim_aec = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Etapa_aec() As String
            Get
                If Me.IsColumnNull("Etapa_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Etapa_aec, "Etapa_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Etapa_aec")
                Else
                    Me.Etapa_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Obs_aec() As String
            Get
                If Me.IsColumnNull("Obs_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_aec, "Obs_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Obs_aec")
                Else
                    Me.Obs_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Status_aec() As String
            Get
                If Me.IsColumnNull("Status_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_aec, "Status_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Status_aec")
                Else
                    Me.Status_aec = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Writing "" here stores NULL in the row. ValidaDadosNotNull checks only info objects, so
        ''' nothing in this class rejects that NULL.
        ''' </summary>
        Public Overridable Property s_Usuario_aec() As String
            Get
                If Me.IsColumnNull("Usuario_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_aec, "Usuario_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Usuario_aec")
                Else
                    Me.Usuario_aec = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CodMed_aec() As String
            Get
                If Me.IsColumnNull("CodMed_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_aec, "CodMed_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CodMed_aec")
                Else
                    Me.CodMed_aec = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Anexos_aec() As String
            Get
                If Me.IsColumnNull("Anexos_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_aec, "Anexos_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Anexos_aec")
                Else
                    Me.Anexos_aec = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CodGeral_aec() As String
            Get
                If Me.IsColumnNull("CodGeral_aec") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodGeral_aec, "CodGeral_aec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CodGeral_aec")
                Else
                    ' Non-empty text is converted by SetIntegerAsString and assigned through the
                    ' Int32 CodGeral_aec property.
                    Me.CodGeral_aec = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property


#End Region	

#Region "Command Query Methods"

    ''' <summary>
    ''' Builds an INSERT over every column that CreateParameters appends, with positional "?"
    ''' placeholders. Column names come from the parameter names with "@" removed. Example with
    ''' two parameters: keys "[Empresa_aec],[Contrato_aec]," and values "?,?," become
    ''' "([Empresa_aec],[Contrato_aec]) VALUES (?,?)".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' An ADODB CommandClass. Its type and parameters are set before the text, because the text
        ' is derived from the parameters.
        Dim cmd As Command = New CommandClass()
        Dim builderKeys As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim builderValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop below, which reads the names of the parameters this call
        ' appends.
        CreateParameters(cmd)

        ' This loop's order is the placeholder order, so values bind to columns by position.
        ' CreateParameters decides both orders at once.
        For Each param As Parameter In cmd.Parameters

            builderKeys.Append("[")
            ' Removing "@" turns the parameter name into the column name, for example "@Qtde_aec"
            ' into "Qtde_aec". This is why every name must be "@" plus the column name.
            builderKeys.Append(param.Name.Replace("@", ""))
            builderKeys.Append("],")
            ' One placeholder per parameter. The key list and the value list always have the same
            ' count.
            builderValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. With no
        ' parameters, Length - 1 would be -1 and StringBuilder.ToString would throw.
        ' CreateParameters always appends nineteen parameters, so both builders are non-empty.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, builderKeys.ToString(0, builderKeys.Length - 1), builderValues.ToString(0, builderValues.Length - 1))

        ' The returned command carries the nineteen parameters and the INSERT text. Values are
        ' assigned to the parameters elsewhere.
        return cmd

    End Function

    ''' <summary>
    ''' Uses the same nineteen parameters in the same order as INSERT. The statement text comes
    ''' from GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' Built the same way as the insert command: type first, then parameters, then text.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same CreateParameters as INSERT, so UPDATE receives the same nineteen parameters in
        ' the same order.
        CreateParameters(cmd)
        ' The text is built from the already-filled collection, so CreateParameters must run
        ' before this line.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the order Empresa, Contrato, Cod. The
    ''' declaration text comes first, then the DELETE with the key condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        
        Dim strWherePrimaryKey As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Key parameters only, in Empresa, Contrato, Cod order, the same order LoadByPrimaryKey
        ' adds them to its list.
        cmd.Parameters.Append(Parameters.Empresa_aec)

        cmd.Parameters.Append(Parameters.Contrato_aec)

        cmd.Parameters.Append(Parameters.Cod_aec)
    
        ' The declaration is built from the command's parameters. The three appends must therefore
        ' come before this line, or the declaration would miss them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' += keeps the declaration text and adds the DELETE after it, bracketing QuerySource as
        ' INSERT does.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all nineteen columns. This order becomes the INSERT column order and the
    ''' placeholder binding order. Adding a column means adding it here, in Parameters, in
    ''' ColumnNames, in MyFields and in the typed and s_ properties.
    ''' </summary>
    Private Sub CreateParameters(byVal cmd as Command)
    
        ' Empresa_aec first. Its position here is its column and placeholder position in the
        ' INSERT, so reordering these appends reorders both.
        cmd.Parameters.Append(Parameters.Empresa_aec)

        cmd.Parameters.Append(Parameters.Contrato_aec)

        cmd.Parameters.Append(Parameters.Cod_aec)

        cmd.Parameters.Append(Parameters.Item_aec)

        cmd.Parameters.Append(Parameters.Serv_aec)

        cmd.Parameters.Append(Parameters.Sequencia_aec)

        cmd.Parameters.Append(Parameters.CodItem_aec)

        cmd.Parameters.Append(Parameters.Qtde_aec)

        cmd.Parameters.Append(Parameters.Porc_aec)

        cmd.Parameters.Append(Parameters.DtCriacao_aec)

        cmd.Parameters.Append(Parameters.DtInicio_aec)

        cmd.Parameters.Append(Parameters.DtFim_aec)

        cmd.Parameters.Append(Parameters.Etapa_aec)

        cmd.Parameters.Append(Parameters.Obs_aec)

        cmd.Parameters.Append(Parameters.Status_aec)

        cmd.Parameters.Append(Parameters.Usuario_aec)

        cmd.Parameters.Append(Parameters.CodMed_aec)

        cmd.Parameters.Append(Parameters.Anexos_aec)

        cmd.Parameters.Append(Parameters.CodGeral_aec)

    End Sub
    
    ''' <summary>
    ''' Composite key of three columns, listed as Cod_aec, Contrato_aec, Empresa_aec.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Cod, Contrato, Empresa: the reverse of the order the parameter lists in LoadByPrimaryKey
        ' and GetDeleteCommand use.
        Return New String() {ColumnNames.Cod_aec, ColumnNames.Contrato_aec, ColumnNames.Empresa_aec}

    End Function


    ''' <summary>
    ''' Moves the cursor to row Index, counted from zero, by rewinding and stepping forward. The
    ''' cost grows with Index.
    ''' </summary>
    Public Sub [Item](byval Index as integer)
        Dim cont as integer
        ' An Index at or beyond RowCount steps RowCount - 1 times from the first row, leaving
        ' the cursor on the last row. For RowCount 5 and Index 7 it makes 4 moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Edge cases: for RowCount 1 the range 0 to -1 is empty, so Rewind alone leaves the
            ' cursor on the only row. For RowCount 0 and Index 0 this branch also runs, and only
            ' Rewind is called.
            For cont = 0 to Me.RowCount - 2
                Me.MoveNext()
            Next
        Elseif Index <= 0 Then
            ' Zero and every negative Index land on the first row. For example, Index -5 just
            ' rewinds.
            Me.Rewind()
        Else 
            ' Index 3 makes three moves and lands on the fourth row.
            Me.Rewind()
            For cont = 0 to Index - 1
                Me.MoveNext()
            Next
        End If                        
    End Sub

    ''' <summary>
    ''' Nothing until Joins is first read. It is created and registered with Query there and kept
    ''' afterward.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

''' <summary>
''' Created once and handed to Query.SetJoins on first read. A JoinsProxy built anywhere else is
''' not registered with this query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy()
            ' Registered once, at creation, so the proxy that callers read is the one the query
            ' holds.
            MyBase.Query.SetJoins(_joins)
        End If

        Return _joins
    End Get
End Property

#End Region	

#Region "Inner Methods Utils"

#Region "ValidaDados"
    ''' <summary>
    ''' Single entry point for the checks run before AddNew, Insert and Alter; the check it runs
    ''' is ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)

        Try

            ValidaDadosNotNull(objAcompExecContratoInfo)
        Catch Ex As Exception
            ' Rethrows the same exception with its original stack; the Try adds no handling.
            Throw
        End Try

    End Sub
#End Region

#Region "ValidaDELETE"
    Private Sub ValidaDELETE(ByVal Cod_aec As Integer, ByVal Contrato_aec As Integer, ByVal Empresa_aec As Int16)

    End Sub
#End Region

#Region "ValidaDadosNotNull"
    ''' <summary>
    ''' Usuario_aec is the only required field. The test is Is Nothing, so an empty string
    ''' passes. Missing names are joined with a trailing comma, for example "Usuario_aec,", and
    ''' reported together in one ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)


        ' Collects the names of missing required fields. It stays "" when every required field is
        ' present, and no exception is thrown then.
        Dim objCamposObrigatorios As String = ""

        Try


            If objAcompExecContratoInfo.Usuario_aec Is Nothing Then objCamposObrigatorios += "Usuario_aec,"

            If objCamposObrigatorios <> "" Then
                ' The first argument is String.Empty, and the second carries the comma-separated
                ' names, for example "Usuario_aec,".
                Throw New ExceptionValoresInvalidos("", objCamposObrigatorios)
            End If

        Catch Ex As Exception
            Throw
        End Try

    End Sub
#End Region

#End Region	

#Region "Methods"
    #Region "AddNew(info)"

    ''' <summary>
    ''' Adds or overwrites a row in the loaded set from an info object. Validation runs first
    ''' and changes nothing, so an invalid object leaves the set and cursor as they were.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)

        Try

            ValidaDados(objAcompExecContratoInfo)

            ' With rows loaded, a row with the same key is overwritten in place instead of a
            ' second row being added. With an empty set, a new row is always added.
            If Me.RowCount <> 0 Then
                ' The lookup moves the cursor. When it finds the key, the assignments below
                ' write into that existing row.
                Me.FindByPrimaryKey(objAcompExecContratoInfo)
                ' EOF after the lookup means no loaded row has this key. A new row is added and
                ' becomes the target of the assignments below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, no lookup is done. The new row is added directly.
                MyBase.AddNew()
            End If

            ' Key columns are copied without a null check.
            Me.Empresa_aec = objAcompExecContratoInfo.Empresa_aec
            ' Contrato_aec and Cod_aec are copied unconditionally, like Empresa_aec. On the
            ' overwrite path the found row already holds these same key values.
            Me.Contrato_aec = objAcompExecContratoInfo.Contrato_aec
            Me.Cod_aec = objAcompExecContratoInfo.Cod_aec
            ' Every column other than the key and Usuario_aec takes the null state of the info
            ' object. A null there clears any value the overwritten row had.
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Item_aec) Then
                ' The column name comes from the info object's ColumnNames. It must match this
                ' entity's column literals for SetColumnNull to hit the right column.
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Item_aec)
            Else
                Me.Item_aec = objAcompExecContratoInfo.Item_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Serv_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Serv_aec)
            Else
                Me.Serv_aec = objAcompExecContratoInfo.Serv_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Sequencia_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Sequencia_aec)
            Else
                Me.Sequencia_aec = objAcompExecContratoInfo.Sequencia_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.CodItem_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.CodItem_aec)
            Else
                Me.CodItem_aec = objAcompExecContratoInfo.CodItem_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Qtde_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Qtde_aec)
            Else
                Me.Qtde_aec = objAcompExecContratoInfo.Qtde_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Porc_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Porc_aec)
            Else
                Me.Porc_aec = objAcompExecContratoInfo.Porc_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.DtCriacao_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.DtCriacao_aec)
            Else
                Me.DtCriacao_aec = objAcompExecContratoInfo.DtCriacao_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.DtInicio_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.DtInicio_aec)
            Else
                Me.DtInicio_aec = objAcompExecContratoInfo.DtInicio_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.DtFim_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.DtFim_aec)
            Else
                Me.DtFim_aec = objAcompExecContratoInfo.DtFim_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Etapa_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Etapa_aec)
            Else
                Me.Etapa_aec = objAcompExecContratoInfo.Etapa_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Obs_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Obs_aec)
            Else
                Me.Obs_aec = objAcompExecContratoInfo.Obs_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Status_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Status_aec)
            Else
                Me.Status_aec = objAcompExecContratoInfo.Status_aec
            End If
            ' Usuario_aec is copied directly; ValidaDadosNotNull has already required it to be
            ' set.
            Me.Usuario_aec = objAcompExecContratoInfo.Usuario_aec
            ' The copy order follows column order, with Usuario_aec handled apart. Adding a column
            ' needs a matching If block here and in GetInfoData.
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.CodMed_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.CodMed_aec)
            Else
                Me.CodMed_aec = objAcompExecContratoInfo.CodMed_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.Anexos_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.Anexos_aec)
            Else
                Me.Anexos_aec = objAcompExecContratoInfo.Anexos_aec
            End If
            If objAcompExecContratoInfo.IsColumnNull(objAcompExecContratoInfo.ColumnNames.CodGeral_aec) Then
                Me.SetColumnNull(objAcompExecContratoInfo.ColumnNames.CodGeral_aec)
            Else
                Me.CodGeral_aec = objAcompExecContratoInfo.CodGeral_aec
            End If


        Catch Ex As Exception
            Throw
        End Try

    End Sub
    #End Region

    #Region "Insert(info)"
    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. This method adds no row
    ''' itself.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)

        Try

            ValidaDados(objAcompExecContratoInfo)

            ' The base Insert receives the whole info object. This method does not touch the
            ' loaded rows or the cursor.
            MyBase.Insert(objAcompExecContratoInfo)

        Catch Ex As Exception
            Throw
        End Try

    End Sub
    #End Region

    #Region "Alter(info)"
    ''' <summary>
    ''' Validates, then hands the info object to the base Alter, so the same required-field rule
    ''' applies to updates.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)

        Try

            ValidaDados(objAcompExecContratoInfo)

            ' The base Alter receives the info object after validation. As with Insert, this
            ' method leaves the loaded rows alone.
            MyBase.Alter(objAcompExecContratoInfo)

        Catch Ex As Exception
            Throw
        End Try

    End Sub
    #End Region


    #Region "Delete(PrimaryKey)"
    ''' <summary>
    ''' Builds a key-only info object and goes through Delete(info), so the local removal there
    ''' applies to this overload too.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_aec As Integer, ByVal Contrato_aec As Integer, ByVal Empresa_aec As Int16)

        Try

            ' Runs with the raw key values before any info object is built.
            ValidaDELETE(Cod_aec, Contrato_aec, Empresa_aec)

            ' Only the three key fields are assigned. The other fields keep whatever a new
            ' AcompExecContratoInfo holds.
            Dim objChave As New AcompExecContratoInfo

            objChave.Empresa_aec = Empresa_aec
            objChave.Contrato_aec = Contrato_aec
            objChave.Cod_aec = Cod_aec

            ' Calls the Delete(info) overload of this class, which passes the same key to
            ' ValidaDELETE again before the base delete.
            Delete(objChave)

        Catch Ex As Exception
            Throw
        End Try

    End Sub 
    #End Region

    #Region "Delete(info)"
    ''' <summary>
    ''' Deletes through the base first, then removes the matching row from the loaded set so
    ''' that set matches the table without a reload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAcompExecContratoInfo As AcompExecContratoInfo)

        Dim objAcompExecContratoBD As New AcompExecContrato()

        Try

            ' Key values are taken from the info object in Cod, Contrato, Empresa order to match
            ' ValidaDELETE's signature.
            ValidaDELETE(objAcompExecContratoInfo.Cod_aec, objAcompExecContratoInfo.Contrato_aec, objAcompExecContratoInfo.Empresa_aec)

            ' If the base delete throws, the method stops here and the loaded set is left as
            ' it was.
            MyBase.Delete(objAcompExecContratoInfo)

            ' With no rows loaded there is nothing to remove locally.
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so the position and filter are saved
                ' before the lookup and restored after it.
                Me.ArmazenarPosicaoEFiltro()

                ' A new key-only object is built for the lookup, rather than passing the caller's
                ' info object.
                Dim objChave As New AcompExecContratoInfo

                objChave.Empresa_aec = objAcompExecContratoInfo.Empresa_aec
                objChave.Contrato_aec = objAcompExecContratoInfo.Contrato_aec
                objChave.Cod_aec = objAcompExecContratoInfo.Cod_aec

                ' A key-only object is enough for the lookup.
                Me.FindByPrimaryKey(objChave)

                ' EOF means the key was not in the loaded set, so nothing is removed.
                If Not Me.DefaultView.EOF Then
                    ' Only the current row, the one the lookup found, is affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Applied to the current row only, the same row that the Delete call above
                    ' just marked.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was removed, so the caller's position and filter
                ' are always put back.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch Ex As Exception
            Throw
        End Try

    End Sub
    #End Region

#Region "GetInfoData()"

    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row, EOF or
    ''' BOF is true, and a new info object with nothing assigned is returned.
    ''' </summary>
    Public Function GetInfoData() As AcompExecContratoInfo

        ' Created before the EOF/BOF test, so the method never returns Nothing, even with no
        ' current row.
        Dim objInfo As New AcompExecContratoInfo

        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' Key columns are copied without a null check, as in AddNew.
            objInfo.Empresa_aec = Me.Empresa_aec
            ' Contrato_aec and Cod_aec are copied like Empresa_aec, straight from the typed
            ' properties.
            objInfo.Contrato_aec = Me.Contrato_aec
            objInfo.Cod_aec = Me.Cod_aec
            ' For a null column, the info field is left unassigned.
            If Not Me.IsColumnNull("Item_aec") Then
                ' Example: when Item_aec is NULL the info field is never assigned, so the info
                ' object's own null state for it stays as created. AddNew then reads that state
                ' and stores NULL again.
                objInfo.Item_aec = Me.Item_aec
            End If
            If Not Me.IsColumnNull("Serv_aec") Then
                objInfo.Serv_aec = Me.Serv_aec
            End If
            If Not Me.IsColumnNull("Sequencia_aec") Then
                objInfo.Sequencia_aec = Me.Sequencia_aec
            End If
            If Not Me.IsColumnNull("CodItem_aec") Then
                objInfo.CodItem_aec = Me.CodItem_aec
            End If
            If Not Me.IsColumnNull("Qtde_aec") Then
                objInfo.Qtde_aec = Me.Qtde_aec
            End If
            If Not Me.IsColumnNull("Porc_aec") Then
                objInfo.Porc_aec = Me.Porc_aec
            End If
            If Not Me.IsColumnNull("DtCriacao_aec") Then
                objInfo.DtCriacao_aec = Me.DtCriacao_aec
            End If
            If Not Me.IsColumnNull("DtInicio_aec") Then
                objInfo.DtInicio_aec = Me.DtInicio_aec
            End If
            If Not Me.IsColumnNull("DtFim_aec") Then
                objInfo.DtFim_aec = Me.DtFim_aec
            End If
            If Not Me.IsColumnNull("Etapa_aec") Then
                objInfo.Etapa_aec = Me.Etapa_aec
            End If
            If Not Me.IsColumnNull("Obs_aec") Then
                objInfo.Obs_aec = Me.Obs_aec
            End If
            If Not Me.IsColumnNull("Status_aec") Then
                objInfo.Status_aec = Me.Status_aec
            End If
            ' Usuario_aec is copied without a null check, matching AddNew.
            objInfo.Usuario_aec = Me.Usuario_aec
            If Not Me.IsColumnNull("CodMed_aec") Then
                objInfo.CodMed_aec = Me.CodMed_aec
            End If
            If Not Me.IsColumnNull("Anexos_aec") Then
                objInfo.Anexos_aec = Me.Anexos_aec
            End If
            If Not Me.IsColumnNull("CodGeral_aec") Then
                objInfo.CodGeral_aec = Me.CodGeral_aec
            End If

        End If

        ' The info object holds only what was copied. With no current row, none of its fields were
        ' assigned.
        Return objInfo

    End Function

#End Region

#End Region	

End Class
