' Builds query pieces for the _VendaHist entity on top of the Talledex.UAU.DAL classes. The
' AggregateClause's TearOff properties each create an AggregateParameter for one column and
' register it on the entity's query at every read. A JoinClause wraps a single JoinParameter,
' creates its TearOffJoinParameter lazily, and keeps one cached JoinCondition per column, so
' repeated reads return the same object until ClearJoinConditions empties the condition collection
' and resets every cache field. AddJoinCondition is a second way to get conditions: it looks up
' the JoinParameter's keyed collection directly, creates a condition when the key is absent, and
' never touches the per-column caches.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateClause"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property has a side effect: each Get builds a new
            ''' AggregateParameter for NumCsf_vhist and adds it to the entity's query. Reading
            ''' it twice while building one query registers the column twice.
            ''' </summary>
            Public ReadOnly Property NumCsf_vhist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The string names the column the aggregate is built on and is paired with
                    ' the matching entry in Parameters. Both must refer to the same column.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCsf_vhist", Parameters.NumCsf_vhist)
                    ' The query is reached through the enclosing AggregateClause's entity, so the
                    ' parameters from all three properties here land on that one entity's query,
                    ' in the order the properties are read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets the same object that was just added to the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This follows the same rule as NumCsf_vhist: every read adds another aggregate
            ''' parameter for UtilizarDescUltimaParc_vhist to the query.
            ''' </summary>
            Public ReadOnly Property UtilizarDescUltimaParc_vhist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the JoinClause column properties, nothing is cached here, so each
                    ' read yields a new AggregateParameter and registers it as well.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UtilizarDescUltimaParc_vhist", Parameters.UtilizarDescUltimaParc_vhist)
                    ' Registration happens before the Return, so even a read whose result is
                    ' thrown away leaves this aggregate on the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This follows the same rule as NumCsf_vhist: every read adds another aggregate
            ''' parameter for DataAssinaturaCessao_vhist to the query.
            ''' </summary>
            Public ReadOnly Property DataAssinaturaCessao_vhist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The column text and the Parameters member are fixed per property, so the
                    ' only input that varies is which property the caller reads and how often.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataAssinaturaCessao_vhist", Parameters.DataAssinaturaCessao_vhist)
                    ' As with the other two properties, reading this twice for one query registers
                    ' two separate aggregates on the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' A JoinClause wraps exactly one JoinParameter. Result columns, join conditions and
        ''' the TearOff helper all read and write that same object. Every member below
        ''' dereferences it, so they fail if it is Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' Within this code nothing else assigns _joinparameter, so the JoinParameter chosen
            ' here stays bound to the clause for its whole life. TearOff, the result-column
            ' methods, ClearJoinConditions and AddJoinCondition all work on this one object.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff is created on first access and reused afterwards. All column properties
        ''' therefore go through one TearOffJoinParameter bound to this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The helper is built from _joinparameter only at this point. Because the field
                ' never changes afterwards, building it late gives the same binding as building it
                ' in the constructor.
                If _tearOff Is Nothing Then
                    ' ClearJoinConditions does not reset _tearOff, so the same helper survives a
                    ' clear and goes on working against the now-empty condition collection.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                ' Every column property reaches TearOff through this getter, so reading any column
                ' property is enough to create the helper.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' ColumnName refers to a column of the joined table, not of the history table. It is
        ''' passed on as given, without bracketing or @ removal.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is forwarded unchanged on each call, so calling twice with one name hands
            ' it to the JoinParameter twice.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This removes only the result columns taken from the joined table. Join conditions
        ''' stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The cached JoinCondition fields are left alone here, because result columns and join
            ' conditions are kept apart in the JoinParameter.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the JoinParameter's condition collection. The per-column fields
        ''' cached by the properties below are set back to Nothing, so after this call those
        ''' properties register new JoinCondition objects in the collection.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The collection is emptied first. Conditions already handed to callers still exist in
            ' their hands, but they are no longer part of this join's collection.
            _joinparameter.JoinConditions.Clear()
            ' Every cache field has to be reset in this list. A field left out would keep
            ' returning the object it cached before the clear instead of asking TearOff again, and
            ' that object would no longer match the emptied collection.
            _Empresa_vhist_J = Nothing
            _Obra_vhist_J = Nothing
            _NumVend_vhist_J = Nothing
            _Num_vhist_J = Nothing
            _UsrCad_vhist_J = Nothing
            _DataCad_vhist_J = Nothing
            _TipoMnt_vhist_J = Nothing
            _NumNovaVend_vhist_J = Nothing
            _Juros_vhist_J = Nothing
            _Multa_vhist_J = Nothing
            _CarenciaAtraso_vhist_J = Nothing
            _RetroagirIdx_vhist_J = Nothing
            _DataBaseResiduo_vhist_J = Nothing
            _JurContrato_vhist_J = Nothing
            _GerarResiduo_vhist_J = Nothing
            _ReajusteAnual_vhist_J = Nothing
            _CorrecaoProRata_vhist_J = Nothing
            _CorrecaoAtr_vhist_J = Nothing
            _AniversarioContr_vhist_J = Nothing
            _PlanoIndexador_vhist_J = Nothing
            _CarenciaAtrasoCorrecao_vhist_J = Nothing
            _AntecipaCorrecao_vhist_J = Nothing
            _CobrarJurosRecPosChave_vhist_J = Nothing
            _DataMnt_vhist_J = Nothing
            _ObraFiscal_vhist_J = Nothing
            _MultaFracionada_vhist_J = Nothing
            _AntecipaJurosLinear_vhist_J = Nothing
            _PeriodoMesReajuste_vhist_J = Nothing
            _Contrato_vhist_J = Nothing
            _Vendedor_vhist_J = Nothing
            _Cliente_vhist_J = Nothing
            _ValorTot_vhist_J = Nothing
            _ValDesconto_vhist_J = Nothing
            _UsrCadVen_vhist_J = Nothing
            _UsrStatus_vhist_J = Nothing
            _IntExt_vhist_J = Nothing
            _DataVen_vhist_J = Nothing
            _StatusVen_vhist_J = Nothing
            _ValAcrescimo_vhist_J = Nothing
            _Adiantamento_vhist_J = Nothing
            _StatusEscritura_vhist_J = Nothing
            _StatusCobranca_vhist_J = Nothing
            _ValCorretagem_vhist_J = Nothing
            _ValLiberarCorretor_vhist_J = Nothing
            _Anexos_vhist_J = Nothing
            _DataCessao_vhist_J = Nothing
            _DataCancel_vhist_J = Nothing
            _CodDvg_vhist_J = Nothing
            _NumFin_vhist_J = Nothing
            _CobrarTaxaBol_vhist_J = Nothing
            _DataCadVen_vhist_J = Nothing
            _AlmoxCentral_vhist_J = Nothing
            _TipoVenda_vhist_J = Nothing
            _DiaRepasse_vhist_J = Nothing
            _ValProvisaoCurto_vhist_J = Nothing
            _ValProvisaoLongo_vhist_J = Nothing
            _CapProvisaoCurto_vhist_J = Nothing
            _CapProvisaoLongo_vhist_J = Nothing
            _DataIniContrato_vhist_J = Nothing
            _DataFimContrato_vhist_J = Nothing
            _TipoFianca_vhist_J = Nothing
            _Txt1Fianca_vhist_J = Nothing
            _Txt2Fianca_vhist_J = Nothing
            _Txt3Fianca_vhist_J = Nothing
            _DataFianca_vhist_J = Nothing
            _ValFianca_vhist_J = Nothing
            _NomeSegIncendio_vhist_J = Nothing
            _ApoliceSegIncendio_vhist_J = Nothing
            _ValSegIncendio_vhist_J = Nothing
            _DataVencSegIncendio_vhist_J = Nothing
            _ValDescontoImposto_vhist_J = Nothing
            _DataAprovacao_vhist_J = Nothing
            _UsrAprovacao_vhist_J = Nothing
            _HistLanc_vhist_J = Nothing
            _HistLancRec_vhist_J = Nothing
            _HistLancJurosCorrecao_vhist_J = Nothing
            _ZerarCorrecaoNegativa_vhist_J = Nothing
            _JuroAtrasoMensal_vhist_J = Nothing
            _CorrecaoCrescente_vhist_J = Nothing
            _SPEDPisCofins_vhist_J = Nothing
            _CorrecaoAtrasoPerson_vhist_J = Nothing
            _ContratoCEF_vhist_J = Nothing
            _Atividade_vhist_J = Nothing
            _ValProvisaoCurtoBaixa_vhist_J = Nothing
            _ValProvisaoLongoBaixa_vhist_J = Nothing
            _ValProvisaoCurtoCessao_vhist_J = Nothing
            _ValProvisaoLongoCessao_vhist_J = Nothing
            _CapProvisaoCurtoBaixa_vhist_J = Nothing
            _CapProvisaoLongoBaixa_vhist_J = Nothing
            _HistLancBaixaProvisao_vhist_J = Nothing
            _Validador_vhist_J = Nothing
            _JurosAnual_vhist_J = Nothing
            _PeriodoMesJuros_vhist_J = Nothing
            _ValPrestServico_vhist_J = Nothing
            _AnteciparCorrecaoProxPer_vhist_J = Nothing
            _ValDescontoReneg_vhist_J = Nothing
            _ValAcrescimoReneg_vhist_J = Nothing
            _ValRenegociado_vhist_J = Nothing
            _PendenteValidarAlcada_vhist_J = Nothing
            _RET_vhist_J = Nothing
            _NumRet_vhist_J = Nothing
            _NumCsf_vhist_J = Nothing
            _UtilizarDescUltimaParc_vhist_J = Nothing
            ' This list follows the field declarations in the same order, one line per field, so a
            ' column added to the declarations without a matching line here is easy to spot.
            _DataAssinaturaCessao_vhist_J = Nothing
        End Sub

        ''' <summary>
        ''' This returns the join condition keyed by the column name, creating and registering
        ''' it on first use. When FromJoinClause is given, the key names the column under that
        ''' clause's joined alias. The same column reached through different clauses therefore
        ''' yields different conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As UAU.DAL.JoinCondition
            ' Columnname serves twice: as the key used to look up an existing condition and as the
            ' first argument of a new JoinCondition.
            Dim Columnname As String
            ' ColumnParameter.Name is read in both branches, so a Nothing ColumnParameter fails
            ' here, before the condition collection is consulted. Passing this clause itself as
            ' FromJoinClause is allowed and qualifies the column with this clause's own alias.
            If FromJoinClause Is Nothing Then
                ' With no source clause, the key is the bare column name. Every @ in the
                ' parameter name is removed, so "@Obra_vhist" becomes "Obra_vhist", with no
                ' table or alias qualifier.
                Columnname = ColumnParameter.Name.Replace("@", "")
            Else
                ' This builds a qualified key from the other clause's alias. For example,
                ' alias "vh" and "@Obra_vhist" give "[vh].[Obra_vhist]".
                Columnname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The two branches above produce different keys for one column, for example
            ' "Obra_vhist" and "[vh].[Obra_vhist]", so the lookup below treats them as unrelated
            ' conditions.
            Dim JoinCondition As UAU.DAL.JoinCondition
            ' A repeated request for the same key returns the existing condition, so at most
            ' one condition is ever added per key. The bare and the qualified form of one
            ' column are different keys and get separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(Columnname) Then
                ' Operand only matters when a condition is created. If the key is already present,
                ' the stored condition comes back with the operand it was built with, and the
                ' Operand passed on this call is ignored.
                JoinCondition = _joinparameter.JoinConditions(Columnname)
            Else
                ' The new condition keeps the original ColumnParameter next to the derived
                ' name used as its key.
                JoinCondition = New UAU.DAL.JoinCondition(Columnname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is added to the JoinParameter before it is returned. Even a
                ' caller that only reads the result leaves the condition in the join.
                _joinparameter.AddJoinCondition(JoinCondition)
            End If

            ' This method never fills the per-column cache fields, so a condition made here for
            ' "Obra_vhist" and the object returned by the Obra_vhist property are obtained by
            ' separate paths.
            Return JoinCondition
        End Function

        ''' <summary>
        ''' This is the join condition on Empresa_vhist. It is fetched from TearOff once and
        ''' kept in _Empresa_vhist_J, and every later read returns that same object. Each column
        ''' property below follows the same rule with its own field.
        ''' </summary>
        Public ReadOnly Property Empresa_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Only a Nothing field triggers the TearOff call. If TearOff returns Nothing,
                ' nothing is cached, and the next read asks TearOff again.
                If Me._Empresa_vhist_J Is Nothing Then
                    ' This line is the first use of TearOff on this path, so it may also create
                    ' the TearOffJoinParameter before asking it for the Empresa_vhist condition.
                    Me._Empresa_vhist_J = TearOff.Empresa_vhist
                End If
                Return Me._Empresa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Each column has its own cache field, so reading Obra_vhist neither fills nor resets the
        ''' field behind Empresa_vhist or any other column.
        ''' </summary>
        Public ReadOnly Property Obra_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obra_vhist_J Is Nothing Then
                    Me._Obra_vhist_J = TearOff.Obra_vhist
                End If
                Return Me._Obra_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' In this code a cache field is set back to Nothing only inside ClearJoinConditions, which
        ''' resets all of them together and never one on its own.
        ''' </summary>
        Public ReadOnly Property NumVend_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumVend_vhist_J Is Nothing Then
                    Me._NumVend_vhist_J = TearOff.NumVend_vhist
                End If
                Return Me._NumVend_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Num_vhist and NumVend_vhist are separate columns with separate fields and separate
        ''' TearOff members, even though their names share a stem.
        ''' </summary>
        Public ReadOnly Property Num_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Num_vhist_J Is Nothing Then
                    Me._Num_vhist_J = TearOff.Num_vhist
                End If
                Return Me._Num_vhist_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCad_vhist_J Is Nothing Then
                    Me._UsrCad_vhist_J = TearOff.UsrCad_vhist
                End If
                Return Me._UsrCad_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The getter never writes to _joinparameter itself. Any effect on the join's collections
        ''' happens inside the TearOff member it calls.
        ''' </summary>
        Public ReadOnly Property DataCad_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCad_vhist_J Is Nothing Then
                    Me._DataCad_vhist_J = TearOff.DataCad_vhist
                End If
                Return Me._DataCad_vhist_J
            End Get
        End Property

        Public ReadOnly Property TipoMnt_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoMnt_vhist_J Is Nothing Then
                    Me._TipoMnt_vhist_J = TearOff.TipoMnt_vhist
                End If
                Return Me._TipoMnt_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Changing the cache field this getter uses without changing its reset line in
        ''' ClearJoinConditions would leave the property returning a stale object after a clear.
        ''' </summary>
        Public ReadOnly Property NumNovaVend_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumNovaVend_vhist_J Is Nothing Then
                    Me._NumNovaVend_vhist_J = TearOff.NumNovaVend_vhist
                End If
                Return Me._NumNovaVend_vhist_J
            End Get
        End Property

        Public ReadOnly Property Juros_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Juros_vhist_J Is Nothing Then
                    Me._Juros_vhist_J = TearOff.Juros_vhist
                End If
                Return Me._Juros_vhist_J
            End Get
        End Property

        Public ReadOnly Property Multa_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Multa_vhist_J Is Nothing Then
                    Me._Multa_vhist_J = TearOff.Multa_vhist
                End If
                Return Me._Multa_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_vhist and CarenciaAtrasoCorrecao_vhist are distinct columns, and each is
        ''' cached and reset through its own field.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CarenciaAtraso_vhist_J Is Nothing Then
                    Me._CarenciaAtraso_vhist_J = TearOff.CarenciaAtraso_vhist
                End If
                Return Me._CarenciaAtraso_vhist_J
            End Get
        End Property

        Public ReadOnly Property RetroagirIdx_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._RetroagirIdx_vhist_J Is Nothing Then
                    Me._RetroagirIdx_vhist_J = TearOff.RetroagirIdx_vhist
                End If
                Return Me._RetroagirIdx_vhist_J
            End Get
        End Property

        Public ReadOnly Property DataBaseResiduo_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataBaseResiduo_vhist_J Is Nothing Then
                    Me._DataBaseResiduo_vhist_J = TearOff.DataBaseResiduo_vhist
                End If
                Return Me._DataBaseResiduo_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Reads in any order give the same cached objects. The only ordering that matters is
        ''' relative to ClearJoinConditions, after which the next read asks TearOff again.
        ''' </summary>
        Public ReadOnly Property JurContrato_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._JurContrato_vhist_J Is Nothing Then
                    Me._JurContrato_vhist_J = TearOff.JurContrato_vhist
                End If
                Return Me._JurContrato_vhist_J
            End Get
        End Property

        Public ReadOnly Property GerarResiduo_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._GerarResiduo_vhist_J Is Nothing Then
                    Me._GerarResiduo_vhist_J = TearOff.GerarResiduo_vhist
                End If
                Return Me._GerarResiduo_vhist_J
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ReajusteAnual_vhist_J Is Nothing Then
                    Me._ReajusteAnual_vhist_J = TearOff.ReajusteAnual_vhist
                End If
                Return Me._ReajusteAnual_vhist_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoProRata_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CorrecaoProRata_vhist_J Is Nothing Then
                    Me._CorrecaoProRata_vhist_J = TearOff.CorrecaoProRata_vhist
                End If
                Return Me._CorrecaoProRata_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtr_vhist is its own column, separate from CorrecaoAtrasoPerson_vhist, which has
        ''' its own cache field.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtr_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CorrecaoAtr_vhist_J Is Nothing Then
                    Me._CorrecaoAtr_vhist_J = TearOff.CorrecaoAtr_vhist
                End If
                Return Me._CorrecaoAtr_vhist_J
            End Get
        End Property

        Public ReadOnly Property AniversarioContr_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AniversarioContr_vhist_J Is Nothing Then
                    Me._AniversarioContr_vhist_J = TearOff.AniversarioContr_vhist
                End If
                Return Me._AniversarioContr_vhist_J
            End Get
        End Property

        Public ReadOnly Property PlanoIndexador_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PlanoIndexador_vhist_J Is Nothing Then
                    Me._PlanoIndexador_vhist_J = TearOff.PlanoIndexador_vhist
                End If
                Return Me._PlanoIndexador_vhist_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CarenciaAtrasoCorrecao_vhist_J Is Nothing Then
                    Me._CarenciaAtrasoCorrecao_vhist_J = TearOff.CarenciaAtrasoCorrecao_vhist
                End If
                Return Me._CarenciaAtrasoCorrecao_vhist_J
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AntecipaCorrecao_vhist_J Is Nothing Then
                    Me._AntecipaCorrecao_vhist_J = TearOff.AntecipaCorrecao_vhist
                End If
                Return Me._AntecipaCorrecao_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' A caller that holds the returned object across a ClearJoinConditions call keeps the old
        ''' condition, while a fresh read of this property returns whatever TearOff gives after the
        ''' clear.
        ''' </summary>
        Public ReadOnly Property CobrarJurosRecPosChave_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CobrarJurosRecPosChave_vhist_J Is Nothing Then
                    Me._CobrarJurosRecPosChave_vhist_J = TearOff.CobrarJurosRecPosChave_vhist
                End If
                Return Me._CobrarJurosRecPosChave_vhist_J
            End Get
        End Property

        Public ReadOnly Property DataMnt_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataMnt_vhist_J Is Nothing Then
                    Me._DataMnt_vhist_J = TearOff.DataMnt_vhist
                End If
                Return Me._DataMnt_vhist_J
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObraFiscal_vhist_J Is Nothing Then
                    Me._ObraFiscal_vhist_J = TearOff.ObraFiscal_vhist
                End If
                Return Me._ObraFiscal_vhist_J
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._MultaFracionada_vhist_J Is Nothing Then
                    Me._MultaFracionada_vhist_J = TearOff.MultaFracionada_vhist
                End If
                Return Me._MultaFracionada_vhist_J
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AntecipaJurosLinear_vhist_J Is Nothing Then
                    Me._AntecipaJurosLinear_vhist_J = TearOff.AntecipaJurosLinear_vhist
                End If
                Return Me._AntecipaJurosLinear_vhist_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PeriodoMesReajuste_vhist_J Is Nothing Then
                    Me._PeriodoMesReajuste_vhist_J = TearOff.PeriodoMesReajuste_vhist
                End If
                Return Me._PeriodoMesReajuste_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Contrato_vhist is cached separately from ContratoCEF_vhist, whose field is declared
        ''' further down and reset in ClearJoinConditions like the rest.
        ''' </summary>
        Public ReadOnly Property Contrato_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Contrato_vhist_J Is Nothing Then
                    Me._Contrato_vhist_J = TearOff.Contrato_vhist
                End If
                Return Me._Contrato_vhist_J
            End Get
        End Property

        Public ReadOnly Property Vendedor_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Vendedor_vhist_J Is Nothing Then
                    Me._Vendedor_vhist_J = TearOff.Vendedor_vhist
                End If
                Return Me._Vendedor_vhist_J
            End Get
        End Property

        Public ReadOnly Property Cliente_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Cliente_vhist_J Is Nothing Then
                    Me._Cliente_vhist_J = TearOff.Cliente_vhist
                End If
                Return Me._Cliente_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' The value returned here is the JoinCondition itself, not a column value. Conditions on
        ''' ValorTot_vhist are added to the join, not read from a row.
        ''' </summary>
        Public ReadOnly Property ValorTot_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorTot_vhist_J Is Nothing Then
                    Me._ValorTot_vhist_J = TearOff.ValorTot_vhist
                End If
                Return Me._ValorTot_vhist_J
            End Get
        End Property

        Public ReadOnly Property ValDesconto_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValDesconto_vhist_J Is Nothing Then
                    Me._ValDesconto_vhist_J = TearOff.ValDesconto_vhist
                End If
                Return Me._ValDesconto_vhist_J
            End Get
        End Property

        Public ReadOnly Property UsrCadVen_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCadVen_vhist_J Is Nothing Then
                    Me._UsrCadVen_vhist_J = TearOff.UsrCadVen_vhist
                End If
                Return Me._UsrCadVen_vhist_J
            End Get
        End Property

        Public ReadOnly Property UsrStatus_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrStatus_vhist_J Is Nothing Then
                    Me._UsrStatus_vhist_J = TearOff.UsrStatus_vhist
                End If
                Return Me._UsrStatus_vhist_J
            End Get
        End Property

        Public ReadOnly Property IntExt_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._IntExt_vhist_J Is Nothing Then
                    Me._IntExt_vhist_J = TearOff.IntExt_vhist
                End If
                Return Me._IntExt_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' DataVen_vhist and DataCadVen_vhist are different columns, each with its own field, so
        ''' caching one never satisfies a read of the other.
        ''' </summary>
        Public ReadOnly Property DataVen_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataVen_vhist_J Is Nothing Then
                    Me._DataVen_vhist_J = TearOff.DataVen_vhist
                End If
                Return Me._DataVen_vhist_J
            End Get
        End Property

        Public ReadOnly Property StatusVen_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusVen_vhist_J Is Nothing Then
                    Me._StatusVen_vhist_J = TearOff.StatusVen_vhist
                End If
                Return Me._StatusVen_vhist_J
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValAcrescimo_vhist_J Is Nothing Then
                    Me._ValAcrescimo_vhist_J = TearOff.ValAcrescimo_vhist
                End If
                Return Me._ValAcrescimo_vhist_J
            End Get
        End Property

        Public ReadOnly Property Adiantamento_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Adiantamento_vhist_J Is Nothing Then
                    Me._Adiantamento_vhist_J = TearOff.Adiantamento_vhist
                End If
                Return Me._Adiantamento_vhist_J
            End Get
        End Property

        Public ReadOnly Property StatusEscritura_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusEscritura_vhist_J Is Nothing Then
                    Me._StatusEscritura_vhist_J = TearOff.StatusEscritura_vhist
                End If
                Return Me._StatusEscritura_vhist_J
            End Get
        End Property

        Public ReadOnly Property StatusCobranca_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusCobranca_vhist_J Is Nothing Then
                    Me._StatusCobranca_vhist_J = TearOff.StatusCobranca_vhist
                End If
                Return Me._StatusCobranca_vhist_J
            End Get
        End Property

        Public ReadOnly Property ValCorretagem_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCorretagem_vhist_J Is Nothing Then
                    Me._ValCorretagem_vhist_J = TearOff.ValCorretagem_vhist
                End If
                Return Me._ValCorretagem_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' Like every other column property, this one only checks its own field for Nothing. It
        ''' does not look up _joinparameter.JoinConditions itself.
        ''' </summary>
        Public ReadOnly Property ValLiberarCorretor_vhist() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValLiberarCorretor_vhist_J Is Nothing Then
                    Me._ValLiberarCorretor_vhist_J = TearOff.ValLiberarCorretor_vhist
                End If
                Return Me._ValLiberarCorretor_vhist_J
            End Get
        End Property

        ''' <summary>
        ''' There is one cache field per column of the history table. Each starts as Nothing and
        ''' is filled on the first read of the matching property. ClearJoinConditions sets them
        ''' back to Nothing.
        ''' </summary>
        Private _Empresa_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' All the cache fields start as Nothing through their initialisers, so a new JoinClause
        ''' asks TearOff on the first read of each property.
        ''' </summary>
        Private _Obra_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVend_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Num_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoMnt_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumNovaVend_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Juros_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Multa_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CarenciaAtraso_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _RetroagirIdx_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataBaseResiduo_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _JurContrato_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _GerarResiduo_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ReajusteAnual_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CorrecaoProRata_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CorrecaoAtr_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AniversarioContr_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PlanoIndexador_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CarenciaAtrasoCorrecao_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AntecipaCorrecao_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CobrarJurosRecPosChave_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataMnt_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObraFiscal_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MultaFracionada_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AntecipaJurosLinear_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PeriodoMesReajuste_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Vendedor_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Cliente_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorTot_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDesconto_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCadVen_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrStatus_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IntExt_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataVen_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusVen_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAcrescimo_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Adiantamento_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusEscritura_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusCobranca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCorretagem_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValLiberarCorretor_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Adding a column means adding three things together: its field here, its reset line in
        ''' ClearJoinConditions, and a property that fills the field from TearOff.
        ''' </summary>
        Private _Anexos_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCessao_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCancel_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodDvg_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumFin_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CobrarTaxaBol_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCadVen_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AlmoxCentral_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoVenda_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiaRepasse_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvisaoCurto_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvisaoLongo_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CapProvisaoCurto_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CapProvisaoLongo_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataIniContrato_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataFimContrato_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoFianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Txt1Fianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Txt2Fianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Txt3Fianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataFianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValFianca_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NomeSegIncendio_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ApoliceSegIncendio_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValSegIncendio_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataVencSegIncendio_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDescontoImposto_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAprovacao_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAprovacao_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _HistLanc_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _HistLancRec_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The field names differ only in their column stem, so the reset list has to be compared
        ''' with these names stem by stem when columns are added or renamed.
        ''' </summary>
        Private _HistLancJurosCorrecao_vhist_J  As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ZerarCorrecaoNegativa_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _JuroAtrasoMensal_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CorrecaoCrescente_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _SPEDPisCofins_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CorrecaoAtrasoPerson_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ContratoCEF_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Atividade_vhist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Visual Basic is case-insensitive, so the lowercase "as" here declares these fields the
        ''' same way as the lines above.
        ''' </summary>
        Private _ValProvisaoCurtoBaixa_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvisaoLongoBaixa_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvisaoCurtoCessao_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvisaoLongoCessao_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CapProvisaoCurtoBaixa_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CapProvisaoLongoBaixa_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _HistLancBaixaProvisao_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Validador_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _JurosAnual_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PeriodoMesJuros_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPrestServico_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AnteciparCorrecaoProxPer_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDescontoReneg_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAcrescimoReneg_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValRenegociado_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PendenteValidarAlcada_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _RET_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumRet_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' This field and the next two belong to the same columns whose TearOff properties in
        ''' AggregateClause register a new aggregate on every read. Here, by contrast, the join
        ''' condition is cached.
        ''' </summary>
        Private _NumCsf_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UtilizarDescUltimaParc_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' This is the last cache field, and its reset line is the last one in ClearJoinConditions,
        ''' which keeps the two lists in step.
        ''' </summary>
        Private _DataAssinaturaCessao_vhist_J as Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' This is set by the constructor and handed to the TearOff, so both see the same
        ''' conditions and result columns.
        ''' </summary>
        Private _joinparameter as  Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' This stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

End Class
