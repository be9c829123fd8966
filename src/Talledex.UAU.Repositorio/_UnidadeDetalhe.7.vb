' Builds equality filters for a query, one per column, and registers each with the entity's query
' so that the caller only has to supply the value to match. Two layers share the work.
' TearOffWhereParameter creates and registers a new WhereParameter on every property read. The
' WhereClause properties call it once per column and keep the result in a per-column _W field.
' WhereClauseReset ends a filter set by clearing those fields and flushing the query's where
' parameters, so the next read of a cached property registers a fresh condition. The expected
' order is to read the cached properties for the columns to filter, set their values, run the
' query, and then reset before building a different filter set.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadeDetalhe
    Inherits SqlClientEntity

#Region " Where Clause "
    Partial Public Class WhereClause

#Region " TearOff's "
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause. Every getter below reaches the entity's query
            ''' through it, so it must be set before any getter is read. The attribute on this class
            ''' keeps it hidden from COM clients even when the assembly is COM-visible.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' The clause is stored as given, without a null check. A Nothing clause only shows up
            ''' later, as a NullReferenceException on the first getter read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the reference is kept here. The entity, its Query and its QuerySource are
                ' looked up through the clause each time a getter runs, not at construction.
                ' Creating this object early and reading its getters much later therefore still
                ' uses whatever query and source the clause's entity has at read time.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Nothing here is cached. Each read builds a new equality parameter and registers it
            ''' with the query, so reading the same property twice adds the condition twice. For one
            ''' condition per column, go through the cached properties of WhereClause, which read
            ''' these getters only once per reset.
            ''' </summary>
            Public ReadOnly Property Empresa_udt() As WhereParameter
                Get
                    ' The string literal names the column and must stay paired with the same-named
                    ' Parameters entry. Pairing it with another column's entry would filter one
                    ' column using another column's parameter definition. The operand is always
                    ' Equal for every property in this class.
                    Dim where As WhereParameter = New WhereParameter("Empresa_udt", Parameters.Empresa_udt, WhereParameter.Operand.Equal)
                    ' Registration happens inside a property getter, so just evaluating the
                    ' property also changes the query. This includes evaluation by a debugger
                    ' watch or tooltip. The entity's QuerySource is read at that moment, so the
                    ' parameter is registered against whatever source is current when the getter
                    ' runs.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object passed to AddWhereParemeter is the one returned, so the caller
                    ' fills in its value after the registering call has already happened.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this class checks whether a condition for a column is already registered.
            ''' Two direct reads of Prod_udt leave two Prod_udt conditions in the query, so a caller
            ''' that wants one condition must read once and keep the returned object.
            ''' </summary>
            Public ReadOnly Property Prod_udt() As WhereParameter
                Get
                    ' Same pattern as Empresa_udt: each read creates and registers another
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter("Prod_udt", Parameters.Prod_udt, WhereParameter.Operand.Equal)
                    ' The condition is registered before the getter returns. It is therefore part
                    ' of the query even if the caller discards the returned object without ever
                    ' setting a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the very object that was handed to AddWhereParemeter, so
                    ' no second lookup is needed to configure the registered condition.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_udt() As WhereParameter
                Get
                    ' Registering calls happen in the order the getters are read. Reading
                    ' NumPer_udt and then ComplEnd_udt makes the NumPer_udt registering call
                    ' first, and swapping the two reads swaps the calls.
                    Dim where As WhereParameter = New WhereParameter("NumPer_udt", Parameters.NumPer_udt, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both reached through the clause's entity on this
                    ' line, at call time. If the entity's query or source is replaced between two
                    ' reads, the later condition goes to the new one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No column input is checked here, so the getter itself cannot reject a column. It can
            ''' fail only when the clause, its entity or the entity's Query is Nothing, each of
            ''' which is dereferenced while registering.
            ''' </summary>
            Public ReadOnly Property ComplEnd_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ComplEnd_udt", Parameters.ComplEnd_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReferEnd_udt() As WhereParameter
                Get
                    ' The returned parameter is handed back before any value is given to it. The
                    ' value comes from the caller after this getter has returned.
                    Dim where As WhereParameter = New WhereParameter("ReferEnd_udt", Parameters.ReferEnd_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasAlugar_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasAlugar_udt", Parameters.DiasAlugar_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTaxaAdm_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTaxaAdm_udt", Parameters.PorcTaxaAdm_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCondominio_udt() As WhereParameter
                Get
                    ' Mixing the two layers adds conditions. One read of
                    ' WhereClause.ValCondominio_udt, which calls this getter, followed by one
                    ' direct read here leaves two ValCondominio_udt conditions registered. Later
                    ' reads of the cached property still return only the first object.
                    Dim where As WhereParameter = New WhereParameter("ValCondominio_udt", Parameters.ValCondominio_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCapta_udt() As WhereParameter
                Get
                    ' WhereClause.CodPesCapta_udt calls this getter on its first read after
                    ' construction or reset. Any change made here, such as a different operand,
                    ' also changes what that cached property hands out.
                    Dim where As WhereParameter = New WhereParameter("CodPesCapta_udt", Parameters.CodPesCapta_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCapta_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCapta_udt", Parameters.DataCapta_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_udt", Parameters.UsrCad_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_udt", Parameters.DataCad_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContrato_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoContrato_udt", Parameters.TipoContrato_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEdf_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumEdf_udt", Parameters.NumEdf_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFin_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFin_udt", Parameters.NumFin_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrrLogBrr_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumBrrLogBrr_udt", Parameters.NumBrrLogBrr_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogrLogBrr_udt() As WhereParameter
                Get
                    ' Each getter builds and registers only its own column. Reading
                    ' NumLogrLogBrr_udt registers nothing for NumBrrLogBrr_udt or any other
                    ' column.
                    Dim where As WhereParameter = New WhereParameter("NumLogrLogBrr_udt", Parameters.NumLogrLogBrr_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anuncio_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anuncio_udt", Parameters.Anuncio_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRespon_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesRespon_udt", Parameters.CodPesRespon_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReterPrimAluguel_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReterPrimAluguel_udt", Parameters.ReterPrimAluguel_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoDeclaraDimob_udt() As WhereParameter
                Get
                    ' The Parameters entry is passed through unchanged. Whatever that entry
                    ' defines for the column is what this condition uses, so a change to how the
                    ' column is described belongs in the entry, not in this getter.
                    Dim where As WhereParameter = New WhereParameter("NaoDeclaraDimob_udt", Parameters.NaoDeclaraDimob_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unlike the other columns, this one uses a capital "Udt" suffix in both the property
            ''' and the string. Keep it in step with the cache field _TipoImovel_Udt_W and its line
            ''' in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property TipoImovel_Udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoImovel_Udt", Parameters.TipoImovel_Udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_udt", Parameters.Descr_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParcPrimAluguel_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeParcPrimAluguel_udt", Parameters.QtdeParcPrimAluguel_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPrimAluguel_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcPrimAluguel_udt", Parameters.PorcPrimAluguel_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAnuncio_udt() As WhereParameter
                Get
                    ' The WhereParameter is created before registration. If the entity or its
                    ' Query is Nothing, the getter throws after creating the object, and the
                    ' object is dropped without being registered or returned.
                    Dim where As WhereParameter = New WhereParameter("QtdeAnuncio_udt", Parameters.QtdeAnuncio_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeQuarto_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeQuarto_udt", Parameters.QtdeQuarto_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSuite_udt() As WhereParameter
                Get
                    ' Construction comes first. If the WhereParameter constructor throws,
                    ' AddWhereParemeter is never reached and the query is left as it was.
                    Dim where As WhereParameter = New WhereParameter("QtdeSuite_udt", Parameters.QtdeSuite_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeGaragem_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeGaragem_udt", Parameters.QtdeGaragem_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoUnidShop_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoUnidShop_udt", Parameters.TipoUnidShop_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLojaShop_udt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumLojaShop_udt", Parameters.NumLojaShop_udt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Every getter in this class reaches the entity by the same path through
                    ' _clause. A change to that path has to be repeated in each getter to keep the
                    ' columns consistent.
                    Return where
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Lazy cache. The TearOff getter runs only on the first read after construction or after
        ''' WhereClauseReset. Later reads return the cached instance without touching TearOff again,
        ''' however often this property is read.
        ''' </summary>
        Public ReadOnly Property ValCondominio_udt() As WhereParameter
            Get
                ' Nothing is the only "not yet built" marker. That is why WhereClauseReset must
                ' set every cache field back to Nothing for the next read to build a fresh
                ' parameter.
                If _ValCondominio_udt_W Is Nothing Then
                    ' TearOff is read here and not when the clause is created. Columns that are
                    ' never read therefore never get a parameter.
                    _ValCondominio_udt_W = TearOff.ValCondominio_udt
                End If
                ' The same object comes back on every read until reset. A value set on it through
                ' one read is what a later read sees, and setting it again works on that same
                ' object rather than producing a second registration.
                Return _ValCondominio_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Trace from a fresh clause. The first read finds _CodPesCapta_udt_W Nothing, calls
        ''' TearOff.CodPesCapta_udt, which registers one condition, and stores the result. The
        ''' second and third reads skip TearOff and return that object, so the query still holds one
        ''' CodPesCapta_udt condition.
        ''' </summary>
        Public ReadOnly Property CodPesCapta_udt() As WhereParameter
            Get
                ' The field is assigned only after the TearOff getter returns. If that getter
                ' throws, the field stays Nothing and the next read tries again from the start.
                If _CodPesCapta_udt_W Is Nothing Then
                    _CodPesCapta_udt_W = TearOff.CodPesCapta_udt
                End If
                Return _CodPesCapta_udt_W
            End Get
        End Property

        Public ReadOnly Property DataCapta_udt() As WhereParameter
            Get
                If _DataCapta_udt_W Is Nothing Then
                    _DataCapta_udt_W = TearOff.DataCapta_udt
                End If
                Return _DataCapta_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Columns are cached independently. Reading UsrCad_udt does not build or touch any other
        ''' column, and the _DataCad_udt_W field stays Nothing until DataCad_udt is read itself.
        ''' </summary>
        Public ReadOnly Property UsrCad_udt() As WhereParameter
            Get
                If _UsrCad_udt_W Is Nothing Then
                    _UsrCad_udt_W = TearOff.UsrCad_udt
                End If
                Return _UsrCad_udt_W
            End Get
        End Property

        Public ReadOnly Property DataCad_udt() As WhereParameter
            Get
                If _DataCad_udt_W Is Nothing Then
                    _DataCad_udt_W = TearOff.DataCad_udt
                End If
                Return _DataCad_udt_W
            End Get
        End Property

        ''' <summary>
        ''' The cache does not change registration order; only the first read of each column
        ''' registers it. Reading TipoContrato_udt, then NumEdf_udt, then TipoContrato_udt again
        ''' registers TipoContrato_udt first, then NumEdf_udt, and nothing for the third read.
        ''' </summary>
        Public ReadOnly Property TipoContrato_udt() As WhereParameter
            Get
                If _TipoContrato_udt_W Is Nothing Then
                    _TipoContrato_udt_W = TearOff.TipoContrato_udt
                End If
                Return _TipoContrato_udt_W
            End Get
        End Property

        Public ReadOnly Property NumEdf_udt() As WhereParameter
            Get
                If _NumEdf_udt_W Is Nothing Then
                    _NumEdf_udt_W = TearOff.NumEdf_udt
                End If
                Return _NumEdf_udt_W
            End Get
        End Property

        Public ReadOnly Property NumFin_udt() As WhereParameter
            Get
                If _NumFin_udt_W Is Nothing Then
                    _NumFin_udt_W = TearOff.NumFin_udt
                End If
                Return _NumFin_udt_W
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_udt() As WhereParameter
            Get
                If _NumBrrLogBrr_udt_W Is Nothing Then
                    _NumBrrLogBrr_udt_W = TearOff.NumBrrLogBrr_udt
                End If
                Return _NumBrrLogBrr_udt_W
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_udt() As WhereParameter
            Get
                If _NumLogrLogBrr_udt_W Is Nothing Then
                    ' Trace across a reset. Reading NumLogrLogBrr_udt registers one condition and
                    ' sets the field. WhereClauseReset sets the field to Nothing and flushes the
                    ' query. Reading again calls TearOff, which registers and stores a new object,
                    ' so the two reads return different objects.
                    _NumLogrLogBrr_udt_W = TearOff.NumLogrLogBrr_udt
                End If
                Return _NumLogrLogBrr_udt_W
            End Get
        End Property

        Public ReadOnly Property Anuncio_udt() As WhereParameter
            Get
                If _Anuncio_udt_W Is Nothing Then
                    _Anuncio_udt_W = TearOff.Anuncio_udt
                End If
                Return _Anuncio_udt_W
            End Get
        End Property

        Public ReadOnly Property CodPesRespon_udt() As WhereParameter
            Get
                If _CodPesRespon_udt_W Is Nothing Then
                    _CodPesRespon_udt_W = TearOff.CodPesRespon_udt
                End If
                Return _CodPesRespon_udt_W
            End Get
        End Property

        Public ReadOnly Property ReterPrimAluguel_udt() As WhereParameter
            Get
                If _ReterPrimAluguel_udt_W Is Nothing Then
                    _ReterPrimAluguel_udt_W = TearOff.ReterPrimAluguel_udt
                End If
                Return _ReterPrimAluguel_udt_W
            End Get
        End Property

        Public ReadOnly Property NaoDeclaraDimob_udt() As WhereParameter
            Get
                If _NaoDeclaraDimob_udt_W Is Nothing Then
                    _NaoDeclaraDimob_udt_W = TearOff.NaoDeclaraDimob_udt
                End If
                Return _NaoDeclaraDimob_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Capital "Udt" suffix, matching the TearOff property and the field cleared in
        ''' WhereClauseReset. A rename must change all three together.
        ''' </summary>
        Public ReadOnly Property TipoImovel_Udt() As WhereParameter
            Get
                If _TipoImovel_Udt_W Is Nothing Then
                    _TipoImovel_Udt_W = TearOff.TipoImovel_Udt
                End If
                Return _TipoImovel_Udt_W
            End Get
        End Property

        Public ReadOnly Property Descr_udt() As WhereParameter
            Get
                If _Descr_udt_W Is Nothing Then
                    _Descr_udt_W = TearOff.Descr_udt
                End If
                Return _Descr_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeParcPrimAluguel_udt() As WhereParameter
            Get
                If _QtdeParcPrimAluguel_udt_W Is Nothing Then
                    _QtdeParcPrimAluguel_udt_W = TearOff.QtdeParcPrimAluguel_udt
                End If
                Return _QtdeParcPrimAluguel_udt_W
            End Get
        End Property

        Public ReadOnly Property PorcPrimAluguel_udt() As WhereParameter
            Get
                If _PorcPrimAluguel_udt_W Is Nothing Then
                    _PorcPrimAluguel_udt_W = TearOff.PorcPrimAluguel_udt
                End If
                Return _PorcPrimAluguel_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeAnuncio_udt() As WhereParameter
            Get
                If _QtdeAnuncio_udt_W Is Nothing Then
                    _QtdeAnuncio_udt_W = TearOff.QtdeAnuncio_udt
                End If
                Return _QtdeAnuncio_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeQuarto_udt() As WhereParameter
            Get
                If _QtdeQuarto_udt_W Is Nothing Then
                    _QtdeQuarto_udt_W = TearOff.QtdeQuarto_udt
                End If
                Return _QtdeQuarto_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeSuite_udt() As WhereParameter
            Get
                If _QtdeSuite_udt_W Is Nothing Then
                    _QtdeSuite_udt_W = TearOff.QtdeSuite_udt
                End If
                Return _QtdeSuite_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeGaragem_udt() As WhereParameter
            Get
                If _QtdeGaragem_udt_W Is Nothing Then
                    _QtdeGaragem_udt_W = TearOff.QtdeGaragem_udt
                End If
                Return _QtdeGaragem_udt_W
            End Get
        End Property

        Public ReadOnly Property TipoUnidShop_udt() As WhereParameter
            Get
                If _TipoUnidShop_udt_W Is Nothing Then
                    _TipoUnidShop_udt_W = TearOff.TipoUnidShop_udt
                End If
                Return _TipoUnidShop_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Every cached property from here on follows the same rule: TearOff is read once, the
        ''' result is kept in its own _W field, and that field is cleared in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumLojaShop_udt() As WhereParameter
            Get
                If _NumLojaShop_udt_W Is Nothing Then
                    _NumLojaShop_udt_W = TearOff.NumLojaShop_udt
                End If
                Return _NumLojaShop_udt_W
            End Get
        End Property

        ''' <summary>
        ''' The Is Nothing test needs WhereParameter to be a reference type. Is Nothing does not
        ''' compile against a structure, so changing the type to one would also mean reworking this
        ''' check.
        ''' </summary>
        Public ReadOnly Property FrenteShop_udt() As WhereParameter
            Get
                If _FrenteShop_udt_W Is Nothing Then
                    _FrenteShop_udt_W = TearOff.FrenteShop_udt
                End If
                Return _FrenteShop_udt_W
            End Get
        End Property

        Public ReadOnly Property LarguraShop_udt() As WhereParameter
            Get
                If _LarguraShop_udt_W Is Nothing Then
                    _LarguraShop_udt_W = TearOff.LarguraShop_udt
                End If
                Return _LarguraShop_udt_W
            End Get
        End Property

        Public ReadOnly Property ProfundShop_udt() As WhereParameter
            Get
                If _ProfundShop_udt_W Is Nothing Then
                    _ProfundShop_udt_W = TearOff.ProfundShop_udt
                End If
                Return _ProfundShop_udt_W
            End Get
        End Property

        ''' <summary>
        ''' A column whose field is never read is never registered. A filter that sets only
        ''' AreaUtilConstruida_udt leaves every other cache field Nothing and adds just this one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property AreaUtilConstruida_udt() As WhereParameter
            Get
                If _AreaUtilConstruida_udt_W Is Nothing Then
                    _AreaUtilConstruida_udt_W = TearOff.AreaUtilConstruida_udt
                End If
                Return _AreaUtilConstruida_udt_W
            End Get
        End Property

        Public ReadOnly Property NumFatorLocal_udt() As WhereParameter
            Get
                If _NumFatorLocal_udt_W Is Nothing Then
                    _NumFatorLocal_udt_W = TearOff.NumFatorLocal_udt
                End If
                Return _NumFatorLocal_udt_W
            End Get
        End Property

        Public ReadOnly Property DataContrato_udt() As WhereParameter
            Get
                If _DataContrato_udt_W Is Nothing Then
                    _DataContrato_udt_W = TearOff.DataContrato_udt
                End If
                Return _DataContrato_udt_W
            End Get
        End Property

        Public ReadOnly Property UnidadesCRD_udt() As WhereParameter
            Get
                If _UnidadesCRD_udt_W Is Nothing Then
                    _UnidadesCRD_udt_W = TearOff.UnidadesCRD_udt
                End If
                Return _UnidadesCRD_udt_W
            End Get
        End Property

        Public ReadOnly Property ValorM2_udt() As WhereParameter
            Get
                If _ValorM2_udt_W Is Nothing Then
                    _ValorM2_udt_W = TearOff.ValorM2_udt
                End If
                Return _ValorM2_udt_W
            End Get
        End Property

        Public ReadOnly Property PorcentCRD_udt() As WhereParameter
            Get
                If _PorcentCRD_udt_W Is Nothing Then
                    _PorcentCRD_udt_W = TearOff.PorcentCRD_udt
                End If
                Return _PorcentCRD_udt_W
            End Get
        End Property

        Public ReadOnly Property AreaTotalConstruida_udt() As WhereParameter
            Get
                If _AreaTotalConstruida_udt_W Is Nothing Then
                    _AreaTotalConstruida_udt_W = TearOff.AreaTotalConstruida_udt
                End If
                Return _AreaTotalConstruida_udt_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_udt() As WhereParameter
            Get
                If _NumEnd_udt_W Is Nothing Then
                    _NumEnd_udt_W = TearOff.NumEnd_udt
                End If
                Return _NumEnd_udt_W
            End Get
        End Property

        Public ReadOnly Property AreaTerreno_udt() As WhereParameter
            Get
                If _AreaTerreno_udt_W Is Nothing Then
                    _AreaTerreno_udt_W = TearOff.AreaTerreno_udt
                End If
                Return _AreaTerreno_udt_W
            End Get
        End Property

        Public ReadOnly Property QtdeBanheiros_udt() As WhereParameter
            Get
                If _QtdeBanheiros_udt_W Is Nothing Then
                    _QtdeBanheiros_udt_W = TearOff.QtdeBanheiros_udt
                End If
                Return _QtdeBanheiros_udt_W
            End Get
        End Property

        Public ReadOnly Property TipoImovelDAI_udt() As WhereParameter
            Get
                If _TipoImovelDAI_udt_W Is Nothing Then
                    _TipoImovelDAI_udt_W = TearOff.TipoImovelDAI_udt
                End If
                Return _TipoImovelDAI_udt_W
            End Get
        End Property

        Public ReadOnly Property NumQT_udt() As WhereParameter
            Get
                If _NumQT_udt_W Is Nothing Then
                    _NumQT_udt_W = TearOff.NumQT_udt
                End If
                Return _NumQT_udt_W
            End Get
        End Property

        Public ReadOnly Property Pavimento_udt() As WhereParameter
            Get
                If _Pavimento_udt_W Is Nothing Then
                    _Pavimento_udt_W = TearOff.Pavimento_udt
                End If
                Return _Pavimento_udt_W
            End Get
        End Property

        Public ReadOnly Property IdentificacaoOnus_udt() As WhereParameter
            Get
                If _IdentificacaoOnus_udt_W Is Nothing Then
                    _IdentificacaoOnus_udt_W = TearOff.IdentificacaoOnus_udt
                End If
                Return _IdentificacaoOnus_udt_W
            End Get
        End Property

        Public ReadOnly Property ClassificacaoDirecionamento_udt() As WhereParameter
            Get
                If _ClassificacaoDirecionamento_udt_W Is Nothing Then
                    _ClassificacaoDirecionamento_udt_W = TearOff.ClassificacaoDirecionamento_udt
                End If
                Return _ClassificacaoDirecionamento_udt_W
            End Get
        End Property

        Public ReadOnly Property StatusUnidade_udt() As WhereParameter
            Get
                If _StatusUnidade_udt_W Is Nothing Then
                    _StatusUnidade_udt_W = TearOff.StatusUnidade_udt
                End If
                Return _StatusUnidade_udt_W
            End Get
        End Property

        Public ReadOnly Property TipoUnidMultipropriedade_udt() As WhereParameter
            Get
                If _TipoUnidMultipropriedade_udt_W Is Nothing Then
                    _TipoUnidMultipropriedade_udt_W = TearOff.TipoUnidMultipropriedade_udt
                End If
                Return _TipoUnidMultipropriedade_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Adding a new column takes four matching pieces: a TearOff getter, a _W field, a cached
        ''' property like this one, and a line in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumUnidFisica_udt() As WhereParameter
            Get
                If _NumUnidFisica_udt_W Is Nothing Then
                    _NumUnidFisica_udt_W = TearOff.NumUnidFisica_udt
                End If
                ' The last cached property returns its field the same way as every other one. A
                ' caller that reads it only after a reset gets a newly registered object, never
                ' one from before the reset.
                Return _NumUnidFisica_udt_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a fresh filter set by dropping every cached parameter and then flushing the
        ''' query's where parameters. Both halves are needed. A cache field left out of this list
        ''' keeps handing back its pre-reset instance, and TearOff is not read again for that
        ''' column.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Cache fields are cleared before the query is flushed. The cached getters test only
            ' for Nothing, so any field still set here would skip TearOff on its next read.
            _Empresa_udt_W = Nothing

            ' Every field is assigned unconditionally. On a clause where nothing has been read,
            ' each assignment is a no-op because the fields are already Nothing, and the flush
            ' still runs.
            _Prod_udt_W = Nothing

            ' A second reset right after a first has nothing left to clear, but it calls the flush
            ' again.
            _NumPer_udt_W = Nothing

            _ComplEnd_udt_W = Nothing

            _ReferEnd_udt_W = Nothing

            _DiasAlugar_udt_W = Nothing

            _PorcTaxaAdm_udt_W = Nothing

            ' From here on, each field backs one of the cached properties above. The list must
            ' cover every _W field, including any added later.
            _ValCondominio_udt_W = Nothing
            ' Worked trace: read ValCondominio_udt and CodPesCapta_udt, then reset. Both fields
            ' become Nothing and the query is flushed. The next read of CodPesCapta_udt calls
            ' TearOff again and registers exactly one new condition, while ValCondominio_udt stays
            ' unregistered until it is read.
            _CodPesCapta_udt_W = Nothing
            _DataCapta_udt_W = Nothing
            _UsrCad_udt_W = Nothing
            _DataCad_udt_W = Nothing
            _TipoContrato_udt_W = Nothing
            _NumEdf_udt_W = Nothing
            _NumFin_udt_W = Nothing
            _NumBrrLogBrr_udt_W = Nothing
            _NumLogrLogBrr_udt_W = Nothing
            _Anuncio_udt_W = Nothing
            _CodPesRespon_udt_W = Nothing
            _ReterPrimAluguel_udt_W = Nothing
            _NaoDeclaraDimob_udt_W = Nothing
            _TipoImovel_Udt_W = Nothing
            _Descr_udt_W = Nothing
            _QtdeParcPrimAluguel_udt_W = Nothing
            _PorcPrimAluguel_udt_W = Nothing
            _QtdeAnuncio_udt_W = Nothing
            _QtdeQuarto_udt_W = Nothing
            _QtdeSuite_udt_W = Nothing
            _QtdeGaragem_udt_W = Nothing
            _TipoUnidShop_udt_W = Nothing
            ' Objects that callers still hold from before the reset keep their references and are
            ' not touched here. Only the cache fields let go of them, so a read after the reset
            ' returns a different object from the one the caller kept.
            _NumLojaShop_udt_W = Nothing
            _FrenteShop_udt_W = Nothing
            _LarguraShop_udt_W = Nothing
            _ProfundShop_udt_W = Nothing
            _AreaUtilConstruida_udt_W = Nothing
            _NumFatorLocal_udt_W = Nothing
            _DataContrato_udt_W = Nothing
            _UnidadesCRD_udt_W = Nothing
            _ValorM2_udt_W = Nothing
            _PorcentCRD_udt_W = Nothing
            _AreaTotalConstruida_udt_W = Nothing
            _NumEnd_udt_W = Nothing
            _AreaTerreno_udt_W = Nothing
            _QtdeBanheiros_udt_W = Nothing
            _TipoImovelDAI_udt_W = Nothing
            _NumQT_udt_W = Nothing
            _Pavimento_udt_W = Nothing
            _IdentificacaoOnus_udt_W = Nothing
            _ClassificacaoDirecionamento_udt_W = Nothing
            _StatusUnidade_udt_W = Nothing
            _TipoUnidMultipropriedade_udt_W = Nothing
            ' Each cached property in this class has its field in the list above, from
            ' ValCondominio_udt through NumUnidFisica_udt.
            _NumUnidFisica_udt_W = Nothing

            ' Flushing the query alone would not be enough. Without the field clearing above, the
            ' cached getters would keep returning their old instances and never read TearOff, so
            ' no new parameter would be registered after the reset.
            Me._entity.Query.FlushWhereParameters()

        End Sub

#End Region

    End Class


#End Region

End Class
