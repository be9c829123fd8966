' Builds and reuses the per-column join conditions for the VendaHist table, creating each
' condition only when it is first read. A JoinClause property keeps its condition in a backing
' field of its own. The first time, it gets the condition from the matching property of its
' TearOff member. The TearOffJoinParameter properties look up their column name in the
' JoinConditions collection of the JoinParameter given to the constructor. On a miss they build an
' Equal condition tied to "VendaHist" and add it to that collection. State is held at two levels:
' the cached fields of a JoinClause sit in front of the collection that the parameter holds. The
' first read of a column creates its condition, and later reads through the same objects return
' that instance for as long as it stays stored.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every property in JoinClause follows one pattern. The first read fetches the condition
        ''' from TearOff and stores it in a backing field named after the property with a _J suffix,
        ''' and later reads return that stored object. JoinCondition is a reference type (it is
        ''' tested with Is Nothing), so a caller holding an earlier result and one reading the
        ''' property again share one object, and changes through either are seen by both. When
        ''' adding a column, copy the pattern with its own backing field. Two properties sharing a
        ''' field would make the second one return whichever condition was fetched first.
        ''' </summary>
        Public ReadOnly Property Anexos_vhist() As JoinCondition
            Get
                ' This test alone decides whether TearOff is consulted. If TearOff returned
                ' Nothing, nothing would be cached, and every read would go back to TearOff.
                If Me._Anexos_vhist_J Is Nothing Then
                    ' This is the only assignment to the field in this property. Once it holds a
                    ' non-Nothing value, that value stays for the life of this JoinClause
                    ' instance.
                    Me._Anexos_vhist_J = Me.TearOff.Anexos_vhist
                End If
                ' This hands back the cached reference. Callers may keep it and read this property
                ' again later without getting a different condition.
                Return Me._Anexos_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataCessao_vhist and DataAssinaturaCessao_vhist, further down, both contain Cessao but
        ''' use separate fields and separate TearOff members, so reading one never fills or returns
        ''' the other's condition.
        ''' </summary>
        Public ReadOnly Property DataCessao_vhist() As JoinCondition
            Get
                ' On a newly made JoinClause this field is Nothing, so the first read goes to
                ' TearOff. A second read finds the stored reference and skips the branch.
                If Me._DataCessao_vhist_J Is Nothing Then
                    ' This line is the only point where TearOff is asked for this column. After it
                    ' has stored a non-Nothing value, TearOff is not called again by this
                    ' instance.
                    Me._DataCessao_vhist_J = Me.TearOff.DataCessao_vhist
                End If
                ' The getter returns the field rather than the TearOff result, so every read after
                ' the first gets the object stored on that first read, whatever TearOff would
                ' return now.
                Return Me._DataCessao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The getter never inspects or changes the condition. The operand and value are whatever
        ''' TearOff set, plus any changes that callers have since made through the shared reference.
        ''' </summary>
        Public ReadOnly Property DataCancel_vhist() As JoinCondition
            Get
                If Me._DataCancel_vhist_J Is Nothing Then
                    Me._DataCancel_vhist_J = Me.TearOff.DataCancel_vhist
                End If
                Return Me._DataCancel_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Another JoinClause instance has its own backing fields, so its first read of
        ''' CodDvg_vhist asks TearOff again rather than reusing this instance's cached object.
        ''' </summary>
        Public ReadOnly Property CodDvg_vhist() As JoinCondition
            Get
                If Me._CodDvg_vhist_J Is Nothing Then
                    Me._CodDvg_vhist_J = Me.TearOff.CodDvg_vhist
                End If
                Return Me._CodDvg_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Both the field and the TearOff member are named NumFin_vhist. If the property is
        ''' renamed, both must be renamed to match, or the getter will cache and return a different
        ''' column's condition.
        ''' </summary>
        Public ReadOnly Property NumFin_vhist() As JoinCondition
            Get
                If Me._NumFin_vhist_J Is Nothing Then
                    Me._NumFin_vhist_J = Me.TearOff.NumFin_vhist
                End If
                Return Me._NumFin_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The properties do not depend on each other, so callers may read CobrarTaxaBol_vhist
        ''' before or after any other column without changing which condition it returns.
        ''' </summary>
        Public ReadOnly Property CobrarTaxaBol_vhist() As JoinCondition
            Get
                If Me._CobrarTaxaBol_vhist_J Is Nothing Then
                    Me._CobrarTaxaBol_vhist_J = Me.TearOff.CobrarTaxaBol_vhist
                End If
                Return Me._CobrarTaxaBol_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataCadVen_vhist is unrelated to DataCad_vhist in TearOffJoinParameter below. The names
        ''' differ, so they are fetched and cached as two independent conditions.
        ''' </summary>
        Public ReadOnly Property DataCadVen_vhist() As JoinCondition
            Get
                If Me._DataCadVen_vhist_J Is Nothing Then
                    Me._DataCadVen_vhist_J = Me.TearOff.DataCadVen_vhist
                End If
                Return Me._DataCadVen_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The Nothing test is all the work this getter does before returning. There is no argument
        ''' to validate and no query is built here.
        ''' </summary>
        Public ReadOnly Property AlmoxCentral_vhist() As JoinCondition
            Get
                If Me._AlmoxCentral_vhist_J Is Nothing Then
                    Me._AlmoxCentral_vhist_J = Me.TearOff.AlmoxCentral_vhist
                End If
                Return Me._AlmoxCentral_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Trace for TipoVenda_vhist: read one stores the TearOff result in _TipoVenda_vhist_J,
        ''' read two returns that same object, and any operand set after read one is still present
        ''' on read two.
        ''' </summary>
        Public ReadOnly Property TipoVenda_vhist() As JoinCondition
            Get
                If Me._TipoVenda_vhist_J Is Nothing Then
                    Me._TipoVenda_vhist_J = Me.TearOff.TipoVenda_vhist
                End If
                Return Me._TipoVenda_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' A caller that changes the returned DiaRepasse_vhist condition changes the copy that
        ''' every other reader of this JoinClause sees, because only one reference is ever stored.
        ''' </summary>
        Public ReadOnly Property DiaRepasse_vhist() As JoinCondition
            Get
                If Me._DiaRepasse_vhist_J Is Nothing Then
                    Me._DiaRepasse_vhist_J = Me.TearOff.DiaRepasse_vhist
                End If
                Return Me._DiaRepasse_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoCurto_vhist is the first of several Provisao columns. Each one, including the
        ''' Baixa and Cessao variants below, has its own field, so none of them shares a cached
        ''' condition with another.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurto_vhist() As JoinCondition
            Get
                If Me._ValProvisaoCurto_vhist_J Is Nothing Then
                    Me._ValProvisaoCurto_vhist_J = Me.TearOff.ValProvisaoCurto_vhist
                End If
                Return Me._ValProvisaoCurto_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The ValProvisaoLongo_vhist field is written only inside this getter. Because the
        ''' property is ReadOnly, callers cannot replace the cached condition, only change the
        ''' object it points to.
        ''' </summary>
        Public ReadOnly Property ValProvisaoLongo_vhist() As JoinCondition
            Get
                If Me._ValProvisaoLongo_vhist_J Is Nothing Then
                    Me._ValProvisaoLongo_vhist_J = Me.TearOff.ValProvisaoLongo_vhist
                End If
                Return Me._ValProvisaoLongo_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoCurto_vhist and ValProvisaoCurto_vhist differ only in their prefix. Keep the
        ''' field and TearOff member names exact, because mixing them up would return the other
        ''' column's condition.
        ''' </summary>
        Public ReadOnly Property CapProvisaoCurto_vhist() As JoinCondition
            Get
                If Me._CapProvisaoCurto_vhist_J Is Nothing Then
                    Me._CapProvisaoCurto_vhist_J = Me.TearOff.CapProvisaoCurto_vhist
                End If
                Return Me._CapProvisaoCurto_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Once cached, the condition is reused even if the TearOff member would now produce a
        ''' different object, so the first read decides which object this instance hands out.
        ''' </summary>
        Public ReadOnly Property CapProvisaoLongo_vhist() As JoinCondition
            Get
                If Me._CapProvisaoLongo_vhist_J Is Nothing Then
                    Me._CapProvisaoLongo_vhist_J = Me.TearOff.CapProvisaoLongo_vhist
                End If
                Return Me._CapProvisaoLongo_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataIniContrato_vhist and DataFimContrato_vhist are separate columns. Reading one never
        ''' fills the other's field, so each needs its own first read to be fetched.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_vhist() As JoinCondition
            Get
                If Me._DataIniContrato_vhist_J Is Nothing Then
                    Me._DataIniContrato_vhist_J = Me.TearOff.DataIniContrato_vhist
                End If
                Return Me._DataIniContrato_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The field stays Nothing until this property is read, so a JoinClause on which
        ''' DataFimContrato_vhist is never read never asks TearOff for it.
        ''' </summary>
        Public ReadOnly Property DataFimContrato_vhist() As JoinCondition
            Get
                If Me._DataFimContrato_vhist_J Is Nothing Then
                    Me._DataFimContrato_vhist_J = Me.TearOff.DataFimContrato_vhist
                End If
                Return Me._DataFimContrato_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' TipoFianca_vhist begins a run of Fianca columns. Each follows the same get-and-cache
        ''' steps against a member of TearOff with the same name.
        ''' </summary>
        Public ReadOnly Property TipoFianca_vhist() As JoinCondition
            Get
                If Me._TipoFianca_vhist_J Is Nothing Then
                    Me._TipoFianca_vhist_J = Me.TearOff.TipoFianca_vhist
                End If
                Return Me._TipoFianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist differ by one digit. A typo in
        ''' the field or TearOff name would silently make two of these properties return the same
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Txt1Fianca_vhist() As JoinCondition
            Get
                If Me._Txt1Fianca_vhist_J Is Nothing Then
                    Me._Txt1Fianca_vhist_J = Me.TearOff.Txt1Fianca_vhist
                End If
                Return Me._Txt1Fianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Txt2Fianca_vhist keeps its own cached reference. Changes made to the Txt1Fianca_vhist
        ''' condition do not show up here.
        ''' </summary>
        Public ReadOnly Property Txt2Fianca_vhist() As JoinCondition
            Get
                If Me._Txt2Fianca_vhist_J Is Nothing Then
                    Me._Txt2Fianca_vhist_J = Me.TearOff.Txt2Fianca_vhist
                End If
                Return Me._Txt2Fianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' As with the other Fianca text columns, the first read fetches from TearOff and every
        ''' later read returns _Txt3Fianca_vhist_J unchanged.
        ''' </summary>
        Public ReadOnly Property Txt3Fianca_vhist() As JoinCondition
            Get
                If Me._Txt3Fianca_vhist_J Is Nothing Then
                    Me._Txt3Fianca_vhist_J = Me.TearOff.Txt3Fianca_vhist
                End If
                Return Me._Txt3Fianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataFianca_vhist is cached per JoinClause instance. Two clauses reading it each keep
        ''' their own stored reference, obtained from their own TearOff member.
        ''' </summary>
        Public ReadOnly Property DataFianca_vhist() As JoinCondition
            Get
                If Me._DataFianca_vhist_J Is Nothing Then
                    Me._DataFianca_vhist_J = Me.TearOff.DataFianca_vhist
                End If
                Return Me._DataFianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValFianca_vhist follows the same test, fetch, store and return steps. No default operand
        ''' or value is applied at this level.
        ''' </summary>
        Public ReadOnly Property ValFianca_vhist() As JoinCondition
            Get
                If Me._ValFianca_vhist_J Is Nothing Then
                    Me._ValFianca_vhist_J = Me.TearOff.ValFianca_vhist
                End If
                Return Me._ValFianca_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' NomeSegIncendio_vhist begins the SegIncendio columns. Each of the four reads only its
        ''' own backing field and the matching member of TearOff.
        ''' </summary>
        Public ReadOnly Property NomeSegIncendio_vhist() As JoinCondition
            Get
                If Me._NomeSegIncendio_vhist_J Is Nothing Then
                    Me._NomeSegIncendio_vhist_J = Me.TearOff.NomeSegIncendio_vhist
                End If
                Return Me._NomeSegIncendio_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' If ApoliceSegIncendio_vhist is never read, its field stays Nothing and nothing for it is
        ''' requested from TearOff.
        ''' </summary>
        Public ReadOnly Property ApoliceSegIncendio_vhist() As JoinCondition
            Get
                If Me._ApoliceSegIncendio_vhist_J Is Nothing Then
                    Me._ApoliceSegIncendio_vhist_J = Me.TearOff.ApoliceSegIncendio_vhist
                End If
                Return Me._ApoliceSegIncendio_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Trace: read ValSegIncendio_vhist, set a value on the result, then read the property
        ''' again, and the value is still there, because the second read returns the stored object.
        ''' </summary>
        Public ReadOnly Property ValSegIncendio_vhist() As JoinCondition
            Get
                If Me._ValSegIncendio_vhist_J Is Nothing Then
                    Me._ValSegIncendio_vhist_J = Me.TearOff.ValSegIncendio_vhist
                End If
                Return Me._ValSegIncendio_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataVencSegIncendio_vhist has the longest name in the SegIncendio group. The field name
        ''' adds only the _J suffix and must otherwise match the property exactly.
        ''' </summary>
        Public ReadOnly Property DataVencSegIncendio_vhist() As JoinCondition
            Get
                If Me._DataVencSegIncendio_vhist_J Is Nothing Then
                    Me._DataVencSegIncendio_vhist_J = Me.TearOff.DataVencSegIncendio_vhist
                End If
                Return Me._DataVencSegIncendio_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The condition for ValDescontoImposto_vhist is fetched once. Later reads cost only the
        ''' Nothing comparison.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_vhist() As JoinCondition
            Get
                If Me._ValDescontoImposto_vhist_J Is Nothing Then
                    Me._ValDescontoImposto_vhist_J = Me.TearOff.ValDescontoImposto_vhist
                End If
                Return Me._ValDescontoImposto_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataAprovacao_vhist and UsrAprovacao_vhist are independent. Reading either one leaves
        ''' the other's field as it was.
        ''' </summary>
        Public ReadOnly Property DataAprovacao_vhist() As JoinCondition
            Get
                If Me._DataAprovacao_vhist_J Is Nothing Then
                    Me._DataAprovacao_vhist_J = Me.TearOff.DataAprovacao_vhist
                End If
                Return Me._DataAprovacao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Returning the cached reference means two callers of UsrAprovacao_vhist on the same
        ''' JoinClause always receive the same object.
        ''' </summary>
        Public ReadOnly Property UsrAprovacao_vhist() As JoinCondition
            Get
                If Me._UsrAprovacao_vhist_J Is Nothing Then
                    Me._UsrAprovacao_vhist_J = Me.TearOff.UsrAprovacao_vhist
                End If
                Return Me._UsrAprovacao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' HistLanc_vhist is a shorter name than HistLancRec_vhist, HistLancJurosCorrecao_vhist and
        ''' HistLancBaixaProvisao_vhist. Each of these has its own field and TearOff member, so none
        ''' of them shares a condition with another.
        ''' </summary>
        Public ReadOnly Property HistLanc_vhist() As JoinCondition
            Get
                If Me._HistLanc_vhist_J Is Nothing Then
                    Me._HistLanc_vhist_J = Me.TearOff.HistLanc_vhist
                End If
                Return Me._HistLanc_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The HistLancRec_vhist field is set at most once with a non-Nothing value. After that,
        ''' this getter never calls TearOff again.
        ''' </summary>
        Public ReadOnly Property HistLancRec_vhist() As JoinCondition
            Get
                If Me._HistLancRec_vhist_J Is Nothing Then
                    Me._HistLancRec_vhist_J = Me.TearOff.HistLancRec_vhist
                End If
                Return Me._HistLancRec_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancJurosCorrecao_vhist follows the same caching steps. Only its field and TearOff
        ''' member names set it apart from HistLanc_vhist.
        ''' </summary>
        Public ReadOnly Property HistLancJurosCorrecao_vhist() As JoinCondition
            Get
                If Me._HistLancJurosCorrecao_vhist_J Is Nothing Then
                    Me._HistLancJurosCorrecao_vhist_J = Me.TearOff.HistLancJurosCorrecao_vhist
                End If
                Return Me._HistLancJurosCorrecao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ZerarCorrecaoNegativa_vhist is handled like every other column here. The getter only
        ''' caches the condition, whatever the column holds.
        ''' </summary>
        Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As JoinCondition
            Get
                If Me._ZerarCorrecaoNegativa_vhist_J Is Nothing Then
                    Me._ZerarCorrecaoNegativa_vhist_J = Me.TearOff.ZerarCorrecaoNegativa_vhist
                End If
                Return Me._ZerarCorrecaoNegativa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' JuroAtrasoMensal_vhist and JurosAnual_vhist, further down, are separate properties with
        ''' different spellings. Each caches its own condition.
        ''' </summary>
        Public ReadOnly Property JuroAtrasoMensal_vhist() As JoinCondition
            Get
                If Me._JuroAtrasoMensal_vhist_J Is Nothing Then
                    Me._JuroAtrasoMensal_vhist_J = Me.TearOff.JuroAtrasoMensal_vhist
                End If
                Return Me._JuroAtrasoMensal_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Reading CorrecaoCrescente_vhist does not touch the other Correcao columns' fields. Each
        ''' one needs its own first read.
        ''' </summary>
        Public ReadOnly Property CorrecaoCrescente_vhist() As JoinCondition
            Get
                If Me._CorrecaoCrescente_vhist_J Is Nothing Then
                    Me._CorrecaoCrescente_vhist_J = Me.TearOff.CorrecaoCrescente_vhist
                End If
                Return Me._CorrecaoCrescente_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' SPEDPisCofins_vhist keeps its capitalisation in the field and TearOff names. Keep all
        ''' three spelled the same when editing.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_vhist() As JoinCondition
            Get
                If Me._SPEDPisCofins_vhist_J Is Nothing Then
                    Me._SPEDPisCofins_vhist_J = Me.TearOff.SPEDPisCofins_vhist
                End If
                Return Me._SPEDPisCofins_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtrasoPerson_vhist uses its name as given for the field and the TearOff member.
        ''' Changing one spelling without the others breaks the match.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As JoinCondition
            Get
                If Me._CorrecaoAtrasoPerson_vhist_J Is Nothing Then
                    Me._CorrecaoAtrasoPerson_vhist_J = Me.TearOff.CorrecaoAtrasoPerson_vhist
                End If
                Return Me._CorrecaoAtrasoPerson_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ContratoCEF_vhist gets its condition from TearOff on the first read and returns that
        ''' cached object from then on.
        ''' </summary>
        Public ReadOnly Property ContratoCEF_vhist() As JoinCondition
            Get
                If Me._ContratoCEF_vhist_J Is Nothing Then
                    Me._ContratoCEF_vhist_J = Me.TearOff.ContratoCEF_vhist
                End If
                Return Me._ContratoCEF_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Atividade_vhist follows the same lazy pattern. An instance on which it is never read
        ''' never asks TearOff for it.
        ''' </summary>
        Public ReadOnly Property Atividade_vhist() As JoinCondition
            Get
                If Me._Atividade_vhist_J Is Nothing Then
                    Me._Atividade_vhist_J = Me.TearOff.Atividade_vhist
                End If
                Return Me._Atividade_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoCurtoBaixa_vhist is distinct from ValProvisaoCurto_vhist above. The Baixa
        ''' suffix gives it its own field and TearOff member.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As JoinCondition
            Get
                If Me._ValProvisaoCurtoBaixa_vhist_J Is Nothing Then
                    Me._ValProvisaoCurtoBaixa_vhist_J = Me.TearOff.ValProvisaoCurtoBaixa_vhist
                End If
                Return Me._ValProvisaoCurtoBaixa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoLongoBaixa_vhist pairs with the Curto variant above, but the two cache their
        ''' conditions separately.
        ''' </summary>
        Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As JoinCondition
            Get
                If Me._ValProvisaoLongoBaixa_vhist_J Is Nothing Then
                    Me._ValProvisaoLongoBaixa_vhist_J = Me.TearOff.ValProvisaoLongoBaixa_vhist
                End If
                Return Me._ValProvisaoLongoBaixa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoCurtoCessao_vhist is a third Curto provisao column, after the plain and Baixa
        ''' ones. Each of the three has its own cached condition.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As JoinCondition
            Get
                If Me._ValProvisaoCurtoCessao_vhist_J Is Nothing Then
                    Me._ValProvisaoCurtoCessao_vhist_J = Me.TearOff.ValProvisaoCurtoCessao_vhist
                End If
                Return Me._ValProvisaoCurtoCessao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoLongoCessao_vhist mirrors the Curto Cessao property, with its own field and
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property ValProvisaoLongoCessao_vhist() As JoinCondition
            Get
                If Me._ValProvisaoLongoCessao_vhist_J Is Nothing Then
                    Me._ValProvisaoLongoCessao_vhist_J = Me.TearOff.ValProvisaoLongoCessao_vhist
                End If
                Return Me._ValProvisaoLongoCessao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoCurtoBaixa_vhist is separate from CapProvisaoCurto_vhist. Reading one never
        ''' fills the other's field.
        ''' </summary>
        Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As JoinCondition
            Get
                If Me._CapProvisaoCurtoBaixa_vhist_J Is Nothing Then
                    Me._CapProvisaoCurtoBaixa_vhist_J = Me.TearOff.CapProvisaoCurtoBaixa_vhist
                End If
                Return Me._CapProvisaoCurtoBaixa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CapProvisaoLongoBaixa_vhist finishes the Cap provisao group and uses the same test,
        ''' fetch and store steps.
        ''' </summary>
        Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As JoinCondition
            Get
                If Me._CapProvisaoLongoBaixa_vhist_J Is Nothing Then
                    Me._CapProvisaoLongoBaixa_vhist_J = Me.TearOff.CapProvisaoLongoBaixa_vhist
                End If
                Return Me._CapProvisaoLongoBaixa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancBaixaProvisao_vhist is the fourth HistLanc column and is cached apart from
        ''' HistLanc_vhist, HistLancRec_vhist and HistLancJurosCorrecao_vhist.
        ''' </summary>
        Public ReadOnly Property HistLancBaixaProvisao_vhist() As JoinCondition
            Get
                If Me._HistLancBaixaProvisao_vhist_J Is Nothing Then
                    Me._HistLancBaixaProvisao_vhist_J = Me.TearOff.HistLancBaixaProvisao_vhist
                End If
                Return Me._HistLancBaixaProvisao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The Validador_vhist condition, once stored, is the object every later read on this
        ''' instance returns, including any changes already made to it.
        ''' </summary>
        Public ReadOnly Property Validador_vhist() As JoinCondition
            Get
                If Me._Validador_vhist_J Is Nothing Then
                    Me._Validador_vhist_J = Me.TearOff.Validador_vhist
                End If
                Return Me._Validador_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' JurosAnual_vhist and PeriodoMesJuros_vhist both contain Juros but are separate columns
        ''' with separate cached conditions.
        ''' </summary>
        Public ReadOnly Property JurosAnual_vhist() As JoinCondition
            Get
                If Me._JurosAnual_vhist_J Is Nothing Then
                    Me._JurosAnual_vhist_J = Me.TearOff.JurosAnual_vhist
                End If
                Return Me._JurosAnual_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The first read of PeriodoMesJuros_vhist goes to TearOff. Later reads on the same
        ''' instance do not.
        ''' </summary>
        Public ReadOnly Property PeriodoMesJuros_vhist() As JoinCondition
            Get
                If Me._PeriodoMesJuros_vhist_J Is Nothing Then
                    Me._PeriodoMesJuros_vhist_J = Me.TearOff.PeriodoMesJuros_vhist
                End If
                Return Me._PeriodoMesJuros_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValPrestServico_vhist uses the same caching steps. The getter adds no default operand or
        ''' value of its own.
        ''' </summary>
        Public ReadOnly Property ValPrestServico_vhist() As JoinCondition
            Get
                If Me._ValPrestServico_vhist_J Is Nothing Then
                    Me._ValPrestServico_vhist_J = Me.TearOff.ValPrestServico_vhist
                End If
                Return Me._ValPrestServico_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' AnteciparCorrecaoProxPer_vhist is a long name. The field name must still be the property
        ''' name with the _J suffix and nothing else changed.
        ''' </summary>
        Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As JoinCondition
            Get
                If Me._AnteciparCorrecaoProxPer_vhist_J Is Nothing Then
                    Me._AnteciparCorrecaoProxPer_vhist_J = Me.TearOff.AnteciparCorrecaoProxPer_vhist
                End If
                Return Me._AnteciparCorrecaoProxPer_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoReneg_vhist, ValAcrescimoReneg_vhist and ValRenegociado_vhist each keep their
        ''' own field, so a change to one condition does not affect the others.
        ''' </summary>
        Public ReadOnly Property ValDescontoReneg_vhist() As JoinCondition
            Get
                If Me._ValDescontoReneg_vhist_J Is Nothing Then
                    Me._ValDescontoReneg_vhist_J = Me.TearOff.ValDescontoReneg_vhist
                End If
                Return Me._ValDescontoReneg_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValAcrescimoReneg_vhist is fetched from TearOff once per instance and returned from the
        ''' cache after that.
        ''' </summary>
        Public ReadOnly Property ValAcrescimoReneg_vhist() As JoinCondition
            Get
                If Me._ValAcrescimoReneg_vhist_J Is Nothing Then
                    Me._ValAcrescimoReneg_vhist_J = Me.TearOff.ValAcrescimoReneg_vhist
                End If
                Return Me._ValAcrescimoReneg_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' ValRenegociado_vhist is the last of the three Reneg columns. Its cached condition is
        ''' independent of the two above.
        ''' </summary>
        Public ReadOnly Property ValRenegociado_vhist() As JoinCondition
            Get
                If Me._ValRenegociado_vhist_J Is Nothing Then
                    Me._ValRenegociado_vhist_J = Me.TearOff.ValRenegociado_vhist
                End If
                Return Me._ValRenegociado_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' PendenteValidarAlcada_vhist behaves like every other property here. The first read
        ''' fetches, and later reads return the stored reference.
        ''' </summary>
        Public ReadOnly Property PendenteValidarAlcada_vhist() As JoinCondition
            Get
                If Me._PendenteValidarAlcada_vhist_J Is Nothing Then
                    Me._PendenteValidarAlcada_vhist_J = Me.TearOff.PendenteValidarAlcada_vhist
                End If
                Return Me._PendenteValidarAlcada_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' RET_vhist and NumRet_vhist differ in more than case, so their fields and TearOff members
        ''' stay apart.
        ''' </summary>
        Public ReadOnly Property RET_vhist() As JoinCondition
            Get
                If Me._RET_vhist_J Is Nothing Then
                    Me._RET_vhist_J = Me.TearOff.RET_vhist
                End If
                Return Me._RET_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' NumRet_vhist is fetched and cached separately from RET_vhist. Reading one leaves the
        ''' other's field unchanged.
        ''' </summary>
        Public ReadOnly Property NumRet_vhist() As JoinCondition
            Get
                If Me._NumRet_vhist_J Is Nothing Then
                    Me._NumRet_vhist_J = Me.TearOff.NumRet_vhist
                End If
                Return Me._NumRet_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' NumCsf_vhist follows the same lazy fetch from TearOff and returns the cached condition
        ''' on later reads.
        ''' </summary>
        Public ReadOnly Property NumCsf_vhist() As JoinCondition
            Get
                If Me._NumCsf_vhist_J Is Nothing Then
                    Me._NumCsf_vhist_J = Me.TearOff.NumCsf_vhist
                End If
                Return Me._NumCsf_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' UtilizarDescUltimaParc_vhist is cached per instance. A new JoinClause starts with this
        ''' field empty and asks TearOff again.
        ''' </summary>
        Public ReadOnly Property UtilizarDescUltimaParc_vhist() As JoinCondition
            Get
                If Me._UtilizarDescUltimaParc_vhist_J Is Nothing Then
                    Me._UtilizarDescUltimaParc_vhist_J = Me.TearOff.UtilizarDescUltimaParc_vhist
                End If
                Return Me._UtilizarDescUltimaParc_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataAssinaturaCessao_vhist is the last column in JoinClause. Its field is separate from
        ''' DataCessao_vhist's, so each of the two dates has its own condition.
        ''' </summary>
        Public ReadOnly Property DataAssinaturaCessao_vhist() As JoinCondition
            Get
                If Me._DataAssinaturaCessao_vhist_J Is Nothing Then
                    Me._DataAssinaturaCessao_vhist_J = Me.TearOff.DataAssinaturaCessao_vhist
                End If
                Return Me._DataAssinaturaCessao_vhist_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Every condition this type hands out is looked up in, and added to, the single
            ''' JoinParameter passed to the constructor. The state lives in that parameter's
            ''' JoinConditions dictionary, not in this object. The attribute above keeps this type
            ''' from being exposed to COM clients.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The clause is stored without a check. If it is Nothing, construction still succeeds,
            ''' and the first property read then throws a NullReferenceException on JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Every property below goes through this one field, so all of them read from and
                ' add to the same JoinConditions collection of the given clause.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Get-or-create for Empresa_vhist. The first read builds an equality condition for
            ''' this column and registers it with the clause. Later reads return whatever the clause
            ''' holds under the name "Empresa_vhist".
            ''' </summary>
            Public ReadOnly Property Empresa_vhist() As JoinCondition
                Get
                    ' Both branches below assign this variable. The property returns Nothing only
                    ' if the dictionary itself holds Nothing under this key.
                    Dim where As JoinCondition = Nothing
                    ' The key here, the key in the indexer below and the first constructor
                    ' argument must be the same text. If they drift apart, ContainsKey keeps
                    ' missing and every read builds and adds a fresh condition. Settings made
                    ' through an earlier reference would then not be the ones the clause finds
                    ' under that name.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_vhist") Then
                        ' This returns the stored condition as it is now, including any changes a
                        ' caller has already made to it. The defaults in the Else branch apply
                        ' only to the first read.
                        where = Me._clause.JoinConditions("Empresa_vhist")
                    Else
                        ' A new condition starts with Equal as its operand and the Parameters
                        ' entry of the same name as the column. "VendaHist" is passed as the last
                        ' argument, tying the condition to that table. Any other setting has to be
                        ' applied to the returned object after this read.
                        where = New JoinCondition("Empresa_vhist", Parameters.Empresa_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        ' Adding the new condition to the clause before returning it is what sends
                        ' the next read down the ContainsKey branch. A condition returned without
                        ' being added here would not be part of the clause's conditions, and each
                        ' read would create another.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The same instance goes to every caller that reads this property while the
                    ' clause keeps it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create as Empresa_vhist. "Obra_vhist" appears in ContainsKey, the
            ''' indexer, the constructor and the Parameters member, and all four must name the same
            ''' column.
            ''' </summary>
            Public ReadOnly Property Obra_vhist() As JoinCondition
                Get
                    ' Trace for Obra_vhist: the first read misses, creates a condition and adds
                    ' it, so the collection gains one entry. The second read hits that entry, and
                    ' the collection stays the same size.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Obra_vhist") Then
                        where = Me._clause.JoinConditions("Obra_vhist")
                    Else
                        ' Only the name passed to the constructor links this new condition to the
                        ' key that ContainsKey checks above. The operand, the empty string and the
                        ' "VendaHist" table are the same as for every other column.
                        where = New JoinCondition("Obra_vhist", Parameters.Obra_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for NumVend_vhist. The name is repeated in four places here too, and
            ''' the four must stay identical.
            ''' </summary>
            Public ReadOnly Property NumVend_vhist() As JoinCondition
                Get
                    ' NumVend_vhist takes the same two-branch path. The value of the new condition
                    ' comes from Parameters.NumVend_vhist, not from any argument to this property.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumVend_vhist") Then
                        where = Me._clause.JoinConditions("NumVend_vhist")
                    Else
                        where = New JoinCondition("NumVend_vhist", Parameters.NumVend_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for Num_vhist. This key and the NumVend_vhist key above are different
            ''' strings, so each column gets its own entry in the clause.
            ''' </summary>
            Public ReadOnly Property Num_vhist() As JoinCondition
                Get
                    ' For Num_vhist, a first read that finds no entry leaves exactly one new
                    ' condition in the clause. Any later read returns that condition unchanged.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Num_vhist") Then
                        where = Me._clause.JoinConditions("Num_vhist")
                    Else
                        where = New JoinCondition("Num_vhist", Parameters.Num_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vhist() As JoinCondition
                Get
                    ' UsrCad_vhist creates its condition only if the clause has none under this
                    ' key. A condition that is already stored keeps the operand and value a caller
                    ' gave it.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_vhist") Then
                        where = Me._clause.JoinConditions("UsrCad_vhist")
                    Else
                        where = New JoinCondition("UsrCad_vhist", Parameters.UsrCad_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_vhist begins with the Equal operand. Any other comparison, such as a range,
            ''' must be set on the returned object after this read.
            ''' </summary>
            Public ReadOnly Property DataCad_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataCad_vhist") Then
                        where = Me._clause.JoinConditions("DataCad_vhist")
                    Else
                        where = New JoinCondition("DataCad_vhist", Parameters.DataCad_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For TipoMnt_vhist, whichever branch runs, the caller receives the object stored in
            ''' the clause under "TipoMnt_vhist".
            ''' </summary>
            Public ReadOnly Property TipoMnt_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoMnt_vhist") Then
                        where = Me._clause.JoinConditions("TipoMnt_vhist")
                    Else
                        where = New JoinCondition("TipoMnt_vhist", Parameters.TipoMnt_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumNovaVend_vhist is a separate key from NumVend_vhist. Reading one never returns or
            ''' changes the other's condition.
            ''' </summary>
            Public ReadOnly Property NumNovaVend_vhist() As JoinCondition
                Get
                    ' NumNovaVend_vhist passes its own Parameters member to the constructor, so
                    ' its condition's value never comes from NumVend_vhist.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumNovaVend_vhist") Then
                        where = Me._clause.JoinConditions("NumNovaVend_vhist")
                    Else
                        where = New JoinCondition("NumNovaVend_vhist", Parameters.NumNovaVend_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Juros_vhist and Multa_vhist each register their own key. Reading both adds two
            ''' entries, one per column, to the clause.
            ''' </summary>
            Public ReadOnly Property Juros_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Juros_vhist") Then
                        where = Me._clause.JoinConditions("Juros_vhist")
                    Else
                        where = New JoinCondition("Juros_vhist", Parameters.Juros_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the clause already holds "Multa_vhist", for example because an earlier read
            ''' through another TearOffJoinParameter on the same clause added it, the stored
            ''' condition is returned and no new one is built.
            ''' </summary>
            Public ReadOnly Property Multa_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Multa_vhist") Then
                        where = Me._clause.JoinConditions("Multa_vhist")
                    Else
                        where = New JoinCondition("Multa_vhist", Parameters.Multa_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For CarenciaAtraso_vhist, the Else branch runs only when the key is absent, so a
            ''' condition is never added twice under one name.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_vhist") Then
                        where = Me._clause.JoinConditions("CarenciaAtraso_vhist")
                    Else
                        where = New JoinCondition("CarenciaAtraso_vhist", Parameters.CarenciaAtraso_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' RetroagirIdx_vhist is built with the same arguments as the others. Only the name and
            ''' the Parameters member change.
            ''' </summary>
            Public ReadOnly Property RetroagirIdx_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("RetroagirIdx_vhist") Then
                        where = Me._clause.JoinConditions("RetroagirIdx_vhist")
                    Else
                        where = New JoinCondition("RetroagirIdx_vhist", Parameters.RetroagirIdx_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key checked for DataBaseResiduo_vhist is the same text that is passed to the
            ''' constructor. Keep the two identical so that the next read finds the stored entry.
            ''' </summary>
            Public ReadOnly Property DataBaseResiduo_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataBaseResiduo_vhist") Then
                        where = Me._clause.JoinConditions("DataBaseResiduo_vhist")
                    Else
                        where = New JoinCondition("DataBaseResiduo_vhist", Parameters.DataBaseResiduo_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' JurContrato_vhist is spelled differently from Juros_vhist and registers under its
            ''' own key. Both can exist in the clause at once.
            ''' </summary>
            Public ReadOnly Property JurContrato_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("JurContrato_vhist") Then
                        where = Me._clause.JoinConditions("JurContrato_vhist")
                    Else
                        where = New JoinCondition("JurContrato_vhist", Parameters.JurContrato_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The first read of GerarResiduo_vhist adds its condition to the clause. Every read
            ''' after that returns the stored object along with any settings a caller has applied to
            ''' it.
            ''' </summary>
            Public ReadOnly Property GerarResiduo_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("GerarResiduo_vhist") Then
                        where = Me._clause.JoinConditions("GerarResiduo_vhist")
                    Else
                        where = New JoinCondition("GerarResiduo_vhist", Parameters.GerarResiduo_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ReajusteAnual_vhist follows the same get-or-create steps. Its default Equal operand
            ''' applies only when it is created here.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ReajusteAnual_vhist") Then
                        where = Me._clause.JoinConditions("ReajusteAnual_vhist")
                    Else
                        where = New JoinCondition("ReajusteAnual_vhist", Parameters.ReajusteAnual_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoProRata_vhist is the last TearOff property. The same four places name its
            ''' column and must stay identical.
            ''' </summary>
            Public ReadOnly Property CorrecaoProRata_vhist() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CorrecaoProRata_vhist") Then
                        where = Me._clause.JoinConditions("CorrecaoProRata_vhist")
                    Else
                        where = New JoinCondition("CorrecaoProRata_vhist", Parameters.CorrecaoProRata_vhist, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "VendaHist")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
