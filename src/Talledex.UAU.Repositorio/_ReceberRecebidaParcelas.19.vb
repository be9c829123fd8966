' Supplies join conditions for the ReceberRecebidaParcelas entity, one JoinCondition per column.
' JoinClause gets each condition once from the TearOff member of the same name and keeps it in a
' backing field for that column. TearOffJoinParameter wraps a JoinParameter. For each column it
' returns the condition already stored in that parameter's JoinConditions under the column name,
' or it builds one with Operand.Equal and the table name and registers it through
' AddJoinCondition. State is held in two places, the JoinClause fields and the wrapped
' JoinConditions collection, and repeat reads hand back the same object once AddJoinCondition has
' stored it under its column name. The Talledex.UAU.DAL import applies only when MONOLITICO is not
' defined, and ComVisible(False) keeps the wrapper class out of COM.
#If Not MONOLITICO Then
Imports Talledex.UAU.DAL
#End If
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

#Region "JoinClause"

    Partial Public Class JoinClause

        ''' <summary>
        ''' Each property here builds its join condition only on first access and keeps it in its
        ''' backing field. Later reads return that same instance, so settings applied to it through
        ''' one read are seen by every later read on this JoinClause.
        ''' </summary>
        Public ReadOnly Property CapCorrecaoAtr_Prc() As JoinCondition
            Get
                ' The test is on Nothing, not on a separate flag. If the TearOff call ever yields
                ' Nothing, nothing is cached and the call repeats on the next read.
                If _CapCorrecaoAtr_Prc_J Is Nothing Then
                    ' The TearOff call runs once per JoinClause instance, not once per read. The
                    ' condition it returns is therefore shared by all code that reads this
                    ' property.
                    _CapCorrecaoAtr_Prc_J = TearOff.CapCorrecaoAtr_Prc()
                End If
                ' Once the field is set, this return is the whole cost of a read. If TearOff gave
                ' condition X on the first call, every later read returns X itself, even if
                ' TearOff would now yield a different object.
                Return _CapCorrecaoAtr_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' This follows the same lazy rule as CapCorrecaoAtr_Prc: one TearOff call, then the cached
        ''' instance.
        ''' </summary>
        Public ReadOnly Property CapJuros_Prc() As JoinCondition
            Get
                ' Trace on a new JoinClause: the first read sees Nothing and calls
                ' TearOff.CapJuros_Prc once. A second read sees the stored condition and skips
                ' TearOff, so the call count stays at one however often the property is read.
                If _CapJuros_Prc_J Is Nothing Then
                    ' Nothing in this getter resets the field, so as far as this property is
                    ' concerned the condition stored here stays for the life of this JoinClause.
                    _CapJuros_Prc_J = TearOff.CapJuros_Prc()
                End If
                ' Returning the field, rather than the call's result, keeps the first read and
                ' later reads on one path, so both hand back the same reference.
                Return _CapJuros_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' CapCorrecao_Prc and CapCorrecaoAtr_Prc differ only by Atr in every name involved. An
        ''' edit that drops or adds those letters in one of the three places would bind this
        ''' property to the neighbouring column.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_Prc() As JoinCondition
            Get
                If _CapCorrecao_Prc_J Is Nothing Then
                    _CapCorrecao_Prc_J = TearOff.CapCorrecao_Prc()
                End If
                Return _CapCorrecao_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' Reading CapMulta_Prc and then CapJuros_Prc makes two TearOff calls in total, one per
        ''' column. Reading either again makes none, because each field is tested on its own.
        ''' </summary>
        Public ReadOnly Property CapMulta_Prc() As JoinCondition
            Get
                If _CapMulta_Prc_J Is Nothing Then
                    _CapMulta_Prc_J = TearOff.CapMulta_Prc()
                End If
                Return _CapMulta_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' No property requires another to be read first. CapJurosAtr_Prc behaves the same whether
        ''' or not CapJuros_Prc has already been built.
        ''' </summary>
        Public ReadOnly Property CapJurosAtr_Prc() As JoinCondition
            Get
                If _CapJurosAtr_Prc_J Is Nothing Then
                    _CapJurosAtr_Prc_J = TearOff.CapJurosAtr_Prc()
                End If
                Return _CapJurosAtr_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' Being ReadOnly, the property has no setter. Callers change the condition by acting on
        ''' the returned object, not by assigning a new one.
        ''' </summary>
        Public ReadOnly Property CapAcrescimo_Prc() As JoinCondition
            Get
                If _CapAcrescimo_Prc_J Is Nothing Then
                    _CapAcrescimo_Prc_J = TearOff.CapAcrescimo_Prc()
                End If
                Return _CapAcrescimo_Prc_J
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Prc() As JoinCondition
            Get
                If _CapDesconto_Prc_J Is Nothing Then
                    _CapDesconto_Prc_J = TearOff.CapDesconto_Prc()
                End If
                Return _CapDesconto_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' CapDescontoAntec_Prc shares the CapDesconto prefix with the property above but has its
        ''' own field and TearOff member. Nothing here derives one from the other.
        ''' </summary>
        Public ReadOnly Property CapDescontoAntec_Prc() As JoinCondition
            Get
                If _CapDescontoAntec_Prc_J Is Nothing Then
                    _CapDescontoAntec_Prc_J = TearOff.CapDescontoAntec_Prc()
                End If
                Return _CapDescontoAntec_Prc_J
            End Get
        End Property

        ''' <summary>
        ''' VB identifiers ignore case, so the lowercase prc in CapTaxaBol_prc is only spelling:
        ''' _CapTaxaBol_prc_J and _CapTaxaBol_Prc_J would name the same field. The string keys in
        ''' the tear-offs below do keep their case.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_prc() As JoinCondition
            Get
                If _CapTaxaBol_prc_J Is Nothing Then
                    _CapTaxaBol_prc_J = TearOff.CapTaxaBol_prc()
                End If
                Return _CapTaxaBol_prc_J
            End Get
        End Property


        ''' <summary>
        ''' CapDescontoCusta_prc is cached here under its own field. The ValDescontoCusta_prc
        ''' tear-off further down is a different member with a different key, and neither reads the
        ''' other.
        ''' </summary>
        Public ReadOnly Property CapDescontoCusta_prc() As JoinCondition
            Get
                If _CapDescontoCusta_prc_J Is Nothing Then
                    _CapDescontoCusta_prc_J = TearOff.CapDescontoCusta_prc()
                End If
                Return _CapDescontoCusta_prc_J
            End Get
        End Property


        ''' <summary>
        ''' This sale column is cached the same way as the instalment columns above. Each column has
        ''' its own field, so reading one never builds another.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_Ven() As JoinCondition
            Get
                If _ObraFiscal_Ven_J Is Nothing Then
                    _ObraFiscal_Ven_J = TearOff.ObraFiscal_Ven()
                End If
                Return _ObraFiscal_Ven_J
            End Get
        End Property

        Public ReadOnly Property ValorTot_Ven() As JoinCondition
            Get
                If _ValorTot_Ven_J Is Nothing Then
                    ' The stored condition belongs to this JoinClause instance. A second
                    ' JoinClause has its own fields, so it makes its own TearOff call for
                    ' ValorTot_Ven.
                    _ValorTot_Ven_J = TearOff.ValorTot_Ven()
                End If
                Return _ValorTot_Ven_J
            End Get
        End Property

        Public ReadOnly Property VlrVendLiq_Ven() As JoinCondition
            Get
                ' VlrVendLiq_Ven and ValorTot_Ven use separate fields and so separate cache slots.
                ' The order in which a caller reads them makes no difference to what each returns.
                If _VlrVendLiq_Ven_J Is Nothing Then
                    _VlrVendLiq_Ven_J = TearOff.VlrVendLiq_Ven()
                End If
                Return _VlrVendLiq_Ven_J
            End Get
        End Property
        ''' <summary>
        ''' The field name and the TearOff member must match this property. Copying the block for a
        ''' new column without renaming all three would return another column's cached condition.
        ''' </summary>
        Public ReadOnly Property ValorDeposito_Venda() As JoinCondition
            Get
                ' The _Venda suffix here differs from the _Ven used by neighbouring properties.
                ' The three identifiers must still agree with each other, not with the neighbours.
                If _ValorDeposito_Venda_J Is Nothing Then
                    _ValorDeposito_Venda_J = TearOff.ValorDeposito_Venda()
                End If
                Return _ValorDeposito_Venda_J
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_ven() As JoinCondition
            Get
                ' AntecipaJurosLinear_ven is built lazily like the rest, so code that never reads
                ' it never causes its TearOff call.
                If _AntecipaJurosLinear_ven_J Is Nothing Then
                    _AntecipaJurosLinear_ven_J = TearOff.AntecipaJurosLinear_ven()
                End If
                Return _AntecipaJurosLinear_ven_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_ven() As JoinCondition
            Get
                ' Each getter tests its field before touching TearOff, so TearOff is not consulted
                ' on later calls. A change in what that member returns only reaches JoinClause
                ' instances that have not yet read this property.
                If _PeriodoMesReajuste_ven_J Is Nothing Then
                    _PeriodoMesReajuste_ven_J = TearOff.PeriodoMesReajuste_ven()
                End If
                Return _PeriodoMesReajuste_ven_J
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_ven() As JoinCondition
            Get
                ' Three reads of ZerarCorrecaoNegativa_ven on one JoinClause give one TearOff call
                ' and three returns of the same object. A change made to it after the first read
                ' is therefore what the second and third reads see.
                If _ZerarCorrecaoNegativa_ven_J Is Nothing Then
                    _ZerarCorrecaoNegativa_ven_J = TearOff.ZerarCorrecaoNegativa_ven()
                End If
                Return _ZerarCorrecaoNegativa_ven_J
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_ven() As JoinCondition
            Get
                If _JuroAtrasoMensal_ven_J Is Nothing Then
                    _JuroAtrasoMensal_ven_J = TearOff.JuroAtrasoMensal_ven()
                End If
                Return _JuroAtrasoMensal_ven_J
            End Get
        End Property

        ''' <summary>
        ''' CapRepasse_Prc sits among the sale columns but is cached no differently. Its position in
        ''' the class has no effect on when it is built.
        ''' </summary>
        Public ReadOnly Property CapRepasse_Prc() As JoinCondition
            Get
                If _CapRepasse_Prc_J Is Nothing Then
                    _CapRepasse_Prc_J = TearOff.CapRepasse_Prc()
                End If
                Return _CapRepasse_Prc_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_ven() As JoinCondition
            Get
                If _CorrecaoCrescente_ven_J Is Nothing Then
                    _CorrecaoCrescente_ven_J = TearOff.CorrecaoCrescente_ven()
                End If
                Return _CorrecaoCrescente_ven_J
            End Get
        End Property


        ''' <summary>
        ''' Deposit columns follow the same first-read caching as the sale and instalment columns.
        ''' </summary>
        Public ReadOnly Property Data_Dep() As JoinCondition
            Get
                If _Data_Dep_J Is Nothing Then
                    _Data_Dep_J = TearOff.Data_Dep()
                End If
                Return _Data_Dep_J
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_ven() As JoinCondition
            Get
                If _SPEDPisCofins_ven_J Is Nothing Then
                    _SPEDPisCofins_ven_J = TearOff.SPEDPisCofins_ven()
                End If
                Return _SPEDPisCofins_ven_J
            End Get
        End Property


        Public ReadOnly Property ValProvisaoCurto_Ven() As JoinCondition
            Get
                ' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven each keep their own cache. Reading
                ' both gives two conditions and never one shared between them.
                If _ValProvisaoCurto_Ven_J Is Nothing Then
                    _ValProvisaoCurto_Ven_J = TearOff.ValProvisaoCurto_Ven()
                End If
                Return _ValProvisaoCurto_Ven_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_Ven() As JoinCondition
            Get
                If _ValProvisaoLongo_Ven_J Is Nothing Then
                    _ValProvisaoLongo_Ven_J = TearOff.ValProvisaoLongo_Ven()
                End If
                Return _ValProvisaoLongo_Ven_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_ven() As JoinCondition
            Get
                If _CorrecaoAtrasoPerson_ven_J Is Nothing Then
                    _CorrecaoAtrasoPerson_ven_J = TearOff.CorrecaoAtrasoPerson_ven()
                End If
                Return _CorrecaoAtrasoPerson_ven_J
            End Get
        End Property

        Public ReadOnly Property VlrPrincipal_PrcVenda() As JoinCondition
            Get
                ' VlrPrincipal_PrcVenda uses the PrcVenda suffix yet goes through the same caching
                ' as the _Ven and _Prc columns. The suffix plays no part in the logic.
                If _VlrPrincipal_PrcVenda_J Is Nothing Then
                    _VlrPrincipal_PrcVenda_J = TearOff.VlrPrincipal_PrcVenda()
                End If
                Return _VlrPrincipal_PrcVenda_J
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_prc() As JoinCondition
            Get
                If _PorcSegJuros_prc_J Is Nothing Then
                    _PorcSegJuros_prc_J = TearOff.PorcSegJuros_prc()
                End If
                Return _PorcSegJuros_prc_J
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_prc() As JoinCondition
            Get
                If _DataSegJuros_prc_J Is Nothing Then
                    _DataSegJuros_prc_J = TearOff.DataSegJuros_prc()
                End If
                Return _DataSegJuros_prc_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_prc() As JoinCondition
            Get
                ' A caller that reads PorcSegJuros_prc, DataSegJuros_prc and CarenciaAtraso_prc
                ' once each causes three TearOff calls. Reading the same three again adds no
                ' calls.
                If _CarenciaAtraso_prc_J Is Nothing Then
                    _CarenciaAtraso_prc_J = TearOff.CarenciaAtraso_prc()
                End If
                Return _CarenciaAtraso_prc_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As JoinCondition
            Get
                ' CarenciaAtrasoCorrecao_prc extends the name of CarenciaAtraso_prc, but the
                ' getters are unrelated. Each one tests and fills only the field named in it.
                If _CarenciaAtrasoCorrecao_prc_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_prc_J = TearOff.CarenciaAtrasoCorrecao_prc()
                End If
                Return _CarenciaAtrasoCorrecao_prc_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_prc() As JoinCondition
            Get
                If _CobrarJurosProRata_prc_J Is Nothing Then
                    _CobrarJurosProRata_prc_J = TearOff.CobrarJurosProRata_prc()
                End If
                Return _CobrarJurosProRata_prc_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_prc_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_prc_J = TearOff.CobrarJurosProRataPrimeiroMes_prc()
                End If
                Return _CobrarJurosProRataPrimeiroMes_prc_J
            End Get
        End Property

        Public ReadOnly Property StatusVenda_ven() As JoinCondition
            Get
                If _StatusVenda_ven_J Is Nothing Then
                    _StatusVenda_ven_J = TearOff.StatusVenda_ven()
                End If
                Return _StatusVenda_ven_J
            End Get
        End Property


        Public ReadOnly Property JurosAnual_ven() As JoinCondition
            Get
                If _JurosAnual_ven_J Is Nothing Then
                    _JurosAnual_ven_J = TearOff.JurosAnual_ven()
                End If
                Return _JurosAnual_ven_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_ven() As JoinCondition
            Get
                If _PeriodoMesJuros_ven_J Is Nothing Then
                    _PeriodoMesJuros_ven_J = TearOff.PeriodoMesJuros_ven()
                End If
                Return _PeriodoMesJuros_ven_J
            End Get
        End Property

        ''' <summary>
        ''' Long property names are used as they stand in the field and TearOff member names. A
        ''' rename must change all three together.
        ''' </summary>
        Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As JoinCondition
            Get
                If _ParcelaReceberExcluidaVendaCancelada_prc_J Is Nothing Then
                    _ParcelaReceberExcluidaVendaCancelada_prc_J = TearOff.ParcelaReceberExcluidaVendaCancelada_prc()
                End If
                Return _ParcelaReceberExcluidaVendaCancelada_prc_J
            End Get
        End Property

        Public ReadOnly Property VlrDistDescAntecipAVP() As JoinCondition
            Get
                ' VlrDistDescAntecipAVP has no table suffix at all. The getter does not depend on
                ' suffixes, only on the field and TearOff member it names.
                If _VlrDistDescAntecipAVP_J Is Nothing Then
                    _VlrDistDescAntecipAVP_J = TearOff.VlrDistDescAntecipAVP()
                End If
                Return _VlrDistDescAntecipAVP_J
            End Get
        End Property

        Public ReadOnly Property DataProrrogacao_Prc() As JoinCondition
            Get
                If _DataProrrogacao_Prc_J Is Nothing Then
                    _DataProrrogacao_Prc_J = TearOff.DataProrrogacao_Prc()
                End If
                Return _DataProrrogacao_Prc_J
            End Get
        End Property

        Public ReadOnly Property NumCtp_Prc() As JoinCondition
            Get
                If _NumCtp_Prc_J Is Nothing Then
                    _NumCtp_Prc_J = TearOff.NumCtp_Prc()
                End If
                Return _NumCtp_Prc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Prc() As JoinCondition
            Get
                ' DataCad_Prc and DataCadastro_prc look alike, but they stay different identifiers
                ' even with VB's case-insensitive matching, so each keeps its own field.
                If _DataCad_Prc_J Is Nothing Then
                    _DataCad_Prc_J = TearOff.DataCad_Prc()
                End If
                Return _DataCad_Prc_J
            End Get
        End Property


        Public ReadOnly Property DataIniPeriodoAluguel_Prc() As JoinCondition
            Get
                If _DataIniPeriodoAluguel_Prc_J Is Nothing Then
                    _DataIniPeriodoAluguel_Prc_J = TearOff.DataIniPeriodoAluguel_Prc()
                End If
                Return _DataIniPeriodoAluguel_Prc_J
            End Get
        End Property


        Public ReadOnly Property FechouVenda_prc() As JoinCondition
            Get
                If _FechouVenda_prc_J Is Nothing Then
                    ' FechouVenda_prc is cached like the date columns around it. The getter
                    ' involves only the field, the Nothing test and the TearOff call, so the
                    ' column's data type does not affect it.
                    _FechouVenda_prc_J = TearOff.FechouVenda_prc()
                End If
                Return _FechouVenda_prc_J
            End Get
        End Property

        Public ReadOnly Property DataCadastro_prc() As JoinCondition
            Get
                If _DataCadastro_prc_J Is Nothing Then
                    _DataCadastro_prc_J = TearOff.DataCadastro_prc()
                End If
                Return _DataCadastro_prc_J
            End Get
        End Property

        Public ReadOnly Property DataVisao_prc() As JoinCondition
            Get
                If _DataVisao_prc_J Is Nothing Then
                    ' DataVisao_prc is the last JoinClause property. A column added after it needs
                    ' its own backing field, a TearOff member of the same name, and this same
                    ' Nothing test.
                    _DataVisao_prc_J = TearOff.DataVisao_prc()
                End If
                Return _DataVisao_prc_J
            End Get
        End Property

        <ComVisible(False)> Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' This is the JoinParameter that every tear-off below reads from and adds to.
            ''' Conditions created here live in this clause's JoinConditions, not in the wrapper.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The clause is stored without a check. A Nothing clause only fails at the first
            ''' property read, when JoinConditions is dereferenced.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Lookups go through _clause each time a property is read. They therefore see
                ' whatever JoinConditions holds at that moment, including conditions added after
                ' this wrapper was built.
                Me._clause = clause
            End Sub

#Region "TearOff's"

            ''' <summary>
            ''' Each tear-off returns the condition already registered under its column name, or
            ''' creates and registers one. Repeated reads on the same clause therefore yield one
            ''' condition per column, not a new one each time.
            ''' </summary>
            Public ReadOnly Property Num_rrc() As JoinCondition
                Get
                    ' The literal used with ContainsKey, the literal used with the indexer, and
                    ' the first constructor argument are the same string. A rename has to change
                    ' all three, or the lookup will miss and another condition will be created for
                    ' the column.
                    If Me._clause.JoinConditions.ContainsKey("Num_rrc") Then
                        ' Nothing in this getter alters the collection between the ContainsKey
                        ' test and this indexer, so the key just found is the one read here.
                        Return Me._clause.JoinConditions("Num_rrc")
                    Else
                        ' New conditions start with Operand.Equal and the table name
                        ' "ReceberRecebidaParcelas". A caller that needs a different comparison
                        ' has to change it on the returned instance.
                        Dim where As JoinCondition = New JoinCondition("Num_rrc", _ReceberRecebidaParcelas.Parameters.Num_rrc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        ' The condition is registered before it is returned, so the object the
                        ' caller gets is the same one passed to AddJoinCondition. Later changes to
                        ' it act on that object.
                        Me._clause.AddJoinCondition(where)
                        ' Trace on an empty JoinConditions: the first read of Num_rrc fails
                        ' ContainsKey, then builds and registers a condition. If AddJoinCondition
                        ' stores it under "Num_rrc", a second read takes the ContainsKey branch
                        ' and returns that same object.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This uses the same find-or-create rule as Num_rrc, keyed on "Empresa_prc".
            ''' </summary>
            Public ReadOnly Property Empresa_prc() As JoinCondition
                Get
                    ' Num_rrc and Empresa_prc use different keys, so asking for both registers two
                    ' conditions, one per column.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_prc") Then
                        Return Me._clause.JoinConditions("Empresa_prc")
                    Else
                        ' The second argument comes from the Parameters of
                        ' _ReceberRecebidaParcelas. Every wrapper that builds an Empresa_prc
                        ' condition takes it from that source rather than from its own state.
                        Dim where As JoinCondition = New JoinCondition("Empresa_prc", _ReceberRecebidaParcelas.Parameters.Empresa_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Key strings keep their case, and "Obra_Prc" is spelled differently from the "_prc"
            ''' keys around it. Whether a lookup written as "Obra_prc" would still match depends on
            ''' how JoinConditions compares keys, so copy the exact spelling.
            ''' </summary>
            Public ReadOnly Property Obra_Prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obra_Prc") Then
                        Return Me._clause.JoinConditions("Obra_Prc")
                    Else
                        ' The arguments after the parameter (an empty string, False and Nothing)
                        ' are the same for every column in this region. A change to one of these
                        ' defaults has to be made in each property.
                        Dim where As JoinCondition = New JoinCondition("Obra_Prc", _ReceberRecebidaParcelas.Parameters.Obra_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This uses the same find-or-create rule, keyed on "NumVend_prc". The check is per
            ''' clause, so two TearOffJoinParameter wrappers over one JoinParameter share its
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property NumVend_prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumVend_prc") Then
                        Return Me._clause.JoinConditions("NumVend_prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumVend_prc", _ReceberRecebidaParcelas.Parameters.NumVend_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The value columns from here on all use Operand.Equal by default. Only the key, the
            ''' parameter and the name differ between them.
            ''' </summary>
            Public ReadOnly Property ValorCorrecao_prcVenda() As JoinCondition
                Get
                    ' ValorCorrecao_prcVenda is looked up by its full key. The test matches a
                    ' whole key, so the longer ValorCorrecaoAtr_prcVenda below is not found by it.
                    If Me._clause.JoinConditions.ContainsKey("ValorCorrecao_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorCorrecao_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorCorrecao_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorCorrecao_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorCorrecaoAtr_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorCorrecaoAtr_prcVenda")
                    Else
                        ' Building the Atr condition does not reuse the ValorCorrecao_prcVenda
                        ' entry. Each key gets its own JoinCondition with its own parameter.
                        Dim where As JoinCondition = New JoinCondition("ValorCorrecaoAtr_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorCorrecaoAtr_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorJurosParc_prcVenda() As JoinCondition
                Get
                    ' ValorJurosParc_prcVenda and ValorJuros_prcVenda are separate keys. Reading
                    ' both registers two conditions, and changing the operand on one leaves the
                    ' other at Equal.
                    If Me._clause.JoinConditions.ContainsKey("ValorJurosParc_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorJurosParc_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorJurosParc_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorJurosParc_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorMulta_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorMulta_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorMulta_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorMulta_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorMulta_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorJuros_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorJuros_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorJuros_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorJuros_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorJuros_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorAcres_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorAcres_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorAcres_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorAcres_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorAcres_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorDesconto_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorDesconto_prcVenda") Then
                        Return Me._clause.JoinConditions("ValorDesconto_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorDesconto_prcVenda", _ReceberRecebidaParcelas.Parameters.ValorDesconto_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property VlrDescAdiant_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlrDescAdiant_prcVenda") Then
                        Return Me._clause.JoinConditions("VlrDescAdiant_prcVenda")
                    Else
                        ' VlrDescAdiant_prcVenda is built only on first use. A JoinParameter that
                        ' is never asked for it holds no entry under that key from this getter.
                        Dim where As JoinCondition = New JoinCondition("VlrDescAdiant_prcVenda", _ReceberRecebidaParcelas.Parameters.VlrDescAdiant_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' This follows the same pattern for "ValDescontoCusta_prc". The Parameters member it
            ''' passes must exist on _ReceberRecebidaParcelas.Parameters, or the code will not
            ''' compile.
            ''' </summary>
            Public ReadOnly Property ValDescontoCusta_prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCusta_prc") Then
                        Return Me._clause.JoinConditions("ValDescontoCusta_prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoCusta_prc", _ReceberRecebidaParcelas.Parameters.ValDescontoCusta_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_prc() As JoinCondition
                Get
                    ' Read order does not matter here. Whichever of ValDescontoCusta_prc and
                    ' ValDescontoImposto_prc is read first adds its entry, and the other stays
                    ' absent until its own first read.
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoImposto_prc") Then
                        Return Me._clause.JoinConditions("ValDescontoImposto_prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoImposto_prc", _ReceberRecebidaParcelas.Parameters.ValDescontoImposto_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property VlCorrecaoEmb_prcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlCorrecaoEmb_prcVenda") Then
                        Return Me._clause.JoinConditions("VlCorrecaoEmb_prcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlCorrecaoEmb_prcVenda", _ReceberRecebidaParcelas.Parameters.VlCorrecaoEmb_prcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorResiduo_Prc() As JoinCondition
                Get
                    ' If JoinConditions already holds a "ValorResiduo_Prc" entry placed there by
                    ' an earlier caller, this getter returns it as found. It keeps whatever
                    ' operand that caller set instead of building one with Operand.Equal.
                    If Me._clause.JoinConditions.ContainsKey("ValorResiduo_Prc") Then
                        Return Me._clause.JoinConditions("ValorResiduo_Prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorResiduo_Prc", _ReceberRecebidaParcelas.Parameters.ValorResiduo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Valor_PrcVenda() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Valor_PrcVenda") Then
                        Return Me._clause.JoinConditions("Valor_PrcVenda")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Valor_PrcVenda", _ReceberRecebidaParcelas.Parameters.Valor_PrcVenda, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Tipo_Prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Tipo_Prc") Then
                        Return Me._clause.JoinConditions("Tipo_Prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Tipo_Prc", _ReceberRecebidaParcelas.Parameters.Tipo_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is keyed on "NumParc_prc". NumParcGer_prc below has its own key, so the two
            ''' never resolve to the same condition.
            ''' </summary>
            Public ReadOnly Property NumParc_prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumParc_prc") Then
                        Return Me._clause.JoinConditions("NumParc_prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumParc_prc", _ReceberRecebidaParcelas.Parameters.NumParc_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumParcGer_prc() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumParcGer_prc") Then
                        Return Me._clause.JoinConditions("NumParcGer_prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumParcGer_prc", _ReceberRecebidaParcelas.Parameters.NumParcGer_prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property IdxReaj_Prc() As JoinCondition
                Get
                    ' The find branch returns the stored object without re-creating it. An
                    ' "IdxReaj_Prc" entry therefore keeps its identity across every read through
                    ' any wrapper over this clause.
                    If Me._clause.JoinConditions.ContainsKey("IdxReaj_Prc") Then
                        Return Me._clause.JoinConditions("IdxReaj_Prc")
                    Else
                        Dim where As JoinCondition = New JoinCondition("IdxReaj_Prc", _ReceberRecebidaParcelas.Parameters.IdxReaj_Prc, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Sale-side columns such as Multa_ven are still created with the table name
            ''' "ReceberRecebidaParcelas" and the parameter from
            ''' _ReceberRecebidaParcelas.Parameters.
            ''' </summary>
            Public ReadOnly Property Multa_ven() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Multa_ven") Then
                        Return Me._clause.JoinConditions("Multa_ven")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Multa_ven", _ReceberRecebidaParcelas.Parameters.Multa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property MultaFracionada_ven() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("MultaFracionada_ven") Then
                        Return Me._clause.JoinConditions("MultaFracionada_ven")
                    Else
                        ' MultaFracionada_ven and Multa_ven share a prefix but not a key. Each has
                        ' its own entry and its own parameter from Parameters.
                        Dim where As JoinCondition = New JoinCondition("MultaFracionada_ven", _ReceberRecebidaParcelas.Parameters.MultaFracionada_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is the last tear-off in the region. A new column needs one property here that
            ''' keys, names and passes the parameter with the same identifier.
            ''' </summary>
            Public ReadOnly Property Juros_ven() As JoinCondition
                Get
                    ' Juros_ven is a separate key from ValorJuros_prcVenda and
                    ' ValorJurosParc_prcVenda. All three can be present in one JoinConditions at
                    ' once, each with its own condition.
                    If Me._clause.JoinConditions.ContainsKey("Juros_ven") Then
                        Return Me._clause.JoinConditions("Juros_ven")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Juros_ven", _ReceberRecebidaParcelas.Parameters.Juros_ven, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParcelas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
#End Region

        End Class

    End Class

#End Region

End Class
