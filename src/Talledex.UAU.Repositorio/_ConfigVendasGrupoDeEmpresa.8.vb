' Builds join conditions for the columns of the ConfigVendasGrupoDeEmpresa table on a
' SqlClientEntity, creating each one only when it is first asked for. JoinClause has one read-only
' JoinCondition property per column. On its first read, each property fetches the condition from
' TearOff and keeps it in its own backing field, so later reads return that same object.
' TearOffJoinParameter wraps a single JoinParameter. For each column it returns the condition
' already stored under the column name in JoinConditions, or else builds an equality condition
' bound to that column's Parameters entry and registers it through AddJoinCondition. Because that
' registration happens inside a getter, just reading a tear-off property changes the wrapped
' clause.
Imports Talledex.UAU.DAL

#Region " ConfigVendasGrupoDeEmpresa "
Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
	Inherits SqlClientEntity

		#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Read-once cache over TearOff: the first read finds the backing field empty and copies
        ''' TearOff.ReceberParcialParcelaOrigem_cvge into it. Every later read returns that stored
        ''' instance without touching TearOff again.
        ''' </summary>
        Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As JoinCondition
            Get
                ' The test only asks whether the field is Nothing, not whether TearOff has
                ' changed. Once the field is filled it is never refreshed here, so a later change
                ' in what TearOff returns is not seen through this property.
                If _ReceberParcialParcelaOrigem_cvge_J Is Nothing Then
                    ' If TearOff itself yields Nothing, the field stays Nothing and the next read
                    ' calls TearOff again. The cache only takes effect once a real condition comes
                    ' back.
                    _ReceberParcialParcelaOrigem_cvge_J = TearOff.ReceberParcialParcelaOrigem_cvge
                End If
                ' Returns the cached reference, so two reads of this property give the same
                ' JoinCondition, and a change made through one reference shows through the other.
                Return _ReceberParcialParcelaOrigem_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. The backing field's prefix must match the column: a copied block that kept
        ''' another column's field would share that column's cache and return its condition here.
        ''' </summary>
        Public ReadOnly Property MntParcelaEmBanco_cvge() As JoinCondition
            Get
                If _MntParcelaEmBanco_cvge_J Is Nothing Then
                    _MntParcelaEmBanco_cvge_J = TearOff.MntParcelaEmBanco_cvge
                End If
                Return _MntParcelaEmBanco_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Reading this three times accesses TearOff.NaoReenviarParcelasEmBanco_cvge once. The
        ''' first read fills the field; the second and third skip the branch.
        ''' </summary>
        Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As JoinCondition
            Get
                If _NaoReenviarParcelasEmBanco_cvge_J Is Nothing Then
                    _NaoReenviarParcelasEmBanco_cvge_J = TearOff.NaoReenviarParcelasEmBanco_cvge
                End If
                Return _NaoReenviarParcelasEmBanco_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' There is no setter, so the cached condition can't be replaced through this property;
        ''' only this getter writes its backing field.
        ''' </summary>
        Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As JoinCondition
            Get
                If _DiasExpiracaoBoletoProposta_cvge_J Is Nothing Then
                    _DiasExpiracaoBoletoProposta_cvge_J = TearOff.DiasExpiracaoBoletoProposta_cvge
                End If
                Return _DiasExpiracaoBoletoProposta_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The name keeps the spelling NaoMostarParcelaEmBanco_cvge and forwards to the TearOff
        ''' member with exactly that spelling.
        ''' </summary>
        Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As JoinCondition
            Get
                If _NaoMostarParcelaEmBanco_cvge_J Is Nothing Then
                    _NaoMostarParcelaEmBanco_cvge_J = TearOff.NaoMostarParcelaEmBanco_cvge
                End If
                Return _NaoMostarParcelaEmBanco_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Lazy fetch of the EditarDescontoBoletoAvulso_cvge condition: nothing is asked of TearOff
        ''' for this column until this getter runs.
        ''' </summary>
        Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As JoinCondition
            Get
                If _EditarDescontoBoletoAvulso_cvge_J Is Nothing Then
                    _EditarDescontoBoletoAvulso_cvge_J = TearOff.EditarDescontoBoletoAvulso_cvge
                End If
                Return _EditarDescontoBoletoAvulso_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The test, the assignment and the Return in this getter must all name the
        ''' BoletoSomenteComIdxLancado_cvge field. If the test named a different field, TearOff
        ''' would be read on every call.
        ''' </summary>
        Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As JoinCondition
            Get
                If _BoletoSomenteComIdxLancado_cvge_J Is Nothing Then
                    _BoletoSomenteComIdxLancado_cvge_J = TearOff.BoletoSomenteComIdxLancado_cvge
                End If
                Return _BoletoSomenteComIdxLancado_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Each property caches on its own: filling the field for ExcluirBoletoAoGerarNovo_cvge
        ''' leaves every other _J field as it was.
        ''' </summary>
        Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As JoinCondition
            Get
                If _ExcluirBoletoAoGerarNovo_cvge_J Is Nothing Then
                    _ExcluirBoletoAoGerarNovo_cvge_J = TearOff.ExcluirBoletoAoGerarNovo_cvge
                End If
                Return _ExcluirBoletoAoGerarNovo_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the DiasExpiracaoBoletoVenda_cvge condition from TearOff, fetched on the first
        ''' read and afterwards held in its _J field.
        ''' </summary>
        Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As JoinCondition
            Get
                If _DiasExpiracaoBoletoVenda_cvge_J Is Nothing Then
                    _DiasExpiracaoBoletoVenda_cvge_J = TearOff.DiasExpiracaoBoletoVenda_cvge
                End If
                Return _DiasExpiracaoBoletoVenda_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' TaxaDeBoleto_cvge follows the same read-once rule. Only the JoinCondition object is
        ''' cached; no column value is read or stored here.
        ''' </summary>
        Public ReadOnly Property TaxaDeBoleto_cvge() As JoinCondition
            Get
                If _TaxaDeBoleto_cvge_J Is Nothing Then
                    _TaxaDeBoleto_cvge_J = TearOff.TaxaDeBoleto_cvge
                End If
                Return _TaxaDeBoleto_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' For MesAposCorrecaoResiduo_cvge, a Nothing field triggers one TearOff access, and a
        ''' filled field triggers none.
        ''' </summary>
        Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As JoinCondition
            Get
                If _MesAposCorrecaoResiduo_cvge_J Is Nothing Then
                    _MesAposCorrecaoResiduo_cvge_J = TearOff.MesAposCorrecaoResiduo_cvge
                End If
                Return _MesAposCorrecaoResiduo_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The StatusPersonCancelaVenda_cvge getter only reads from TearOff and writes only its own
        ''' _J field.
        ''' </summary>
        Public ReadOnly Property StatusPersonCancelaVenda_cvge() As JoinCondition
            Get
                If _StatusPersonCancelaVenda_cvge_J Is Nothing Then
                    _StatusPersonCancelaVenda_cvge_J = TearOff.StatusPersonCancelaVenda_cvge
                End If
                Return _StatusPersonCancelaVenda_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Each Ocultar property has a separate field, so caching OcultarPrecoExtrato_cvge does not
        ''' fill the other two.
        ''' </summary>
        Public ReadOnly Property OcultarPrecoExtrato_cvge() As JoinCondition
            Get
                If _OcultarPrecoExtrato_cvge_J Is Nothing Then
                    _OcultarPrecoExtrato_cvge_J = TearOff.OcultarPrecoExtrato_cvge
                End If
                Return _OcultarPrecoExtrato_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the TearOff member of the same name. Pairing it with a sibling's member
        ''' would return the wrong column's condition with no error.
        ''' </summary>
        Public ReadOnly Property OcultarTotalExtrato_cvge() As JoinCondition
            Get
                If _OcultarTotalExtrato_cvge_J Is Nothing Then
                    _OcultarTotalExtrato_cvge_J = TearOff.OcultarTotalExtrato_cvge
                End If
                Return _OcultarTotalExtrato_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The first read of OcultarContratoExtrato_cvge pays for the TearOff access; every
        ''' following read is a Nothing test and a field return.
        ''' </summary>
        Public ReadOnly Property OcultarContratoExtrato_cvge() As JoinCondition
            Get
                If _OcultarContratoExtrato_cvge_J Is Nothing Then
                    _OcultarContratoExtrato_cvge_J = TearOff.OcultarContratoExtrato_cvge
                End If
                Return _OcultarContratoExtrato_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The FreqPadraoVendaRapida_cvge object returned is the same one for every caller of this
        ''' property on this JoinClause.
        ''' </summary>
        Public ReadOnly Property FreqPadraoVendaRapida_cvge() As JoinCondition
            Get
                If _FreqPadraoVendaRapida_cvge_J Is Nothing Then
                    _FreqPadraoVendaRapida_cvge_J = TearOff.FreqPadraoVendaRapida_cvge
                End If
                Return _FreqPadraoVendaRapida_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' MesesAlterarRespTributos_cvge is filled on demand: TearOff is asked for this column only
        ''' when the field is found empty.
        ''' </summary>
        Public ReadOnly Property MesesAlterarRespTributos_cvge() As JoinCondition
            Get
                If _MesesAlterarRespTributos_cvge_J Is Nothing Then
                    _MesesAlterarRespTributos_cvge_J = TearOff.MesesAlterarRespTributos_cvge
                End If
                Return _MesesAlterarRespTributos_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The AlcadaAprovRenegociacao_cvge condition is cached and passed on unchanged; nothing is
        ''' added to or adjusted on it here.
        ''' </summary>
        Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As JoinCondition
            Get
                If _AlcadaAprovRenegociacao_cvge_J Is Nothing Then
                    _AlcadaAprovRenegociacao_cvge_J = TearOff.AlcadaAprovRenegociacao_cvge
                End If
                Return _AlcadaAprovRenegociacao_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' For NumeroParcelaManutencao_cvge, the Is Nothing test alone decides between fetching and
        ''' reusing.
        ''' </summary>
        Public ReadOnly Property NumeroParcelaManutencao_cvge() As JoinCondition
            Get
                If _NumeroParcelaManutencao_cvge_J Is Nothing Then
                    _NumeroParcelaManutencao_cvge_J = TearOff.NumeroParcelaManutencao_cvge
                End If
                Return _NumeroParcelaManutencao_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The cached value is exactly the reference TearOff returned on the first non-Nothing
        ''' read. JoinCondition is compared with Is Nothing, so it is a reference type and no copy
        ''' is made.
        ''' </summary>
        Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As JoinCondition
            Get
                If _NaoUtilizarAprovacaoMntVendas_cvge_J Is Nothing Then
                    _NaoUtilizarAprovacaoMntVendas_cvge_J = TearOff.NaoUtilizarAprovacaoMntVendas_cvge
                End If
                Return _NaoUtilizarAprovacaoMntVendas_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Once PermitirBoletoRenegociadoWeb_cvge is cached, this property keeps returning that
        ''' object even if TearOff would later hand back a different one.
        ''' </summary>
        Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As JoinCondition
            Get
                If _PermitirBoletoRenegociadoWeb_cvge_J Is Nothing Then
                    _PermitirBoletoRenegociadoWeb_cvge_J = TearOff.PermitirBoletoRenegociadoWeb_cvge
                End If
                Return _PermitirBoletoRenegociadoWeb_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Trace for DescMoraAlteracaoVencBol_cvge: the field is Nothing, TearOff is read, the
        ''' field is set and the value is returned. The next call sees a non-Nothing field and
        ''' returns it directly.
        ''' </summary>
        Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As JoinCondition
            Get
                If _DescMoraAlteracaoVencBol_cvge_J Is Nothing Then
                    _DescMoraAlteracaoVencBol_cvge_J = TearOff.DescMoraAlteracaoVencBol_cvge
                End If
                Return _DescMoraAlteracaoVencBol_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' PorcentDescMulta_cvge and the PorcentDescJuros_cvge property below have separate fields
        ''' and separate TearOff members, so each caches on its own.
        ''' </summary>
        Public ReadOnly Property PorcentDescMulta_cvge() As JoinCondition
            Get
                If _PorcentDescMulta_cvge_J Is Nothing Then
                    _PorcentDescMulta_cvge_J = TearOff.PorcentDescMulta_cvge
                End If
                Return _PorcentDescMulta_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' PorcentDescJuros_cvge uses the same fill-once check; no percentage value is read or
        ''' checked here, only the condition object.
        ''' </summary>
        Public ReadOnly Property PorcentDescJuros_cvge() As JoinCondition
            Get
                If _PorcentDescJuros_cvge_J Is Nothing Then
                    _PorcentDescJuros_cvge_J = TearOff.PorcentDescJuros_cvge
                End If
                Return _PorcentDescJuros_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up only the cached JoinCondition for DiasParaDescAposVencimento_cvge; no value for
        ''' the column is read or set here.
        ''' </summary>
        Public ReadOnly Property DiasParaDescAposVencimento_cvge() As JoinCondition
            Get
                If _DiasParaDescAposVencimento_cvge_J Is Nothing Then
                    _DiasParaDescAposVencimento_cvge_J = TearOff.DiasParaDescAposVencimento_cvge
                End If
                Return _DiasParaDescAposVencimento_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' Reading DiasCarenciaDescBoletoAvulso_cvge does not affect the cache of
        ''' DiasParaDescAposVencimento_cvge or of any other column.
        ''' </summary>
        Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As JoinCondition
            Get
                If _DiasCarenciaDescBoletoAvulso_cvge_J Is Nothing Then
                    _DiasCarenciaDescBoletoAvulso_cvge_J = TearOff.DiasCarenciaDescBoletoAvulso_cvge
                End If
                Return _DiasCarenciaDescBoletoAvulso_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' The result of ControlarDiasCarenciaDesconto_cvge depends only on its own field and
        ''' TearOff; no argument or other state enters it.
        ''' </summary>
        Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As JoinCondition
            Get
                If _ControlarDiasCarenciaDesconto_cvge_J Is Nothing Then
                    _ControlarDiasCarenciaDesconto_cvge_J = TearOff.ControlarDiasCarenciaDesconto_cvge
                End If
                Return _ControlarDiasCarenciaDesconto_cvge_J
            End Get
        End Property

        ''' <summary>
        ''' NumCampanhaDesconto_cvge is the last cached property here. Like the others, it returns
        ''' Nothing only while TearOff keeps returning Nothing.
        ''' </summary>
        Public ReadOnly Property NumCampanhaDesconto_cvge() As JoinCondition
            Get
                If _NumCampanhaDesconto_cvge_J Is Nothing Then
                    _NumCampanhaDesconto_cvge_J = TearOff.NumCampanhaDesconto_cvge
                End If
                Return _NumCampanhaDesconto_cvge_J
            End Get
        End Property


#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' This field is the only state. Every property reads and adds to this clause's
            ''' JoinConditions, so two tear-offs built over the same JoinParameter see and extend
            ''' one shared set of conditions.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' No null check is made. Passing Nothing succeeds here, but the first property read
            ''' then throws NullReferenceException when it dereferences _clause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-add on the clause: returns the condition stored under CodGrpEmp_cvge, or
            ''' builds one and registers it. Repeated reads therefore return one shared condition
            ''' instead of adding duplicates.
            ''' </summary>
            Public ReadOnly Property CodGrpEmp_cvge() As JoinCondition
                Get
                    ' Holds whichever condition the branch below picks: the existing one or a new
                    ' one.
                    Dim where As JoinCondition
                    ' The key here, the key in the indexer and the new condition's first argument
                    ' must stay the same string. If they drift apart, a read that should hit the
                    ' stored condition can miss it and build another.
                    If (_clause.JoinConditions.ContainsKey("CodGrpEmp_cvge")) Then
                        ' Hit path: returns the condition already in the clause, with whatever
                        ' earlier callers set on it, rather than a fresh one.
                        where = _clause.JoinConditions("CodGrpEmp_cvge")
                    Else
                        ' Miss path: builds an Equal condition over the CodGrpEmp_cvge parameter,
                        ' tagged with the table name ConfigVendasGrupoDeEmpresa. The empty string,
                        ' False and Nothing arguments are the same fixed values each property here
                        ' passes.
                        where = New JoinCondition("CodGrpEmp_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.CodGrpEmp_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        ' Registering before returning is what lets the next read take the hit
                        ' path. Without it, every read would build a separate condition that the
                        ' clause never holds.
                        _clause.AddJoinCondition(where)
                    End If
                    ' Whichever path ran, the condition returned is one that was either found in
                    ' or added to _clause.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: on an empty clause, reading CodGrpEmp_cvge and then this property makes two
            ''' AddJoinCondition calls, in that order. Reading this property again makes none.
            ''' </summary>
            Public ReadOnly Property ReservarComProposta_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("ReservarComProposta_cvge")) Then
                        where = _clause.JoinConditions("ReservarComProposta_cvge")
                    Else
                        where = New JoinCondition("ReservarComProposta_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.ReservarComProposta_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-add for ConfirmarReservaAluguelComTaxa_cvge. The Parameters entry passed
            ''' must be this column's, since the new condition is bound to whichever parameter it is
            ''' given.
            ''' </summary>
            Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("ConfirmarReservaAluguelComTaxa_cvge")) Then
                        where = _clause.JoinConditions("ConfirmarReservaAluguelComTaxa_cvge")
                    Else
                        where = New JoinCondition("ConfirmarReservaAluguelComTaxa_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.ConfirmarReservaAluguelComTaxa_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A newly built UmaPropostaPorUnidade_cvge condition starts with
            ''' WhereParameter.Operand.Equal. An existing one is returned as it is, with whatever it
            ''' already holds.
            ''' </summary>
            Public ReadOnly Property UmaPropostaPorUnidade_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("UmaPropostaPorUnidade_cvge")) Then
                        where = _clause.JoinConditions("UmaPropostaPorUnidade_cvge")
                    Else
                        where = New JoinCondition("UmaPropostaPorUnidade_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.UmaPropostaPorUnidade_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read changes the wrapped clause only on the first access for
            ''' VendaEstruturaComissao_cvge; later reads are pure lookups.
            ''' </summary>
            Public ReadOnly Property VendaEstruturaComissao_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("VendaEstruturaComissao_cvge")) Then
                        where = _clause.JoinConditions("VendaEstruturaComissao_cvge")
                    Else
                        where = New JoinCondition("VendaEstruturaComissao_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.VendaEstruturaComissao_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The three string literals in this getter are the column name repeated. The last
            ''' constructor argument is the table name, shared by every column here.
            ''' </summary>
            Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("AlterarComissaoDuranteLanc_cvge")) Then
                        where = _clause.JoinConditions("AlterarComissaoDuranteLanc_cvge")
                    Else
                        where = New JoinCondition("AlterarComissaoDuranteLanc_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.AlterarComissaoDuranteLanc_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The state for ReceberParcialParcelaOrigem_cvge lives in the clause's JoinConditions,
            ''' not in a field. Reads through two tear-offs over one clause therefore return the
            ''' same condition.
            ''' </summary>
            Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("ReceberParcialParcelaOrigem_cvge")) Then
                        where = _clause.JoinConditions("ReceberParcialParcelaOrigem_cvge")
                    Else
                        where = New JoinCondition("ReceberParcialParcelaOrigem_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.ReceberParcialParcelaOrigem_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' MntParcelaEmBanco_cvge is created at most once per clause, as long as the key lookup
            ''' finds what AddJoinCondition stored.
            ''' </summary>
            Public ReadOnly Property MntParcelaEmBanco_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("MntParcelaEmBanco_cvge")) Then
                        where = _clause.JoinConditions("MntParcelaEmBanco_cvge")
                    Else
                        where = New JoinCondition("MntParcelaEmBanco_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.MntParcelaEmBanco_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A change made to the returned NaoReenviarParcelasEmBanco_cvge object is seen by
            ''' later readers, since they get this same instance from the dictionary.
            ''' </summary>
            Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NaoReenviarParcelasEmBanco_cvge")) Then
                        where = _clause.JoinConditions("NaoReenviarParcelasEmBanco_cvge")
                    Else
                        where = New JoinCondition("NaoReenviarParcelasEmBanco_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.NaoReenviarParcelasEmBanco_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The hit test runs before any allocation, so a repeat read of
            ''' DiasExpiracaoBoletoProposta_cvge costs two dictionary lookups and no new object.
            ''' </summary>
            Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DiasExpiracaoBoletoProposta_cvge")) Then
                        where = _clause.JoinConditions("DiasExpiracaoBoletoProposta_cvge")
                    Else
                        where = New JoinCondition("DiasExpiracaoBoletoProposta_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.DiasExpiracaoBoletoProposta_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key, the condition name and the Parameters member all keep the spelling
            ''' NaoMostarParcelaEmBanco_cvge. A spelling change in only one of them would break the
            ''' match.
            ''' </summary>
            Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NaoMostarParcelaEmBanco_cvge")) Then
                        where = _clause.JoinConditions("NaoMostarParcelaEmBanco_cvge")
                    Else
                        where = New JoinCondition("NaoMostarParcelaEmBanco_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.NaoMostarParcelaEmBanco_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace on a clause already holding EditarDescontoBoletoAvulso_cvge: ContainsKey is
            ''' True, the indexer returns the stored condition, and AddJoinCondition is not called.
            ''' </summary>
            Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("EditarDescontoBoletoAvulso_cvge")) Then
                        where = _clause.JoinConditions("EditarDescontoBoletoAvulso_cvge")
                    Else
                        where = New JoinCondition("EditarDescontoBoletoAvulso_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.EditarDescontoBoletoAvulso_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-add for BoletoSomenteComIdxLancado_cvge. A new condition carries
            ''' ConfigVendasGrupoDeEmpresa as its table-name argument.
            ''' </summary>
            Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("BoletoSomenteComIdxLancado_cvge")) Then
                        where = _clause.JoinConditions("BoletoSomenteComIdxLancado_cvge")
                    Else
                        where = New JoinCondition("BoletoSomenteComIdxLancado_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.BoletoSomenteComIdxLancado_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing is registered for ExcluirBoletoAoGerarNovo_cvge unless this getter is read,
            ''' so columns never touched leave no condition in the clause.
            ''' </summary>
            Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("ExcluirBoletoAoGerarNovo_cvge")) Then
                        where = _clause.JoinConditions("ExcluirBoletoAoGerarNovo_cvge")
                    Else
                        where = New JoinCondition("ExcluirBoletoAoGerarNovo_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.ExcluirBoletoAoGerarNovo_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The DiasExpiracaoBoletoVenda_cvge condition is created with that column's Parameters
            ''' entry, and that entry is what the condition is bound to.
            ''' </summary>
            Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DiasExpiracaoBoletoVenda_cvge")) Then
                        where = _clause.JoinConditions("DiasExpiracaoBoletoVenda_cvge")
                    Else
                        where = New JoinCondition("DiasExpiracaoBoletoVenda_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.DiasExpiracaoBoletoVenda_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For TaxaDeBoleto_cvge, AddJoinCondition is called once on a miss and not at all on a
            ''' hit.
            ''' </summary>
            Public ReadOnly Property TaxaDeBoleto_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("TaxaDeBoleto_cvge")) Then
                        where = _clause.JoinConditions("TaxaDeBoleto_cvge")
                    Else
                        where = New JoinCondition("TaxaDeBoleto_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.TaxaDeBoleto_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: on an empty clause, reading MesAposCorrecaoResiduo_cvge three times and
            ''' TaxaDeBoleto_cvge twice makes two AddJoinCondition calls in all, one per column.
            ''' </summary>
            Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("MesAposCorrecaoResiduo_cvge")) Then
                        where = _clause.JoinConditions("MesAposCorrecaoResiduo_cvge")
                    Else
                        where = New JoinCondition("MesAposCorrecaoResiduo_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.MesAposCorrecaoResiduo_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter never removes or replaces a stored StatusPersonCancelaVenda_cvge
            ''' condition; once added, that instance is what every later read gets.
            ''' </summary>
            Public ReadOnly Property StatusPersonCancelaVenda_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("StatusPersonCancelaVenda_cvge")) Then
                        where = _clause.JoinConditions("StatusPersonCancelaVenda_cvge")
                    Else
                        where = New JoinCondition("StatusPersonCancelaVenda_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.StatusPersonCancelaVenda_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OcultarPrecoExtrato_cvge, OcultarTotalExtrato_cvge and OcultarContratoExtrato_cvge
            ''' each use their own key, so reading one never returns or creates another's condition.
            ''' </summary>
            Public ReadOnly Property OcultarPrecoExtrato_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("OcultarPrecoExtrato_cvge")) Then
                        where = _clause.JoinConditions("OcultarPrecoExtrato_cvge")
                    Else
                        where = New JoinCondition("OcultarPrecoExtrato_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.OcultarPrecoExtrato_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key differs from OcultarPrecoExtrato_cvge only in the middle word. A copy slip
            ''' in any one literal would mix the two columns.
            ''' </summary>
            Public ReadOnly Property OcultarTotalExtrato_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("OcultarTotalExtrato_cvge")) Then
                        where = _clause.JoinConditions("OcultarTotalExtrato_cvge")
                    Else
                        where = New JoinCondition("OcultarTotalExtrato_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.OcultarTotalExtrato_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a fresh clause, the first read of OcultarContratoExtrato_cvge registers it
            ''' through the miss path; later reads find it.
            ''' </summary>
            Public ReadOnly Property OcultarContratoExtrato_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("OcultarContratoExtrato_cvge")) Then
                        where = _clause.JoinConditions("OcultarContratoExtrato_cvge")
                    Else
                        where = New JoinCondition("OcultarContratoExtrato_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.OcultarContratoExtrato_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns the stored FreqPadraoVendaRapida_cvge condition even if an earlier caller
            ''' altered it, since nothing is reset on the hit path.
            ''' </summary>
            Public ReadOnly Property FreqPadraoVendaRapida_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("FreqPadraoVendaRapida_cvge")) Then
                        where = _clause.JoinConditions("FreqPadraoVendaRapida_cvge")
                    Else
                        where = New JoinCondition("FreqPadraoVendaRapida_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.FreqPadraoVendaRapida_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' MesesAlterarRespTributos_cvge gets the same fixed constructor arguments as the rest.
            ''' Only the name, its key and the Parameters member change from column to column.
            ''' </summary>
            Public ReadOnly Property MesesAlterarRespTributos_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("MesesAlterarRespTributos_cvge")) Then
                        where = _clause.JoinConditions("MesesAlterarRespTributos_cvge")
                    Else
                        where = New JoinCondition("MesesAlterarRespTributos_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.MesesAlterarRespTributos_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' An entry found under the AlcadaAprovRenegociacao_cvge key is returned as is, whether
            ''' this getter added it or it reached JoinConditions some other way.
            ''' </summary>
            Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("AlcadaAprovRenegociacao_cvge")) Then
                        where = _clause.JoinConditions("AlcadaAprovRenegociacao_cvge")
                    Else
                        where = New JoinCondition("AlcadaAprovRenegociacao_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.AlcadaAprovRenegociacao_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumeroParcelaManutencao_cvge is the last get-or-add here. Like each one above, it
            ''' returns a condition that was either found in or added to _clause.
            ''' </summary>
            Public ReadOnly Property NumeroParcelaManutencao_cvge() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NumeroParcelaManutencao_cvge")) Then
                        where = _clause.JoinConditions("NumeroParcelaManutencao_cvge")
                    Else
                        where = New JoinCondition("NumeroParcelaManutencao_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.NumeroParcelaManutencao_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class
#End Region  'TearOffs

    End Class
#End Region	' Where Clause

End Class
#End Region
