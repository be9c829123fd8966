' Builds equality filter conditions on asset columns for the _Patrimonio entity's query, in two
' layers nested inside WhereClause. TearOffWhereParameter creates a WhereParameter for a named
' column and pairs it with the matching member of Parameters. It hands each condition at once to
' the entity's Query, together with the entity's QuerySource. The cached properties of WhereClause
' call through TearOff only while their backing field is Nothing, so each column adds one
' condition per reset. WhereClauseReset clears every backing field and then flushes the query's
' conditions. A caller reads properties to build a filter, works with the returned condition
' objects, and resets before building the next filter.
#Region "Imports"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


#End Region

Partial Public MustInherit Class _Patrimonio
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Builds one where condition per asset column and adds it to the owning entity's
        ''' query. It keeps no state besides the clause, so every property read creates and adds
        ''' a new condition. Callers that want one condition per column should go through the
        ''' cached properties of WhereClause instead.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' This is the clause whose entity receives every condition built here. It is set
            ''' once in the constructor and never reassigned.
            ''' </summary>
            Private _clause As _Patrimonio.WhereClause

            ''' <summary>
            ''' A Nothing clause is not rejected here. It only fails with a
            ''' NullReferenceException on the first property read, when _entity is dereferenced.
            ''' </summary>
            Public Sub New(ByVal clause As _Patrimonio.WhereClause)
                ' Only the clause is kept. Its _entity is looked up again on every property read,
                ' so each condition goes to whatever entity the clause refers to at the moment of
                ' that read.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every property in this class follows one pattern: build the condition, add it to
            ''' the entity's query, return it. Reading the same property twice adds two separate
            ''' conditions for the same column.
            ''' </summary>
            Public ReadOnly Property Num_Pat() As WhereParameter
                Get
                    ' The column name string and the Parameters member must name the same
                    ' column, casing included. Equal is only the starting operand of the new
                    ' condition.
                    Dim where As WhereParameter = New WhereParameter("Num_Pat", Parameters.Num_Pat, WhereParameter.Operand.Equal)
                    ' Adding the condition happens inside the getter, so even a read whose
                    ' result is discarded changes the query. A debugger watch or a logging
                    ' line that touches this property therefore adds a condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the same instance that was just passed to
                    ' AddWhereParemeter, not a separate copy made here.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' As with Num_Pat, no field remembers this condition. Reading TearOff.Empresa_Pat
            ''' twice gives two distinct objects and leaves two Empresa_Pat conditions in the query.
            ''' </summary>
            Public ReadOnly Property Empresa_Pat() As WhereParameter
                Get
                    ' If constructing the WhereParameter throws, the throw comes before
                    ' AddWhereParemeter is reached, so no Empresa_Pat condition is added by this
                    ' read.
                    Dim where As WhereParameter = New WhereParameter("Empresa_Pat", Parameters.Empresa_Pat, WhereParameter.Operand.Equal)
                    ' Conditions reach the query in the order the getters run. Reading Empresa_Pat
                    ' and then Obra_Pat hands the Empresa_Pat condition over first.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Obra_Pat() As WhereParameter
                Get
                    ' The column name is a plain string literal, so a misspelling in it still
                    ' compiles. The compiler checks only the Parameters member reference on this
                    ' line, not the string.
                    Dim where As WhereParameter = New WhereParameter("Obra_Pat", Parameters.Obra_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumProc_Pat() As WhereParameter
                Get
                    ' Parameters.NumProc_Pat is read on every call, so the new condition carries
                    ' whatever that member returns at the moment of this read.
                    Dim where As WhereParameter = New WhereParameter("NumProc_Pat", Parameters.NumProc_Pat, WhereParameter.Operand.Equal)
                    ' The getter does nothing with any result of AddWhereParemeter. The call is
                    ' made only for its effect on the entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodIns_Pat() As WhereParameter
                Get
                    ' Only the operand is fixed by the code. The property name, the column string
                    ' and the Parameters member all repeat CodIns_Pat, and the three spellings are
                    ' kept identical throughout this class.
                    Dim where As WhereParameter = New WhereParameter("CodIns_Pat", Parameters.CodIns_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodPat_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPat_Pat", Parameters.CodPat_Pat, WhereParameter.Operand.Equal)
                    ' AddWhereParemeter is the only place a condition enters the query from this
                    ' class. Each getter calls it exactly once per read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataAquis_Pat() As WhereParameter
                Get
                    ' Each read builds a fresh object, so two reads of DataAquis_Pat give two
                    ' independent conditions on the same column. A cached property cannot produce
                    ' this, since it returns one object until reset.
                    Dim where As WhereParameter = New WhereParameter("DataAquis_Pat", Parameters.DataAquis_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PrecoLoc_Pat() As WhereParameter
                Get
                    ' WhereParameter is a reference type, as the Is Nothing tests on the cached
                    ' fields show. The caller and the query therefore hold the same object, and
                    ' later changes to it through the returned reference are seen by the query.
                    Dim where As WhereParameter = New WhereParameter("PrecoLoc_Pat", Parameters.PrecoLoc_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodDeprec_Pat() As WhereParameter
                Get
                    ' The same triple of column string, Parameters member and Equal operand is
                    ' used on every read. The objects differ, but they start out describing the
                    ' same test.
                    Dim where As WhereParameter = New WhereParameter("CodDeprec_Pat", Parameters.CodDeprec_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property TempoMinLoc_Pat() As WhereParameter
                Get
                    ' Two TearOffWhereParameter instances built over one clause still feed one
                    ' query. Each instance reaches the query only through _clause._entity, so
                    ' reading TempoMinLoc_Pat from both adds two conditions to that one query.
                    Dim where As WhereParameter = New WhereParameter("TempoMinLoc_Pat", Parameters.TempoMinLoc_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Status_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_Pat", Parameters.Status_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Anexos_Pat() As WhereParameter
                Get
                    ' Building the object has no effect on the query by itself. Only the next line
                    ' makes the condition part of the filter.
                    Dim where As WhereParameter = New WhereParameter("Anexos_Pat", Parameters.Anexos_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrFurt_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrFurt_Pat", Parameters.UsrFurt_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The property has no setter and takes no arguments. The only way to shape this
            ''' condition after creation is through the WhereParameter it returns.
            ''' </summary>
            Public ReadOnly Property DataCadFurt_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCadFurt_Pat", Parameters.DataCadFurt_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ObsFurt_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsFurt_Pat", Parameters.ObsFurt_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodMarca_Pat() As WhereParameter
                Get
                    ' The getter writes only to _clause._entity.Query, so the queries of other
                    ' entities are left untouched by this read.
                    Dim where As WhereParameter = New WhereParameter("CodMarca_Pat", Parameters.CodMarca_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapDep_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDep_Pat", Parameters.CapDep_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataVenda_Pat() As WhereParameter
                Get
                    ' The cached DataVenda_Pat of WhereClause calls this getter once per reset. If
                    ' code reads this getter directly and then reads the cached property, the
                    ' query ends up with two DataVenda_Pat conditions, and only the second one is
                    ' held in the cache.
                    Dim where As WhereParameter = New WhereParameter("DataVenda_Pat", Parameters.DataVenda_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataDescarte_Pat() As WhereParameter
                Get
                    ' Each TearOff getter from DataVenda_Pat down is also the first-read path of a
                    ' cached property in WhereClause. Editing the column string here therefore
                    ' changes both ways of reaching this column.
                    Dim where As WhereParameter = New WhereParameter("DataDescarte_Pat", Parameters.DataDescarte_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrVenda_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrVenda_Pat", Parameters.UsrVenda_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrDescarte_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrDescarte_Pat", Parameters.UsrDescarte_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodLocArm_Pat() As WhereParameter
                Get
                    ' CodLocArm_Pat has a cached property further down, like the other columns
                    ' from DataVenda_Pat onward. That property routes only its first read after
                    ' each reset through this getter.
                    Dim where As WhereParameter = New WhereParameter("CodLocArm_Pat", Parameters.CodLocArm_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Complemento_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Complemento_Pat", Parameters.Complemento_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodEstCons_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEstCons_Pat", Parameters.CodEstCons_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValPrecoUnit_Pat() As WhereParameter
                Get
                    ' Equal is taken from WhereParameter.Operand by name. Every condition in this
                    ' class therefore starts as an equality test on its column, whatever type of
                    ' data the column holds.
                    Dim where As WhereParameter = New WhereParameter("ValPrecoUnit_Pat", Parameters.ValPrecoUnit_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapFinal_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapFinal_Pat", Parameters.CapFinal_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property IndUtilizacaoBem_pat() As WhereParameter
                Get
                    ' The column string and member name end in a lowercase "_pat", unlike most
                    ' columns. Keep the string exactly as written so it still matches the
                    ' column.
                    Dim where As WhereParameter = New WhereParameter("IndUtilizacaoBem_pat", Parameters.IndUtilizacaoBem_pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PrecoLocImprodutivo_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PrecoLocImprodutivo_Pat", Parameters.PrecoLocImprodutivo_Pat, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity on each call, next to Query, rather than
                    ' being held by this class. A condition is always registered against the
                    ' entity's current source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumVen_Pat() As WhereParameter
                Get
                    ' The getters in this class cover 43 columns. WhereClauseReset clears one
                    ' cached field for each of them, so the two lists correspond one to one.
                    Dim where As WhereParameter = New WhereParameter("NumVen_Pat", Parameters.NumVen_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValorVen_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorVen_Pat", Parameters.ValorVen_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataAlt_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_Pat", Parameters.DataAlt_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrAlt_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_Pat", Parameters.UsrAlt_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property AprovDesap_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AprovDesap_Pat", Parameters.AprovDesap_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataAprov_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAprov_Pat", Parameters.DataAprov_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrAprov_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAprov_Pat", Parameters.UsrAprov_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Peso_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Peso_Pat", Parameters.Peso_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Altura_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Altura_Pat", Parameters.Altura_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Largura_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Largura_Pat", Parameters.Largura_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Depreciar_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Depreciar_Pat", Parameters.Depreciar_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumMscPlc_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMscPlc_Pat", Parameters.NumMscPlc_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property AnoPlc_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AnoPlc_Pat", Parameters.AnoPlc_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ContaPlc_Pat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaPlc_Pat", Parameters.ContaPlc_Pat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ItemEssencial_pat() As WhereParameter
                Get
                    ' This is also lowercase "_pat"; the string and the member name must stay
                    ' in step if either is renamed.
                    Dim where As WhereParameter = New WhereParameter("ItemEssencial_pat", Parameters.ItemEssencial_pat, WhereParameter.Operand.Equal)
                    ' As in every getter here, the condition joins the entity's query even when
                    ' the caller only wants to look at the returned object. This class has no way
                    ' to build a condition without adding it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class


#End Region

        ''' <summary>
        ''' This is a cached wrapper over TearOff. The first read builds and adds the condition
        ''' through TearOff, and later reads return that same object, so the query holds one
        ''' condition for this column. That lasts until WhereClauseReset clears the cache and
        ''' the query's conditions together. Every cached property below follows this pattern.
        ''' </summary>
        Public ReadOnly Property DataVenda_Pat() As WhereParameter
            Get
                ' Nothing is the only signal that no condition exists yet for this column. The
                ' check and the assignment are not locked, so two threads reading at once
                ' could each add a condition. One WhereClause should be used from one thread
                ' at a time.
                If _DataVenda_Pat_W Is Nothing Then
                    ' Only this first read reaches TearOff, and so only this read adds a
                    ' condition to the query.
                    _DataVenda_Pat_W = TearOff.DataVenda_Pat
                End If
                ' Later reads return the cached condition without touching the query again.
                Return _DataVenda_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' This follows the same lazy pattern as DataVenda_Pat. A second read of DataDescarte_Pat
        ''' returns the object from the first read, so changes made through either reference affect
        ''' the single DataDescarte_Pat condition in the query.
        ''' </summary>
        Public ReadOnly Property DataDescarte_Pat() As WhereParameter
            Get
                If _DataDescarte_Pat_W Is Nothing Then
                    ' If TearOff.DataDescarte_Pat throws, the assignment never happens and the
                    ' field stays Nothing. The next read then tries again to build and add the
                    ' condition.
                    _DataDescarte_Pat_W = TearOff.DataDescarte_Pat
                End If
                ' This never returns Nothing. The field is either already set or was just set to
                ' the new object that TearOff built.
                Return _DataDescarte_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrVenda_Pat() As WhereParameter
            Get
                ' For example: read UsrVenda_Pat, read it again, call WhereClauseReset, then read
                ' it once more. The query ends with one UsrVenda_Pat condition, the one built on
                ' the third read, and the first object is no longer cached.
                If _UsrVenda_Pat_W Is Nothing Then
                    _UsrVenda_Pat_W = TearOff.UsrVenda_Pat
                End If
                Return _UsrVenda_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrDescarte_Pat() As WhereParameter
            Get
                If _UsrDescarte_Pat_W Is Nothing Then
                    _UsrDescarte_Pat_W = TearOff.UsrDescarte_Pat
                End If
                Return _UsrDescarte_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodLocArm_Pat() As WhereParameter
            Get
                ' The check looks at the field, not at the query. A CodLocArm_Pat condition added
                ' straight through TearOff is not seen here, so this first read adds a second one.
                If _CodLocArm_Pat_W Is Nothing Then
                    _CodLocArm_Pat_W = TearOff.CodLocArm_Pat
                End If
                Return _CodLocArm_Pat_W
            End Get
        End Property

        Public ReadOnly Property Complemento_Pat() As WhereParameter
            Get
                ' On the first read, the field is set to the same object that TearOff just added
                ' to the query. The cache and the query share one instance rather than holding
                ' separate copies.
                If _Complemento_Pat_W Is Nothing Then
                    _Complemento_Pat_W = TearOff.Complemento_Pat
                End If
                Return _Complemento_Pat_W
            End Get
        End Property

        Public ReadOnly Property CodEstCons_Pat() As WhereParameter
            Get
                If _CodEstCons_Pat_W Is Nothing Then
                    _CodEstCons_Pat_W = TearOff.CodEstCons_Pat
                End If
                Return _CodEstCons_Pat_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_Pat() As WhereParameter
            Get
                ' In this file, _ValPrecoUnit_Pat_W is assigned only by this getter and by
                ' WhereClauseReset. That pairing is what keeps the cached object and the query's
                ' condition matched.
                If _ValPrecoUnit_Pat_W Is Nothing Then
                    _ValPrecoUnit_Pat_W = TearOff.ValPrecoUnit_Pat
                End If
                Return _ValPrecoUnit_Pat_W
            End Get
        End Property

        Public ReadOnly Property CapFinal_Pat() As WhereParameter
            Get
                If _CapFinal_Pat_W Is Nothing Then
                    _CapFinal_Pat_W = TearOff.CapFinal_Pat
                End If
                Return _CapFinal_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' The cached field keeps the lowercase "_pat" of the column name. WhereClauseReset
        ''' must name it the same way.
        ''' </summary>
        Public ReadOnly Property IndUtilizacaoBem_pat() As WhereParameter
            Get
                If _IndUtilizacaoBem_pat_W Is Nothing Then
                    _IndUtilizacaoBem_pat_W = TearOff.IndUtilizacaoBem_pat
                End If
                Return _IndUtilizacaoBem_pat_W
            End Get
        End Property

        Public ReadOnly Property PrecoLocImprodutivo_Pat() As WhereParameter
            Get
                If _PrecoLocImprodutivo_Pat_W Is Nothing Then
                    _PrecoLocImprodutivo_Pat_W = TearOff.PrecoLocImprodutivo_Pat
                End If
                Return _PrecoLocImprodutivo_Pat_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Pat() As WhereParameter
            Get
                ' The caching applies per column, not per clause. Reading NumVen_Pat once and
                ' ValorVen_Pat once adds two conditions, one for each column.
                If _NumVen_Pat_W Is Nothing Then
                    _NumVen_Pat_W = TearOff.NumVen_Pat
                End If
                Return _NumVen_Pat_W
            End Get
        End Property

        Public ReadOnly Property ValorVen_Pat() As WhereParameter
            Get
                If _ValorVen_Pat_W Is Nothing Then
                    _ValorVen_Pat_W = TearOff.ValorVen_Pat
                End If
                Return _ValorVen_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Pat() As WhereParameter
            Get
                If _DataAlt_Pat_W Is Nothing Then
                    _DataAlt_Pat_W = TearOff.DataAlt_Pat
                End If
                Return _DataAlt_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Pat() As WhereParameter
            Get
                If _UsrAlt_Pat_W Is Nothing Then
                    _UsrAlt_Pat_W = TearOff.UsrAlt_Pat
                End If
                Return _UsrAlt_Pat_W
            End Get
        End Property

        Public ReadOnly Property AprovDesap_Pat() As WhereParameter
            Get
                ' Even a read whose value is ignored sets this field. The AprovDesap_Pat condition
                ' then stays in the query until WhereClauseReset runs.
                If _AprovDesap_Pat_W Is Nothing Then
                    _AprovDesap_Pat_W = TearOff.AprovDesap_Pat
                End If
                Return _AprovDesap_Pat_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_Pat() As WhereParameter
            Get
                If _DataAprov_Pat_W Is Nothing Then
                    _DataAprov_Pat_W = TearOff.DataAprov_Pat
                End If
                Return _DataAprov_Pat_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Pat() As WhereParameter
            Get
                If _UsrAprov_Pat_W Is Nothing Then
                    _UsrAprov_Pat_W = TearOff.UsrAprov_Pat
                End If
                Return _UsrAprov_Pat_W
            End Get
        End Property

        Public ReadOnly Property Peso_Pat() As WhereParameter
            Get
                If _Peso_Pat_W Is Nothing Then
                    _Peso_Pat_W = TearOff.Peso_Pat
                End If
                Return _Peso_Pat_W
            End Get
        End Property

        Public ReadOnly Property Altura_Pat() As WhereParameter
            Get
                If _Altura_Pat_W Is Nothing Then
                    _Altura_Pat_W = TearOff.Altura_Pat
                End If
                Return _Altura_Pat_W
            End Get
        End Property

        Public ReadOnly Property Largura_Pat() As WhereParameter
            Get
                If _Largura_Pat_W Is Nothing Then
                    _Largura_Pat_W = TearOff.Largura_Pat
                End If
                Return _Largura_Pat_W
            End Get
        End Property

        Public ReadOnly Property Depreciar_Pat() As WhereParameter
            Get
                If _Depreciar_Pat_W Is Nothing Then
                    _Depreciar_Pat_W = TearOff.Depreciar_Pat
                End If
                Return _Depreciar_Pat_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_Pat() As WhereParameter
            Get
                If _NumMscPlc_Pat_W Is Nothing Then
                    _NumMscPlc_Pat_W = TearOff.NumMscPlc_Pat
                End If
                Return _NumMscPlc_Pat_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_Pat() As WhereParameter
            Get
                If _AnoPlc_Pat_W Is Nothing Then
                    _AnoPlc_Pat_W = TearOff.AnoPlc_Pat
                End If
                Return _AnoPlc_Pat_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_Pat() As WhereParameter
            Get
                If _ContaPlc_Pat_W Is Nothing Then
                    _ContaPlc_Pat_W = TearOff.ContaPlc_Pat
                End If
                Return _ContaPlc_Pat_W
            End Get
        End Property

        ''' <summary>
        ''' This has the same lowercase "_pat" spelling as the TearOff property it calls.
        ''' </summary>
        Public ReadOnly Property ItemEssencial_pat() As WhereParameter
            Get
                If _ItemEssencial_pat_W Is Nothing Then
                    _ItemEssencial_pat_W = TearOff.ItemEssencial_pat
                End If
                Return _ItemEssencial_pat_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its empty state. Every cached condition field is cleared and
        ''' then the entity's query drops all of its where conditions. After this, the next read
        ''' of any cached property builds and adds a fresh condition. When a column is added,
        ''' its cached field has to be cleared here too. Otherwise, after a reset, the cache
        ''' would hand back a condition the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The list covers every column that TearOffWhereParameter exposes, including those
            ' above DataVenda_Pat. Clearing the fields alone would leave old conditions in the
            ' query, so the flush below is still needed.
            _Num_Pat_W = Nothing
            ' The assignments follow the order of the TearOff getters, one field per getter, 43 in
            ' all counting _Num_Pat_W above. Comparing the two lists side by side is the quickest
            ' way to check that they match after a column is added.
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
            ' From here down, each field also backs a cached property in this file. These 26
            ' assignments are what make those properties build and add a fresh condition on their
            ' next read.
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
            ' Setting a field to Nothing only drops the cache's reference. A caller that kept the
            ' object still holds it, but after the flush below the query no longer contains it.
            _ItemEssencial_pat_W = Nothing
            ' This flush runs after the fields are cleared. Flushing alone would leave the
            ' cache returning conditions that are no longer in the query, so later changes to
            ' them would not affect it. Flushing also removes conditions added straight
            ' through TearOffWhereParameter, not only the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

End Class
