' Builds query filters and aggregate parameters for the columns of _ModVenParcela. The nested
' TearOffWhereParameter turns a column into an equality WhereParameter on each read, and registers
' it with the owning entity's query through _clause._entity before handing it back, so reading a
' property is what changes the query. AggregateClause works the other way round: it holds one
' lazily built TearOffAggregateParameter and one cache slot per column. It asks the tear-off for a
' column's AggregateParameter only on the first read and returns the stored object afterwards. The
' where side depends on _clause and its _entity being set before any read; the aggregate side
' keeps its state in its own fields and fills them on demand.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModVenParcela
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Each property here builds a new equality filter on its column and adds it to the
            ''' entity's query before returning it. The filter is added when the property is
            ''' read, so reading the same property twice adds two filters. Keep the returned
            ''' object in a variable instead of reading the property again.
            ''' </summary>
            Public ReadOnly Property TipoPar_MvPar() As WhereParameter
                Get
                    ' Equal is the operand every filter in this class starts with. The column
                    ' name is passed as a string, so renaming the property does not change
                    ' which column is filtered.
                    Dim where As WhereParameter = New WhereParameter("TipoPar_MvPar", Parameters.TipoPar_MvPar, WhereParameter.Operand.Equal)
                    ' The query is reached through _clause and its entity. Both must be set
                    ' before any property here is read, or this line throws a null reference.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is the same instance that was just passed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as TipoPar_MvPar. Only two things differ from one property to the
            ''' next: the column string and the Parameters member, and both must name the same
            ''' column.
            ''' </summary>
            Public ReadOnly Property Qtde_MvPar() As WhereParameter
                Get
                    ' A new WhereParameter is allocated on every read, so two reads return two
                    ' distinct objects, and a change made to the first does not reach the second.
                    Dim where As WhereParameter = New WhereParameter("Qtde_MvPar", Parameters.Qtde_MvPar, WhereParameter.Operand.Equal)
                    ' QuerySource and Query are read from the entity at the moment of the call,
                    ' not when the tear-off was made, so the filter goes to whatever query the
                    ' entity holds right now.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The filter is already registered at this point, so a caller that ignores the
                    ' return value still leaves a Qtde_MvPar filter in the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading Reajuste_MvPar once in a condition and once more in its body adds
            ''' two Reajuste_MvPar filters, not one.
            ''' </summary>
            Public ReadOnly Property Reajuste_MvPar() As WhereParameter
                Get
                    ' The literal is the only link to the column; a typo here compiles and simply
                    ' filters on the misspelled name.
                    Dim where As WhereParameter = New WhereParameter("Reajuste_MvPar", Parameters.Reajuste_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A debugger watch or a logging expression that evaluates this property runs the
            ''' getter too, and adds a PlanoIdx_MvPar filter just as code would.
            ''' </summary>
            Public ReadOnly Property PlanoIdx_MvPar() As WhereParameter
                Get
                    ' The constructor takes its arguments in the order column name, parameter,
                    ' operand, as in every getter of this class.
                    Dim where As WhereParameter = New WhereParameter("PlanoIdx_MvPar", Parameters.PlanoIdx_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filters are appended in the order the properties are read, so reading Juros_MvPar
            ''' and then Amortizacao_MvPar registers them in that order.
            ''' </summary>
            Public ReadOnly Property Juros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Juros_MvPar", Parameters.Juros_MvPar, WhereParameter.Operand.Equal)
                    ' The getter does not look for an earlier filter on the same column, so
                    ' nothing here removes or merges duplicates.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off keeps no state of its own here; everything a read produces ends up in
            ''' the entity's query or in the returned object.
            ''' </summary>
            Public ReadOnly Property Amortizacao_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Amortizacao_MvPar", Parameters.Amortizacao_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property is ReadOnly, so an assignment to it does not compile; any setting has
            ''' to be made on the object it returns.
            ''' </summary>
            Public ReadOnly Property PossuiCorrecao_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PossuiCorrecao_MvPar", Parameters.PossuiCorrecao_MvPar, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, the WhereParameter built on the line above is
                    ' never returned and the caller gets no handle on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Frequencia_MvPar follows the same read-adds-filter rule; cache the result when it is
            ''' needed more than once.
            ''' </summary>
            Public ReadOnly Property Frequencia_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Frequencia_MvPar", Parameters.Frequencia_MvPar, WhereParameter.Operand.Equal)
                    ' _clause and _entity are read again on every call rather than held in a
                    ' local, so if _clause._entity is replaced between two reads, the later
                    ' filters go to the new entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The returned object is the caller's handle on the filter it has just registered.
            ''' </summary>
            Public ReadOnly Property PorcParc_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcParc_MvPar", Parameters.PorcParc_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading DtJurosComJuros_MvPar and DataIniJuros_MvPar adds two separate filters, one
            ''' per column; the names share parts but the columns stay separate.
            ''' </summary>
            Public ReadOnly Property DtJurosComJuros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtJurosComJuros_MvPar", Parameters.DtJurosComJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataIniParc_MvPar, DataIniReaj_MvPar and DataIniJuros_MvPar are three distinct
            ''' properties with three distinct column strings.
            ''' </summary>
            Public ReadOnly Property DataIniParc_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniParc_MvPar", Parameters.DataIniParc_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BuscaDtContrParc_MvPar is one of three parallel columns, with the Reaj and Juros
            ''' variants below; each adds only its own filter.
            ''' </summary>
            Public ReadOnly Property BuscaDtContrParc_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BuscaDtContrParc_MvPar", Parameters.BuscaDtContrParc_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal is used here as for every other column in this class.
            ''' </summary>
            Public ReadOnly Property DataIniReaj_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniReaj_MvPar", Parameters.DataIniReaj_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Any tear-off whose _clause points at the same clause writes to the same entity
            ''' query, so filters from several tear-offs mix in one query.
            ''' </summary>
            Public ReadOnly Property BuscaDtContrReaj_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BuscaDtContrReaj_MvPar", Parameters.BuscaDtContrReaj_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoValor_MvPar is a different column from TipoPar_MvPar at the top of this class,
            ''' and each adds only its own filter.
            ''' </summary>
            Public ReadOnly Property TipoValor_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoValor_MvPar", Parameters.TipoValor_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column string keeps the exact casing of the property name, as every getter here
            ''' does.
            ''' </summary>
            Public ReadOnly Property QtdeParcelaCalculado_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeParcelaCalculado_MvPar", Parameters.QtdeParcelaCalculado_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property before _clause is set fails on the line that adds the filter,
            ''' after the WhereParameter has been built.
            ''' </summary>
            Public ReadOnly Property DataIniJuros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniJuros_MvPar", Parameters.DataIniJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BuscaDtContrJuros_MvPar completes the Parc, Reaj and Juros set of BuscaDtContr
            ''' properties.
            ''' </summary>
            Public ReadOnly Property BuscaDtContrJuros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BuscaDtContrJuros_MvPar", Parameters.BuscaDtContrJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcSegJuros_MvPar and DataSegJuros_MvPar are separate columns, and reading both
            ''' adds two filters.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcSegJuros_MvPar", Parameters.PorcSegJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' As with every property here, keep the returned object when the filter must be
            ''' adjusted after it is added.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSegJuros_MvPar", Parameters.DataSegJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The lowercase "mvpar" suffix is part of the name string here and in the next two
            ''' properties. The string, not the property name, is what the filter carries.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_mvpar() As WhereParameter
                Get
                    ' The string passed has the same lowercase suffix as the property, and the
                    ' Parameters member is looked up under that spelling too.
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_mvpar", Parameters.CarenciaAtraso_mvpar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As WhereParameter
                Get
                    ' The same lowercase spelling is used for the column string and for the
                    ' Parameters member.
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_mvpar", Parameters.CarenciaAtrasoCorrecao_mvpar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRata_mvpar() As WhereParameter
                Get
                    ' The third of the lowercase-suffix properties; those that follow return to
                    ' the _MvPar spelling.
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosProRata_mvpar", Parameters.CobrarJurosProRata_mvpar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The QtdDifMeses properties come in three variants, Reaj, Juros and Parc, each with
            ''' its own column string.
            ''' </summary>
            Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdDifMesesDtContrReaj_MvPar", Parameters.QtdDifMesesDtContrReaj_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As WhereParameter
                Get
                    ' The Juros variant of the QtdDifMeses properties; its filter is independent
                    ' of the other two.
                    Dim where As WhereParameter = New WhereParameter("QtdDifMesesDtContrJuros_MvPar", Parameters.QtdDifMesesDtContrJuros_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As WhereParameter
                Get
                    ' The Parc variant; reading all three QtdDifMeses properties adds three
                    ' filters in read order.
                    Dim where As WhereParameter = New WhereParameter("QtdDifMesesDtContrParc_MvPar", Parameters.QtdDifMesesDtContrParc_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarJurosProRataPrimeiroMes_MvPar is a separate column from
            ''' CobrarJurosProRata_mvpar above, and the two differ in suffix casing as well.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_MvPar", Parameters.CobrarJurosProRataPrimeiroMes_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Competencia_MvPar() As WhereParameter
                Get
                    ' The literal and Parameters.Competencia_MvPar must stay in step if either is
                    ' renamed.
                    Dim where As WhereParameter = New WhereParameter("Competencia_MvPar", Parameters.Competencia_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcContrato_MvPar() As WhereParameter
                Get
                    ' TipoParcContrato_MvPar is distinct from TipoPar_MvPar despite the shared
                    ' prefix.
                    Dim where As WhereParameter = New WhereParameter("TipoParcContrato_MvPar", Parameters.TipoParcContrato_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCtp_MvPar() As WhereParameter
                Get
                    ' Reading NumCtp_MvPar adds one equality filter on that column, like every
                    ' getter here.
                    Dim where As WhereParameter = New WhereParameter("NumCtp_MvPar", Parameters.NumCtp_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemCusta_MvPar() As WhereParameter
                Get
                    ' The filter is registered before the return, so a read made only for its side
                    ' effect still changes the query.
                    Dim where As WhereParameter = New WhereParameter("OrigemCusta_MvPar", Parameters.OrigemCusta_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Cobrar properties from here down are separate columns, each with its own
            ''' equality filter.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarMulta_MvPar", Parameters.CobrarMulta_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosAtr_MvPar() As WhereParameter
                Get
                    ' CobrarJurosAtr_MvPar and CobrarJurosProRata_mvpar are different columns with
                    ' different suffix casing.
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_MvPar", Parameters.CobrarJurosAtr_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarTxAdm_MvPar() As WhereParameter
                Get
                    ' Each read allocates a fresh WhereParameter, as in the getters above.
                    Dim where As WhereParameter = New WhereParameter("CobrarTxAdm_MvPar", Parameters.CobrarTxAdm_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarImposto_MvPar() As WhereParameter
                Get
                    ' Reading CobrarImposto_MvPar twice leaves two filters on that column in the
                    ' query.
                    Dim where As WhereParameter = New WhereParameter("CobrarImposto_MvPar", Parameters.CobrarImposto_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCorrecao_MvPar() As WhereParameter
                Get
                    ' CobrarCorrecao_MvPar is a different column from PossuiCorrecao_MvPar.
                    Dim where As WhereParameter = New WhereParameter("CobrarCorrecao_MvPar", Parameters.CobrarCorrecao_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_MvPar() As WhereParameter
                Get
                    ' The column string and the Parameters member both use the uppercase CPMF
                    ' spelling.
                    Dim where As WhereParameter = New WhereParameter("CobrarCPMF_MvPar", Parameters.CobrarCPMF_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RepassarLocador_MvPar() As WhereParameter
                Get
                    ' Like the rest, this getter needs _clause._entity set before it is read.
                    Dim where As WhereParameter = New WhereParameter("RepassarLocador_MvPar", Parameters.RepassarLocador_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BegEndParc_MvPar() As WhereParameter
                Get
                    ' The last where property in this class; it follows the same build, register
                    ' and return steps.
                    Dim where As WhereParameter = New WhereParameter("BegEndParc_MvPar", Parameters.BegEndParc_MvPar, WhereParameter.Operand.Equal)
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
        ''' Stores the entity the clause belongs to. Nothing is checked here, so a Nothing
        ''' entity is stored as is.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the entity is set here. The tear-off and every cache slot start as Nothing and
            ' are filled by the getters.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is built on the first read and reused afterwards. All aggregate
        ''' properties below therefore take their parameters from one TearOffAggregateParameter
        ''' per clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The check and the assignment are not locked, so two threads reading at the same
                ' moment can each build a tear-off, and the last assignment is the one kept.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause instance.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' After the first read this is never Nothing: the New above either returns an
                ' instance or throws before the assignment.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Backing field for TearOff; it stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Unlike the where properties, these properties cache their result. The first read
        ''' asks the tear-off for the parameter, and every later read returns that same object,
        ''' so settings made on it persist between reads.
        ''' </summary>
        Public ReadOnly Property NumMven_MvPar() As AggregateParameter
            Get
                ' If TearOff.NumMven_MvPar itself returns Nothing, the slot stays Nothing and the
                ' next read asks the tear-off again.
                If _NumMven_MvPar_W Is Nothing Then
                    ' Going through the TearOff property rather than _tearOff means the first
                    ' aggregate read of any column also creates the tear-off.
                    _NumMven_MvPar_W = TearOff.NumMven_MvPar
                End If
                ' Once set, the cached object is returned even if the tear-off would now give a
                ' different one, since the slot is never cleared in this class.
                Return _NumMven_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading NumMven_MvPar and then Num_MvPar creates one tear-off and asks it
        ''' twice, once for each column.
        ''' </summary>
        Public ReadOnly Property Num_MvPar() As AggregateParameter
            Get
                If _Num_MvPar_W Is Nothing Then
                    ' If the tear-off member throws, nothing is assigned and the slot stays
                    ' Nothing, so the next read tries again.
                    _Num_MvPar_W = TearOff.Num_MvPar
                End If
                Return _Num_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching steps as NumMven_MvPar. Reading this never touches the where tear-off or
        ''' its query.
        ''' </summary>
        Public ReadOnly Property TipoPar_MvPar() As AggregateParameter
            Get
                If _TipoPar_MvPar_W Is Nothing Then
                    _TipoPar_MvPar_W = TearOff.TipoPar_MvPar
                End If
                Return _TipoPar_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Example: three reads of Qtde_MvPar call TearOff.Qtde_MvPar once; the second and third
        ''' return the slot.
        ''' </summary>
        Public ReadOnly Property Qtde_MvPar() As AggregateParameter
            Get
                If _Qtde_MvPar_W Is Nothing Then
                    _Qtde_MvPar_W = TearOff.Qtde_MvPar
                End If
                Return _Qtde_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' The cache is per clause instance, so two AggregateClause objects keep separate slots and
        ''' separate tear-offs.
        ''' </summary>
        Public ReadOnly Property Reajuste_MvPar() As AggregateParameter
            Get
                If _Reajuste_MvPar_W Is Nothing Then
                    _Reajuste_MvPar_W = TearOff.Reajuste_MvPar
                End If
                Return _Reajuste_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter reads and writes only its own slot, so filling PlanoIdx_MvPar leaves the
        ''' other slots untouched.
        ''' </summary>
        Public ReadOnly Property PlanoIdx_MvPar() As AggregateParameter
            Get
                If _PlanoIdx_MvPar_W Is Nothing Then
                    _PlanoIdx_MvPar_W = TearOff.PlanoIdx_MvPar
                End If
                Return _PlanoIdx_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' A setting made on the returned Juros_MvPar object is still there on the next read,
        ''' because the same object comes back.
        ''' </summary>
        Public ReadOnly Property Juros_MvPar() As AggregateParameter
            Get
                If _Juros_MvPar_W Is Nothing Then
                    _Juros_MvPar_W = TearOff.Juros_MvPar
                End If
                Return _Juros_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same Nothing-check, fetch and return sequence as the getters above.
        ''' </summary>
        Public ReadOnly Property Amortizacao_MvPar() As AggregateParameter
            Get
                If _Amortizacao_MvPar_W Is Nothing Then
                    _Amortizacao_MvPar_W = TearOff.Amortizacao_MvPar
                End If
                Return _Amortizacao_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' The check on the slot is not locked, so concurrent first reads can each call the
        ''' tear-off, and the last one assigned wins.
        ''' </summary>
        Public ReadOnly Property PossuiCorrecao_MvPar() As AggregateParameter
            Get
                If _PossuiCorrecao_MvPar_W Is Nothing Then
                    _PossuiCorrecao_MvPar_W = TearOff.PossuiCorrecao_MvPar
                End If
                Return _PossuiCorrecao_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Cached on first read and kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property Frequencia_MvPar() As AggregateParameter
            Get
                If _Frequencia_MvPar_W Is Nothing Then
                    _Frequencia_MvPar_W = TearOff.Frequencia_MvPar
                End If
                Return _Frequencia_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern; the tear-off member is asked at most once per successful first read.
        ''' </summary>
        Public ReadOnly Property PorcParc_MvPar() As AggregateParameter
            Get
                If _PorcParc_MvPar_W Is Nothing Then
                    _PorcParc_MvPar_W = TearOff.PorcParc_MvPar
                End If
                Return _PorcParc_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Reads the tear-off member of the same name and stores it in the matching slot.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_MvPar() As AggregateParameter
            Get
                If _DtJurosComJuros_MvPar_W Is Nothing Then
                    _DtJurosComJuros_MvPar_W = TearOff.DtJurosComJuros_MvPar
                End If
                Return _DtJurosComJuros_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching steps as the other aggregate getters.
        ''' </summary>
        Public ReadOnly Property DataIniParc_MvPar() As AggregateParameter
            Get
                If _DataIniParc_MvPar_W Is Nothing Then
                    _DataIniParc_MvPar_W = TearOff.DataIniParc_MvPar
                End If
                Return _DataIniParc_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' The slot name matches the property with a leading underscore and a trailing _W added.
        ''' </summary>
        Public ReadOnly Property BuscaDtContrParc_MvPar() As AggregateParameter
            Get
                If _BuscaDtContrParc_MvPar_W Is Nothing Then
                    _BuscaDtContrParc_MvPar_W = TearOff.BuscaDtContrParc_MvPar
                End If
                Return _BuscaDtContrParc_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read like the others.
        ''' </summary>
        Public ReadOnly Property DataIniReaj_MvPar() As AggregateParameter
            Get
                If _DataIniReaj_MvPar_W Is Nothing Then
                    _DataIniReaj_MvPar_W = TearOff.DataIniReaj_MvPar
                End If
                Return _DataIniReaj_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' The last aggregate getter in this class; it uses the same Nothing-check and cache.
        ''' </summary>
        Public ReadOnly Property BuscaDtContrReaj_MvPar() As AggregateParameter
            Get
                If _BuscaDtContrReaj_MvPar_W Is Nothing Then
                    _BuscaDtContrReaj_MvPar_W = TearOff.BuscaDtContrReaj_MvPar
                End If
                Return _BuscaDtContrReaj_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, each starting as Nothing. A slot stays Nothing until its
        ''' property is first read, and that is the test the getters use to decide whether to
        ''' ask the tear-off.
        ''' </summary>
        Private _NumMven_MvPar_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Slot for Num_MvPar, filled by its getter above.
        ''' </summary>
        Private _Num_MvPar_W As AggregateParameter = Nothing
        Private _TipoPar_MvPar_W As AggregateParameter = Nothing
        Private _Qtde_MvPar_W As AggregateParameter = Nothing
        Private _Reajuste_MvPar_W As AggregateParameter = Nothing
        Private _PlanoIdx_MvPar_W As AggregateParameter = Nothing
        Private _Juros_MvPar_W As AggregateParameter = Nothing
        Private _Amortizacao_MvPar_W As AggregateParameter = Nothing
        Private _PossuiCorrecao_MvPar_W As AggregateParameter = Nothing
        Private _Frequencia_MvPar_W As AggregateParameter = Nothing
        Private _PorcParc_MvPar_W As AggregateParameter = Nothing
        Private _DtJurosComJuros_MvPar_W As AggregateParameter = Nothing
        Private _DataIniParc_MvPar_W As AggregateParameter = Nothing
        Private _BuscaDtContrParc_MvPar_W As AggregateParameter = Nothing
        Private _DataIniReaj_MvPar_W As AggregateParameter = Nothing
        Private _BuscaDtContrReaj_MvPar_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The slots from here down follow the same rule. Each pairs with the tear-off member that
        ''' carries its name without the leading underscore and the trailing _W, and stays Nothing
        ''' until it is assigned.
        ''' </summary>
        Private _TipoValor_MvPar_W As AggregateParameter = Nothing
        Private _QtdeParcelaCalculado_MvPar_W As AggregateParameter = Nothing
        Private _DataIniJuros_MvPar_W As AggregateParameter = Nothing
        Private _BuscaDtContrJuros_MvPar_W As AggregateParameter = Nothing
        Private _PorcSegJuros_MvPar_W As AggregateParameter = Nothing
        Private _DataSegJuros_MvPar_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The lowercase mvpar spelling matches the where property for the same column.
        ''' </summary>
        Private _CarenciaAtraso_mvpar_W As AggregateParameter = Nothing
        Private _CarenciaAtrasoCorrecao_mvpar_W As AggregateParameter = Nothing
        Private _CobrarJurosProRata_mvpar_W As AggregateParameter = Nothing
        Private _QtdDifMesesDtContrReaj_MvPar_W As AggregateParameter = Nothing
        Private _QtdDifMesesDtContrJuros_MvPar_W As AggregateParameter = Nothing
        Private _QtdDifMesesDtContrParc_MvPar_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Slot for CobrarJurosProRataPrimeiroMes_MvPar, separate from the CobrarJurosProRata_mvpar
        ''' slot.
        ''' </summary>
        Private _CobrarJurosProRataPrimeiroMes_MvPar_W As AggregateParameter = Nothing
        Private _Competencia_MvPar_W As AggregateParameter = Nothing
        Private _TipoParcContrato_MvPar_W As AggregateParameter = Nothing
        Private _NumCtp_MvPar_W As AggregateParameter = Nothing
        Private _OrigemCusta_MvPar_W As AggregateParameter = Nothing
        Private _CobrarMulta_MvPar_W As AggregateParameter = Nothing
        Private _CobrarJurosAtr_MvPar_W As AggregateParameter = Nothing
        Private _CobrarTxAdm_MvPar_W As AggregateParameter = Nothing
        Private _CobrarImposto_MvPar_W As AggregateParameter = Nothing
        Private _CobrarCorrecao_MvPar_W As AggregateParameter = Nothing
        Private _CobrarCPMF_MvPar_W As AggregateParameter = Nothing
        Private _RepassarLocador_MvPar_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Last slot. Like the rest, it is initialised to Nothing explicitly, which is also the
        ''' default for a reference field.
        ''' </summary>
        Private _BegEndParc_MvPar_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set only by the constructor and not replaced anywhere in this class.
        ''' </summary>
        Private _entity as Talledex.UAU.DAL.BusinessEntity			
    End Class
#End Region	

End Class
