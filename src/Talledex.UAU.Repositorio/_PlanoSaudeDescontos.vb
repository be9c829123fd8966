' Maps the PlanoSaudeDescontos table onto a recordset-backed entity, with typed and string
' accessors per column, builders for filters, aggregates and joins, and the text commands used to
' insert, update and delete rows. Where, Aggregate and Joins each lazily create one helper bound
' to this entity's Query, and those helpers add parameters built from the Parameters class.
' CreateParameters fixes one parameter order, and GetInsertCommand and GetUpdateCommand both rely
' on it. Numero_psd, the identity and sole key, is kept out of the INSERT column list and read
' back afterwards. AddNew, Insert and Alter run ValidaDados before changing anything, while both
' Delete overloads remove the table row first and then the loaded copy.
#Region "Imports Base"
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB
Imports System.Collections.Specialized
#End Region

''' <summary>
''' The base class for the PlanoSaudeDescontos Repository object.
''' </summary>
Public MustInherit Class _PlanoSaudeDescontos
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query, with one property per column. Each clause
    ''' belongs to the entity passed in and writes into that entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' The entity passed here is kept for the life of the clause. Every cached getter reaches
        ''' its Query through the tear-off, and WhereClauseReset flushes that same Query, so all
        ''' filters from one clause land in one entity's query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused for as long as this clause exists.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is built once and then reused, so every cached column getter of
                ' this clause goes through the same TearOffWhereParameter. It holds a reference
                ' back to this clause, not to the entity, and reaches the Query through the
                ' clause's private _entity.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first access registers an Equal filter on the query and caches it, and later
        ''' accesses return that same parameter without adding another. To put a second condition on
        ''' the same column, such as both ends of a range, use TearOff.CodPlano_psd, which adds a
        ''' new parameter every time.
        ''' </summary>
        Public ReadOnly Property CodPlano_psd() As WhereParameter
            Get
                ' The cache slot is tested on every read. After WhereClauseReset sets it back to
                ' Nothing, the next read goes to the tear-off again and registers a fresh Equal
                ' filter on the flushed query, instead of returning the dropped one.
                If Me._CodPlano_psd_W Is Nothing Then
                    Me._CodPlano_psd_W = TearOff.CodPlano_psd
                End If
                Return Me._CodPlano_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Filters are registered in the order their properties are first read. Reading CodTab_psd
        ''' before CodPlano_psd adds the CodTab_psd filter to the Query first, and later reads of
        ''' either add nothing.
        ''' </summary>
        Public ReadOnly Property CodTab_psd() As WhereParameter
            Get
                If Me._CodTab_psd_W Is Nothing Then
                    Me._CodTab_psd_W = TearOff.CodTab_psd
                End If
                Return Me._CodTab_psd_W
            End Get
        End Property

        ''' <summary>
        ''' A read registers the filter but sets no comparison value on it. Nothing in this class
        ''' assigns a value to the returned WhereParameter, so the caller supplies it on the object
        ''' handed back.
        ''' </summary>
        Public ReadOnly Property CodBen_psd() As WhereParameter
            Get
                If Me._CodBen_psd_W Is Nothing Then
                    Me._CodBen_psd_W = TearOff.CodBen_psd
                End If
                Return Me._CodBen_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Later reads return the same object, so any change the caller makes to it is seen through
        ''' every later read of MesFolha_psd until the clause is reset.
        ''' </summary>
        Public ReadOnly Property MesFolha_psd() As WhereParameter
            Get
                If Me._MesFolha_psd_W Is Nothing Then
                    Me._MesFolha_psd_W = TearOff.MesFolha_psd
                End If
                Return Me._MesFolha_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property only to inspect it still adds a Valor_psd filter to the entity's
        ''' Query on the first read, because registration happens inside the getter and not in a
        ''' separate call.
        ''' </summary>
        Public ReadOnly Property Valor_psd() As WhereParameter
            Get
                If Me._Valor_psd_W Is Nothing Then
                    Me._Valor_psd_W = TearOff.Valor_psd
                End If
                Return Me._Valor_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Two WhereClause objects built over the same entity would each register their own
        ''' Tipo_psd filter on one Query. The entity's Where property hands out a single cached
        ''' clause, which keeps one cache per entity.
        ''' </summary>
        Public ReadOnly Property Tipo_psd() As WhereParameter
            Get
                If Me._Tipo_psd_W Is Nothing Then
                    Me._Tipo_psd_W = TearOff.Tipo_psd
                End If
                Return Me._Tipo_psd_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameter belongs to this clause instance. A UsrCad_psd filter added through
        ''' TearOff does not fill this slot, so a later read here still registers one more filter.
        ''' </summary>
        Public ReadOnly Property UsrCad_psd() As WhereParameter
            Get
                If Me._UsrCad_psd_W Is Nothing Then
                    Me._UsrCad_psd_W = TearOff.UsrCad_psd
                End If
                Return Me._UsrCad_psd_W
            End Get
        End Property

        ''' <summary>
        ''' The first read after construction or reset adds one Data_Cad_psd filter, and any number
        ''' of later reads add none.
        ''' </summary>
        Public ReadOnly Property Data_Cad_psd() As WhereParameter
            Get
                If Me._Data_Cad_psd_W Is Nothing Then
                    Me._Data_Cad_psd_W = TearOff.Data_Cad_psd
                End If
                Return Me._Data_Cad_psd_W
            End Get
        End Property

        Public ReadOnly Property Observacao_psd() As WhereParameter
            Get
                If Me._Observacao_psd_W Is Nothing Then
                    Me._Observacao_psd_W = TearOff.Observacao_psd
                End If
                Return Me._Observacao_psd_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_psd() As WhereParameter
            Get
                If Me._CodProvDesc_psd_W Is Nothing Then
                    Me._CodProvDesc_psd_W = TearOff.CodProvDesc_psd
                End If
                Return Me._CodProvDesc_psd_W
            End Get
        End Property

        Public ReadOnly Property Dirf_psd() As WhereParameter
            Get
                If Me._Dirf_psd_W Is Nothing Then
                    Me._Dirf_psd_W = TearOff.Dirf_psd
                End If
                Return Me._Dirf_psd_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_psd() As WhereParameter
            Get
                If Me._DataAlt_psd_W Is Nothing Then
                    Me._DataAlt_psd_W = TearOff.DataAlt_psd
                End If
                Return Me._DataAlt_psd_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_psd() As WhereParameter
            Get
                If Me._UsrAlt_psd_W Is Nothing Then
                    Me._UsrAlt_psd_W = TearOff.UsrAlt_psd
                End If
                Return Me._UsrAlt_psd_W
            End Get
        End Property

        Public ReadOnly Property MesReferencia_psd() As WhereParameter
            Get
                If Me._MesReferencia_psd_W Is Nothing Then
                    Me._MesReferencia_psd_W = TearOff.MesReferencia_psd
                End If
                Return Me._MesReferencia_psd_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_psd() As WhereParameter
            Get
                If Me._CodEmp_psd_W Is Nothing Then
                    Me._CodEmp_psd_W = TearOff.CodEmp_psd
                End If
                Return Me._CodEmp_psd_W
            End Get
        End Property

        Public ReadOnly Property LocalCalculo_psd() As WhereParameter
            Get
                If Me._LocalCalculo_psd_W Is Nothing Then
                    Me._LocalCalculo_psd_W = TearOff.LocalCalculo_psd
                End If
                Return Me._LocalCalculo_psd_W
            End Get
        End Property

        Public ReadOnly Property NumPsf_psd() As WhereParameter
            Get
                If Me._NumPsf_psd_W Is Nothing Then
                    Me._NumPsf_psd_W = TearOff.NumPsf_psd
                End If
                Return Me._NumPsf_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Numero_psd is the key column, but its filter is built the same way as any other column,
        ''' and nothing here treats the key differently when filtering.
        ''' </summary>
        Public ReadOnly Property Numero_psd() As WhereParameter
            Get
                If Me._Numero_psd_W Is Nothing Then
                    Me._Numero_psd_W = TearOff.Numero_psd
                End If
                Return Me._Numero_psd_W
            End Get
        End Property

        Public ReadOnly Property NumCapRHRes_psd() As WhereParameter
            Get
                If Me._NumCapRHRes_psd_W Is Nothing Then
                    Me._NumCapRHRes_psd_W = TearOff.NumCapRHRes_psd
                End If
                Return Me._NumCapRHRes_psd_W
            End Get
        End Property

        Public ReadOnly Property NumRes_psd() As WhereParameter
            Get
                If Me._NumRes_psd_W Is Nothing Then
                    Me._NumRes_psd_W = TearOff.NumRes_psd
                End If
                Return Me._NumRes_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old filters in
        ''' the query. Flushing only the query would leave the getters returning parameters that the
        ''' query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every one of the twenty cache slots is listed here. A column getter added to this
            ' clause but left out of this list would keep returning a parameter that the flushed
            ' query no longer holds.
            Me._CodPlano_psd_W = Nothing
            Me._CodTab_psd_W = Nothing
            Me._CodBen_psd_W = Nothing
            Me._MesFolha_psd_W = Nothing
            Me._Valor_psd_W = Nothing
            Me._Tipo_psd_W = Nothing
            Me._UsrCad_psd_W = Nothing
            Me._Data_Cad_psd_W = Nothing
            Me._Observacao_psd_W = Nothing
            Me._CodProvDesc_psd_W = Nothing
            Me._Dirf_psd_W = Nothing
            Me._DataAlt_psd_W = Nothing
            Me._UsrAlt_psd_W = Nothing
            Me._MesReferencia_psd_W = Nothing
            Me._CodEmp_psd_W = Nothing
            Me._LocalCalculo_psd_W = Nothing
            Me._NumPsf_psd_W = Nothing
            Me._Numero_psd_W = Nothing
            Me._NumCapRHRes_psd_W = Nothing
            Me._NumRes_psd_W = Nothing
            ' FlushWhereParameters takes no column argument and acts on the Query itself. It
            ' therefore also drops filters that were added through TearOff directly and that no
            ' cache slot tracks.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Nothing means that no filter for that column has been
        ''' registered through the cached getter since the clause was made or last reset.
        ''' </summary>
        Private _CodPlano_psd_W As WhereParameter = Nothing
        Private _CodTab_psd_W As WhereParameter = Nothing
        Private _CodBen_psd_W As WhereParameter = Nothing
        Private _MesFolha_psd_W As WhereParameter = Nothing
        Private _Valor_psd_W As WhereParameter = Nothing
        Private _Tipo_psd_W As WhereParameter = Nothing
        Private _UsrCad_psd_W As WhereParameter = Nothing
        Private _Data_Cad_psd_W As WhereParameter = Nothing
        Private _Observacao_psd_W As WhereParameter = Nothing
        Private _CodProvDesc_psd_W As WhereParameter = Nothing
        Private _Dirf_psd_W As WhereParameter = Nothing
        Private _DataAlt_psd_W As WhereParameter = Nothing
        Private _UsrAlt_psd_W As WhereParameter = Nothing
        Private _MesReferencia_psd_W As WhereParameter = Nothing
        Private _CodEmp_psd_W As WhereParameter = Nothing
        Private _LocalCalculo_psd_W As WhereParameter = Nothing
        Private _NumPsf_psd_W As WhereParameter = Nothing
        Private _Numero_psd_W As WhereParameter = Nothing
        Private _NumCapRHRes_psd_W As WhereParameter = Nothing
        Private _NumRes_psd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor. The nested tear-off reads this private field through its
        ''' _clause reference, which a nested class is allowed to do.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read. WhereClauseReset leaves it in place, since the
        ''' tear-off holds no per-column state of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike the WhereClause properties, every getter here creates a new WhereParameter and
        ''' registers it, so each read adds one more filter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter
            ''' <summary>
            ''' The tear-off keeps the owning clause, so it always writes to the same Query that the
            ''' clause's reset flushes.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The first argument is the column name as text. The second is a parameter object read
            ''' from the Parameters class, which builds a fresh one on each access, so no two
            ''' filters share a parameter object.
            ''' </summary>
            Public ReadOnly Property CodPlano_psd() As WhereParameter
                Get
                    ' The filter is registered against the entity's QuerySource and starts with
                    ' the Equal operand.
                    Dim where As WhereParameter = New WhereParameter("CodPlano_psd", PlanoSaudeDescontos.Parameters.CodPlano_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is the one just handed to the Query, so a value the
                    ' caller sets on it reaches the registered filter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of this getter adds another CodTab_psd filter. Reading it twice with
            ''' nothing assigned leaves two filters on the Query.
            ''' </summary>
            Public ReadOnly Property CodTab_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTab_psd", PlanoSaudeDescontos.Parameters.CodTab_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodBen_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodBen_psd", PlanoSaudeDescontos.Parameters.CodBen_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFolha_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesFolha_psd", PlanoSaudeDescontos.Parameters.MesFolha_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Valor_psd", PlanoSaudeDescontos.Parameters.Valor_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_psd", PlanoSaudeDescontos.Parameters.Tipo_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_psd", PlanoSaudeDescontos.Parameters.UsrCad_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Cad_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Data_Cad_psd", PlanoSaudeDescontos.Parameters.Data_Cad_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Observacao_psd", PlanoSaudeDescontos.Parameters.Observacao_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodProvDesc_psd", PlanoSaudeDescontos.Parameters.CodProvDesc_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dirf_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Dirf_psd", PlanoSaudeDescontos.Parameters.Dirf_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_psd", PlanoSaudeDescontos.Parameters.DataAlt_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_psd", PlanoSaudeDescontos.Parameters.UsrAlt_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesReferencia_psd", PlanoSaudeDescontos.Parameters.MesReferencia_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEmp_psd", PlanoSaudeDescontos.Parameters.CodEmp_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalCalculo_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LocalCalculo_psd", PlanoSaudeDescontos.Parameters.LocalCalculo_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPsf_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPsf_psd", PlanoSaudeDescontos.Parameters.NumPsf_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Numero_psd", PlanoSaudeDescontos.Parameters.Numero_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRHRes_psd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCapRHRes_psd", PlanoSaudeDescontos.Parameters.NumCapRHRes_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRes_psd() As WhereParameter
                Get
                    ' NumRes_psd is the last getter here. The getters follow the order of the
                    ' Parameters class, not the order CreateParameters uses for the commands.
                    Dim where As WhereParameter = New WhereParameter("NumRes_psd", PlanoSaudeDescontos.Parameters.NumRes_psd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause, set once in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Holds aggregate parameters on the entity's Query, with one property per column. It follows
    ''' the same caching rules as WhereClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        ''' <summary>
        ''' Stores the entity whose Query receives every aggregate parameter that this clause or its
        ''' tear-off adds.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built once per clause, like the where tear-off, and shared by all twenty cached
                ' getters.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first access registers the aggregate parameter and caches it, and later accesses
        ''' return it without adding another. Use TearOff to add a second aggregate on the same
        ''' column.
        ''' </summary>
        Public ReadOnly Property CodPlano_psd() As AggregateParameter
            Get
                ' The slot is tested on each read, so after AggregateClauseReset the next read
                ' registers a new aggregate on the flushed query.
                If Me._CodPlano_psd_W Is Nothing Then
                    Me._CodPlano_psd_W = TearOff.CodPlano_psd
                End If
                Return Me._CodPlano_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Aggregates are registered in the order their properties are first read, and that is the
        ''' order in which the Query receives them.
        ''' </summary>
        Public ReadOnly Property CodTab_psd() As AggregateParameter
            Get
                If Me._CodTab_psd_W Is Nothing Then
                    Me._CodTab_psd_W = TearOff.CodTab_psd
                End If
                Return Me._CodTab_psd_W
            End Get
        End Property

        Public ReadOnly Property CodBen_psd() As AggregateParameter
            Get
                If Me._CodBen_psd_W Is Nothing Then
                    Me._CodBen_psd_W = TearOff.CodBen_psd
                End If
                Return Me._CodBen_psd_W
            End Get
        End Property

        Public ReadOnly Property MesFolha_psd() As AggregateParameter
            Get
                If Me._MesFolha_psd_W Is Nothing Then
                    Me._MesFolha_psd_W = TearOff.MesFolha_psd
                End If
                Return Me._MesFolha_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Valor_psd gets no special handling. The aggregate is built with the column name and its
        ''' parameter like every other column, and nothing here chooses a function for it; the
        ''' returned AggregateParameter is left as its constructor made it.
        ''' </summary>
        Public ReadOnly Property Valor_psd() As AggregateParameter
            Get
                If Me._Valor_psd_W Is Nothing Then
                    Me._Valor_psd_W = TearOff.Valor_psd
                End If
                Return Me._Valor_psd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_psd() As AggregateParameter
            Get
                If Me._Tipo_psd_W Is Nothing Then
                    Me._Tipo_psd_W = TearOff.Tipo_psd
                End If
                Return Me._Tipo_psd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_psd() As AggregateParameter
            Get
                If Me._UsrCad_psd_W Is Nothing Then
                    Me._UsrCad_psd_W = TearOff.UsrCad_psd
                End If
                Return Me._UsrCad_psd_W
            End Get
        End Property

        Public ReadOnly Property Data_Cad_psd() As AggregateParameter
            Get
                If Me._Data_Cad_psd_W Is Nothing Then
                    Me._Data_Cad_psd_W = TearOff.Data_Cad_psd
                End If
                Return Me._Data_Cad_psd_W
            End Get
        End Property

        Public ReadOnly Property Observacao_psd() As AggregateParameter
            Get
                If Me._Observacao_psd_W Is Nothing Then
                    Me._Observacao_psd_W = TearOff.Observacao_psd
                End If
                Return Me._Observacao_psd_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_psd() As AggregateParameter
            Get
                If Me._CodProvDesc_psd_W Is Nothing Then
                    Me._CodProvDesc_psd_W = TearOff.CodProvDesc_psd
                End If
                Return Me._CodProvDesc_psd_W
            End Get
        End Property

        Public ReadOnly Property Dirf_psd() As AggregateParameter
            Get
                If Me._Dirf_psd_W Is Nothing Then
                    Me._Dirf_psd_W = TearOff.Dirf_psd
                End If
                Return Me._Dirf_psd_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_psd() As AggregateParameter
            Get
                If Me._DataAlt_psd_W Is Nothing Then
                    Me._DataAlt_psd_W = TearOff.DataAlt_psd
                End If
                Return Me._DataAlt_psd_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_psd() As AggregateParameter
            Get
                If Me._UsrAlt_psd_W Is Nothing Then
                    Me._UsrAlt_psd_W = TearOff.UsrAlt_psd
                End If
                Return Me._UsrAlt_psd_W
            End Get
        End Property

        Public ReadOnly Property MesReferencia_psd() As AggregateParameter
            Get
                If Me._MesReferencia_psd_W Is Nothing Then
                    Me._MesReferencia_psd_W = TearOff.MesReferencia_psd
                End If
                Return Me._MesReferencia_psd_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_psd() As AggregateParameter
            Get
                If Me._CodEmp_psd_W Is Nothing Then
                    Me._CodEmp_psd_W = TearOff.CodEmp_psd
                End If
                Return Me._CodEmp_psd_W
            End Get
        End Property

        Public ReadOnly Property LocalCalculo_psd() As AggregateParameter
            Get
                If Me._LocalCalculo_psd_W Is Nothing Then
                    Me._LocalCalculo_psd_W = TearOff.LocalCalculo_psd
                End If
                Return Me._LocalCalculo_psd_W
            End Get
        End Property

        Public ReadOnly Property NumPsf_psd() As AggregateParameter
            Get
                If Me._NumPsf_psd_W Is Nothing Then
                    Me._NumPsf_psd_W = TearOff.NumPsf_psd
                End If
                Return Me._NumPsf_psd_W
            End Get
        End Property

        Public ReadOnly Property Numero_psd() As AggregateParameter
            Get
                If Me._Numero_psd_W Is Nothing Then
                    Me._Numero_psd_W = TearOff.Numero_psd
                End If
                Return Me._Numero_psd_W
            End Get
        End Property

        Public ReadOnly Property NumCapRHRes_psd() As AggregateParameter
            Get
                If Me._NumCapRHRes_psd_W Is Nothing Then
                    Me._NumCapRHRes_psd_W = TearOff.NumCapRHRes_psd
                End If
                Return Me._NumCapRHRes_psd_W
            End Get
        End Property

        Public ReadOnly Property NumRes_psd() As AggregateParameter
            Get
                If Me._NumRes_psd_W Is Nothing Then
                    Me._NumRes_psd_W = TearOff.NumRes_psd
                End If
                Return Me._NumRes_psd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query. Both steps are needed for
        ''' the same reason as in WhereClause.WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' All twenty slots are cleared, matching the fields below. A slot missed here would
            ' keep returning an aggregate that the Query no longer holds.
            Me._CodPlano_psd_W = Nothing
            Me._CodTab_psd_W = Nothing
            Me._CodBen_psd_W = Nothing
            Me._MesFolha_psd_W = Nothing
            Me._Valor_psd_W = Nothing
            Me._Tipo_psd_W = Nothing
            Me._UsrCad_psd_W = Nothing
            Me._Data_Cad_psd_W = Nothing
            Me._Observacao_psd_W = Nothing
            Me._CodProvDesc_psd_W = Nothing
            Me._Dirf_psd_W = Nothing
            Me._DataAlt_psd_W = Nothing
            Me._UsrAlt_psd_W = Nothing
            Me._MesReferencia_psd_W = Nothing
            Me._CodEmp_psd_W = Nothing
            Me._LocalCalculo_psd_W = Nothing
            Me._NumPsf_psd_W = Nothing
            Me._Numero_psd_W = Nothing
            Me._NumCapRHRes_psd_W = Nothing
            Me._NumRes_psd_W = Nothing
            ' FlushAggregateParameters acts on the whole Query, so aggregates added directly
            ' through TearOff are dropped too.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One slot per column. Nothing means that no aggregate for that column was registered
        ''' through the cached getter since creation or the last reset.
        ''' </summary>
        Private _CodPlano_psd_W As AggregateParameter = Nothing
        Private _CodTab_psd_W As AggregateParameter = Nothing
        Private _CodBen_psd_W As AggregateParameter = Nothing
        Private _MesFolha_psd_W As AggregateParameter = Nothing
        Private _Valor_psd_W As AggregateParameter = Nothing
        Private _Tipo_psd_W As AggregateParameter = Nothing
        Private _UsrCad_psd_W As AggregateParameter = Nothing
        Private _Data_Cad_psd_W As AggregateParameter = Nothing
        Private _Observacao_psd_W As AggregateParameter = Nothing
        Private _CodProvDesc_psd_W As AggregateParameter = Nothing
        Private _Dirf_psd_W As AggregateParameter = Nothing
        Private _DataAlt_psd_W As AggregateParameter = Nothing
        Private _UsrAlt_psd_W As AggregateParameter = Nothing
        Private _MesReferencia_psd_W As AggregateParameter = Nothing
        Private _CodEmp_psd_W As AggregateParameter = Nothing
        Private _LocalCalculo_psd_W As AggregateParameter = Nothing
        Private _NumPsf_psd_W As AggregateParameter = Nothing
        Private _Numero_psd_W As AggregateParameter = Nothing
        Private _NumCapRHRes_psd_W As AggregateParameter = Nothing
        Private _NumRes_psd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor and read by the nested tear-off through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each getter creates and registers a new AggregateParameter on every read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter
            ''' <summary>
            ''' Keeps the owning AggregateClause, so its parameters reach the same Query that
            ''' AggregateClauseReset flushes.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPlano_psd() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no table source is passed to the query here.
                    Dim where As AggregateParameter = New AggregateParameter("CodPlano_psd", PlanoSaudeDescontos.Parameters.CodPlano_psd)
                    ' AddAggregateParameter receives only the parameter, so the column is
                    ' identified solely by the name passed as the first constructor argument.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Returned so the caller can configure the aggregate that the Query now holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds one more CodTab_psd aggregate, so two reads mean two aggregates on
            ''' the same column.
            ''' </summary>
            Public ReadOnly Property CodTab_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodTab_psd", PlanoSaudeDescontos.Parameters.CodTab_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodBen_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodBen_psd", PlanoSaudeDescontos.Parameters.CodBen_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFolha_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MesFolha_psd", PlanoSaudeDescontos.Parameters.MesFolha_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Valor_psd", PlanoSaudeDescontos.Parameters.Valor_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_psd", PlanoSaudeDescontos.Parameters.Tipo_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_psd", PlanoSaudeDescontos.Parameters.UsrCad_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Cad_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Data_Cad_psd", PlanoSaudeDescontos.Parameters.Data_Cad_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Observacao_psd", PlanoSaudeDescontos.Parameters.Observacao_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodProvDesc_psd", PlanoSaudeDescontos.Parameters.CodProvDesc_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dirf_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Dirf_psd", PlanoSaudeDescontos.Parameters.Dirf_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_psd", PlanoSaudeDescontos.Parameters.DataAlt_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAlt_psd", PlanoSaudeDescontos.Parameters.UsrAlt_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MesReferencia_psd", PlanoSaudeDescontos.Parameters.MesReferencia_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodEmp_psd", PlanoSaudeDescontos.Parameters.CodEmp_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalCalculo_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("LocalCalculo_psd", PlanoSaudeDescontos.Parameters.LocalCalculo_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPsf_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPsf_psd", PlanoSaudeDescontos.Parameters.NumPsf_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Numero_psd", PlanoSaudeDescontos.Parameters.Numero_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRHRes_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCapRHRes_psd", PlanoSaudeDescontos.Parameters.NumCapRHRes_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRes_psd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRes_psd", PlanoSaudeDescontos.Parameters.NumRes_psd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list and exposes this table's columns as join
    ''' conditions on it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' All conditions and result columns added through this clause or its tear-off go into this
        ''' JoinParameter, which JoinsProxy takes from its list.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares this clause's JoinParameter, so conditions added through either one
        ''' land in the same JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is given the JoinParameter itself, not this clause, so it never
                ' sees this clause's cached condition fields.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property
        ''' <summary>
        ''' Adds a column from the joined table to the query's result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is passed through unchanged. Nothing here checks that the joined
            ' table has such a column.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Only the joined-table result columns are cleared. JoinConditions and the cached
            ' condition fields are left as they are.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the wrapped join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The shared dictionary is cleared first and then each cached field, so the getters
            ' cannot hand back conditions the join no longer holds. Being Protected, this method
            ' can be called only from a class that derives from JoinClause.
            Me._joinparameter.JoinConditions.Clear()
            Me._CodPlano_psd_J = Nothing
            Me._CodTab_psd_J = Nothing
            Me._CodBen_psd_J = Nothing
            Me._MesFolha_psd_J = Nothing
            Me._Valor_psd_J = Nothing
            Me._Tipo_psd_J = Nothing
            Me._UsrCad_psd_J = Nothing
            Me._Data_Cad_psd_J = Nothing
            Me._Observacao_psd_J = Nothing
            Me._CodProvDesc_psd_J = Nothing
            Me._Dirf_psd_J = Nothing
            Me._DataAlt_psd_J = Nothing
            Me._UsrAlt_psd_J = Nothing
            Me._MesReferencia_psd_J = Nothing
            Me._CodEmp_psd_J = Nothing
            Me._LocalCalculo_psd_J = Nothing
            Me._NumPsf_psd_J = Nothing
            Me._Numero_psd_J = Nothing
            Me._NumCapRHRes_psd_J = Nothing
            Me._NumRes_psd_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition on this join whose reference text matches, creating and adding it
        ''' if none exists yet. Calling it again for the same column returns the existing condition
        ''' and adds no duplicate.
        ''' </summary>
        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            'Caso FromJoinClause For Nothing, reference o JoinClause diretamente
            Dim referenceText As String
            ' With no FromJoinClause, the reference is the bare column name, taken from the
            ' parameter name without "@".
            If (FromJoinClause Is Nothing) Then
                ' For "@CodPlano_psd" the key becomes "CodPlano_psd", the same key the tear-off
                ' getters use. This call and TearOff.CodPlano_psd therefore find the same stored
                ' condition.
                referenceText = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause, the reference is qualified by the other join's alias. For
                ' example, alias "p" and parameter "@CodPlano_psd" give "[p].[CodPlano_psd]".
                referenceText = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The Operand argument matters only when a new condition is made. If the key is
            ' already present, the stored condition comes back with its existing operand and the
            ' argument is ignored.
            Dim condition As JoinCondition
            ' JoinConditions is keyed by the reference text, so the bare form and the
            ' alias-qualified form of the same column are stored as two separate conditions.
            If (Me._joinparameter.JoinConditions.ContainsKey(referenceText) = True) Then
                condition = Me._joinparameter.JoinConditions(referenceText)
            Else
                ' The last argument is Nothing here. The tear-off getters pass
                ' "PlanoSaudeDescontos" in that position, so a condition made here does not carry
                ' that table name.
                condition = New JoinCondition(referenceText, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' This is cached per JoinClause instance. A JoinsProxy lookup builds a new JoinClause on
        ''' every call, but the tear-off still returns the condition already stored under the same
        ''' key.
        ''' </summary>
        Public ReadOnly Property CodPlano_psd() As JoinCondition
            Get
                If Me._CodPlano_psd_J Is Nothing Then
                    Me._CodPlano_psd_J = TearOff.CodPlano_psd
                End If
                Return Me._CodPlano_psd_J
            End Get

        End Property

        ''' <summary>
        ''' After ClearJoinConditions empties the join, a read here calls the tear-off again. It
        ''' finds no CodTab_psd key and adds a new condition with the Equal operand.
        ''' </summary>
        Public ReadOnly Property CodTab_psd() As JoinCondition
            Get
                If Me._CodTab_psd_J Is Nothing Then
                    Me._CodTab_psd_J = TearOff.CodTab_psd
                End If
                Return Me._CodTab_psd_J
            End Get

        End Property

        Public ReadOnly Property CodBen_psd() As JoinCondition
            Get
                If Me._CodBen_psd_J Is Nothing Then
                    Me._CodBen_psd_J = TearOff.CodBen_psd
                End If
                Return Me._CodBen_psd_J
            End Get

        End Property

        Public ReadOnly Property MesFolha_psd() As JoinCondition
            Get
                If Me._MesFolha_psd_J Is Nothing Then
                    Me._MesFolha_psd_J = TearOff.MesFolha_psd
                End If
                Return Me._MesFolha_psd_J
            End Get

        End Property

        Public ReadOnly Property Valor_psd() As JoinCondition
            Get
                If Me._Valor_psd_J Is Nothing Then
                    Me._Valor_psd_J = TearOff.Valor_psd
                End If
                Return Me._Valor_psd_J
            End Get

        End Property

        Public ReadOnly Property Tipo_psd() As JoinCondition
            Get
                If Me._Tipo_psd_J Is Nothing Then
                    Me._Tipo_psd_J = TearOff.Tipo_psd
                End If
                Return Me._Tipo_psd_J
            End Get

        End Property

        Public ReadOnly Property UsrCad_psd() As JoinCondition
            Get
                If Me._UsrCad_psd_J Is Nothing Then
                    Me._UsrCad_psd_J = TearOff.UsrCad_psd
                End If
                Return Me._UsrCad_psd_J
            End Get

        End Property

        Public ReadOnly Property Data_Cad_psd() As JoinCondition
            Get
                If Me._Data_Cad_psd_J Is Nothing Then
                    Me._Data_Cad_psd_J = TearOff.Data_Cad_psd
                End If
                Return Me._Data_Cad_psd_J
            End Get

        End Property

        Public ReadOnly Property Observacao_psd() As JoinCondition
            Get
                If Me._Observacao_psd_J Is Nothing Then
                    Me._Observacao_psd_J = TearOff.Observacao_psd
                End If
                Return Me._Observacao_psd_J
            End Get

        End Property

        Public ReadOnly Property CodProvDesc_psd() As JoinCondition
            Get
                If Me._CodProvDesc_psd_J Is Nothing Then
                    Me._CodProvDesc_psd_J = TearOff.CodProvDesc_psd
                End If
                Return Me._CodProvDesc_psd_J
            End Get

        End Property

        Public ReadOnly Property Dirf_psd() As JoinCondition
            Get
                If Me._Dirf_psd_J Is Nothing Then
                    Me._Dirf_psd_J = TearOff.Dirf_psd
                End If
                Return Me._Dirf_psd_J
            End Get

        End Property

        Public ReadOnly Property DataAlt_psd() As JoinCondition
            Get
                If Me._DataAlt_psd_J Is Nothing Then
                    Me._DataAlt_psd_J = TearOff.DataAlt_psd
                End If
                Return Me._DataAlt_psd_J
            End Get

        End Property

        Public ReadOnly Property UsrAlt_psd() As JoinCondition
            Get
                If Me._UsrAlt_psd_J Is Nothing Then
                    Me._UsrAlt_psd_J = TearOff.UsrAlt_psd
                End If
                Return Me._UsrAlt_psd_J
            End Get

        End Property

        Public ReadOnly Property MesReferencia_psd() As JoinCondition
            Get
                If Me._MesReferencia_psd_J Is Nothing Then
                    Me._MesReferencia_psd_J = TearOff.MesReferencia_psd
                End If
                Return Me._MesReferencia_psd_J
            End Get

        End Property

        Public ReadOnly Property CodEmp_psd() As JoinCondition
            Get
                If Me._CodEmp_psd_J Is Nothing Then
                    Me._CodEmp_psd_J = TearOff.CodEmp_psd
                End If
                Return Me._CodEmp_psd_J
            End Get

        End Property

        Public ReadOnly Property LocalCalculo_psd() As JoinCondition
            Get
                If Me._LocalCalculo_psd_J Is Nothing Then
                    Me._LocalCalculo_psd_J = TearOff.LocalCalculo_psd
                End If
                Return Me._LocalCalculo_psd_J
            End Get

        End Property

        Public ReadOnly Property NumPsf_psd() As JoinCondition
            Get
                If Me._NumPsf_psd_J Is Nothing Then
                    Me._NumPsf_psd_J = TearOff.NumPsf_psd
                End If
                Return Me._NumPsf_psd_J
            End Get

        End Property

        Public ReadOnly Property Numero_psd() As JoinCondition
            Get
                If Me._Numero_psd_J Is Nothing Then
                    Me._Numero_psd_J = TearOff.Numero_psd
                End If
                Return Me._Numero_psd_J
            End Get

        End Property

        Public ReadOnly Property NumCapRHRes_psd() As JoinCondition
            Get
                If Me._NumCapRHRes_psd_J Is Nothing Then
                    Me._NumCapRHRes_psd_J = TearOff.NumCapRHRes_psd
                End If
                Return Me._NumCapRHRes_psd_J
            End Get

        End Property

        Public ReadOnly Property NumRes_psd() As JoinCondition
            Get
                If Me._NumRes_psd_J Is Nothing Then
                    Me._NumRes_psd_J = TearOff.NumRes_psd
                End If
                Return Me._NumRes_psd_J
            End Get

        End Property


        ''' <summary>
        ''' One slot per column. Nothing means that this wrapper has not yet read the condition, not
        ''' that the join lacks one.
        ''' </summary>
        Private _CodPlano_psd_J As JoinCondition = Nothing
        Private _CodTab_psd_J As JoinCondition = Nothing
        Private _CodBen_psd_J As JoinCondition = Nothing
        Private _MesFolha_psd_J As JoinCondition = Nothing
        Private _Valor_psd_J As JoinCondition = Nothing
        Private _Tipo_psd_J As JoinCondition = Nothing
        Private _UsrCad_psd_J As JoinCondition = Nothing
        Private _Data_Cad_psd_J As JoinCondition = Nothing
        Private _Observacao_psd_J As JoinCondition = Nothing
        Private _CodProvDesc_psd_J As JoinCondition = Nothing
        Private _Dirf_psd_J As JoinCondition = Nothing
        Private _DataAlt_psd_J As JoinCondition = Nothing
        Private _UsrAlt_psd_J As JoinCondition = Nothing
        Private _MesReferencia_psd_J As JoinCondition = Nothing
        Private _CodEmp_psd_J As JoinCondition = Nothing
        Private _LocalCalculo_psd_J As JoinCondition = Nothing
        Private _NumPsf_psd_J As JoinCondition = Nothing
        Private _Numero_psd_J As JoinCondition = Nothing
        Private _NumCapRHRes_psd_J As JoinCondition = Nothing
        Private _NumRes_psd_J As JoinCondition = Nothing


        ''' <summary>
        ''' Set only in the constructor. AddJoinCondition also reads this field from another
        ''' JoinClause to take that join's alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Works directly on the JoinParameter. Unlike the where and aggregate tear-offs, each
        ''' getter here looks up an existing condition before creating one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' The argument named clause is the JoinParameter itself, and every getter reads and
            ''' writes its JoinConditions directly.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPlano_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The key is the bare column name, so repeated reads return the same condition
                    ' instead of adding duplicates.
                    If (Me._clause.JoinConditions.ContainsKey("CodPlano_psd")) Then
                        where = Me._clause.JoinConditions("CodPlano_psd")
                    Else
                        ' The last argument names this table, PlanoSaudeDescontos, as the side the
                        ' column belongs to. The condition starts with the Equal operand.
                        where = New JoinCondition("CodPlano_psd", _PlanoSaudeDescontos.Parameters.CodPlano_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        ' The new condition goes to the JoinParameter. Later reads of this getter
                        ' look it up there, from any wrapper over the same join.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This uses the same lookup-then-create pattern under the key "CodTab_psd". A
            ''' condition that AddJoinCondition added under that key is returned here unchanged.
            ''' </summary>
            Public ReadOnly Property CodTab_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodTab_psd")) Then
                        where = Me._clause.JoinConditions("CodTab_psd")
                    Else
                        where = New JoinCondition("CodTab_psd", _PlanoSaudeDescontos.Parameters.CodTab_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodBen_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodBen_psd")) Then
                        where = Me._clause.JoinConditions("CodBen_psd")
                    Else
                        where = New JoinCondition("CodBen_psd", _PlanoSaudeDescontos.Parameters.CodBen_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFolha_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("MesFolha_psd")) Then
                        where = Me._clause.JoinConditions("MesFolha_psd")
                    Else
                        where = New JoinCondition("MesFolha_psd", _PlanoSaudeDescontos.Parameters.MesFolha_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Valor_psd")) Then
                        where = Me._clause.JoinConditions("Valor_psd")
                    Else
                        where = New JoinCondition("Valor_psd", _PlanoSaudeDescontos.Parameters.Valor_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Tipo_psd")) Then
                        where = Me._clause.JoinConditions("Tipo_psd")
                    Else
                        where = New JoinCondition("Tipo_psd", _PlanoSaudeDescontos.Parameters.Tipo_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_psd")) Then
                        where = Me._clause.JoinConditions("UsrCad_psd")
                    Else
                        where = New JoinCondition("UsrCad_psd", _PlanoSaudeDescontos.Parameters.UsrCad_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Cad_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Data_Cad_psd")) Then
                        where = Me._clause.JoinConditions("Data_Cad_psd")
                    Else
                        where = New JoinCondition("Data_Cad_psd", _PlanoSaudeDescontos.Parameters.Data_Cad_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Observacao_psd")) Then
                        where = Me._clause.JoinConditions("Observacao_psd")
                    Else
                        where = New JoinCondition("Observacao_psd", _PlanoSaudeDescontos.Parameters.Observacao_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodProvDesc_psd")) Then
                        where = Me._clause.JoinConditions("CodProvDesc_psd")
                    Else
                        where = New JoinCondition("CodProvDesc_psd", _PlanoSaudeDescontos.Parameters.CodProvDesc_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dirf_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Dirf_psd")) Then
                        where = Me._clause.JoinConditions("Dirf_psd")
                    Else
                        where = New JoinCondition("Dirf_psd", _PlanoSaudeDescontos.Parameters.Dirf_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataAlt_psd")) Then
                        where = Me._clause.JoinConditions("DataAlt_psd")
                    Else
                        where = New JoinCondition("DataAlt_psd", _PlanoSaudeDescontos.Parameters.DataAlt_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("UsrAlt_psd")) Then
                        where = Me._clause.JoinConditions("UsrAlt_psd")
                    Else
                        where = New JoinCondition("UsrAlt_psd", _PlanoSaudeDescontos.Parameters.UsrAlt_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("MesReferencia_psd")) Then
                        where = Me._clause.JoinConditions("MesReferencia_psd")
                    Else
                        where = New JoinCondition("MesReferencia_psd", _PlanoSaudeDescontos.Parameters.MesReferencia_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodEmp_psd")) Then
                        where = Me._clause.JoinConditions("CodEmp_psd")
                    Else
                        where = New JoinCondition("CodEmp_psd", _PlanoSaudeDescontos.Parameters.CodEmp_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalCalculo_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("LocalCalculo_psd")) Then
                        where = Me._clause.JoinConditions("LocalCalculo_psd")
                    Else
                        where = New JoinCondition("LocalCalculo_psd", _PlanoSaudeDescontos.Parameters.LocalCalculo_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPsf_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumPsf_psd")) Then
                        where = Me._clause.JoinConditions("NumPsf_psd")
                    Else
                        where = New JoinCondition("NumPsf_psd", _PlanoSaudeDescontos.Parameters.NumPsf_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Numero_psd")) Then
                        where = Me._clause.JoinConditions("Numero_psd")
                    Else
                        where = New JoinCondition("Numero_psd", _PlanoSaudeDescontos.Parameters.Numero_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRHRes_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumCapRHRes_psd")) Then
                        where = Me._clause.JoinConditions("NumCapRHRes_psd")
                    Else
                        where = New JoinCondition("NumCapRHRes_psd", _PlanoSaudeDescontos.Parameters.NumCapRHRes_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRes_psd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumRes_psd")) Then
                        where = Me._clause.JoinConditions("NumRes_psd")
                    Else
                        where = New JoinCondition("NumRes_psd", _PlanoSaudeDescontos.Parameters.NumRes_psd, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeDescontos")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter passed to the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' A join list that hands out JoinClause wrappers by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each access builds a new JoinClause around the stored JoinParameter, so nothing cached
        ''' on a previous wrapper carries over.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains checks the alias in the base list before any wrapper is built.
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item reaches the base list's indexer. Calling this class's own Item
                    ' here would come straight back into this getter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias returns Nothing, so callers must check the result before
                    ' using it.
                    Return Nothing
                End If
            End Get
        End Property


    End Class

#End Region

#Region "Parameters"

    ''' <summary>
    ''' The ADO parameter for each column, named "@" plus the column name. GetInsertCommand strips
    ''' the "@" to get the column name, so each name must stay equal to its column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property CodPlano_psd() As UAUADODB.Parameter
            Get
                ' CriaADODBAParameter is called on every access and nothing is cached here. Each
                ' command therefore appends parameter objects obtained separately.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPlano_psd", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Integer property CodTab_psd. Size 0 is passed for fixed-length types,
        ''' and only the VarChar columns carry a size.
        ''' </summary>
        Public Shared ReadOnly Property CodTab_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTab_psd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodBen_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodBen_psd", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, matching the Date property MesFolha_psd, which ValidaDadosNotNull treats as
        ''' required.
        ''' </summary>
        Public Shared ReadOnly Property MesFolha_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFolha_psd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_psd() As UAUADODB.Parameter
            Get
                ' Valor_psd is the only parameter declared with an ADO DataTypeEnum instead of
                ' SqlDbType, and the only one given both 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_psd", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Integer property Tipo_psd.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_psd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_psd() As UAUADODB.Parameter
            Get
                ' The declared size is 8, the same as UsrAlt_psd.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_psd", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' DateTime. Data_Cad_psd is the other date that ValidaDadosNotNull requires.
        ''' </summary>
        Public Shared ReadOnly Property Data_Cad_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Cad_psd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_psd() As UAUADODB.Parameter
            Get
                ' The declared size is 250.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_psd", SqlDbType.VarChar, 250)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, matching the Short property CodProvDesc_psd, so values run from -32,768 to
        ''' 32,767.
        ''' </summary>
        Public Shared ReadOnly Property CodProvDesc_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_psd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit, matching the Boolean property Dirf_psd.
        ''' </summary>
        Public Shared ReadOnly Property Dirf_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dirf_psd", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime. AddNew and GetInfoData treat DataAlt_psd as nullable and check it with
        ''' IsColumnNull.
        ''' </summary>
        Public Shared ReadOnly Property DataAlt_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_psd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_psd", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, treated as nullable by AddNew and GetInfoData in the same way as DataAlt_psd.
        ''' </summary>
        Public Shared ReadOnly Property MesReferencia_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesReferencia_psd", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, matching the Short property CodEmp_psd.
        ''' </summary>
        Public Shared ReadOnly Property CodEmp_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_psd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LocalCalculo_psd() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property, so valid values run from 0 to 255. NumRes_psd
                ' uses the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@LocalCalculo_psd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching NumPsf_psd, which AddNew and GetInfoData treat as nullable.
        ''' </summary>
        Public Shared ReadOnly Property NumPsf_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPsf_psd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_psd() As UAUADODB.Parameter
            Get
                ' BigInt matches the Long key property Numero_psd and the LoadByPrimaryKey
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_psd", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Integer property NumCapRHRes_psd.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRHRes_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRHRes_psd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRes_psd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRes_psd", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Exposes the same names as the ColumnNames constants through instance properties, because a
    ''' COM-visible class cannot expose shared constants to COM callers.
    ''' </summary>
    <ComClass()> _
    Public Class PlanoSaudeDescontosColumnNames

        ''' <summary>
        ''' Reads the constant from PlanoSaudeDescontos.ColumnNames. The class holds no state, so
        ''' the single instance that ColumnNamesCOM caches serves every COM caller.
        ''' </summary>
        Public ReadOnly Property CodPlano_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.CodPlano_psd
            End Get
        End Property

        Public ReadOnly Property CodTab_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.CodTab_psd
            End Get
        End Property

        Public ReadOnly Property CodBen_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.CodBen_psd
            End Get
        End Property

        Public ReadOnly Property MesFolha_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.MesFolha_psd
            End Get
        End Property

        Public ReadOnly Property Valor_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Valor_psd
            End Get
        End Property

        Public ReadOnly Property Tipo_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Tipo_psd
            End Get
        End Property

        Public ReadOnly Property UsrCad_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.UsrCad_psd
            End Get
        End Property

        Public ReadOnly Property Data_Cad_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Data_Cad_psd
            End Get
        End Property

        Public ReadOnly Property Observacao_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Observacao_psd
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.CodProvDesc_psd
            End Get
        End Property

        Public ReadOnly Property Dirf_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Dirf_psd
            End Get
        End Property

        Public ReadOnly Property DataAlt_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.DataAlt_psd
            End Get
        End Property

        Public ReadOnly Property UsrAlt_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.UsrAlt_psd
            End Get
        End Property

        Public ReadOnly Property MesReferencia_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.MesReferencia_psd
            End Get
        End Property

        Public ReadOnly Property CodEmp_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.CodEmp_psd
            End Get
        End Property

        Public ReadOnly Property LocalCalculo_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.LocalCalculo_psd
            End Get
        End Property

        Public ReadOnly Property NumPsf_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.NumPsf_psd
            End Get
        End Property

        ''' <summary>
        ''' Returns the key column's name, the same text that GetPrimaryKeyFields returns as a
        ''' literal.
        ''' </summary>
        Public ReadOnly Property Numero_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.Numero_psd
            End Get
        End Property

        Public ReadOnly Property NumCapRHRes_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.NumCapRHRes_psd
            End Get
        End Property

        Public ReadOnly Property NumRes_psd() As String
            Get
                Return PlanoSaudeDescontos.ColumnNames.NumRes_psd
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 	Class used to get column/property names from the PlanoSaudeDescontos Repository.
    ''' 	When using stored procedures to create PlanoSaudeDescontos's
    ''' 	this class should be used in the following way,
    ''' 	A stored procedure created should have the same number of parameters 
    ''' 	as the Bussiness Layer requires, and the parameters must obey a pattern like, _
    ''' 	@ColumnName. Using this ColumnNames class with @ColumnName
    ''' 	will result in a unnamspaced column name. For instance, { @SomethingColumnName
    ''' 	=entity.ColumnNames.SomethingColumnName }.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Each constant equals its column name. IsColumnNull, SetColumnNull and GetField all use
        ''' these exact strings.
        ''' </summary>
        Public Const CodPlano_psd As String = "CodPlano_psd"
        Public Const CodTab_psd As String = "CodTab_psd"
        Public Const CodBen_psd As String = "CodBen_psd"
        Public Const MesFolha_psd As String = "MesFolha_psd"
        Public Const Valor_psd As String = "Valor_psd"
        Public Const Tipo_psd As String = "Tipo_psd"
        Public Const UsrCad_psd As String = "UsrCad_psd"
        Public Const Data_Cad_psd As String = "Data_Cad_psd"
        Public Const Observacao_psd As String = "Observacao_psd"
        Public Const CodProvDesc_psd As String = "CodProvDesc_psd"
        Public Const Dirf_psd As String = "Dirf_psd"
        Public Const DataAlt_psd As String = "DataAlt_psd"
        Public Const UsrAlt_psd As String = "UsrAlt_psd"
        Public Const MesReferencia_psd As String = "MesReferencia_psd"
        Public Const CodEmp_psd As String = "CodEmp_psd"
        Public Const LocalCalculo_psd As String = "LocalCalculo_psd"
        Public Const NumPsf_psd As String = "NumPsf_psd"
        ''' <summary>
        ''' GetPrimaryKeyFields and GetIdentityField return the literal "Numero_psd" rather than
        ''' this constant, so renaming the column means changing those two as well.
        ''' </summary>
        Public Const Numero_psd As String = "Numero_psd"
        Public Const NumCapRHRes_psd As String = "NumCapRHRes_psd"
        Public Const NumRes_psd As String = "NumRes_psd"

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one UAUADODB.Field per column. Each is passed to GetField together with that column's
    ''' name by the typed properties.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each slot starts as Nothing. On every read and write, the matching typed property passes
        ''' it to MyBase.GetField together with the column name.
        ''' </summary>
        Public Property CodPlano_psd() As UAUADODB.Field
            Get
                Return Me._CodPlano_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodPlano_psd = value
            End Set
        End Property
        Public Property CodTab_psd() As UAUADODB.Field
            Get
                Return Me._CodTab_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodTab_psd = value
            End Set
        End Property
        Public Property CodBen_psd() As UAUADODB.Field
            Get
                Return Me._CodBen_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodBen_psd = value
            End Set
        End Property
        Public Property MesFolha_psd() As UAUADODB.Field
            Get
                Return Me._MesFolha_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._MesFolha_psd = value
            End Set
        End Property
        Public Property Valor_psd() As UAUADODB.Field
            Get
                Return Me._Valor_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Valor_psd = value
            End Set
        End Property
        Public Property Tipo_psd() As UAUADODB.Field
            Get
                Return Me._Tipo_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Tipo_psd = value
            End Set
        End Property
        Public Property UsrCad_psd() As UAUADODB.Field
            Get
                Return Me._UsrCad_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsrCad_psd = value
            End Set
        End Property
        Public Property Data_Cad_psd() As UAUADODB.Field
            Get
                Return Me._Data_Cad_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Data_Cad_psd = value
            End Set
        End Property
        Public Property Observacao_psd() As UAUADODB.Field
            Get
                Return Me._Observacao_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Observacao_psd = value
            End Set
        End Property
        Public Property CodProvDesc_psd() As UAUADODB.Field
            Get
                Return Me._CodProvDesc_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodProvDesc_psd = value
            End Set
        End Property
        Public Property Dirf_psd() As UAUADODB.Field
            Get
                Return Me._Dirf_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Dirf_psd = value
            End Set
        End Property
        Public Property DataAlt_psd() As UAUADODB.Field
            Get
                Return Me._DataAlt_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataAlt_psd = value
            End Set
        End Property
        Public Property UsrAlt_psd() As UAUADODB.Field
            Get
                Return Me._UsrAlt_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsrAlt_psd = value
            End Set
        End Property
        Public Property MesReferencia_psd() As UAUADODB.Field
            Get
                Return Me._MesReferencia_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._MesReferencia_psd = value
            End Set
        End Property
        Public Property CodEmp_psd() As UAUADODB.Field
            Get
                Return Me._CodEmp_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodEmp_psd = value
            End Set
        End Property
        Public Property LocalCalculo_psd() As UAUADODB.Field
            Get
                Return Me._LocalCalculo_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._LocalCalculo_psd = value
            End Set
        End Property
        Public Property NumPsf_psd() As UAUADODB.Field
            Get
                Return Me._NumPsf_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumPsf_psd = value
            End Set
        End Property
        Public Property Numero_psd() As UAUADODB.Field
            Get
                Return Me._Numero_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Numero_psd = value
            End Set
        End Property
        Public Property NumCapRHRes_psd() As UAUADODB.Field
            Get
                Return Me._NumCapRHRes_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCapRHRes_psd = value
            End Set
        End Property
        Public Property NumRes_psd() As UAUADODB.Field
            Get
                Return Me._NumRes_psd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumRes_psd = value
            End Set
        End Property

        ''' <summary>
        ''' One Field per column, declared in the same order as the typed properties.
        ''' </summary>
        Private _CodPlano_psd As UAUADODB.Field
        Private _CodTab_psd As UAUADODB.Field
        Private _CodBen_psd As UAUADODB.Field
        Private _MesFolha_psd As UAUADODB.Field
        Private _Valor_psd As UAUADODB.Field
        Private _Tipo_psd As UAUADODB.Field
        Private _UsrCad_psd As UAUADODB.Field
        Private _Data_Cad_psd As UAUADODB.Field
        Private _Observacao_psd As UAUADODB.Field
        Private _CodProvDesc_psd As UAUADODB.Field
        Private _Dirf_psd As UAUADODB.Field
        Private _DataAlt_psd As UAUADODB.Field
        Private _UsrAlt_psd As UAUADODB.Field
        Private _MesReferencia_psd As UAUADODB.Field
        Private _CodEmp_psd As UAUADODB.Field
        Private _LocalCalculo_psd As UAUADODB.Field
        Private _NumPsf_psd As UAUADODB.Field
        Private _Numero_psd As UAUADODB.Field
        Private _NumCapRHRes_psd As UAUADODB.Field
        Private _NumRes_psd As UAUADODB.Field

    End Class
#End Region

    ''' <summary>
    ''' Builds a text INSERT over every column except the identity and reads the generated
    ''' Numero_psd back in the same round trip.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on every call, with a fresh set of parameters from
        ' CreateParameters, so nothing from an earlier insert stays in it.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim insertColumns As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder
        ' adCmdText makes ADO treat CommandText as SQL text rather than as a stored procedure or
        ' table name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters are appended before the loop, because the column and VALUES lists are read
        ' off cmd.Parameters in the order they were appended.
        CreateParameters(cmd)

        ' For "@CodPlano_psd" the loop appends "[CodPlano_psd]," to the columns and "?," to the
        ' values. After all 19 data columns, both strings end in a comma.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' Numero_psd is the identity column, so it gets no column and no placeholder in the
            ' INSERT list. Its value comes back through the output parameter instead.
            If parameter.Name <> Parameters.Numero_psd.Name Then
                insertColumns.Append("[")
                insertColumns.Append(parameter.Name.Replace("@", ""))
                insertColumns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim identityParamter As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Marking the parameter as output lets the value selected from SCOPE_IDENTITY() in the
        ' same batch come back into it. SCOPE_IDENTITY() returns the identity made in the current
        ' scope, so identities generated by triggers on other tables do not end up here.
        cmd.Parameters(Parameters.Numero_psd.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' The column and VALUES lists both end in a comma, which ToString(0, Length - 1) trims
        ' off. ADO binds each ? by position. With the 19 data columns there are 19 placeholders in
        ' VALUES plus the one in the trailing SELECT, matching the 20 parameters from
        ' CreateParameters. That last ? receives SCOPE_IDENTITY(), so it must line up with
        ' Numero_psd, the last parameter appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, insertColumns.ToString(0, insertColumns.Length - 1), values.ToString(0, values.Length - 1), "?")

        ' No parameter value is set here. The command goes back with names, types and the output
        ' direction only.
        Return cmd

    End Function

    ''' <summary>
    ''' Sends the full parameter set from CreateParameters to GetSQLUpdate, which produces the
    ''' UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Built fresh on every call, like the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Unlike the insert, Numero_psd stays in the set and keeps its input direction, since no
        ' output direction is set on this command.
        CreateParameters(cmd)

        ' The SQL text comes entirely from GetSQLUpdate in the base class. This method supplies
        ' only the parameter collection, in CreateParameters order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only Numero_psd. The row to delete is identified by the key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        ' Built fresh on every call.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters.Numero_psd builds a new BigInt parameter here, separate from the ones in the
        ' insert and update commands.
        cmd.Parameters.Append(Parameters.Numero_psd)

        ' CriaDeclaracaoParametros runs after the key is appended, so it sees that one parameter.
        ' The DELETE statement is appended to whatever text it returns.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE condition comes from GetWherePrimaryKey. GetPrimaryKeyFields names Numero_psd,
        ' the one parameter appended to this command.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of these appends is the binding order for the positional ? placeholders. The
    ''' INSERT text is built by walking this same collection, and GetUpdateCommand hands it to
    ''' GetSQLUpdate. Reordering the appends changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' CodPlano_psd goes first, so it is the first column in the INSERT list and binds to the
        ' first ?.
        cmd.Parameters.Append(Parameters.CodPlano_psd)
        cmd.Parameters.Append(Parameters.CodTab_psd)
        cmd.Parameters.Append(Parameters.CodBen_psd)
        cmd.Parameters.Append(Parameters.MesFolha_psd)
        cmd.Parameters.Append(Parameters.Valor_psd)
        cmd.Parameters.Append(Parameters.Tipo_psd)
        cmd.Parameters.Append(Parameters.UsrCad_psd)
        cmd.Parameters.Append(Parameters.Data_Cad_psd)
        cmd.Parameters.Append(Parameters.Observacao_psd)
        cmd.Parameters.Append(Parameters.CodProvDesc_psd)
        cmd.Parameters.Append(Parameters.Dirf_psd)
        cmd.Parameters.Append(Parameters.DataAlt_psd)
        cmd.Parameters.Append(Parameters.UsrAlt_psd)
        cmd.Parameters.Append(Parameters.MesReferencia_psd)
        cmd.Parameters.Append(Parameters.CodEmp_psd)
        cmd.Parameters.Append(Parameters.LocalCalculo_psd)
        ' Numero_psd sits between NumPsf_psd and NumCapRHRes_psd in the Parameters class. Here it
        ' is held back and appended last, so NumCapRHRes_psd follows NumPsf_psd directly.
        cmd.Parameters.Append(Parameters.NumPsf_psd)
        cmd.Parameters.Append(Parameters.NumCapRHRes_psd)
        cmd.Parameters.Append(Parameters.NumRes_psd)
        ' This must stay last, because the INSERT text places its identity placeholder after all
        ' the data columns.
        cmd.Parameters.Append(Parameters.Numero_psd)
    End Sub

    ''' <summary>
    ''' The key is the single column Numero_psd. The delete command and LoadByPrimaryKey both bind
    ''' only that column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A single-element array, so anything that builds the key condition from this list sees
        ' one column only.
        Return New String() {"Numero_psd"}
    End Function

    ''' <summary>
    ''' The same column is the identity, which is why the INSERT leaves it out and reads it back
    ''' afterwards.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Returned as a literal that matches the parameter name without "@", the one
        ' GetInsertCommand skips.
        Return "Numero_psd"
    End Function

    ''' <summary>
    ''' Moves the cursor to the row at a zero-based Index. Every call rewinds first, so reaching row
    ''' n always costs n MoveNext calls, whatever the current position.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount leaves the cursor on the last row. For example, with 5
        ' rows and Index 7, the loop runs 4 MoveNext calls from the first row and ends on the
        ' last row.
        If (Index >= Me.RowCount) Then
            ' With no rows, RowCount is 0, so any Index of 0 or more takes this branch. Rewind
            ' runs and the loop body runs zero times.
            Me.Rewind()

            ' The upper bound is RowCount - 2 because the loop starts on the first row. With one
            ' row the bound is -1, so the cursor stays on that row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub
        End If

        ' Zero and negative indexes both land on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If

        ' Only Index values from 1 to RowCount - 1 reach this point.
        Me.Rewind()

        ' For Index 3 this makes three MoveNext calls from the first row, ending on the fourth
        ' row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and then reused, so filters added through Where accumulate on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Created on first read and then kept, so every call to Where returns the same clause
            ' and its cached filters.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first access and reused, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Created on first read and kept, independently of the where clause.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Both are Nothing until first read. Neither reset method clears these fields; the resets
    ''' clear only the filters and aggregates inside the clauses.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Joins"
    ''' <summary>
    ''' The proxy is created once and registered on the Query at that moment. Joins added through it
    ''' later are held in the same list the Query already has.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing check means SetJoins runs only once per entity, on the first read.
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Holds the only proxy handed to the Query for this entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

    'Local copy of the Fields collection
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource is the table name used by every statement built here, including LoadAll,
    ''' LoadByPrimaryKey, the INSERT and the DELETE.
    ''' </summary>
    Public Sub New()
        ' Set in the constructor so that QuerySource is in place before Where, Joins or any
        ' command builder reads it.
        MyBase.QuerySource = "PlanoSaudeDescontos"
    End Sub

    Public Overrides Sub AddNew()
        ' This overload only forwards to the base. Unlike AddNew taking an info, it performs no
        ' validation and copies no values.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters and no filter. It does not apply any
    ''' conditions added through Where.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the SELECT has no placeholders.
        Dim paramList As ListDictionary = Nothing

        ' QuerySource is concatenated without brackets here, unlike LoadByPrimaryKey and the
        ' commands, which wrap it in [ and ].
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), paramList)

    End Function

    ''' <summary>
    ''' Loads the single row whose identity is Numero_psd and returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Numero_psd As Long) As Boolean

        ' The dictionary maps each parameter object to its value, and here it gets one entry.
        Dim paramList As ListDictionary = New ListDictionary
        Dim whereSql As String = String.Empty

        ' The key travels as a parameter built from Parameters.Numero_psd (BigInt), so the Long is
        ' never written into the SQL text.
        paramList.Add(_PlanoSaudeDescontos.Parameters.Numero_psd, Numero_psd)

        ' The declarations come from paramList, which at this point holds only the Numero_psd
        ' entry.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' At this point whereSql is still empty, so the text ends in "WHERE ". The primary key
        ' condition is assigned on the next step and appended only in the final LoadFromSql call.
        ' Moving that assignment after the call would send a query with an empty WHERE.
        sql &= " SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        whereSql = MyBase.GetWherePrimaryKey()

        ' The final text is the declarations, then the SELECT ending in "WHERE ", then the key
        ' condition from GetWherePrimaryKey. paramList is passed again so the key value travels
        ' with it.
        Return MyBase.LoadFromSql(sql & whereSql, paramList)

    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private colum As PlanoSaudeDescontosColumnNames
    ''' <summary>
    ''' Created on first call and reused for every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanoSaudeDescontosColumnNames

        ' The instance is created lazily, and the same one comes back on every later call.
        If colum Is Nothing Then
            colum = New PlanoSaudeDescontosColumnNames
        End If

        Return colum

    End Function


#Region "Properties"
    ''' <summary>
    ''' The typed accessors read and write through GetField without checking for NULL first. The s_
    ''' properties check IsColumnNull before reading.
    ''' </summary>
    Public Overridable Property CodPlano_psd() As Integer
        Get
            ' GetInteger converts the Field that GetField returns. The Integer type matches the
            ' Int parameter.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPlano_psd, "CodPlano_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPlano_psd, "CodPlano_psd"), Value)
        End Set
    End Property

    Public Overridable Property CodTab_psd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodTab_psd, "CodTab_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodTab_psd, "CodTab_psd"), Value)
        End Set
    End Property

    Public Overridable Property CodBen_psd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodBen_psd, "CodBen_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodBen_psd, "CodBen_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date maps to the DateTime parameter. ValidaDadosNotNull requires this column in the info.
    ''' </summary>
    Public Overridable Property MesFolha_psd() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesFolha_psd, "MesFolha_psd"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.MesFolha_psd, "MesFolha_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the adDouble parameter.
    ''' </summary>
    Public Overridable Property Valor_psd() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_psd, "Valor_psd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_psd, "Valor_psd"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_psd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_psd, "Tipo_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_psd, "Tipo_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String maps to the VarChar parameter of size 8. Nothing in this property trims a value or
    ''' checks its length.
    ''' </summary>
    Public Overridable Property UsrCad_psd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_psd, "UsrCad_psd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_psd, "UsrCad_psd"), Value)
        End Set
    End Property

    Public Overridable Property Data_Cad_psd() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Cad_psd, "Data_Cad_psd"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_Cad_psd, "Data_Cad_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String for the VarChar column of size 250. No length check happens in this property.
    ''' </summary>
    Public Overridable Property Observacao_psd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_psd, "Observacao_psd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_psd, "Observacao_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter.
    ''' </summary>
    Public Overridable Property CodProvDesc_psd() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_psd, "CodProvDesc_psd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_psd, "CodProvDesc_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean matches the Bit parameter.
    ''' </summary>
    Public Overridable Property Dirf_psd() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Dirf_psd, "Dirf_psd"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Dirf_psd, "Dirf_psd"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_psd() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_psd, "DataAlt_psd"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_psd, "DataAlt_psd"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_psd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_psd, "UsrAlt_psd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_psd, "UsrAlt_psd"), Value)
        End Set
    End Property

    Public Overridable Property MesReferencia_psd() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesReferencia_psd, "MesReferencia_psd"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.MesReferencia_psd, "MesReferencia_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter, so values run from -32,768 to 32,767.
    ''' </summary>
    Public Overridable Property CodEmp_psd() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_psd, "CodEmp_psd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_psd, "CodEmp_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property LocalCalculo_psd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.LocalCalculo_psd, "LocalCalculo_psd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.LocalCalculo_psd, "LocalCalculo_psd"), Value)
        End Set
    End Property

    Public Overridable Property NumPsf_psd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPsf_psd, "NumPsf_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPsf_psd, "NumPsf_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the identity key. It is filled from SCOPE_IDENTITY() on insert and is never copied
    ''' in by AddNew.
    ''' </summary>
    Public Overridable Property Numero_psd() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Numero_psd, "Numero_psd"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Numero_psd, "Numero_psd"), Value)
        End Set
    End Property

    Public Overridable Property NumCapRHRes_psd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRHRes_psd, "NumCapRHRes_psd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRHRes_psd, "NumCapRHRes_psd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so the range is the same as LocalCalculo_psd.
    ''' </summary>
    Public Overridable Property NumRes_psd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumRes_psd, "NumRes_psd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumRes_psd, "NumRes_psd"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"
    ''' <summary>
    ''' These string properties map NULL to an empty string and an empty string to NULL. As a
    ''' result, an empty value cannot be stored through them.
    ''' </summary>
    Public Overridable Property s_CodPlano_psd() As String
        Get
            ' The literal column name equals ColumnNames.CodPlano_psd. The null check comes before
            ' any read of the field.
            If Me.IsColumnNull("CodPlano_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPlano_psd, "CodPlano_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string becomes NULL. Any other text, including spaces, goes
            ' through SetIntegerAsString and then the typed setter.
            If Value = String.Empty Then
                Me.SetColumnNull("CodPlano_psd")
            Else
                ' For "42" the conversion yields 42 and the typed setter stores it. Text that is
                ' not a number is handled however SetIntegerAsString handles it.
                Me.CodPlano_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTab_psd() As String
        Get
            If Me.IsColumnNull("CodTab_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodTab_psd, "CodTab_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("CodTab_psd")
            Else
                Me.CodTab_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodBen_psd() As String
        Get
            If Me.IsColumnNull("CodBen_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodBen_psd, "CodBen_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("CodBen_psd")
            Else
                Me.CodBen_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesFolha_psd() As String
        Get
            If Me.IsColumnNull("MesFolha_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesFolha_psd, "MesFolha_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("MesFolha_psd")
            Else
                ' A non-empty date string is converted by SetDateTimeAsString, so the accepted
                ' format is whatever that method parses.
                Me.MesFolha_psd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_psd() As String
        Get
            If Me.IsColumnNull("Valor_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_psd, "Valor_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Valor_psd")
            Else
                ' The text goes through SetDoubleAsString before it reaches the Double property.
                Me.Valor_psd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_psd() As String
        Get
            If Me.IsColumnNull("Tipo_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_psd, "Tipo_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Tipo_psd")
            Else
                Me.Tipo_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_psd() As String
        Get
            If Me.IsColumnNull("UsrCad_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_psd, "UsrCad_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("UsrCad_psd")
            Else
                ' UsrCad_psd and UsrAlt_psd both go through SetStringAsString before they reach
                ' the String property.
                Me.UsrCad_psd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_Cad_psd() As String
        Get
            If Me.IsColumnNull("Data_Cad_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Cad_psd, "Data_Cad_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Data_Cad_psd")
            Else
                Me.Data_Cad_psd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_psd() As String
        Get
            If Me.IsColumnNull("Observacao_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_psd, "Observacao_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Observacao_psd")
            Else
                Me.Observacao_psd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodProvDesc_psd() As String
        Get
            If Me.IsColumnNull("CodProvDesc_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_psd, "CodProvDesc_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("CodProvDesc_psd")
            Else
                Me.CodProvDesc_psd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dirf_psd() As String
        Get
            If Me.IsColumnNull("Dirf_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Dirf_psd, "Dirf_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Dirf_psd")
            Else
                ' The text goes through SetBooleanAsString before it reaches the Boolean property.
                Me.Dirf_psd = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_psd() As String
        Get
            If Me.IsColumnNull("DataAlt_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_psd, "DataAlt_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("DataAlt_psd")
            Else
                Me.DataAlt_psd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_psd() As String
        Get
            If Me.IsColumnNull("UsrAlt_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_psd, "UsrAlt_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("UsrAlt_psd")
            Else
                Me.UsrAlt_psd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesReferencia_psd() As String
        Get
            If Me.IsColumnNull("MesReferencia_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesReferencia_psd, "MesReferencia_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("MesReferencia_psd")
            Else
                Me.MesReferencia_psd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmp_psd() As String
        Get
            If Me.IsColumnNull("CodEmp_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_psd, "CodEmp_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("CodEmp_psd")
            Else
                Me.CodEmp_psd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LocalCalculo_psd() As String
        Get
            If Me.IsColumnNull("LocalCalculo_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.LocalCalculo_psd, "LocalCalculo_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("LocalCalculo_psd")
            Else
                ' SetByteAsString produces the Byte, so only values from 0 to 255 can reach the
                ' typed setter.
                Me.LocalCalculo_psd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPsf_psd() As String
        Get
            If Me.IsColumnNull("NumPsf_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPsf_psd, "NumPsf_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("NumPsf_psd")
            Else
                Me.NumPsf_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Numero_psd() As String
        Get
            If Me.IsColumnNull("Numero_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Numero_psd, "Numero_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("Numero_psd")
            Else
                ' Writing here sets the identity column in the loaded row, which AddNew with an
                ' info never does.
                Me.Numero_psd = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRHRes_psd() As String
        Get
            If Me.IsColumnNull("NumCapRHRes_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRHRes_psd, "NumCapRHRes_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("NumCapRHRes_psd")
            Else
                Me.NumCapRHRes_psd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRes_psd() As String
        Get
            If Me.IsColumnNull("NumRes_psd") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumRes_psd, "NumRes_psd"))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull("NumRes_psd")
            Else
                Me.NumRes_psd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Validação"
    ''' <summary>
    ''' Insert, Alter and AddNew all run this before changing anything, so an invalid info leaves
    ''' both the recordset and the table as they were.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo)
        Try
            ' ValidaDadosNotNull is the only check run here, so all the required-field rules live
            ' in that method.
            ValidaDadosNotNull(objPlanoSaudeDescontosInfo)


        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDelete(ByVal Numero_psd As Long)
    End Sub

    ''' <summary>
    ''' Collects the name of every required column that is unset, then throws once for all of them.
    ''' This lets the caller see every missing field in a single error.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo)
        ' Names accumulate in this string. If it is still empty at the end, every check passed.
        Dim errorMesage As String = ""
        Try
            ' #12:00:00 AM# is the default Date value, midnight on 1/1/0001, which is what an
            ' unassigned Date holds. Only that exact value counts as missing; any other date, even
            ' at midnight, passes.
            If objPlanoSaudeDescontosInfo.MesFolha_psd = #12:00:00 AM# Then
                errorMesage &= "MesFolha_psd,"
            End If

            ' Only Nothing fails this check. An empty string passes, although the s_UsrCad_psd
            ' setter would store such a value as NULL.
            If objPlanoSaudeDescontosInfo.UsrCad_psd Is Nothing Then
                errorMesage &= "UsrCad_psd,"
            End If

            If objPlanoSaudeDescontosInfo.Data_Cad_psd = #12:00:00 AM# Then
                errorMesage &= "Data_Cad_psd,"
            End If

            ' The message lists names with a trailing comma. For example, a missing MesFolha_psd
            ' and Data_Cad_psd give "MesFolha_psd,Data_Cad_psd,".
            If errorMesage <> "" Then
                ' The first argument is empty and the second is the comma-ended list of names.
                Throw New ExceptionValoresInvalidos("", errorMesage)
            End If

        Catch ex As Exception
            ' The exception is rethrown as is, so the caller receives the
            ' ExceptionValoresInvalidos itself.
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Validates the info, then writes it into the loaded recordset without touching the database.
    ''' If a row with the same key is already loaded, that row is overwritten; otherwise a new row
    ''' is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo)
        Try
            ' Validation comes first, so a missing required field throws before any row is added
            ' or changed.
            ValidaDados(objPlanoSaudeDescontosInfo)

            ' On an empty recordset the key lookup is skipped and a row is added straight away.
            If (Me.RowCount <> 0) Then
                ' Searches the loaded rows using the info's key and leaves the cursor where the
                ' search ends.
                FindByPrimaryKey(objPlanoSaudeDescontosInfo)
                ' FindByPrimaryKey leaves the cursor on the matching row when one exists. The
                ' assignments below then overwrite that row in place, so calling this twice with
                ' the same key does not produce two rows.
                If (Me.DefaultView.EOF = True) Then
                    ' EOF means no loaded row matched, so a new row is added and then filled
                    ' below.
                    MyBase.AddNew()
                End If
            Else
                ' Nothing is loaded, so there is no row to overwrite.
                MyBase.AddNew()
            End If
            ' Numero_psd is never copied from the info here. A newly added row gets its key only
            ' from the insert, and an overwritten row keeps the key it already had.
            Me.CodPlano_psd = objPlanoSaudeDescontosInfo.CodPlano_psd

            ' This is the pattern for nullable columns. A NULL in the info becomes a NULL in the
            ' row rather than the typed property's value. Columns assigned without such a check
            ' are copied through the typed property directly.
            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().CodTab_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().CodTab_psd)
            Else
                Me.CodTab_psd = objPlanoSaudeDescontosInfo.CodTab_psd
            End If
            ' CodBen_psd has no null check, so it is copied through the typed property whatever
            ' the info's null state.
            Me.CodBen_psd = objPlanoSaudeDescontosInfo.CodBen_psd
            Me.MesFolha_psd = objPlanoSaudeDescontosInfo.MesFolha_psd
            Me.Valor_psd = objPlanoSaudeDescontosInfo.Valor_psd
            Me.Tipo_psd = objPlanoSaudeDescontosInfo.Tipo_psd
            ' UsrCad_psd is copied without a null check. ValidaDadosNotNull has already rejected
            ' Nothing.
            Me.UsrCad_psd = objPlanoSaudeDescontosInfo.UsrCad_psd
            Me.Data_Cad_psd = objPlanoSaudeDescontosInfo.Data_Cad_psd

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().Observacao_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().Observacao_psd)
            Else
                Me.Observacao_psd = objPlanoSaudeDescontosInfo.Observacao_psd
            End If

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().CodProvDesc_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().CodProvDesc_psd)
            Else
                Me.CodProvDesc_psd = objPlanoSaudeDescontosInfo.CodProvDesc_psd
            End If
            ' Dirf_psd is copied without a null check, so its Boolean value always lands in the
            ' row.
            Me.Dirf_psd = objPlanoSaudeDescontosInfo.Dirf_psd

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().DataAlt_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().DataAlt_psd)
            Else
                Me.DataAlt_psd = objPlanoSaudeDescontosInfo.DataAlt_psd
            End If

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().UsrAlt_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().UsrAlt_psd)
            Else
                Me.UsrAlt_psd = objPlanoSaudeDescontosInfo.UsrAlt_psd
            End If

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().MesReferencia_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().MesReferencia_psd)
            Else
                Me.MesReferencia_psd = objPlanoSaudeDescontosInfo.MesReferencia_psd
            End If
            ' CodEmp_psd and LocalCalculo_psd are copied without null checks.
            Me.CodEmp_psd = objPlanoSaudeDescontosInfo.CodEmp_psd
            Me.LocalCalculo_psd = objPlanoSaudeDescontosInfo.LocalCalculo_psd

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumPsf_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumPsf_psd)
            Else
                Me.NumPsf_psd = objPlanoSaudeDescontosInfo.NumPsf_psd
            End If

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumCapRHRes_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumCapRHRes_psd)
            Else
                Me.NumCapRHRes_psd = objPlanoSaudeDescontosInfo.NumCapRHRes_psd
            End If

            If objPlanoSaudeDescontosInfo.IsColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumRes_psd) = True Then
                Me.SetColumnNull(objPlanoSaudeDescontosInfo.ColumnNames().NumRes_psd)
            Else
                Me.NumRes_psd = objPlanoSaudeDescontosInfo.NumRes_psd
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, inserts through the base class and returns the key held in the info's Numero_psd
    ''' afterwards.
    ''' </summary>
    Public Function Insert(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo) As Integer
        Try
            ' Validation runs before MyBase.Insert, so nothing is written when a required field is
            ' missing.
            ValidaDados(objPlanoSaudeDescontosInfo)

            ' The base insert receives the info object itself. The return below reads Numero_psd
            ' from that same object, not from the command's output parameter.
            MyBase.Insert(objPlanoSaudeDescontosInfo)

            ' CInt narrows the Long key to Integer. A key above 2,147,483,647 makes this line
            ' throw OverflowException after the row has already been inserted.
            Return CInt(objPlanoSaudeDescontosInfo.Numero_psd)
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Validates the info and updates through the base class, using the statement produced by
    ''' GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo)
        Try
            ' Validation runs before the base update, so nothing is written when a required field
            ' is missing.
            ValidaDados(objPlanoSaudeDescontosInfo)

            ' MyBase.Alter receives the info, and this method adds only the validation in front of
            ' it.
            MyBase.Alter(objPlanoSaudeDescontosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes by key alone by wrapping the number in an otherwise empty info object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Numero_psd As Long)
        Try
            ValidaDelete(Numero_psd)

            ' Only Numero_psd is set here. The delete command appends and binds no other
            ' parameter, so no other field is needed.
            Dim objPlanoSaudeDescontosInfoLocal As New PlanoSaudeDescontosInfo
            objPlanoSaudeDescontosInfoLocal.Numero_psd = Numero_psd
            ' Me.Delete resolves to the overload taking an info, which deletes the table row and
            ' then the loaded copy.
            Me.Delete(objPlanoSaudeDescontosInfoLocal)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row from the table, then removes the matching row from the loaded recordset so
    ''' the loaded data matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo)
        Dim objPlanoSaudeDescontos As PlanoSaudeDescontos = New PlanoSaudeDescontos
        Try
            ValidaDelete(objPlanoSaudeDescontosInfo.Numero_psd)

            ' The database delete runs first. The local row is removed only if that call returns
            ' without throwing.
            MyBase.Delete(objPlanoSaudeDescontosInfo)

            ' With nothing loaded there is no local copy to remove.
            If (Me.RowCount <> 0) Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
                ' put back at the end.
                Me.ArmazenarPosicaoEFiltro()
                ' A new info holding only the key makes the search match on Numero_psd alone.
                Dim objPlanoSaudeDescontosLocal As PlanoSaudeDescontosInfo = New PlanoSaudeDescontosInfo
                ' Only the key is copied, so the search ignores every other field of the caller's
                ' info.
                objPlanoSaudeDescontosLocal.Numero_psd = objPlanoSaudeDescontosInfo.Numero_psd
                Me.FindByPrimaryKey(objPlanoSaudeDescontosLocal)
                ' The deleted key may not be among the loaded rows. In that case the recordset is
                ' left unchanged.
                If Me.DefaultView.EOF = False Then
                    ' Deletes the row under the cursor, which FindByPrimaryKey has just placed on
                    ' the match.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The local removal is accepted at once, because the table row is already
                    ' gone.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a match was found, so the saved position and filter come
                ' back in both cases.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As PlanoSaudeDescontosInfo
        ' A new info is made on every call, so changes to it do not reach the loaded row.
        Dim objPlanoSaudeDescontosInfo As PlanoSaudeDescontosInfo = New PlanoSaudeDescontosInfo

        ' This condition is false when BOF or EOF is true, that is, when there is no current
        ' row. In that case the returned info is blank.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' CodPlano_psd is copied without a null check.
            objPlanoSaudeDescontosInfo.CodPlano_psd = Me.CodPlano_psd
            ' For a NULL column the matching info property is not assigned and keeps whatever the
            ' new info object starts with.
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.CodTab_psd) Then
                objPlanoSaudeDescontosInfo.CodTab_psd = Me.CodTab_psd
            End If
            ' Columns without a null check are copied straight through the typed properties.
            objPlanoSaudeDescontosInfo.CodBen_psd = Me.CodBen_psd
            objPlanoSaudeDescontosInfo.MesFolha_psd = Me.MesFolha_psd
            objPlanoSaudeDescontosInfo.Valor_psd = Me.Valor_psd
            objPlanoSaudeDescontosInfo.Tipo_psd = Me.Tipo_psd
            objPlanoSaudeDescontosInfo.UsrCad_psd = Me.UsrCad_psd
            objPlanoSaudeDescontosInfo.Data_Cad_psd = Me.Data_Cad_psd
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.Observacao_psd) Then
                objPlanoSaudeDescontosInfo.Observacao_psd = Me.Observacao_psd
            End If
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.CodProvDesc_psd) Then
                objPlanoSaudeDescontosInfo.CodProvDesc_psd = Me.CodProvDesc_psd
            End If
            ' Dirf_psd is copied without a null check, as in AddNew.
            objPlanoSaudeDescontosInfo.Dirf_psd = Me.Dirf_psd
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.DataAlt_psd) Then
                objPlanoSaudeDescontosInfo.DataAlt_psd = Me.DataAlt_psd
            End If
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.UsrAlt_psd) Then
                objPlanoSaudeDescontosInfo.UsrAlt_psd = Me.UsrAlt_psd
            End If
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.MesReferencia_psd) Then
                objPlanoSaudeDescontosInfo.MesReferencia_psd = Me.MesReferencia_psd
            End If
            objPlanoSaudeDescontosInfo.CodEmp_psd = Me.CodEmp_psd
            ' CodEmp_psd and LocalCalculo_psd are copied directly, the same columns that AddNew
            ' copies without checks.
            objPlanoSaudeDescontosInfo.LocalCalculo_psd = Me.LocalCalculo_psd
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.NumPsf_psd) Then
                objPlanoSaudeDescontosInfo.NumPsf_psd = Me.NumPsf_psd
            End If
            ' Numero_psd is copied out here, even though AddNew never copies it back in.
            objPlanoSaudeDescontosInfo.Numero_psd = Me.Numero_psd
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.NumCapRHRes_psd) Then
                objPlanoSaudeDescontosInfo.NumCapRHRes_psd = Me.NumCapRHRes_psd
            End If
            If Not Me.IsColumnNull(_PlanoSaudeDescontos.ColumnNames.NumRes_psd) Then
                objPlanoSaudeDescontosInfo.NumRes_psd = Me.NumRes_psd
            End If
        End If
        ' With no current row, this is the blank info built at the top.
        Return objPlanoSaudeDescontosInfo

    End Function
#End Region

End Class
