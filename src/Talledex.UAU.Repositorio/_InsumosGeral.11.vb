' Lets callers get a join condition for any one column of _InsumosGeral, creating it on first use,
' and look up join clauses by alias through a proxy list. Each TearOffJoinParameter getter checks
' _clause.JoinConditions for a key equal to its own name. On a hit it returns the stored
' condition. On a miss it builds a new JoinCondition from the matching _InsumosGeral.Parameters
' member with the Equal operand, passes it to AddJoinCondition and returns it. Reading a getter
' therefore changes the clause the first time, and the order of first reads sets the order of
' AddJoinCondition calls. JoinsProxy extends ListJoinsParameter and wraps an entry found by alias
' in a new _InsumosGeral.JoinClause, or returns Nothing when the alias is absent.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Mapping
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Every getter below has the same find-or-create shape over the shared _clause, so
            ''' reading a property is not free of effects: the first read of a key leaves a new join
            ''' condition in the clause.
            ''' </summary>
            Public ReadOnly Property TPagto_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' This key literal, the literal in the indexer below and the first constructor
                    ' argument are the same string; keep all three equal when editing, or the
                    ' lookup and the name given to a new condition stop matching.
                    If Me._clause.JoinConditions.ContainsKey("TPagto_ins") Then
                        ' A stored condition comes back as it stands, with whatever state it
                        ' already has; this getter never resets it to the Equal operand or to the
                        ' Parameters descriptor.
                        Return Me._clause.JoinConditions("TPagto_ins")
                    Else
                        ' A new condition takes an empty string, the Equal operand, False,
                        ' Nothing and "InsumosGeral" without the leading underscore of this
                        ' class name. Only a condition created here gets these values; one
                        ' already in the clause is returned as it stands.
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TPagto_ins", _InsumosGeral.Parameters.TPagto_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        ' AddJoinCondition runs before the return, so the object handed back has
                        ' always been passed to the clause first and is never left detached.
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace on a clause with no conditions: the first read of Categ_ins misses, builds one
            ''' condition and adds it; a second read finds the key "Categ_ins" and returns the
            ''' stored entry without calling AddJoinCondition again.
            ''' </summary>
            Public ReadOnly Property Categ_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Categ_ins") Then
                        Return Me._clause.JoinConditions("Categ_ins")
                    Else
                        ' The second argument comes from the Parameters member whose name matches
                        ' the key, which ties the new condition to the Categ_ins column and to no
                        ' other.
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Categ_ins", _InsumosGeral.Parameters.Categ_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' G1G2_ins follows the same rule: the key, the constructor name and the Parameters
            ''' member all use the spelling "G1G2_ins", digits included.
            ''' </summary>
            Public ReadOnly Property G1G2_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("G1G2_ins") Then
                        Return Me._clause.JoinConditions("G1G2_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("G1G2_ins", _InsumosGeral.Parameters.G1G2_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' There is no setter, so a caller cannot put a different condition under "Cap_ins"
            ''' through this property; what is stored is whatever the clause already held or what
            ''' the first read built.
            ''' </summary>
            Public ReadOnly Property Cap_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Cap_ins") Then
                        Return Me._clause.JoinConditions("Cap_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cap_ins", _InsumosGeral.Parameters.Cap_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading Mao_ins only to see whether a condition exists still adds one on a miss; to
            ''' test for presence without changing the clause, check JoinConditions for the key
            ''' instead.
            ''' </summary>
            Public ReadOnly Property Mao_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Mao_ins") Then
                        Return Me._clause.JoinConditions("Mao_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Mao_ins", _InsumosGeral.Parameters.Mao_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' On a hit the key is looked up twice, once by ContainsKey and once by the indexer;
            ''' both use the same literal, so the indexer only runs after the check has passed.
            ''' </summary>
            Public ReadOnly Property Encargo_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Encargo_ins") Then
                        Return Me._clause.JoinConditions("Encargo_ins")
                    Else
                        ' The Equal operand is fixed in this constructor call and the getter takes
                        ' no arguments, so a condition with another comparison cannot be obtained
                        ' through this property.
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Encargo_ins", _InsumosGeral.Parameters.Encargo_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The lower-case c in "Tcompra_ins" is part of the key and of the Parameters member
            ''' name; a spelling that differs in case is a different string to the literals here.
            ''' </summary>
            Public ReadOnly Property Tcompra_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Tcompra_ins") Then
                        Return Me._clause.JoinConditions("Tcompra_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tcompra_ins", _InsumosGeral.Parameters.Tcompra_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Only the miss branch constructs a JoinCondition, so while the clause keeps the key
            ''' "NTVenc_ins", later reads do no construction and no AddJoinCondition call.
            ''' </summary>
            Public ReadOnly Property NTVenc_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NTVenc_ins") Then
                        Return Me._clause.JoinConditions("NTVenc_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NTVenc_ins", _InsumosGeral.Parameters.NTVenc_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' If the key is removed from the clause between reads, the next read of Tipo_ins takes
            ''' the miss branch again and adds a fresh condition built from the defaults, not the
            ''' one that was removed.
            ''' </summary>
            Public ReadOnly Property Tipo_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Tipo_ins") Then
                        Return Me._clause.JoinConditions("Tipo_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tipo_ins", _InsumosGeral.Parameters.Tipo_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The result on the hit path depends only on what the clause holds under
            ''' "NCompra_ins"; the getter does not check that this entry was built from
            ''' Parameters.NCompra_ins.
            ''' </summary>
            Public ReadOnly Property NCompra_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NCompra_ins") Then
                        Return Me._clause.JoinConditions("NCompra_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NCompra_ins", _InsumosGeral.Parameters.NCompra_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Callers decide the order of conditions added to the clause: reading DtVenc_ins
            ''' before DataCad_ins makes its AddJoinCondition call run first.
            ''' </summary>
            Public ReadOnly Property DtVenc_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DtVenc_ins") Then
                        Return Me._clause.JoinConditions("DtVenc_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtVenc_ins", _InsumosGeral.Parameters.DtVenc_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Hit returns the entry under "DataCad_ins"; miss builds a new Equal condition from
            ''' Parameters.DataCad_ins, adds it and returns it.
            ''' </summary>
            Public ReadOnly Property DataCad_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCad_ins") Then
                        Return Me._clause.JoinConditions("DataCad_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataCad_ins", _InsumosGeral.Parameters.DataCad_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The trailing argument is the same literal in every getter of this class, so
            ''' conditions built here differ only in their key and in the Parameters member they
            ''' use.
            ''' </summary>
            Public ReadOnly Property DataAlt_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_ins") Then
                        Return Me._clause.JoinConditions("DataAlt_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataAlt_ins", _InsumosGeral.Parameters.DataAlt_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UsrAlt_ins keeps the find-or-create rule: at most one AddJoinCondition call per
            ''' miss, and none while the clause still holds the key.
            ''' </summary>
            Public ReadOnly Property UsrAlt_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_ins") Then
                        Return Me._clause.JoinConditions("UsrAlt_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrAlt_ins", _InsumosGeral.Parameters.UsrAlt_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace for Anexos_ins on a clause that already holds that key: ContainsKey returns
            ''' True, the indexer returns the stored entry, and the Else branch with its constructor
            ''' never runs.
            ''' </summary>
            Public ReadOnly Property Anexos_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_ins") Then
                        Return Me._clause.JoinConditions("Anexos_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_ins", _InsumosGeral.Parameters.Anexos_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key "CodTipoNet_ins" mixes upper and lower case exactly as the property name;
            ''' copy it unchanged into the lookup, the indexer and the constructor when editing.
            ''' </summary>
            Public ReadOnly Property CodTipoNet_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodTipoNet_ins") Then
                        Return Me._clause.JoinConditions("CodTipoNet_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodTipoNet_ins", _InsumosGeral.Parameters.CodTipoNet_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CodDeprec_ins inside a loop is harmless after the first pass, since every
            ''' later read takes the hit branch and returns the same stored entry.
            ''' </summary>
            Public ReadOnly Property CodDeprec_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodDeprec_ins") Then
                        Return Me._clause.JoinConditions("CodDeprec_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodDeprec_ins", _InsumosGeral.Parameters.CodDeprec_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key ends in "_Ins" with a capital I, unlike most keys in this class; the lookup
            ''' literal, the constructor name and the Parameters member all keep that spelling.
            ''' </summary>
            Public ReadOnly Property CodGrupo_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodGrupo_Ins") Then
                        Return Me._clause.JoinConditions("CodGrupo_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodGrupo_Ins", _InsumosGeral.Parameters.CodGrupo_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Patrimonio_Ins also uses the capital-I suffix; a caller looking for it in
            ''' JoinConditions must use "Patrimonio_Ins" as written here.
            ''' </summary>
            Public ReadOnly Property Patrimonio_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Patrimonio_Ins") Then
                        Return Me._clause.JoinConditions("Patrimonio_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Patrimonio_Ins", _InsumosGeral.Parameters.Patrimonio_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Preco_ins builds its condition with the same Equal operand as the other columns; the
            ''' getter applies no different default for this column.
            ''' </summary>
            Public ReadOnly Property Preco_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Preco_ins") Then
                        Return Me._clause.JoinConditions("Preco_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Preco_ins", _InsumosGeral.Parameters.Preco_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The spelling "Dtcot_ins", with a lower-case c, is what both the lookup and the
            ''' constructor use, so it must match the Parameters member of the same name.
            ''' </summary>
            Public ReadOnly Property Dtcot_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Dtcot_ins") Then
                        Return Me._clause.JoinConditions("Dtcot_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Dtcot_ins", _InsumosGeral.Parameters.Dtcot_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Whether a Moeda_ins condition exists before the first read depends only on earlier
            ''' reads or on other code that added the key; this getter adds it only on a miss.
            ''' </summary>
            Public ReadOnly Property Moeda_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Moeda_ins") Then
                        Return Me._clause.JoinConditions("Moeda_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Moeda_ins", _InsumosGeral.Parameters.Moeda_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A hit on "PrecoImProd_ins" returns the stored condition even if a caller changed it
            ''' after an earlier read; the getter compares keys only, never condition contents.
            ''' </summary>
            Public ReadOnly Property PrecoImProd_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PrecoImProd_ins") Then
                        Return Me._clause.JoinConditions("PrecoImProd_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PrecoImProd_ins", _InsumosGeral.Parameters.PrecoImProd_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorServ_Ins keeps the capital-I suffix in its key; the hit and miss branches both
            ''' use that exact literal.
            ''' </summary>
            Public ReadOnly Property PorServ_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorServ_Ins") Then
                        Return Me._clause.JoinConditions("PorServ_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorServ_Ins", _InsumosGeral.Parameters.PorServ_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The miss branch runs three steps in a fixed order, build, add, return, so a caller
            ''' never sees a CapAplic_Ins condition that has not gone through AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property CapAplic_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapAplic_Ins") Then
                        Return Me._clause.JoinConditions("CapAplic_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapAplic_Ins", _InsumosGeral.Parameters.CapAplic_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' QtdeEstMin_Ins and QtdeEstMax_Ins are separate keys, so reading both adds two
            ''' independent conditions, one for each Parameters member.
            ''' </summary>
            Public ReadOnly Property QtdeEstMin_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("QtdeEstMin_Ins") Then
                        Return Me._clause.JoinConditions("QtdeEstMin_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("QtdeEstMin_Ins", _InsumosGeral.Parameters.QtdeEstMin_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' QtdeEstMax_Ins follows the same rule as its Min counterpart above, with its own key
            ''' literal and its own Parameters member.
            ''' </summary>
            Public ReadOnly Property QtdeEstMax_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("QtdeEstMax_Ins") Then
                        Return Me._clause.JoinConditions("QtdeEstMax_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("QtdeEstMax_Ins", _InsumosGeral.Parameters.QtdeEstMax_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key "CodLocArm_Ins" must match the Parameters member used in the constructor;
            ''' the getter relies on that name pairing and checks nothing else.
            ''' </summary>
            Public ReadOnly Property CodLocArm_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodLocArm_Ins") Then
                        Return Me._clause.JoinConditions("CodLocArm_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodLocArm_Ins", _InsumosGeral.Parameters.CodLocArm_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NCM_Ins follows the same shape: on a miss the new condition takes the Equal operand
            ''' and Parameters.NCM_Ins, and the hit branch returns the stored entry untouched.
            ''' </summary>
            Public ReadOnly Property NCM_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NCM_Ins") Then
                        Return Me._clause.JoinConditions("NCM_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NCM_Ins", _InsumosGeral.Parameters.NCM_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' IndUtilizacaoBem_ins is read like any other getter here; one lookup decides between
            ''' returning the stored entry and creating a new one.
            ''' </summary>
            Public ReadOnly Property IndUtilizacaoBem_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IndUtilizacaoBem_ins") Then
                        Return Me._clause.JoinConditions("IndUtilizacaoBem_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("IndUtilizacaoBem_ins", _InsumosGeral.Parameters.IndUtilizacaoBem_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CapEstorno_ins after the clause already holds the key returns that entry and
            ''' leaves the clause unchanged.
            ''' </summary>
            Public ReadOnly Property CapEstorno_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapEstorno_ins") Then
                        Return Me._clause.JoinConditions("CapEstorno_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapEstorno_ins", _InsumosGeral.Parameters.CapEstorno_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ControlaPrecoMeta_Ins keeps the capital-I suffix; the lookup, the indexer and the
            ''' constructor use that spelling identically.
            ''' </summary>
            Public ReadOnly Property ControlaPrecoMeta_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ControlaPrecoMeta_Ins") Then
                        Return Me._clause.JoinConditions("ControlaPrecoMeta_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ControlaPrecoMeta_Ins", _InsumosGeral.Parameters.ControlaPrecoMeta_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A miss for CapacTrabEquip_ins adds exactly one condition, since the constructor and
            ''' AddJoinCondition each run once on that branch.
            ''' </summary>
            Public ReadOnly Property CapacTrabEquip_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapacTrabEquip_ins") Then
                        Return Me._clause.JoinConditions("CapacTrabEquip_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapacTrabEquip_ins", _InsumosGeral.Parameters.CapacTrabEquip_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CodMarcPat_Ins and the other "Pat" keys near it are separate entries; reading one
            ''' does not create or change the others.
            ''' </summary>
            Public ReadOnly Property CodMarcPat_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodMarcPat_Ins") Then
                        Return Me._clause.JoinConditions("CodMarcPat_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodMarcPat_Ins", _InsumosGeral.Parameters.CodMarcPat_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ItemManutPat_Ins has the same two exits as every getter here: the stored entry on a
            ''' hit, the newly added condition on a miss.
            ''' </summary>
            Public ReadOnly Property ItemManutPat_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ItemManutPat_Ins") Then
                        Return Me._clause.JoinConditions("ItemManutPat_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ItemManutPat_Ins", _InsumosGeral.Parameters.ItemManutPat_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key "CodSubGrPat_Ins" keeps its mixed case; a lookup with a different spelling
            ''' is a different string to the literals here.
            ''' </summary>
            Public ReadOnly Property CodSubGrPat_Ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodSubGrPat_Ins") Then
                        Return Me._clause.JoinConditions("CodSubGrPat_Ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodSubGrPat_Ins", _InsumosGeral.Parameters.CodSubGrPat_Ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumApi_ins builds, on a miss, the same kind of Equal condition as the other columns,
            ''' from its own Parameters member.
            ''' </summary>
            Public ReadOnly Property NumApi_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumApi_ins") Then
                        Return Me._clause.JoinConditions("NumApi_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumApi_ins", _InsumosGeral.Parameters.NumApi_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The upper-case letters in "CEST_ins" are part of the key; the constructor and the
            ''' Parameters member use the same spelling.
            ''' </summary>
            Public ReadOnly Property CEST_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CEST_ins") Then
                        Return Me._clause.JoinConditions("CEST_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CEST_ins", _InsumosGeral.Parameters.CEST_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapTransacaoFin_ins and CategMovFin_ins below are independent keys, each added to
            ''' the clause only on its own first read.
            ''' </summary>
            Public ReadOnly Property CapTransacaoFin_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapTransacaoFin_ins") Then
                        Return Me._clause.JoinConditions("CapTransacaoFin_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CapTransacaoFin_ins", _InsumosGeral.Parameters.CapTransacaoFin_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CategMovFin_ins changes the clause only when the key is absent; on a hit it
            ''' returns the stored entry and nothing else happens.
            ''' </summary>
            Public ReadOnly Property CategMovFin_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_ins") Then
                        Return Me._clause.JoinConditions("CategMovFin_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CategMovFin_ins", _InsumosGeral.Parameters.CategMovFin_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcTolEntrega_ins is a percentage-named column, but its condition uses the same
            ''' Equal operand as the rest; a range test cannot be obtained through this getter.
            ''' </summary>
            Public ReadOnly Property PorcTolEntrega_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcTolEntrega_ins") Then
                        Return Me._clause.JoinConditions("PorcTolEntrega_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcTolEntrega_ins", _InsumosGeral.Parameters.PorcTolEntrega_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcTotPrecoUnit_ins and PorcTotPrecoUnitReducao_ins share a prefix but are separate
            ''' keys, so a lookup for one never returns the other's condition.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnit_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcTotPrecoUnit_ins") Then
                        Return Me._clause.JoinConditions("PorcTotPrecoUnit_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcTotPrecoUnit_ins", _InsumosGeral.Parameters.PorcTotPrecoUnit_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The last getter keeps the same find-or-create order as every earlier one: check the
            ''' key, return on a hit, otherwise build, add, then return.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcTotPrecoUnitReducao_ins") Then
                        Return Me._clause.JoinConditions("PorcTotPrecoUnitReducao_ins")
                    Else
                        Dim param As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcTotPrecoUnitReducao_ins", _InsumosGeral.Parameters.PorcTotPrecoUnitReducao_ins, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsumosGeral")
                        Me._clause.AddJoinCondition(param)

                        Return param
                    End If
                End Get
            End Property

        End Class

    End Class

#Region "JoinsProxy"

    ''' <summary>
    ''' ComVisible(False) keeps JoinsProxy hidden from COM clients even if the assembly itself is
    ''' exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' The constructor adds no setup of its own; whatever state the list needs comes from the
        ''' ListJoinsParameter constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Being Default, this property lets callers write proxy("alias") to get the typed join
        ''' clause for that alias.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _InsumosGeral.JoinClause
            Get
                ' Checking Contains first means an absent alias yields Nothing here, instead of
                ' whatever the base indexer would do on a miss.
                If Me.Contains(JoinedAlias) Then
                    ' MyBase is required: a plain Item(JoinedAlias) would call this property
                    ' itself and recurse. Each call also wraps the entry in a new JoinClause, so
                    ' two reads of the same alias return distinct wrapper objects.
                    Return New _InsumosGeral.JoinClause(MyBase.Item(JoinedAlias))

                Else
                    ' Callers must test for Nothing before chaining onto the result, or a missing
                    ' alias ends in a NullReferenceException at their call site.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
