' Hands out one JoinCondition per BoletoConfirmado column from the nested join-parameter class. It
' creates each condition on first use and reuses it after that. Every getter looks its column name
' up in the enclosing clause's JoinConditions collection and returns the stored condition if the
' name is there. If not, it builds a new condition from the matching member of Parameters,
' registers it through _clause.AddJoinCondition and returns it. Reading a property therefore
' changes the shared clause the first time, so the order of reads sets the order in which
' conditions reach AddJoinCondition.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _BoletoConfirmado
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Trace on an empty clause: the first read finds no "EspecieDoc_Bol" key, then builds,
            ''' registers and returns a condition. A second read takes the ContainsKey branch and
            ''' returns that same stored condition instead of building another.
            ''' </summary>
            Public ReadOnly Property EspecieDoc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The lookup key is the literal column name and must match the first
                    ' constructor argument below. Reuse depends on AddJoinCondition filing the
                    ' condition under that name; otherwise this check never succeeds, and every
                    ' read builds and registers another condition.
                    If _clause.JoinConditions.ContainsKey("EspecieDoc_Bol") Then
                        ' Reading only after ContainsKey returns True keeps the indexer from being
                        ' asked for a key that is absent.
                        where = _clause.JoinConditions("EspecieDoc_Bol")
                    Else
                        ' The arguments, in order, are the column name, the matching member of
                        ' Parameters, an empty string, Operand.Equal, False, Nothing and the
                        ' literal "BoletoConfirmado". Every getter in this class uses this shape
                        ' and differs only in the column name and the Parameters member.
                        where = New Talledex.UAU.DAL.JoinCondition("EspecieDoc_Bol", Parameters.EspecieDoc_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        ' Registering before returning is what lets the next read of this property
                        ' find the key. Without this step the caller would still get a condition,
                        ' but the clause would not know about it.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Both branches assign where before this line, so the result is either the
                    ' condition already in the clause or the one just created.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example on a fresh clause: reading EspecieDoc_Bol and then AgCodCed_Bol makes two
            ''' AddJoinCondition calls, in that order, one per distinct key.
            ''' </summary>
            Public ReadOnly Property AgCodCed_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("AgCodCed_Bol") Then
                        where = _clause.JoinConditions("AgCodCed_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AgCodCed_Bol", Parameters.AgCodCed_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property only to look at the condition still registers it on the clause
            ''' the first time. Code that merely inspects it therefore changes the join being built.
            ''' </summary>
            Public ReadOnly Property NossoNum_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NossoNum_Bol") Then
                        where = _clause.JoinConditions("NossoNum_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NossoNum_Bol", Parameters.NossoNum_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key "ValDesconto_Bol" appears in the ContainsKey check, the indexer read and the
            ''' constructor call. Renaming it means changing all three together, or reads stop
            ''' reusing the stored condition.
            ''' </summary>
            Public ReadOnly Property ValDesconto_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValDesconto_Bol") Then
                        where = _clause.JoinConditions("ValDesconto_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValDesconto_Bol", Parameters.ValDesconto_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no operand, so a condition created here always starts as
            ''' Operand.Equal.
            ''' </summary>
            Public ReadOnly Property ValDeducao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValDeducao_Bol") Then
                        where = _clause.JoinConditions("ValDeducao_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValDeducao_Bol", Parameters.ValDeducao_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.ValMoraMulta_Bol is read only on the creating branch. Once the condition
            ''' is stored, later reads return it without consulting Parameters again.
            ''' </summary>
            Public ReadOnly Property ValMoraMulta_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValMoraMulta_Bol") Then
                        where = _clause.JoinConditions("ValMoraMulta_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValMoraMulta_Bol", Parameters.ValMoraMulta_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A hit costs two lookups on JoinConditions (ContainsKey, then the indexer) and
            ''' constructs nothing. Only the miss path builds a condition or calls AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValAcrescimo_Bol") Then
                        where = _clause.JoinConditions("ValAcrescimo_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValAcrescimo_Bol", Parameters.ValAcrescimo_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' As in every getter here, the literal "BoletoConfirmado" is the last constructor
            ''' argument. It is the same for this column as for all the others.
            ''' </summary>
            Public ReadOnly Property ValCobrado_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValCobrado_Bol") Then
                        where = _clause.JoinConditions("ValCobrado_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValCobrado_Bol", Parameters.ValCobrado_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading ValDoc_Bol, ValCobrado_Bol and then ValDoc_Bol again on an empty
            ''' clause calls AddJoinCondition twice. The third read finds "ValDoc_Bol" already
            ''' present and returns the first condition.
            ''' </summary>
            Public ReadOnly Property ValDoc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValDoc_Bol") Then
                        where = _clause.JoinConditions("ValDoc_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValDoc_Bol", Parameters.ValDoc_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter never looks at the value behind Parameters.DataCorrecao_Bol. An unset or
            ''' empty parameter still yields a registered condition, and what becomes of it later is
            ''' outside this getter.
            ''' </summary>
            Public ReadOnly Property DataCorrecao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCorrecao_Bol") Then
                        where = _clause.JoinConditions("DataCorrecao_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCorrecao_Bol", Parameters.DataCorrecao_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A hit and a miss return the same type, so the caller cannot tell from the result
            ''' whether this read created the condition. Checking
            ''' _clause.JoinConditions.ContainsKey("UsoBanco_Bol") beforehand is the way to know.
            ''' </summary>
            Public ReadOnly Property UsoBanco_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsoBanco_Bol") Then
                        where = _clause.JoinConditions("UsoBanco_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsoBanco_Bol", Parameters.UsoBanco_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property name, key string and Parameters member all share the spelling
            ''' "ClienteVen_Bol". The getter relies on that match to find the condition it
            ''' registered earlier.
            ''' </summary>
            Public ReadOnly Property ClienteVen_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ClienteVen_Bol") Then
                        where = _clause.JoinConditions("ClienteVen_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ClienteVen_Bol", Parameters.ClienteVen_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' "Empresa_Bol" and the later "EmpresaPcb_bol" are different keys. The two never share
            ''' a stored condition, and reading one leaves the other unregistered.
            ''' </summary>
            Public ReadOnly Property Empresa_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_Bol") Then
                        where = _clause.JoinConditions("Empresa_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Empresa_Bol", Parameters.Empresa_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Both the lookup and the insert go through the same _clause instance, so they agree
            ''' on where conditions live. The miss branch builds from Parameters.ContaBanco_Bol.
            ''' </summary>
            Public ReadOnly Property ContaBanco_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ContaBanco_Bol") Then
                        where = _clause.JoinConditions("ContaBanco_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ContaBanco_Bol", Parameters.ContaBanco_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Else branch runs at most once per key for a given clause, as long as
            ''' AddJoinCondition files the condition under "BoletoParcial_Bol". After that, reads
            ''' are lookups only.
            ''' </summary>
            Public ReadOnly Property BoletoParcial_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("BoletoParcial_Bol") Then
                        where = _clause.JoinConditions("BoletoParcial_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BoletoParcial_Bol", Parameters.BoletoParcial_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On its first read on a clause, this getter registers a condition whose middle
            ''' arguments are an empty string, Operand.Equal, False and Nothing. Later reads return
            ''' that same entry.
            ''' </summary>
            Public ReadOnly Property LinhaDigitavel_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("LinhaDigitavel_Bol") Then
                        where = _clause.JoinConditions("LinhaDigitavel_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Handled exactly like every other column in this class. The getter has no
            ''' type-specific logic, so any typing comes from Parameters.DataEmis_Bol rather than
            ''' from here.
            ''' </summary>
            Public ReadOnly Property DataEmis_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataEmis_Bol") Then
                        where = _clause.JoinConditions("DataEmis_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataEmis_Bol", Parameters.DataEmis_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: on a clause that already holds DataEmis_Bol and DataGera_Bol, reading
            ''' DataGera_Bol adds nothing and returns the existing entry. Reading NumArq_Bol next
            ''' adds a third condition.
            ''' </summary>
            Public ReadOnly Property DataGera_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataGera_Bol") Then
                        where = _clause.JoinConditions("DataGera_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataGera_Bol", Parameters.DataGera_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registration happens inside a getter, so anything that evaluates this property also
            ''' adds the "NumArq_Bol" condition to the clause on first evaluation, including a
            ''' debugger watch.
            ''' </summary>
            Public ReadOnly Property NumArq_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumArq_Bol") Then
                        where = _clause.JoinConditions("NumArq_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumArq_Bol", Parameters.NumArq_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The existing-key branch touches neither Parameters nor the constructor. It allocates
            ''' nothing and leaves the clause as it was.
            ''' </summary>
            Public ReadOnly Property LocalPgto_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("LocalPgto_Bol") Then
                        where = _clause.JoinConditions("LocalPgto_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("LocalPgto_Bol", Parameters.LocalPgto_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' "Instrucao_Bol" is a separate key from "InstrucaoImp_Bol" further down. Reading one
            ''' never creates or returns the other's condition.
            ''' </summary>
            Public ReadOnly Property Instrucao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Instrucao_Bol") Then
                        where = _clause.JoinConditions("Instrucao_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Instrucao_Bol", Parameters.Instrucao_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a miss, the condition is built with Parameters.CampoLivre_Bol as its second
            ''' argument and Operand.Equal. On a hit, the getter returns the earlier instance
            ''' without altering it.
            ''' </summary>
            Public ReadOnly Property CampoLivre_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CampoLivre_Bol") Then
                        where = _clause.JoinConditions("CampoLivre_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CampoLivre_Bol", Parameters.CampoLivre_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Read order changes only the registration order. Reading DataVenc_Bol before
            ''' ValDiaAtraso_Bol hands DataVenc_Bol to AddJoinCondition first, but the set of
            ''' registered keys is the same either way.
            ''' </summary>
            Public ReadOnly Property DataVenc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataVenc_Bol") Then
                        where = _clause.JoinConditions("DataVenc_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataVenc_Bol", Parameters.DataVenc_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.ValDiaAtraso_Bol is used only when "ValDiaAtraso_Bol" is absent from the
            ''' clause.
            ''' </summary>
            Public ReadOnly Property ValDiaAtraso_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValDiaAtraso_Bol") Then
                        where = _clause.JoinConditions("ValDiaAtraso_Bol")
                    Else
                        ' The sixth argument is Nothing here, as in every getter. This class never
                        ' fills that position, so no condition it creates starts with anything
                        ' else there.
                        where = New Talledex.UAU.DAL.JoinCondition("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValMultaAtraso_Bol is distinct from ValMoraMulta_Bol above despite the similar name.
            ''' Each key has its own Parameters member and its own stored condition.
            ''' </summary>
            Public ReadOnly Property ValMultaAtraso_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValMultaAtraso_Bol") Then
                        where = _clause.JoinConditions("ValMultaAtraso_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If other code has already stored a condition under "InstrucaoImp_Bol", this getter
            ''' returns that one, whatever arguments it was built with, instead of building its own.
            ''' </summary>
            Public ReadOnly Property InstrucaoImp_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("InstrucaoImp_Bol") Then
                        where = _clause.JoinConditions("InstrucaoImp_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("InstrucaoImp_Bol", Parameters.InstrucaoImp_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The result is whatever JoinConditions holds for "StatusBanco_Bol" at the moment of
            ''' the read. If other code replaces that entry in the collection, the next read returns
            ''' the replacement.
            ''' </summary>
            Public ReadOnly Property StatusBanco_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("StatusBanco_Bol") Then
                        where = _clause.JoinConditions("StatusBanco_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("StatusBanco_Bol", Parameters.StatusBanco_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This key ends in lowercase "_bol", and the key string, constructor name and
            ''' Parameters member keep that form. A lookup spelled "_Bol" would find it only if the
            ''' collection compares keys without regard to case.
            ''' </summary>
            Public ReadOnly Property CedenteRemessa_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CedenteRemessa_bol") Then
                        where = _clause.JoinConditions("CedenteRemessa_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CedenteRemessa_bol", Parameters.CedenteRemessa_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The first read on a fresh clause runs the Else branch and registers a condition
            ''' named "EnviaPorEmail_bol". That read and every later read on the same clause return
            ''' that one condition.
            ''' </summary>
            Public ReadOnly Property EnviaPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("EnviaPorEmail_bol") Then
                        where = _clause.JoinConditions("EnviaPorEmail_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EnviaPorEmail_bol", Parameters.EnviaPorEmail_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEnvioPorEmail_bol is independent of DataReenvioPorEmail_bol below. Registering
            ''' one leaves the other's first read still on the creating branch.
            ''' </summary>
            Public ReadOnly Property DataEnvioPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataEnvioPorEmail_bol") Then
                        where = _clause.JoinConditions("DataEnvioPorEmail_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataEnvioPorEmail_bol", Parameters.DataEnvioPorEmail_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This class adds conditions to the collection that ContainsKey reads only through
            ''' Me._clause.AddJoinCondition. The getter never writes to JoinConditions directly.
            ''' </summary>
            Public ReadOnly Property TipoCobranca_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoCobranca_bol") Then
                        where = _clause.JoinConditions("TipoCobranca_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoCobranca_bol", Parameters.TipoCobranca_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: on a clause where DataEnvioPorEmail_bol has been read but this property has
            ''' not, the Else branch runs and adds a second condition. Reading this property again
            ''' then returns that second condition.
            ''' </summary>
            Public ReadOnly Property DataReenvioPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataReenvioPorEmail_bol") Then
                        where = _clause.JoinConditions("DataReenvioPorEmail_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataReenvioPorEmail_bol", Parameters.DataReenvioPorEmail_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key "EmpresaPcb_bol" differs from "Empresa_Bol" in both its text and the case of
            ''' its suffix. The two always resolve to separate conditions.
            ''' </summary>
            Public ReadOnly Property EmpresaPcb_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmpresaPcb_bol") Then
                        where = _clause.JoinConditions("EmpresaPcb_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EmpresaPcb_bol", Parameters.EmpresaPcb_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' When "NumPcb_bol" is already present, no condition is constructed and
                    ' AddJoinCondition is not called.
                    If _clause.JoinConditions.ContainsKey("NumPcb_bol") Then
                        where = _clause.JoinConditions("NumPcb_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumPcb_bol", Parameters.NumPcb_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Origem_bol is not the same as OrigemBoleto_bol further down. The keys differ, so
            ''' each has its own stored condition and Parameters member.
            ''' </summary>
            Public ReadOnly Property Origem_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Origem_bol") Then
                        where = _clause.JoinConditions("Origem_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Origem_bol", Parameters.Origem_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Agencia_bol is distinct from AgCodCed_Bol near the top. Reading one does not
            ''' register the other.
            ''' </summary>
            Public ReadOnly Property Agencia_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Agencia_bol") Then
                        where = _clause.JoinConditions("Agencia_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Agencia_bol", Parameters.Agencia_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter does not check Parameters.Convenio_bol before using it. Whatever that
            ''' member returns, Nothing included, goes straight into the new condition.
            ''' </summary>
            Public ReadOnly Property Convenio_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Convenio_bol") Then
                        where = _clause.JoinConditions("Convenio_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Convenio_bol", Parameters.Convenio_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Callers need not check which branch ran. After the read, the returned condition is
            ''' the one the clause holds under "TipoInsc_bol".
            ''' </summary>
            Public ReadOnly Property TipoInsc_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoInsc_bol") Then
                        where = _clause.JoinConditions("TipoInsc_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoInsc_bol", Parameters.TipoInsc_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The constructor arguments match those of every sibling getter, apart from the name
            ''' "CGC_bol" and Parameters.CGC_bol.
            ''' </summary>
            Public ReadOnly Property CGC_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CGC_bol") Then
                        where = _clause.JoinConditions("CGC_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CGC_bol", Parameters.CGC_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This key uses the uppercase "_Bol" suffix, unlike the lowercase keys around it. The
            ''' spelling must stay the same across the key check, the indexer and the constructor.
            ''' </summary>
            Public ReadOnly Property RegistroOnLine_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("RegistroOnLine_Bol") Then
                        where = _clause.JoinConditions("RegistroOnLine_Bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("RegistroOnLine_Bol", Parameters.RegistroOnLine_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A hit returns the earlier condition even if Parameters.OrigemBoleto_bol has changed
            ''' since. The stored condition is never rebuilt by this getter.
            ''' </summary>
            Public ReadOnly Property OrigemBoleto_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("OrigemBoleto_bol") Then
                        where = _clause.JoinConditions("OrigemBoleto_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("OrigemBoleto_bol", Parameters.OrigemBoleto_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: with DataAlt_bol registered on one clause, a read through a different
            ''' clause instance still creates a new condition. Lookup and insert both go through
            ''' this instance's _clause.
            ''' </summary>
            Public ReadOnly Property DataAlt_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_bol") Then
                        where = _clause.JoinConditions("DataAlt_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataAlt_bol", Parameters.DataAlt_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The first read on a clause registers the "Ididc_bol" condition, and later reads on
            ''' that clause return the stored one.
            ''' </summary>
            Public ReadOnly Property Ididc_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ididc_bol") Then
                        where = _clause.JoinConditions("Ididc_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Ididc_bol", Parameters.Ididc_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.BoletoBase64_bol is wrapped the same way as every other member. The
            ''' getter does nothing with the size or content of the value behind it.
            ''' </summary>
            Public ReadOnly Property BoletoBase64_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("BoletoBase64_bol") Then
                        where = _clause.JoinConditions("BoletoBase64_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BoletoBase64_bol", Parameters.BoletoBase64_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The constructor receives "IdUnicoIntermediario_bol" as its first argument. That is
            ''' the name the ContainsKey check depends on to find the condition again.
            ''' </summary>
            Public ReadOnly Property IdUnicoIntermediario_bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("IdUnicoIntermediario_bol") Then
                        where = _clause.JoinConditions("IdUnicoIntermediario_bol")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("IdUnicoIntermediario_bol", Parameters.IdUnicoIntermediario_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This last getter has the same shape as the first. A hit returns the stored condition
            ''' for "CodigoDeBarras_Bol"; a miss creates one with Operand.Equal, registers it on
            ''' _clause and returns it.
            ''' </summary>
            Public ReadOnly Property CodigoDeBarras_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodigoDeBarras_Bol") Then
                        where = _clause.JoinConditions("CodigoDeBarras_Bol")
                    Else
                        ' As with every miss in this class, the new condition exists in the clause
                        ' only after the AddJoinCondition call on the next line.
                        where = New Talledex.UAU.DAL.JoinCondition("CodigoDeBarras_Bol", Parameters.CodigoDeBarras_Bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
