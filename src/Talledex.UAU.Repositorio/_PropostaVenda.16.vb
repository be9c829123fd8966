' Supplies one JoinCondition per _PropostaVenda column, in two layers that build join clauses.
' JoinClause properties each cache a condition in a backing field on first read, take it from the
' matching TearOff member, and return that same object on every later read. TearOffJoinParameter
' wraps a JoinParameter. Each of its properties returns the condition already registered in that
' clause's JoinConditions under the column name, or builds one from _PropostaVenda.Parameters with
' an Equal operand and table "PropostaVenda" and registers it. Reading a property can therefore
' change the clause, so which properties are read, and in what order, decides which conditions the
' clause holds and the order they were added.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient
Imports System.Math


Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        ''' <summary>
        ''' Lazy cache: the first read copies TearOff.NumCsf_pven into _NumCsf_pven_J, and every
        ''' later read returns that stored object without touching TearOff again.
        ''' </summary>
        Public ReadOnly Property NumCsf_pven() As JoinCondition
            Get
                ' The Is Nothing test is the only guard. If TearOff.NumCsf_pven itself yields
                ' Nothing, the field stays Nothing and the next read asks TearOff again, so
                ' caching starts only once a non-Nothing condition comes back.
                If _NumCsf_pven_J Is Nothing Then
                    _NumCsf_pven_J = TearOff.NumCsf_pven
                End If
                Return _NumCsf_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Same read-once pattern. Because JoinCondition is compared with Is Nothing it is a
        ''' reference type, so every caller of this property shares one instance and sees changes
        ''' another caller makes to it.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_pven() As JoinCondition
            Get
                If _DataIniContrato_pven_J Is Nothing Then
                    _DataIniContrato_pven_J = TearOff.DataIniContrato_pven
                End If
                Return _DataIniContrato_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Pairs by meaning with DataIniContrato_pven but keeps its own backing field, so reading
        ''' one never fills the other's cache.
        ''' </summary>
        Public ReadOnly Property DataFimContrato_pven() As JoinCondition
            Get
                If _DataFimContrato_pven_J Is Nothing Then
                    _DataFimContrato_pven_J = TearOff.DataFimContrato_pven
                End If
                Return _DataFimContrato_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The value returned is whatever TearOff.TipoFianca_pven gave at the first non-Nothing
        ''' read; later changes to what TearOff would return are not seen here.
        ''' </summary>
        Public ReadOnly Property TipoFianca_pven() As JoinCondition
            Get
                If _TipoFianca_pven_J Is Nothing Then
                    _TipoFianca_pven_J = TearOff.TipoFianca_pven
                End If
                Return _TipoFianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Txt1Fianca_pven, Txt2Fianca_pven and Txt3Fianca_pven cache independently; reading one
        ''' leaves the other two fields Nothing until they are read themselves.
        ''' </summary>
        Public ReadOnly Property Txt1Fianca_pven() As JoinCondition
            Get
                If _Txt1Fianca_pven_J Is Nothing Then
                    ' The assignment sits inside the getter, so even a read done only to inspect
                    ' the condition fills _Txt1Fianca_pven_J.
                    _Txt1Fianca_pven_J = TearOff.Txt1Fianca_pven
                End If
                Return _Txt1Fianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Second of the three Fianca text conditions, stored in _Txt2Fianca_pven_J after its first
        ''' non-Nothing read.
        ''' </summary>
        Public ReadOnly Property Txt2Fianca_pven() As JoinCondition
            Get
                If _Txt2Fianca_pven_J Is Nothing Then
                    _Txt2Fianca_pven_J = TearOff.Txt2Fianca_pven
                End If
                Return _Txt2Fianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Third Fianca text condition. Renaming this column means changing the property, the
        ''' backing field and the TearOff member together, since all three share the name.
        ''' </summary>
        Public ReadOnly Property Txt3Fianca_pven() As JoinCondition
            Get
                If _Txt3Fianca_pven_J Is Nothing Then
                    _Txt3Fianca_pven_J = TearOff.Txt3Fianca_pven
                End If
                Return _Txt3Fianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The TearOff member is read again only while _DataFianca_pven_J is still Nothing; after
        ''' that the getter costs one field test.
        ''' </summary>
        Public ReadOnly Property DataFianca_pven() As JoinCondition
            Get
                If _DataFianca_pven_J Is Nothing Then
                    _DataFianca_pven_J = TearOff.DataFianca_pven
                End If
                Return _DataFianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Worked case: the first read finds _ValFianca_pven_J Nothing, stores
        ''' TearOff.ValFianca_pven and returns it; a second read skips the If body and returns the
        ''' same reference.
        ''' </summary>
        Public ReadOnly Property ValFianca_pven() As JoinCondition
            Get
                If _ValFianca_pven_J Is Nothing Then
                    _ValFianca_pven_J = TearOff.ValFianca_pven
                End If
                Return _ValFianca_pven_J
            End Get
        End Property

        ''' <summary>
        ''' First of four SegIncendio conditions (name, apolice, value, due date), each cached in
        ''' its own field with the same read-once rule.
        ''' </summary>
        Public ReadOnly Property NomeSegIncendio_pven() As JoinCondition
            Get
                If _NomeSegIncendio_pven_J Is Nothing Then
                    _NomeSegIncendio_pven_J = TearOff.NomeSegIncendio_pven
                End If
                Return _NomeSegIncendio_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached ApoliceSegIncendio_pven condition, fetching it from TearOff only when
        ''' the field is still Nothing.
        ''' </summary>
        Public ReadOnly Property ApoliceSegIncendio_pven() As JoinCondition
            Get
                If _ApoliceSegIncendio_pven_J Is Nothing Then
                    _ApoliceSegIncendio_pven_J = TearOff.ApoliceSegIncendio_pven
                End If
                Return _ApoliceSegIncendio_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Independent of NomeSegIncendio_pven and ApoliceSegIncendio_pven; reading this one does
        ''' not prepare their caches.
        ''' </summary>
        Public ReadOnly Property ValSegIncendio_pven() As JoinCondition
            Get
                If _ValSegIncendio_pven_J Is Nothing Then
                    _ValSegIncendio_pven_J = TearOff.ValSegIncendio_pven
                End If
                Return _ValSegIncendio_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Last of the SegIncendio group; follows the same Nothing check and single assignment from
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property DataVencSegIncendio_pven() As JoinCondition
            Get
                If _DataVencSegIncendio_pven_J Is Nothing Then
                    _DataVencSegIncendio_pven_J = TearOff.DataVencSegIncendio_pven
                End If
                Return _DataVencSegIncendio_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly, so within this class the cached ContratoCEF_pven condition is
        ''' replaced only by writing _ContratoCEF_pven_J directly.
        ''' </summary>
        Public ReadOnly Property ContratoCEF_pven() As JoinCondition
            Get
                If _ContratoCEF_pven_J Is Nothing Then
                    _ContratoCEF_pven_J = TearOff.ContratoCEF_pven
                End If
                Return _ContratoCEF_pven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLanc_pven, HistLancRec_pven and HistLancJurosCorrecao_pven are three separate
        ''' conditions, each with its own backing field and TearOff member.
        ''' </summary>
        Public ReadOnly Property HistLanc_pven() As JoinCondition
            Get
                If _HistLanc_pven_J Is Nothing Then
                    _HistLanc_pven_J = TearOff.HistLanc_pven
                End If
                Return _HistLanc_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches HistLancRec_pven on first non-Nothing read; keep its field distinct from
        ''' _HistLanc_pven_J, or the two columns would share one condition.
        ''' </summary>
        Public ReadOnly Property HistLancRec_pven() As JoinCondition
            Get
                If _HistLancRec_pven_J Is Nothing Then
                    _HistLancRec_pven_J = TearOff.HistLancRec_pven
                End If
                Return _HistLancRec_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern; the backing field name must match the property name with the _J suffix, as
        ''' in every getter of this class.
        ''' </summary>
        Public ReadOnly Property HistLancJurosCorrecao_pven() As JoinCondition
            Get
                If _HistLancJurosCorrecao_pven_J Is Nothing Then
                    _HistLancJurosCorrecao_pven_J = TearOff.HistLancJurosCorrecao_pven
                End If
                Return _HistLancJurosCorrecao_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached SPEDPisCofins_pven condition, obtained once from TearOff.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_pven() As JoinCondition
            Get
                If _SPEDPisCofins_pven_J Is Nothing Then
                    _SPEDPisCofins_pven_J = TearOff.SPEDPisCofins_pven
                End If
                Return _SPEDPisCofins_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Read-once cache of TearOff.Atividade_pven; repeated reads are cheap and return the
        ''' identical object.
        ''' </summary>
        Public ReadOnly Property Atividade_pven() As JoinCondition
            Get
                If _Atividade_pven_J Is Nothing Then
                    _Atividade_pven_J = TearOff.Atividade_pven
                End If
                Return _Atividade_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the DiaRepasse_pven condition; like the others, it stores whatever TearOff
        ''' returns without checking it.
        ''' </summary>
        Public ReadOnly Property DiaRepasse_pven() As JoinCondition
            Get
                If _DiaRepasse_pven_J Is Nothing Then
                    _DiaRepasse_pven_J = TearOff.DiaRepasse_pven
                End If
                Return _DiaRepasse_pven_J
            End Get
        End Property

        ''' <summary>
        ''' CobrarImposto_pven and CobrarTaxaAdm_pven below are cached separately, so each keeps its
        ''' own condition settings.
        ''' </summary>
        Public ReadOnly Property CobrarImposto_pven() As JoinCondition
            Get
                If _CobrarImposto_pven_J Is Nothing Then
                    _CobrarImposto_pven_J = TearOff.CobrarImposto_pven
                End If
                Return _CobrarImposto_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Fetches TearOff.CobrarTaxaAdm_pven only while _CobrarTaxaAdm_pven_J is Nothing, then
        ''' returns the stored reference.
        ''' </summary>
        Public ReadOnly Property CobrarTaxaAdm_pven() As JoinCondition
            Get
                If _CobrarTaxaAdm_pven_J Is Nothing Then
                    _CobrarTaxaAdm_pven_J = TearOff.CobrarTaxaAdm_pven
                End If
                Return _CobrarTaxaAdm_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Read-once cache for NumPcb_pven, following the same get-or-fetch steps as NumCsf_pven at
        ''' the top.
        ''' </summary>
        Public ReadOnly Property NumPcb_pven() As JoinCondition
            Get
                If _NumPcb_pven_J Is Nothing Then
                    _NumPcb_pven_J = TearOff.NumPcb_pven
                End If
                Return _NumPcb_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the UtilizarDescUltimaParc_pven condition from TearOff on first access.
        ''' </summary>
        Public ReadOnly Property UtilizarDescUltimaParc_pven() As JoinCondition
            Get
                If _UtilizarDescUltimaParc_pven_J Is Nothing Then
                    _UtilizarDescUltimaParc_pven_J = TearOff.UtilizarDescUltimaParc_pven
                End If
                Return _UtilizarDescUltimaParc_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy getter for TipoContrato_pven; callers adjusting the returned condition affect
        ''' every later reader of this property.
        ''' </summary>
        Public ReadOnly Property TipoContrato_pven() As JoinCondition
            Get
                If _TipoContrato_pven_J Is Nothing Then
                    _TipoContrato_pven_J = TearOff.TipoContrato_pven
                End If
                Return _TipoContrato_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.MetodoAmortizacao_pven in its own field on first non-Nothing read.
        ''' </summary>
        Public ReadOnly Property MetodoAmortizacao_pven() As JoinCondition
            Get
                If _MetodoAmortizacao_pven_J Is Nothing Then
                    _MetodoAmortizacao_pven_J = TearOff.MetodoAmortizacao_pven
                End If
                Return _MetodoAmortizacao_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Spelled IndicPrecoPreObra_pven; its field and TearOff member use this exact spelling.
        ''' </summary>
        Public ReadOnly Property IndicPrecoPreObra_pven() As JoinCondition
            Get
                If _IndicPrecoPreObra_pven_J Is Nothing Then
                    _IndicPrecoPreObra_pven_J = TearOff.IndicPrecoPreObra_pven
                End If
                Return _IndicPrecoPreObra_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Spelled IndicePrecoPosObra_pven, unlike IndicPrecoPreObra_pven above; the field and
        ''' TearOff member follow this spelling, so the two cannot be matched by name pattern.
        ''' </summary>
        Public ReadOnly Property IndicePrecoPosObra_pven() As JoinCondition
            Get
                If _IndicePrecoPosObra_pven_J Is Nothing Then
                    _IndicePrecoPosObra_pven_J = TearOff.IndicePrecoPosObra_pven
                End If
                Return _IndicePrecoPosObra_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Read-once cache of the JurosAnualPercent_pven condition.
        ''' </summary>
        Public ReadOnly Property JurosAnualPercent_pven() As JoinCondition
            Get
                If _JurosAnualPercent_pven_J Is Nothing Then
                    _JurosAnualPercent_pven_J = TearOff.JurosAnualPercent_pven
                End If
                Return _JurosAnualPercent_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Caches AplicacaoJuros_pven; independent of JurosAnualPercent_pven even though both
        ''' concern juros.
        ''' </summary>
        Public ReadOnly Property AplicacaoJuros_pven() As JoinCondition
            Get
                If _AplicacaoJuros_pven_J Is Nothing Then
                    _AplicacaoJuros_pven_J = TearOff.AplicacaoJuros_pven
                End If
                Return _AplicacaoJuros_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Last JoinClause accessor; same Nothing test, single assignment from TearOff and return
        ''' of the stored condition.
        ''' </summary>
        Public ReadOnly Property TermoReserva_pven() As JoinCondition
            Get
                If _TermoReserva_pven_J Is Nothing Then
                    _TermoReserva_pven_J = TearOff.TermoReserva_pven
                End If
                Return _TermoReserva_pven_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property below reads and adds to. The
            ''' constructor stores it as given, so a Nothing clause surfaces as a
            ''' NullReferenceException at the first property read, not at construction.
            ''' </summary>
            Private _clause as JoinParameter
            ''' <summary>
            ''' Does no work beyond keeping the clause; no condition is created or registered until
            ''' a property is read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Get-or-create: returns the condition registered under "NumProp_pven", otherwise
            ''' builds one bound to _PropostaVenda.Parameters.NumProp_pven and registers it before
            ''' returning it.
            ''' </summary>
            Public ReadOnly Property NumProp_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key tested here, the key read on the next line and the name given to a
                    ' new condition are the same literal. Keep them identical, because the lookup
                    ' only finds a condition stored under the key it tests.
                    If _clause.JoinConditions.ContainsKey("NumProp_pven") Then
                        where = _clause.JoinConditions("NumProp_pven")
                    Else
                        ' New conditions start with Operand.Equal and table "PropostaVenda"; every
                        ' property of this class passes the same empty string, False and Nothing
                        ' for the other arguments.
                        where = New JoinCondition("NumProp_pven", _PropostaVenda.Parameters.NumProp_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        ' Registration happens during a read, so just evaluating this property
                        ' adds a condition to the clause the first time.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: on a clause with no "Empresa_pven" entry, the first read creates and adds
            ''' the condition; a second read finds the key and returns that same object, leaving one
            ''' entry for the column.
            ''' </summary>
            Public ReadOnly Property Empresa_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_pven") Then
                        where = _clause.JoinConditions("Empresa_pven")
                    Else
                        where = New JoinCondition("Empresa_pven", _PropostaVenda.Parameters.Empresa_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Obra_pven adds only its own entry; it does not create conditions for any
            ''' other column.
            ''' </summary>
            Public ReadOnly Property Obra_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_pven") Then
                        where = _clause.JoinConditions("Obra_pven")
                    Else
                        where = New JoinCondition("Obra_pven", _PropostaVenda.Parameters.Obra_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create lookup keyed by "NumPptCliente_pven".
            ''' </summary>
            Public ReadOnly Property NumPptCliente_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' If another caller already registered "NumPptCliente_pven" on this clause,
                    ' that condition is returned unchanged, whatever operand it carries; Equal
                    ' applies only to conditions built here.
                    If _clause.JoinConditions.ContainsKey("NumPptCliente_pven") Then
                        where = _clause.JoinConditions("NumPptCliente_pven")
                    Else
                        where = New JoinCondition("NumPptCliente_pven", _PropostaVenda.Parameters.NumPptCliente_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound to _PropostaVenda.Parameters.CodPesVendedor_pven; if the parameter for this
            ''' column changes, the constructor call below must follow.
            ''' </summary>
            Public ReadOnly Property CodPesVendedor_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodPesVendedor_pven") Then
                        where = _clause.JoinConditions("CodPesVendedor_pven")
                    Else
                        where = New JoinCondition("CodPesVendedor_pven", _PropostaVenda.Parameters.CodPesVendedor_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed by column name only, so through this property a clause can hold one
            ''' ValorTot_pven condition, never two.
            ''' </summary>
            Public ReadOnly Property ValorTot_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorTot_pven") Then
                        where = _clause.JoinConditions("ValorTot_pven")
                    Else
                        where = New JoinCondition("ValorTot_pven", _PropostaVenda.Parameters.ValorTot_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Juros_pven and Multa_pven are separate entries; reading one never registers the
            ''' other.
            ''' </summary>
            Public ReadOnly Property Juros_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Juros_pven") Then
                        where = _clause.JoinConditions("Juros_pven")
                    Else
                        ' Built on first read with Parameters.Juros_pven and Operand.Equal, then
                        ' added to the wrapped clause.
                        where = New JoinCondition("Juros_pven", _PropostaVenda.Parameters.Juros_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern under the key "Multa_pven".
            ''' </summary>
            Public ReadOnly Property Multa_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Multa_pven") Then
                        where = _clause.JoinConditions("Multa_pven")
                    Else
                        where = New JoinCondition("Multa_pven", _PropostaVenda.Parameters.Multa_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns an existing "Desconto_pven" condition as is, so a caller that changed its
            ''' operand earlier sees that change preserved.
            ''' </summary>
            Public ReadOnly Property Desconto_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Desconto_pven") Then
                        where = _clause.JoinConditions("Desconto_pven")
                    Else
                        where = New JoinCondition("Desconto_pven", _PropostaVenda.Parameters.Desconto_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "Acrescimo_pven"; the first read decides the condition's position
            ''' among those added to the clause.
            ''' </summary>
            Public ReadOnly Property Acrescimo_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Acrescimo_pven") Then
                        where = _clause.JoinConditions("Acrescimo_pven")
                    Else
                        where = New JoinCondition("Acrescimo_pven", _PropostaVenda.Parameters.Acrescimo_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add sequence for Periodo_pven.
            ''' </summary>
            Public ReadOnly Property Periodo_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Periodo_pven") Then
                        where = _clause.JoinConditions("Periodo_pven")
                    Else
                        where = New JoinCondition("Periodo_pven", _PropostaVenda.Parameters.Periodo_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_pven and DataCad_pven are looked up under distinct keys and registered
            ''' independently.
            ''' </summary>
            Public ReadOnly Property UsrCad_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_pven") Then
                        where = _clause.JoinConditions("UsrCad_pven")
                    Else
                        where = New JoinCondition("UsrCad_pven", _PropostaVenda.Parameters.UsrCad_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates the DataCad_pven condition on first read; later reads return the registered
            ''' one.
            ''' </summary>
            Public ReadOnly Property DataCad_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_pven") Then
                        where = _clause.JoinConditions("DataCad_pven")
                    Else
                        ' Every created condition names table "PropostaVenda", matching the table
                        ' literal used throughout this class.
                        where = New JoinCondition("DataCad_pven", _PropostaVenda.Parameters.DataCad_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for UsrAprov_pven, paired in meaning with DataAprov_pven below but
            ''' stored separately.
            ''' </summary>
            Public ReadOnly Property UsrAprov_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAprov_pven") Then
                        where = _clause.JoinConditions("UsrAprov_pven")
                    Else
                        where = New JoinCondition("UsrAprov_pven", _PropostaVenda.Parameters.UsrAprov_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern keyed by "DataAprov_pven".
            ''' </summary>
            Public ReadOnly Property DataAprov_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAprov_pven") Then
                        where = _clause.JoinConditions("DataAprov_pven")
                    Else
                        where = New JoinCondition("DataAprov_pven", _PropostaVenda.Parameters.DataAprov_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for UsrCancel_pven; reading it registers the condition even if the
            ''' caller only inspects it.
            ''' </summary>
            Public ReadOnly Property UsrCancel_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCancel_pven") Then
                        where = _clause.JoinConditions("UsrCancel_pven")
                    Else
                        where = New JoinCondition("UsrCancel_pven", _PropostaVenda.Parameters.UsrCancel_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Lookup-then-add for DataCancel_pven under its own key.
            ''' </summary>
            Public ReadOnly Property DataCancel_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCancel_pven") Then
                        where = _clause.JoinConditions("DataCancel_pven")
                    Else
                        where = New JoinCondition("DataCancel_pven", _PropostaVenda.Parameters.DataCancel_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create steps for UsrConf_pven.
            ''' </summary>
            Public ReadOnly Property UsrConf_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrConf_pven") Then
                        where = _clause.JoinConditions("UsrConf_pven")
                    Else
                        where = New JoinCondition("UsrConf_pven", _PropostaVenda.Parameters.UsrConf_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns or creates the DataConf_pven condition; repeat reads yield the identical
            ''' object.
            ''' </summary>
            Public ReadOnly Property DataConf_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataConf_pven") Then
                        where = _clause.JoinConditions("DataConf_pven")
                    Else
                        where = New JoinCondition("DataConf_pven", _PropostaVenda.Parameters.DataConf_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' StatusAprov_pven and Status_pven use different keys, so each gets its own condition.
            ''' </summary>
            Public ReadOnly Property StatusAprov_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("StatusAprov_pven") Then
                        where = _clause.JoinConditions("StatusAprov_pven")
                    Else
                        where = New JoinCondition("StatusAprov_pven", _PropostaVenda.Parameters.StatusAprov_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for Status_pven with the default Equal operand on creation.
            ''' </summary>
            Public ReadOnly Property Status_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_pven") Then
                        where = _clause.JoinConditions("Status_pven")
                    Else
                        where = New JoinCondition("Status_pven", _PropostaVenda.Parameters.Status_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Looks up "PlanoIndexador_pven" first, adding a new condition only when absent.
            ''' </summary>
            Public ReadOnly Property PlanoIndexador_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PlanoIndexador_pven") Then
                        where = _clause.JoinConditions("PlanoIndexador_pven")
                    Else
                        where = New JoinCondition("PlanoIndexador_pven", _PropostaVenda.Parameters.PlanoIndexador_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for JurContrato_pven; distinct from Juros_pven despite the similar
            ''' meaning.
            ''' </summary>
            Public ReadOnly Property JurContrato_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("JurContrato_pven") Then
                        where = _clause.JoinConditions("JurContrato_pven")
                    Else
                        where = New JoinCondition("JurContrato_pven", _PropostaVenda.Parameters.JurContrato_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create keyed by "Adiantamento_pven".
            ''' </summary>
            Public ReadOnly Property Adiantamento_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Adiantamento_pven") Then
                        where = _clause.JoinConditions("Adiantamento_pven")
                    Else
                        where = New JoinCondition("Adiantamento_pven", _PropostaVenda.Parameters.Adiantamento_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns the registered ReajusteAnual_pven condition or builds and adds one.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ReajusteAnual_pven") Then
                        where = _clause.JoinConditions("ReajusteAnual_pven")
                    Else
                        where = New JoinCondition("ReajusteAnual_pven", _PropostaVenda.Parameters.ReajusteAnual_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add sequence for GerarResiduo_pven.
            ''' </summary>
            Public ReadOnly Property GerarResiduo_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarResiduo_pven") Then
                        where = _clause.JoinConditions("GerarResiduo_pven")
                    Else
                        where = New JoinCondition("GerarResiduo_pven", _PropostaVenda.Parameters.GerarResiduo_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for CarenciaAtraso_pven, bound to its Parameters member of the same
            ''' name.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CarenciaAtraso_pven") Then
                        where = _clause.JoinConditions("CarenciaAtraso_pven")
                    Else
                        where = New JoinCondition("CarenciaAtraso_pven", _PropostaVenda.Parameters.CarenciaAtraso_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "RetroagirIdx_pven"; the key string, the indexer string and the condition
            ''' name must stay identical.
            ''' </summary>
            Public ReadOnly Property RetroagirIdx_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("RetroagirIdx_pven") Then
                        where = _clause.JoinConditions("RetroagirIdx_pven")
                    Else
                        where = New JoinCondition("RetroagirIdx_pven", _PropostaVenda.Parameters.RetroagirIdx_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for DataBaseResiduo_pven, independent of GerarResiduo_pven.
            ''' </summary>
            Public ReadOnly Property DataBaseResiduo_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataBaseResiduo_pven") Then
                        where = _clause.JoinConditions("DataBaseResiduo_pven")
                    Else
                        where = New JoinCondition("DataBaseResiduo_pven", _PropostaVenda.Parameters.DataBaseResiduo_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoAtr_pven and CorrecaoProRata_pven below are separate keys with separate
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtr_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CorrecaoAtr_pven") Then
                        where = _clause.JoinConditions("CorrecaoAtr_pven")
                    Else
                        where = New JoinCondition("CorrecaoAtr_pven", _PropostaVenda.Parameters.CorrecaoAtr_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for CorrecaoProRata_pven.
            ''' </summary>
            Public ReadOnly Property CorrecaoProRata_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CorrecaoProRata_pven") Then
                        where = _clause.JoinConditions("CorrecaoProRata_pven")
                    Else
                        where = New JoinCondition("CorrecaoProRata_pven", _PropostaVenda.Parameters.CorrecaoProRata_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for CobrarTaxaBol_pven.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaBol_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CobrarTaxaBol_pven") Then
                        where = _clause.JoinConditions("CobrarTaxaBol_pven")
                    Else
                        where = New JoinCondition("CobrarTaxaBol_pven", _PropostaVenda.Parameters.CobrarTaxaBol_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last accessor: returns the registered "ValProvisaoCurto_pven" condition, or creates
            ''' one with Parameters.ValProvisaoCurto_pven and Equal, adds it and returns it.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_pven() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValProvisaoCurto_pven") Then
                        where = _clause.JoinConditions("ValProvisaoCurto_pven")
                    Else
                        where = New JoinCondition("ValProvisaoCurto_pven", _PropostaVenda.Parameters.ValProvisaoCurto_pven, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVenda")
                        ' As in every property here, the condition is added before being returned,
                        ' so the clause already holds it when the caller receives it.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

End Class
