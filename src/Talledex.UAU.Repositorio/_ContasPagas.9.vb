' Builds query pieces for the _ContasPagas entity: equality filters in
' WhereClause.TearOffWhereParameter and cached aggregate parameters in AggregateClause. Reading a
' where property creates a WhereParameter from the same-named ColumnNames and Parameters entries
' with an Equal operand. It registers that parameter on the entity's Query against its QuerySource
' and returns it, so the caller can then set the value or change the operand. Registration happens
' inside the getter, so the number of reads sets the number of conditions. AggregateClause keeps
' the entity it was built with and creates one TearOffAggregateParameter on demand. It stores each
' column's AggregateParameter in its own field, so later reads return the stored one instead of
' asking the tear-off again.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each property in this class builds an equality filter on one column. It pairs
            ''' the ColumnNames entry with the Parameters entry of the same name, so both must
            ''' change together when a column is renamed.
            ''' </summary>
            Public ReadOnly Property DataConfDt_Pag() As WhereParameter
                Get
                    ' The operand starts as Equal. The returned WhereParameter is how the
                    ' caller supplies the compared value or picks another operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConfDt_Pag, Parameters.DataConfDt_Pag, WhereParameter.Operand.Equal)
                    ' This Get has a side effect: every read adds the parameter to the
                    ' entity's query. Reading DataConfDt_Pag twice, even just to inspect it,
                    ' leaves two conditions on the same column. Read it once and keep the
                    ' returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the parameter that was just passed to
                    ' AddWhereParemeter. The Equal operand chosen at construction stays in effect
                    ' unless the caller changes it through this returned object.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filters on DataConfVl_Pag with the same construction as DataConfDt_Pag: one
            ''' ColumnNames entry, one Parameters entry and Equal as the starting operand.
            ''' </summary>
            Public ReadOnly Property DataConfVl_Pag() As WhereParameter
                Get
                    ' Both name arguments come from the DataConfVl_Pag members. If either pointed
                    ' at a different column, the condition would compare this column against
                    ' another column's parameter, or the reverse.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConfVl_Pag, Parameters.DataConfVl_Pag, WhereParameter.Operand.Equal)
                    ' Same side effect as DataConfDt_Pag: each read adds one more condition on
                    ' this column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The getter keeps no reference to the parameter it made, so this returned
                    ' object is the caller's only handle on the condition now sitting in the
                    ' query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DataConfQdade_Pag. Like every where property here it has no backing field,
            ''' so nothing links one read to the next except the entries already added to Query.
            ''' </summary>
            Public ReadOnly Property DataConfQdade_Pag() As WhereParameter
                Get
                    ' A new WhereParameter is created on each read. No earlier one for this column
                    ' is looked up or reused.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConfQdade_Pag, Parameters.DataConfQdade_Pag, WhereParameter.Operand.Equal)
                    ' Each read adds another condition on this column. Keep the returned
                    ' object rather than reading the property again to change it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The parameter is returned after it has been registered. Discarding the
                    ' result does not undo the condition it added.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on ObsPag_Pag. Being ReadOnly, the property cannot be assigned, so the
            ''' compared value can only be set on the object it returns.
            ''' </summary>
            Public ReadOnly Property ObsPag_Pag() As WhereParameter
                Get
                    ' Each read adds another Equal condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsPag_Pag, Parameters.ObsPag_Pag, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource is passed with the parameter. The new condition
                    ' joins whatever conditions earlier reads of any column on this entity already
                    ' placed in Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returned as registered, with the Equal operand from the line above.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on ObsEntreg_Pag, built and registered exactly as ObsPag_Pag is.
            ''' </summary>
            Public ReadOnly Property ObsEntreg_Pag() As WhereParameter
                Get
                    ' The ColumnNames and Parameters members share the property's name. Renaming
                    ' the property alone would not change which column is filtered.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsEntreg_Pag, Parameters.ObsEntreg_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Trace: reading ObsEntreg_Pag once to set a value, then again to change the
                    ' operand, puts two entries in Query. The first keeps Equal and the second
                    ' carries the new operand.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DtDocFisc_Pag.
            ''' </summary>
            Public ReadOnly Property DtDocFisc_Pag() As WhereParameter
                Get
                    ' Each read adds a condition. For a date range, read once per bound and
                    ' change the operand on each returned object, since both reads stay in the
                    ' query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtDocFisc_Pag, Parameters.DtDocFisc_Pag, WhereParameter.Operand.Equal)
                    ' Registration comes before the return, so even a caller that only reads the
                    ' property, for example in a debugger watch, has already changed the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned parameter is where a second operand, such as the upper bound of
                    ' a range, is set after a separate read.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on NumFiscal_Pag.
            ''' </summary>
            Public ReadOnly Property NumFiscal_Pag() As WhereParameter
                Get
                    ' Each read adds one more condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFiscal_Pag, Parameters.NumFiscal_Pag, WhereParameter.Operand.Equal)
                    ' Trace: three reads of NumFiscal_Pag run New three times and call
                    ' AddWhereParemeter three times, leaving three separate parameters for this
                    ' column in Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Each of those three reads returns its own parameter. Changing one does not
                    ' change the other two.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on NumCot_Pag, using the same lookup pairing as the properties above.
            ''' </summary>
            Public ReadOnly Property NumCot_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_Pag, Parameters.NumCot_Pag, WhereParameter.Operand.Equal)
                    ' No check for an existing condition on NumCot_Pag is made before adding, so
                    ' duplicates are possible whenever the property is read more than once.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on EndEntr_Pag.
            ''' </summary>
            Public ReadOnly Property EndEntr_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EndEntr_Pag, Parameters.EndEntr_Pag, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both reached through _clause._entity. The
                    ' condition lands on whichever entity that clause holds when the property is
                    ' read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on Endpag_Pag. Its member names keep this exact casing in both ColumnNames
            ''' and Parameters.
            ''' </summary>
            Public ReadOnly Property Endpag_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Endpag_Pag, Parameters.Endpag_Pag, WhereParameter.Operand.Equal)
                    ' Added to the query on read, like the others; the returned object is used to
                    ' supply the compared value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on CodMed_Pag.
            ''' </summary>
            Public ReadOnly Property CodMed_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_Pag, Parameters.CodMed_Pag, WhereParameter.Operand.Equal)
                    ' Nothing here validates the value later set on the parameter. Its type and
                    ' range are checked, if at all, by whatever builds the final SQL from Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on Contrato_Pag.
            ''' </summary>
            Public ReadOnly Property Contrato_Pag() As WhereParameter
                Get
                    ' Each read adds another Equal condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Pag, Parameters.Contrato_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on EmpPaga_Pag. EmpFatura_Pag below is a separate column with its own lookup
            ''' entries, so filtering one does not filter the other.
            ''' </summary>
            Public ReadOnly Property EmpPaga_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpPaga_Pag, Parameters.EmpPaga_Pag, WhereParameter.Operand.Equal)
                    ' Registered on the entity's Query against its QuerySource before being
                    ' returned.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on EmpFatura_Pag.
            ''' </summary>
            Public ReadOnly Property EmpFatura_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpFatura_Pag, Parameters.EmpFatura_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on OrdemCompra_Pag.
            ''' </summary>
            Public ReadOnly Property OrdemCompra_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrdemCompra_Pag, Parameters.OrdemCompra_Pag, WhereParameter.Operand.Equal)
                    ' As with each property in this tear-off, the getter does two things in order:
                    ' it builds the parameter, then adds it to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on CategProc_Pag. CategMovFin_Pag further down reads different ColumnNames
            ''' and Parameters members.
            ''' </summary>
            Public ReadOnly Property CategProc_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategProc_Pag, Parameters.CategProc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on HistLanc_Pag. HistLancPago_Pag is a distinct property with its own
            ''' entries.
            ''' </summary>
            Public ReadOnly Property HistLanc_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_Pag, Parameters.HistLanc_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on CategMovFin_Pag.
            ''' </summary>
            Public ReadOnly Property CategMovFin_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Pag, Parameters.CategMovFin_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on Anexos_pag. The lowercase "pag" suffix matches the member names used in
            ''' ColumnNames and Parameters in this call, so the spelling has to stay aligned across
            ''' all three.
            ''' </summary>
            Public ReadOnly Property Anexos_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_pag, Parameters.Anexos_pag, WhereParameter.Operand.Equal)
                    ' Each read adds another condition here too.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on NumEnt_Pag.
            ''' </summary>
            Public ReadOnly Property NumEnt_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnt_Pag, Parameters.NumEnt_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DataVencParc_Pag.
            ''' </summary>
            Public ReadOnly Property DataVencParc_Pag() As WhereParameter
                Get
                    ' Each read adds a condition. For a range on this date, use one read per
                    ' bound, as both remain in the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencParc_Pag, Parameters.DataVencParc_Pag, WhereParameter.Operand.Equal)
                    ' Trace for a range: read once and set the lower bound with a greater-or-equal
                    ' operand, then read again and set the upper bound. The query then holds
                    ' exactly these two conditions on this column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on HistLancPago_Pag.
            ''' </summary>
            Public ReadOnly Property HistLancPago_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPago_Pag, Parameters.HistLancPago_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on AutenticaPgtoElet_Pag.
            ''' </summary>
            Public ReadOnly Property AutenticaPgtoElet_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AutenticaPgtoElet_Pag, Parameters.AutenticaPgtoElet_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on TipoPagParc_pag, with lowercase "pag" in the property and both member
            ''' names.
            ''' </summary>
            Public ReadOnly Property TipoPagParc_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPagParc_pag, Parameters.TipoPagParc_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on StatusBoleto_pag.
            ''' </summary>
            Public ReadOnly Property StatusBoleto_pag() As WhereParameter
                Get
                    ' Each read adds another condition. Reading it in a loop to try several
                    ' statuses leaves all of them in the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusBoleto_pag, Parameters.StatusBoleto_pag, WhereParameter.Operand.Equal)
                    ' Trace: a loop over three candidate statuses that reads this property each
                    ' time leaves three Equal conditions on the one column in Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on CodigoBarra_pag.
            ''' </summary>
            Public ReadOnly Property CodigoBarra_pag() As WhereParameter
                Get
                    ' Each read adds one more condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoBarra_pag, Parameters.CodigoBarra_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on NossoNumero_pag.
            ''' </summary>
            Public ReadOnly Property NossoNumero_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NossoNumero_pag, Parameters.NossoNumero_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DataPag_pag.
            ''' </summary>
            Public ReadOnly Property DataPag_pag() As WhereParameter
                Get
                    ' Each read adds a condition. Bounding a payment period takes two reads,
                    ' one per bound, each with its own operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPag_pag, Parameters.DataPag_pag, WhereParameter.Operand.Equal)
                    ' The Equal operand suits a single day only when the stored value and the
                    ' compared value carry the same time part. Otherwise the caller changes the
                    ' operand on the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on ConvenioConta_pag.
            ''' </summary>
            Public ReadOnly Property ConvenioConta_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ConvenioConta_pag, Parameters.ConvenioConta_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DataAprovEmissao_pag.
            ''' </summary>
            Public ReadOnly Property DataAprovEmissao_pag() As WhereParameter
                Get
                    ' Each read adds a condition. Range filters need one read per bound.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprovEmissao_pag, Parameters.DataAprovEmissao_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on UsrAprovEmissao_pag.
            ''' </summary>
            Public ReadOnly Property UsrAprovEmissao_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprovEmissao_pag, Parameters.UsrAprovEmissao_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on DataInicioCorrecao_Pag; note the capital "Pag" here, unlike its lowercase
            ''' neighbours.
            ''' </summary>
            Public ReadOnly Property DataInicioCorrecao_Pag() As WhereParameter
                Get
                    ' Each read adds another condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioCorrecao_Pag, Parameters.DataInicioCorrecao_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on IndiceReajuste_pag.
            ''' </summary>
            Public ReadOnly Property IndiceReajuste_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndiceReajuste_pag, Parameters.IndiceReajuste_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on EnviadoComoRiscoSacado_pag.
            ''' </summary>
            Public ReadOnly Property EnviadoComoRiscoSacado_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviadoComoRiscoSacado_pag, Parameters.EnviadoComoRiscoSacado_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on CodPesNovoBeneficiario_pag.
            ''' </summary>
            Public ReadOnly Property CodPesNovoBeneficiario_pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesNovoBeneficiario_pag, Parameters.CodPesNovoBeneficiario_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on PixCopiaCola_pag.
            ''' </summary>
            Public ReadOnly Property PixCopiaCola_pag() As WhereParameter
                Get
                    ' Each read adds another Equal condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PixCopiaCola_pag, Parameters.PixCopiaCola_pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filter on PixTxid_pag, the last where property in this tear-off.
            ''' </summary>
            Public ReadOnly Property PixTxid_pag() As WhereParameter
                Get
                    ' As with every property here, a second read adds a second condition on
                    ' this column. Read once and keep the result when setting both value and
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PixTxid_pag, Parameters.PixTxid_pag, WhereParameter.Operand.Equal)
                    ' Registered on read like all the properties above, then returned to the
                    ' caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region	

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored as given. Nothing here rejects a Nothing argument.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only _entity is set here. _tearOff and every cache slot keep their Nothing initial
            ' values until their first read.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Each aggregate property below reaches this property only on its own first read, so the
        ''' tear-off is built no earlier than the first aggregate property read on this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The tear-off is created on first use and then reused. All aggregate
                ' properties of this clause draw from this one TearOffAggregateParameter,
                ' built with this clause.
                If _tearOff Is Nothing Then
                    ' The tear-off is created with Me and stored in an instance field, so each
                    ' AggregateClause gets its own tear-off and two clauses never share one.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' Later reads skip the Nothing test's body and return the stored tear-off.
                Return _tearOff
            End Get
        End Property

  ''' <summary>
  ''' Trace: on the first read _NumProc_Pag_W is Nothing, so TearOff runs (building the tear-off if
  ''' needed) and its NumProc_Pag result is stored. On the second read the field is set and is
  ''' returned directly.
  ''' </summary>
  Public ReadOnly Property NumProc_Pag() As AggregateParameter 
   Get
    ' Unlike the where properties, this getter caches its result. Only the first
    ' read goes to TearOff, and later reads return the same AggregateParameter.
    ' Settings made on it through one read are still there on the next.
    If _NumProc_Pag_W Is Nothing Then
	    ' If TearOff.NumProc_Pag returned Nothing, the slot would stay Nothing and the next read
	    ' would call the tear-off again. Caching holds only once a non-Nothing value comes back.
	    _NumProc_Pag_W = TearOff.NumProc_Pag
    End If
    Return _NumProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for Empresa_pag, kept in _Empresa_pag_W.
  ''' </summary>
  Public ReadOnly Property Empresa_pag() As AggregateParameter 
   Get
    ' Cached like NumProc_Pag: only the first read reaches TearOff.
    If _Empresa_pag_W Is Nothing Then
	    _Empresa_pag_W = TearOff.Empresa_pag
    End If
    Return _Empresa_pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for NumParc_Pag, cached on first read.
  ''' </summary>
  Public ReadOnly Property NumParc_Pag() As AggregateParameter 
   Get
    If _NumParc_Pag_W Is Nothing Then
	    _NumParc_Pag_W = TearOff.NumParc_Pag
    End If
    Return _NumParc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for ObraProc_Pag.
  ''' </summary>
  Public ReadOnly Property ObraProc_Pag() As AggregateParameter 
   Get
    If _ObraProc_Pag_W Is Nothing Then
	    _ObraProc_Pag_W = TearOff.ObraProc_Pag
    End If
    Return _ObraProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for BancoProc_Pag.
  ''' </summary>
  Public ReadOnly Property BancoProc_Pag() As AggregateParameter 
   Get
    If _BancoProc_Pag_W Is Nothing Then
	    _BancoProc_Pag_W = TearOff.BancoProc_Pag
    End If
    Return _BancoProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for NumChq_Pag.
  ''' </summary>
  Public ReadOnly Property NumChq_Pag() As AggregateParameter 
   Get
    If _NumChq_Pag_W Is Nothing Then
	    _NumChq_Pag_W = TearOff.NumChq_Pag
    End If
    Return _NumChq_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for Cap_Pag.
  ''' </summary>
  Public ReadOnly Property Cap_Pag() As AggregateParameter 
   Get
    If _Cap_Pag_W Is Nothing Then
	    _Cap_Pag_W = TearOff.Cap_Pag
    End If
    Return _Cap_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for CodForn_Pag.
  ''' </summary>
  Public ReadOnly Property CodForn_Pag() As AggregateParameter 
   Get
    If _CodForn_Pag_W Is Nothing Then
	    _CodForn_Pag_W = TearOff.CodForn_Pag
    End If
    Return _CodForn_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for Conta_Pag.
  ''' </summary>
  Public ReadOnly Property Conta_Pag() As AggregateParameter 
   Get
    If _Conta_Pag_W Is Nothing Then
	    _Conta_Pag_W = TearOff.Conta_Pag
    End If
    Return _Conta_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for User_Pag.
  ''' </summary>
  Public ReadOnly Property User_Pag() As AggregateParameter 
   Get
    If _User_Pag_W Is Nothing Then
	    _User_Pag_W = TearOff.User_Pag
    End If
    Return _User_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Cached after the first read, so every caller of this clause shares one
  ''' AggregateParameter for this column.
  ''' </summary>
  Public ReadOnly Property DataProc_Pag() As AggregateParameter 
   Get
    ' The test and the store use the same field. A copied property that kept an old field name
    ' here would make two columns share one cached parameter.
    If _DataProc_Pag_W Is Nothing Then
	    _DataProc_Pag_W = TearOff.DataProc_Pag
    End If
    Return _DataProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for TipoProc_Pag.
  ''' </summary>
  Public ReadOnly Property TipoProc_Pag() As AggregateParameter 
   Get
    If _TipoProc_Pag_W Is Nothing Then
	    _TipoProc_Pag_W = TearOff.TipoProc_Pag
    End If
    Return _TipoProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for DataEmissao_Pag.
  ''' </summary>
  Public ReadOnly Property DataEmissao_Pag() As AggregateParameter 
   Get
    If _DataEmissao_Pag_W Is Nothing Then
	    _DataEmissao_Pag_W = TearOff.DataEmissao_Pag
    End If
    Return _DataEmissao_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Cached after the first read. Settings made on the returned parameter persist for
  ''' later reads of this property.
  ''' </summary>
  Public ReadOnly Property ValorProc_Pag() As AggregateParameter 
   Get
    If _ValorProc_Pag_W Is Nothing Then
	    _ValorProc_Pag_W = TearOff.ValorProc_Pag
    End If
    Return _ValorProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Aggregate for ProvisaoProc_Pag.
  ''' </summary>
  Public ReadOnly Property ProvisaoProc_Pag() As AggregateParameter 
   Get
    If _ProvisaoProc_Pag_W Is Nothing Then
	    _ProvisaoProc_Pag_W = TearOff.ProvisaoProc_Pag
    End If
    Return _ProvisaoProc_Pag_W
   End Get
  End Property

  ''' <summary>
  ''' Cached after the first read, like the other aggregate properties.
  ''' </summary>
  Public ReadOnly Property DocFiscal_Pag() As AggregateParameter 
   Get
    ' Nothing here clears a slot once it is filled, so the cached parameter lasts as long as this
    ' AggregateClause.
    If _DocFiscal_Pag_W Is Nothing Then
	    _DocFiscal_Pag_W = TearOff.DocFiscal_Pag
    End If
    Return _DocFiscal_Pag_W
   End Get
  End Property


        ''' <summary>
        ''' One cache slot per column, all starting as Nothing. A slot is filled by its
        ''' property's first read, and a Nothing slot means that property has not been read on
        ''' this AggregateClause.
        ''' </summary>
        Private _NumProc_Pag_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each slot belongs to one AggregateClause instance. A second clause starts with its own
        ''' empty slots and fills them from its own tear-off.
        ''' </summary>
        Private _Empresa_pag_W As AggregateParameter = Nothing
        Private _NumParc_Pag_W As AggregateParameter = Nothing
        Private _ObraProc_Pag_W As AggregateParameter = Nothing
        Private _BancoProc_Pag_W As AggregateParameter = Nothing
        Private _NumChq_Pag_W As AggregateParameter = Nothing
        Private _Cap_Pag_W As AggregateParameter = Nothing
        Private _CodForn_Pag_W As AggregateParameter = Nothing
        Private _Conta_Pag_W As AggregateParameter = Nothing
        Private _User_Pag_W As AggregateParameter = Nothing
        Private _DataProc_Pag_W As AggregateParameter = Nothing
        Private _TipoProc_Pag_W As AggregateParameter = Nothing
        Private _DataEmissao_Pag_W As AggregateParameter = Nothing
        Private _ValorProc_Pag_W As AggregateParameter = Nothing
        Private _ProvisaoProc_Pag_W As AggregateParameter = Nothing
        Private _DocFiscal_Pag_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The slot names follow the column name with a trailing "_W". The property that reads a
        ''' slot must use the matching name in both the Nothing test and the assignment.
        ''' </summary>
        Private _Status_Pag_W As AggregateParameter = Nothing
        Private _PrioProc_Pag_W As AggregateParameter = Nothing
        Private _UsrConfDt_Pag_W As AggregateParameter = Nothing
        Private _UsrConfVl_Pag_W As AggregateParameter = Nothing
        Private _UsrConfQdade_Pag_W As AggregateParameter = Nothing
        Private _ConfProc_Pag_W As AggregateParameter = Nothing
        Private _TipoChq_Pag_W As AggregateParameter = Nothing
        Private _ChqNome_Pag_W As AggregateParameter = Nothing
        Private _AcrescParc_Pag_W As AggregateParameter = Nothing
        Private _DescParc_Pag_W As AggregateParameter = Nothing
        Private _IntExt_Pag_W As AggregateParameter = Nothing
        Private _ObrFiscal_Pag_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Slot for DataConfDt_Pag. Its where counterpart above registers a new parameter on every
        ''' read, while this slot is filled once.
        ''' </summary>
        Private _DataConfDt_Pag_W As AggregateParameter = Nothing
        Private _DataConfVl_Pag_W As AggregateParameter = Nothing
        Private _DataConfQdade_Pag_W As AggregateParameter = Nothing
        Private _ObsPag_Pag_W As AggregateParameter = Nothing
        Private _ObsEntreg_Pag_W As AggregateParameter = Nothing
        Private _DtDocFisc_Pag_W As AggregateParameter = Nothing
        Private _NumFiscal_Pag_W As AggregateParameter = Nothing
        Private _NumCot_Pag_W As AggregateParameter = Nothing
        Private _EndEntr_Pag_W As AggregateParameter = Nothing
        Private _Endpag_Pag_W As AggregateParameter = Nothing
        Private _CodMed_Pag_W As AggregateParameter = Nothing
        Private _Contrato_Pag_W As AggregateParameter = Nothing
        Private _EmpPaga_Pag_W As AggregateParameter = Nothing
        Private _EmpFatura_Pag_W As AggregateParameter = Nothing
        Private _OrdemCompra_Pag_W As AggregateParameter = Nothing
        Private _CategProc_Pag_W As AggregateParameter = Nothing
        Private _HistLanc_Pag_W As AggregateParameter = Nothing
        Private _CategMovFin_Pag_W As AggregateParameter = Nothing
        Private _Anexos_pag_W As AggregateParameter = Nothing
        Private _NumEnt_Pag_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Slot for DataVencParc_Pag; starts as Nothing, like every slot here.
        ''' </summary>
        Private _DataVencParc_Pag_W As AggregateParameter = Nothing
        Private _HistLancPago_Pag_W As AggregateParameter = Nothing
        Private _AutenticaPgtoElet_Pag_W As AggregateParameter = Nothing
        Private _TipoPagParc_pag_W As AggregateParameter = Nothing
        Private _StatusBoleto_pag_W As AggregateParameter = Nothing
        Private _CodigoBarra_pag_W As AggregateParameter = Nothing
        Private _NossoNumero_pag_W As AggregateParameter = Nothing
        Private _DataPag_pag_W As AggregateParameter = Nothing
        Private _ConvenioConta_pag_W As AggregateParameter = Nothing
        Private _DataAprovEmissao_pag_W As AggregateParameter = Nothing
        Private _UsrAprovEmissao_pag_W As AggregateParameter = Nothing
        Private _DataInicioCorrecao_Pag_W As AggregateParameter = Nothing
        Private _IndiceReajuste_pag_W As AggregateParameter = Nothing
        Private _EnviadoComoRiscoSacado_pag_W As AggregateParameter = Nothing
        Private _CodPesNovoBeneficiario_pag_W As AggregateParameter = Nothing
        Private _PixCopiaCola_pag_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Slot for PixTxid_pag, the last cache field. _entity and _tearOff follow it.
        ''' </summary>
        Private _PixTxid_pag_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Assigned in the constructor from the entity it is given.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Stays Nothing until the TearOff property is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	

End Class
