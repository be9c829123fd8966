' Builds named join conditions for the PropostaParcelaRecebida table inside a join clause, and
' exposes join clauses by alias. Each property of TearOffJoinParameter first looks in
' _clause.JoinConditions for an entry under its own name. If one is there it returns it; if not,
' it creates a JoinCondition from the matching member of _PropostaParcelaRecebida.Parameters,
' registers it through AddJoinCondition and returns it. So reading a property is a lookup that can
' also add to the clause. JoinsProxy resolves an alias against its ListJoinsParameter base and
' wraps the stored entry in a JoinClause, or yields Nothing when the alias is unknown.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits SqlClientEntity
#Region "LinqToSql JoinClause"
    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Reading this property is not free of side effects: the first read on a clause
            ''' without an "EParte_ppr" entry registers a new condition. A debugger watch that
            ''' evaluates it changes the clause too.
            ''' </summary>
            Public ReadOnly Property EParte_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The early return stops a second condition for the same column from being
                    ' added when the clause already holds one under this name.
                    If _clause.JoinConditions.ContainsKey("EParte_ppr") Then Return _clause.JoinConditions("EParte_ppr")
                    ' Every property here builds its condition with the same shape: its own name,
                    ' the same-named member of _PropostaParcelaRecebida.Parameters, an empty
                    ' string, Operand.Equal, False, Nothing, and the table name
                    ' "PropostaParcelaRecebida".
                    Dim Right As New JoinCondition("EParte_ppr", _PropostaParcelaRecebida.Parameters.EParte_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The lookup key and the first constructor argument are the same literal, "Cap_ppr".
            ''' If you rename one, rename the other, or the existence check and the registered name
            ''' no longer agree.
            ''' </summary>
            Public ReadOnly Property Cap_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Cap_ppr") Then Return _clause.JoinConditions("Cap_ppr")
                    Dim Right As New JoinCondition("Cap_ppr", _PropostaParcelaRecebida.Parameters.Cap_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    ' The object returned is the same instance that was passed to AddJoinCondition
                    ' just above. This holds only on the path that creates it.
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Worked example: on a clause whose JoinConditions is empty, the first read of
            ''' ValorResiduo_ppr misses the key, builds one condition and adds it. Once
            ''' AddJoinCondition has stored it under "ValorResiduo_ppr", a second read takes the
            ''' early return and adds nothing.
            ''' </summary>
            Public ReadOnly Property ValorResiduo_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorResiduo_ppr") Then Return _clause.JoinConditions("ValorResiduo_ppr")
                    Dim Right As New JoinCondition("ValorResiduo_ppr", _PropostaParcelaRecebida.Parameters.ValorResiduo_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The comparison is Operand.Equal even though the column name suggests a date. No
            ''' range or inequality operand is chosen on any path of this getter.
            ''' </summary>
            Public ReadOnly Property DtCalReaj_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DtCalReaj_ppr") Then Return _clause.JoinConditions("DtCalReaj_ppr")
                    Dim Right As New JoinCondition("DtCalReaj_ppr", _PropostaParcelaRecebida.Parameters.DtCalReaj_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    ' Registration happens before the return, so the clause already contains the
                    ' condition by the time the caller receives it.
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The table argument is the literal "PropostaParcelaRecebida", without the leading
            ''' underscore of the enclosing class name. Keep it in this form when editing.
            ''' </summary>
            Public ReadOnly Property VlrDescAdiant_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlrDescAdiant_ppr") Then Return _clause.JoinConditions("VlrDescAdiant_ppr")
                    Dim Right As New JoinCondition("VlrDescAdiant_ppr", _PropostaParcelaRecebida.Parameters.VlrDescAdiant_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    ' The local variable is named Right. It is only a holder for the new condition
                    ' and is not tied to any join side chosen by this code.
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The "Conf" variant of VlCorrecaoAtr gets its own key, so it and VlCorrecaoAtr_ppr
            ''' can both be present in one clause as separate conditions.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoAtrConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecaoAtrConf_ppr") Then Return _clause.JoinConditions("VlCorrecaoAtrConf_ppr")
                    Dim Right As New JoinCondition("VlCorrecaoAtrConf_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecaoAtrConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The key "VlCorrecaoAtr_ppr" is a prefix of the key checked in VlCorrecaoAtrConf_ppr.
            ''' That is harmless because ContainsKey compares whole keys, not prefixes.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoAtr_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecaoAtr_ppr") Then Return _clause.JoinConditions("VlCorrecaoAtr_ppr")
                    Dim Right As New JoinCondition("VlCorrecaoAtr_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecaoAtr_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The parameter passed in is _PropostaParcelaRecebida.Parameters.CapCorrecaoAtr_ppr.
            ''' Each property uses the Parameters member whose name matches its own, and new
            ''' properties need to keep that pairing.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_ppr") Then Return _clause.JoinConditions("CapCorrecaoAtr_ppr")
                    Dim Right As New JoinCondition("CapCorrecaoAtr_ppr", _PropostaParcelaRecebida.Parameters.CapCorrecaoAtr_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' When conditions are added, they go into the clause in the order their properties are
            ''' first read. Reading CapJuros_ppr before CapCorrecao_ppr registers them in that
            ''' order.
            ''' </summary>
            Public ReadOnly Property CapJuros_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJuros_ppr") Then Return _clause.JoinConditions("CapJuros_ppr")
                    Dim Right As New JoinCondition("CapJuros_ppr", _PropostaParcelaRecebida.Parameters.CapJuros_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' A repeated read takes the early return, so the order a condition got on its first
            ''' read does not change later.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecao_ppr") Then Return _clause.JoinConditions("CapCorrecao_ppr")
                    Dim Right As New JoinCondition("CapCorrecao_ppr", _PropostaParcelaRecebida.Parameters.CapCorrecao_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The property is ReadOnly and exposes no way to remove or replace a registered
            ''' condition. Changing a condition that is already present has to happen on the
            ''' returned JoinCondition object.
            ''' </summary>
            Public ReadOnly Property CapMulta_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapMulta_ppr") Then Return _clause.JoinConditions("CapMulta_ppr")
                    Dim Right As New JoinCondition("CapMulta_ppr", _PropostaParcelaRecebida.Parameters.CapMulta_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Neither the property nor the lookup takes an argument, so on a given clause every
            ''' caller asking for CapJurosAtr_ppr is served the entry under the same key.
            ''' </summary>
            Public ReadOnly Property CapJurosAtr_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJurosAtr_ppr") Then Return _clause.JoinConditions("CapJurosAtr_ppr")
                    Dim Right As New JoinCondition("CapJurosAtr_ppr", _PropostaParcelaRecebida.Parameters.CapJurosAtr_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Without the ContainsKey check, each read would call AddJoinCondition again with a
            ''' fresh condition for the same column.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapAcrescimo_ppr") Then Return _clause.JoinConditions("CapAcrescimo_ppr")
                    Dim Right As New JoinCondition("CapAcrescimo_ppr", _PropostaParcelaRecebida.Parameters.CapAcrescimo_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The key string must be spelled exactly as in the check. "CapDesconto_ppr" and
            ''' "CapDescontoAntec_ppr" are separate entries even though one name starts with the
            ''' other.
            ''' </summary>
            Public ReadOnly Property CapDesconto_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDesconto_ppr") Then Return _clause.JoinConditions("CapDesconto_ppr")
                    Dim Right As New JoinCondition("CapDesconto_ppr", _PropostaParcelaRecebida.Parameters.CapDesconto_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The same Equal-operand construction is used for Anexos_ppr as for the numeric
            ''' columns. The getter makes no distinction by column type.
            ''' </summary>
            Public ReadOnly Property Anexos_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_ppr") Then Return _clause.JoinConditions("Anexos_ppr")
                    Dim Right As New JoinCondition("Anexos_ppr", _PropostaParcelaRecebida.Parameters.Anexos_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' If the clause already holds an entry for this key, whatever JoinCondition is stored
            ''' there is returned as is, with none of the constructor arguments below applied again.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoAntec_ppr") Then Return _clause.JoinConditions("CapDescontoAntec_ppr")
                    Dim Right As New JoinCondition("CapDescontoAntec_ppr", _PropostaParcelaRecebida.Parameters.CapDescontoAntec_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' VlJurosParcEmb_ppr and VlJurosParcEmbConf_ppr use separate keys, so reading both
            ''' yields two registered conditions, not one.
            ''' </summary>
            Public ReadOnly Property VlJurosParcEmb_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJurosParcEmb_ppr") Then Return _clause.JoinConditions("VlJurosParcEmb_ppr")
                    Dim Right As New JoinCondition("VlJurosParcEmb_ppr", _PropostaParcelaRecebida.Parameters.VlJurosParcEmb_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Lookup and construction both use "VlJurosParcEmbConf_ppr"; a typo in either literal
            ''' would make them refer to different entries.
            ''' </summary>
            Public ReadOnly Property VlJurosParcEmbConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJurosParcEmbConf_ppr") Then Return _clause.JoinConditions("VlJurosParcEmbConf_ppr")
                    Dim Right As New JoinCondition("VlJurosParcEmbConf_ppr", _PropostaParcelaRecebida.Parameters.VlJurosParcEmbConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Construction happens only on the miss path, so on a hit no new JoinCondition is
            ''' allocated and Parameters.VlCorrecaoEmb_ppr is not read.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmb_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecaoEmb_ppr") Then Return _clause.JoinConditions("VlCorrecaoEmb_ppr")
                    Dim Right As New JoinCondition("VlCorrecaoEmb_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecaoEmb_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The only link between this condition and the table is the final constructor
            ''' argument, "PropostaParcelaRecebida".
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmbConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecaoEmbConf_ppr") Then Return _clause.JoinConditions("VlCorrecaoEmbConf_ppr")
                    Dim Right As New JoinCondition("VlCorrecaoEmbConf_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecaoEmbConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Worked example: reading CapTaxaBol_ppr, then VlTaxaBol_ppr, then CapTaxaBol_ppr
            ''' again on a fresh clause adds two conditions. The third read finds the first key and
            ''' returns early.
            ''' </summary>
            Public ReadOnly Property CapTaxaBol_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapTaxaBol_ppr") Then Return _clause.JoinConditions("CapTaxaBol_ppr")
                    Dim Right As New JoinCondition("CapTaxaBol_ppr", _PropostaParcelaRecebida.Parameters.CapTaxaBol_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' As with its neighbours, the empty string third argument and the False and Nothing
            ''' arguments are passed unchanged. No property in this class varies them.
            ''' </summary>
            Public ReadOnly Property VlTaxaBol_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlTaxaBol_ppr") Then Return _clause.JoinConditions("VlTaxaBol_ppr")
                    Dim Right As New JoinCondition("VlTaxaBol_ppr", _PropostaParcelaRecebida.Parameters.VlTaxaBol_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' A caller that keeps the returned reference and reads the property again gets the
            ''' registered entry back. The code does not check whether that is the same object the
            ''' caller holds.
            ''' </summary>
            Public ReadOnly Property VlTaxaBolConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlTaxaBolConf_ppr") Then Return _clause.JoinConditions("VlTaxaBolConf_ppr")
                    Dim Right As New JoinCondition("VlTaxaBolConf_ppr", _PropostaParcelaRecebida.Parameters.VlTaxaBolConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The getter needs _clause to be set before it is read, because both the ContainsKey
            ''' check and AddJoinCondition go through it.
            ''' </summary>
            Public ReadOnly Property ValDescontoCusta_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoCusta_ppr") Then Return _clause.JoinConditions("ValDescontoCusta_ppr")
                    Dim Right As New JoinCondition("ValDescontoCusta_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoCusta_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The "Conf" suffix produces a key distinct from ValDescontoCusta_ppr, so the two are
            ''' tracked independently in JoinConditions.
            ''' </summary>
            Public ReadOnly Property ValDescontoCustaConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoCustaConf_ppr") Then Return _clause.JoinConditions("ValDescontoCustaConf_ppr")
                    Dim Right As New JoinCondition("ValDescontoCustaConf_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoCustaConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Three custa-related properties in this block, ValDescontoCusta_ppr,
            ''' ValDescontoCustaConf_ppr and CapDescontoCusta_ppr, each register under their own key
            ''' and never share a condition.
            ''' </summary>
            Public ReadOnly Property CapDescontoCusta_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCusta_ppr") Then Return _clause.JoinConditions("CapDescontoCusta_ppr")
                    Dim Right As New JoinCondition("CapDescontoCusta_ppr", _PropostaParcelaRecebida.Parameters.CapDescontoCusta_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Adding a column here means copying this getter whole: the check, the construction
            ''' with the matching Parameters member, the AddJoinCondition call and the return.
            ''' </summary>
            Public ReadOnly Property ValDescontoImposto_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoImposto_ppr") Then Return _clause.JoinConditions("ValDescontoImposto_ppr")
                    Dim Right As New JoinCondition("ValDescontoImposto_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoImposto_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The return on the hit path ends the getter before any construction, so on a hit
            ''' AddJoinCondition is not called.
            ''' </summary>
            Public ReadOnly Property ValDescontoImpostoConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoImpostoConf_ppr") Then Return _clause.JoinConditions("ValDescontoImpostoConf_ppr")
                    Dim Right As New JoinCondition("ValDescontoImpostoConf_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoImpostoConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' DataCad_ppr is compared with Operand.Equal like every other property here. This
            ''' getter sets no date tolerance or range.
            ''' </summary>
            Public ReadOnly Property DataCad_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_ppr") Then Return _clause.JoinConditions("DataCad_ppr")
                    Dim Right As New JoinCondition("DataCad_ppr", _PropostaParcelaRecebida.Parameters.DataCad_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The condition is named "CapRepasse_ppr" both for lookup and construction, keeping
            ''' the two in step.
            ''' </summary>
            Public ReadOnly Property CapRepasse_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapRepasse_ppr") Then Return _clause.JoinConditions("CapRepasse_ppr")
                    Dim Right As New JoinCondition("CapRepasse_ppr", _PropostaParcelaRecebida.Parameters.CapRepasse_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' NumeroBanco_ppr and ContaBanco_ppr are independent entries. Reading both adds two
            ''' conditions, each compared with Operand.Equal.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumeroBanco_ppr") Then Return _clause.JoinConditions("NumeroBanco_ppr")
                    Dim Right As New JoinCondition("NumeroBanco_ppr", _PropostaParcelaRecebida.Parameters.NumeroBanco_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' On the miss path exactly one AddJoinCondition call is made per read.
            ''' </summary>
            Public ReadOnly Property ContaBanco_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContaBanco_ppr") Then Return _clause.JoinConditions("ContaBanco_ppr")
                    Dim Right As New JoinCondition("ContaBanco_ppr", _PropostaParcelaRecebida.Parameters.ContaBanco_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The Parameters member is read only when a new condition has to be built, not when
            ''' the key is already present.
            ''' </summary>
            Public ReadOnly Property TipoSeguro_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoSeguro_ppr") Then Return _clause.JoinConditions("TipoSeguro_ppr")
                    Dim Right As New JoinCondition("TipoSeguro_ppr", _PropostaParcelaRecebida.Parameters.TipoSeguro_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The Price-related pair, ValorPrincipalPrice_ppr and ValorJurosPrice_ppr, are
            ''' separate keys with separate parameters and no shared state between them.
            ''' </summary>
            Public ReadOnly Property ValorPrincipalPrice_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorPrincipalPrice_ppr") Then Return _clause.JoinConditions("ValorPrincipalPrice_ppr")
                    Dim Right As New JoinCondition("ValorPrincipalPrice_ppr", _PropostaParcelaRecebida.Parameters.ValorPrincipalPrice_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The returned value is never Nothing on the miss path, because a fresh JoinCondition
            ''' is created before it is returned.
            ''' </summary>
            Public ReadOnly Property ValorJurosPrice_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorJurosPrice_ppr") Then Return _clause.JoinConditions("ValorJurosPrice_ppr")
                    Dim Right As New JoinCondition("ValorJurosPrice_ppr", _PropostaParcelaRecebida.Parameters.ValorJurosPrice_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' The key is long, but it is matched as a whole string. Shortening the property name
            ''' without also changing both literals leaves the lookup pointing at the old name.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_ppr") Then Return _clause.JoinConditions("CobrarJurosProRataPrimeiroMes_ppr")
                    Dim Right As New JoinCondition("CobrarJurosProRataPrimeiroMes_ppr", _PropostaParcelaRecebida.Parameters.CobrarJurosProRataPrimeiroMes_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoCondicional_ppr is one of three condicional-related entries: Cap, Val and
            ''' ValConf. Each gets its own condition.
            ''' </summary>
            Public ReadOnly Property CapDescontoCondicional_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCondicional_ppr") Then Return _clause.JoinConditions("CapDescontoCondicional_ppr")
                    Dim Right As New JoinCondition("CapDescontoCondicional_ppr", _PropostaParcelaRecebida.Parameters.CapDescontoCondicional_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' If this condition was already added through another route under the same key, this
            ''' getter returns that entry, not one built from Parameters.ValDescontoCondicional_ppr.
            ''' </summary>
            Public ReadOnly Property ValDescontoCondicional_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoCondicional_ppr") Then Return _clause.JoinConditions("ValDescontoCondicional_ppr")
                    Dim Right As New JoinCondition("ValDescontoCondicional_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoCondicional_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-register pattern. On a miss, the clause ends with one more entry,
            ''' keyed "ValDescontoCondicionalConf_ppr".
            ''' </summary>
            Public ReadOnly Property ValDescontoCondicionalConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDescontoCondicionalConf_ppr") Then Return _clause.JoinConditions("ValDescontoCondicionalConf_ppr")
                    Dim Right As New JoinCondition("ValDescontoCondicionalConf_ppr", _PropostaParcelaRecebida.Parameters.ValDescontoCondicionalConf_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

            ''' <summary>
            ''' NumMdrPreferencial_ppr follows the same construction as its neighbours, with
            ''' Operand.Equal and the "PropostaParcelaRecebida" table literal.
            ''' </summary>
            Public ReadOnly Property NumMdrPreferencial_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMdrPreferencial_ppr") Then Return _clause.JoinConditions("NumMdrPreferencial_ppr")
                    Dim Right As New JoinCondition("NumMdrPreferencial_ppr", _PropostaParcelaRecebida.Parameters.NumMdrPreferencial_ppr, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                    _clause.AddJoinCondition(Right)
                    Return Right
                End Get
            End Property

        End Class

    End class

    ''' <summary>
    ''' ComVisible(False) hides JoinsProxy from COM clients even if the assembly as a whole is
    ''' exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
      Inherits ListJoinsParameter

        ''' <summary>
        ''' Delegates entirely to the ListJoinsParameter constructor, so JoinsProxy adds no state of
        ''' its own beyond the base list.
        ''' </summary>
        Public Sub New()
             MyBase.New()
         End Sub

        ''' <summary>
        ''' Shadows hides the base class indexer for callers holding a JoinsProxy reference. A
        ''' caller that holds the object as ListJoinsParameter still reaches the base Item, not this
        ''' one.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The Contains check makes an unknown alias come back as Nothing, so callers must
                ' test the result before reading any TearOffJoinParameter property from it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is created on every call, so two lookups of the
                    ' same alias give two distinct wrapper objects around the same base entry.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returning Nothing covers both a missing alias and an empty list. Chaining a
                    ' property read straight onto the indexer then raises a
                    ' NullReferenceException.
                    Return Nothing 
                End If
            End Get
        End Property

    End Class
#End Region

    
End Class
