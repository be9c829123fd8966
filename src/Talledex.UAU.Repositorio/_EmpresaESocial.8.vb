' Builds query filters and aggregates for the _EmpresaESocial entity, with one property per
' column. The where tear-off creates an Equal WhereParameter on each read and passes it, with the
' entity's QuerySource, to the entity's Query. The aggregate clause has cached properties that, on
' first read, ask a lazily created TearOffAggregateParameter to build an AggregateParameter and
' pass it to the same Query's AddAggregateParameter. Both paths reach the query only through the
' BusinessEntity held by the clause, so the clause must be built with its entity before any
' property is read. The only state is the per-clause cache fields and the single tear-off
' instance.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EmpresaESocial
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each read of any property in this class builds a new equality condition and appends
            ''' it to the entity's query immediately. Reading NumRegTrabalhoTemporario_empes twice
            ''' leaves two conditions on the same column. Keep the returned WhereParameter in a
            ''' variable and adjust that one object.
            ''' </summary>
            Public ReadOnly Property NumRegTrabalhoTemporario_empes() As WhereParameter
                Get
                    ' Here the column name is a string literal, not a ColumnNames constant as on
                    ' the aggregate side. The compiler does not check it against the real column
                    ' name, so a rename must be copied here by hand.
                    Dim where As WhereParameter = New WhereParameter("NumRegTrabalhoTemporario_empes", Parameters.NumRegTrabalhoTemporario_empes, WhereParameter.Operand.Equal)
                    ' The condition is added before the caller even receives it, so it stays in
                    ' the query even if the result is discarded. QuerySource is passed along so
                    ' the condition belongs to the entity's own source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Equal is only the starting operand. The caller can change the operand or
                    ' value on the returned object, and the change applies to the condition
                    ' already in the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read appends one more equality condition on NumProcDeficiencia_empes.
            ''' </summary>
            Public ReadOnly Property NumProcDeficiencia_empes() As WhereParameter
                Get
                    ' The column is named twice, once as this literal and once through the
                    ' Parameters entry, and nothing in the code ties the two together. If they
                    ' drift apart, the project still compiles, but the condition pairs one
                    ' column's name with another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("NumProcDeficiencia_empes", Parameters.NumProcDeficiencia_empes, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the same _entity at the moment of
                    ' the read. The condition is therefore filed against whichever entity the
                    ' owning clause holds at that moment, not one captured when the tear-off was
                    ' made.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Suppose a = NumProcDeficiencia_empes and then b = NumProcDeficiencia_empes.
                    ' Then a and b are different objects and both are already registered, so
                    ' adjusting b leaves a's condition in the query unchanged.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read appends one more equality condition on IndContrSubstituida_empes.
            ''' </summary>
            Public ReadOnly Property IndContrSubstituida_empes() As WhereParameter
                Get
                    ' Apart from the column literal and the Parameters entry, this getter is
                    ' identical to its neighbours. Any change to how conditions are built has to
                    ' be repeated in each of them by hand.
                    Dim where As WhereParameter = New WhereParameter("IndContrSubstituida_empes", Parameters.IndContrSubstituida_empes, WhereParameter.Operand.Equal)
                    ' Registration comes before Return, so a caller never receives a condition
                    ' object that skipped this call. If the call throws, the caller receives
                    ' nothing at all.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned reference is the only handle to this condition. No field in
                    ' this class keeps it, so once the caller drops it, the condition can no
                    ' longer be adjusted from here.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read appends one more equality condition on IndDesFolha_empes.
            ''' </summary>
            Public ReadOnly Property IndDesFolha_empes() As WhereParameter
                Get
                    ' The operand argument is fixed to Equal for every property in this class. A
                    ' range or inequality test on IndDesFolha_empes needs the operand changed on
                    ' the returned object after the read.
                    Dim where As WhereParameter = New WhereParameter("IndDesFolha_empes", Parameters.IndDesFolha_empes, WhereParameter.Operand.Equal)
                    ' Each call grows the query's condition list by one. Three reads of
                    ' IndDesFolha_empes inside a loop leave three conditions on that column, one
                    ' per iteration.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the first of four numbered DtInicio/TipoAmb pairs. Each number has its own
            ''' condition, so filtering on DtInicioF1_empes puts no condition on the other numbered
            ''' columns.
            ''' </summary>
            Public ReadOnly Property DtInicioF1_empes() As WhereParameter
                Get
                    ' DtInicioF1_empes starts as an exact-match test on a date column. A broader
                    ' date filter depends on the caller changing the operand on the returned
                    ' object.
                    Dim where As WhereParameter = New WhereParameter("DtInicioF1_empes", Parameters.DtInicioF1_empes, WhereParameter.Operand.Equal)
                    ' The F1 condition goes to the same entity query as every other condition
                    ' here. Filtering F1 and F2 together therefore takes two separate reads, which
                    ' add two entries.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is an exact-match condition on TipoAmbF1_empes only. It is independent of the
            ''' condition built for DtInicioF1_empes.
            ''' </summary>
            Public ReadOnly Property TipoAmbF1_empes() As WhereParameter
                Get
                    ' The TipoAmbF1_empes literal must match the Parameters entry of the same
                    ' name. The F1 suffix is the only thing that tells this getter apart from the
                    ' F2 to F4 versions below, so a wrong digit is easy to miss.
                    Dim where As WhereParameter = New WhereParameter("TipoAmbF1_empes", Parameters.TipoAmbF1_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtInicioF2_empes is the second numbered pair. It builds its own Equal condition, and
            ''' reading it does not touch any F1, F3 or F4 condition already in the query.
            ''' </summary>
            Public ReadOnly Property DtInicioF2_empes() As WhereParameter
                Get
                    ' Only the digit in the literal and in the Parameters member separates this
                    ' line from the F1, F3 and F4 versions, and the two digits have to agree.
                    Dim where As WhereParameter = New WhereParameter("DtInicioF2_empes", Parameters.DtInicioF2_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoAmbF2_empes returns a fresh condition on each read. To filter both
            ''' DtInicioF2_empes and TipoAmbF2_empes, read each one once, which adds exactly two
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property TipoAmbF2_empes() As WhereParameter
                Get
                    ' If the column name in the literal is changed here, the Parameters member on
                    ' the same line keeps its old name unless it is renamed too.
                    Dim where As WhereParameter = New WhereParameter("TipoAmbF2_empes", Parameters.TipoAmbF2_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtInicioF3_empes adds one condition per read, whether or not any other DtInicio
            ''' column has already been filtered on the same query.
            ''' </summary>
            Public ReadOnly Property DtInicioF3_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtInicioF3_empes", Parameters.DtInicioF3_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoAmbF3_empes follows the same order: create, register, return. The order matters
            ''' because code that changes the returned object expects it to be the object the query
            ''' already holds.
            ''' </summary>
            Public ReadOnly Property TipoAmbF3_empes() As WhereParameter
                Get
                    ' The entity is reached through _clause on each read, so this tear-off has no
                    ' copy of the query that could become stale.
                    Dim where As WhereParameter = New WhereParameter("TipoAmbF3_empes", Parameters.TipoAmbF3_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtInicioF4_empes is the fourth and last numbered DtInicio column. Nothing in this
            ''' class loops over F1 to F4, because each column has its own property, so another
            ''' numbered column would need new properties written by hand.
            ''' </summary>
            Public ReadOnly Property DtInicioF4_empes() As WhereParameter
                Get
                    ' The condition built here is on the F4 column alone. Conditions already
                    ' placed on F1 to F3 are neither read nor changed.
                    Dim where As WhereParameter = New WhereParameter("DtInicioF4_empes", Parameters.DtInicioF4_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoAmbF4_empes closes the numbered series. Its condition is independent of
            ''' DtInicioF4_empes, just as the F1 pair is.
            ''' </summary>
            Public ReadOnly Property TipoAmbF4_empes() As WhereParameter
                Get
                    ' Only the literal and the Parameters member change from the F3 version, so a
                    ' copy of this getter for a new column must update both of them.
                    Dim where As WhereParameter = New WhereParameter("TipoAmbF4_empes", Parameters.TipoAmbF4_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every property in this class, this adds an Equal condition at once. Read it
            ''' only when a condition on DtSEFIPAlocacao_empes is actually wanted.
            ''' </summary>
            Public ReadOnly Property DtSEFIPAlocacao_empes() As WhereParameter
                Get
                    ' If three helper methods each read DtSEFIPAlocacao_empes, one query ends up
                    ' with three Equal conditions on that column. Passing a single returned object
                    ' among the helpers keeps it to one.
                    Dim where As WhereParameter = New WhereParameter("DtSEFIPAlocacao_empes", Parameters.DtSEFIPAlocacao_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This adds a condition on IndOptRegEletron_empes on every read, with no check for an
            ''' existing condition on that column.
            ''' </summary>
            Public ReadOnly Property IndOptRegEletron_empes() As WhereParameter
                Get
                    ' IndOptRegEletron_empes is the last where property in this class. A column
                    ' added to the entity gets no filter here until a matching property is
                    ' written.
                    Dim where As WhereParameter = New WhereParameter("IndOptRegEletron_empes", Parameters.IndOptRegEletron_empes, WhereParameter.Operand.Equal)
                    ' As with every where property here, the source passed is the entity's own
                    ' QuerySource, read at the same moment as its Query.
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
        ''' The entity given here is the one whose Query receives every aggregate created through
        ''' this clause. If Nothing is passed, nothing fails here, but the first property read
        ''' throws a NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Storing the entity is all the construction does. No tear-off or cache entry is
            ' created, so a fresh clause starts with _tearOff and every _W field set to Nothing,
            ' and it has added nothing to the query.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created on first use and then reused. There is one per clause,
        ''' and it holds no state of its own except the link back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Creation is lazy, so a clause that never uses aggregates never allocates a
                ' tear-off.
                If _tearOff Is Nothing Then
                    ' The tear-off keeps Me, not the entity, so it reads _entity through this
                    ' clause at each property access instead of copying it here.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Every cached property in this clause goes through this getter. The first cached
                ' aggregate read is therefore also the point where the tear-off is created.
                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Unlike the cached properties on AggregateClause, every read here creates a new
        ''' AggregateParameter and appends it to the query. Use it when one column needs more than
        ''' one aggregate, such as a sum and a count of the same column. Otherwise read the cached
        ''' property on the clause.
        ''' </summary>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' This back-reference is the only path from a tear-off property to the entity's query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' With Nothing as the clause, construction still succeeds, and the first property
                ' read then raises NullReferenceException at _clause._entity.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read appends a new aggregate on Empresa_empes, and nothing checks for one
            ''' already on that column.
            ''' </summary>
            Public ReadOnly Property Empresa_empes() As AggregateParameter
                Get
                    ' The ColumnNames entry and the Parameters entry must name the same column.
                    ' The pairing is repeated by hand in every property below.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_empes, Parameters.Empresa_empes)
                    ' Unlike the where conditions, aggregates are added without a QuerySource
                    ' argument.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The object is returned after registration, so any setting the caller changes
                    ' on it affects the aggregate already in the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is uncached. Two reads give two separate aggregates on CodSoftwareHouse_empes.
            ''' </summary>
            Public ReadOnly Property CodSoftwareHouse_empes() As AggregateParameter
                Get
                    ' CodSoftwareHouse_empes, like every aggregate tear-off property, takes both
                    ' constructor arguments from named members rather than literals. Renaming the
                    ' ColumnNames member breaks the build here instead of compiling silently.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSoftwareHouse_empes, Parameters.CodSoftwareHouse_empes)
                    ' AddAggregateParameter receives only the parameter. The entity's Query,
                    ' reached through _clause on each read, is its sole destination.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading the cached CodClasTributaria_empes, then this tear-off property, then the
            ''' cached one again registers two aggregates. The third read returns the object cached
            ''' by the first.
            ''' </summary>
            Public ReadOnly Property CodClasTributaria_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodClasTributaria_empes, Parameters.CodClasTributaria_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TipoClasTributaria_empes here ten times in a loop registers ten aggregates.
            ''' Reading the cached clause property ten times registers one.
            ''' </summary>
            Public ReadOnly Property TipoClasTributaria_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoClasTributaria_empes, Parameters.TipoClasTributaria_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndCooperativa_empes, like every aggregate here, is built from just a column name
            ''' and a Parameters entry. There is no operand argument, unlike the where conditions.
            ''' </summary>
            Public ReadOnly Property IndCooperativa_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndCooperativa_empes, Parameters.IndCooperativa_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each aggregate tear-off property reaches the query through _clause._entity. If two
            ''' clauses hold the same entity, their tear-offs add to the same query.
            ''' </summary>
            Public ReadOnly Property IndConstrutora_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndConstrutora_empes, Parameters.IndConstrutora_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndDadosIsencao_empes registers a new aggregate on each read. The returned instance
            ''' is not stored in the tear-off, whose only field is _clause.
            ''' </summary>
            Public ReadOnly Property IndDadosIsencao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndDadosIsencao_empes, Parameters.IndDadosIsencao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SiglaMinisterio_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SiglaMinisterio_empes, Parameters.SiglaMinisterio_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because nothing is stored, the tear-off cannot tell how many aggregates it has
            ''' already added for NumCertificado_empes. Counting them means inspecting the query
            ''' itself.
            ''' </summary>
            Public ReadOnly Property NumCertificado_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCertificado_empes, Parameters.NumCertificado_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEmissaoCert_empes and DataVenctoCert_empes below are separate columns with
            ''' separate properties. An aggregate on one registers nothing on the other.
            ''' </summary>
            Public ReadOnly Property DataEmissaoCert_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmissaoCert_empes, Parameters.DataEmissaoCert_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenctoCert_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenctoCert_empes, Parameters.DataVenctoCert_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Renaming this property changes only its public name. The column is still taken from
            ''' ColumnNames.NumProtRenovacao_empes, so the property name and the ColumnNames member
            ''' can drift apart without a build error.
            ''' </summary>
            Public ReadOnly Property NumProtRenovacao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProtRenovacao_empes, Parameters.NumProtRenovacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProtRenovacao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataProtRenovacao_empes, Parameters.DataProtRenovacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataDOU_empes and NumPagDOU_empes follow the same pattern. Each read is one
            ''' allocation plus one AddAggregateParameter call, with no lookup of earlier
            ''' aggregates.
            ''' </summary>
            Public ReadOnly Property DataDOU_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDOU_empes, Parameters.DataDOU_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPagDOU_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPagDOU_empes, Parameters.NumPagDOU_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For IndInfoFGTS_empes, one cached read followed by two tear-off reads leaves three
            ''' aggregates on the column. Only the first of them is the instance the clause returns
            ''' afterward.
            ''' </summary>
            Public ReadOnly Property IndInfoFGTS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndInfoFGTS_empes, Parameters.IndInfoFGTS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FinanciamentoFGTS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FinanciamentoFGTS_empes, Parameters.FinanciamentoFGTS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitoAutomatico_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DebitoAutomatico_empes, Parameters.DebitoAutomatico_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the entity's Query is Nothing when AvisoSMS_empes is read, the
            ''' AddAggregateParameter call raises NullReferenceException after the
            ''' AggregateParameter has been built, and nothing is returned.
            ''' </summary>
            Public ReadOnly Property AvisoSMS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AvisoSMS_empes, Parameters.AvisoSMS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AgendaRecolhimento_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgendaRecolhimento_empes, Parameters.AgendaRecolhimento_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is uncached, like the rest of the tear-off. Pairing it with the cached
            ''' DataAlt_empes on the clause puts two aggregates on that column.
            ''' </summary>
            Public ReadOnly Property DataAlt_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_empes, Parameters.DataAlt_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off UsrAlt_empes adds a new aggregate on every read, while the cached
            ''' UsrAlt_empes on the clause adds at most one per clause. Mixing the two adds one
            ''' extra aggregate per tear-off read.
            ''' </summary>
            Public ReadOnly Property UsrAlt_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_empes, Parameters.UsrAlt_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAcordoIsencaoMulta_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndAcordoIsencaoMulta_empes, Parameters.IndAcordoIsencaoMulta_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' InfoComplementares_empes builds its parameter from the ColumnNames and Parameters
            ''' members of the same name, and the property never inspects the column's type.
            ''' </summary>
            Public ReadOnly Property InfoComplementares_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InfoComplementares_empes, Parameters.InfoComplementares_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSocioOstensivo_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSocioOstensivo_empes, Parameters.IndSocioOstensivo_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSituacaoEspecial_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSituacaoEspecial_empes, Parameters.IndSituacaoEspecial_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndSitucaoPesFis_empes is spelled the same way in the property, the ColumnNames
            ''' member, the Parameters member and the cached property that calls it. Changing the
            ''' spelling in only one of these places breaks the build.
            ''' </summary>
            Public ReadOnly Property IndSitucaoPesFis_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSitucaoPesFis_empes, Parameters.IndSitucaoPesFis_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcMenorAprendiz_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcMenorAprendiz_empes, Parameters.ProcMenorAprendiz_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcJudTerceiro_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcJudTerceiro_empes, Parameters.ProcJudTerceiro_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegistroPonto_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegistroPonto_empes, Parameters.RegistroPonto_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndContratoAprendiz_empes and the other Ind columns get the same aggregate treatment
            ''' as the date and number columns. This class makes no distinction by column type.
            ''' </summary>
            Public ReadOnly Property IndContratoAprendiz_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndContratoAprendiz_empes, Parameters.IndContratoAprendiz_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndEntidadeEducativa_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndEntidadeEducativa_empes, Parameters.IndEntidadeEducativa_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndContDeficiencia_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndContDeficiencia_empes, Parameters.IndContDeficiencia_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndTrabalhoTemporario_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndTrabalhoTemporario_empes, Parameters.IndTrabalhoTemporario_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The NumRegTrabalhoTemporario_empes column is also filtered by the where tear-off.
            ''' These aggregates and those conditions go into separate lists on the same query.
            ''' </summary>
            Public ReadOnly Property NumRegTrabalhoTemporario_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRegTrabalhoTemporario_empes, Parameters.NumRegTrabalhoTemporario_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcDeficiencia_empes() As AggregateParameter
                Get
                    ' NumProcDeficiencia_empes also has a where property. Reading both adds one
                    ' condition and one aggregate, and neither read knows about the other.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcDeficiencia_empes, Parameters.NumProcDeficiencia_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndContrSubstituida_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndContrSubstituida_empes, Parameters.IndContrSubstituida_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndDesFolha_empes() As AggregateParameter
                Get
                    ' Setting something on this returned IndDesFolha_empes aggregate does not
                    ' affect a cached IndDesFolha_empes aggregate on the clause, because they are
                    ' different objects.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndDesFolha_empes, Parameters.IndDesFolha_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the first of the four numbered DtInicio/TipoAmb aggregates. Each number is a
            ''' separate column and gets its own parameter.
            ''' </summary>
            Public ReadOnly Property DtInicioF1_empes() As AggregateParameter
                Get
                    ' Reading DtInicioF1_empes through DtInicioF4_empes on the tear-off once each
                    ' adds four aggregates, one per column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioF1_empes, Parameters.DtInicioF1_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF1_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmbF1_empes, Parameters.TipoAmbF1_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF2_empes() As AggregateParameter
                Get
                    ' DtInicioF2_empes differs from the F1 version only in the digit of both
                    ' member names. Those digits must agree, or the aggregate pairs mismatched
                    ' members.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioF2_empes, Parameters.DtInicioF2_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF2_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmbF2_empes, Parameters.TipoAmbF2_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF3_empes() As AggregateParameter
                Get
                    ' DtInicioF3_empes, like every other tear-off property, returns the object
                    ' just registered, so the caller configures it in place.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioF3_empes, Parameters.DtInicioF3_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF3_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmbF3_empes, Parameters.TipoAmbF3_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF4_empes() As AggregateParameter
                Get
                    ' F4 is the highest numbered DtInicio column with a property here. The
                    ' numbering has no effect on behaviour beyond choosing which ColumnNames and
                    ' Parameters members are used.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioF4_empes, Parameters.DtInicioF4_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF4_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmbF4_empes, Parameters.TipoAmbF4_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtSEFIPAlocacao_empes() As AggregateParameter
                Get
                    ' DtSEFIPAlocacao_empes follows the same three steps. Nothing in the tear-off
                    ' depends on which earlier properties were read.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtSEFIPAlocacao_empes, Parameters.DtSEFIPAlocacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last tear-off property. It follows the same rule of one new aggregate
            ''' per read.
            ''' </summary>
            Public ReadOnly Property IndOptRegEletron_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndOptRegEletron_empes, Parameters.IndOptRegEletron_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the owning AggregateClause. It is set only by the constructor, and every
            ''' property depends on it to reach the entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
        #End Region

        ''' <summary>
        ''' This cached property registers its aggregate on the entity's query only on the first
        ''' read. Every later read on the same clause returns that same object and adds nothing. For
        ''' example, reading Empresa_empes three times leaves one aggregate on Empresa_empes, while
        ''' reading TearOff.Empresa_empes three times leaves three.
        ''' </summary>
        Public ReadOnly Property Empresa_empes() As AggregateParameter
            Get
                ' The Nothing test is the only guard. Once the field is set, this property never
                ' registers again, even if the query's aggregate list is emptied later through
                ' some other path.
                If _Empresa_empes_W Is Nothing Then
                    ' Registration is delegated to the tear-off, so the cached and uncached paths
                    ' build the parameter the same way. The tear-off does not know about this
                    ' cache, though. Reading TearOff.Empresa_empes once and then Empresa_empes
                    ' once registers two aggregates on the column.
                    _Empresa_empes_W = TearOff.Empresa_empes
                End If
                ' The same instance is handed out on every read, so a change made through one
                ' caller's reference is seen by every other caller.
                Return _Empresa_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Like Empresa_empes, this registers on the first read only and then returns the cached
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property CodSoftwareHouse_empes() As AggregateParameter
            Get
                ' On the first read the field is Nothing, and control goes through TearOff, which
                ' may itself create the tear-off. A single read here can therefore both allocate
                ' the tear-off and register the aggregate.
                If _CodSoftwareHouse_empes_W Is Nothing Then
                    ' The field is assigned only after the tear-off property returns. If
                    ' registration throws, the field stays Nothing and the next read tries again.
                    _CodSoftwareHouse_empes_W = TearOff.CodSoftwareHouse_empes
                End If
                Return _CodSoftwareHouse_empes_W
            End Get
        End Property

        Public ReadOnly Property CodClasTributaria_empes() As AggregateParameter
            Get
                ' Three reads of CodClasTributaria_empes return the same object each time, so a
                ' comparison a Is b on any two results is True.
                If _CodClasTributaria_empes_W Is Nothing Then
                    _CodClasTributaria_empes_W = TearOff.CodClasTributaria_empes
                End If
                Return _CodClasTributaria_empes_W
            End Get
        End Property

        Public ReadOnly Property TipoClasTributaria_empes() As AggregateParameter
            Get
                ' TipoClasTributaria_empes is cached in _TipoClasTributaria_empes_W alone. Each
                ' column has its own field, so reading one cached property never fills another
                ' property's field.
                If _TipoClasTributaria_empes_W Is Nothing Then
                    _TipoClasTributaria_empes_W = TearOff.TipoClasTributaria_empes
                End If
                Return _TipoClasTributaria_empes_W
            End Get
        End Property

        Public ReadOnly Property IndCooperativa_empes() As AggregateParameter
            Get
                If _IndCooperativa_empes_W Is Nothing Then
                    _IndCooperativa_empes_W = TearOff.IndCooperativa_empes
                End If
                Return _IndCooperativa_empes_W
            End Get
        End Property

        Public ReadOnly Property IndConstrutora_empes() As AggregateParameter
            Get
                If _IndConstrutora_empes_W Is Nothing Then
                    _IndConstrutora_empes_W = TearOff.IndConstrutora_empes
                End If
                Return _IndConstrutora_empes_W
            End Get
        End Property

        Public ReadOnly Property IndDadosIsencao_empes() As AggregateParameter
            Get
                If _IndDadosIsencao_empes_W Is Nothing Then
                    _IndDadosIsencao_empes_W = TearOff.IndDadosIsencao_empes
                End If
                Return _IndDadosIsencao_empes_W
            End Get
        End Property

        Public ReadOnly Property SiglaMinisterio_empes() As AggregateParameter
            Get
                If _SiglaMinisterio_empes_W Is Nothing Then
                    _SiglaMinisterio_empes_W = TearOff.SiglaMinisterio_empes
                End If
                Return _SiglaMinisterio_empes_W
            End Get
        End Property

        Public ReadOnly Property NumCertificado_empes() As AggregateParameter
            Get
                If _NumCertificado_empes_W Is Nothing Then
                    _NumCertificado_empes_W = TearOff.NumCertificado_empes
                End If
                Return _NumCertificado_empes_W
            End Get
        End Property

        Public ReadOnly Property DataEmissaoCert_empes() As AggregateParameter
            Get
                ' DataEmissaoCert_empes and DataVenctoCert_empes each have their own cache, so one
                ' clause can register both, with one aggregate per column.
                If _DataEmissaoCert_empes_W Is Nothing Then
                    _DataEmissaoCert_empes_W = TearOff.DataEmissaoCert_empes
                End If
                Return _DataEmissaoCert_empes_W
            End Get
        End Property

        Public ReadOnly Property DataVenctoCert_empes() As AggregateParameter
            Get
                If _DataVenctoCert_empes_W Is Nothing Then
                    _DataVenctoCert_empes_W = TearOff.DataVenctoCert_empes
                End If
                Return _DataVenctoCert_empes_W
            End Get
        End Property

        Public ReadOnly Property NumProtRenovacao_empes() As AggregateParameter
            Get
                ' A second clause built on the same entity has its own _NumProtRenovacao_empes_W
                ' field. Reading this property on both clauses registers two aggregates on one
                ' query.
                If _NumProtRenovacao_empes_W Is Nothing Then
                    _NumProtRenovacao_empes_W = TearOff.NumProtRenovacao_empes
                End If
                Return _NumProtRenovacao_empes_W
            End Get
        End Property

        Public ReadOnly Property DataProtRenovacao_empes() As AggregateParameter
            Get
                If _DataProtRenovacao_empes_W Is Nothing Then
                    _DataProtRenovacao_empes_W = TearOff.DataProtRenovacao_empes
                End If
                Return _DataProtRenovacao_empes_W
            End Get
        End Property

        Public ReadOnly Property DataDOU_empes() As AggregateParameter
            Get
                If _DataDOU_empes_W Is Nothing Then
                    _DataDOU_empes_W = TearOff.DataDOU_empes
                End If
                Return _DataDOU_empes_W
            End Get
        End Property

        Public ReadOnly Property NumPagDOU_empes() As AggregateParameter
            Get
                If _NumPagDOU_empes_W Is Nothing Then
                    _NumPagDOU_empes_W = TearOff.NumPagDOU_empes
                End If
                Return _NumPagDOU_empes_W
            End Get
        End Property

        Public ReadOnly Property IndInfoFGTS_empes() As AggregateParameter
            Get
                ' IndInfoFGTS_empes starts with no aggregate, and the clause adds one only when
                ' this property is first read. A cached property that is never read contributes no
                ' aggregate.
                If _IndInfoFGTS_empes_W Is Nothing Then
                    _IndInfoFGTS_empes_W = TearOff.IndInfoFGTS_empes
                End If
                Return _IndInfoFGTS_empes_W
            End Get
        End Property

        Public ReadOnly Property FinanciamentoFGTS_empes() As AggregateParameter
            Get
                If _FinanciamentoFGTS_empes_W Is Nothing Then
                    _FinanciamentoFGTS_empes_W = TearOff.FinanciamentoFGTS_empes
                End If
                Return _FinanciamentoFGTS_empes_W
            End Get
        End Property

        Public ReadOnly Property DebitoAutomatico_empes() As AggregateParameter
            Get
                ' The cache test looks only at _DebitoAutomatico_empes_W. It does not check
                ' whether the query already holds a DebitoAutomatico_empes aggregate added through
                ' the tear-off.
                If _DebitoAutomatico_empes_W Is Nothing Then
                    _DebitoAutomatico_empes_W = TearOff.DebitoAutomatico_empes
                End If
                Return _DebitoAutomatico_empes_W
            End Get
        End Property

        Public ReadOnly Property AvisoSMS_empes() As AggregateParameter
            Get
                If _AvisoSMS_empes_W Is Nothing Then
                    _AvisoSMS_empes_W = TearOff.AvisoSMS_empes
                End If
                Return _AvisoSMS_empes_W
            End Get
        End Property

        Public ReadOnly Property AgendaRecolhimento_empes() As AggregateParameter
            Get
                If _AgendaRecolhimento_empes_W Is Nothing Then
                    _AgendaRecolhimento_empes_W = TearOff.AgendaRecolhimento_empes
                End If
                Return _AgendaRecolhimento_empes_W
            End Get
        End Property

        ''' <summary>
        ''' This is cached like the others. The first read of either this or TearOff.DataAlt_empes
        ''' adds an aggregate, but only this one stops adding on later reads.
        ''' </summary>
        Public ReadOnly Property DataAlt_empes() As AggregateParameter
            Get
                If _DataAlt_empes_W Is Nothing Then
                    ' TearOff.DataAlt_empes is reached only while the field is Nothing. As long as
                    ' the field stays set, later reads skip the tear-off entirely.
                    _DataAlt_empes_W = TearOff.DataAlt_empes
                End If
                Return _DataAlt_empes_W
            End Get
        End Property

        ''' <summary>
        ''' This registers once per clause, no matter how many times it is read.
        ''' </summary>
        Public ReadOnly Property UsrAlt_empes() As AggregateParameter
            Get
                If _UsrAlt_empes_W Is Nothing Then
                    _UsrAlt_empes_W = TearOff.UsrAlt_empes
                End If
                Return _UsrAlt_empes_W
            End Get
        End Property

        Public ReadOnly Property IndAcordoIsencaoMulta_empes() As AggregateParameter
            Get
                If _IndAcordoIsencaoMulta_empes_W Is Nothing Then
                    _IndAcordoIsencaoMulta_empes_W = TearOff.IndAcordoIsencaoMulta_empes
                End If
                Return _IndAcordoIsencaoMulta_empes_W
            End Get
        End Property

        Public ReadOnly Property InfoComplementares_empes() As AggregateParameter
            Get
                ' On later reads InfoComplementares_empes does no work beyond the Nothing test and
                ' the return, so repeated reads cost nothing extra on the query.
                If _InfoComplementares_empes_W Is Nothing Then
                    _InfoComplementares_empes_W = TearOff.InfoComplementares_empes
                End If
                Return _InfoComplementares_empes_W
            End Get
        End Property

        Public ReadOnly Property IndSocioOstensivo_empes() As AggregateParameter
            Get
                If _IndSocioOstensivo_empes_W Is Nothing Then
                    _IndSocioOstensivo_empes_W = TearOff.IndSocioOstensivo_empes
                End If
                Return _IndSocioOstensivo_empes_W
            End Get
        End Property

        Public ReadOnly Property IndSituacaoEspecial_empes() As AggregateParameter
            Get
                If _IndSituacaoEspecial_empes_W Is Nothing Then
                    _IndSituacaoEspecial_empes_W = TearOff.IndSituacaoEspecial_empes
                End If
                Return _IndSituacaoEspecial_empes_W
            End Get
        End Property

        Public ReadOnly Property IndSitucaoPesFis_empes() As AggregateParameter
            Get
                ' The cache calls the tear-off under the exact spelling IndSitucaoPesFis_empes,
                ' which ties this getter to the tear-off property name.
                If _IndSitucaoPesFis_empes_W Is Nothing Then
                    _IndSitucaoPesFis_empes_W = TearOff.IndSitucaoPesFis_empes
                End If
                Return _IndSitucaoPesFis_empes_W
            End Get
        End Property

        Public ReadOnly Property ProcMenorAprendiz_empes() As AggregateParameter
            Get
                If _ProcMenorAprendiz_empes_W Is Nothing Then
                    _ProcMenorAprendiz_empes_W = TearOff.ProcMenorAprendiz_empes
                End If
                Return _ProcMenorAprendiz_empes_W
            End Get
        End Property

        Public ReadOnly Property ProcJudTerceiro_empes() As AggregateParameter
            Get
                If _ProcJudTerceiro_empes_W Is Nothing Then
                    _ProcJudTerceiro_empes_W = TearOff.ProcJudTerceiro_empes
                End If
                Return _ProcJudTerceiro_empes_W
            End Get
        End Property

        Public ReadOnly Property RegistroPonto_empes() As AggregateParameter
            Get
                If _RegistroPonto_empes_W Is Nothing Then
                    _RegistroPonto_empes_W = TearOff.RegistroPonto_empes
                End If
                Return _RegistroPonto_empes_W
            End Get
        End Property

        Public ReadOnly Property IndContratoAprendiz_empes() As AggregateParameter
            Get
                ' IndContratoAprendiz_empes returns the cached object. Reading it after
                ' TearOff.IndContratoAprendiz_empes still registers its own aggregate on first
                ' use, because that earlier tear-off result was never stored here.
                If _IndContratoAprendiz_empes_W Is Nothing Then
                    _IndContratoAprendiz_empes_W = TearOff.IndContratoAprendiz_empes
                End If
                Return _IndContratoAprendiz_empes_W
            End Get
        End Property

        Public ReadOnly Property IndEntidadeEducativa_empes() As AggregateParameter
            Get
                If _IndEntidadeEducativa_empes_W Is Nothing Then
                    _IndEntidadeEducativa_empes_W = TearOff.IndEntidadeEducativa_empes
                End If
                Return _IndEntidadeEducativa_empes_W
            End Get
        End Property

        Public ReadOnly Property IndContDeficiencia_empes() As AggregateParameter
            Get
                If _IndContDeficiencia_empes_W Is Nothing Then
                    _IndContDeficiencia_empes_W = TearOff.IndContDeficiencia_empes
                End If
                Return _IndContDeficiencia_empes_W
            End Get
        End Property

        Public ReadOnly Property IndTrabalhoTemporario_empes() As AggregateParameter
            Get
                ' IndTrabalhoTemporario_empes is cached per clause. Its neighbour
                ' NumRegTrabalhoTemporario_empes is a separate column with a separate field, so
                ' each can hold one cached aggregate.
                If _IndTrabalhoTemporario_empes_W Is Nothing Then
                    _IndTrabalhoTemporario_empes_W = TearOff.IndTrabalhoTemporario_empes
                End If
                Return _IndTrabalhoTemporario_empes_W
            End Get
        End Property

        ''' <summary>
        ''' This registers the aggregate only once, although the where tear-off property with the
        ''' same name adds a condition on every read.
        ''' </summary>
        Public ReadOnly Property NumRegTrabalhoTemporario_empes() As AggregateParameter
            Get
                If _NumRegTrabalhoTemporario_empes_W Is Nothing Then
                    ' Three reads of this property plus three reads of the where property of the
                    ' same name leave one aggregate and three conditions on
                    ' NumRegTrabalhoTemporario_empes.
                    _NumRegTrabalhoTemporario_empes_W = TearOff.NumRegTrabalhoTemporario_empes
                End If
                Return _NumRegTrabalhoTemporario_empes_W
            End Get
        End Property

        Public ReadOnly Property NumProcDeficiencia_empes() As AggregateParameter
            Get
                If _NumProcDeficiencia_empes_W Is Nothing Then
                    _NumProcDeficiencia_empes_W = TearOff.NumProcDeficiencia_empes
                End If
                Return _NumProcDeficiencia_empes_W
            End Get
        End Property

        Public ReadOnly Property IndContrSubstituida_empes() As AggregateParameter
            Get
                ' IndContrSubstituida_empes is filled once here. The where property of the same
                ' name adds conditions to a separate list and never touches this field.
                If _IndContrSubstituida_empes_W Is Nothing Then
                    _IndContrSubstituida_empes_W = TearOff.IndContrSubstituida_empes
                End If
                Return _IndContrSubstituida_empes_W
            End Get
        End Property

        Public ReadOnly Property IndDesFolha_empes() As AggregateParameter
            Get
                If _IndDesFolha_empes_W Is Nothing Then
                    _IndDesFolha_empes_W = TearOff.IndDesFolha_empes
                End If
                Return _IndDesFolha_empes_W
            End Get
        End Property

        ''' <summary>
        ''' This is cached per column. DtInicioF1_empes through DtInicioF4_empes each keep their own
        ''' field.
        ''' </summary>
        Public ReadOnly Property DtInicioF1_empes() As AggregateParameter
            Get
                If _DtInicioF1_empes_W Is Nothing Then
                    ' Reading DtInicioF1_empes here and then DtInicioF2_empes fills two different
                    ' fields and registers two aggregates. Reading DtInicioF1_empes again adds
                    ' nothing.
                    _DtInicioF1_empes_W = TearOff.DtInicioF1_empes
                End If
                Return _DtInicioF1_empes_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbF1_empes() As AggregateParameter
            Get
                If _TipoAmbF1_empes_W Is Nothing Then
                    _TipoAmbF1_empes_W = TearOff.TipoAmbF1_empes
                End If
                Return _TipoAmbF1_empes_W
            End Get
        End Property

        Public ReadOnly Property DtInicioF2_empes() As AggregateParameter
            Get
                If _DtInicioF2_empes_W Is Nothing Then
                    _DtInicioF2_empes_W = TearOff.DtInicioF2_empes
                End If
                Return _DtInicioF2_empes_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbF2_empes() As AggregateParameter
            Get
                ' TipoAmbF2_empes is cached separately from DtInicioF2_empes, so reading only one
                ' of the pair registers only that column.
                If _TipoAmbF2_empes_W Is Nothing Then
                    _TipoAmbF2_empes_W = TearOff.TipoAmbF2_empes
                End If
                Return _TipoAmbF2_empes_W
            End Get
        End Property

        Public ReadOnly Property DtInicioF3_empes() As AggregateParameter
            Get
                If _DtInicioF3_empes_W Is Nothing Then
                    _DtInicioF3_empes_W = TearOff.DtInicioF3_empes
                End If
                Return _DtInicioF3_empes_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbF3_empes() As AggregateParameter
            Get
                If _TipoAmbF3_empes_W Is Nothing Then
                    _TipoAmbF3_empes_W = TearOff.TipoAmbF3_empes
                End If
                Return _TipoAmbF3_empes_W
            End Get
        End Property

        Public ReadOnly Property DtInicioF4_empes() As AggregateParameter
            Get
                ' The DtInicioF4_empes cache test runs before TearOff is touched. If the field is
                ' already set, this read does not even create the tear-off.
                If _DtInicioF4_empes_W Is Nothing Then
                    _DtInicioF4_empes_W = TearOff.DtInicioF4_empes
                End If
                Return _DtInicioF4_empes_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbF4_empes() As AggregateParameter
            Get
                If _TipoAmbF4_empes_W Is Nothing Then
                    _TipoAmbF4_empes_W = TearOff.TipoAmbF4_empes
                End If
                Return _TipoAmbF4_empes_W
            End Get
        End Property

        Public ReadOnly Property DtSEFIPAlocacao_empes() As AggregateParameter
            Get
                ' DtSEFIPAlocacao_empes returns the one aggregate registered on the first read.
                ' Every caller on this clause shares that instance.
                If _DtSEFIPAlocacao_empes_W Is Nothing Then
                    _DtSEFIPAlocacao_empes_W = TearOff.DtSEFIPAlocacao_empes
                End If
                Return _DtSEFIPAlocacao_empes_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached property. Its field is listed with the other cache fields that
        ''' start as Nothing.
        ''' </summary>
        Public ReadOnly Property IndOptRegEletron_empes() As AggregateParameter
            Get
                ' IndOptRegEletron_empes checks only its own field, so whether any other cache
                ' field is set makes no difference here.
                If _IndOptRegEletron_empes_W Is Nothing Then
                    _IndOptRegEletron_empes_W = TearOff.IndOptRegEletron_empes
                End If
                Return _IndOptRegEletron_empes_W
            End Get
        End Property


        ''' <summary>
        ''' Every cache field starts as Nothing, which is the state that lets the matching property
        ''' register its aggregate on first read. The fields belong to one clause instance, so
        ''' another clause registers its own aggregates.
        ''' </summary>
        Private _Empresa_empes_W As AggregateParameter = Nothing
        ''' <summary>
        ''' In this file, each field is read and written only by the cached property of the same
        ''' column name, which both tests it for Nothing and assigns it.
        ''' </summary>
        Private _CodSoftwareHouse_empes_W As AggregateParameter = Nothing
        Private _CodClasTributaria_empes_W As AggregateParameter = Nothing
        Private _TipoClasTributaria_empes_W As AggregateParameter = Nothing
        Private _IndCooperativa_empes_W As AggregateParameter = Nothing
        Private _IndConstrutora_empes_W As AggregateParameter = Nothing
        Private _IndDadosIsencao_empes_W As AggregateParameter = Nothing
        Private _SiglaMinisterio_empes_W As AggregateParameter = Nothing
        Private _NumCertificado_empes_W As AggregateParameter = Nothing
        Private _DataEmissaoCert_empes_W As AggregateParameter = Nothing
        Private _DataVenctoCert_empes_W As AggregateParameter = Nothing
        Private _NumProtRenovacao_empes_W As AggregateParameter = Nothing
        Private _DataProtRenovacao_empes_W As AggregateParameter = Nothing
        Private _DataDOU_empes_W As AggregateParameter = Nothing
        Private _NumPagDOU_empes_W As AggregateParameter = Nothing
        Private _IndInfoFGTS_empes_W As AggregateParameter = Nothing
        Private _FinanciamentoFGTS_empes_W As AggregateParameter = Nothing
        Private _DebitoAutomatico_empes_W As AggregateParameter = Nothing
        Private _AvisoSMS_empes_W As AggregateParameter = Nothing
        Private _AgendaRecolhimento_empes_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _DataAlt_empes_W holds the cached DataAlt_empes aggregate. A tear-off read of
        ''' DataAlt_empes does not set it.
        ''' </summary>
        Private _DataAlt_empes_W As AggregateParameter = Nothing
        Private _UsrAlt_empes_W As AggregateParameter = Nothing
        Private _IndAcordoIsencaoMulta_empes_W As AggregateParameter = Nothing
        Private _InfoComplementares_empes_W As AggregateParameter = Nothing
        Private _IndSocioOstensivo_empes_W As AggregateParameter = Nothing
        Private _IndSituacaoEspecial_empes_W As AggregateParameter = Nothing
        Private _IndSitucaoPesFis_empes_W As AggregateParameter = Nothing
        Private _ProcMenorAprendiz_empes_W As AggregateParameter = Nothing
        Private _ProcJudTerceiro_empes_W As AggregateParameter = Nothing
        Private _RegistroPonto_empes_W As AggregateParameter = Nothing
        Private _IndContratoAprendiz_empes_W As AggregateParameter = Nothing
        Private _IndEntidadeEducativa_empes_W As AggregateParameter = Nothing
        Private _IndContDeficiencia_empes_W As AggregateParameter = Nothing
        Private _IndTrabalhoTemporario_empes_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _NumRegTrabalhoTemporario_empes_W caches only the aggregate. Where conditions on that
        ''' column are not kept in any field of this clause.
        ''' </summary>
        Private _NumRegTrabalhoTemporario_empes_W As AggregateParameter = Nothing
        Private _NumProcDeficiencia_empes_W As AggregateParameter = Nothing
        Private _IndContrSubstituida_empes_W As AggregateParameter = Nothing
        Private _IndDesFolha_empes_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each of the eight numbered DtInicio and TipoAmb fields that follow caches one column.
        ''' Setting one leaves the others Nothing.
        ''' </summary>
        Private _DtInicioF1_empes_W As AggregateParameter = Nothing
        Private _TipoAmbF1_empes_W As AggregateParameter = Nothing
        Private _DtInicioF2_empes_W As AggregateParameter = Nothing
        Private _TipoAmbF2_empes_W As AggregateParameter = Nothing
        Private _DtInicioF3_empes_W As AggregateParameter = Nothing
        Private _TipoAmbF3_empes_W As AggregateParameter = Nothing
        Private _DtInicioF4_empes_W As AggregateParameter = Nothing
        Private _TipoAmbF4_empes_W As AggregateParameter = Nothing
        Private _DtSEFIPAlocacao_empes_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This is the last cache field. A new column needs a field here, a cached property that
        ''' tests it and a tear-off property that builds the aggregate, all written by hand.
        ''' </summary>
        Private _IndOptRegEletron_empes_W As AggregateParameter = Nothing

        ''' <summary>
        ''' This is set only in the constructor. All aggregates from this clause and its tear-off go
        ''' to this entity's query.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' This stays Nothing until TearOff is first read, and then holds the single instance for
        ''' this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

    End Class

#End Region


End Class
