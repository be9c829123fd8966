' Builds equality filters on the query of the entity behind WhereClause, one column at a time, in
' two layers. The TearOffWhereParameter getters each create a WhereParameter with a column name
' and Operand.Equal, then register it on the entity's query at once, so every read of one of them
' adds a condition. The cached properties of WhereClause read the same-named member of TearOff
' only while their field is Nothing, so repeated reads return one condition object per column that
' callers can keep changing. Conditions and cached objects stay in place across searches until
' WhereClauseReset clears every field and then flushes the query's conditions, which is the call
' that separates one search from the next.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _DecimoTerceiro
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Creates the ValDesconto_DTer condition on first read and caches it in the field.
        ''' Later reads return the same WhereParameter object instead of going back to TearOff.
        ''' The cache holds until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property ValDesconto_DTer() As WhereParameter
            Get
                ' Nothing means the condition was never created or was cleared by
                ' WhereClauseReset.
                If _ValDesconto_DTer_W Is Nothing Then
                    ' This is the only read of TearOff for this column until the field is
                    ' cleared. Example: reading ValDesconto_DTer three times calls
                    ' TearOff.ValDesconto_DTer once. After WhereClauseReset, the next read
                    ' calls it once more.
                    _ValDesconto_DTer_W = TearOff.ValDesconto_DTer
                End If
                ' The same reference comes back on every read, because WhereParameter is a
                ' reference type (the Is Nothing test needs one). A change one caller makes to the
                ' returned object is seen by every other reader of ValDesconto_DTer until the next
                ' WhereClauseReset.
                Return _ValDesconto_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' This property and every property below it up to TearOffWhereParameter use the same
        ''' lazy pattern as ValDesconto_DTer. Each reads its TearOff member once, keeps the
        ''' result in its own field, and depends on WhereClauseReset to clear that field.
        ''' </summary>
        Public ReadOnly Property ValLiquido_DTer() As WhereParameter
            Get
                ' The test is on Nothing only. Nothing here checks whether the cached condition is
                ' still on the current query, which is why WhereClauseReset clears this field in
                ' the same call that flushes the query.
                If _ValLiquido_DTer_W Is Nothing Then
                    ' If the TearOff member throws, the assignment never happens and the field
                    ' stays Nothing, so the next read simply tries TearOff again rather than
                    ' returning a half-built condition.
                    _ValLiquido_DTer_W = TearOff.ValLiquido_DTer
                End If
                ' Example: after WhereClauseReset, the first read returns a new object A and a
                ' second read returns A again. After another reset, the next read returns a new
                ' object B, and A is no longer on the query, so changes made to A have no effect
                ' on the filter.
                Return _ValLiquido_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' ValFgts_DTer and ValTribFgts_Dter are different columns with different fields. Each
        ''' keeps its own cache, so filtering on both leaves two conditions, one per column, and
        ''' clearing one field never touches the other.
        ''' </summary>
        Public ReadOnly Property ValFgts_DTer() As WhereParameter
            Get
                If _ValFgts_DTer_W Is Nothing Then
                    _ValFgts_DTer_W = TearOff.ValFgts_DTer
                End If
                Return _ValFgts_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' The property keeps the spelling _Dter while the one above uses _DTer. VB identifiers
        ''' ignore case, so the only place the exact spelling reaches the condition is the string
        ''' literal given to WhereParameter in the matching TearOffWhereParameter getter.
        ''' </summary>
        Public ReadOnly Property ValTribFgts_Dter() As WhereParameter
            Get
                If _ValTribFgts_Dter_W Is Nothing Then
                    _ValTribFgts_Dter_W = TearOff.ValTribFgts_Dter
                End If
                Return _ValTribFgts_Dter_W
            End Get
        End Property

        ''' <summary>
        ''' Being ReadOnly, the property gives callers no way to put a different WhereParameter in
        ''' the cache. Besides this getter, WhereClauseReset is the only code here that assigns the
        ''' field, and it only sets it back to Nothing.
        ''' </summary>
        Public ReadOnly Property ValTribInss_Dter() As WhereParameter
            Get
                If _ValTribInss_Dter_W Is Nothing Then
                    _ValTribInss_Dter_W = TearOff.ValTribInss_Dter
                End If
                Return _ValTribInss_Dter_W
            End Get
        End Property

        Public ReadOnly Property ValTribIrrf_Dter() As WhereParameter
            Get
                If _ValTribIrrf_Dter_W Is Nothing Then
                    _ValTribIrrf_Dter_W = TearOff.ValTribIrrf_Dter
                End If
                Return _ValTribIrrf_Dter_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIrrf_Dter() As WhereParameter
            Get
                ' A percentage column goes through exactly the same cache as a money column. This
                ' code neither knows nor checks the column's type, which is left to the
                ' WhereParameter built by TearOff and to whatever the caller later puts on it.
                If _PorcAliqIrrf_Dter_W Is Nothing Then
                    _PorcAliqIrrf_Dter_W = TearOff.PorcAliqIrrf_Dter
                End If
                Return _PorcAliqIrrf_Dter_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqInss_Dter() As WhereParameter
            Get
                If _PorcAliqInss_Dter_W Is Nothing Then
                    _PorcAliqInss_Dter_W = TearOff.PorcAliqInss_Dter
                End If
                Return _PorcAliqInss_Dter_W
            End Get
        End Property

        Public ReadOnly Property ValDepIrrf_Dter() As WhereParameter
            Get
                ' Example: one part of a caller changes the object from ValDepIrrf_Dter, and a
                ' later part reads ValDepIrrf_Dter again and changes it differently. Both reach
                ' the same object, so the query ends up with one condition for this column holding
                ' the later change.
                If _ValDepIrrf_Dter_W Is Nothing Then
                    _ValDepIrrf_Dter_W = TearOff.ValDepIrrf_Dter
                End If
                Return _ValDepIrrf_Dter_W
            End Get
        End Property

        Public ReadOnly Property QtdeHExtra_Dter() As WhereParameter
            Get
                ' The first read of a property here has a side effect, because it goes to TearOff
                ' and creates the condition. Merely inspecting the property, for example in a loop
                ' over properties or a debugger watch, can therefore put a condition on the query.
                If _QtdeHExtra_Dter_W Is Nothing Then
                    _QtdeHExtra_Dter_W = TearOff.QtdeHExtra_Dter
                End If
                Return _QtdeHExtra_Dter_W
            End Get
        End Property

        Public ReadOnly Property ValRemuneracao_Dter() As WhereParameter
            Get
                If _ValRemuneracao_Dter_W Is Nothing Then
                    _ValRemuneracao_Dter_W = TearOff.ValRemuneracao_Dter
                End If
                Return _ValRemuneracao_Dter_W
            End Get
        End Property

        Public ReadOnly Property QtdeRemuneracao_Dter() As WhereParameter
            Get
                If _QtdeRemuneracao_Dter_W Is Nothing Then
                    _QtdeRemuneracao_Dter_W = TearOff.QtdeRemuneracao_Dter
                End If
                Return _QtdeRemuneracao_Dter_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Dter() As WhereParameter
            Get
                If _UsrCad_Dter_W Is Nothing Then
                    _UsrCad_Dter_W = TearOff.UsrCad_Dter
                End If
                Return _UsrCad_Dter_W
            End Get
        End Property

        ''' <summary>
        ''' TearOff builds every condition with Operand.Equal, so a date column cached here starts
        ''' as an exact match on one stored date and time value, not as a range.
        ''' </summary>
        Public ReadOnly Property DataCad_Dter() As WhereParameter
            Get
                If _DataCad_Dter_W Is Nothing Then
                    _DataCad_Dter_W = TearOff.DataCad_Dter
                End If
                Return _DataCad_Dter_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Dter() As WhereParameter
            Get
                If _NumProc_Dter_W Is Nothing Then
                    _NumProc_Dter_W = TearOff.NumProc_Dter
                End If
                Return _NumProc_Dter_W
            End Get
        End Property

        Public ReadOnly Property LancManual_DTer() As WhereParameter
            Get
                If _LancManual_DTer_W Is Nothing Then
                    _LancManual_DTer_W = TearOff.LancManual_DTer
                End If
                Return _LancManual_DTer_W
            End Get
        End Property

        ''' <summary>
        ''' EmpresaProc_Dter and ObraProc_Dter are separate columns from Empresa_DTer and Obra_DTer.
        ''' Each has its own field and its own condition, so a filter on one pair leaves the other
        ''' pair unconstrained.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_Dter() As WhereParameter
            Get
                If _EmpresaProc_Dter_W Is Nothing Then
                    _EmpresaProc_Dter_W = TearOff.EmpresaProc_Dter
                End If
                Return _EmpresaProc_Dter_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_Dter() As WhereParameter
            Get
                If _ObraProc_Dter_W Is Nothing Then
                    _ObraProc_Dter_W = TearOff.ObraProc_Dter
                End If
                Return _ObraProc_Dter_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_Dter() As WhereParameter
            Get
                If _DataPgto_Dter_W Is Nothing Then
                    _DataPgto_Dter_W = TearOff.DataPgto_Dter
                End If
                Return _DataPgto_Dter_W
            End Get
        End Property

        Public ReadOnly Property CAP_Dter() As WhereParameter
            Get
                If _CAP_Dter_W Is Nothing Then
                    _CAP_Dter_W = TearOff.CAP_Dter
                End If
                Return _CAP_Dter_W
            End Get
        End Property

        ''' <summary>
        ''' DataPgto_Dter and DataPrevistaPgto_Dter are separate columns with separate fields. A
        ''' filter placed on one says nothing about the other, and each needs its own read to be
        ''' constrained.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_Dter() As WhereParameter
            Get
                If _DataPrevistaPgto_Dter_W Is Nothing Then
                    _DataPrevistaPgto_Dter_W = TearOff.DataPrevistaPgto_Dter
                End If
                Return _DataPrevistaPgto_Dter_W
            End Get
        End Property

        Public ReadOnly Property ValSalBase_DTer() As WhereParameter
            Get
                If _ValSalBase_DTer_W Is Nothing Then
                    _ValSalBase_DTer_W = TearOff.ValSalBase_DTer
                End If
                Return _ValSalBase_DTer_W
            End Get
        End Property

        Public ReadOnly Property DescontaFaltas_DTer() As WhereParameter
            Get
                If _DescontaFaltas_DTer_W Is Nothing Then
                    _DescontaFaltas_DTer_W = TearOff.DescontaFaltas_DTer
                End If
                Return _DescontaFaltas_DTer_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_DTer() As WhereParameter
            Get
                If _CodCargo_DTer_W Is Nothing Then
                    _CodCargo_DTer_W = TearOff.CodCargo_DTer
                End If
                Return _CodCargo_DTer_W
            End Get
        End Property

        Public ReadOnly Property NumFunc_DTer() As WhereParameter
            Get
                If _NumFunc_DTer_W Is Nothing Then
                    _NumFunc_DTer_W = TearOff.NumFunc_DTer
                End If
                Return _NumFunc_DTer_W
            End Get
        End Property

        Public ReadOnly Property CodDep_DTer() As WhereParameter
            Get
                If _CodDep_DTer_W Is Nothing Then
                    _CodDep_DTer_W = TearOff.CodDep_DTer
                End If
                Return _CodDep_DTer_W
            End Get
        End Property

        Public ReadOnly Property Reintegrado_DTer() As WhereParameter
            Get
                If _Reintegrado_DTer_W Is Nothing Then
                    _Reintegrado_DTer_W = TearOff.Reintegrado_DTer
                End If
                Return _Reintegrado_DTer_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_Dter() As WhereParameter
            Get
                If _BaseBrutaIRRF_Dter_W Is Nothing Then
                    _BaseBrutaIRRF_Dter_W = TearOff.BaseBrutaIRRF_Dter
                End If
                Return _BaseBrutaIRRF_Dter_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensao_Dter() As WhereParameter
            Get
                If _VlrDedIRRFPensao_Dter_W Is Nothing Then
                    _VlrDedIRRFPensao_Dter_W = TearOff.VlrDedIRRFPensao_Dter
                End If
                Return _VlrDedIRRFPensao_Dter_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached property before TearOffWhereParameter. Adding a column safely
        ''' takes four matching pieces: a property in this pattern, a getter in
        ''' TearOffWhereParameter, a field, and a line in WhereClauseReset that clears it.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Dter() As WhereParameter
            Get
                If _IndicaCalculoIRRF_Dter_W Is Nothing Then
                    _IndicaCalculoIRRF_Dter_W = TearOff.IndicaCalculoIRRF_Dter
                End If
                Return _IndicaCalculoIRRF_Dter_W
            End Get
        End Property

        ''' <summary>
        ''' Builds one equality condition per column. Each getter creates a WhereParameter with
        ''' Operand.Equal and adds it to the query of the entity reached through the WhereClause
        ''' passed to New. Nothing is cached in this class. ComVisible(False) keeps the class
        ''' out of the COM type library.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' clause must not be Nothing. New does not check it, but every getter dereferences
            ''' _clause._entity, so a Nothing here only fails with a NullReferenceException on
            ''' the first getter read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the reference is stored. Each getter reads _clause._entity at the moment it
                ' is called, not here, so a condition is registered on whatever entity the clause
                ' holds at that time.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new NumCapRH_DTer equality condition and adds it to the
            ''' query. Example: reading this property twice leaves two NumCapRH_DTer conditions
            ''' on the query until it is flushed.
            ''' </summary>
            Public ReadOnly Property NumCapRH_DTer() As WhereParameter
                Get
                    ' The column name string and the Parameters member are written separately
                    ' and must name the same column. Nothing here checks one against the
                    ' other.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_DTer", Parameters.NumCapRH_DTer, WhereParameter.Operand.Equal)
                    ' Registration happens before the WhereParameter is returned. A read whose
                    ' result is thrown away, or never given a value, still leaves the
                    ' condition on the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the very object that was just registered. Any change it
                    ' makes afterwards is made to the condition that is already on the query, not
                    ' to a separate copy held by this getter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter and every getter below it follow the NumCapRH_DTer pattern. Each
            ''' read adds one more equality condition for its column, and there is no guard
            ''' against adding a duplicate.
            ''' </summary>
            Public ReadOnly Property DataFolha_DTer() As WhereParameter
                Get
                    ' Example of the duplicate case: reading DataFolha_DTer here three times in
                    ' one search builds three separate WhereParameter objects. All three stay on
                    ' the query until the flush in WhereClauseReset.
                    Dim where As WhereParameter = New WhereParameter("DataFolha_DTer", Parameters.DataFolha_DTer, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the same entity in the same
                    ' statement, so the condition is tied to that entity's current source at the
                    ' time of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_DTer() As WhereParameter
                Get
                    ' Example: reading Empresa_DTer and Obra_DTer once each leaves two conditions
                    ' on the query, one per column. Reading each of them twice leaves four
                    ' conditions, because nothing in this class remembers an earlier read.
                    Dim where As WhereParameter = New WhereParameter("Empresa_DTer", Parameters.Empresa_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_DTer", Parameters.Obra_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBruto_DTer() As WhereParameter
                Get
                    ' The getter passes no comparison value. Only the column name, the Parameters
                    ' member and the operand go into the new object, so the condition's value has
                    ' to be supplied on the returned WhereParameter afterwards.
                    Dim where As WhereParameter = New WhereParameter("ValBruto_DTer", Parameters.ValBruto_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValProvento_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvento_DTer", Parameters.ValProvento_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_DTer() As WhereParameter
                Get
                    ' Reading this getter directly bypasses the ValDesconto_DTer cache in
                    ' WhereClause. The condition it adds is held in no field, so WhereClauseReset
                    ' can only remove it through the flush, and a later cached read adds a
                    ' separate condition for the same column.
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_DTer", Parameters.ValDesconto_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiquido_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLiquido_DTer", Parameters.ValLiquido_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFgts_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValFgts_DTer", Parameters.ValFgts_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribFgts_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribFgts_Dter", Parameters.ValTribFgts_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribInss_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribInss_Dter", Parameters.ValTribInss_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribIrrf_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribIrrf_Dter", Parameters.ValTribIrrf_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqIrrf_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqIrrf_Dter", Parameters.PorcAliqIrrf_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqInss_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqInss_Dter", Parameters.PorcAliqInss_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDepIrrf_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDepIrrf_Dter", Parameters.ValDepIrrf_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHExtra_Dter() As WhereParameter
                Get
                    ' A quantity column is matched by equality too. Every getter in this class
                    ' passes Operand.Equal, so no column here starts with a range or inequality
                    ' test.
                    Dim where As WhereParameter = New WhereParameter("QtdeHExtra_Dter", Parameters.QtdeHExtra_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRemuneracao_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValRemuneracao_Dter", Parameters.ValRemuneracao_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeRemuneracao_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeRemuneracao_Dter", Parameters.QtdeRemuneracao_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_Dter", Parameters.UsrCad_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_Dter", Parameters.DataCad_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProc_Dter", Parameters.NumProc_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LancManual_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LancManual_DTer", Parameters.LancManual_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaProc_Dter", Parameters.EmpresaProc_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraProc_Dter", Parameters.ObraProc_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPgto_Dter", Parameters.DataPgto_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CAP_Dter", Parameters.CAP_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPrevistaPgto_Dter", Parameters.DataPrevistaPgto_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSalBase_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSalBase_DTer", Parameters.ValSalBase_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontaFaltas_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescontaFaltas_DTer", Parameters.DescontaFaltas_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCargo_DTer", Parameters.CodCargo_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_DTer() As WhereParameter
                Get
                    ' Two TearOffWhereParameter instances built on the same WhereClause both
                    ' register on that clause's entity. Reading NumFunc_DTer once through each
                    ' still leaves two conditions for this column on the query.
                    Dim where As WhereParameter = New WhereParameter("NumFunc_DTer", Parameters.NumFunc_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDep_DTer", Parameters.CodDep_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reintegrado_DTer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Reintegrado_DTer", Parameters.Reintegrado_DTer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRF_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRF_Dter", Parameters.BaseBrutaIRRF_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFPensao_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensao_Dter", Parameters.VlrDedIRRFPensao_Dter, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_Dter() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_Dter", Parameters.IndicaCalculoIRRF_Dter, WhereParameter.Operand.Equal)
                    ' The only trace of this read is the condition now on the entity's query, and
                    ' the flush in WhereClauseReset is what removes it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only in New and never replaced. All conditions built by one instance go
            ''' through the same WhereClause.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Puts the filter back to its empty state. Every cached condition is dropped and the
        ''' entity's query has its conditions flushed, so the next read of any property here
        ''' starts a new condition for that column.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The cached fields must be cleared together with the flush below. If the query
            ' were flushed but a field kept its object, the next read of that property would
            ' return a WhereParameter that is no longer on the query, and a value set on it
            ' would never reach the filter. If the fields were cleared without the flush, the
            ' next read would add a second condition for the same column next to the old one.
            _NumCapRH_DTer_W = Nothing
            ' Each field cleared in this list pairs with one TearOffWhereParameter getter, in the
            ' same order as those getters. The order among these assignments has no effect; what
            ' matters is that every one of them runs before the flush.
            _DataFolha_DTer_W = Nothing
            _Empresa_DTer_W = Nothing
            _Obra_DTer_W = Nothing
            _ValBruto_DTer_W = Nothing
            _ValProvento_DTer_W = Nothing
            _ValDesconto_DTer_W = Nothing
            _ValLiquido_DTer_W = Nothing
            _ValFgts_DTer_W = Nothing
            _ValTribFgts_Dter_W = Nothing
            _ValTribInss_Dter_W = Nothing
            _ValTribIrrf_Dter_W = Nothing
            _PorcAliqIrrf_Dter_W = Nothing
            _PorcAliqInss_Dter_W = Nothing
            _ValDepIrrf_Dter_W = Nothing
            _QtdeHExtra_Dter_W = Nothing
            _ValRemuneracao_Dter_W = Nothing
            _QtdeRemuneracao_Dter_W = Nothing
            ' Clearing a field does not delete its condition object. A caller still holding the
            ' old reference can keep changing it, but after the flush that object is no longer
            ' part of the query.
            _UsrCad_Dter_W = Nothing
            _DataCad_Dter_W = Nothing
            _NumProc_Dter_W = Nothing
            _LancManual_DTer_W = Nothing
            _EmpresaProc_Dter_W = Nothing
            _ObraProc_Dter_W = Nothing
            _DataPgto_Dter_W = Nothing
            _CAP_Dter_W = Nothing
            _DataPrevistaPgto_Dter_W = Nothing
            _ValSalBase_DTer_W = Nothing
            _DescontaFaltas_DTer_W = Nothing
            _CodCargo_DTer_W = Nothing
            _NumFunc_DTer_W = Nothing
            _CodDep_DTer_W = Nothing
            _Reintegrado_DTer_W = Nothing
            _BaseBrutaIRRF_Dter_W = Nothing
            _VlrDedIRRFPensao_Dter_W = Nothing
            ' Example: right after a reset, reading ValFgts_DTer and IndicaCalculoIRRF_Dter once
            ' each, and then again, leaves exactly two conditions on the query. The second reads
            ' return the cached objects.
            _IndicaCalculoIRRF_Dter_W = Nothing
            ' This runs after the fields are cleared. TearOffWhereParameter registers
            ' conditions through the _entity field of its WhereClause, and this reaches the
            ' query through the same field.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
#End Region	

End Class
