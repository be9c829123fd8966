' Builds the join section of a query for one joined table. It wraps a JoinParameter and hands out
' one JoinCondition per column. AddResultColumn and ClearResultColumn pass column names straight
' to the join parameter. AddJoinCondition builds a key from a Parameter name, qualified by another
' clause's alias when one is given, and either reuses the condition stored under that key or
' registers a new one. Each column property checks its own backing field and, on a miss, asks the
' lazily built TearOff for the condition and keeps it. ClearJoinConditions empties the parameter's
' conditions and drops every kept condition, so the next property read goes back to TearOff, while
' the TearOff object itself is kept.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

    Partial Public Class JoinClause
        ''' <summary>
        ''' Wraps one JoinParameter. Every member of this class reads or changes that parameter, so
        ''' two clauses built on the same parameter see each other's result columns and join
        ''' conditions.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            ' Nothing is checked here. A Nothing parameter only fails later, when a member first
            ' dereferences it.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first read and then reused, so every column property below asks the same
        ''' TearOffJoinParameter. It is built over this clause's join parameter, so the conditions
        ''' it makes refer to the same join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The Is Nothing test is what makes this lazy. Reading TearOff from any column
                ' property creates it if no earlier member has.
                If _tearOff Is Nothing Then
                    ' _tearOff is assigned only here in this class and is never set back to
                    ' Nothing. The first tear-off built therefore serves the clause for its whole
                    ' life, including after ClearJoinConditions. Whichever member reads TearOff
                    ' first triggers this construction, so even a single column read has the side
                    ' effect of creating it.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Every read after the first returns this same instance, which is what lets all
                ' the column getters share one source of conditions.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the query's result columns. Nothing here checks
        ''' whether the name exists or was already added.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            ' The name is forwarded exactly as given. Unlike AddJoinCondition, nothing removes "@"
            ' here and nothing adds an alias or brackets, so the join parameter receives the text
            ' the caller passed.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes the joined-table result columns from the shared join parameter. Join conditions
        ''' are left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The cached JoinCondition fields are not touched, so column properties read before
            ' this call keep returning the same objects afterwards.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The join parameter's conditions are removed and the backing fields of the column
        ''' properties below are set back to Nothing, so their getters ask TearOff again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' After this, AddJoinCondition finds no existing keys. Every column name then creates
            ' and registers a new condition again, taking the Operand of that later call rather
            ' than the one used before.
            _joinparameter.JoinConditions.Clear()
            ' These resets are needed because the getters test only their field for Nothing. If a
            ' field were left set, its property would keep returning a condition that is no longer
            ' in JoinConditions.
            _Empresa_ven_J = Nothing
            _Obra_Ven_J = Nothing
            _Num_Ven_J = Nothing
            _Contrato_Ven_J = Nothing
            _Vendedor_Ven_J = Nothing
            _Cliente_Ven_J = Nothing
            _ValorTot_Ven_J = Nothing
            _Juros_Ven_J = Nothing
            _Multa_Ven_J = Nothing
            _Desconto_Ven_J = Nothing
            _User_Ven_J = Nothing
            _IntExt_Ven_J = Nothing
            _Data_Ven_J = Nothing
            _Status_Ven_J = Nothing
            _UserStatus_Ven_J = Nothing
            _Acrescimo_Ven_J = Nothing
            _PlanoIndexador_Ven_J = Nothing
            _JurContrato_ven_J = Nothing
            _Adiantamento_ven_J = Nothing
            _StatusEscritura_Ven_J = Nothing
            _StatusCobranca_Ven_J = Nothing
            _VlrCorretagem_Ven_J = Nothing
            _VlrLiberarCorretor_Ven_J = Nothing
            _ReajusteAnual_Ven_J = Nothing
            _GerarResiduo_Ven_J = Nothing
            _CarenciaAtraso_Ven_J = Nothing
            _RetroagirIdx_Ven_J = Nothing
            _DataBaseResiduo_Ven_J = Nothing
            _CorrecaoAtr_Ven_J = Nothing
            _CorrecaoProRata_Ven_J = Nothing
            _Anexos_ven_J = Nothing
            _DataCessao_Ven_J = Nothing
            _DataCancel_Ven_J = Nothing
            _CodDvg_Ven_J = Nothing
            _NumFin_Ven_J = Nothing
            _AniversarioContr_Ven_J = Nothing
            _CobrarTaxaBol_Ven_J = Nothing
            _DataCad_Ven_J = Nothing
            _AlmoxCentral_Ven_J = Nothing
            _ObraFiscal_Ven_J = Nothing
            _TipoVenda_Ven_J = Nothing
            _DiaRepasse_Ven_J = Nothing
            _ValProvisaoCurto_Ven_J = Nothing
            _ValProvisaoLongo_Ven_J = Nothing
            _CapProvisaoCurto_Ven_J = Nothing
            _CapProvisaoLongo_Ven_J = Nothing
            _CarenciaAtrasoCorrecao_ven_J = Nothing
            _AntecipaCorrecao_ven_J = Nothing
            _CobrarJurosRecPosChave_ven_J = Nothing
            _DataIniContrato_Ven_J = Nothing
            _DataFimContrato_Ven_J = Nothing
            _TipoFianca_ven_J = Nothing
            _Txt1Fianca_ven_J = Nothing
            _Txt2Fianca_ven_J = Nothing
            _Txt3Fianca_ven_J = Nothing
            _DataFianca_ven_J = Nothing
            _ValFianca_ven_J = Nothing
            _NomeSegIncendio_ven_J = Nothing
            _ApoliceSegIncendio_ven_J = Nothing
            _ValSegIncendio_ven_J = Nothing
            _DataVencSegIncendio_ven_J = Nothing
            _MultaFracionada_ven_J = Nothing
            _AntecipaJurosLinear_ven_J = Nothing
            _ValDescontoImposto_ven_J = Nothing
            _PeriodoMesReajuste_ven_J = Nothing
            _HistLanc_ven_J = Nothing
            _HistLancRec_ven_J = Nothing
            _HistLancJurosCorrecao_ven_J = Nothing
            _ZerarCorrecaoNegativa_ven_J = Nothing
            _JuroAtrasoMensal_ven_J = Nothing
            _CorrecaoCrescente_ven_J = Nothing
            _SPEDPisCofins_ven_J = Nothing
            _CorrecaoAtrasoPerson_ven_J = Nothing
            _ContratoCEF_ven_J = Nothing
            _Atividade_ven_J = Nothing
            _ValProvisaoCurtoBaixa_ven_J = Nothing
            _ValProvisaoLongoBaixa_ven_J = Nothing
            _ValProvisaoCurtoCessao_ven_J = Nothing
            _ValProvisaoLongoCessao_ven_J = Nothing
            _CapProvisaoCurtoBaixa_ven_J = Nothing
            _CapProvisaoLongoBaixa_ven_J = Nothing
            _HistLancBaixaProvisao_ven_J = Nothing
            _Validador_ven_J = Nothing
            _JurosAnual_ven_J = Nothing
            _PeriodoMesJuros_ven_J = Nothing
            _ValPrestServico_ven_J = Nothing
            _AnteciparCorrecaoProxPer_ven_J = Nothing
            _RET_ven_J = Nothing
            _NumRet_ven_J = Nothing
            _NumCsf_ven_J = Nothing
            ' _tearOff is not in this list, so getters read after the clear ask the same
            ' TearOffJoinParameter instance as before. Because the method is Protected, only this
            ' class and classes derived from it can trigger this reset.
            _UtilizarDescUltimaParc_ven_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it the first time that
        ''' column name is seen. The column name becomes the key in JoinConditions.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' This name is both the dictionary key and the column text of the condition, so the
            ' two always match.
            Dim strColumnName As String
            ' With no source clause, the column name is left unqualified. With a source clause,
            ' the name is qualified by that clause's joined alias.
            If FromJoinClause Is Nothing Then
                ' Every "@" is removed, not only a leading one. For example, "@Empresa_ven"
                ' becomes "Empresa_ven". ColumnParameter must not be Nothing, or reading Name
                ' throws.
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Both parts are bracket-quoted. With alias "v1" and parameter "@Obra_Ven", the
                ' result is "[v1].[Obra_Ven]". The alias is read at call time, so later alias
                ' changes do not alter keys already stored.
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Declared without a value but assigned on both branches below, so it is never
            ' returned unset. Passing this clause itself as FromJoinClause qualifies the name with
            ' its own alias: alias "v2" and parameter "@Num_Ven" give the key "[v2].[Num_Ven]".
            Dim joinCond As JoinCondition
            ' Looking up the key first means a repeated call for the same column never adds a
            ' second condition. "[v1].[Obra_Ven]" and "Obra_Ven" are different keys, so the same
            ' column reached from two aliases gives two conditions.
            If _joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                ' An existing condition is returned unchanged. The Operand and ColumnParameter of
                ' this call are not applied to it.
                joinCond = _joinparameter.JoinConditions.Item(strColumnName)
            Else
                ' New conditions get the Operand passed in.
                joinCond = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registering before returning makes the next call for this column take the
                ' ContainsKey branch.
                _joinparameter.AddJoinCondition(joinCond)
            End If
            ' JoinCondition is a reference type, which the Is Nothing checks below require. On the
            ' existing-key path, the caller gets the object held in JoinConditions.
            Return joinCond
        End Function

        ''' <summary>
        ''' Trace of a first read: _Empresa_ven_J is Nothing, Me.TearOff builds _tearOff if no
        ''' member has yet, TearOff.Empresa_ven() is called once, and its result is stored. A second
        ''' read skips straight to the Return and makes no call.
        ''' </summary>
        Public ReadOnly Property Empresa_ven As JoinCondition
            Get
                ' In this class the backing fields are assigned only in these getters and in
                ' ClearJoinConditions, so a built condition is replaced only after a clear. If
                ' TearOff returned Nothing, the next read would simply ask again.
                If _Empresa_ven_J Is Nothing Then
                    ' Going through Me.TearOff, not a field, guarantees the tear-off exists before
                    ' this call.
                    _Empresa_ven_J = Me.TearOff.Empresa_ven()
                End If
                ' Every later read returns this same reference until ClearJoinConditions sets the
                ' field back to Nothing.
                Return _Empresa_ven_J
            End Get
        End Property

        ''' <summary>
        ''' Obra_Ven and Empresa_ven share one TearOff but keep separate backing fields, so building
        ''' one never fills the other.
        ''' </summary>
        Public ReadOnly Property Obra_Ven As JoinCondition
            Get
                If _Obra_Ven_J Is Nothing Then
                    _Obra_Ven_J = Me.TearOff.Obra_Ven()
                End If
                Return _Obra_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' There is no setter, so outside code cannot place a condition in _Num_Ven_J. Only this
        ''' getter and ClearJoinConditions assign it.
        ''' </summary>
        Public ReadOnly Property Num_Ven As JoinCondition
            Get
                If _Num_Ven_J Is Nothing Then
                    _Num_Ven_J = Me.TearOff.Num_Ven()
                End If
                Return _Num_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' If TearOff.Contrato_Ven() throws, the assignment never happens: the field stays Nothing
        ''' and the exception reaches the caller. The next read then calls TearOff again.
        ''' </summary>
        Public ReadOnly Property Contrato_Ven As JoinCondition
            Get
                If _Contrato_Ven_J Is Nothing Then
                    _Contrato_Ven_J = Me.TearOff.Contrato_Ven()
                End If
                Return _Contrato_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' The cache belongs to each clause. Another JoinClause over the same JoinParameter has its
        ''' own _Vendedor_Ven_J and its own TearOff, so it makes its own call instead of reusing
        ''' this object.
        ''' </summary>
        Public ReadOnly Property Vendedor_Ven As JoinCondition
            Get
                If _Vendedor_Ven_J Is Nothing Then
                    _Vendedor_Ven_J = Me.TearOff.Vendedor_Ven()
                End If
                Return _Vendedor_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Because the same reference comes back on each read, anything set on the object through
        ''' one read is visible through every later read of Cliente_Ven on this clause.
        ''' </summary>
        Public ReadOnly Property Cliente_Ven As JoinCondition
            Get
                If _Cliente_Ven_J Is Nothing Then
                    _Cliente_Ven_J = Me.TearOff.Cliente_Ven()
                End If
                Return _Cliente_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' A caller that kept the ValorTot_Ven object across ClearJoinConditions still holds the
        ''' old one. The clause hands out whatever TearOff returns on the next read.
        ''' </summary>
        Public ReadOnly Property ValorTot_Ven As JoinCondition
            Get
                If _ValorTot_Ven_J Is Nothing Then
                    _ValorTot_Ven_J = Me.TearOff.ValorTot_Ven()
                End If
                Return _ValorTot_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Reading Juros_Ven adds no result column. Result columns change only through
        ''' AddResultColumn and ClearResultColumn.
        ''' </summary>
        Public ReadOnly Property Juros_Ven As JoinCondition
            Get
                If _Juros_Ven_J Is Nothing Then
                    _Juros_Ven_J = Me.TearOff.Juros_Ven()
                End If
                Return _Juros_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' ClearResultColumn leaves _Multa_Ven_J in place, so this property keeps returning the
        ''' same condition after the result columns are cleared.
        ''' </summary>
        Public ReadOnly Property Multa_Ven As JoinCondition
            Get
                If _Multa_Ven_J Is Nothing Then
                    _Multa_Ven_J = Me.TearOff.Multa_Ven()
                End If
                Return _Multa_Ven_J
            End Get
        End Property

        Public ReadOnly Property Desconto_Ven As JoinCondition
            Get
                If _Desconto_Ven_J Is Nothing Then
                    _Desconto_Ven_J = Me.TearOff.Desconto_Ven()
                End If
                Return _Desconto_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' While _User_Ven_J holds a value, TearOff is not consulted for this column at all. The
        ''' only cost of a repeated read is the Nothing test.
        ''' </summary>
        Public ReadOnly Property User_Ven As JoinCondition
            Get
                If _User_Ven_J Is Nothing Then
                    _User_Ven_J = Me.TearOff.User_Ven()
                End If
                Return _User_Ven_J
            End Get
        End Property

        Public ReadOnly Property IntExt_Ven As JoinCondition
            Get
                If _IntExt_Ven_J Is Nothing Then
                    _IntExt_Ven_J = Me.TearOff.IntExt_Ven()
                End If
                Return _IntExt_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Calling ClearJoinConditions between two reads of Data_Ven makes the second read call
        ''' TearOff.Data_Ven() again, on the same TearOff instance as the first.
        ''' </summary>
        Public ReadOnly Property Data_Ven As JoinCondition
            Get
                If _Data_Ven_J Is Nothing Then
                    _Data_Ven_J = Me.TearOff.Data_Ven()
                End If
                Return _Data_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' The property and the tear-off member share the name Status_Ven, and the backing field
        ''' adds the _J suffix. A rename must cover all three, plus the reset line in
        ''' ClearJoinConditions, or the getter and the clear fall out of step.
        ''' </summary>
        Public ReadOnly Property Status_Ven As JoinCondition
            Get
                If _Status_Ven_J Is Nothing Then
                    _Status_Ven_J = Me.TearOff.Status_Ven()
                End If
                Return _Status_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' UserStatus_Ven and Status_Ven are independent caches. Clearing is all or nothing through
        ''' ClearJoinConditions, and nothing here resets just one of them.
        ''' </summary>
        Public ReadOnly Property UserStatus_Ven As JoinCondition
            Get
                If _UserStatus_Ven_J Is Nothing Then
                    _UserStatus_Ven_J = Me.TearOff.UserStatus_Ven()
                End If
                Return _UserStatus_Ven_J
            End Get
        End Property

        Public ReadOnly Property Acrescimo_Ven As JoinCondition
            Get
                If _Acrescimo_Ven_J Is Nothing Then
                    _Acrescimo_Ven_J = Me.TearOff.Acrescimo_Ven()
                End If
                Return _Acrescimo_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Adding a column property takes three matching edits: a backing field, a getter in this
        ''' shape, and a reset line in ClearJoinConditions. Leaving out the reset makes the cached
        ''' condition outlive a clear.
        ''' </summary>
        Public ReadOnly Property PlanoIndexador_Ven As JoinCondition
            Get
                If _PlanoIndexador_Ven_J Is Nothing Then
                    _PlanoIndexador_Ven_J = Me.TearOff.PlanoIndexador_Ven()
                End If
                Return _PlanoIndexador_Ven_J
            End Get
        End Property

        Public ReadOnly Property JurContrato_ven As JoinCondition
            Get
                If _JurContrato_ven_J Is Nothing Then
                    _JurContrato_ven_J = Me.TearOff.JurContrato_ven()
                End If
                Return _JurContrato_ven_J
            End Get
        End Property

        Public ReadOnly Property Adiantamento_ven As JoinCondition
            Get
                If _Adiantamento_ven_J Is Nothing Then
                    _Adiantamento_ven_J = Me.TearOff.Adiantamento_ven()
                End If
                Return _Adiantamento_ven_J
            End Get
        End Property

        ''' <summary>
        ''' Only Nothing triggers a rebuild. Nothing checks whether the cached condition is still
        ''' present in JoinConditions, which is why ClearJoinConditions has to reset the field.
        ''' </summary>
        Public ReadOnly Property StatusEscritura_Ven As JoinCondition
            Get
                If _StatusEscritura_Ven_J Is Nothing Then
                    _StatusEscritura_Ven_J = Me.TearOff.StatusEscritura_Ven()
                End If
                Return _StatusEscritura_Ven_J
            End Get
        End Property

        Public ReadOnly Property StatusCobranca_Ven As JoinCondition
            Get
                If _StatusCobranca_Ven_J Is Nothing Then
                    _StatusCobranca_Ven_J = Me.TearOff.StatusCobranca_Ven()
                End If
                Return _StatusCobranca_Ven_J
            End Get
        End Property

        Public ReadOnly Property VlrCorretagem_Ven As JoinCondition
            Get
                If _VlrCorretagem_Ven_J Is Nothing Then
                    _VlrCorretagem_Ven_J = Me.TearOff.VlrCorretagem_Ven()
                End If
                Return _VlrCorretagem_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Evaluating this property, even from a debugger watch or a log statement, can create the
        ''' tear-off and call TearOff.VlrLiberarCorretor_Ven() on the first read, so inspecting it
        ''' changes the clause's state.
        ''' </summary>
        Public ReadOnly Property VlrLiberarCorretor_Ven As JoinCondition
            Get
                If _VlrLiberarCorretor_Ven_J Is Nothing Then
                    _VlrLiberarCorretor_Ven_J = Me.TearOff.VlrLiberarCorretor_Ven()
                End If
                Return _VlrLiberarCorretor_Ven_J
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_Ven As JoinCondition
            Get
                If _ReajusteAnual_Ven_J Is Nothing Then
                    _ReajusteAnual_Ven_J = Me.TearOff.ReajusteAnual_Ven()
                End If
                Return _ReajusteAnual_Ven_J
            End Get
        End Property

        Public ReadOnly Property GerarResiduo_Ven As JoinCondition
            Get
                If _GerarResiduo_Ven_J Is Nothing Then
                    _GerarResiduo_Ven_J = Me.TearOff.GerarResiduo_Ven()
                End If
                Return _GerarResiduo_Ven_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_Ven As JoinCondition
            Get
                If _CarenciaAtraso_Ven_J Is Nothing Then
                    _CarenciaAtraso_Ven_J = Me.TearOff.CarenciaAtraso_Ven()
                End If
                Return _CarenciaAtraso_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' AddJoinCondition never writes these backing fields. A condition registered through it
        ''' does not by itself fill the cache of RetroagirIdx_Ven or any other property.
        ''' </summary>
        Public ReadOnly Property RetroagirIdx_Ven As JoinCondition
            Get
                If _RetroagirIdx_Ven_J Is Nothing Then
                    _RetroagirIdx_Ven_J = Me.TearOff.RetroagirIdx_Ven()
                End If
                Return _RetroagirIdx_Ven_J
            End Get
        End Property

        Public ReadOnly Property DataBaseResiduo_Ven As JoinCondition
            Get
                If _DataBaseResiduo_Ven_J Is Nothing Then
                    _DataBaseResiduo_Ven_J = Me.TearOff.DataBaseResiduo_Ven()
                End If
                Return _DataBaseResiduo_Ven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtr_Ven As JoinCondition
            Get
                If _CorrecaoAtr_Ven_J Is Nothing Then
                    _CorrecaoAtr_Ven_J = Me.TearOff.CorrecaoAtr_Ven()
                End If
                Return _CorrecaoAtr_Ven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoProRata_Ven As JoinCondition
            Get
                If _CorrecaoProRata_Ven_J Is Nothing Then
                    _CorrecaoProRata_Ven_J = Me.TearOff.CorrecaoProRata_Ven()
                End If
                Return _CorrecaoProRata_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' The order in which properties are first read sets the order of the TearOff calls. The
        ''' first read of any of them, Anexos_ven included, also creates the tear-off.
        ''' </summary>
        Public ReadOnly Property Anexos_ven As JoinCondition
            Get
                If _Anexos_ven_J Is Nothing Then
                    _Anexos_ven_J = Me.TearOff.Anexos_ven()
                End If
                Return _Anexos_ven_J
            End Get
        End Property

        Public ReadOnly Property DataCessao_Ven As JoinCondition
            Get
                If _DataCessao_Ven_J Is Nothing Then
                    _DataCessao_Ven_J = Me.TearOff.DataCessao_Ven()
                End If
                Return _DataCessao_Ven_J
            End Get
        End Property

        Public ReadOnly Property DataCancel_Ven As JoinCondition
            Get
                If _DataCancel_Ven_J Is Nothing Then
                    _DataCancel_Ven_J = Me.TearOff.DataCancel_Ven()
                End If
                Return _DataCancel_Ven_J
            End Get
        End Property

        Public ReadOnly Property CodDvg_Ven As JoinCondition
            Get
                If _CodDvg_Ven_J Is Nothing Then
                    _CodDvg_Ven_J = Me.TearOff.CodDvg_Ven()
                End If
                Return _CodDvg_Ven_J
            End Get
        End Property

        Public ReadOnly Property NumFin_Ven As JoinCondition
            Get
                If _NumFin_Ven_J Is Nothing Then
                    _NumFin_Ven_J = Me.TearOff.NumFin_Ven()
                End If
                Return _NumFin_Ven_J
            End Get
        End Property

        Public ReadOnly Property AniversarioContr_Ven As JoinCondition
            Get
                If _AniversarioContr_Ven_J Is Nothing Then
                    _AniversarioContr_Ven_J = Me.TearOff.AniversarioContr_Ven()
                End If
                Return _AniversarioContr_Ven_J
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaBol_Ven As JoinCondition
            Get
                If _CobrarTaxaBol_Ven_J Is Nothing Then
                    _CobrarTaxaBol_Ven_J = Me.TearOff.CobrarTaxaBol_Ven()
                End If
                Return _CobrarTaxaBol_Ven_J
            End Get
        End Property

        ''' <summary>
        ''' Sequence example: read DataCad_Ven (TearOff called, object A cached), read again (A
        ''' returned, no call), ClearJoinConditions (field set to Nothing, A still held by earlier
        ''' callers), read again (TearOff called, its new result cached).
        ''' </summary>
        Public ReadOnly Property DataCad_Ven As JoinCondition
            Get
                If _DataCad_Ven_J Is Nothing Then
                    _DataCad_Ven_J = Me.TearOff.DataCad_Ven()
                End If
                Return _DataCad_Ven_J
            End Get
        End Property

        Public ReadOnly Property AlmoxCentral_Ven As JoinCondition
            Get
                If _AlmoxCentral_Ven_J Is Nothing Then
                    _AlmoxCentral_Ven_J = Me.TearOff.AlmoxCentral_Ven()
                End If
                Return _AlmoxCentral_Ven_J
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_Ven As JoinCondition
            Get
                If _ObraFiscal_Ven_J Is Nothing Then
                    _ObraFiscal_Ven_J = Me.TearOff.ObraFiscal_Ven()
                End If
                Return _ObraFiscal_Ven_J
            End Get
        End Property

        Public ReadOnly Property TipoVenda_Ven As JoinCondition
            Get
                If _TipoVenda_Ven_J Is Nothing Then
                    _TipoVenda_Ven_J = Me.TearOff.TipoVenda_Ven()
                End If
                Return _TipoVenda_Ven_J
            End Get
        End Property

        Public ReadOnly Property DiaRepasse_Ven As JoinCondition
            Get
                If _DiaRepasse_Ven_J Is Nothing Then
                    _DiaRepasse_Ven_J = Me.TearOff.DiaRepasse_Ven()
                End If
                Return _DiaRepasse_Ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurto_Ven As JoinCondition
            Get
                If _ValProvisaoCurto_Ven_J Is Nothing Then
                    _ValProvisaoCurto_Ven_J = Me.TearOff.ValProvisaoCurto_Ven()
                End If
                Return _ValProvisaoCurto_Ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_Ven As JoinCondition
            Get
                If _ValProvisaoLongo_Ven_J Is Nothing Then
                    _ValProvisaoLongo_Ven_J = Me.TearOff.ValProvisaoLongo_Ven()
                End If
                Return _ValProvisaoLongo_Ven_J
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurto_Ven As JoinCondition
            Get
                If _CapProvisaoCurto_Ven_J Is Nothing Then
                    _CapProvisaoCurto_Ven_J = Me.TearOff.CapProvisaoCurto_Ven()
                End If
                Return _CapProvisaoCurto_Ven_J
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongo_Ven As JoinCondition
            Get
                If _CapProvisaoLongo_Ven_J Is Nothing Then
                    _CapProvisaoLongo_Ven_J = Me.TearOff.CapProvisaoLongo_Ven()
                End If
                Return _CapProvisaoLongo_Ven_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_ven As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_ven_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_ven_J = Me.TearOff.CarenciaAtrasoCorrecao_ven()
                End If
                Return _CarenciaAtrasoCorrecao_ven_J
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_ven As JoinCondition
            Get
                If _AntecipaCorrecao_ven_J Is Nothing Then
                    _AntecipaCorrecao_ven_J = Me.TearOff.AntecipaCorrecao_ven()
                End If
                Return _AntecipaCorrecao_ven_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosRecPosChave_ven As JoinCondition
            Get
                If _CobrarJurosRecPosChave_ven_J Is Nothing Then
                    _CobrarJurosRecPosChave_ven_J = Me.TearOff.CobrarJurosRecPosChave_ven()
                End If
                Return _CobrarJurosRecPosChave_ven_J
            End Get
        End Property

        ''' <summary>
        ''' DataIniContrato_Ven and DataFimContrato_Ven have separate fields and separate calls.
        ''' Reading both costs two TearOff calls the first time and none afterwards until a clear.
        ''' </summary>
        Public ReadOnly Property DataIniContrato_Ven As JoinCondition
            Get
                If _DataIniContrato_Ven_J Is Nothing Then
                    _DataIniContrato_Ven_J = Me.TearOff.DataIniContrato_Ven()
                End If
                Return _DataIniContrato_Ven_J
            End Get
        End Property

        Public ReadOnly Property DataFimContrato_Ven As JoinCondition
            Get
                If _DataFimContrato_Ven_J Is Nothing Then
                    _DataFimContrato_Ven_J = Me.TearOff.DataFimContrato_Ven()
                End If
                Return _DataFimContrato_Ven_J
            End Get
        End Property

        Public ReadOnly Property TipoFianca_ven As JoinCondition
            Get
                If _TipoFianca_ven_J Is Nothing Then
                    _TipoFianca_ven_J = Me.TearOff.TipoFianca_ven()
                End If
                Return _TipoFianca_ven_J
            End Get
        End Property

        Public ReadOnly Property Txt1Fianca_ven As JoinCondition
            Get
                If _Txt1Fianca_ven_J Is Nothing Then
                    _Txt1Fianca_ven_J = Me.TearOff.Txt1Fianca_ven()
                End If
                Return _Txt1Fianca_ven_J
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_ven As JoinCondition
            Get
                If _Txt2Fianca_ven_J Is Nothing Then
                    _Txt2Fianca_ven_J = Me.TearOff.Txt2Fianca_ven()
                End If
                Return _Txt2Fianca_ven_J
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_ven As JoinCondition
            Get
                If _Txt3Fianca_ven_J Is Nothing Then
                    _Txt3Fianca_ven_J = Me.TearOff.Txt3Fianca_ven()
                End If
                Return _Txt3Fianca_ven_J
            End Get
        End Property

        Public ReadOnly Property DataFianca_ven As JoinCondition
            Get
                If _DataFianca_ven_J Is Nothing Then
                    _DataFianca_ven_J = Me.TearOff.DataFianca_ven()
                End If
                Return _DataFianca_ven_J
            End Get
        End Property

        Public ReadOnly Property ValFianca_ven As JoinCondition
            Get
                If _ValFianca_ven_J Is Nothing Then
                    _ValFianca_ven_J = Me.TearOff.ValFianca_ven()
                End If
                Return _ValFianca_ven_J
            End Get
        End Property

        Public ReadOnly Property NomeSegIncendio_ven As JoinCondition
            Get
                If _NomeSegIncendio_ven_J Is Nothing Then
                    _NomeSegIncendio_ven_J = Me.TearOff.NomeSegIncendio_ven()
                End If
                Return _NomeSegIncendio_ven_J
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_ven As JoinCondition
            Get
                If _ApoliceSegIncendio_ven_J Is Nothing Then
                    _ApoliceSegIncendio_ven_J = Me.TearOff.ApoliceSegIncendio_ven()
                End If
                Return _ApoliceSegIncendio_ven_J
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_ven As JoinCondition
            Get
                If _ValSegIncendio_ven_J Is Nothing Then
                    _ValSegIncendio_ven_J = Me.TearOff.ValSegIncendio_ven()
                End If
                Return _ValSegIncendio_ven_J
            End Get
        End Property

        Public ReadOnly Property DataVencSegIncendio_ven As JoinCondition
            Get
                If _DataVencSegIncendio_ven_J Is Nothing Then
                    _DataVencSegIncendio_ven_J = Me.TearOff.DataVencSegIncendio_ven()
                End If
                Return _DataVencSegIncendio_ven_J
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_ven As JoinCondition
            Get
                If _MultaFracionada_ven_J Is Nothing Then
                    _MultaFracionada_ven_J = Me.TearOff.MultaFracionada_ven()
                End If
                Return _MultaFracionada_ven_J
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_ven As JoinCondition
            Get
                If _AntecipaJurosLinear_ven_J Is Nothing Then
                    _AntecipaJurosLinear_ven_J = Me.TearOff.AntecipaJurosLinear_ven()
                End If
                Return _AntecipaJurosLinear_ven_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_ven As JoinCondition
            Get
                If _ValDescontoImposto_ven_J Is Nothing Then
                    _ValDescontoImposto_ven_J = Me.TearOff.ValDescontoImposto_ven()
                End If
                Return _ValDescontoImposto_ven_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_ven As JoinCondition
            Get
                If _PeriodoMesReajuste_ven_J Is Nothing Then
                    _PeriodoMesReajuste_ven_J = Me.TearOff.PeriodoMesReajuste_ven()
                End If
                Return _PeriodoMesReajuste_ven_J
            End Get
        End Property

        ''' <summary>
        ''' HistLanc_ven, HistLancRec_ven and HistLancJurosCorrecao_ven differ only in name. Each
        ''' getter must touch only its own field; pointing one at another's field would make two
        ''' properties share a condition.
        ''' </summary>
        Public ReadOnly Property HistLanc_ven As JoinCondition
            Get
                If _HistLanc_ven_J Is Nothing Then
                    _HistLanc_ven_J = Me.TearOff.HistLanc_ven()
                End If
                Return _HistLanc_ven_J
            End Get
        End Property

        Public ReadOnly Property HistLancRec_ven As JoinCondition
            Get
                If _HistLancRec_ven_J Is Nothing Then
                    _HistLancRec_ven_J = Me.TearOff.HistLancRec_ven()
                End If
                Return _HistLancRec_ven_J
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_ven As JoinCondition
            Get
                If _HistLancJurosCorrecao_ven_J Is Nothing Then
                    _HistLancJurosCorrecao_ven_J = Me.TearOff.HistLancJurosCorrecao_ven()
                End If
                Return _HistLancJurosCorrecao_ven_J
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_ven As JoinCondition
            Get
                If _ZerarCorrecaoNegativa_ven_J Is Nothing Then
                    _ZerarCorrecaoNegativa_ven_J = Me.TearOff.ZerarCorrecaoNegativa_ven()
                End If
                Return _ZerarCorrecaoNegativa_ven_J
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_ven As JoinCondition
            Get
                If _JuroAtrasoMensal_ven_J Is Nothing Then
                    _JuroAtrasoMensal_ven_J = Me.TearOff.JuroAtrasoMensal_ven()
                End If
                Return _JuroAtrasoMensal_ven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_ven As JoinCondition
            Get
                If _CorrecaoCrescente_ven_J Is Nothing Then
                    _CorrecaoCrescente_ven_J = Me.TearOff.CorrecaoCrescente_ven()
                End If
                Return _CorrecaoCrescente_ven_J
            End Get
        End Property

        ''' <summary>
        ''' SPEDPisCofins_ven is spelled the same in the property and the tear-off call, and with
        ''' the _J suffix in the field and its reset line in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_ven As JoinCondition
            Get
                If _SPEDPisCofins_ven_J Is Nothing Then
                    _SPEDPisCofins_ven_J = Me.TearOff.SPEDPisCofins_ven()
                End If
                Return _SPEDPisCofins_ven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_ven As JoinCondition
            Get
                If _CorrecaoAtrasoPerson_ven_J Is Nothing Then
                    _CorrecaoAtrasoPerson_ven_J = Me.TearOff.CorrecaoAtrasoPerson_ven()
                End If
                Return _CorrecaoAtrasoPerson_ven_J
            End Get
        End Property

        Public ReadOnly Property ContratoCEF_ven As JoinCondition
            Get
                If _ContratoCEF_ven_J Is Nothing Then
                    _ContratoCEF_ven_J = Me.TearOff.ContratoCEF_ven()
                End If
                Return _ContratoCEF_ven_J
            End Get
        End Property

        Public ReadOnly Property Atividade_ven As JoinCondition
            Get
                If _Atividade_ven_J Is Nothing Then
                    _Atividade_ven_J = Me.TearOff.Atividade_ven()
                End If
                Return _Atividade_ven_J
            End Get
        End Property

        ''' <summary>
        ''' The provision properties for Baixa and Cessao follow the same lazy pattern. Each is
        ''' reset by its own line in ClearJoinConditions, and reading one never fills another.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurtoBaixa_ven As JoinCondition
            Get
                If _ValProvisaoCurtoBaixa_ven_J Is Nothing Then
                    _ValProvisaoCurtoBaixa_ven_J = Me.TearOff.ValProvisaoCurtoBaixa_ven()
                End If
                Return _ValProvisaoCurtoBaixa_ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoBaixa_ven As JoinCondition
            Get
                If _ValProvisaoLongoBaixa_ven_J Is Nothing Then
                    _ValProvisaoLongoBaixa_ven_J = Me.TearOff.ValProvisaoLongoBaixa_ven()
                End If
                Return _ValProvisaoLongoBaixa_ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoCessao_ven As JoinCondition
            Get
                If _ValProvisaoCurtoCessao_ven_J Is Nothing Then
                    _ValProvisaoCurtoCessao_ven_J = Me.TearOff.ValProvisaoCurtoCessao_ven()
                End If
                Return _ValProvisaoCurtoCessao_ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoCessao_ven As JoinCondition
            Get
                If _ValProvisaoLongoCessao_ven_J Is Nothing Then
                    _ValProvisaoLongoCessao_ven_J = Me.TearOff.ValProvisaoLongoCessao_ven()
                End If
                Return _ValProvisaoLongoCessao_ven_J
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurtoBaixa_ven As JoinCondition
            Get
                If _CapProvisaoCurtoBaixa_ven_J Is Nothing Then
                    _CapProvisaoCurtoBaixa_ven_J = Me.TearOff.CapProvisaoCurtoBaixa_ven()
                End If
                Return _CapProvisaoCurtoBaixa_ven_J
            End Get
        End Property

        ''' <summary>
        ''' This getter relies on ClearJoinConditions resetting _CapProvisaoLongoBaixa_ven_J.
        ''' Without that line, this property would keep its condition across a clear while
        ''' JoinConditions was emptied.
        ''' </summary>
        Public ReadOnly Property CapProvisaoLongoBaixa_ven As JoinCondition
            Get
                If _CapProvisaoLongoBaixa_ven_J Is Nothing Then
                    _CapProvisaoLongoBaixa_ven_J = Me.TearOff.CapProvisaoLongoBaixa_ven()
                End If
                Return _CapProvisaoLongoBaixa_ven_J
            End Get
        End Property

    End Class

End Class
