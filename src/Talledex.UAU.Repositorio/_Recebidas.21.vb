' Provides one read-only JoinCondition property per Recebidas name inside the nested
' JoinClause.TearOffJoinParameter class of _Recebidas. Each getter looks its own name literal up
' in Me._clause.JoinConditions and returns the stored condition when one is present. Otherwise it
' builds a JoinCondition from that literal and the Parameters member of the same name, registers
' it with AddJoinCondition and returns it. Every getter passes the same last five constructor
' arguments: an empty string, WhereParameter.Operand.Equal, False, Nothing and "Recebidas". The
' JoinConditions collection on Me._clause is the state all getters share. No getter depends on
' another having run, and the order of first reads sets the order of the AddJoinCondition calls.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

#Region "JoinParameter Members"

            ''' <summary>
            ''' Every property in this region follows the same create-once pattern. The first
            ''' read builds a JoinCondition and registers it on the clause, and later reads
            ''' return that same registered object. Reading a property is therefore not free of
            ''' side effects: touching it once, even only to inspect it, leaves a condition
            ''' attached to the clause.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The presence check and the add below are two separate steps with no lock
                    ' between them. Two concurrent first reads of the same property could both
                    ' see the key missing and both build a condition, so first reads must not
                    ' race.
                    If Me._clause.JoinConditions.ContainsKey("CapAcrescimo_Rec") Then
                        ' This returns the stored object itself. Any operand or value a caller
                        ' sets on it stays in the clause and is seen by every later read of
                        ' this property.
                        Return Me._clause.JoinConditions("CapAcrescimo_Rec")
                    Else
                        ' The name literal appears in the key check, the lookup and this
                        ' constructor. All three must stay identical. If they drift apart, the
                        ' check keeps missing and every read adds another condition instead of
                        ' reusing the first one.
                        Dim where As JoinCondition = New JoinCondition("CapAcrescimo_Rec", Parameters.CapAcrescimo_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Registration has to happen before the return. Without it, the next
                        ' read would miss the key and hand back a second, unattached
                        ' condition, and values set on the first one would never reach the
                        ' clause.
                        Me._clause.AddJoinCondition(where)
                        ' The caller gets the same instance that was just registered, so
                        ' setting values on it affects the clause directly.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same create-once rule as the first property: the key, the lookup and the
            ''' constructor name must all read "CapDesconto_Rec".
            ''' </summary>
            Public ReadOnly Property CapDesconto_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The test uses nothing but the literal key, so whatever condition sits under
                    ' "CapDesconto_Rec" in JoinConditions is what this property returns, however
                    ' it got there.
                    If Me._clause.JoinConditions.ContainsKey("CapDesconto_Rec") Then
                        ' This indexed read runs only after ContainsKey has found the key, so it
                        ' does not ask for an entry the check just reported missing. The key is
                        ' looked up twice on this path, once to test and once to fetch.
                        Return Me._clause.JoinConditions("CapDesconto_Rec")
                    Else
                        ' Only the name literal and the Parameters member vary from getter to
                        ' getter. The empty string, Equal, False, Nothing and "Recebidas" are
                        ' passed unchanged by every getter in this class.
                        Dim where As JoinCondition = New JoinCondition("CapDesconto_Rec", Parameters.CapDesconto_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Worked example: starting from a clause with no conditions, the first
                        ' read adds one entry here. A second read of CapDesconto_Rec takes the If
                        ' branch, so JoinConditions still holds one entry.
                        Me._clause.AddJoinCondition(where)
                        ' Both branches return a reference to the same registered object from here
                        ' on, so comparing the results of two reads of CapDesconto_Rec by
                        ' reference gives True.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-or-create flow, keyed on "Anexos_Rec" and paired with
            ''' Parameters.Anexos_Rec. Each property reads only its own key and never registers a
            ''' condition for another name.
            ''' </summary>
            Public ReadOnly Property Anexos_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Rec") Then
                        Return Me._clause.JoinConditions("Anexos_Rec")
                    Else
                        ' The Parameters member is chosen by matching name. Passing a different
                        ' member here would register a condition under the Anexos_Rec key that
                        ' carries another name's parameter.
                        Dim where As JoinCondition = New JoinCondition("Anexos_Rec", Parameters.Anexos_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key shares its prefix with CapDesconto_Rec but is a different string, so the two
            ''' never satisfy each other's check. Reading only this property leaves CapDesconto_Rec
            ''' unregistered.
            ''' </summary>
            Public ReadOnly Property CapDescontoAntec_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoAntec_Rec") Then
                        ' Returns the existing CapDescontoAntec_Rec entry unchanged. The getter
                        ' never resets the operand or parameter on a condition it finds.
                        Return Me._clause.JoinConditions("CapDescontoAntec_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoAntec_Rec", Parameters.CapDescontoAntec_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' This is the only place in the getter that adds to the clause; the If
                        ' branch above reads JoinConditions without changing it.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property VlJurosParcEmb_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlJurosParcEmb_Rec") Then
                        Return Me._clause.JoinConditions("VlJurosParcEmb_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlJurosParcEmb_Rec", Parameters.VlJurosParcEmb_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Worked example: reading VlJurosParcEmb_Rec once and then
                        ' VlJurosParcEmbConf_Rec twice calls AddJoinCondition two times in total,
                        ' once per distinct key. The repeat read adds nothing.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Separate key from VlJurosParcEmb_Rec. Each gets its own registered condition,
            ''' and setting one never changes the other.
            ''' </summary>
            Public ReadOnly Property VlJurosParcEmbConf_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' A condition already held under VlJurosParcEmb_Rec does not satisfy this
                    ' test, because the key compared here is the longer Conf literal.
                    If Me._clause.JoinConditions.ContainsKey("VlJurosParcEmbConf_Rec") Then
                        Return Me._clause.JoinConditions("VlJurosParcEmbConf_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlJurosParcEmbConf_Rec", Parameters.VlJurosParcEmbConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "VlCorrecaoEmb_Rec". The first read is the only one that builds and
            ''' registers, and it pairs the condition with Parameters.VlCorrecaoEmb_Rec.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmb_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlCorrecaoEmb_Rec") Then
                        Return Me._clause.JoinConditions("VlCorrecaoEmb_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlCorrecaoEmb_Rec", Parameters.VlCorrecaoEmb_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of VlCorrecaoEmb_Rec. Both can be registered on the clause at the
            ''' same time, each under its own key.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoEmbConf_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlCorrecaoEmbConf_Rec") Then
                        Return Me._clause.JoinConditions("VlCorrecaoEmbConf_Rec")
                    Else
                        ' Built with the Conf literal and Parameters.VlCorrecaoEmbConf_Rec, not
                        ' the plain VlCorrecaoEmb_Rec member, so the two conditions carry
                        ' different parameters as well as different keys.
                        Dim where As JoinCondition = New JoinCondition("VlCorrecaoEmbConf_Rec", Parameters.VlCorrecaoEmbConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapTaxaBol_Rec follows the shared lookup-or-create flow. Nothing in this getter
            ''' depends on whether the VlTaxaBol properties around it have been read.
            ''' </summary>
            Public ReadOnly Property CapTaxaBol_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapTaxaBol_Rec") Then
                        Return Me._clause.JoinConditions("CapTaxaBol_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapTaxaBol_Rec", Parameters.CapTaxaBol_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Example order: reading CapTaxaBol_Rec, then VlTaxaBol_Rec, then
                        ' CapTaxaBol_Rec again makes two AddJoinCondition calls, in that
                        ' first-read order.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Paired with VlTaxaBolConf_Rec below only by name. This getter tests and registers
            ''' the plain "VlTaxaBol_Rec" key alone.
            ''' </summary>
            Public ReadOnly Property VlTaxaBol_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' When the key is present the getter returns here, before any constructor
                    ' call, so repeat reads build no JoinCondition at all.
                    If Me._clause.JoinConditions.ContainsKey("VlTaxaBol_Rec") Then
                        Return Me._clause.JoinConditions("VlTaxaBol_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlTaxaBol_Rec", Parameters.VlTaxaBol_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of VlTaxaBol_Rec, with its own key and its own registered condition.
            ''' </summary>
            Public ReadOnly Property VlTaxaBolConf_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VlTaxaBolConf_Rec") Then
                        Return Me._clause.JoinConditions("VlTaxaBolConf_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("VlTaxaBolConf_Rec", Parameters.VlTaxaBolConf_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Worked example: reading VlTaxaBol_Rec, VlTaxaBolConf_Rec, then
                        ' VlTaxaBol_Rec again leaves two entries. Only the first two reads reach
                        ' an AddJoinCondition call.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCtp_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCtp_Rec") Then
                        Return Me._clause.JoinConditions("NumCtp_Rec")
                    Else
                        ' The literal "NumCtp_Rec" becomes the condition's name and is also the
                        ' key later reads look for, so it serves as the identity of this condition
                        ' in the clause.
                        Dim where As JoinCondition = New JoinCondition("NumCtp_Rec", Parameters.NumCtp_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This property has no setter, so it can only return or create the OrigemCusta_Rec
            ''' condition. It never replaces one already in the clause.
            ''' </summary>
            Public ReadOnly Property OrigemCusta_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("OrigemCusta_Rec") Then
                        ' Returns whatever condition the clause holds under OrigemCusta_Rec. Only
                        ' the key is compared, not the condition's parameter or table argument.
                        Return Me._clause.JoinConditions("OrigemCusta_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("OrigemCusta_Rec", Parameters.OrigemCusta_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' From here on, most names end in lowercase "_rec" instead of "_Rec". Each literal
            ''' and Parameters member is spelled exactly as written, so keep the casing as it
            ''' is. Changing it here alone would leave the key check, the constructor and the
            ''' Parameters member out of step.
            ''' </summary>
            Public ReadOnly Property CobrarMulta_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarMulta_rec") Then
                        Return Me._clause.JoinConditions("CobrarMulta_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarMulta_rec", Parameters.CobrarMulta_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' After this call the clause holds the CobrarMulta_rec condition, so the
                        ' next read returns it from the If branch instead of reaching this line
                        ' again.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CobrarJurosAtr_rec and CobrarJurosProRata_rec further down are separate keys, so a
            ''' condition registered for one is not found by the other's check.
            ''' </summary>
            Public ReadOnly Property CobrarJurosAtr_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Reaching this fetch means the CobrarJurosAtr_rec key is already in the
                    ' clause, whether from an earlier read of this property or from other
                    ' registration under the same key.
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosAtr_rec") Then
                        Return Me._clause.JoinConditions("CobrarJurosAtr_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarJurosAtr_rec", Parameters.CobrarJurosAtr_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CobrarTxAdm_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarTxAdm_rec") Then
                        Return Me._clause.JoinConditions("CobrarTxAdm_rec")
                    Else
                        ' The condition takes Parameters.CobrarTxAdm_rec as it stands at the first
                        ' read. Later reads reuse that condition and do not evaluate the member
                        ' again.
                        Dim where As JoinCondition = New JoinCondition("CobrarTxAdm_rec", Parameters.CobrarTxAdm_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like each Cobrar getter, this one looks at no other key. Reading CobrarImposto_rec
            ''' alone adds exactly one entry the first time and none after.
            ''' </summary>
            Public ReadOnly Property CobrarImposto_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarImposto_rec") Then
                        Return Me._clause.JoinConditions("CobrarImposto_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarImposto_rec", Parameters.CobrarImposto_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarCorrecao_rec". This name is unrelated to the VlCorrecaoEmb keys
            ''' above despite the shared word, and each is looked up and registered on its own.
            ''' </summary>
            Public ReadOnly Property CobrarCorrecao_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarCorrecao_rec") Then
                        Return Me._clause.JoinConditions("CobrarCorrecao_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarCorrecao_rec", Parameters.CobrarCorrecao_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Example: three reads of CobrarCorrecao_rec construct one JoinCondition
                        ' and make one AddJoinCondition call. The second and third reads return
                        ' from the If branch.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same create-once flow for "CobrarCPMF_rec". The uppercase letters inside the name
            ''' are part of the literal and must appear the same way in the key, the lookup and the
            ''' constructor.
            ''' </summary>
            Public ReadOnly Property CobrarCPMF_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarCPMF_rec") Then
                        Return Me._clause.JoinConditions("CobrarCPMF_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarCPMF_rec", Parameters.CobrarCPMF_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' The first read passes Parameters.CobrarCPMF_rec into the new condition.
                        ' The getter reads that member only on this branch.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' RepassarLocador_rec is looked up and registered under its own literal. Its first
            ''' read calls AddJoinCondition once and returns that instance.
            ''' </summary>
            Public ReadOnly Property RepassarLocador_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RepassarLocador_rec") Then
                        Return Me._clause.JoinConditions("RepassarLocador_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RepassarLocador_rec", Parameters.RepassarLocador_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDescontoCusta_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCusta_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoCusta_rec")
                    Else
                        ' Built with Parameters.ValDescontoCusta_rec. The Conf member with the
                        ' same stem belongs to the next property, not this one.
                        Dim where As JoinCondition = New JoinCondition("ValDescontoCusta_rec", Parameters.ValDescontoCusta_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of ValDescontoCusta_rec, with its own key and condition. Reading one
            ''' never registers the other.
            ''' </summary>
            Public ReadOnly Property ValDescontoCustaConf_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The check looks for the full Conf literal, so a clause holding only
                    ' ValDescontoCusta_rec still misses here and takes the Else branch on first
                    ' read.
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCustaConf_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoCustaConf_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoCustaConf_rec", Parameters.ValDescontoCustaConf_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoCusta_rec is a third key in the CapDesconto family, after CapDesconto_Rec
            ''' and CapDescontoAntec_Rec, and it also differs from them in suffix case. Each is
            ''' registered separately.
            ''' </summary>
            Public ReadOnly Property CapDescontoCusta_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoCusta_rec") Then
                        Return Me._clause.JoinConditions("CapDescontoCusta_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoCusta_rec", Parameters.CapDescontoCusta_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoImposto_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoImposto_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoImposto_rec", Parameters.ValDescontoImposto_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Example: reading ValDescontoImposto_rec and then
                        ' ValDescontoImpostoConf_rec makes two AddJoinCondition calls, one here
                        ' and one in the next getter. A third read of either adds none.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of ValDescontoImposto_rec, under its own key.
            ''' </summary>
            Public ReadOnly Property ValDescontoImpostoConf_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoImpostoConf_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoImpostoConf_rec")
                    Else
                        ' Uses Parameters.ValDescontoImpostoConf_rec, the member whose name
                        ' matches this key, rather than the plain ValDescontoImposto_rec member.
                        Dim where As JoinCondition = New JoinCondition("ValDescontoImpostoConf_rec", Parameters.ValDescontoImpostoConf_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TotParcGrupo_rec follows the same flow. Nothing here groups it with other
            ''' conditions; it is one entry under one key, like every other property.
            ''' </summary>
            Public ReadOnly Property TotParcGrupo_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TotParcGrupo_rec") Then
                        ' Example: if TotParcGrupo_rec is the first property read on a fresh
                        ' clause, its AddJoinCondition call comes first, and later first reads
                        ' follow it in read order.
                        Return Me._clause.JoinConditions("TotParcGrupo_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TotParcGrupo_rec", Parameters.TotParcGrupo_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The suffix goes back to "_Rec" for this name and the next, then returns to
            ''' "_rec". Match the existing spelling of each name rather than a common pattern.
            ''' </summary>
            Public ReadOnly Property DataCad_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCad_Rec") Then
                        Return Me._clause.JoinConditions("DataCad_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataCad_Rec", Parameters.DataCad_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Once registered here, DataCad_Rec stays in JoinConditions for later
                        ' reads. No code in this class removes or replaces an entry.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DtJurosComJuros_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DtJurosComJuros_Rec") Then
                        ' On a repeat read the stored DtJurosComJuros_Rec condition comes back as
                        ' is, with no new object and no further call into the clause.
                        Return Me._clause.JoinConditions("DtJurosComJuros_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DtJurosComJuros_Rec", Parameters.DtJurosComJuros_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The check compares the whole key, so "Obs_rec" is not matched by a longer key that
            ''' merely starts with the same letters.
            ''' </summary>
            Public ReadOnly Property Obs_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obs_rec") Then
                        ' Returns the stored Obs_rec condition. The getter does not rebuild it,
                        ' even if Parameters.Obs_rec would now give something different.
                        Return Me._clause.JoinConditions("Obs_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Obs_rec", Parameters.Obs_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataIniPeriodoAluguel_rec is registered like the others. The condition's name, the
            ''' lookup key and the Parameters member all carry this one spelling.
            ''' </summary>
            Public ReadOnly Property DataIniPeriodoAluguel_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataIniPeriodoAluguel_rec") Then
                        Return Me._clause.JoinConditions("DataIniPeriodoAluguel_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataIniPeriodoAluguel_rec", Parameters.DataIniPeriodoAluguel_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Uppercase "_Rec" again amid lowercase names. The three literals in this getter
            ''' must keep this exact casing.
            ''' </summary>
            Public ReadOnly Property CapRepasse_Rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapRepasse_Rec") Then
                        Return Me._clause.JoinConditions("CapRepasse_Rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapRepasse_Rec", Parameters.CapRepasse_Rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Registers CapRepasse_Rec under its uppercase-suffix key. The lowercase
                        ' properties around it do not affect whether this key is found.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumeroBanco_rec and ContaBanco_rec below are separate keys. Reading one registers
            ''' only its own condition.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumeroBanco_rec") Then
                        ' Fetches the existing NumeroBanco_rec entry. On this path neither
                        ' Parameters nor the constructor is touched.
                        Return Me._clause.JoinConditions("NumeroBanco_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumeroBanco_rec", Parameters.NumeroBanco_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContaBanco_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContaBanco_rec") Then
                        Return Me._clause.JoinConditions("ContaBanco_rec")
                    Else
                        ' Paired with Parameters.ContaBanco_rec and, like every getter in this
                        ' class, with "Recebidas" as the final argument.
                        Dim where As JoinCondition = New JoinCondition("ContaBanco_rec", Parameters.ContaBanco_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumPcb_rec follows the same flow. Its first read is the only one that reaches
            ''' AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property NumPcb_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumPcb_rec") Then
                        Return Me._clause.JoinConditions("NumPcb_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumPcb_rec", Parameters.NumPcb_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataSegJuros_rec and the next property, PorcSegJuros_rec, share the SegJuros ending
            ''' but not a key, so each needs its own first read to be attached.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataSegJuros_rec") Then
                        Return Me._clause.JoinConditions("DataSegJuros_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataSegJuros_rec", Parameters.DataSegJuros_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcSegJuros_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcSegJuros_rec") Then
                        Return Me._clause.JoinConditions("PorcSegJuros_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcSegJuros_rec", Parameters.PorcSegJuros_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Worked example: reading DataSegJuros_rec and PorcSegJuros_rec once each,
                        ' then both again, leaves two entries in JoinConditions from two
                        ' AddJoinCondition calls.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtraso_rec is a prefix of the next key, CarenciaAtrasoCorrecao_rec, but the
            ''' check compares whole keys, so neither read satisfies the other.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_rec") Then
                        Return Me._clause.JoinConditions("CarenciaAtraso_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CarenciaAtraso_rec", Parameters.CarenciaAtraso_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_rec") Then
                        Return Me._clause.JoinConditions("CarenciaAtrasoCorrecao_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CarenciaAtrasoCorrecao_rec", Parameters.CarenciaAtrasoCorrecao_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' The Correcao condition is built from
                        ' Parameters.CarenciaAtrasoCorrecao_rec, a different member from the one
                        ' used for CarenciaAtraso_rec.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CobrarJurosProRata_rec" and paired with the Parameters member of that
            ''' exact name. The returned object is the clause's entry for this key alone.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRata_rec") Then
                        Return Me._clause.JoinConditions("CobrarJurosProRata_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarJurosProRata_rec", Parameters.CobrarJurosProRata_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TipoSeguro_rec uses the same flow. Nothing in the getter inspects the parameter's
            ''' value; it only pairs the member with the key.
            ''' </summary>
            Public ReadOnly Property TipoSeguro_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoSeguro_rec") Then
                        ' A found TipoSeguro_rec entry is returned without checking that its table
                        ' argument is still Recebidas, because only the key is compared.
                        Return Me._clause.JoinConditions("TipoSeguro_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoSeguro_rec", Parameters.TipoSeguro_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValorPrincipalPrice_rec and ValorJurosPrice_rec below end alike but are different
            ''' keys with different Parameters members.
            ''' </summary>
            Public ReadOnly Property ValorPrincipalPrice_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorPrincipalPrice_rec") Then
                        Return Me._clause.JoinConditions("ValorPrincipalPrice_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorPrincipalPrice_rec", Parameters.ValorPrincipalPrice_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorJurosPrice_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorJurosPrice_rec") Then
                        Return Me._clause.JoinConditions("ValorJurosPrice_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorJurosPrice_rec", Parameters.ValorJurosPrice_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Example: after ValorPrincipalPrice_rec and ValorJurosPrice_rec are each
                        ' read once, this line has run once and the previous getter's add has run
                        ' once, giving two entries.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Long key: the full "CobrarJurosProRataPrimeiroMes_rec" must match character for
            ''' character in all three places. It is distinct from CobrarJurosProRata_rec, so
            ''' each registers its own condition.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_rec") Then
                        Return Me._clause.JoinConditions("CobrarJurosProRataPrimeiroMes_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CobrarJurosProRataPrimeiroMes_rec", Parameters.CobrarJurosProRataPrimeiroMes_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        ' Returns the PrimeiroMes condition just added, which is a different
                        ' object from any condition registered by CobrarJurosProRata_rec.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapDescontoCondicional_rec is the last of the CapDesconto keys and, like the others,
            ''' is found only by a check on its complete literal.
            ''' </summary>
            Public ReadOnly Property CapDescontoCondicional_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Returns the stored CapDescontoCondicional_rec condition without checking its
                    ' contents. The key alone decides reuse.
                    If Me._clause.JoinConditions.ContainsKey("CapDescontoCondicional_rec") Then
                        Return Me._clause.JoinConditions("CapDescontoCondicional_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoCondicional_rec", Parameters.CapDescontoCondicional_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDescontoCondicional_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCondicional_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoCondicional_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoCondicional_rec", Parameters.ValDescontoCondicional_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
                        ' Registers ValDescontoCondicional_rec. The Conf property that follows
                        ' needs its own first read before the clause holds a condition for it.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of ValDescontoCondicional_rec. To add a column, copy one whole
            ''' getter and change all three name literals together, keeping the same table
            ''' argument.
            ''' </summary>
            Public ReadOnly Property ValDescontoCondicionalConf_rec() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The lookup uses the full Conf literal. A clause that holds only
                    ' ValDescontoCondicional_rec misses here, takes the Else branch and gains a
                    ' second entry.
                    If Me._clause.JoinConditions.ContainsKey("ValDescontoCondicionalConf_rec") Then
                        Return Me._clause.JoinConditions("ValDescontoCondicionalConf_rec")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDescontoCondicionalConf_rec", Parameters.ValDescontoCondicionalConf_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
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
