' Adds per-column query helpers to an entity class built on SqlClientEntity. In the where clause,
' each TearOffWhereParameter property builds an Equal WhereParameter for one column, using a value
' taken from Parameters. It registers that parameter on the entity's Query against the entity's
' current QuerySource and then returns it, so reading a property is what adds the condition. In
' the aggregate clause, one TearOffAggregateParameter is created lazily per clause. Each column
' property fetches its AggregateParameter from that tear-off on first read and keeps it in a
' matching _W field. The where helpers change state on the entity's query, while the aggregate
' helpers change only fields of their own clause.
#Region "Usings"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region
Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every read of this property has a side effect: it builds a new equality
            ''' condition and adds it to the entity's query. Nothing is cached, so reading it
            ''' twice registers two conditions on CodIncINSS_PDEmp. Read it once per condition
            ''' you want, and never from a debugger watch or a logging line.
            ''' </summary>
            Public ReadOnly Property CodIncINSS_PDEmp() As WhereParameter
                Get
                    ' The column name is a string literal that must match the database column
                    ' exactly. Renaming the property does not rename the column, and a typo
                    ' here fails only when the query runs. The operand is always Equal at this
                    ' point.
                    Dim where As WhereParameter = New WhereParameter("CodIncINSS_PDEmp", Parameters.CodIncINSS_PDEmp, WhereParameter.Operand.Equal)
                    ' QuerySource is read when the getter runs, not when the query executes.
                    ' The condition is attached to whatever source the entity has at that
                    ' moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The condition was handed to the query before the caller receives it.
                    ' Ignoring or discarding the return value does not skip the condition.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This follows the same add-on-read rule as CodIncINSS_PDEmp, so each access
            ''' appends one more CodIncIRRF_PDEmp equality condition.
            ''' </summary>
            Public ReadOnly Property CodIncIRRF_PDEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodIncIRRF_PDEmp", Parameters.CodIncIRRF_PDEmp, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both reached through _clause._entity on each read.
                    ' If either changes between two reads, each condition goes to whatever the
                    ' entity held at the moment of its own read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned reference is the same object that was passed to
                    ' AddWhereParemeter one line earlier, not a second instance.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read made only to test the property, such as comparing it with Nothing in an If,
            ''' still adds a CodIncFGTS_PDEmp condition. The getter returns a newly created object
            ''' each time, so such a test tells the caller nothing about earlier reads.
            ''' </summary>
            Public ReadOnly Property CodIncFGTS_PDEmp() As WhereParameter
                Get
                    ' The value side is read from Parameters.CodIncFGTS_PDEmp on every call. The
                    ' column literal and the Parameters member carry the same spelling, and that
                    ' pairing is what ties the value to the right column.
                    Dim where As WhereParameter = New WhereParameter("CodIncFGTS_PDEmp", Parameters.CodIncFGTS_PDEmp, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, control leaves the getter before Return and the
                    ' caller gets no WhereParameter back.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Two reads meant to match either of two values still produce two Equal conditions on
            ''' ExtensaoDecisao_PDEmp. This getter offers no way to choose another operand or say
            ''' how conditions are joined.
            ''' </summary>
            Public ReadOnly Property ExtensaoDecisao_PDEmp() As WhereParameter
                Get
                    ' The operand is chosen here at construction. Every condition this property
                    ' creates therefore starts out as Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter("ExtensaoDecisao_PDEmp", Parameters.ExtensaoDecisao_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is an exact-equality match on the column. Range filters over the validity
            ''' columns are not built by this property.
            ''' </summary>
            Public ReadOnly Property InicioValidade_PDEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("InicioValidade_PDEmp", Parameters.InicioValidade_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Example: reading InicioValidade_PDEmp and then TerminoValidade_PDEmp
                    ' registers two Equal conditions, one against each validity column, and
                    ' returns a separate object for each.
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_PDEmp() As WhereParameter
                Get
                    ' The value comes from Parameters.TerminoValidade_PDEmp and never from the
                    ' InicioValidade_PDEmp parameter. The two validity columns are filtered
                    ' independently.
                    Dim where As WhereParameter = New WhereParameter("TerminoValidade_PDEmp", Parameters.TerminoValidade_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DiasTrabDescFolha_PDEmp, DiasTrabDescAdiant_PDEmp and DiasTrabDescRescisao_PDEmp
            ''' each register a condition only on their own column. Filtering on all three takes
            ''' three separate reads.
            ''' </summary>
            Public ReadOnly Property DiasTrabDescFolha_PDEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescFolha_PDEmp", Parameters.DiasTrabDescFolha_PDEmp, WhereParameter.Operand.Equal)
                    ' The condition is attached to the entity's query itself, not to this
                    ' tear-off. It outlives the returned object unless the query is changed
                    ' elsewhere.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As WhereParameter
                Get
                    ' The literal "DiasTrabDescAdiant_PDEmp" and
                    ' Parameters.DiasTrabDescAdiant_PDEmp must stay in step. Changing one without
                    ' the other pairs a column with another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescAdiant_PDEmp", Parameters.DiasTrabDescAdiant_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As WhereParameter
                Get
                    ' The same add-on-read pattern holds here. Example: a loop that reads
                    ' DiasTrabDescRescisao_PDEmp three times leaves three conditions on this
                    ' column.
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescRescisao_PDEmp", Parameters.DiasTrabDescRescisao_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_PDEmp() As WhereParameter
                Get
                    ' CapEstorno_PDEmp gets an equality condition like the others. This getter
                    ' does no check of its own for a condition already present on the column.
                    Dim where As WhereParameter = New WhereParameter("CapEstorno_PDEmp", Parameters.CapEstorno_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_PDEmp() As WhereParameter
                Get
                    ' Operand.Equal here means a whole-value match on Observacao_PDEmp. No
                    ' partial-text condition is built by this property.
                    Dim where As WhereParameter = New WhereParameter("Observacao_PDEmp", Parameters.Observacao_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is also exact equality only. Reading DataInicio_PDEmp and DataTermino_PDEmp
            ''' together gives two equality conditions, not a date range.
            ''' </summary>
            Public ReadOnly Property DataInicio_PDEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataInicio_PDEmp", Parameters.DataInicio_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Each read returns its own new object. Two reads of DataInicio_PDEmp give two
                    ' distinct references, both already registered.
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_PDEmp() As WhereParameter
                Get
                    ' The value comes from Parameters.DataTermino_PDEmp. Pairing it with
                    ' DataInicio_PDEmp gives two independent equality tests, as the summary above
                    ' notes.
                    Dim where As WhereParameter = New WhereParameter("DataTermino_PDEmp", Parameters.DataTermino_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_PDEmp() As WhereParameter
                Get
                    ' Acao_PDEmp follows the same build, register, return sequence. The order of
                    ' these three steps means the condition exists on the query before any caller
                    ' code runs.
                    Dim where As WhereParameter = New WhereParameter("Acao_PDEmp", Parameters.Acao_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_PDEmp() As WhereParameter
                Get
                    ' CodEvento_PDEmp is matched by equality only. A caller that wants a different
                    ' comparison cannot get one through this getter.
                    Dim where As WhereParameter = New WhereParameter("CodEvento_PDEmp", Parameters.CodEvento_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alocacao_PDEmp() As WhereParameter
                Get
                    ' Alocacao_PDEmp and AlocacaoDiasTrabDesc_PDEmp are separate columns. Reading
                    ' this one adds no condition on the other, even though one name begins with
                    ' the other.
                    Dim where As WhereParameter = New WhereParameter("Alocacao_PDEmp", Parameters.Alocacao_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As WhereParameter
                Get
                    ' The column literal here is the longer name "AlocacaoDiasTrabDesc_PDEmp". It
                    ' must not be shortened to match the Alocacao_PDEmp property above.
                    Dim where As WhereParameter = New WhereParameter("AlocacaoDiasTrabDesc_PDEmp", Parameters.AlocacaoDiasTrabDesc_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoHistorico_PDEmp() As WhereParameter
                Get
                    ' TipoHistorico_PDEmp gets an Equal condition taken from
                    ' Parameters.TipoHistorico_PDEmp, under the same read-adds-condition rule.
                    Dim where As WhereParameter = New WhereParameter("TipoHistorico_PDEmp", Parameters.TipoHistorico_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncImp_PDEmp() As WhereParameter
                Get
                    ' This last where helper behaves like every property above it. Each read
                    ' constructs, registers and returns one IncImp_PDEmp equality condition.
                    Dim where As WhereParameter = New WhereParameter("IncImp_PDEmp", Parameters.IncImp_PDEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region 'end of TearOff's

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored as given, with no Nothing check. Any failure from a missing
        ''' entity surfaces later, in code that uses _entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Nothing else is set in the constructor. _tearOff and every cached _W field start as
            ' Nothing and are filled only when first read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Column properties below read from TearOff only on their first access. Code that
        ''' reads TearOff members directly skips those per-column caches and does not fill them.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter

            Get
                ' The tear-off is created on first read and then reused for the life of this
                ' clause. All column properties therefore share one TearOffAggregateParameter
                ' bound to Me.
                If _tearOff Is Nothing Then
                    ' The tear-off is constructed with Me, so it is bound to this clause instance.
                    ' A second AggregateClause creates its own tear-off on its own first read.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' After the first read this returns the stored instance. Example: a first read of
                ' Num_PDEmp and a later read of Tipo_PDEmp both go through the same _tearOff.
                Return _tearOff
            End Get

        End Property

        ''' <summary>
        ''' Nothing means not created yet. The TearOff getter is the only place that assigns
        ''' this field.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Nothing is the only marker for not fetched yet, and there is no separate flag. A TearOff
        ''' member that returns Nothing therefore looks the same as a column that was never read.
        ''' </summary>
        Private _Num_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Unlike the where-clause properties, this getter caches its result. Reading Num_PDEmp
        ''' three times calls TearOff.Num_PDEmp once and returns that same object on all three
        ''' reads.
        ''' </summary>
        Public ReadOnly Property Num_PDEmp() As AggregateParameter
            Get
                ' A Nothing returned by TearOff is not remembered as an answer. The cache
                ' stays empty, and the next read asks TearOff again.
                If _Num_PDEmp_W Is Nothing Then
                    ' This line reads TearOff, so it can also create the tear-off. Example: on a
                    ' new clause, reading Num_PDEmp first runs the TearOff getter, which builds
                    ' the tear-off, and then reads its Num_PDEmp member.
                    _Num_PDEmp_W = TearOff.Num_PDEmp
                End If
                ' Later reads skip TearOff entirely and return the field. Any change TearOff would
                ' make after the first read is not seen through this property.
                Return _Num_PDEmp_W
            End Get
        End Property

        Private _CodProvDesc_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Same first-read cache as Num_PDEmp. Code that keeps the returned object sees the
        ''' same instance as every later caller of this clause.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDEmp() As AggregateParameter
            Get
                If _CodProvDesc_PDEmp_W Is Nothing Then
                    ' Like every column property here, this fills its own field only. Reading
                    ' CodProvDesc_PDEmp does not fetch or cache any other column.
                    _CodProvDesc_PDEmp_W = TearOff.CodProvDesc_PDEmp
                End If
                Return _CodProvDesc_PDEmp_W
            End Get
        End Property

        Private _CodEmp_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' CodEmp_PDEmp uses the same first-read cache. The object returned on the first read is
        ''' returned unchanged on every later read of this clause.
        ''' </summary>
        Public ReadOnly Property CodEmp_PDEmp() As AggregateParameter
            Get
                If _CodEmp_PDEmp_W Is Nothing Then
                    _CodEmp_PDEmp_W = TearOff.CodEmp_PDEmp
                End If
                Return _CodEmp_PDEmp_W
            End Get
        End Property

        Private _Descricao_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Descricao_PDEmp() As AggregateParameter
            Get
                If _Descricao_PDEmp_W Is Nothing Then
                    ' The fetch happens at most once per non-Nothing result. Example: if the first
                    ' read gets an object, the next two reads make no call to
                    ' TearOff.Descricao_PDEmp.
                    _Descricao_PDEmp_W = TearOff.Descricao_PDEmp
                End If
                Return _Descricao_PDEmp_W
            End Get
        End Property

        Private _Tipo_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Tipo_PDEmp() As AggregateParameter
            Get
                If _Tipo_PDEmp_W Is Nothing Then
                    _Tipo_PDEmp_W = TearOff.Tipo_PDEmp
                End If
                Return _Tipo_PDEmp_W
            End Get
        End Property

        Private _TipoCalculo_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' TipoCalculo_PDEmp and Tipo_PDEmp are cached in different fields. Reading one leaves the
        ''' other Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property TipoCalculo_PDEmp() As AggregateParameter
            Get
                If _TipoCalculo_PDEmp_W Is Nothing Then
                    _TipoCalculo_PDEmp_W = TearOff.TipoCalculo_PDEmp
                End If
                Return _TipoCalculo_PDEmp_W
            End Get
        End Property

        Private _QtdeValor_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeValor_PDEmp() As AggregateParameter
            Get
                If _QtdeValor_PDEmp_W Is Nothing Then
                    ' The cache is filled on demand. A clause on which QtdeValor_PDEmp is never
                    ' read never asks TearOff for it.
                    _QtdeValor_PDEmp_W = TearOff.QtdeValor_PDEmp
                End If
                Return _QtdeValor_PDEmp_W
            End Get
        End Property

        Private _Porcentual_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Porcentual_PDEmp() As AggregateParameter
            Get
                If _Porcentual_PDEmp_W Is Nothing Then
                    ' Porcentual_PDEmp follows the same pattern: check the field, fetch from
                    ' TearOff if it is Nothing, return the field.
                    _Porcentual_PDEmp_W = TearOff.Porcentual_PDEmp
                End If
                Return _Porcentual_PDEmp_W
            End Get
        End Property

        Private _BaseCalculo_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The cache is per AggregateClause instance. A second clause on the same entity
        ''' fetches and holds its own BaseCalculo_PDEmp parameter.
        ''' </summary>
        Public ReadOnly Property BaseCalculo_PDEmp() As AggregateParameter
            Get
                If _BaseCalculo_PDEmp_W Is Nothing Then
                    _BaseCalculo_PDEmp_W = TearOff.BaseCalculo_PDEmp
                End If
                Return _BaseCalculo_PDEmp_W
            End Get
        End Property

        Private _HoraExtraDSR_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property HoraExtraDSR_PDEmp() As AggregateParameter
            Get
                If _HoraExtraDSR_PDEmp_W Is Nothing Then
                    ' Each property reads and writes only its own _W field and the shared
                    ' _tearOff. The properties can therefore be read in any order.
                    _HoraExtraDSR_PDEmp_W = TearOff.HoraExtraDSR_PDEmp
                End If
                Return _HoraExtraDSR_PDEmp_W
            End Get
        End Property

        Private _PorcDSR_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property PorcDSR_PDEmp() As AggregateParameter
            Get
                If _PorcDSR_PDEmp_W Is Nothing Then
                    ' PorcDSR_PDEmp and HoraExtraDSR_PDEmp have separate caches. Reading one never
                    ' fills the other.
                    _PorcDSR_PDEmp_W = TearOff.PorcDSR_PDEmp
                End If
                Return _PorcDSR_PDEmp_W
            End Get
        End Property

        Private _RAIS_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property RAIS_PDEmp() As AggregateParameter
            Get
                If _RAIS_PDEmp_W Is Nothing Then
                    ' The field is assigned whatever TearOff.RAIS_PDEmp returns. If that is
                    ' Nothing, the next read tries again.
                    _RAIS_PDEmp_W = TearOff.RAIS_PDEmp
                End If
                Return _RAIS_PDEmp_W
            End Get
        End Property

        Private _CategDirf_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property CategDirf_PDEmp() As AggregateParameter
            Get
                If _CategDirf_PDEmp_W Is Nothing Then
                    _CategDirf_PDEmp_W = TearOff.CategDirf_PDEmp
                End If
                Return _CategDirf_PDEmp_W
            End Get
        End Property

        Private _Rescisao_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Rescisao_PDEmp() As AggregateParameter
            Get
                If _Rescisao_PDEmp_W Is Nothing Then
                    _Rescisao_PDEmp_W = TearOff.Rescisao_PDEmp
                End If
                Return _Rescisao_PDEmp_W
            End Get
        End Property

        Private _Irrf_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Irrf_PDEmp() As AggregateParameter
            Get
                If _Irrf_PDEmp_W Is Nothing Then
                    ' Irrf_PDEmp here and VerbaIrrf_PDEmp further down are distinct properties
                    ' with distinct fields. Each fetches its own TearOff member.
                    _Irrf_PDEmp_W = TearOff.Irrf_PDEmp
                End If
                Return _Irrf_PDEmp_W
            End Get
        End Property

        Private _Inss_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Inss_PDEmp() As AggregateParameter
            Get
                If _Inss_PDEmp_W Is Nothing Then
                    _Inss_PDEmp_W = TearOff.Inss_PDEmp
                End If
                Return _Inss_PDEmp_W
            End Get
        End Property

        Private _Fgts_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Fgts_PDEmp() As AggregateParameter
            Get
                If _Fgts_PDEmp_W Is Nothing Then
                    _Fgts_PDEmp_W = TearOff.Fgts_PDEmp
                End If
                Return _Fgts_PDEmp_W
            End Get
        End Property

        Private _DecTerceiro_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property DecTerceiro_PDEmp() As AggregateParameter
            Get
                If _DecTerceiro_PDEmp_W Is Nothing Then
                    ' The value is held for the life of the clause, because no getter here ever
                    ' sets a _W field back to Nothing.
                    _DecTerceiro_PDEmp_W = TearOff.DecTerceiro_PDEmp
                End If
                Return _DecTerceiro_PDEmp_W
            End Get
        End Property

        Private _Ferias_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Ferias_PDEmp() As AggregateParameter
            Get
                If _Ferias_PDEmp_W Is Nothing Then
                    _Ferias_PDEmp_W = TearOff.Ferias_PDEmp
                End If
                Return _Ferias_PDEmp_W
            End Get
        End Property

        Private _PensaoAl_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property PensaoAl_PDEmp() As AggregateParameter
            Get
                If _PensaoAl_PDEmp_W Is Nothing Then
                    _PensaoAl_PDEmp_W = TearOff.PensaoAl_PDEmp
                End If
                Return _PensaoAl_PDEmp_W
            End Get
        End Property

        Private _ContSindical_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property ContSindical_PDEmp() As AggregateParameter
            Get
                If _ContSindical_PDEmp_W Is Nothing Then
                    ' ContSindical_PDEmp follows the same lazy fetch. Its first read may be the
                    ' one that creates the tear-off if no other column was read before it.
                    _ContSindical_PDEmp_W = TearOff.ContSindical_PDEmp
                End If
                Return _ContSindical_PDEmp_W
            End Get
        End Property

        Private _BaseAdtoQuinz_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property BaseAdtoQuinz_PDEmp() As AggregateParameter
            Get
                If _BaseAdtoQuinz_PDEmp_W Is Nothing Then
                    _BaseAdtoQuinz_PDEmp_W = TearOff.BaseAdtoQuinz_PDEmp
                End If
                Return _BaseAdtoQuinz_PDEmp_W
            End Get
        End Property

        Private _AtInat_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property AtInat_PDEmp() As AggregateParameter
            Get
                If _AtInat_PDEmp_W Is Nothing Then
                    _AtInat_PDEmp_W = TearOff.AtInat_PDEmp
                End If
                Return _AtInat_PDEmp_W
            End Get
        End Property

        Private _VerbaIrrf_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property VerbaIrrf_PDEmp() As AggregateParameter
            Get
                If _VerbaIrrf_PDEmp_W Is Nothing Then
                    ' VerbaIrrf_PDEmp is fetched from the TearOff member of the same name.
                    ' Renaming one side without the other breaks the build rather than failing at
                    ' run time.
                    _VerbaIrrf_PDEmp_W = TearOff.VerbaIrrf_PDEmp
                End If
                Return _VerbaIrrf_PDEmp_W
            End Get
        End Property

        Private _VerbaDec_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property VerbaDec_PDEmp() As AggregateParameter
            Get
                If _VerbaDec_PDEmp_W Is Nothing Then
                    _VerbaDec_PDEmp_W = TearOff.VerbaDec_PDEmp
                End If
                Return _VerbaDec_PDEmp_W
            End Get
        End Property

        Private _VerbaInss_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property VerbaInss_PDEmp() As AggregateParameter
            Get
                If _VerbaInss_PDEmp_W Is Nothing Then
                    _VerbaInss_PDEmp_W = TearOff.VerbaInss_PDEmp
                End If
                Return _VerbaInss_PDEmp_W
            End Get
        End Property

        Private _Fixo_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Fixo_PDEmp() As AggregateParameter
            Get
                If _Fixo_PDEmp_W Is Nothing Then
                    ' Fixo_PDEmp uses the same first non-Nothing result rule as every column
                    ' property in this clause.
                    _Fixo_PDEmp_W = TearOff.Fixo_PDEmp
                End If
                Return _Fixo_PDEmp_W
            End Get
        End Property

        Private _ValorLimite_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property ValorLimite_PDEmp() As AggregateParameter
            Get
                If _ValorLimite_PDEmp_W Is Nothing Then
                    _ValorLimite_PDEmp_W = TearOff.ValorLimite_PDEmp
                End If
                Return _ValorLimite_PDEmp_W
            End Get
        End Property

        Private _ValorExterno_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property ValorExterno_PDEmp() As AggregateParameter
            Get
                If _ValorExterno_PDEmp_W Is Nothing Then
                    _ValorExterno_PDEmp_W = TearOff.ValorExterno_PDEmp
                End If
                Return _ValorExterno_PDEmp_W
            End Get
        End Property

        Private _Instituto_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Instituto_PDEmp() As AggregateParameter
            Get
                If _Instituto_PDEmp_W Is Nothing Then
                    ' Instituto_PDEmp is cached per clause instance. Two clauses each hold their
                    ' own parameter for this column.
                    _Instituto_PDEmp_W = TearOff.Instituto_PDEmp
                End If
                Return _Instituto_PDEmp_W
            End Get
        End Property

        Private _UsrCad_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_PDEmp() As AggregateParameter
            Get
                If _UsrCad_PDEmp_W Is Nothing Then
                    _UsrCad_PDEmp_W = TearOff.UsrCad_PDEmp
                End If
                Return _UsrCad_PDEmp_W
            End Get
        End Property

        Private _DataCad_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_PDEmp() As AggregateParameter
            Get
                If _DataCad_PDEmp_W Is Nothing Then
                    ' DataCad_PDEmp and DataAlt_PDEmp are kept in separate fields, so fetching one
                    ' does not fill the other.
                    _DataCad_PDEmp_W = TearOff.DataCad_PDEmp
                End If
                Return _DataCad_PDEmp_W
            End Get
        End Property

        Private _CodEntidade_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property CodEntidade_PDEmp() As AggregateParameter
            Get
                If _CodEntidade_PDEmp_W Is Nothing Then
                    _CodEntidade_PDEmp_W = TearOff.CodEntidade_PDEmp
                End If
                Return _CodEntidade_PDEmp_W
            End Get
        End Property

        Private _Cap_PDEmp_W As AggregateParameter = Nothing
        Public ReadOnly Property Cap_PDEmp() As AggregateParameter
            Get
                If _Cap_PDEmp_W Is Nothing Then
                    ' Cap_PDEmp is the last property in this region with a getter. It follows the
                    ' same check, fetch and return steps.
                    _Cap_PDEmp_W = TearOff.Cap_PDEmp
                End If
                Return _Cap_PDEmp_W
            End Get
        End Property

        ''' <summary>
        ''' These fields use the same convention as the cached properties above. Nothing means
        ''' the column's parameter has not been fetched from TearOff yet, and the first
        ''' non-Nothing value is kept.
        ''' </summary>
        Private _UsrAlt_PDEmp_W As AggregateParameter = Nothing
        Private _DataAlt_PDEmp_W As AggregateParameter = Nothing
        Private _Retencao_PDEmp_W As AggregateParameter = Nothing
        Private _CodTv_PDEmp_W As AggregateParameter = Nothing
        Private _CodPesFav_PDEmp_W As AggregateParameter = Nothing
        Private _ChequeNominal_PDEmp_W As AggregateParameter = Nothing
        Private _DiasTrab_PDEmp_W As AggregateParameter = Nothing
        Private _CodEventoRes_PDEmp_W As AggregateParameter = Nothing
        Private _CodEventoPonto_PDEmp_W As AggregateParameter = Nothing
        Private _Anexos_PDEmp_W As AggregateParameter = Nothing
        Private _Salario_PDEmp_W As AggregateParameter = Nothing
        Private _Natureza_PDEmp_W As AggregateParameter = Nothing
        Private _NumProcINSS_PDEmp_W As AggregateParameter = Nothing
        Private _NumProcIRRF_PDEmp_W As AggregateParameter = Nothing
        Private _NumProcFGTS_PDEmp_W As AggregateParameter = Nothing
        Private _VerbaIrrfPlr_PDEmp_W As AggregateParameter = Nothing
        Private _DiasHoras_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' These three fields carry the same CodInc column names that the where tear-off above
        ''' filters on. They hold aggregate parameters, not where conditions.
        ''' </summary>
        Private _CodIncINSS_PDEmp_W As AggregateParameter = Nothing
        Private _CodIncIRRF_PDEmp_W As AggregateParameter = Nothing
        Private _CodIncFGTS_PDEmp_W As AggregateParameter = Nothing
        Private _ExtensaoDecisao_PDEmp_W As AggregateParameter = Nothing
        Private _InicioValidade_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' InicioValidade_PDEmp and TerminoValidade_PDEmp each get their own cache field, matching
        ''' the separate where helpers for the two validity columns.
        ''' </summary>
        Private _TerminoValidade_PDEmp_W As AggregateParameter = Nothing
        Private _DiasTrabDescFolha_PDEmp_W As AggregateParameter = Nothing
        Private _DiasTrabDescAdiant_PDEmp_W As AggregateParameter = Nothing
        Private _DiasTrabDescRescisao_PDEmp_W As AggregateParameter = Nothing
        Private _CapEstorno_PDEmp_W As AggregateParameter = Nothing
        Private _Observacao_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' DataInicio_PDEmp and DataTermino_PDEmp are cached separately here, as they are filtered
        ''' separately in the where clause.
        ''' </summary>
        Private _DataInicio_PDEmp_W As AggregateParameter = Nothing
        Private _DataTermino_PDEmp_W As AggregateParameter = Nothing
        Private _Acao_PDEmp_W As AggregateParameter = Nothing
        Private _CodEvento_PDEmp_W As AggregateParameter = Nothing
        Private _Alocacao_PDEmp_W As AggregateParameter = Nothing
        Private _AlocacaoDiasTrabDesc_PDEmp_W As AggregateParameter = Nothing
        Private _TipoHistorico_PDEmp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This is the last cache field. Like the others, it starts as Nothing and is never set
        ''' back to Nothing by any getter in this class.
        ''' </summary>
        Private _IncImp_PDEmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' This is the entity handed to the constructor. It is held for the life of the clause
        ''' and is never replaced in the code shown.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

End Class
