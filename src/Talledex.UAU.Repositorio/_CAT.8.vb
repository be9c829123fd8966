' Builds aggregate parameters for the _CAT entity's query, one column at a time, and keeps each
' one cached until a reset. Each AggregateClause property checks its own _W field. When that field
' is empty, the property fetches a parameter from TearOff and stores it, so later reads return the
' stored object. TearOffAggregateParameter creates a new AggregateParameter on every read and adds
' it to the owning entity's query before returning it. AggregateClauseReset clears all 48 _W
' fields and then flushes the query's aggregate list. JoinClause holds a JoinCondition field for
' each of the same 48 columns, in the same order, plus one JoinParameter and one
' TearOffJoinParameter.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CAT
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "Aggregate Parameters"
        ''' <summary>
        ''' Lazily created aggregate parameter for ObservEmitente_cat. The first read builds it
        ''' through TearOff. Later reads return that same instance until AggregateClauseReset clears
        ''' the field.
        ''' </summary>
        Public ReadOnly Property ObservEmitente_cat() As AggregateParameter
            Get
                ' Nothing here means the parameter was either never requested or was cleared by
                ' AggregateClauseReset; in both cases a fresh one is fetched.
                If _ObservEmitente_cat_W Is Nothing Then
                    ' This cache matters because every tear-off getter adds a new parameter to the
                    ' entity query on each read. Without this field, touching the property twice
                    ' would put the same column into the query twice.
                    _ObservEmitente_cat_W = TearOff.ObservEmitente_cat
                End If
                ' Every read hands back the same object, so changes made to it through one
                ' reference are seen through any other.
                Return _ObservEmitente_cat_W
            End Get
        End Property
        ''' <summary>
        ''' This getter and the ones below follow the ObservEmitente_cat pattern, and each keeps its
        ''' own _W field. If two columns shared one field, one property would return the other
        ''' column's parameter.
        ''' </summary>
        Public ReadOnly Property DescCompLesao_cat() As AggregateParameter
            Get
                ' The test checks only whether the field holds a reference. A parameter that was
                ' fetched but never configured still counts as cached and is not fetched again.
                If _DescCompLesao_cat_W Is Nothing Then
                    ' This assignment is the only place this property fetches a parameter. Between
                    ' two resets, the property asks TearOff for DescCompLesao_cat at most once.
                    _DescCompLesao_cat_W = TearOff.DescCompLesao_cat
                End If
                ' The field is returned, not the value just fetched, so the first read and every
                ' later read go through the same return and yield the same reference.
                Return _DescCompLesao_cat_W
            End Get
        End Property
        ''' <summary>
        ''' Worked trace for this property. After AggregateClauseReset, the first read finds
        ''' _DataObito_cat_W set to Nothing, fetches one parameter and stores it. The second read
        ''' skips the fetch and returns that stored object. A further reset sets the field back to
        ''' Nothing, so the next read fetches a new and different object.
        ''' </summary>
        Public ReadOnly Property DataObito_cat() As AggregateParameter
            Get
                If _DataObito_cat_W Is Nothing Then
                    ' The property has no setter, so callers cannot put a parameter of their own
                    ' into this field. This line is the only write to it inside the property.
                    _DataObito_cat_W = TearOff.DataObito_cat
                End If
                ' A caller that keeps the returned reference across an AggregateClauseReset holds
                ' an object the property no longer returns. After the reset, read the property
                ' again instead of reusing the old reference.
                Return _DataObito_cat_W
            End Get
        End Property
        ''' <summary>
        ''' Each field name is the property name with a leading underscore and a trailing _W. Keep
        ''' that pairing exact, because AggregateClauseReset clears the fields by name, one at a
        ''' time.
        ''' </summary>
        Public ReadOnly Property EmpLocAcid_cat() As AggregateParameter
            Get
                ' As with every getter in this group, the field is filled only when it is Nothing.
                ' So the order in which properties are first read decides the order in which the
                ' parameters were fetched.
                If _EmpLocAcid_cat_W Is Nothing Then
                    _EmpLocAcid_cat_W = TearOff.EmpLocAcid_cat
                End If
                Return _EmpLocAcid_cat_W
            End Get
        End Property
        ''' <summary>
        ''' This column and several below end in a capital _Cat. VB matches identifiers without
        ''' regard to case, so a field written as _cat_W here would still compile and bind to the
        ''' same field. The string literal in the tear-off getter, however, keeps its exact case.
        ''' </summary>
        Public ReadOnly Property CodParteAtingida_Cat() As AggregateParameter
            Get
                If _CodParteAtingida_Cat_W Is Nothing Then
                    ' The TearOff member read here has the same name as this property. Copying a
                    ' neighbouring getter without changing both the field and the member would
                    ' cache one column's parameter under another column's property.
                    _CodParteAtingida_Cat_W = TearOff.CodParteAtingida_Cat
                End If
                Return _CodParteAtingida_Cat_W
            End Get
        End Property
        Public ReadOnly Property TipoTabParteAtingida_Cat() As AggregateParameter
            Get
                If _TipoTabParteAtingida_Cat_W Is Nothing Then
                    _TipoTabParteAtingida_Cat_W = TearOff.TipoTabParteAtingida_Cat
                End If
                Return _TipoTabParteAtingida_Cat_W
            End Get
        End Property
        Public ReadOnly Property Lateralidade_cat() As AggregateParameter
            Get
                If _Lateralidade_cat_W Is Nothing Then
                    _Lateralidade_cat_W = TearOff.Lateralidade_cat
                End If
                Return _Lateralidade_cat_W
            End Get
        End Property
        ''' <summary>
        ''' CodAgenteCausador_Cat and TipoTabAgenteCausador_Cat, like CodParteAtingida_Cat and
        ''' TipoTabParteAtingida_Cat above, sit next to each other in every list of this file.
        ''' Adding or moving one of a pair means updating the same spot in the reset list, the
        ''' tear-off getters and the JoinClause fields.
        ''' </summary>
        Public ReadOnly Property CodAgenteCausador_Cat() As AggregateParameter
            Get
                If _CodAgenteCausador_Cat_W Is Nothing Then
                    _CodAgenteCausador_Cat_W = TearOff.CodAgenteCausador_Cat
                End If
                Return _CodAgenteCausador_Cat_W
            End Get
        End Property
        Public ReadOnly Property TipoTabAgenteCausador_Cat() As AggregateParameter
            Get
                If _TipoTabAgenteCausador_Cat_W Is Nothing Then
                    _TipoTabAgenteCausador_Cat_W = TearOff.TipoTabAgenteCausador_Cat
                End If
                Return _TipoTabAgenteCausador_Cat_W
            End Get
        End Property
        Public ReadOnly Property DscLograd_cat() As AggregateParameter
            Get
                If _DscLograd_cat_W Is Nothing Then
                    _DscLograd_cat_W = TearOff.DscLograd_cat
                End If
                Return _DscLograd_cat_W
            End Get
        End Property
        ''' <summary>
        ''' CodPais_Cat and TipoTabPais_Cat are another adjacent pair with the capital _Cat suffix.
        ''' The same casing is used for them in the reset list, the tear-off string literals and the
        ''' _J fields.
        ''' </summary>
        Public ReadOnly Property CodPais_Cat() As AggregateParameter
            Get
                If _CodPais_Cat_W Is Nothing Then
                    _CodPais_Cat_W = TearOff.CodPais_Cat
                End If
                Return _CodPais_Cat_W
            End Get
        End Property
        Public ReadOnly Property TipoTabPais_Cat() As AggregateParameter
            Get
                If _TipoTabPais_Cat_W Is Nothing Then
                    _TipoTabPais_Cat_W = TearOff.TipoTabPais_Cat
                End If
                Return _TipoTabPais_Cat_W
            End Get
        End Property
        Public ReadOnly Property CodPostal_cat() As AggregateParameter
            Get
                If _CodPostal_cat_W Is Nothing Then
                    _CodPostal_cat_W = TearOff.CodPostal_cat
                End If
                Return _CodPostal_cat_W
            End Get
        End Property
        Public ReadOnly Property ObraLocAcid_Cat() As AggregateParameter
            Get
                If _ObraLocAcid_Cat_W Is Nothing Then
                    _ObraLocAcid_Cat_W = TearOff.ObraLocAcid_Cat
                End If
                Return _ObraLocAcid_Cat_W
            End Get
        End Property
        ''' <summary>
        ''' Reading this property only fetches and stores a parameter. Nothing here sets values on
        ''' it, so anything it should carry has to be set by the caller on the returned object.
        ''' </summary>
        Public ReadOnly Property DataReferencia_cat() As AggregateParameter
            Get
                If _DataReferencia_cat_W Is Nothing Then
                    _DataReferencia_cat_W = TearOff.DataReferencia_cat
                End If
                Return _DataReferencia_cat_W
            End Get
        End Property
        ''' <summary>
        ''' Num_cat is the last column in each list of this file: the cached properties, the reset
        ''' list, the tear-off getters and the JoinClause fields. A new column added after it must
        ''' go at the end of each list to keep them aligned.
        ''' </summary>
        Public ReadOnly Property Num_cat() As AggregateParameter
            Get
                If _Num_cat_W Is Nothing Then
                    _Num_cat_W = TearOff.Num_cat
                End If
                Return _Num_cat_W
            End Get
        End Property
#End Region

#Region "Where Clause Reset"
        ''' <summary>
        ''' Drops every cached aggregate parameter and empties the query's aggregate list, so the
        ''' next property read starts a fresh aggregate. Both halves are needed. Clearing only the
        ''' fields leaves the old parameters in the query, and the next read adds a second parameter
        ''' for the same column. Flushing only the query leaves the fields returning parameters the
        ''' query no longer holds, so changes to them never reach the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' This list has to name every _W field of the clause. A field left out keeps returning
            ' its old parameter after the flush, and that parameter is no longer part of the
            ' query.
            _NumCapRH_cat_W = Nothing
            ' The fields are cleared in the same order as the tear-off getters below, 48 in each
            ' list. A missing or extra entry shows up when the two lists are compared side by
            ' side.
            _HoraAcidente_cat_W = Nothing
            _HoraTrabAntes_cat_W = Nothing
            _TipoAcidente_cat_W = Nothing
            _Tipo_cat_W = Nothing
            _CodGerAcid_cat_W = Nothing
            _TipoGerAcid_cat_W = Nothing
            _IndObito_cat_W = Nothing
            _IndComunicPolicia_cat_W = Nothing
            _TipoLocalAcid_cat_W = Nothing
            _DescLocalAcid_cat_W = Nothing
            _NumBrrLocalAcid_cat_W = Nothing
            _NumLogrLocalAcid_cat_W = Nothing
            _DataAtendAtestado_cat_W = Nothing
            _HoraAtendAtestado_cat_W = Nothing
            _IndInternacao_cat_W = Nothing
            _DurTratamento_cat_W = Nothing
            _IndAfastamento_cat_W = Nothing
            _DiagProvavel_cat_W = Nothing
            _CodCID_cat_W = Nothing
            _CRMMedico_cat_W = Nothing
            _UFMedico_cat_W = Nothing
            _Observacao_cat_W = Nothing
            _NumCatOrigem_cat_W = Nothing
            _DataAlt_cat_W = Nothing
            _UsrAlt_cat_W = Nothing
            ' DataAcidente_Cat is the first name in this list with a capital _Cat. VB resolves
            ' identifiers without regard to case, so a different casing here would still clear the
            ' right field.
            _DataAcidente_Cat_W = Nothing
            _NumEnd_cat_W = Nothing
            _Anexos_cat_W = Nothing
            _CodLesao_cat_W = Nothing
            _TipoLesao_cat_W = Nothing
            _CatEmitida_cat_W = Nothing
            ' From ObservEmitente_cat to Num_cat, the 16 fields cleared here back the cached
            ' properties at the top of this clause. Setting them to Nothing is what makes each of
            ' those properties fetch from TearOff again on its next read.
            _ObservEmitente_cat_W = Nothing
            _DescCompLesao_cat_W = Nothing
            _DataObito_cat_W = Nothing
            _EmpLocAcid_cat_W = Nothing
            ' CodParteAtingida_Cat keeps its capital C here too. The compiler does not care, but
            ' matching the casing of the property and the tear-off string keeps the lists easy to
            ' compare.
            _CodParteAtingida_Cat_W = Nothing
            _TipoTabParteAtingida_Cat_W = Nothing
            _Lateralidade_cat_W = Nothing
            _CodAgenteCausador_Cat_W = Nothing
            _TipoTabAgenteCausador_Cat_W = Nothing
            _DscLograd_cat_W = Nothing
            _CodPais_Cat_W = Nothing
            _TipoTabPais_Cat_W = Nothing
            _CodPostal_cat_W = Nothing
            _ObraLocAcid_Cat_W = Nothing
            _DataReferencia_cat_W = Nothing
            ' Num_cat is the last field cleared. At this point every _W field in the list is
            ' Nothing, and the flush below removes the parameters they pointed to.
            _Num_cat_W = Nothing
            ' The flush runs after the fields are cleared and nothing reads a property in between.
            ' If code placed above this line read a property, it would register and cache a
            ' parameter that the flush then removes from the query, leaving a stale cached value.
            _entity.Query.FlushAggregateParameters()

        End Sub
#End Region

        ''' <summary>
        ''' Kept out of COM interop, so it is reached from .NET code only. Each getter builds a new
        ''' AggregateParameter and appends it to the owning entity's query on every read, and the
        ''' class does no caching of its own. The once-per-reset behavior comes from the
        ''' AggregateClause properties that hold the result in their _W fields.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause gives the getters access to its entity's query. If the clause is Nothing,
            ''' every getter fails with a NullReferenceException on first use rather than here.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause reference is the only state this object keeps. Several
                ' TearOffAggregateParameter objects built over one clause therefore all add to
                ' that same clause's entity query.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property has a side effect: each read registers one more parameter for
            ''' NumCapRH_cat in the query. The same holds for every getter in this class, so reading
            ''' one twice registers the column twice.
            ''' </summary>
            Public ReadOnly Property NumCapRH_cat() As AggregateParameter
                Get
                    ' The string repeats the property name letter for letter. The compiler does
                    ' not check it against the property, so renaming one without the other leaves
                    ' them out of step.
                    Dim where As AggregateParameter = New AggregateParameter("NumCapRH_cat", Parameters.NumCapRH_cat)
                    ' The parameter is registered before it is returned, so the caller configures
                    ' an object that is already in the query. A getter that skipped this line
                    ' would hand back a parameter that never reaches the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked example: reading this getter twice in a row builds two different
            ''' AggregateParameter objects, both named HoraAcidente_cat, and adds both to the query.
            ''' The query then holds two entries for the column.
            ''' </summary>
            Public ReadOnly Property HoraAcidente_cat() As AggregateParameter
                Get
                    ' New runs on every read, so two reads never return the same reference, even
                    ' though both carry the same name and column.
                    Dim where As AggregateParameter = New AggregateParameter("HoraAcidente_cat", Parameters.HoraAcidente_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraTrabAntes_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HoraTrabAntes_cat", Parameters.HoraTrabAntes_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcidente_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAcidente_cat", Parameters.TipoAcidente_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cat() As AggregateParameter
                Get
                    ' The first argument is the column name as text. The second comes from the
                    ' Parameters member with the same name. The two refer to the same column only
                    ' while both spellings are kept in step.
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_cat", Parameters.Tipo_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGerAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodGerAcid_cat", Parameters.CodGerAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoGerAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoGerAcid_cat", Parameters.TipoGerAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndObito_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndObito_cat", Parameters.IndObito_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndComunicPolicia_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndComunicPolicia_cat", Parameters.IndComunicPolicia_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLocalAcid_cat() As AggregateParameter
                Get
                    ' Reads of different getters do not affect one another. Reading
                    ' TipoLocalAcid_cat and then DescLocalAcid_cat adds one entry for each column,
                    ' in the order of the reads.
                    Dim where As AggregateParameter = New AggregateParameter("TipoLocalAcid_cat", Parameters.TipoLocalAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescLocalAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DescLocalAcid_cat", Parameters.DescLocalAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrrLocalAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumBrrLocalAcid_cat", Parameters.NumBrrLocalAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogrLocalAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumLogrLocalAcid_cat", Parameters.NumLogrLocalAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAtendAtestado_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAtendAtestado_cat", Parameters.DataAtendAtestado_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraAtendAtestado_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HoraAtendAtestado_cat", Parameters.HoraAtendAtestado_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndInternacao_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndInternacao_cat", Parameters.IndInternacao_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurTratamento_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DurTratamento_cat", Parameters.DurTratamento_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAfastamento_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndAfastamento_cat", Parameters.IndAfastamento_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiagProvavel_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DiagProvavel_cat", Parameters.DiagProvavel_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCID_cat() As AggregateParameter
                Get
                    ' Like the others, this getter does no lookup in the query before adding. It
                    ' cannot tell whether CodCID_cat is already there, so duplicates are avoided
                    ' only by the caller reading it once.
                    Dim where As AggregateParameter = New AggregateParameter("CodCID_cat", Parameters.CodCID_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMMedico_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CRMMedico_cat", Parameters.CRMMedico_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFMedico_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UFMedico_cat", Parameters.UFMedico_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Observacao_cat", Parameters.Observacao_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCatOrigem_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCatOrigem_cat", Parameters.NumCatOrigem_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_cat", Parameters.DataAlt_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAlt_cat", Parameters.UsrAlt_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcidente_Cat() As AggregateParameter
                Get
                    ' The string keeps the capital C of DataAcidente_Cat, matching the property.
                    ' The reset list and the JoinClause field for this column use the same casing.
                    Dim where As AggregateParameter = New AggregateParameter("DataAcidente_Cat", Parameters.DataAcidente_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumEnd_cat", Parameters.NumEnd_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_cat", Parameters.Anexos_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLesao_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodLesao_cat", Parameters.CodLesao_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLesao_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoLesao_cat", Parameters.TipoLesao_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatEmitida_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CatEmitida_cat", Parameters.CatEmitida_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservEmitente_cat() As AggregateParameter
                Get
                    ' A caller that reads this getter directly, without going through the cached
                    ' property, gets no caching. Each call adds one more ObservEmitente_cat entry
                    ' to the query.
                    Dim where As AggregateParameter = New AggregateParameter("ObservEmitente_cat", Parameters.ObservEmitente_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCompLesao_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DescCompLesao_cat", Parameters.DescCompLesao_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataObito_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataObito_cat", Parameters.DataObito_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpLocAcid_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpLocAcid_cat", Parameters.EmpLocAcid_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodParteAtingida_Cat() As AggregateParameter
                Get
                    ' The name keeps the capital C of _Cat, as the property does, unlike the
                    ' lower-case _cat of most columns. Copying a neighbouring getter without
                    ' adjusting this string would register the wrong spelling.
                    Dim where As AggregateParameter = New AggregateParameter("CodParteAtingida_Cat", Parameters.CodParteAtingida_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabParteAtingida_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoTabParteAtingida_Cat", Parameters.TipoTabParteAtingida_Cat)
                    ' TipoTabParteAtingida_Cat follows the same capital _Cat spelling as
                    ' CodParteAtingida_Cat just above. Both string literals have to keep that
                    ' case.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Lateralidade_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Lateralidade_cat", Parameters.Lateralidade_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteCausador_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodAgenteCausador_Cat", Parameters.CodAgenteCausador_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabAgenteCausador_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoTabAgenteCausador_Cat", Parameters.TipoTabAgenteCausador_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DscLograd_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DscLograd_cat", Parameters.DscLograd_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPais_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPais_Cat", Parameters.CodPais_Cat)
                    ' The query is reached through the stored clause's _entity at the moment of
                    ' the read, so the parameter goes into whatever query that entity holds then.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabPais_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoTabPais_Cat", Parameters.TipoTabPais_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPostal_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPostal_cat", Parameters.CodPostal_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraLocAcid_Cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraLocAcid_Cat", Parameters.ObraLocAcid_Cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReferencia_cat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataReferencia_cat", Parameters.DataReferencia_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cat() As AggregateParameter
                Get
                    ' The last getter. A new column's getter would go after it, together with a
                    ' matching cached property, a reset entry and a _J field.
                    Dim where As AggregateParameter = New AggregateParameter("Num_cat", Parameters.Num_cat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never reassigned in this class. Every getter reaches
            ''' the query through it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

    End Class
#End Region

#Region "Join Clause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' One join condition slot per column, in the same order as the reset list of
        ''' AggregateClause. When a column is added or removed, update this list, that reset list,
        ''' the cached aggregate properties and the tear-off getters together.
        ''' </summary>
        Private _NumCapRH_cat_J As JoinCondition
        ''' <summary>
        ''' The _J names follow the same pattern as the aggregate side, with _J in place of _W. The
        ''' column part matches exactly, including the capital _Cat forms, which keeps the two lists
        ''' line-for-line comparable.
        ''' </summary>
        Private _HoraAcidente_cat_J As JoinCondition
        Private _HoraTrabAntes_cat_J As JoinCondition
        Private _TipoAcidente_cat_J As JoinCondition
        Private _Tipo_cat_J As JoinCondition
        Private _CodGerAcid_cat_J As JoinCondition
        Private _TipoGerAcid_cat_J As JoinCondition
        Private _IndObito_cat_J As JoinCondition
        Private _IndComunicPolicia_cat_J As JoinCondition
        Private _TipoLocalAcid_cat_J As JoinCondition
        Private _DescLocalAcid_cat_J As JoinCondition
        Private _NumBrrLocalAcid_cat_J As JoinCondition
        Private _NumLogrLocalAcid_cat_J As JoinCondition
        Private _DataAtendAtestado_cat_J As JoinCondition
        Private _HoraAtendAtestado_cat_J As JoinCondition
        Private _IndInternacao_cat_J As JoinCondition
        Private _DurTratamento_cat_J As JoinCondition
        Private _IndAfastamento_cat_J As JoinCondition
        Private _DiagProvavel_cat_J As JoinCondition
        Private _CodCID_cat_J As JoinCondition
        Private _CRMMedico_cat_J As JoinCondition
        Private _UFMedico_cat_J As JoinCondition
        Private _Observacao_cat_J As JoinCondition
        Private _NumCatOrigem_cat_J As JoinCondition
        Private _DataAlt_cat_J As JoinCondition
        Private _UsrAlt_cat_J As JoinCondition
        ''' <summary>
        ''' DataAcidente_Cat_J keeps the capital _Cat, at the same position it has in the reset list
        ''' and among the tear-off getters.
        ''' </summary>
        Private _DataAcidente_Cat_J As JoinCondition
        Private _NumEnd_cat_J As JoinCondition
        Private _Anexos_cat_J As JoinCondition
        Private _CodLesao_cat_J As JoinCondition
        Private _TipoLesao_cat_J As JoinCondition
        Private _CatEmitida_cat_J As JoinCondition
        ''' <summary>
        ''' From this field to _Num_cat_J, the columns are the same 16 that have cached aggregate
        ''' properties at the top of this file, in the same order.
        ''' </summary>
        Private _ObservEmitente_cat_J As JoinCondition
        Private _DescCompLesao_cat_J As JoinCondition
        Private _DataObito_cat_J As JoinCondition
        Private _EmpLocAcid_cat_J As JoinCondition
        Private _CodParteAtingida_Cat_J As JoinCondition
        Private _TipoTabParteAtingida_Cat_J As JoinCondition
        Private _Lateralidade_cat_J As JoinCondition
        Private _CodAgenteCausador_Cat_J As JoinCondition
        Private _TipoTabAgenteCausador_Cat_J As JoinCondition
        Private _DscLograd_cat_J As JoinCondition
        Private _CodPais_Cat_J As JoinCondition
        Private _TipoTabPais_Cat_J As JoinCondition
        Private _CodPostal_cat_J As JoinCondition
        Private _ObraLocAcid_Cat_J As JoinCondition
        Private _DataReferencia_cat_J As JoinCondition
        ''' <summary>
        ''' The last per-column condition. Any field added after it should match a new final entry
        ''' in the reset list and a new final tear-off getter.
        ''' </summary>
        Private _Num_cat_J As JoinCondition

        ''' <summary>
        ''' One JoinParameter for the whole clause, not one per column, kept beside the 48
        ''' per-column conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' A single field rather than one per column, so every column of this clause shares
        ''' whatever TearOffJoinParameter this field holds.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

End Class
