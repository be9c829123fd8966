' Maps the table named by QuerySource onto a data-access entity. Typed and text accessors read and
' write each of its 22 columns through the SqlClientEntity base, and the ADO insert, update and
' delete commands are built from one ordered parameter list. Parameters makes a new parameter
' definition on each read, and CreateParameters fixes their order. GetInsertCommand and
' GetUpdateCommand derive their SQL from that order, with Num_cio last so its output placeholder
' lines up. WhereClause and AggregateClause write into the entity's shared Query and cache one
' entry per column until their reset methods clear both the cache and the query. JoinClause is a
' view over a JoinParameter held by JoinsProxy, whose JoinConditions dictionary keeps one
' condition per key across views, and ColumnNames supplies the text that ties all of these to the
' table.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _CInsOrcaGe
    Inherits SqlClientEntity
#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for this entity's query. Each column property registers its
    ''' condition on the first read and returns that same object until WhereClauseReset. Use TearOff
    ''' to put a second condition on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every condition goes to its Query under its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the entity reference is kept. The clause owns no list of conditions, so every
            ' condition it produces lives in entity.Query and lasts as long as that query does,
            ' not as long as this WhereClause object.
            Me._entity = entity
        End Sub

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each property read here creates a new condition and adds it to the query. Reading
        ''' Preco_cio twice therefore adds two conditions on Preco_cio.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity through the owning clause's private _entity field,
            ''' which a nested class may read. Since nothing else is stored, any number of tear-offs
            ''' over one clause would all write to the same query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' All 22 properties in this tear-off share one shape: build a condition with the Equal
            ''' operand, register it under QuerySource, and return it. They differ only in the
            ''' column name and the parameter definition they pass.
            ''' </summary>
            Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Every condition starts with the Equal operator and the column's definition
                    ' from Parameters.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_cio, Parameters.Empresa_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' No lookup runs before the add, so nothing stops two conditions on the same
                    ' column. This is the route to use when a filter needs Empresa_cio twice,
                    ' since the cached Where.Empresa_cio property registers only once.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the one now held by the query, so anything the caller
                    ' sets on it afterwards is what the query uses when it runs.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Obra_cio's definition is VarChar with 5 as its third argument. Otherwise the
                    ' condition is built and registered exactly as for Empresa_cio.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_cio, Parameters.Obra_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' NumOrca_cio is one of the six columns GetPrimaryKeyFields lists, and its
                    ' condition carries the Int definition from Parameters.NumOrca_cio.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumOrca_cio, Parameters.NumOrca_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Comp_cio and Ins_cio both use VarChar definitions with 10 as the third
                    ' argument. Both are key columns, like NumOrca_cio.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Comp_cio, Parameters.Comp_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ins_cio, Parameters.Ins_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Coef_cio is one of the seven columns whose definition uses
                    ' DataTypeEnum.adDouble with 22 and 10, so its condition carries that
                    ' definition rather than a SqlDbType.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Coef_cio, Parameters.Coef_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' TIns_cio is defined as TinyInt, matching the Byte type of the TIns_cio
                    ' entity property.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TIns_cio, Parameters.TIns_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Preco_cio, Parameters.Preco_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Moeda_cio uses the same VarChar definition with 5 as Obra_cio does.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Moeda_cio, Parameters.Moeda_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition on DtCot_cio carries the DateTime definition, the same one the
                    ' insert and update commands bind for this column.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtCot_cio, Parameters.DtCot_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_cio, Parameters.Tipo_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Encargo_cio, Parameters.Encargo_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' CategGrupo_cio has the largest VarChar argument in this class, 30.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CategGrupo_cio, Parameters.CategGrupo_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CoefProd_cio, Parameters.CoefProd_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CoefImprod_cio, Parameters.CoefImprod_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DMT_cio, Parameters.DMT_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.PrecoImprod_cio, Parameters.PrecoImprod_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CivilPes_cio, Parameters.CivilPes_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_cio, Parameters.Anexos_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ProdEq_cio, Parameters.ProdEq_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' NumGe_cio, an Int key column, is registered the same way as the others. No
                    ' property in this tear-off treats key columns differently.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumGe_cio, Parameters.NumGe_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Num_cio is the identity column left out of the INSERT column list, but here
                    ' it can be filtered like any other column. The where builders make no
                    ' exception for it.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_cio, Parameters.Num_cio, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced, so a tear-off stays bound to the
            ''' WhereClause that created it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created once per WhereClause and bound to it, so every tear-off condition lands in this
        ''' entity's query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The check keeps exactly one tear-off per WhereClause. The tear-off holds nothing
                ' but the back reference, so its only shared state is the clause itself.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

				return _tearOff
			End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is read for the first time.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read registers the condition through TearOff; later reads return the cached
        ''' one and add nothing. All column properties below follow this pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' Example: reading Where.Empresa_cio twice registers one condition. Reading
                ' Where.TearOff.Empresa_cio twice afterwards registers two more, so the query then
                ' holds three Empresa_cio conditions, and only the first is cached here.
                If _Empresa_cio_W Is Nothing Then
                    ' TearOff.Empresa_cio both creates and registers the condition, so this
                    ' property needs no separate call to AddWhereParemeter.
                    _Empresa_cio_W = TearOff.Empresa_cio
                End If
                ' Returns the cached object, so edits a caller made to it on an earlier read are
                ' still in effect on the registered condition.
                Return _Empresa_cio_W
            End Get
        End Property

        Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Obra_cio_W Is Nothing Then
                    _Obra_cio_W = TearOff.Obra_cio
                End If
                Return _Obra_cio_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumOrca_cio_W Is Nothing Then
                    _NumOrca_cio_W = TearOff.NumOrca_cio
                End If
                Return _NumOrca_cio_W
            End Get
        End Property

        Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Comp_cio_W Is Nothing Then
                    _Comp_cio_W = TearOff.Comp_cio
                End If
                Return _Comp_cio_W
            End Get
        End Property

        Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Ins_cio_W Is Nothing Then
                    _Ins_cio_W = TearOff.Ins_cio
                End If
                Return _Ins_cio_W
            End Get
        End Property

        Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Coef_cio_W Is Nothing Then
                    _Coef_cio_W = TearOff.Coef_cio
                End If
                Return _Coef_cio_W
            End Get
        End Property

        Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TIns_cio_W Is Nothing Then
                    _TIns_cio_W = TearOff.TIns_cio
                End If
                Return _TIns_cio_W
            End Get
        End Property

        ''' <summary>
        ''' If TearOff.Preco_cio was read before this property, that earlier condition is not the
        ''' one cached here, and this first read still adds a condition of its own.
        ''' </summary>
        Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Preco_cio_W Is Nothing Then
                    _Preco_cio_W = TearOff.Preco_cio
                End If
                Return _Preco_cio_W
            End Get
        End Property

        Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Moeda_cio_W Is Nothing Then
                    _Moeda_cio_W = TearOff.Moeda_cio
                End If
                Return _Moeda_cio_W
            End Get
        End Property

        ''' <summary>
        ''' The cached DtCot_cio condition is the same object on every read until reset, so setting
        ''' it twice overwrites one condition rather than adding a second date filter.
        ''' </summary>
        Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DtCot_cio_W Is Nothing Then
                    _DtCot_cio_W = TearOff.DtCot_cio
                End If
                Return _DtCot_cio_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Tipo_cio_W Is Nothing Then
                    _Tipo_cio_W = TearOff.Tipo_cio
                End If
                Return _Tipo_cio_W
            End Get
        End Property

        Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Encargo_cio_W Is Nothing Then
                    _Encargo_cio_W = TearOff.Encargo_cio
                End If
                Return _Encargo_cio_W
            End Get
        End Property

        Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CategGrupo_cio_W Is Nothing Then
                    _CategGrupo_cio_W = TearOff.CategGrupo_cio
                End If
                Return _CategGrupo_cio_W
            End Get
        End Property

        Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CoefProd_cio_W Is Nothing Then
                    _CoefProd_cio_W = TearOff.CoefProd_cio
                End If
                Return _CoefProd_cio_W
            End Get
        End Property

        Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CoefImprod_cio_W Is Nothing Then
                    _CoefImprod_cio_W = TearOff.CoefImprod_cio
                End If
                Return _CoefImprod_cio_W
            End Get
        End Property

        Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DMT_cio_W Is Nothing Then
                    _DMT_cio_W = TearOff.DMT_cio
                End If
                Return _DMT_cio_W
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _PrecoImprod_cio_W Is Nothing Then
                    _PrecoImprod_cio_W = TearOff.PrecoImprod_cio
                End If
                Return _PrecoImprod_cio_W
            End Get
        End Property

        Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CivilPes_cio_W Is Nothing Then
                    _CivilPes_cio_W = TearOff.CivilPes_cio
                End If
                Return _CivilPes_cio_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Anexos_cio_W Is Nothing Then
                    _Anexos_cio_W = TearOff.Anexos_cio
                End If
                Return _Anexos_cio_W
            End Get
        End Property

        Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _ProdEq_cio_W Is Nothing Then
                    _ProdEq_cio_W = TearOff.ProdEq_cio
                End If
                Return _ProdEq_cio_W
            End Get
        End Property

        Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumGe_cio_W Is Nothing Then
                    _NumGe_cio_W = TearOff.NumGe_cio
                End If
                Return _NumGe_cio_W
            End Get
        End Property

        Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Num_cio_W Is Nothing Then
                    ' Num_cio follows the same first-read registration. The identity column gets
                    ' no special handling in the where clause.
                    _Num_cio_W = TearOff.Num_cio
                End If
                Return _Num_cio_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the condition for that column has not been registered since the last
        ''' reset.
        ''' </summary>
        Private _Empresa_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Each of these 22 fields pairs with one cached property above. A field that is not
        ''' Nothing means its condition has been registered and not yet flushed.
        ''' </summary>
        Private _Obra_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumOrca_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Comp_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Ins_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Coef_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TIns_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Preco_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Moeda_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DtCot_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Tipo_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Encargo_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CategGrupo_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CoefProd_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CoefImprod_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DMT_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PrecoImprod_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CivilPes_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ProdEq_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumGe_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Num_cio_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
        ''' the query. Flushing only the query would leave the cached properties returning
        ''' parameters that are no longer registered, so reading them would not add them back.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' The flush on the query cannot reach these private fields, and this list cannot reach the
        ' query's conditions. Each half is handled only by its own step, and both are required.
        ' The two steps do not read each other's state, so their order here does not matter.
        _Empresa_cio_W = Nothing
        _Obra_cio_W = Nothing
        _NumOrca_cio_W = Nothing
        _Comp_cio_W = Nothing
        _Ins_cio_W = Nothing
        _Coef_cio_W = Nothing
        _TIns_cio_W = Nothing
        _Preco_cio_W = Nothing
        _Moeda_cio_W = Nothing
        _DtCot_cio_W = Nothing
        _Tipo_cio_W = Nothing
        _Encargo_cio_W = Nothing
        _CategGrupo_cio_W = Nothing
        _CoefProd_cio_W = Nothing
        _CoefImprod_cio_W = Nothing
        _DMT_cio_W = Nothing
        _PrecoImprod_cio_W = Nothing
        _CivilPes_cio_W = Nothing
        _Anexos_cio_W = Nothing
        _ProdEq_cio_W = Nothing
        _NumGe_cio_W = Nothing
        _Num_cio_W = Nothing
            ' The flush acts on the query as a whole and takes no column, so conditions added
            ' through TearOff, which have no cached field, are removed only by this call.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Read directly by TearOffWhereParameter through _clause._entity. Assigned once in the
        ''' constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate columns. The cached properties register
    ''' once, while the tear-off properties register on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, only the entity is kept, and every aggregate parameter goes into
        ''' entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers a new aggregate parameter. No operand is given, unlike
        ''' the where and join conditions.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Holds only the back reference to the owning AggregateClause, through which each
            ''' property reaches the entity's query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		
	        Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        ' The local is named where but holds an aggregate parameter, built from the
			        ' column name and its parameter definition alone.
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_cio, Parameters.Empresa_cio)
                    ' Unlike AddWhereParemeter, AddAggregateParameter is not given QuerySource, so
                    ' the column name and the parameter definition are all that identify this
                    ' aggregate.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_cio, Parameters.Obra_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumOrca_cio, Parameters.NumOrca_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Comp_cio, Parameters.Comp_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ins_cio, Parameters.Ins_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Coef_cio, Parameters.Coef_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TIns_cio, Parameters.TIns_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Preco_cio, Parameters.Preco_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        ' Moeda_cio's aggregate carries the VarChar definition with 5, the same one
			        ' its where condition uses.
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Moeda_cio, Parameters.Moeda_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtCot_cio, Parameters.DtCot_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_cio, Parameters.Tipo_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Encargo_cio, Parameters.Encargo_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CategGrupo_cio, Parameters.CategGrupo_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CoefProd_cio, Parameters.CoefProd_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CoefImprod_cio, Parameters.CoefImprod_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DMT_cio, Parameters.DMT_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.PrecoImprod_cio, Parameters.PrecoImprod_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CivilPes_cio, Parameters.CivilPes_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_cio, Parameters.Anexos_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ProdEq_cio, Parameters.ProdEq_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumGe_cio, Parameters.NumGe_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property

	        Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.AggregateParameter
		        Get
			        ' Num_cio can be aggregated like any other column. The aggregate tear-off,
			        ' like the where one, treats the identity column no differently.
			        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_cio, Parameters.Num_cio)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
		        End Get
	        End Property


            ''' <summary>
            ''' Set in the constructor and not changed afterwards.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

		''' <summary>
		''' Created once per AggregateClause and bound to it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per AggregateClause. It carries no state beyond the back reference,
				' so reusing it changes nothing about which query receives the parameters.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The first read registers the aggregate parameter; later reads return the cached one
        ''' until AggregateClauseReset. The properties that follow use the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' Example: reading Aggregate.Coef_cio and then Aggregate.TearOff.Coef_cio
                ' registers two Coef_cio aggregate parameters. This field holds only the first of
                ' them.
                If _Empresa_cio_W Is Nothing Then
                    _Empresa_cio_W = TearOff.Empresa_cio
                End If
                Return _Empresa_cio_W
            End Get
        End Property

        Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Obra_cio_W Is Nothing Then
                    _Obra_cio_W = TearOff.Obra_cio
                End If
                Return _Obra_cio_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumOrca_cio_W Is Nothing Then
                    _NumOrca_cio_W = TearOff.NumOrca_cio
                End If
                Return _NumOrca_cio_W
            End Get
        End Property

        Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Comp_cio_W Is Nothing Then
                    _Comp_cio_W = TearOff.Comp_cio
                End If
                Return _Comp_cio_W
            End Get
        End Property

        Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Ins_cio_W Is Nothing Then
                    _Ins_cio_W = TearOff.Ins_cio
                End If
                Return _Ins_cio_W
            End Get
        End Property

        Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Coef_cio_W Is Nothing Then
                    _Coef_cio_W = TearOff.Coef_cio
                End If
                Return _Coef_cio_W
            End Get
        End Property

        Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _TIns_cio_W Is Nothing Then
                    _TIns_cio_W = TearOff.TIns_cio
                End If
                Return _TIns_cio_W
            End Get
        End Property

        ''' <summary>
        ''' A second read returns the cached Preco_cio aggregate, so changes made to it apply to the
        ''' single registered parameter rather than adding another.
        ''' </summary>
        Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Preco_cio_W Is Nothing Then
                    _Preco_cio_W = TearOff.Preco_cio
                End If
                Return _Preco_cio_W
            End Get
        End Property

        Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Moeda_cio_W Is Nothing Then
                    _Moeda_cio_W = TearOff.Moeda_cio
                End If
                Return _Moeda_cio_W
            End Get
        End Property

        Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DtCot_cio_W Is Nothing Then
                    _DtCot_cio_W = TearOff.DtCot_cio
                End If
                Return _DtCot_cio_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Tipo_cio_W Is Nothing Then
                    _Tipo_cio_W = TearOff.Tipo_cio
                End If
                Return _Tipo_cio_W
            End Get
        End Property

        Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Encargo_cio_W Is Nothing Then
                    _Encargo_cio_W = TearOff.Encargo_cio
                End If
                Return _Encargo_cio_W
            End Get
        End Property

        Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CategGrupo_cio_W Is Nothing Then
                    _CategGrupo_cio_W = TearOff.CategGrupo_cio
                End If
                Return _CategGrupo_cio_W
            End Get
        End Property

        Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CoefProd_cio_W Is Nothing Then
                    _CoefProd_cio_W = TearOff.CoefProd_cio
                End If
                Return _CoefProd_cio_W
            End Get
        End Property

        Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CoefImprod_cio_W Is Nothing Then
                    _CoefImprod_cio_W = TearOff.CoefImprod_cio
                End If
                Return _CoefImprod_cio_W
            End Get
        End Property

        Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DMT_cio_W Is Nothing Then
                    _DMT_cio_W = TearOff.DMT_cio
                End If
                Return _DMT_cio_W
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _PrecoImprod_cio_W Is Nothing Then
                    _PrecoImprod_cio_W = TearOff.PrecoImprod_cio
                End If
                Return _PrecoImprod_cio_W
            End Get
        End Property

        Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CivilPes_cio_W Is Nothing Then
                    _CivilPes_cio_W = TearOff.CivilPes_cio
                End If
                Return _CivilPes_cio_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Anexos_cio_W Is Nothing Then
                    _Anexos_cio_W = TearOff.Anexos_cio
                End If
                Return _Anexos_cio_W
            End Get
        End Property

        Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _ProdEq_cio_W Is Nothing Then
                    _ProdEq_cio_W = TearOff.ProdEq_cio
                End If
                Return _ProdEq_cio_W
            End Get
        End Property

        Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumGe_cio_W Is Nothing Then
                    _NumGe_cio_W = TearOff.NumGe_cio
                End If
                Return _NumGe_cio_W
            End Get
        End Property

        Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Num_cio_W Is Nothing Then
                    _Num_cio_W = TearOff.Num_cio
                End If
                Return _Num_cio_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means that column's aggregate parameter has not been registered since the last
        ''' reset.
        ''' </summary>
        Private _Empresa_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        ''' <summary>
        ''' These fields mirror the where cache. A field that is not Nothing marks an aggregate
        ''' parameter registered since the last AggregateClauseReset.
        ''' </summary>
        Private _Obra_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumOrca_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Comp_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Ins_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Coef_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TIns_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Preco_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Moeda_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DtCot_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Tipo_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Encargo_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CategGrupo_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CoefProd_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CoefImprod_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DMT_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _PrecoImprod_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CivilPes_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Anexos_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ProdEq_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumGe_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Num_cio_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' This follows the same pairing as WhereClauseReset. The cached aggregate parameters and
		''' the ones registered in the query are cleared together, so reading a property afterwards
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

        ' Clearing the cache alone would leave the old aggregate parameters in the query. Flushing
        ' alone would leave these fields holding parameters the query no longer has, and the
        ' cached properties would never register them again.
        _Empresa_cio_W = Nothing
        _Obra_cio_W = Nothing
        _NumOrca_cio_W = Nothing
        _Comp_cio_W = Nothing
        _Ins_cio_W = Nothing
        _Coef_cio_W = Nothing
        _TIns_cio_W = Nothing
        _Preco_cio_W = Nothing
        _Moeda_cio_W = Nothing
        _DtCot_cio_W = Nothing
        _Tipo_cio_W = Nothing
        _Encargo_cio_W = Nothing
        _CategGrupo_cio_W = Nothing
        _CoefProd_cio_W = Nothing
        _CoefImprod_cio_W = Nothing
        _DMT_cio_W = Nothing
        _PrecoImprod_cio_W = Nothing
        _CivilPes_cio_W = Nothing
        _Anexos_cio_W = Nothing
        _ProdEq_cio_W = Nothing
        _NumGe_cio_W = Nothing
        _Num_cio_W = Nothing
            ' As with the where flush, this clears the query's aggregate parameters as a whole,
            ' including those added only through TearOff.
            Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Read by TearOffAggregateParameter through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
    End Class

	''' <summary>
	''' Wraps one JoinParameter, which is one joined occurrence of this table. It builds the
	''' conditions that link that occurrence to the rest of the query.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
	
#Region "TearOff's JoinParameter"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look the condition up by column name
        ''' first. Repeated reads return the same condition instead of adding another.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter itself, not the JoinClause. Conditions are stored where
			''' every JoinClause over the same alias can see them.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' Despite its name, _clause here is the JoinParameter itself. Each property below
				' checks and fills that JoinParameter's JoinConditions dictionary.
				Me._clause = clause
			End Sub
		
        
            Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Assigned on both branches below, from the dictionary or a new condition, so
                    ' it is never returned unassigned.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    ' Conditions are keyed by the plain column name, such as "Empresa_cio".
                    ' AddJoinCondition with no source clause builds its key the same way, so both
                    ' routes share one entry per column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cio) Then
                       ' Returning the stored condition means a second read gets the object the
                       ' first read made, even from another TearOffJoinParameter over the same
                       ' JoinParameter.
                       where = _clause.JoinConditions(ColumnNames.Empresa_cio)
					Else
                       ' The last argument repeats the QuerySource text set in the constructor.
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_cio, Parameters.Empresa_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       ' The condition is added through the JoinParameter's own AddJoinCondition,
                       ' not through the enclosing JoinClause.AddJoinCondition function, so no
                       ' alias text is built into its key.
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Obra_cio)
					Else
                       ' In every tear-off join condition the third argument is the empty string,
                       ' the operand is Equal, the fifth argument is False, the sixth is Nothing
                       ' and the last is "CInsOrcaGe". Only the column name and parameter
                       ' definition change from one property to the next.
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_cio, Parameters.Obra_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_cio) Then
                       where = _clause.JoinConditions(ColumnNames.NumOrca_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumOrca_cio, Parameters.NumOrca_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Comp_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Comp_cio)
					Else
                       ' Comp_cio's condition carries the VarChar definition with 10 as its third
                       ' argument.
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Comp_cio, Parameters.Comp_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Ins_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Ins_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Ins_cio, Parameters.Ins_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Coef_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Coef_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Coef_cio, Parameters.Coef_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TIns_cio) Then
                       where = _clause.JoinConditions(ColumnNames.TIns_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TIns_cio, Parameters.TIns_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Preco_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Preco_cio, Parameters.Preco_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Moeda_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Moeda_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Moeda_cio, Parameters.Moeda_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtCot_cio) Then
                       where = _clause.JoinConditions(ColumnNames.DtCot_cio)
					Else
                       ' A join on DtCot_cio compares with the DateTime definition from
                       ' Parameters.DtCot_cio.
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtCot_cio, Parameters.DtCot_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Tipo_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Tipo_cio, Parameters.Tipo_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Encargo_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Encargo_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Encargo_cio, Parameters.Encargo_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CategGrupo_cio) Then
                       where = _clause.JoinConditions(ColumnNames.CategGrupo_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CategGrupo_cio, Parameters.CategGrupo_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CoefProd_cio) Then
                       where = _clause.JoinConditions(ColumnNames.CoefProd_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CoefProd_cio, Parameters.CoefProd_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CoefImprod_cio) Then
                       where = _clause.JoinConditions(ColumnNames.CoefImprod_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CoefImprod_cio, Parameters.CoefImprod_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DMT_cio) Then
                       where = _clause.JoinConditions(ColumnNames.DMT_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DMT_cio, Parameters.DMT_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoImprod_cio) Then
                       where = _clause.JoinConditions(ColumnNames.PrecoImprod_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.PrecoImprod_cio, Parameters.PrecoImprod_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CivilPes_cio) Then
                       where = _clause.JoinConditions(ColumnNames.CivilPes_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CivilPes_cio, Parameters.CivilPes_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Anexos_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_cio, Parameters.Anexos_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ProdEq_cio) Then
                       where = _clause.JoinConditions(ColumnNames.ProdEq_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ProdEq_cio, Parameters.ProdEq_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumGe_cio) Then
                       where = _clause.JoinConditions(ColumnNames.NumGe_cio)
					Else
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumGe_cio, Parameters.NumGe_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cio) Then
                       where = _clause.JoinConditions(ColumnNames.Num_cio)
					Else
                       ' Num_cio can also serve as a join column. Like the other columns here, its
                       ' condition is stored under its plain name "Num_cio".
                       where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_cio, Parameters.Num_cio, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CInsOrcaGe")
                       _clause.AddJoinCondition(where)
					End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Stored once by the constructor. This reference is what lets several JoinClause views
            ''' share the same conditions.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Built over the shared JoinParameter. Conditions added through it land in the same
        ''' dictionary that ClearJoinConditions and AddJoinCondition use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
                ' One tear-off per JoinClause, but every tear-off over the same JoinParameter sees
                ' the same dictionary. Having two of them does not duplicate conditions.
                If _tearOff Is Nothing Then
                    ' The tear-off is handed _joinparameter rather than Me, so its properties work
                    ' entirely against the shared JoinParameter.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
			End Get
        End Property

        ''' <summary>
        ''' Result columns are recorded on the JoinParameter. They persist across the separate
        ''' JoinClause instances that JoinsProxy returns for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is passed through unchanged, so the caller supplies the text the
            ' JoinParameter expects, such as a value from ColumnNames.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the result columns stored on the JoinParameter, so the change is seen by
            ' every JoinClause that JoinsProxy returns for the same alias.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
		''' <summary>
		''' Protected, so only derived classes can clear the conditions of a join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared before the fields. Clearing only the fields would let the
			' next read find the old condition again through ContainsKey and cache it, so the
			' reset would change nothing visible. Other JoinClause objects over this JoinParameter
			' keep their own cached fields, and only this instance's fields are cleared here.
			_joinparameter.JoinConditions.Clear()
			_Empresa_cio_J = Nothing
			_Obra_cio_J = Nothing
			_NumOrca_cio_J = Nothing
			_Comp_cio_J = Nothing
			_Ins_cio_J = Nothing
			_Coef_cio_J = Nothing
			_TIns_cio_J = Nothing
			_Preco_cio_J = Nothing
			_Moeda_cio_J = Nothing
			_DtCot_cio_J = Nothing
			_Tipo_cio_J = Nothing
			_Encargo_cio_J = Nothing
			_CategGrupo_cio_J = Nothing
			_CoefProd_cio_J = Nothing
			_CoefImprod_cio_J = Nothing
			_DMT_cio_J = Nothing
			_PrecoImprod_cio_J = Nothing
			_CivilPes_cio_J = Nothing
			_Anexos_cio_J = Nothing
			_ProdEq_cio_J = Nothing
			_NumGe_cio_J = Nothing
			_Num_cio_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			' Assigned on both branches of the lookup below before it is returned.
			Dim join As Talledex.UAU.DAL.JoinCondition
			
			Dim parameter as String
			' The Nothing test comes first, so FromJoinClause._joinparameter is read only when a
			' source clause was actually given.
			If FromJoinClause is nothing then
				' Replace removes every "@" in the name. Names from Parameters carry only the
				' leading one, so "@Ins_cio" becomes "Ins_cio".
				parameter = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the other clause's JoinParameter, read through its private
				' field. This is allowed because both objects are JoinClause instances.
				parameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"	
			End If
			
			' If a condition with this key already exists, it is returned as is. The Operand
			' passed in is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(parameter) Then
				' When the key already exists, this call changes nothing in the dictionary and
				' returns the existing object.
				join = _joinparameter.JoinConditions(parameter)
			Else
				' The text used for the lookup above is passed as the first argument. The last
				' argument is Nothing here, where the tear-offs pass "CInsOrcaGe".
				join = New Talledex.UAU.DAL.JoinCondition(parameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If
			
			' The same object is returned whether it was found or newly added, so a caller can
			' refine it either way.
			return join
		End Function
			
		''' <summary>
		''' Nothing until TearOff is first read on this JoinClause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		
        ''' <summary>
        ''' The cache belongs to this JoinClause instance only, because JoinsProxy returns a new one
        ''' on every index. The JoinParameter's dictionary is what keeps repeated reads across
        ''' instances from adding duplicates. The following properties use the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                ' Example: two JoinClause objects from Joins("T2") each start with empty fields.
                ' The first to read Empresa_cio adds the condition, and the second finds it by
                ' ContainsKey inside the tear-off. Both then cache the same object.
                If _Empresa_cio_J Is Nothing Then
                    _Empresa_cio_J = TearOff.Empresa_cio
                End If
                Return _Empresa_cio_J
            End Get
        End Property

        Public ReadOnly Property Obra_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Obra_cio_J Is Nothing Then
                    _Obra_cio_J = TearOff.Obra_cio
                End If
                Return _Obra_cio_J
            End Get
        End Property

        Public ReadOnly Property NumOrca_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumOrca_cio_J Is Nothing Then
                    _NumOrca_cio_J = TearOff.NumOrca_cio
                End If
                Return _NumOrca_cio_J
            End Get
        End Property

        Public ReadOnly Property Comp_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Comp_cio_J Is Nothing Then
                    _Comp_cio_J = TearOff.Comp_cio
                End If
                Return _Comp_cio_J
            End Get
        End Property

        Public ReadOnly Property Ins_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Ins_cio_J Is Nothing Then
                    _Ins_cio_J = TearOff.Ins_cio
                End If
                Return _Ins_cio_J
            End Get
        End Property

        Public ReadOnly Property Coef_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Coef_cio_J Is Nothing Then
                    _Coef_cio_J = TearOff.Coef_cio
                End If
                Return _Coef_cio_J
            End Get
        End Property

        Public ReadOnly Property TIns_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _TIns_cio_J Is Nothing Then
                    _TIns_cio_J = TearOff.TIns_cio
                End If
                Return _TIns_cio_J
            End Get
        End Property

        ''' <summary>
        ''' Like the others, this cache is filled only from TearOff, so a condition for Preco_cio
        ''' added elsewhere under the plain key is picked up on first read instead of being
        ''' duplicated.
        ''' </summary>
        Public ReadOnly Property Preco_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Preco_cio_J Is Nothing Then
                    _Preco_cio_J = TearOff.Preco_cio
                End If
                Return _Preco_cio_J
            End Get
        End Property

        Public ReadOnly Property Moeda_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Moeda_cio_J Is Nothing Then
                    _Moeda_cio_J = TearOff.Moeda_cio
                End If
                Return _Moeda_cio_J
            End Get
        End Property

        Public ReadOnly Property DtCot_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtCot_cio_J Is Nothing Then
                    _DtCot_cio_J = TearOff.DtCot_cio
                End If
                Return _DtCot_cio_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Tipo_cio_J Is Nothing Then
                    _Tipo_cio_J = TearOff.Tipo_cio
                End If
                Return _Tipo_cio_J
            End Get
        End Property

        Public ReadOnly Property Encargo_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Encargo_cio_J Is Nothing Then
                    _Encargo_cio_J = TearOff.Encargo_cio
                End If
                Return _Encargo_cio_J
            End Get
        End Property

        Public ReadOnly Property CategGrupo_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CategGrupo_cio_J Is Nothing Then
                    _CategGrupo_cio_J = TearOff.CategGrupo_cio
                End If
                Return _CategGrupo_cio_J
            End Get
        End Property

        Public ReadOnly Property CoefProd_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CoefProd_cio_J Is Nothing Then
                    _CoefProd_cio_J = TearOff.CoefProd_cio
                End If
                Return _CoefProd_cio_J
            End Get
        End Property

        Public ReadOnly Property CoefImprod_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CoefImprod_cio_J Is Nothing Then
                    _CoefImprod_cio_J = TearOff.CoefImprod_cio
                End If
                Return _CoefImprod_cio_J
            End Get
        End Property

        Public ReadOnly Property DMT_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DMT_cio_J Is Nothing Then
                    _DMT_cio_J = TearOff.DMT_cio
                End If
                Return _DMT_cio_J
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _PrecoImprod_cio_J Is Nothing Then
                    _PrecoImprod_cio_J = TearOff.PrecoImprod_cio
                End If
                Return _PrecoImprod_cio_J
            End Get
        End Property

        Public ReadOnly Property CivilPes_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CivilPes_cio_J Is Nothing Then
                    _CivilPes_cio_J = TearOff.CivilPes_cio
                End If
                Return _CivilPes_cio_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Anexos_cio_J Is Nothing Then
                    _Anexos_cio_J = TearOff.Anexos_cio
                End If
                Return _Anexos_cio_J
            End Get
        End Property

        Public ReadOnly Property ProdEq_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ProdEq_cio_J Is Nothing Then
                    _ProdEq_cio_J = TearOff.ProdEq_cio
                End If
                Return _ProdEq_cio_J
            End Get
        End Property

        Public ReadOnly Property NumGe_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumGe_cio_J Is Nothing Then
                    _NumGe_cio_J = TearOff.NumGe_cio
                End If
                Return _NumGe_cio_J
            End Get
        End Property

        Public ReadOnly Property Num_cio() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Num_cio_J Is Nothing Then
                    _Num_cio_J = TearOff.Num_cio
                End If
                Return _Num_cio_J
            End Get
        End Property

        ''' <summary>
        ''' Per-instance caches, cleared only by ClearJoinConditions. A fresh JoinClause from
        ''' JoinsProxy starts with all of them Nothing.
        ''' </summary>
        Private _Empresa_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumOrca_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Comp_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Ins_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Coef_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TIns_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Preco_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Moeda_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtCot_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Encargo_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CategGrupo_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CoefProd_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CoefImprod_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DMT_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PrecoImprod_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CivilPes_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ProdEq_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumGe_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Num_cio_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' A JoinClause is only a view over JParameter. Any state that must outlast the view lives
        ''' in JParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' No copy is made, so everything done through this view lands on the JoinParameter
            ' held in JoinsProxy.
            _joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' Set only here and read by TearOff, AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions and AddJoinCondition, including the source clause's field in
        ''' AddJoinCondition.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class 	

    ''' <summary>
    ''' Holds the joins registered on this entity's query, looked up by joined alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Returns a new JoinClause wrapping the stored JoinParameter on each call. For an alias
		''' that is not registered it returns Nothing, so callers must test the result before use.
		''' </summary>
		Default Public ReadOnly Property Item (ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains and Item come from ListJoinsParameter and are looked up by the joined
				' alias text.
				If MyBase.Contains(JoinedAlias) Then
                   ' A new wrapper is made on every call, so Joins("T2").Empresa_cio read twice
                   ' goes through two JoinClause objects. Only the shared dictionary keeps the
                   ' condition single.
                   return New JoinClause(MyBase.Item(JoinedAlias))
				Else
                   ' An unknown alias gives Nothing instead of raising, so a chained call such as
                   ' Joins("X").Obra_cio fails with a null reference when "X" is not registered.
                   return Nothing
                End If
				
			End Get
		End Property
	
	End Class
#End Region	
	
#Region "ColumnNames"
''' <summary>
''' Mirrors ColumnNames as instance properties for COM clients. ColumnNames is ComVisible(False) and
''' exposes only constants, which those clients cannot read. Both classes must hold the same names.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
    Public Class CInsOrcaGeColumnNames

        ''' <summary>
        ''' Each getter returns the same literal as the matching ColumnNames constant. Nothing in
        ''' the code ties the two lists together, so a renamed column has to be changed in both.
        ''' </summary>
        Public ReadOnly Property Empresa_cio As String
            Get
                Return "Empresa_cio"
            End Get
        End Property

        Public ReadOnly Property Obra_cio As String
            Get
                Return "Obra_cio"
            End Get
        End Property

        Public ReadOnly Property NumOrca_cio As String
            Get
                Return "NumOrca_cio"
            End Get
        End Property

        Public ReadOnly Property Comp_cio As String
            Get
                Return "Comp_cio"
            End Get
        End Property

        Public ReadOnly Property Ins_cio As String
            Get
                Return "Ins_cio"
            End Get
        End Property

        Public ReadOnly Property Coef_cio As String
            Get
                Return "Coef_cio"
            End Get
        End Property

        Public ReadOnly Property TIns_cio As String
            Get
                Return "TIns_cio"
            End Get
        End Property

        Public ReadOnly Property Preco_cio As String
            Get
                Return "Preco_cio"
            End Get
        End Property

        Public ReadOnly Property Moeda_cio As String
            Get
                Return "Moeda_cio"
            End Get
        End Property

        Public ReadOnly Property DtCot_cio As String
            Get
                Return "DtCot_cio"
            End Get
        End Property

        Public ReadOnly Property Tipo_cio As String
            Get
                Return "Tipo_cio"
            End Get
        End Property

        Public ReadOnly Property Encargo_cio As String
            Get
                Return "Encargo_cio"
            End Get
        End Property

        Public ReadOnly Property CategGrupo_cio As String
            Get
                Return "CategGrupo_cio"
            End Get
        End Property

        Public ReadOnly Property CoefProd_cio As String
            Get
                Return "CoefProd_cio"
            End Get
        End Property

        Public ReadOnly Property CoefImprod_cio As String
            Get
                Return "CoefImprod_cio"
            End Get
        End Property

        Public ReadOnly Property DMT_cio As String
            Get
                Return "DMT_cio"
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_cio As String
            Get
                Return "PrecoImprod_cio"
            End Get
        End Property

        Public ReadOnly Property CivilPes_cio As String
            Get
                Return "CivilPes_cio"
            End Get
        End Property

        Public ReadOnly Property Anexos_cio As String
            Get
                Return "Anexos_cio"
            End Get
        End Property

        Public ReadOnly Property ProdEq_cio As String
            Get
                Return "ProdEq_cio"
            End Get
        End Property

        Public ReadOnly Property NumGe_cio As String
            Get
                Return "NumGe_cio"
            End Get
        End Property

        Public ReadOnly Property Num_cio As String
            Get
                Return "Num_cio"
            End Get
        End Property
    End Class
''' <summary>
''' Each value must match a column name in the table. The parameter names in Parameters are the same
''' text with "@" in front. GetInsertCommand and AddJoinCondition rely on that when they strip the
''' "@" to get a column name.
''' </summary>
<ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These constants are the keys passed to every base Get, Set and IsColumnNull call. They
        ''' are also the first argument of each where, aggregate and join builder, and the
        ''' dictionary keys checked by the join tear-offs.
        ''' </summary>
        Public Const Empresa_cio As String = "Empresa_cio"
        Public Const Obra_cio As String = "Obra_cio"
        Public Const NumOrca_cio As String = "NumOrca_cio"
        Public Const Comp_cio As String = "Comp_cio"
        Public Const Ins_cio As String = "Ins_cio"
        Public Const Coef_cio As String = "Coef_cio"
        Public Const TIns_cio As String = "TIns_cio"
        Public Const Preco_cio As String = "Preco_cio"
        Public Const Moeda_cio As String = "Moeda_cio"
        Public Const DtCot_cio As String = "DtCot_cio"
        Public Const Tipo_cio As String = "Tipo_cio"
        Public Const Encargo_cio As String = "Encargo_cio"
        Public Const CategGrupo_cio As String = "CategGrupo_cio"
        Public Const CoefProd_cio As String = "CoefProd_cio"
        Public Const CoefImprod_cio As String = "CoefImprod_cio"
        Public Const DMT_cio As String = "DMT_cio"
        Public Const PrecoImprod_cio As String = "PrecoImprod_cio"
        Public Const CivilPes_cio As String = "CivilPes_cio"
        Public Const Anexos_cio As String = "Anexos_cio"
        Public Const ProdEq_cio As String = "ProdEq_cio"
        Public Const NumGe_cio As String = "NumGe_cio"
        ''' <summary>
        ''' 22 constants, one for each parameter appended by CreateParameters.
        ''' </summary>
        Public Const Num_cio As String = "Num_cio"        

    End Class	
#End Region	

    ''' <summary>
    ''' QuerySource is the table name used in every statement this class builds, and in the where
    ''' and join registrations.
    ''' </summary>
    Public Sub New()
        ' Assigned in the constructor, so a derived class's constructor body, which runs after
        ' this one, already sees QuerySource set.
        Me.QuerySource = "CInsOrcaGe"
    End Sub

    ''' <summary>
    ''' Passes straight to the base and adds nothing of its own.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table, with no filter or parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed because the statement has no parameters.
        Dim paramList As System.Collections.Specialized.ListDictionary = Nothing
        ' Here the table name is written without brackets, while LoadByPrimaryKey, the INSERT and
        ' the DELETE wrap it in brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments follow the alphabetical order of GetPrimaryKeyFields, not the table order.
    ''' Num_cio is not part of the key, so a row is found by the six other key columns alone.
    ''' Returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Comp_cio As String, ByVal Empresa_cio As Short, ByVal Ins_cio As String, ByVal NumGe_cio As Integer, ByVal NumOrca_cio As Integer, ByVal Obra_cio As String) As Boolean
        ' The dictionary maps each Parameter object to its value. The keys are fresh objects from
        ' Parameters, not parameters shared with any command.
        Dim paramList As New System.Collections.Specialized.ListDictionary()
        Dim whereSql As String = ""
        ' The adds follow the order of GetPrimaryKeyFields, the same order GetDeleteCommand
        ' appends its parameters in.
        paramList.Add(Parameters.Comp_cio, Comp_cio)
        paramList.Add(Parameters.Empresa_cio, Empresa_cio)
        paramList.Add(Parameters.Ins_cio, Ins_cio)
        paramList.Add(Parameters.NumGe_cio, NumGe_cio)
        paramList.Add(Parameters.NumOrca_cio, NumOrca_cio)
        paramList.Add(Parameters.Obra_cio, Obra_cio)
        ' The text from CriaDeclaracaoParametros goes first, and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' whereSql is still empty here, so this line ends in "WHERE ". The key predicate is joined
        ' on only in the LoadFromSql call below, and that is what places it after WHERE.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        ' Called after paramList is fully filled. Its result is appended to sql only when the
        ' command is run.
        whereSql = MyBase.GetWherePrimaryKey()
        ' sql already ends in "WHERE ", so appending whereSql here completes the statement with
        ' the key predicate.
        Return MyBase.LoadFromSql(sql & whereSql, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As CInsOrcaGeColumnNames
        ' The COM column-name object is built once per entity and reused, since its getters return
        ' fixed text and it holds no other state.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New CInsOrcaGeColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
        ''' <summary>
        ''' In the typed accessors, the .NET type follows the parameter type. Short goes with
        ''' SmallInt, Integer with Int, Byte with TinyInt, Double with the adDouble columns, String
        ''' with VarChar, and DateTime with DateTime.
        ''' </summary>
        Public Overridable Property Empresa_cio As Short
            Get
                ' The value is read through the base class by the column name alone.
                ' ColumnNames.Empresa_cio is the only link between this property and the stored
                ' data.
                Return MyBase.GetShort(ColumnNames.Empresa_cio)
            End Get
            Set
                MyBase.SetShort(ColumnNames.Empresa_cio, Value)
            End Set
        End Property

        Public Overridable Property Obra_cio As String
            Get
                Return MyBase.GetString(ColumnNames.Obra_cio)
            End Get
            Set
                MyBase.SetString(ColumnNames.Obra_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' NumOrca_cio is an Integer here, matching the Int definition in Parameters.NumOrca_cio.
        ''' </summary>
        Public Overridable Property NumOrca_cio As Integer
            Get
                Return MyBase.GetInteger(ColumnNames.NumOrca_cio)
            End Get
            Set
                MyBase.SetInteger(ColumnNames.NumOrca_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' Comp_cio is text, with a VarChar definition whose third argument is 10.
        ''' </summary>
        Public Overridable Property Comp_cio As String
            Get
                Return MyBase.GetString(ColumnNames.Comp_cio)
            End Get
            Set
                MyBase.SetString(ColumnNames.Comp_cio, Value)
            End Set
        End Property

        Public Overridable Property Ins_cio As String
            Get
                Return MyBase.GetString(ColumnNames.Ins_cio)
            End Get
            Set
                MyBase.SetString(ColumnNames.Ins_cio, Value)
            End Set
        End Property

        Public Overridable Property Coef_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.Coef_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.Coef_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' A Byte matches the TinyInt parameter, so this property only holds 0 to 255. The same
        ''' applies to Tipo_cio, Encargo_cio, CivilPes_cio and Anexos_cio.
        ''' </summary>
        Public Overridable Property TIns_cio As Byte
            Get
                Return MyBase.GetByte(ColumnNames.TIns_cio)
            End Get
            Set
                MyBase.SetByte(ColumnNames.TIns_cio, Value)
            End Set
        End Property

        Public Overridable Property Preco_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.Preco_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.Preco_cio, Value)
            End Set
        End Property

        Public Overridable Property Moeda_cio As String
            Get
                Return MyBase.GetString(ColumnNames.Moeda_cio)
            End Get
            Set
                MyBase.SetString(ColumnNames.Moeda_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' DtCot_cio is read and written as a DateTime, in line with its DateTime parameter.
        ''' </summary>
        Public Overridable Property DtCot_cio As DateTime
            Get
                Return MyBase.GetDateTime(ColumnNames.DtCot_cio)
            End Get
            Set
                MyBase.SetDateTime(ColumnNames.DtCot_cio, Value)
            End Set
        End Property

        Public Overridable Property Tipo_cio As Byte
            Get
                Return MyBase.GetByte(ColumnNames.Tipo_cio)
            End Get
            Set
                MyBase.SetByte(ColumnNames.Tipo_cio, Value)
            End Set
        End Property

        Public Overridable Property Encargo_cio As Byte
            Get
                Return MyBase.GetByte(ColumnNames.Encargo_cio)
            End Get
            Set
                MyBase.SetByte(ColumnNames.Encargo_cio, Value)
            End Set
        End Property

        Public Overridable Property CategGrupo_cio As String
            Get
                Return MyBase.GetString(ColumnNames.CategGrupo_cio)
            End Get
            Set
                MyBase.SetString(ColumnNames.CategGrupo_cio, Value)
            End Set
        End Property

        Public Overridable Property CoefProd_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.CoefProd_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.CoefProd_cio, Value)
            End Set
        End Property

        Public Overridable Property CoefImprod_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.CoefImprod_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.CoefImprod_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' DMT_cio is one of the seven Double properties, each of which uses the adDouble
        ''' definition with 22 and 10.
        ''' </summary>
        Public Overridable Property DMT_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.DMT_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.DMT_cio, Value)
            End Set
        End Property

        Public Overridable Property PrecoImprod_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.PrecoImprod_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.PrecoImprod_cio, Value)
            End Set
        End Property

        Public Overridable Property CivilPes_cio As Byte
            Get
                Return MyBase.GetByte(ColumnNames.CivilPes_cio)
            End Get
            Set
                MyBase.SetByte(ColumnNames.CivilPes_cio, Value)
            End Set
        End Property

        Public Overridable Property Anexos_cio As Byte
            Get
                Return MyBase.GetByte(ColumnNames.Anexos_cio)
            End Get
            Set
                MyBase.SetByte(ColumnNames.Anexos_cio, Value)
            End Set
        End Property

        Public Overridable Property ProdEq_cio As Double
            Get
                Return MyBase.GetDouble(ColumnNames.ProdEq_cio)
            End Get
            Set
                MyBase.SetDouble(ColumnNames.ProdEq_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' NumGe_cio is one of the two Integer key columns, alongside NumOrca_cio.
        ''' </summary>
        Public Overridable Property NumGe_cio As Integer
            Get
                Return MyBase.GetInteger(ColumnNames.NumGe_cio)
            End Get
            Set
                MyBase.SetInteger(ColumnNames.NumGe_cio, Value)
            End Set
        End Property

        ''' <summary>
        ''' A value set here is not part of the INSERT column list, since GetInsertCommand leaves
        ''' Num_cio out and turns its parameter into an output.
        ''' </summary>
        Public Overridable Property Num_cio As Integer
            Get
                Return MyBase.GetInteger(ColumnNames.Num_cio)
            End Get
            Set
                MyBase.SetInteger(ColumnNames.Num_cio, Value)
            End Set
        End Property


		''' <summary>
		''' The s_ properties are the text form of the typed ones. A null column reads as
		''' String.Empty, and String.Empty written back sets the column to null. VB's = also treats
		''' Nothing as equal to String.Empty, so assigning Nothing nulls the column too.
		''' </summary>
		Public Overridable Property s_Empresa_cio As String
			Get
                ' The null test runs before any conversion, so a null Empresa_cio never reaches
                ' GetShortAsString.
                If MyBase.IsColumnNull(ColumnNames.Empresa_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(ColumnNames.Empresa_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Empresa_cio)
                Else
                    ' Non-empty text is converted by SetShortAsString and then goes through the
                    ' typed setter. It ends up as the same column value a direct Empresa_cio
                    ' assignment would give.
                    Me.Empresa_cio = MyBase.SetShortAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Obra_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Obra_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.Obra_cio)
				End If
			End Get
			Set
                ' For string columns this means a blank Obra_cio cannot be told apart from a null
                ' one through s_Obra_cio, and an empty string is never stored this way.
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Obra_cio)
                Else
                    Me.Obra_cio = MyBase.SetStringAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Example: a stored 42 reads as the text GetIntegerAsString produces, and a null reads as
		''' String.Empty.
		''' </summary>
		Public Overridable Property s_NumOrca_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.NumOrca_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(ColumnNames.NumOrca_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumOrca_cio)
                Else
                    ' Assigning through Me.NumOrca_cio rather than calling SetInteger directly
                    ' means a derived override of NumOrca_cio also runs for text writes.
                    Me.NumOrca_cio = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Comp_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Comp_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.Comp_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Comp_cio)
                Else
                    ' As with Obra_cio, writing String.Empty to s_Comp_cio stores a null, not an
                    ' empty key value.
                    Me.Comp_cio = MyBase.SetStringAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Ins_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Ins_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.Ins_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Ins_cio)
                Else
                    Me.Ins_cio = MyBase.SetStringAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Coef_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Coef_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.Coef_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Coef_cio)
                Else
                    ' Example: s_Coef_cio = "" sets Coef_cio to null, while any other text is
                    ' converted by SetDoubleAsString and then stored through the Coef_cio setter.
                    Me.Coef_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_TIns_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.TIns_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.TIns_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.TIns_cio)
                Else
                    ' Only a value that fits in a Byte can reach TIns_cio along this path, since
                    ' the typed setter takes a Byte.
                    Me.TIns_cio = MyBase.SetByteAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Preco_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Preco_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.Preco_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Preco_cio)
                Else
                    Me.Preco_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Moeda_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Moeda_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.Moeda_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Moeda_cio)
                Else
                    Me.Moeda_cio = MyBase.SetStringAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_DtCot_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.DtCot_cio) Then
					Return String.Empty
				Else
					' The date is returned in the text form GetDateTimeAsString gives, and written
					' back through SetDateTimeAsString.
					Return MyBase.GetDateTimeAsString(ColumnNames.DtCot_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DtCot_cio)
                Else
                    ' Any text other than String.Empty goes through SetDateTimeAsString, so the
                    ' text format accepted is whatever that method converts.
                    Me.DtCot_cio = MyBase.SetDateTimeAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Tipo_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Tipo_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.Tipo_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Tipo_cio)
                Else
                    Me.Tipo_cio = MyBase.SetByteAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Encargo_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Encargo_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.Encargo_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Encargo_cio)
                Else
                    Me.Encargo_cio = MyBase.SetByteAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_CategGrupo_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.CategGrupo_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.CategGrupo_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CategGrupo_cio)
                Else
                    Me.CategGrupo_cio = MyBase.SetStringAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_CoefProd_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.CoefProd_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.CoefProd_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CoefProd_cio)
                Else
                    Me.CoefProd_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_CoefImprod_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.CoefImprod_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.CoefImprod_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CoefImprod_cio)
                Else
                    Me.CoefImprod_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_DMT_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.DMT_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.DMT_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DMT_cio)
                Else
                    Me.DMT_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_PrecoImprod_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.PrecoImprod_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.PrecoImprod_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.PrecoImprod_cio)
                Else
                    Me.PrecoImprod_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_CivilPes_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.CivilPes_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.CivilPes_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CivilPes_cio)
                Else
                    Me.CivilPes_cio = MyBase.SetByteAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Anexos_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Anexos_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.Anexos_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Anexos_cio)
                Else
                    Me.Anexos_cio = MyBase.SetByteAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_ProdEq_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.ProdEq_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.ProdEq_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.ProdEq_cio)
                Else
                    Me.ProdEq_cio = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_NumGe_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.NumGe_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(ColumnNames.NumGe_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumGe_cio)
                Else
                    ' NumGe_cio is a key column, so blanking it through s_NumGe_cio makes the
                    ' column null.
                    Me.NumGe_cio = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property

		Public Overridable Property s_Num_cio As String
			Get
                If MyBase.IsColumnNull(ColumnNames.Num_cio) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(ColumnNames.Num_cio)
				End If
			End Get
			Set
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Num_cio)
                Else
                    ' Writing s_Num_cio sets the entity's Num_cio, but as in the typed property,
                    ' an insert does not send that value as a column.
                    Me.Num_cio = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property	
#End Region	
    Private fields As new MyFields()

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private _columnNamesCOM As CInsOrcaGeColumnNames

#Region "Where Clause"
    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first use. There is one WhereClause per entity, so its cached conditions last as
    ''' long as the entity unless WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Creating the clause lazily means an entity that never filters never allocates one.
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' One per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' One AggregateClause per entity, so its cached aggregate parameters last until
            ' AggregateClauseReset runs.
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region	

    ''' <summary>
    ''' Builds the INSERT for one new row. Num_cio is the column named by GetIdentityField, so it is
    ''' left out of the column list. Its value is read back through an output parameter instead of
    ''' being sent.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is made on each call, so parameters appended to it never carry over from
        ' an earlier insert.
        Dim cmd As Command = New CommandClass()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strPAR As StringBuilder = New StringBuilder()

        ' Text command type, because the statement is built inline below rather than naming a
        ' stored procedure.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends all 22 column parameters, with Num_cio last. The placeholders
        ' are positional, so the column list and the "?" list built below must follow this same
        ' order. The final "?" in the command text binds to whichever parameter is last.
        CreateParameters(cmd)

        Dim p as parameter
        ' Iterates in append order, which is the order CreateParameters set, so the column list
        ' follows that order.
        For Each p In cmd.Parameters
            ' Every parameter except Num_cio adds one bracketed column name and one placeholder,
            ' so the two lists always have the same length. With the current parameters that is 21
            ' entries each: "[Empresa_cio],[Obra_cio],...,[NumGe_cio]," and "?,?,...,?,".
            If p.Name <> Parameters.Num_cio.Name Then

                ' The name is bracketed, matching the bracketed table name in the final INSERT
                ' text.
                strSQL.append("[") 
                ' Stripping "@" turns "@Empresa_cio" into "Empresa_cio". This relies on each
                ' parameter name being "@" followed by the column name.
                strSQL.append(p.Name.Replace("@",""))
                strSQL.append("],") 

			    ' One placeholder per column name appended just above, keeping the two lists the
			    ' same length.
			    strPAR.append("?,")

            End If
        Next
	
		Dim param As Parameter
		param = New ParameterClass()
		' Marking Num_cio as output lets the trailing SELECT return the new identity through the
		' last placeholder. Left as an input, the value assigned by the server would not reach the
		' parameter.
		cmd.Parameters(Parameters.Num_cio.Name).Direction = ParameterDirectionEnum.adParamOutput


        ' ToString(0, Length - 1) drops the trailing comma each loop pass left behind. This needs
        ' at least one non-identity parameter, which CreateParameters always supplies.
        ' SCOPE_IDENTITY() returns the identity produced in this scope, so identities generated by
        ' triggers on other tables do not end up in Num_cio.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", new object(){Me.QuerySource, strSQL.ToString(0,strSQL.Length-1), strPAR.ToString(0,strPAR.Length-1), "?"})

        ' Parameter values are not set here, so the caller has to fill them from the entity before
        ' running the command.
        Return cmd
    End Function
	
	''' <summary>
	''' Update uses the full parameter list, Num_cio included. The statement text comes from
	''' GetSqlUpdate, built from those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A separate command from the insert one. Its parameters come from CreateParameters fresh,
        ' so the insert's output direction on Num_cio does not carry over.
        Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
        ' Uses the same order as the insert, Num_cio included, so GetSqlUpdate sees all 22
        ' parameters.
        CreateParameters(cmd)
		
        ' The SQL text is derived from the parameter collection just built, so the two cannot
        ' differ in the columns they name.
        cmd.CommandText = GetSqlUpdate(cmd.Parameters)
		
        Return cmd
    End Function
	
    ''' <summary>
    ''' Deletes exactly one row, matched on the six key columns. Num_cio plays no part in the match.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' Not used to build the DELETE text, which is composed directly onto CommandText below.
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The key parameters go in the same order as GetPrimaryKeyFields and LoadByPrimaryKey.
        ' Keep the three in step if the key changes.
        cmd.Parameters.Append(Parameters.Comp_cio)
        ' Empresa_cio follows Comp_cio because the key order is alphabetical, as
        ' GetPrimaryKeyFields returns it.
        cmd.Parameters.Append(Parameters.Empresa_cio)
        cmd.Parameters.Append(Parameters.Ins_cio)
        cmd.Parameters.Append(Parameters.NumGe_cio)
        cmd.Parameters.Append(Parameters.NumOrca_cio)
        cmd.Parameters.Append(Parameters.Obra_cio)
		' CommandText starts with the text CriaDeclaracaoParametros builds from these parameters.
		' The DELETE is appended to it with +=, so a plain assignment on the next line would
		' discard that prefix.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        ' GetWherePrimaryKey is called only after all six key parameters are appended, the same
        ' arrangement LoadByPrimaryKey uses before its own call.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd
    End Function


    ''' <summary>
    ''' This is the single place that sets the parameter order for both insert and update. Moving
    ''' Num_cio away from the end would misalign the output placeholder in GetInsertCommand. A
    ''' column added here also joins the INSERT column list automatically.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Empresa_cio comes first and Num_cio is last at position 22, so the insert loop sees 21
        ' columns before the identity.
        cmd.Parameters.Append(Parameters.Empresa_cio)
        cmd.Parameters.Append(Parameters.Obra_cio)
        cmd.Parameters.Append(Parameters.NumOrca_cio)
        cmd.Parameters.Append(Parameters.Comp_cio)
        cmd.Parameters.Append(Parameters.Ins_cio)
        cmd.Parameters.Append(Parameters.Coef_cio)
        cmd.Parameters.Append(Parameters.TIns_cio)
        cmd.Parameters.Append(Parameters.Preco_cio)
        cmd.Parameters.Append(Parameters.Moeda_cio)
        cmd.Parameters.Append(Parameters.DtCot_cio)
        cmd.Parameters.Append(Parameters.Tipo_cio)
        cmd.Parameters.Append(Parameters.Encargo_cio)
        cmd.Parameters.Append(Parameters.CategGrupo_cio)
        cmd.Parameters.Append(Parameters.CoefProd_cio)
        cmd.Parameters.Append(Parameters.CoefImprod_cio)
        cmd.Parameters.Append(Parameters.DMT_cio)
        cmd.Parameters.Append(Parameters.PrecoImprod_cio)
        cmd.Parameters.Append(Parameters.CivilPes_cio)
        cmd.Parameters.Append(Parameters.Anexos_cio)
        cmd.Parameters.Append(Parameters.ProdEq_cio)
        cmd.Parameters.Append(Parameters.NumGe_cio)
        ' Keep this append last. GetInsertCommand's trailing "?" binds to the final parameter, and
        ' that has to be Num_cio.
        cmd.Parameters.Append(Parameters.Num_cio)
    End Sub


    ''' <summary>
    ''' The key order here is alphabetical and differs from the column order in CreateParameters.
    ''' LoadByPrimaryKey and GetDeleteCommand list the key parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Six names, none of them Num_cio, so loading or deleting by key never needs the generated
        ' identity value.
        Return New String(){"Comp_cio", _
                 "Empresa_cio", _
                 "Ins_cio", _
                 "NumGe_cio", _
                 "NumOrca_cio", _
                 "Obra_cio"}
    End Function
	   
    ''' <summary>
    ''' Must name the same column that GetInsertCommand skips in the column list and turns into an
    ''' output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String 
        ' The literal matches ColumnNames.Num_cio. GetInsertCommand itself compares against
        ' Parameters.Num_cio.Name rather than this value.
        return "Num_cio"
    End Function	

#Region "Delete and Navegation"
    ''' <summary>
    ''' Positions the cursor by zero-based index, rewinding and then stepping forward. An index at
    ''' or past RowCount lands on the last row, and an index of zero or less lands on the first
    ''' row. With RowCount 3: Item(2) makes two moves and stops on the third row, Item(5) makes
    ''' two moves and ends on the last row, and Item(-1) stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Every call starts from Rewind, so the number of moves grows with Index.
        If Index >= Me.RowCount Then
            ' Example: with RowCount 0, Index 0 takes this branch. Rewind runs, and the loop from
            ' 0 To -2 makes no moves.
            Me.Rewind
            ' An upper bound of RowCount - 2 gives RowCount - 1 moves, enough to go from the first
            ' row to the last. With RowCount 1 the loop from 0 To -1 makes no moves.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Only a rewind is needed for the first row, so Item(0) and any negative index end in
            ' the same place.
            Me.Rewind
        Else
            Me.Rewind
            ' An upper bound of Index - 1 gives exactly Index moves, so Item(1) ends on the second
            ' row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
	End Sub
#End Region

    ''' <summary>
    ''' Created and handed to the query on the first read. Later reads return the same list, so
    ''' joins added through it remain part of the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The list is created and handed to the query together, so the query and this property
            ' share one JoinsProxy.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins is called only once, when the list is created, so joins added later
                ' through the returned list need no further registration.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins 
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Holds one Field per column, kept private to the entity.
    ''' </summary>
    Private Class MyFields

            ''' <summary>
            ''' Each property here is a plain get and set over its backing field, with no conversion
            ''' or other work.
            ''' </summary>
            Public Property Empresa_cio As Field
                Get
                Return _Empresa_cio
                End Get
                Set
				_Empresa_cio = value
                End Set
            End Property

            Public Property Obra_cio As Field
                Get
                Return _Obra_cio
                End Get
                Set
				_Obra_cio = value
                End Set
            End Property

            Public Property NumOrca_cio As Field
                Get
                Return _NumOrca_cio
                End Get
                Set
				_NumOrca_cio = value
                End Set
            End Property

            Public Property Comp_cio As Field
                Get
                Return _Comp_cio
                End Get
                Set
				_Comp_cio = value
                End Set
            End Property

            Public Property Ins_cio As Field
                Get
                Return _Ins_cio
                End Get
                Set
				_Ins_cio = value
                End Set
            End Property

            Public Property Coef_cio As Field
                Get
                Return _Coef_cio
                End Get
                Set
				_Coef_cio = value
                End Set
            End Property

            Public Property TIns_cio As Field
                Get
                Return _TIns_cio
                End Get
                Set
				_TIns_cio = value
                End Set
            End Property

            Public Property Preco_cio As Field
                Get
                Return _Preco_cio
                End Get
                Set
				_Preco_cio = value
                End Set
            End Property

            Public Property Moeda_cio As Field
                Get
                Return _Moeda_cio
                End Get
                Set
				_Moeda_cio = value
                End Set
            End Property

            Public Property DtCot_cio As Field
                Get
                Return _DtCot_cio
                End Get
                Set
				_DtCot_cio = value
                End Set
            End Property

            Public Property Tipo_cio As Field
                Get
                Return _Tipo_cio
                End Get
                Set
				_Tipo_cio = value
                End Set
            End Property

            Public Property Encargo_cio As Field
                Get
                Return _Encargo_cio
                End Get
                Set
				_Encargo_cio = value
                End Set
            End Property

            Public Property CategGrupo_cio As Field
                Get
                Return _CategGrupo_cio
                End Get
                Set
				_CategGrupo_cio = value
                End Set
            End Property

            Public Property CoefProd_cio As Field
                Get
                Return _CoefProd_cio
                End Get
                Set
				_CoefProd_cio = value
                End Set
            End Property

            Public Property CoefImprod_cio As Field
                Get
                Return _CoefImprod_cio
                End Get
                Set
				_CoefImprod_cio = value
                End Set
            End Property

            Public Property DMT_cio As Field
                Get
                Return _DMT_cio
                End Get
                Set
				_DMT_cio = value
                End Set
            End Property

            Public Property PrecoImprod_cio As Field
                Get
                Return _PrecoImprod_cio
                End Get
                Set
				_PrecoImprod_cio = value
                End Set
            End Property

            Public Property CivilPes_cio As Field
                Get
                Return _CivilPes_cio
                End Get
                Set
				_CivilPes_cio = value
                End Set
            End Property

            Public Property Anexos_cio As Field
                Get
                Return _Anexos_cio
                End Get
                Set
				_Anexos_cio = value
                End Set
            End Property

            Public Property ProdEq_cio As Field
                Get
                Return _ProdEq_cio
                End Get
                Set
				_ProdEq_cio = value
                End Set
            End Property

            Public Property NumGe_cio As Field
                Get
                Return _NumGe_cio
                End Get
                Set
				_NumGe_cio = value
                End Set
            End Property

            Public Property Num_cio As Field
                Get
                Return _Num_cio
                End Get
                Set
				_Num_cio = value
                End Set
            End Property


        Private _Empresa_cio as Field

        Private _Obra_cio as Field

        Private _NumOrca_cio as Field

        Private _Comp_cio as Field

        Private _Ins_cio as Field

        Private _Coef_cio as Field

        Private _TIns_cio as Field

        Private _Preco_cio as Field

        Private _Moeda_cio as Field

        Private _DtCot_cio as Field

        Private _Tipo_cio as Field

        Private _Encargo_cio as Field

        Private _CategGrupo_cio as Field

        Private _CoefProd_cio as Field

        Private _CoefImprod_cio as Field

        Private _DMT_cio as Field

        Private _PrecoImprod_cio as Field

        Private _CivilPes_cio as Field

        Private _Anexos_cio as Field

        Private _ProdEq_cio as Field

        Private _NumGe_cio as Field

        Private _Num_cio as Field

    End Class	
	
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding an instance. The
    ''' third argument is 5, 10 or 30 for the VarChar columns and 0 for the fixed-size types.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters 
			
	   ''' <summary>
	   ''' A new Parameter object is made on every read. Two reads of Parameters.Empresa_cio give
	   ''' two separate objects, so no command or dictionary ever shares a parameter with another.
	   ''' </summary>
	   Public Shared ReadOnly Property Empresa_cio As Parameter
		  get 
            ' Empresa_cio is the only column defined as SmallInt, which matches the Short type of
            ' its entity property and its LoadByPrimaryKey argument.
            Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cio", SqlDbType.SmallInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Obra_cio As Parameter
		  get 
            ' Obra_cio and Moeda_cio are the two VarChar definitions with 5 as the third argument.
            Return UAUADODBUtil.CriaADODBAParameter("@Obra_cio", SqlDbType.VarChar, 5)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property NumOrca_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_cio", SqlDbType.Int, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Comp_cio As Parameter
		  get 
            ' Comp_cio and Ins_cio both use VarChar with 10.
            Return UAUADODBUtil.CriaADODBAParameter("@Comp_cio", SqlDbType.VarChar, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Ins_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Ins_cio", SqlDbType.VarChar, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Coef_cio As Parameter
		  get 
            ' The Double columns use DataTypeEnum.adDouble instead of a SqlDbType, and pass two
            ' numeric arguments instead of one.
            Return UAUADODBUtil.CriaADODBAParameter("@Coef_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property TIns_cio As Parameter
		  get 
            ' TIns_cio, Tipo_cio, Encargo_cio, CivilPes_cio and Anexos_cio are the five TinyInt
            ' definitions, each paired with a Byte property.
            Return UAUADODBUtil.CriaADODBAParameter("@TIns_cio", SqlDbType.TinyInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Preco_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Preco_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Moeda_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Moeda_cio", SqlDbType.VarChar, 5)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property DtCot_cio As Parameter
		  get 
            ' DtCot_cio is the only DateTime definition in the class.
            Return UAUADODBUtil.CriaADODBAParameter("@DtCot_cio", SqlDbType.DateTime, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Tipo_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cio", SqlDbType.TinyInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Encargo_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Encargo_cio", SqlDbType.TinyInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property CategGrupo_cio As Parameter
		  get 
            ' CategGrupo_cio is the only VarChar definition with 30.
            Return UAUADODBUtil.CriaADODBAParameter("@CategGrupo_cio", SqlDbType.VarChar, 30)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property CoefProd_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@CoefProd_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property CoefImprod_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@CoefImprod_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property DMT_cio As Parameter
		  get 
            ' Like Coef_cio, DMT_cio passes DataTypeEnum.adDouble with 22 and 10. The seven Double
            ' columns share this exact definition.
            Return UAUADODBUtil.CriaADODBAParameter("@DMT_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property PrecoImprod_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@PrecoImprod_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property CivilPes_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_cio", SqlDbType.TinyInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property Anexos_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cio", SqlDbType.TinyInt, 0)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property ProdEq_cio As Parameter
		  get 
            Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_cio", DataTypeEnum.adDouble, 22, 10)
		  End Get 
	   End Property
	
	   Public Shared ReadOnly Property NumGe_cio As Parameter
		  get 
            ' NumGe_cio and NumOrca_cio are the Int key columns, and Num_cio uses Int too.
            Return UAUADODBUtil.CriaADODBAParameter("@NumGe_cio", SqlDbType.Int, 0)
		  End Get 
	   End Property
	
	   ''' <summary>
	   ''' GetInsertCommand compares against this Name to leave Num_cio out of the column list, then
	   ''' turns it into an output parameter.
	   ''' </summary>
	   Public Shared ReadOnly Property Num_cio As Parameter
		  get 
            ' GetInsertCommand changes the direction only on the instance inside its own command.
            ' Each read here starts from whatever CriaADODBAParameter sets, so the update and
            ' delete commands are unaffected.
            Return UAUADODBUtil.CriaADODBAParameter("@Num_cio", SqlDbType.Int, 0)
		  End Get 
	   End Property
	End Class			

End Class
