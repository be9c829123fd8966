' Lets a query on _PropostaVenda join another table through JoinClause, which wraps one
' JoinParameter given to the constructor and must not be Nothing. Column properties fetch a
' JoinCondition through a lazily built TearOffJoinParameter and keep it in a matching private
' field. AddJoinCondition builds conditions keyed by a bare or bracket-qualified column name and
' hands back any existing entry with that key instead of adding another. Result columns of the
' joined table are added or emptied on the same JoinParameter. ClearJoinConditions empties the
' shared dictionary and resets the cached fields together, so reads after it fetch again.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

#Region "Classe _PropostaVenda"

Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

#Region "Classe JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' Each field caches the JoinCondition that the property of the same name got from
        ''' TearOff. A field stays Nothing until its property is first read, so unread columns
        ''' never add a condition.
        ''' </summary>
        Private _NumProp_pven_J As JoinCondition = Nothing
        ''' <summary>
        ''' Adding a column takes three edits that must agree: a field in this block, a getter below
        ''' that fills it, and a reset line in ClearJoinConditions that sets it back to Nothing.
        ''' </summary>
        Private _Empresa_pven_J As JoinCondition = Nothing
        Private _Obra_pven_J As JoinCondition = Nothing
        Private _NumPptCliente_pven_J As JoinCondition = Nothing
        Private _CodPesVendedor_pven_J As JoinCondition = Nothing
        Private _ValorTot_pven_J As JoinCondition = Nothing
        Private _Juros_pven_J As JoinCondition = Nothing
        Private _Multa_pven_J As JoinCondition = Nothing
        Private _Desconto_pven_J As JoinCondition = Nothing
        Private _Acrescimo_pven_J As JoinCondition = Nothing
        Private _Periodo_pven_J As JoinCondition = Nothing
        Private _UsrCad_pven_J As JoinCondition = Nothing
        Private _DataCad_pven_J As JoinCondition = Nothing
        Private _UsrAprov_pven_J As JoinCondition = Nothing
        Private _DataAprov_pven_J As JoinCondition = Nothing
        Private _UsrCancel_pven_J As JoinCondition = Nothing
        Private _DataCancel_pven_J As JoinCondition = Nothing
        Private _UsrConf_pven_J As JoinCondition = Nothing
        Private _DataConf_pven_J As JoinCondition = Nothing
        Private _StatusAprov_pven_J As JoinCondition = Nothing
        Private _Status_pven_J As JoinCondition = Nothing
        Private _PlanoIndexador_pven_J As JoinCondition = Nothing
        Private _JurContrato_pven_J As JoinCondition = Nothing
        Private _Adiantamento_pven_J As JoinCondition = Nothing
        Private _ReajusteAnual_pven_J As JoinCondition = Nothing
        Private _GerarResiduo_pven_J As JoinCondition = Nothing
        Private _CarenciaAtraso_pven_J As JoinCondition = Nothing
        Private _RetroagirIdx_pven_J As JoinCondition = Nothing
        Private _DataBaseResiduo_pven_J As JoinCondition = Nothing
        Private _CorrecaoAtr_pven_J As JoinCondition = Nothing
        Private _CorrecaoProRata_pven_J As JoinCondition = Nothing
        Private _CobrarTaxaBol_pven_J As JoinCondition = Nothing
        Private _ValProvisaoCurto_pven_J As JoinCondition = Nothing
        Private _ValProvisaoLongo_pven_J As JoinCondition = Nothing
        Private _CarenciaAtrasoCorrecao_pven_J As JoinCondition = Nothing
        Private _AntecipaCorrecao_pven_J As JoinCondition = Nothing
        Private _CobrarJurosRecPosChave_pven_J As JoinCondition = Nothing
        Private _TipoVenda_pven_J As JoinCondition = Nothing
        Private _CodDvg_pven_J As JoinCondition = Nothing
        Private _NumFin_pven_J As JoinCondition = Nothing
        Private _CodHrq_pven_J As JoinCondition = Nothing
        Private _NumComissao_pven_J As JoinCondition = Nothing
        Private _Obs_pven_J As JoinCondition = Nothing
        Private _MultaFracionada_pven_J As JoinCondition = Nothing
        Private _AntecipaJurosLinear_pven_J As JoinCondition = Nothing
        Private _PeriodoMesReajuste_pven_J As JoinCondition = Nothing
        Private _DataProposta_pven_J As JoinCondition = Nothing
        Private _ZerarCorrecaoNegativa_pven_J As JoinCondition = Nothing
        Private _JuroAtrasoMensal_pven_J As JoinCondition = Nothing
        Private _CorrecaoCrescente_pven_J As JoinCondition = Nothing
        Private _CorrecaoAtrasoPerson_pven_J As JoinCondition = Nothing
        Private _JurosAnual_pven_J As JoinCondition = Nothing
        Private _PeriodoMesJuros_pven_J As JoinCondition = Nothing
        Private _AnteciparCorrecaoProxPer_pven_J As JoinCondition = Nothing
        Private _Anexos_pven_J As JoinCondition = Nothing
        Private _PorcOportunidade_pven_J As JoinCondition = Nothing
        Private _AteHabiteSe_pven_J As JoinCondition = Nothing
        ''' <summary>
        ''' Spelled with upper-case RET like its property; VB identifiers ignore case, so this is
        ''' only spelling and still pairs with the RET_pven getter and its reset line.
        ''' </summary>
        Private _RET_pven_J As JoinCondition = Nothing
        Private _NumRet_pven_J As JoinCondition = Nothing
        Private _NumCsf_pven_J As JoinCondition = Nothing
        Private _DataIniContrato_pven_J As JoinCondition = Nothing
        Private _DataFimContrato_pven_J As JoinCondition = Nothing
        Private _TipoFianca_pven_J As JoinCondition = Nothing
        Private _Txt1Fianca_pven_J As JoinCondition = Nothing
        Private _Txt2Fianca_pven_J As JoinCondition = Nothing
        Private _Txt3Fianca_pven_J As JoinCondition = Nothing
        Private _DataFianca_pven_J As JoinCondition = Nothing
        Private _ValFianca_pven_J As JoinCondition = Nothing
        Private _NomeSegIncendio_pven_J As JoinCondition = Nothing
        Private _ApoliceSegIncendio_pven_J As JoinCondition = Nothing
        Private _ValSegIncendio_pven_J As JoinCondition = Nothing
        Private _DataVencSegIncendio_pven_J As JoinCondition = Nothing
        Private _ContratoCEF_pven_J As JoinCondition = Nothing
        Private _HistLanc_pven_J As JoinCondition = Nothing
        Private _HistLancRec_pven_J As JoinCondition = Nothing
        Private _HistLancJurosCorrecao_pven_J As JoinCondition = Nothing
        Private _SPEDPisCofins_pven_J As JoinCondition = Nothing
        Private _Atividade_pven_J As JoinCondition = Nothing
        Private _DiaRepasse_pven_J As JoinCondition = Nothing
        Private _CobrarImposto_pven_J As JoinCondition = Nothing
        Private _CobrarTaxaAdm_pven_J As JoinCondition = Nothing
        Private _NumPcb_pven_J As JoinCondition = Nothing
        Private _UtilizarDescUltimaParc_pven_J As JoinCondition = Nothing
        Private _TipoContrato_pven_J As JoinCondition = Nothing
        Private _MetodoAmortizacao_pven_J As JoinCondition = Nothing
        Private _IndicPrecoPreObra_pven_J As JoinCondition = Nothing
        Private _IndicePrecoPosObra_pven_J As JoinCondition = Nothing
        Private _JurosAnualPercent_pven_J As JoinCondition = Nothing
        Private _AplicacaoJuros_pven_J As JoinCondition = Nothing
        ''' <summary>
        ''' This is the last cached field. Any field declared after it also needs a reset at the end
        ''' of ClearJoinConditions, or a read after a clear would return a condition no longer held
        ''' by the JoinParameter.
        ''' </summary>
        Private _TermoReserva_pven_J As JoinCondition = Nothing
        ''' <summary>
        ''' Declared with Dim, so it is private. AddJoinCondition still reads it on other
        ''' JoinClause instances because they are the same class. Every member dereferences it,
        ''' so it must be set before any of them runs.
        ''' </summary>
        Dim _joinparameter As JoinParameter
        ''' <summary>
        ''' Built on first read of TearOff, then reused for the life of this clause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The JoinParameter is stored as given and not checked. Result columns, join
        ''' conditions and the tear-off all act on this one object, so two clauses built on the
        ''' same JoinParameter share all of that state.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' A Nothing argument is accepted here without error. It fails only later, at the first
            ' member that reads through _joinparameter, such as AddResultColumn or
            ' AddJoinCondition.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' All column properties below go through this one instance. Their conditions therefore
        ''' land in the same JoinParameter as conditions added directly with AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The instance is created only when it is first needed. After that the same
                ' object is returned, so repeated reads do not build new tear-offs.
                If _tearOff Is Nothing Then
                    ' _joinparameter is assigned only in the constructor, so the tear-off built
                    ' here always matches the JoinParameter this clause was created with, and
                    ' keeping it cannot go stale.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Every column getter reaches the tear-off through this line. On a fresh clause,
                ' the first column read is what triggers the construction above.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name goes to the joined table's result list, not to the proposal table's own
        ''' column list. Nothing here checks for blanks or repeats.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on as given. Unlike AddJoinCondition, no "@" is stripped and no
            ' brackets or alias are added, so the caller must supply the final column name.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This empties only the result columns of the joined table. Join conditions already
        ''' added are left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The JoinConditions dictionary and the cached _J fields are not touched, so join
            ' conditions stay in force after the result list is emptied.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This removes every condition from the shared JoinParameter, whoever added it. The
        ''' cached _J fields above are set back to Nothing, so a property read after a clear
        ''' registers a new JoinCondition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing only the dictionary would leave each cached field pointing at a condition
            ' the JoinParameter no longer holds, and its property would keep returning that
            ' orphan. The resets below close that gap for this clause only.
            Me._joinparameter.JoinConditions.Clear()
            ' Each reset pairs with one field declaration at the top of the class and follows the
            ' same order, which makes a missing line easy to find when a column is added.
            Me._NumProp_pven_J = Nothing
            Me._Empresa_pven_J = Nothing
            Me._Obra_pven_J = Nothing
            Me._NumPptCliente_pven_J = Nothing
            Me._CodPesVendedor_pven_J = Nothing
            Me._ValorTot_pven_J = Nothing
            Me._Juros_pven_J = Nothing
            Me._Multa_pven_J = Nothing
            Me._Desconto_pven_J = Nothing
            Me._Acrescimo_pven_J = Nothing
            Me._Periodo_pven_J = Nothing
            Me._UsrCad_pven_J = Nothing
            Me._DataCad_pven_J = Nothing
            Me._UsrAprov_pven_J = Nothing
            Me._DataAprov_pven_J = Nothing
            Me._UsrCancel_pven_J = Nothing
            Me._DataCancel_pven_J = Nothing
            Me._UsrConf_pven_J = Nothing
            Me._DataConf_pven_J = Nothing
            Me._StatusAprov_pven_J = Nothing
            ' Status_pven and StatusAprov_pven above are separate fields. Each one needs its own
            ' reset even though the names overlap.
            Me._Status_pven_J = Nothing
            Me._PlanoIndexador_pven_J = Nothing
            Me._JurContrato_pven_J = Nothing
            Me._Adiantamento_pven_J = Nothing
            Me._ReajusteAnual_pven_J = Nothing
            Me._GerarResiduo_pven_J = Nothing
            Me._CarenciaAtraso_pven_J = Nothing
            Me._RetroagirIdx_pven_J = Nothing
            Me._DataBaseResiduo_pven_J = Nothing
            Me._CorrecaoAtr_pven_J = Nothing
            Me._CorrecaoProRata_pven_J = Nothing
            Me._CobrarTaxaBol_pven_J = Nothing
            Me._ValProvisaoCurto_pven_J = Nothing
            Me._ValProvisaoLongo_pven_J = Nothing
            Me._CarenciaAtrasoCorrecao_pven_J = Nothing
            Me._AntecipaCorrecao_pven_J = Nothing
            Me._CobrarJurosRecPosChave_pven_J = Nothing
            Me._TipoVenda_pven_J = Nothing
            Me._CodDvg_pven_J = Nothing
            Me._NumFin_pven_J = Nothing
            Me._CodHrq_pven_J = Nothing
            Me._NumComissao_pven_J = Nothing
            Me._Obs_pven_J = Nothing
            Me._MultaFracionada_pven_J = Nothing
            Me._AntecipaJurosLinear_pven_J = Nothing
            Me._PeriodoMesReajuste_pven_J = Nothing
            Me._DataProposta_pven_J = Nothing
            Me._ZerarCorrecaoNegativa_pven_J = Nothing
            Me._JuroAtrasoMensal_pven_J = Nothing
            Me._CorrecaoCrescente_pven_J = Nothing
            Me._CorrecaoAtrasoPerson_pven_J = Nothing
            Me._JurosAnual_pven_J = Nothing
            Me._PeriodoMesJuros_pven_J = Nothing
            Me._AnteciparCorrecaoProxPer_pven_J = Nothing
            Me._Anexos_pven_J = Nothing
            Me._PorcOportunidade_pven_J = Nothing
            Me._AteHabiteSe_pven_J = Nothing
            ' Same RET spelling as the field and property. A mismatch in case would still compile
            ' and refer to the same field.
            Me._RET_pven_J = Nothing
            Me._NumRet_pven_J = Nothing
            Me._NumCsf_pven_J = Nothing
            Me._DataIniContrato_pven_J = Nothing
            Me._DataFimContrato_pven_J = Nothing
            Me._TipoFianca_pven_J = Nothing
            Me._Txt1Fianca_pven_J = Nothing
            Me._Txt2Fianca_pven_J = Nothing
            Me._Txt3Fianca_pven_J = Nothing
            Me._DataFianca_pven_J = Nothing
            Me._ValFianca_pven_J = Nothing
            Me._NomeSegIncendio_pven_J = Nothing
            Me._ApoliceSegIncendio_pven_J = Nothing
            Me._ValSegIncendio_pven_J = Nothing
            Me._DataVencSegIncendio_pven_J = Nothing
            Me._ContratoCEF_pven_J = Nothing
            Me._HistLanc_pven_J = Nothing
            Me._HistLancRec_pven_J = Nothing
            Me._HistLancJurosCorrecao_pven_J = Nothing
            Me._SPEDPisCofins_pven_J = Nothing
            Me._Atividade_pven_J = Nothing
            Me._DiaRepasse_pven_J = Nothing
            Me._CobrarImposto_pven_J = Nothing
            Me._CobrarTaxaAdm_pven_J = Nothing
            Me._NumPcb_pven_J = Nothing
            Me._UtilizarDescUltimaParc_pven_J = Nothing
            Me._TipoContrato_pven_J = Nothing
            Me._MetodoAmortizacao_pven_J = Nothing
            Me._IndicPrecoPreObra_pven_J = Nothing
            Me._IndicePrecoPosObra_pven_J = Nothing
            Me._JurosAnualPercent_pven_J = Nothing
            Me._AplicacaoJuros_pven_J = Nothing
            ' This reset must stay in step with the last declared field, so that no cached
            ' condition survives a clear.
            Me._TermoReserva_pven_J = Nothing
        End Sub

        ''' <summary>
        ''' This returns the condition for ColumnParameter, creating it only if its key is not
        ''' yet present. With FromJoinClause Nothing, the key is the bare column name. Otherwise
        ''' it is qualified with the other clause's joined alias. ColumnParameter must not be
        ''' Nothing, because its Name is read on both paths.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' Holds the key built by one of the two branches below. The same string is then given
            ' to a new JoinCondition, so the lookup key and the stored name never differ. Passing
            ' this clause itself as FromJoinClause is allowed and qualifies the column with this
            ' clause's own JoinedAlias.
            Dim name As String

            ' With no source clause, the condition names a column without a table alias. How
            ' that is resolved is left to whatever builds the query text.
            If FromJoinClause Is Nothing Then
                ' Every "@" is removed, not only a leading one. For example, "@Empresa_pven"
                ' becomes "Empresa_pven".
                name = ColumnParameter.Name.Replace("@", "")
            Else
                ' The name is bracket-quoted as alias and column. For example, alias "pv" and
                ' parameter "@NumProp_pven" give "[pv].[NumProp_pven]". The bare and the
                ' qualified forms are different keys, so one column can be held under both.
                name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The built name is the dictionary key. Calling again with a parameter that gives
            ' the same name finds this entry instead of adding a second condition for the same
            ' column.
            If Me._joinparameter.JoinConditions.ContainsKey(name) Then

                ' The stored condition is returned unchanged. The ColumnParameter and Operand
                ' of this call are not applied to it.
                Return Me._joinparameter.JoinConditions(name)

            Else

                ' The new condition keeps the same name that was used as the lookup key. Later
                ' calls that build the same name will then find it.
                Dim joincondition As JoinCondition = New JoinCondition(name, ColumnParameter, Nothing, Operand)
                ' The condition is added through the JoinParameter rather than straight into
                ' the JoinConditions dictionary. It is then visible to ContainsKey on the next
                ' call.
                Me._joinparameter.AddJoinCondition(joincondition)

                ' Worked trace: a first call with FromJoinClause Nothing and parameter
                ' "@Obra_pven" stores and returns a condition keyed "Obra_pven". A second call
                ' with the same parameter but another Operand takes the ContainsKey branch and
                ' returns that first object with its original Operand. JoinCondition is a
                ' reference type, as the Is Nothing tests show, so the caller holds the very
                ' object in the dictionary.
                Return joincondition

            End If

        End Function

        ''' <summary>
        ''' Every column property from here down follows the same pattern. On first read it asks
        ''' TearOff for the condition and keeps it. Later reads return the kept object without
        ''' going back to TearOff.
        ''' </summary>
        Public ReadOnly Property NumProp_pven As JoinCondition
            Get
                ' A Nothing result from TearOff is not kept, so the next read asks TearOff
                ' again.
                If _NumProp_pven_J Is Nothing Then
                    ' This only fills the local cache. The condition itself lives in the
                    ' JoinParameter, and another JoinClause on the same JoinParameter gets its
                    ' own cached field.
                    _NumProp_pven_J = TearOff.NumProp_pven
                End If
                ' A ClearJoinConditions call on another JoinClause that shares this JoinParameter
                ' empties the dictionary but not this field. This line can therefore still return
                ' the earlier object afterwards; only this clause's own clear resets it.
                Return _NumProp_pven_J
            End Get
        End Property

        ''' <summary>
        ''' This follows the same lazy pattern as NumProp_pven, reading TearOff.Empresa_pven.
        ''' Columns are independent, so no other property has to be read first.
        ''' </summary>
        Public ReadOnly Property Empresa_pven As JoinCondition
            Get
                If _Empresa_pven_J Is Nothing Then
                    _Empresa_pven_J = TearOff.Empresa_pven
                End If
                Return _Empresa_pven_J
            End Get
        End Property

        ''' <summary>
        ''' If Obra_pven is the first column read on this clause, the TearOff getter builds the
        ''' tear-off during this call. Later column reads reuse that tear-off.
        ''' </summary>
        Public ReadOnly Property Obra_pven As JoinCondition
            Get
                If _Obra_pven_J Is Nothing Then
                    _Obra_pven_J = TearOff.Obra_pven
                End If
                Return _Obra_pven_J
            End Get
        End Property

        Public ReadOnly Property NumPptCliente_pven As JoinCondition
            Get
                ' The Is Nothing test is the only guard. Once a non-Nothing condition is stored,
                ' TearOff.NumPptCliente_pven is not consulted again until ClearJoinConditions runs
                ' on this clause.
                If _NumPptCliente_pven_J Is Nothing Then
                    _NumPptCliente_pven_J = TearOff.NumPptCliente_pven
                End If
                Return _NumPptCliente_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Trace: the first read finds _CodPesVendedor_pven_J Nothing, fetches the condition from
        ''' TearOff and stores it. The second read skips the If and returns the same stored object.
        ''' </summary>
        Public ReadOnly Property CodPesVendedor_pven As JoinCondition
            Get
                If _CodPesVendedor_pven_J Is Nothing Then
                    _CodPesVendedor_pven_J = TearOff.CodPesVendedor_pven
                End If
                Return _CodPesVendedor_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The value returned is the cached object itself. A caller who changes its state changes
        ''' what every later read of ValorTot_pven returns.
        ''' </summary>
        Public ReadOnly Property ValorTot_pven As JoinCondition
            Get
                If _ValorTot_pven_J Is Nothing Then
                    _ValorTot_pven_J = TearOff.ValorTot_pven
                End If
                Return _ValorTot_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Juros_pven and Multa_pven below keep separate fields, so filling one cache never fills
        ''' the other.
        ''' </summary>
        Public ReadOnly Property Juros_pven As JoinCondition
            Get
                If _Juros_pven_J Is Nothing Then
                    _Juros_pven_J = TearOff.Juros_pven
                End If
                Return _Juros_pven_J
            End Get
        End Property

        Public ReadOnly Property Multa_pven As JoinCondition
            Get
                If _Multa_pven_J Is Nothing Then
                    _Multa_pven_J = TearOff.Multa_pven
                End If
                Return _Multa_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Desconto_pven keeps whatever TearOff.Desconto_pven gave on its first non-Nothing read,
        ''' even if the JoinParameter's dictionary changes afterwards.
        ''' </summary>
        Public ReadOnly Property Desconto_pven As JoinCondition
            Get
                If _Desconto_pven_J Is Nothing Then
                    _Desconto_pven_J = TearOff.Desconto_pven
                End If
                Return _Desconto_pven_J
            End Get
        End Property

        ''' <summary>
        ''' There is no setter. The only way to replace the cached Acrescimo_pven condition is to
        ''' call ClearJoinConditions on this clause and then read the property again.
        ''' </summary>
        Public ReadOnly Property Acrescimo_pven As JoinCondition
            Get
                If _Acrescimo_pven_J Is Nothing Then
                    _Acrescimo_pven_J = TearOff.Acrescimo_pven
                End If
                Return _Acrescimo_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Periodo_pven takes the same three steps as every column here: test the field, fill it
        ''' from TearOff if it is empty, and return it.
        ''' </summary>
        Public ReadOnly Property Periodo_pven As JoinCondition
            Get
                If _Periodo_pven_J Is Nothing Then
                    _Periodo_pven_J = TearOff.Periodo_pven
                End If
                Return _Periodo_pven_J
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_pven and DataCad_pven below work the same way, but each one caches its own
        ''' condition.
        ''' </summary>
        Public ReadOnly Property UsrCad_pven As JoinCondition
            Get
                If _UsrCad_pven_J Is Nothing Then
                    _UsrCad_pven_J = TearOff.UsrCad_pven
                End If
                Return _UsrCad_pven_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pven As JoinCondition
            Get
                If _DataCad_pven_J Is Nothing Then
                    _DataCad_pven_J = TearOff.DataCad_pven
                End If
                Return _DataCad_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The approval, cancellation and confirmation columns from here on each have their own
        ''' cache field and TearOff member, and each is read separately.
        ''' </summary>
        Public ReadOnly Property UsrAprov_pven As JoinCondition
            Get
                If _UsrAprov_pven_J Is Nothing Then
                    _UsrAprov_pven_J = TearOff.UsrAprov_pven
                End If
                Return _UsrAprov_pven_J
            End Get
        End Property

        Public ReadOnly Property DataAprov_pven As JoinCondition
            Get
                If _DataAprov_pven_J Is Nothing Then
                    _DataAprov_pven_J = TearOff.DataAprov_pven
                End If
                Return _DataAprov_pven_J
            End Get
        End Property

        Public ReadOnly Property UsrCancel_pven As JoinCondition
            Get
                If _UsrCancel_pven_J Is Nothing Then
                    _UsrCancel_pven_J = TearOff.UsrCancel_pven
                End If
                Return _UsrCancel_pven_J
            End Get
        End Property

        Public ReadOnly Property DataCancel_pven As JoinCondition
            Get
                If _DataCancel_pven_J Is Nothing Then
                    _DataCancel_pven_J = TearOff.DataCancel_pven
                End If
                Return _DataCancel_pven_J
            End Get
        End Property

        Public ReadOnly Property UsrConf_pven As JoinCondition
            Get
                If _UsrConf_pven_J Is Nothing Then
                    _UsrConf_pven_J = TearOff.UsrConf_pven
                End If
                Return _UsrConf_pven_J
            End Get
        End Property

        Public ReadOnly Property DataConf_pven As JoinCondition
            Get
                If _DataConf_pven_J Is Nothing Then
                    _DataConf_pven_J = TearOff.DataConf_pven
                End If
                Return _DataConf_pven_J
            End Get
        End Property

        ''' <summary>
        ''' StatusAprov_pven and Status_pven below are distinct columns with distinct caches.
        ''' Reading one does not fetch or register the other.
        ''' </summary>
        Public ReadOnly Property StatusAprov_pven As JoinCondition
            Get
                If _StatusAprov_pven_J Is Nothing Then
                    _StatusAprov_pven_J = TearOff.StatusAprov_pven
                End If
                Return _StatusAprov_pven_J
            End Get
        End Property

        Public ReadOnly Property Status_pven As JoinCondition
            Get
                If _Status_pven_J Is Nothing Then
                    _Status_pven_J = TearOff.Status_pven
                End If
                Return _Status_pven_J
            End Get
        End Property

        ''' <summary>
        ''' PlanoIndexador_pven is fetched once through TearOff and then served from
        ''' _PlanoIndexador_pven_J.
        ''' </summary>
        Public ReadOnly Property PlanoIndexador_pven As JoinCondition
            Get
                If _PlanoIndexador_pven_J Is Nothing Then
                    _PlanoIndexador_pven_J = TearOff.PlanoIndexador_pven
                End If
                Return _PlanoIndexador_pven_J
            End Get
        End Property

        Public ReadOnly Property JurContrato_pven As JoinCondition
            Get
                If _JurContrato_pven_J Is Nothing Then
                    _JurContrato_pven_J = TearOff.JurContrato_pven
                End If
                Return _JurContrato_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The getter for Adiantamento_pven reads nothing but its own field and TearOff, so its
        ''' result does not depend on the order in which columns are read.
        ''' </summary>
        Public ReadOnly Property Adiantamento_pven As JoinCondition
            Get
                If _Adiantamento_pven_J Is Nothing Then
                    _Adiantamento_pven_J = TearOff.Adiantamento_pven
                End If
                Return _Adiantamento_pven_J
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_pven As JoinCondition
            Get
                If _ReajusteAnual_pven_J Is Nothing Then
                    _ReajusteAnual_pven_J = TearOff.ReajusteAnual_pven
                End If
                Return _ReajusteAnual_pven_J
            End Get
        End Property

        ''' <summary>
        ''' A GerarResiduo_pven condition obtained before a ClearJoinConditions call on this clause
        ''' is not returned after it. The next read fetches again.
        ''' </summary>
        Public ReadOnly Property GerarResiduo_pven As JoinCondition
            Get
                If _GerarResiduo_pven_J Is Nothing Then
                    _GerarResiduo_pven_J = TearOff.GerarResiduo_pven
                End If
                Return _GerarResiduo_pven_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_pven As JoinCondition
            Get
                If _CarenciaAtraso_pven_J Is Nothing Then
                    _CarenciaAtraso_pven_J = TearOff.CarenciaAtraso_pven
                End If
                Return _CarenciaAtraso_pven_J
            End Get
        End Property

        ''' <summary>
        ''' RetroagirIdx_pven uses the same cache-or-fetch guard as the columns above.
        ''' </summary>
        Public ReadOnly Property RetroagirIdx_pven As JoinCondition
            Get
                If _RetroagirIdx_pven_J Is Nothing Then
                    _RetroagirIdx_pven_J = TearOff.RetroagirIdx_pven
                End If
                Return _RetroagirIdx_pven_J
            End Get
        End Property

        Public ReadOnly Property DataBaseResiduo_pven As JoinCondition
            Get
                If _DataBaseResiduo_pven_J Is Nothing Then
                    _DataBaseResiduo_pven_J = TearOff.DataBaseResiduo_pven
                End If
                Return _DataBaseResiduo_pven_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoAtr_pven and CorrecaoProRata_pven below are fetched through separate TearOff
        ''' members and cached apart.
        ''' </summary>
        Public ReadOnly Property CorrecaoAtr_pven As JoinCondition
            Get
                If _CorrecaoAtr_pven_J Is Nothing Then
                    _CorrecaoAtr_pven_J = TearOff.CorrecaoAtr_pven
                End If
                Return _CorrecaoAtr_pven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoProRata_pven As JoinCondition
            Get
                If _CorrecaoProRata_pven_J Is Nothing Then
                    _CorrecaoProRata_pven_J = TearOff.CorrecaoProRata_pven
                End If
                Return _CorrecaoProRata_pven_J
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaBol_pven As JoinCondition
            Get
                If _CobrarTaxaBol_pven_J Is Nothing Then
                    _CobrarTaxaBol_pven_J = TearOff.CobrarTaxaBol_pven
                End If
                Return _CobrarTaxaBol_pven_J
            End Get
        End Property

        ''' <summary>
        ''' ValProvisaoCurto_pven and ValProvisaoLongo_pven below each hold their own cached
        ''' condition. Reading both makes two separate fetches from TearOff.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurto_pven As JoinCondition
            Get
                If _ValProvisaoCurto_pven_J Is Nothing Then
                    _ValProvisaoCurto_pven_J = TearOff.ValProvisaoCurto_pven
                End If
                Return _ValProvisaoCurto_pven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_pven As JoinCondition
            Get
                If _ValProvisaoLongo_pven_J Is Nothing Then
                    _ValProvisaoLongo_pven_J = TearOff.ValProvisaoLongo_pven
                End If
                Return _ValProvisaoLongo_pven_J
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtrasoCorrecao_pven is separate from CarenciaAtraso_pven above, despite the
        ''' shared prefix in their names.
        ''' </summary>
        Public ReadOnly Property CarenciaAtrasoCorrecao_pven As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_pven_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_pven_J = TearOff.CarenciaAtrasoCorrecao_pven
                End If
                Return _CarenciaAtrasoCorrecao_pven_J
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_pven As JoinCondition
            Get
                If _AntecipaCorrecao_pven_J Is Nothing Then
                    _AntecipaCorrecao_pven_J = TearOff.AntecipaCorrecao_pven
                End If
                Return _AntecipaCorrecao_pven_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosRecPosChave_pven As JoinCondition
            Get
                If _CobrarJurosRecPosChave_pven_J Is Nothing Then
                    _CobrarJurosRecPosChave_pven_J = TearOff.CobrarJurosRecPosChave_pven
                End If
                Return _CobrarJurosRecPosChave_pven_J
            End Get
        End Property

        ''' <summary>
        ''' TipoVenda_pven gives back one object across reads, so reference comparisons between two
        ''' reads of it match until this clause is cleared.
        ''' </summary>
        Public ReadOnly Property TipoVenda_pven As JoinCondition
            Get
                If _TipoVenda_pven_J Is Nothing Then
                    _TipoVenda_pven_J = TearOff.TipoVenda_pven
                End If
                Return _TipoVenda_pven_J
            End Get
        End Property

        Public ReadOnly Property CodDvg_pven As JoinCondition
            Get
                If _CodDvg_pven_J Is Nothing Then
                    _CodDvg_pven_J = TearOff.CodDvg_pven
                End If
                Return _CodDvg_pven_J
            End Get
        End Property

        ''' <summary>
        ''' NumFin_pven works like the other columns: it makes one fetch through TearOff and then
        ''' returns from the field.
        ''' </summary>
        Public ReadOnly Property NumFin_pven As JoinCondition
            Get
                If _NumFin_pven_J Is Nothing Then
                    _NumFin_pven_J = TearOff.NumFin_pven
                End If
                Return _NumFin_pven_J
            End Get
        End Property

        Public ReadOnly Property CodHrq_pven As JoinCondition
            Get
                If _CodHrq_pven_J Is Nothing Then
                    _CodHrq_pven_J = TearOff.CodHrq_pven
                End If
                Return _CodHrq_pven_J
            End Get
        End Property

        Public ReadOnly Property NumComissao_pven As JoinCondition
            Get
                If _NumComissao_pven_J Is Nothing Then
                    _NumComissao_pven_J = TearOff.NumComissao_pven
                End If
                Return _NumComissao_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Obs_pven follows the same guard. Nothing here depends on the column's data type; every
        ''' getter handles only JoinCondition objects.
        ''' </summary>
        Public ReadOnly Property Obs_pven As JoinCondition
            Get
                If _Obs_pven_J Is Nothing Then
                    _Obs_pven_J = TearOff.Obs_pven
                End If
                Return _Obs_pven_J
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_pven As JoinCondition
            Get
                If _MultaFracionada_pven_J Is Nothing Then
                    _MultaFracionada_pven_J = TearOff.MultaFracionada_pven
                End If
                Return _MultaFracionada_pven_J
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_pven As JoinCondition
            Get
                If _AntecipaJurosLinear_pven_J Is Nothing Then
                    _AntecipaJurosLinear_pven_J = TearOff.AntecipaJurosLinear_pven
                End If
                Return _AntecipaJurosLinear_pven_J
            End Get
        End Property

        ''' <summary>
        ''' PeriodoMesReajuste_pven and PeriodoMesJuros_pven further down are separate members, each
        ''' with its own cache field.
        ''' </summary>
        Public ReadOnly Property PeriodoMesReajuste_pven As JoinCondition
            Get
                If _PeriodoMesReajuste_pven_J Is Nothing Then
                    _PeriodoMesReajuste_pven_J = TearOff.PeriodoMesReajuste_pven
                End If
                Return _PeriodoMesReajuste_pven_J
            End Get
        End Property

        Public ReadOnly Property DataProposta_pven As JoinCondition
            Get
                If _DataProposta_pven_J Is Nothing Then
                    _DataProposta_pven_J = TearOff.DataProposta_pven
                End If
                Return _DataProposta_pven_J
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_pven As JoinCondition
            Get
                If _ZerarCorrecaoNegativa_pven_J Is Nothing Then
                    _ZerarCorrecaoNegativa_pven_J = TearOff.ZerarCorrecaoNegativa_pven
                End If
                Return _ZerarCorrecaoNegativa_pven_J
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_pven As JoinCondition
            Get
                If _JuroAtrasoMensal_pven_J Is Nothing Then
                    _JuroAtrasoMensal_pven_J = TearOff.JuroAtrasoMensal_pven
                End If
                Return _JuroAtrasoMensal_pven_J
            End Get
        End Property

        ''' <summary>
        ''' CorrecaoCrescente_pven and CorrecaoAtrasoPerson_pven below each make one fetch through
        ''' TearOff, then serve their own fields.
        ''' </summary>
        Public ReadOnly Property CorrecaoCrescente_pven As JoinCondition
            Get
                If _CorrecaoCrescente_pven_J Is Nothing Then
                    _CorrecaoCrescente_pven_J = TearOff.CorrecaoCrescente_pven
                End If
                Return _CorrecaoCrescente_pven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_pven As JoinCondition
            Get
                If _CorrecaoAtrasoPerson_pven_J Is Nothing Then
                    _CorrecaoAtrasoPerson_pven_J = TearOff.CorrecaoAtrasoPerson_pven
                End If
                Return _CorrecaoAtrasoPerson_pven_J
            End Get
        End Property

        ''' <summary>
        ''' JurosAnual_pven is a different member from Juros_pven above, and each is cached in its
        ''' own field.
        ''' </summary>
        Public ReadOnly Property JurosAnual_pven As JoinCondition
            Get
                If _JurosAnual_pven_J Is Nothing Then
                    _JurosAnual_pven_J = TearOff.JurosAnual_pven
                End If
                Return _JurosAnual_pven_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_pven As JoinCondition
            Get
                If _PeriodoMesJuros_pven_J Is Nothing Then
                    _PeriodoMesJuros_pven_J = TearOff.PeriodoMesJuros_pven
                End If
                Return _PeriodoMesJuros_pven_J
            End Get
        End Property

        Public ReadOnly Property AnteciparCorrecaoProxPer_pven As JoinCondition
            Get
                If _AnteciparCorrecaoProxPer_pven_J Is Nothing Then
                    _AnteciparCorrecaoProxPer_pven_J = TearOff.AnteciparCorrecaoProxPer_pven
                End If
                Return _AnteciparCorrecaoProxPer_pven_J
            End Get
        End Property

        ''' <summary>
        ''' Anexos_pven reads TearOff only while _Anexos_pven_J is Nothing.
        ''' </summary>
        Public ReadOnly Property Anexos_pven As JoinCondition
            Get
                If _Anexos_pven_J Is Nothing Then
                    _Anexos_pven_J = TearOff.Anexos_pven
                End If
                Return _Anexos_pven_J
            End Get
        End Property

        Public ReadOnly Property PorcOportunidade_pven As JoinCondition
            Get
                If _PorcOportunidade_pven_J Is Nothing Then
                    _PorcOportunidade_pven_J = TearOff.PorcOportunidade_pven
                End If
                Return _PorcOportunidade_pven_J
            End Get
        End Property

        ''' <summary>
        ''' AteHabiteSe_pven is the same lazy read. As with the others, the first call may also be
        ''' what creates the tear-off.
        ''' </summary>
        Public ReadOnly Property AteHabiteSe_pven As JoinCondition
            Get
                If _AteHabiteSe_pven_J Is Nothing Then
                    _AteHabiteSe_pven_J = TearOff.AteHabiteSe_pven
                End If
                Return _AteHabiteSe_pven_J
            End Get
        End Property

        ''' <summary>
        ''' The name is used exactly as it appears on TearOffJoinParameter; the casing differs
        ''' from the other properties only in name.
        ''' </summary>
        Public ReadOnly Property RET_pven As JoinCondition
            Get
                ' This is the same guard as every other column. The upper-case RET is only
                ' spelling, since VB identifiers ignore case.
                If _RET_pven_J Is Nothing Then
                    _RET_pven_J = TearOff.RET_pven
                End If
                Return _RET_pven_J
            End Get
        End Property

        ''' <summary>
        ''' NumRet_pven is cached in _NumRet_pven_J, apart from RET_pven above even though the names
        ''' overlap.
        ''' </summary>
        Public ReadOnly Property NumRet_pven As JoinCondition
            Get
                If _NumRet_pven_J Is Nothing Then
                    _NumRet_pven_J = TearOff.NumRet_pven
                End If
                ' As with every column here, repeated reads return one object until
                ' ClearJoinConditions runs on this clause.
                Return _NumRet_pven_J
            End Get
        End Property

    End Class

#End Region


End Class

#End Region
