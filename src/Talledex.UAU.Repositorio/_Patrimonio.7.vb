' Builds aggregate parameters for the columns of the _Patrimonio record and registers each one
' with the entity's query, so that it takes part in the aggregate the query produces.
' AggregateClause holds the BusinessEntity and creates a single TearOffAggregateParameter the
' first time it is needed. Each tear-off property builds a new AggregateParameter from a column
' name and the matching Parameters entry, then hands it to the entity's Query through
' AddAggregateParameter. The clause's own properties of the same names cache the first parameter
' they get for each column, so repeated reads register it only once. AggregateClauseReset empties
' every cache and flushes the query's aggregate parameters, and the next read then registers a
' fresh parameter.
Imports System

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Patrimonio
    Inherits SqlClientEntity

#Region "Aggregate Clause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The clause keeps this entity for its whole life and goes through its Query for every
        ''' registration and for the reset. A Nothing entity is stored as given and only fails
        ''' later, when a property or the reset first reaches into Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The nested TearOffAggregateParameter reaches this field through its own _clause
            ' reference. Because of that, both classes register against the query of the same
            ' entity.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off on the first read and returns that same instance afterwards. Its
        ''' only state is the back reference to this clause, so one per clause is enough, and
        ''' AggregateClauseReset leaves it in place. Reading a column through TearOff skips the
        ''' caches below, so every read of TearOff.X registers another parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The field starts as Nothing, so the first read builds the tear-off with Me and
                ' ties it to this clause's entity.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
    
                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off uses the clause's _entity through this reference and holds no entity of
            ''' its own. Its parameters therefore always go to the same Query that the clause
            ''' flushes on reset.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Every property in this class does three things on each read, with no caching: it
            ''' builds an AggregateParameter from the column name and the matching Parameters entry,
            ''' appends it to the entity's query, and returns it so the caller can set it up
            ''' further. For example, reading Num_Pat here twice adds two separate parameters to the
            ''' query, while reading the cached AggregateClause.Num_Pat twice adds only one.
            ''' </summary>
            Public ReadOnly Property Num_Pat() As AggregateParameter
                Get
                    ' The string is the column name, passed as text to AggregateParameter and
                    ' paired with Parameters.Num_Pat. Every property here repeats its own name in
                    ' both places, so when a column is added the string and the Parameters entry
                    ' have to name the same column.
                    Dim where As AggregateParameter = New AggregateParameter("Num_Pat", Parameters.Num_Pat)
                    ' Registration happens inside the getter, so just reading the property changes
                    ' the query. Anything that evaluates getters, such as a debugger watch window,
                    ' also adds parameters as a side effect.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same object that was passed to AddAggregateParameter
                    ' on the line above. This getter makes no copy of it.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_Pat", Parameters.Empresa_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_Pat", Parameters.Obra_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_Pat", Parameters.NumProc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodIns_Pat", Parameters.CodIns_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPat_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPat_Pat", Parameters.CodPat_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A date column takes the same path as the others, and nothing here checks the
            ''' column's type. Any handling of the type is left to AggregateParameter and the query.
            ''' </summary>
            Public ReadOnly Property DataAquis_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAquis_Pat", Parameters.DataAquis_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoLoc_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PrecoLoc_Pat", Parameters.PrecoLoc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDeprec_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDeprec_Pat", Parameters.CodDeprec_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TempoMinLoc_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TempoMinLoc_Pat", Parameters.TempoMinLoc_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read gives a new object, even for the same column. Two reads of Status_Pat
            ''' therefore give two registrations, and the caller can set each one up differently.
            ''' </summary>
            Public ReadOnly Property Status_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_Pat", Parameters.Status_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_Pat", Parameters.Anexos_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrFurt_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrFurt_Pat", Parameters.UsrFurt_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadFurt_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCadFurt_Pat", Parameters.DataCadFurt_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsFurt_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObsFurt_Pat", Parameters.ObsFurt_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMarca_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodMarca_Pat", Parameters.CodMarca_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDep_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDep_Pat", Parameters.CapDep_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every tear-off member, this getter has no memory of earlier reads. Code that
            ''' reads it inside a loop adds one parameter to the query on each pass.
            ''' </summary>
            Public ReadOnly Property DataVenda_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataVenda_Pat", Parameters.DataVenda_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDescarte_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDescarte_Pat", Parameters.DataDescarte_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrVenda_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrVenda_Pat", Parameters.UsrVenda_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDescarte_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrDescarte_Pat", Parameters.UsrDescarte_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLocArm_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodLocArm_Pat", Parameters.CodLocArm_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Complemento_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Complemento_Pat", Parameters.Complemento_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstCons_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodEstCons_Pat", Parameters.CodEstCons_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPrecoUnit_Pat", Parameters.ValPrecoUnit_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapFinal_Pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapFinal_Pat", Parameters.CapFinal_Pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The string keeps the lowercase final p exactly as written. VB resolves the
            ''' identifier Parameters.IndUtilizacaoBem_pat whatever its case, but the string is
            ''' passed on as text, spelled as it stands.
            ''' </summary>
            Public ReadOnly Property IndUtilizacaoBem_pat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndUtilizacaoBem_pat", Parameters.IndUtilizacaoBem_pat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This field is the tear-off's only state. It is set once in the constructor and never
            ''' replaced, so a tear-off always serves the one clause that created it.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' On the first read this property takes the parameter from TearOff.Num_Pat, which
        ''' registers it with the query, and stores it in _Num_Pat_W. Later reads return that stored
        ''' object and do not touch the query. Trace: a first read registers one parameter and
        ''' caches it; a second read returns the same object, so there is still one registration;
        ''' AggregateClauseReset sets the cache to Nothing and flushes the query; the next read
        ''' builds and registers a new parameter.
        ''' </summary>
        Public ReadOnly Property Num_Pat() As AggregateParameter 
            Get
                ' Nothing marks a column that has not been registered since creation or since the
                ' last reset. This field is set only here and cleared only by
                ' AggregateClauseReset.
                If _Num_Pat_W Is Nothing Then
                    _Num_Pat_W = TearOff.Num_Pat
                End If
                Return _Num_Pat_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Pat() As AggregateParameter 
            Get
                If _Empresa_Pat_W Is Nothing Then
                    _Empresa_Pat_W = TearOff.Empresa_Pat
                End If
                Return _Empresa_Pat_W
            End Get
        End Property

        Public ReadOnly Property Obra_Pat() As AggregateParameter 
            Get
                If _Obra_Pat_W Is Nothing Then
                    _Obra_Pat_W = TearOff.Obra_Pat
                End If
                Return _Obra_Pat_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Pat() As AggregateParameter 
            Get
                If _NumProc_Pat_W Is Nothing Then
                    _NumProc_Pat_W = TearOff.NumProc_Pat
                End If
                Return _NumProc_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodIns_Pat() As AggregateParameter 
            Get
                If _CodIns_Pat_W Is Nothing Then
                    _CodIns_Pat_W = TearOff.CodIns_Pat
                End If
                Return _CodIns_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodPat_Pat() As AggregateParameter 
            Get
                If _CodPat_Pat_W Is Nothing Then
                    _CodPat_Pat_W = TearOff.CodPat_Pat
                End If
                Return _CodPat_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' The cached form hands out one DataAquis_Pat parameter per clause between resets. Callers
        ''' that change the returned object are all changing that single shared instance.
        ''' </summary>
        Public ReadOnly Property DataAquis_Pat() As AggregateParameter 
            Get
                If _DataAquis_Pat_W Is Nothing Then
                    _DataAquis_Pat_W = TearOff.DataAquis_Pat
                End If
                Return _DataAquis_Pat_W
            End Get
        End Property

        Public ReadOnly Property PrecoLoc_Pat() As AggregateParameter 
            Get
                If _PrecoLoc_Pat_W Is Nothing Then
                    _PrecoLoc_Pat_W = TearOff.PrecoLoc_Pat
                End If
                Return _PrecoLoc_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodDeprec_Pat() As AggregateParameter 
            Get
                If _CodDeprec_Pat_W Is Nothing Then
                    _CodDeprec_Pat_W = TearOff.CodDeprec_Pat
                End If
                Return _CodDeprec_Pat_W
            End Get
        End Property

        Public ReadOnly Property TempoMinLoc_Pat() As AggregateParameter 
            Get
                If _TempoMinLoc_Pat_W Is Nothing Then
                    _TempoMinLoc_Pat_W = TearOff.TempoMinLoc_Pat
                End If
                Return _TempoMinLoc_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' Unlike TearOff.Status_Pat, this property caches its result, so only one Status_Pat
        ''' parameter can come from the clause between resets. A second parameter on the same column
        ''' has to come from TearOff.
        ''' </summary>
        Public ReadOnly Property Status_Pat() As AggregateParameter 
            Get
                If _Status_Pat_W Is Nothing Then
                    _Status_Pat_W = TearOff.Status_Pat
                End If
                Return _Status_Pat_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Pat() As AggregateParameter 
            Get
                If _Anexos_Pat_W Is Nothing Then
                    _Anexos_Pat_W = TearOff.Anexos_Pat
                End If
                Return _Anexos_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrFurt_Pat() As AggregateParameter 
            Get
                If _UsrFurt_Pat_W Is Nothing Then
                    _UsrFurt_Pat_W = TearOff.UsrFurt_Pat
                End If
                Return _UsrFurt_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataCadFurt_Pat() As AggregateParameter 
            Get
                If _DataCadFurt_Pat_W Is Nothing Then
                    _DataCadFurt_Pat_W = TearOff.DataCadFurt_Pat
                End If
                Return _DataCadFurt_Pat_W
            End Get
        End Property

        Public ReadOnly Property ObsFurt_Pat() As AggregateParameter 
            Get
                If _ObsFurt_Pat_W Is Nothing Then
                    _ObsFurt_Pat_W = TearOff.ObsFurt_Pat
                End If
                Return _ObsFurt_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodMarca_Pat() As AggregateParameter 
            Get
                If _CodMarca_Pat_W Is Nothing Then
                    _CodMarca_Pat_W = TearOff.CodMarca_Pat
                End If
                Return _CodMarca_Pat_W
            End Get
        End Property

        Public ReadOnly Property CapDep_Pat() As AggregateParameter 
            Get
                If _CapDep_Pat_W Is Nothing Then
                    _CapDep_Pat_W = TearOff.CapDep_Pat
                End If
                Return _CapDep_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataVenda_Pat() As AggregateParameter 
            Get
                If _DataVenda_Pat_W Is Nothing Then
                    _DataVenda_Pat_W = TearOff.DataVenda_Pat
                End If
                Return _DataVenda_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataDescarte_Pat() As AggregateParameter 
            Get
                If _DataDescarte_Pat_W Is Nothing Then
                    _DataDescarte_Pat_W = TearOff.DataDescarte_Pat
                End If
                Return _DataDescarte_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrVenda_Pat() As AggregateParameter 
            Get
                If _UsrVenda_Pat_W Is Nothing Then
                    _UsrVenda_Pat_W = TearOff.UsrVenda_Pat
                End If
                Return _UsrVenda_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrDescarte_Pat() As AggregateParameter 
            Get
                If _UsrDescarte_Pat_W Is Nothing Then
                    _UsrDescarte_Pat_W = TearOff.UsrDescarte_Pat
                End If
                Return _UsrDescarte_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodLocArm_Pat() As AggregateParameter 
            Get
                If _CodLocArm_Pat_W Is Nothing Then
                    _CodLocArm_Pat_W = TearOff.CodLocArm_Pat
                End If
                Return _CodLocArm_Pat_W
            End Get
        End Property

        Public ReadOnly Property Complemento_Pat() As AggregateParameter 
            Get
                If _Complemento_Pat_W Is Nothing Then
                    _Complemento_Pat_W = TearOff.Complemento_Pat
                End If
                Return _Complemento_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodEstCons_Pat() As AggregateParameter 
            Get
                If _CodEstCons_Pat_W Is Nothing Then
                    _CodEstCons_Pat_W = TearOff.CodEstCons_Pat
                End If
                Return _CodEstCons_Pat_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_Pat() As AggregateParameter 
            Get
                If _ValPrecoUnit_Pat_W Is Nothing Then
                    _ValPrecoUnit_Pat_W = TearOff.ValPrecoUnit_Pat
                End If
                Return _ValPrecoUnit_Pat_W
            End Get
        End Property

        Public ReadOnly Property CapFinal_Pat() As AggregateParameter 
            Get
                If _CapFinal_Pat_W Is Nothing Then
                    _CapFinal_Pat_W = TearOff.CapFinal_Pat
                End If
                Return _CapFinal_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' This property relies on the TearOff member with the same lowercase p. Because VB
        ''' identifiers ignore case, the _W field and the TearOff member resolve even if the case
        ''' differs.
        ''' </summary>
        Public ReadOnly Property IndUtilizacaoBem_pat() As AggregateParameter 
            Get
                If _IndUtilizacaoBem_pat_W Is Nothing Then
                    _IndUtilizacaoBem_pat_W = TearOff.IndUtilizacaoBem_pat
                End If
                Return _IndUtilizacaoBem_pat_W
            End Get
        End Property

        ''' <summary>
        ''' The properties from here on follow the same lazy pattern. Each one relies on a TearOff
        ''' member of the same name to build and register its parameter.
        ''' </summary>
        Public ReadOnly Property PrecoLocImprodutivo_Pat() As AggregateParameter 
            Get
                If _PrecoLocImprodutivo_Pat_W Is Nothing Then
                    _PrecoLocImprodutivo_Pat_W = TearOff.PrecoLocImprodutivo_Pat
                End If
                Return _PrecoLocImprodutivo_Pat_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Pat() As AggregateParameter 
            Get
                If _NumVen_Pat_W Is Nothing Then
                    _NumVen_Pat_W = TearOff.NumVen_Pat
                End If
                Return _NumVen_Pat_W
            End Get
        End Property

        Public ReadOnly Property ValorVen_Pat() As AggregateParameter 
            Get
                If _ValorVen_Pat_W Is Nothing Then
                    _ValorVen_Pat_W = TearOff.ValorVen_Pat
                End If
                Return _ValorVen_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Pat() As AggregateParameter 
            Get
                If _DataAlt_Pat_W Is Nothing Then
                    _DataAlt_Pat_W = TearOff.DataAlt_Pat
                End If
                Return _DataAlt_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Pat() As AggregateParameter 
            Get
                If _UsrAlt_Pat_W Is Nothing Then
                    _UsrAlt_Pat_W = TearOff.UsrAlt_Pat
                End If
                Return _UsrAlt_Pat_W
            End Get
        End Property

        Public ReadOnly Property AprovDesap_Pat() As AggregateParameter 
            Get
                If _AprovDesap_Pat_W Is Nothing Then
                    _AprovDesap_Pat_W = TearOff.AprovDesap_Pat
                End If
                Return _AprovDesap_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_Pat() As AggregateParameter 
            Get
                If _DataAprov_Pat_W Is Nothing Then
                    _DataAprov_Pat_W = TearOff.DataAprov_Pat
                End If
                Return _DataAprov_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Pat() As AggregateParameter 
            Get
                If _UsrAprov_Pat_W Is Nothing Then
                    _UsrAprov_Pat_W = TearOff.UsrAprov_Pat
                End If
                Return _UsrAprov_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' The property and its backing field are matched only by name. Assigning a different
        ''' column's TearOff member here would return that column's parameter under this name.
        ''' </summary>
        Public ReadOnly Property Peso_Pat() As AggregateParameter 
            Get
                If _Peso_Pat_W Is Nothing Then
                    _Peso_Pat_W = TearOff.Peso_Pat
                End If
                Return _Peso_Pat_W
            End Get
        End Property

        Public ReadOnly Property Altura_Pat() As AggregateParameter 
            Get
                If _Altura_Pat_W Is Nothing Then
                    _Altura_Pat_W = TearOff.Altura_Pat
                End If
                Return _Altura_Pat_W
            End Get
        End Property

        Public ReadOnly Property Largura_Pat() As AggregateParameter 
            Get
                If _Largura_Pat_W Is Nothing Then
                    _Largura_Pat_W = TearOff.Largura_Pat
                End If
                Return _Largura_Pat_W
            End Get
        End Property

        Public ReadOnly Property Depreciar_Pat() As AggregateParameter 
            Get
                If _Depreciar_Pat_W Is Nothing Then
                    _Depreciar_Pat_W = TearOff.Depreciar_Pat
                End If
                Return _Depreciar_Pat_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_Pat() As AggregateParameter 
            Get
                If _NumMscPlc_Pat_W Is Nothing Then
                    _NumMscPlc_Pat_W = TearOff.NumMscPlc_Pat
                End If
                Return _NumMscPlc_Pat_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_Pat() As AggregateParameter 
            Get
                If _AnoPlc_Pat_W Is Nothing Then
                    _AnoPlc_Pat_W = TearOff.AnoPlc_Pat
                End If
                Return _AnoPlc_Pat_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_Pat() As AggregateParameter 
            Get
                If _ContaPlc_Pat_W Is Nothing Then
                    _ContaPlc_Pat_W = TearOff.ContaPlc_Pat
                End If
                Return _ContaPlc_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached property. Adding a column takes four matching pieces: a tear-off
        ''' property, a clause property like this one, a backing field, and a line in
        ''' AggregateClauseReset. If the reset line is left out, the property keeps returning its
        ''' old object after a flush.
        ''' </summary>
        Public ReadOnly Property ItemEssencial_pat() As AggregateParameter 
            Get
                If _ItemEssencial_pat_W Is Nothing Then
                    _ItemEssencial_pat_W = TearOff.ItemEssencial_pat
                End If
                Return _ItemEssencial_pat_W
            End Get
        End Property

        ''' <summary>
        ''' Each backing cache belongs to one clause property and starts as Nothing, so the first
        ''' read goes through TearOff and registers with the query. A non-Nothing value means the
        ''' parameter is already on the query's list and must not be added again through this
        ''' clause.
        ''' </summary>
        Private _Num_Pat_W As AggregateParameter = Nothing
        Private _Empresa_Pat_W As AggregateParameter = Nothing
        Private _Obra_Pat_W As AggregateParameter = Nothing
        Private _NumProc_Pat_W As AggregateParameter = Nothing
        Private _CodIns_Pat_W As AggregateParameter = Nothing
        Private _CodPat_Pat_W As AggregateParameter = Nothing
        Private _DataAquis_Pat_W As AggregateParameter = Nothing
        Private _PrecoLoc_Pat_W As AggregateParameter = Nothing
        Private _CodDeprec_Pat_W As AggregateParameter = Nothing
        Private _TempoMinLoc_Pat_W As AggregateParameter = Nothing
        Private _Status_Pat_W As AggregateParameter = Nothing
        Private _Anexos_Pat_W As AggregateParameter = Nothing
        Private _UsrFurt_Pat_W As AggregateParameter = Nothing
        Private _DataCadFurt_Pat_W As AggregateParameter = Nothing
        Private _ObsFurt_Pat_W As AggregateParameter = Nothing
        Private _CodMarca_Pat_W As AggregateParameter = Nothing
        Private _CapDep_Pat_W As AggregateParameter = Nothing
        Private _DataVenda_Pat_W As AggregateParameter = Nothing
        Private _DataDescarte_Pat_W As AggregateParameter = Nothing
        Private _UsrVenda_Pat_W As AggregateParameter = Nothing
        Private _UsrDescarte_Pat_W As AggregateParameter = Nothing
        Private _CodLocArm_Pat_W As AggregateParameter = Nothing
        Private _Complemento_Pat_W As AggregateParameter = Nothing
        Private _CodEstCons_Pat_W As AggregateParameter = Nothing
        Private _ValPrecoUnit_Pat_W As AggregateParameter = Nothing
        Private _CapFinal_Pat_W As AggregateParameter = Nothing
        Private _IndUtilizacaoBem_pat_W As AggregateParameter = Nothing
        Private _PrecoLocImprodutivo_Pat_W As AggregateParameter = Nothing
        Private _NumVen_Pat_W As AggregateParameter = Nothing
        Private _ValorVen_Pat_W As AggregateParameter = Nothing
        Private _DataAlt_Pat_W As AggregateParameter = Nothing
        Private _UsrAlt_Pat_W As AggregateParameter = Nothing
        Private _AprovDesap_Pat_W As AggregateParameter = Nothing
        Private _DataAprov_Pat_W As AggregateParameter = Nothing
        Private _UsrAprov_Pat_W As AggregateParameter = Nothing
        Private _Peso_Pat_W As AggregateParameter = Nothing
        Private _Altura_Pat_W As AggregateParameter = Nothing
        Private _Largura_Pat_W As AggregateParameter = Nothing
        Private _Depreciar_Pat_W As AggregateParameter = Nothing
        Private _NumMscPlc_Pat_W As AggregateParameter = Nothing
        Private _AnoPlc_Pat_W As AggregateParameter = Nothing
        Private _ContaPlc_Pat_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This is the last cache. Its declaration, the clause property that fills it and its line
        ''' in AggregateClauseReset have to stay matched.
        ''' </summary>
        Private _ItemEssencial_pat_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Returns the clause to its unused state: every cache goes back to Nothing, and the
        ''' entity's query is told to flush its aggregate parameters. Both halves are needed.
        ''' Clearing only the caches would leave the earlier registrations on the query. Flushing
        ''' only the query would leave the properties handing back cached objects without calling
        ''' AddAggregateParameter again. _tearOff is kept because it holds no per-column state.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	' This list has to cover every _W field declared above. A field missing from it keeps
        	' its cached parameter across resets, and its property would return that object
        	' without registering it again.
        	_Num_Pat_W = Nothing
         _Empresa_Pat_W = Nothing
         _Obra_Pat_W = Nothing
         _NumProc_Pat_W = Nothing
         _CodIns_Pat_W = Nothing
         _CodPat_Pat_W = Nothing
         _DataAquis_Pat_W = Nothing
         _PrecoLoc_Pat_W = Nothing
         _CodDeprec_Pat_W = Nothing
         _TempoMinLoc_Pat_W = Nothing
         _Status_Pat_W = Nothing
         _Anexos_Pat_W = Nothing
         _UsrFurt_Pat_W = Nothing
         _DataCadFurt_Pat_W = Nothing
         _ObsFurt_Pat_W = Nothing
         _CodMarca_Pat_W = Nothing
         _CapDep_Pat_W = Nothing
         _DataVenda_Pat_W = Nothing
         _DataDescarte_Pat_W = Nothing
         _UsrVenda_Pat_W = Nothing
         _UsrDescarte_Pat_W = Nothing
         _CodLocArm_Pat_W = Nothing
         _Complemento_Pat_W = Nothing
         _CodEstCons_Pat_W = Nothing
         _ValPrecoUnit_Pat_W = Nothing
         _CapFinal_Pat_W = Nothing
         _IndUtilizacaoBem_pat_W = Nothing
         _PrecoLocImprodutivo_Pat_W = Nothing
         _NumVen_Pat_W = Nothing
         _ValorVen_Pat_W = Nothing
         _DataAlt_Pat_W = Nothing
         _UsrAlt_Pat_W = Nothing
         _AprovDesap_Pat_W = Nothing
         _DataAprov_Pat_W = Nothing
         _UsrAprov_Pat_W = Nothing
         _Peso_Pat_W = Nothing
         _Altura_Pat_W = Nothing
         _Largura_Pat_W = Nothing
         _Depreciar_Pat_W = Nothing
         _NumMscPlc_Pat_W = Nothing
         _AnoPlc_Pat_W = Nothing
         _ContaPlc_Pat_W = Nothing
         _ItemEssencial_pat_W = Nothing

            ' The flush goes through the same _entity the tear-off registers with, so it reaches
            ' exactly the query that received this clause's parameters. A Nothing entity makes
            ' this call fail after the caches above have already been cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' This is the entity whose Query collects the parameters. It is assigned only in the
        ''' constructor and read by the tear-off through its back reference.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Holds the tear-off created on demand. It stays Nothing until TearOff is first read, and
        ''' AggregateClauseReset leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

End Class
