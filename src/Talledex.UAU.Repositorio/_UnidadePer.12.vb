' Builds equality join conditions, one per column of table UnidadePer, on demand, and registers
' each one in a shared join clause. Every read-only property of the nested TearOffJoinParameter
' class does the same thing. It looks up its column key in the clause's JoinConditions collection
' and returns the condition it finds. If the key is absent, it builds a condition from the
' matching Parameters member and hands it to AddJoinCondition. The clause referenced by _clause is
' the only state these getters share. Which conditions reach it, and in what order, follows which
' properties callers read and when. No getter takes arguments, and none removes or replaces a
' condition.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadePer
    Inherits SqlClientEntity

#Region " TearOffs "
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Returns the join condition for column Prod_unid of table UnidadePer, creating it
            ''' on first read. Reading this property changes state: the first read adds a
            ''' condition to the clause, so just touching it changes the join that gets built.
            ''' Every property below uses this same get-or-create pattern and differs only in
            ''' the column literal and the matching member of Parameters.
            ''' </summary>
            Public ReadOnly Property Prod_unid() As JoinCondition
                Get
                    ' e is declared with no initial value. Each branch of the If assigns it, so
                    ' the single Return at the end always sees a value set during this call.
                    Dim e As JoinCondition
                    ' The lookup key is the same literal passed as the condition name on the
                    ' creating line. Rename both together with exactly the same spelling, or a
                    ' later read may not find the condition this read created and would add
                    ' another one.
                    If Me._clause.JoinConditions.ContainsKey("Prod_unid") Then
                        ' A repeated read returns the stored condition instead of building a
                        ' new one, so reading the property twice does not add a second
                        ' condition for this column.
                        e = Me._clause.JoinConditions("Prod_unid")
                    Else
                        ' A new condition always starts with operand Equal and is bound to
                        ' table UnidadePer, and every property in this class passes the same
                        ' fixed values for the other arguments. The name literal, the
                        ' Parameters member and the table name must all refer to the same
                        ' column.
                        e = New JoinCondition("Prod_unid", Parameters.Prod_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        ' Adding before returning is what lets the next read take the lookup
                        ' branch. A condition that is returned but never added would not be
                        ' part of the clause.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' The create branch never returns Nothing. The lookup branch returns
                    ' whatever is stored under the key.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern for NumPer_unid. The key, the name and
            ''' Parameters.NumPer_unid must stay in step.
            ''' </summary>
            Public ReadOnly Property NumPer_unid() As JoinCondition
                Get
                    ' This getter has the same structure as Prod_unid. A diff against it should
                    ' show the name changed in five places: the property name, the two lookup
                    ' literals, the creation literal and the Parameters member.
                    Dim e As JoinCondition
                    ' Worked case: on a clause without "NumPer_unid", the first read gets False
                    ' here and takes the Else branch. A second read then finds the key that branch
                    ' added, gets True, and takes the lookup branch.
                    If Me._clause.JoinConditions.ContainsKey("NumPer_unid") Then
                        ' The stored condition is returned as it stands. Its operand, table and
                        ' parameter are not checked or reset, so a condition that other code added
                        ' under this key keeps whatever settings it was built with.
                        e = Me._clause.JoinConditions("NumPer_unid")
                    Else
                        ' Parameters.NumPer_unid is evaluated only on this branch. Once the key is
                        ' in the clause, later reads never consult Parameters again.
                        e = New JoinCondition("NumPer_unid", Parameters.NumPer_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        ' AddJoinCondition runs in the order callers first read the properties,
                        ' not in the order the properties are declared in this file.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Both paths end at this Return. The getter has no early exit.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern for Obra_unid.
            ''' </summary>
            Public ReadOnly Property Obra_unid() As JoinCondition
                Get
                    ' Obra_unid does not depend on any other property having been read before it.
                    ' Each getter works only with its own key.
                    Dim e As JoinCondition
                    ' If _clause is Nothing, this member access fails with a
                    ' NullReferenceException before anything is created or added.
                    If Me._clause.JoinConditions.ContainsKey("Obra_unid") Then
                        ' Only the key literal tells this getter apart from the previous ones. A
                        ' copy that kept "NumPer_unid" here would return the NumPer_unid condition
                        ' from a property named Obra_unid.
                        e = Me._clause.JoinConditions("Obra_unid")
                    Else
                        e = New JoinCondition("Obra_unid", Parameters.Obra_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern for Qtde_unid.
            ''' </summary>
            Public ReadOnly Property Qtde_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Worked case: on a clause holding neither key, reading Qtde_unid and then
                    ' Vendido_unid goes through the Else branch in both getters and adds two
                    ' conditions. Reading Qtde_unid again afterwards adds nothing.
                    If Me._clause.JoinConditions.ContainsKey("Qtde_unid") Then
                        e = Me._clause.JoinConditions("Qtde_unid")
                    Else
                        e = New JoinCondition("Qtde_unid", Parameters.Qtde_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern for Vendido_unid.
            ''' </summary>
            Public ReadOnly Property Vendido_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' This getter does no trimming or case change of its own. The literal is
                    ' handed to the collection exactly as written.
                    If Me._clause.JoinConditions.ContainsKey("Vendido_unid") Then
                        e = Me._clause.JoinConditions("Vendido_unid")
                    Else
                        e = New JoinCondition("Vendido_unid", Parameters.Vendido_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' This key is spelled with a capital U in "Unid", unlike most keys in this class.
            ''' Keep that spelling in the lookup, the stored name and the Parameters member.
            ''' </summary>
            Public ReadOnly Property Codigo_Unid() As JoinCondition
                Get
                    ' Visual Basic ignores case in member names, so a caller writing Codigo_unid
                    ' still reaches this property. The string key stays "Codigo_Unid" regardless.
                    Dim e As JoinCondition
                    ' The lookup uses "Codigo_Unid" exactly as the creating line does. Keep
                    ' the two literals identical.
                    If Me._clause.JoinConditions.ContainsKey("Codigo_Unid") Then
                        ' This is the same lookup as in the other getters. Only the capital U
                        ' makes the key differ in spelling from the lowercase pattern.
                        e = Me._clause.JoinConditions("Codigo_Unid")
                    Else
                        ' Parameters.Codigo_unid would bind the same member, because member names
                        ' are not case-sensitive in Visual Basic. The quoted name is a plain
                        ' string, though, and must keep the capital U.
                        e = New JoinCondition("Codigo_Unid", Parameters.Codigo_Unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Also spelled with a capital U in "Unid". The lookup literal and the creating
            ''' literal must match it exactly.
            ''' </summary>
            Public ReadOnly Property PorcentPr_Unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The getter asks the collection for exactly "PorcentPr_Unid". A condition
                    ' that other code stored as "PorcentPr_unid" may not be found here, and a read
                    ' would then add a second condition.
                    If Me._clause.JoinConditions.ContainsKey("PorcentPr_Unid") Then
                        e = Me._clause.JoinConditions("PorcentPr_Unid")
                    Else
                        e = New JoinCondition("PorcentPr_Unid", Parameters.PorcentPr_Unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C1_unid through C45_unid form a numbered series with identical bodies. A member
            ''' of the series must change the number in all three places: the lookup key, the
            ''' condition name and the Parameters member. A mismatch would either miss the
            ''' stored condition or bind the wrong column.
            ''' </summary>
            Public ReadOnly Property C1_unid() As JoinCondition
                Get
                    ' Searching for the quoted text "C1_unid" finds exactly the three literals in
                    ' this getter. It does not match "C10_unid" through "C19_unid", because the
                    ' underscore follows the 1 directly.
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C1_unid") Then
                        e = Me._clause.JoinConditions("C1_unid")
                    Else
                        ' Parameters.C1_unid must be the member for this same column. The rest
                        ' of the arguments match every other property here.
                        e = New JoinCondition("C1_unid", Parameters.C1_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: on a clause holding none of these keys, reading C1_unid, then C2_unid,
            ''' then C1_unid again calls AddJoinCondition twice. The third read takes the lookup
            ''' branch.
            ''' </summary>
            Public ReadOnly Property C2_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C2_unid") Then
                        e = Me._clause.JoinConditions("C2_unid")
                    Else
                        e = New JoinCondition("C2_unid", Parameters.C2_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C3_unid ignores whether C1_unid or C2_unid have been read. The numbered properties
            ''' do not depend on each other and can be read in any order.
            ''' </summary>
            Public ReadOnly Property C3_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C3_unid") Then
                        e = Me._clause.JoinConditions("C3_unid")
                    Else
                        e = New JoinCondition("C3_unid", Parameters.C3_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading C4_unid before C2_unid adds the C4_unid condition first, whatever the
            ''' declaration order in this file.
            ''' </summary>
            Public ReadOnly Property C4_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C4_unid") Then
                        e = Me._clause.JoinConditions("C4_unid")
                    Else
                        e = New JoinCondition("C4_unid", Parameters.C4_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' If a condition named "C5_unid" is already in the clause because other code added it
            ''' with different arguments, this getter returns it unchanged. Operand.Equal and the
            ''' table name are never applied to it.
            ''' </summary>
            Public ReadOnly Property C5_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C5_unid") Then
                        e = Me._clause.JoinConditions("C5_unid")
                    Else
                        e = New JoinCondition("C5_unid", Parameters.C5_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Once the key exists, this getter does not read Parameters.C6_unid again. The
            ''' condition keeps whatever it was built with on the first read.
            ''' </summary>
            Public ReadOnly Property C6_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C6_unid") Then
                        e = Me._clause.JoinConditions("C6_unid")
                    Else
                        e = New JoinCondition("C6_unid", Parameters.C6_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Being ReadOnly, this property cannot be assigned a different condition. It changes
            ''' the clause only on its first read.
            ''' </summary>
            Public ReadOnly Property C7_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C7_unid") Then
                        e = Me._clause.JoinConditions("C7_unid")
                    Else
                        e = New JoinCondition("C7_unid", Parameters.C7_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: a caller that reads C8_unid three times goes once through the Else
            ''' branch and twice through the lookup branch. The clause gains one condition, not
            ''' three.
            ''' </summary>
            Public ReadOnly Property C8_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C8_unid") Then
                        e = Me._clause.JoinConditions("C8_unid")
                    Else
                        e = New JoinCondition("C8_unid", Parameters.C8_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C9_unid is the last single-digit member. In the two-digit getters that follow, a
            ''' dropped digit would point at a single-digit key instead.
            ''' </summary>
            Public ReadOnly Property C9_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C9_unid") Then
                        e = Me._clause.JoinConditions("C9_unid")
                    Else
                        e = New JoinCondition("C9_unid", Parameters.C9_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' From C10_unid on the number has two digits. Check that the key, the name and the
            ''' Parameters member all carry the same number.
            ''' </summary>
            Public ReadOnly Property C10_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Lookup and creation both use "C10_unid". A near-duplicate such as
                    ' "C1_unid" here would return the wrong column's condition.
                    If Me._clause.JoinConditions.ContainsKey("C10_unid") Then
                        e = Me._clause.JoinConditions("C10_unid")
                    Else
                        ' Parameters.C10_unid, not Parameters.C1_unid. The series members
                        ' differ by a single character.
                        e = New JoinCondition("C10_unid", Parameters.C10_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Dropping one digit from "C11_unid" gives "C1_unid", a key another getter uses. That
            ''' typo would not fail; it would quietly share C1_unid's key.
            ''' </summary>
            Public ReadOnly Property C11_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C11_unid") Then
                        e = Me._clause.JoinConditions("C11_unid")
                    Else
                        e = New JoinCondition("C11_unid", Parameters.C11_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading C12_unid on a clause that already holds "C1_unid" and "C2_unid"
            ''' still takes the Else branch. Keys are matched as whole strings, so similar names do
            ''' not match.
            ''' </summary>
            Public ReadOnly Property C12_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C12_unid") Then
                        e = Me._clause.JoinConditions("C12_unid")
                    Else
                        e = New JoinCondition("C12_unid", Parameters.C12_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The getter does no checks of its own on Parameters.C13_unid. It passes the member
            ''' straight to the JoinCondition constructor.
            ''' </summary>
            Public ReadOnly Property C13_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C13_unid") Then
                        e = Me._clause.JoinConditions("C13_unid")
                    Else
                        e = New JoinCondition("C13_unid", Parameters.C13_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Because a read adds state, a debugger watch that evaluates C14_unid adds a condition
            ''' exactly as a caller would.
            ''' </summary>
            Public ReadOnly Property C14_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C14_unid") Then
                        e = Me._clause.JoinConditions("C14_unid")
                    Else
                        e = New JoinCondition("C14_unid", Parameters.C14_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' To test whether a C15_unid condition exists, check the clause's JoinConditions for
            ''' "C15_unid" directly. Reading this property creates the condition when it is absent.
            ''' </summary>
            Public ReadOnly Property C15_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C15_unid") Then
                        e = Me._clause.JoinConditions("C15_unid")
                    Else
                        e = New JoinCondition("C15_unid", Parameters.C15_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading C16_unid after C15_unid adds a second condition. No getter here removes or
            ''' replaces one, so through this class the clause only grows.
            ''' </summary>
            Public ReadOnly Property C16_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C16_unid") Then
                        e = Me._clause.JoinConditions("C16_unid")
                    Else
                        e = New JoinCondition("C16_unid", Parameters.C16_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Every getter here returns a JoinCondition, so callers can treat all 52 properties
            ''' the same way. The column is chosen by which property they read.
            ''' </summary>
            Public ReadOnly Property C17_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C17_unid") Then
                        e = Me._clause.JoinConditions("C17_unid")
                    Else
                        e = New JoinCondition("C17_unid", Parameters.C17_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: on a clause without these keys, reading C18_unid, then C17_unid, then
            ''' C18_unid adds C18_unid and then C17_unid. The third read returns the C18_unid
            ''' condition created by the first read.
            ''' </summary>
            Public ReadOnly Property C18_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C18_unid") Then
                        e = Me._clause.JoinConditions("C18_unid")
                    Else
                        e = New JoinCondition("C18_unid", Parameters.C18_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' "C19_unid" and "C1_unid" share a prefix but are different keys. Each needs its own
            ''' spelling in all three literals.
            ''' </summary>
            Public ReadOnly Property C19_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C19_unid") Then
                        e = Me._clause.JoinConditions("C19_unid")
                    Else
                        e = New JoinCondition("C19_unid", Parameters.C19_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for C20_unid. The number appears in the key, the name and the
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property C20_unid() As JoinCondition
                Get
                    ' The 20s begin here. "C2_unid" is the one-character-shorter key to watch for
                    ' when editing these literals.
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C20_unid") Then
                        e = Me._clause.JoinConditions("C20_unid")
                    Else
                        e = New JoinCondition("C20_unid", Parameters.C20_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading C21_unid touches only the "C21_unid" key. Reading one column never adds
            ''' another column's condition.
            ''' </summary>
            Public ReadOnly Property C21_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C21_unid") Then
                        e = Me._clause.JoinConditions("C21_unid")
                    Else
                        e = New JoinCondition("C21_unid", Parameters.C21_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' A caller who builds a join on C22_unid alone reads only this property. Every other
            ''' column stays out of the clause because its getter never runs.
            ''' </summary>
            Public ReadOnly Property C22_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C22_unid") Then
                        e = Me._clause.JoinConditions("C22_unid")
                    Else
                        e = New JoinCondition("C22_unid", Parameters.C22_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' On the lookup branch this getter makes no call to AddJoinCondition, so repeated
            ''' reads leave the clause as it was.
            ''' </summary>
            Public ReadOnly Property C23_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C23_unid") Then
                        e = Me._clause.JoinConditions("C23_unid")
                    Else
                        e = New JoinCondition("C23_unid", Parameters.C23_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The Parameters member must carry 24 as well. A getter that looked up "C24_unid" but
            ''' built from Parameters.C25_unid would store this column's name with another column's
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property C24_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C24_unid") Then
                        e = Me._clause.JoinConditions("C24_unid")
                    Else
                        e = New JoinCondition("C24_unid", Parameters.C24_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Each TearOffJoinParameter instance reads its own _clause field. A condition created
            ''' through one instance is found through another only if both refer to the same clause.
            ''' </summary>
            Public ReadOnly Property C25_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C25_unid") Then
                        e = Me._clause.JoinConditions("C25_unid")
                    Else
                        e = New JoinCondition("C25_unid", Parameters.C25_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: two instances that share one clause each read C26_unid. The first adds
            ''' the condition; the second finds "C26_unid" and returns the stored one.
            ''' </summary>
            Public ReadOnly Property C26_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C26_unid") Then
                        e = Me._clause.JoinConditions("C26_unid")
                    Else
                        e = New JoinCondition("C26_unid", Parameters.C26_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' A caller writing c27_UNID still reaches this getter, because member names are
            ''' case-insensitive. The key it uses stays "C27_unid".
            ''' </summary>
            Public ReadOnly Property C27_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C27_unid") Then
                        e = Me._clause.JoinConditions("C27_unid")
                    Else
                        e = New JoinCondition("C27_unid", Parameters.C27_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Nothing is cached in this object itself; each read asks the clause again. If other
            ''' code removes "C28_unid" from the clause, the next read creates a fresh condition.
            ''' </summary>
            Public ReadOnly Property C28_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C28_unid") Then
                        e = Me._clause.JoinConditions("C28_unid")
                    Else
                        e = New JoinCondition("C28_unid", Parameters.C28_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C29_unid closes the 20s. Like every getter here, it has no side effect besides the
            ''' possible add to the clause.
            ''' </summary>
            Public ReadOnly Property C29_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C29_unid") Then
                        e = Me._clause.JoinConditions("C29_unid")
                    Else
                        e = New JoinCondition("C29_unid", Parameters.C29_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for C30_unid.
            ''' </summary>
            Public ReadOnly Property C30_unid() As JoinCondition
                Get
                    ' The 30s follow the same pattern. "C3_unid" is the shorter key that a dropped
                    ' zero would produce.
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C30_unid") Then
                        e = Me._clause.JoinConditions("C30_unid")
                    Else
                        e = New JoinCondition("C30_unid", Parameters.C30_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The result depends only on what the clause holds under "C31_unid" at the moment of
            ''' the read. Other keys have no effect on it.
            ''' </summary>
            Public ReadOnly Property C31_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C31_unid") Then
                        e = Me._clause.JoinConditions("C31_unid")
                    Else
                        e = New JoinCondition("C31_unid", Parameters.C31_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: two reads of C32_unid with the key removed from the clause between them
            ''' both take the Else branch and add two separate conditions.
            ''' </summary>
            Public ReadOnly Property C32_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C32_unid") Then
                        e = Me._clause.JoinConditions("C32_unid")
                    Else
                        e = New JoinCondition("C32_unid", Parameters.C32_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Parameters.C33_unid and the constructor run before AddJoinCondition. If either
            ''' throws, nothing has been added and the next read tries again.
            ''' </summary>
            Public ReadOnly Property C33_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C33_unid") Then
                        e = Me._clause.JoinConditions("C33_unid")
                    Else
                        e = New JoinCondition("C33_unid", Parameters.C33_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' If AddJoinCondition throws, the exception leaves the getter before Return, and the
            ''' caller receives no condition.
            ''' </summary>
            Public ReadOnly Property C34_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C34_unid") Then
                        e = Me._clause.JoinConditions("C34_unid")
                    Else
                        e = New JoinCondition("C34_unid", Parameters.C34_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Reading C35_unid in a loop builds a condition only on the first pass. Every later
            ''' pass costs one lookup.
            ''' </summary>
            Public ReadOnly Property C35_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C35_unid") Then
                        e = Me._clause.JoinConditions("C35_unid")
                    Else
                        e = New JoinCondition("C35_unid", Parameters.C35_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The literal "UnidadePer" ties this condition to one table name. This property offers
            ''' no way to pick another table.
            ''' </summary>
            Public ReadOnly Property C36_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C36_unid") Then
                        e = Me._clause.JoinConditions("C36_unid")
                    Else
                        e = New JoinCondition("C36_unid", Parameters.C36_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Operand.Equal is fixed here as in every getter. This property offers no way to
            ''' choose another comparison.
            ''' </summary>
            Public ReadOnly Property C37_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C37_unid") Then
                        e = Me._clause.JoinConditions("C37_unid")
                    Else
                        e = New JoinCondition("C37_unid", Parameters.C37_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' On the lookup branch the returned condition's name is not compared with "C38_unid".
            ''' The getter relies on whatever is stored under that key.
            ''' </summary>
            Public ReadOnly Property C38_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C38_unid") Then
                        e = Me._clause.JoinConditions("C38_unid")
                    Else
                        e = New JoinCondition("C38_unid", Parameters.C38_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C39_unid ends the 30s. In the 40s that follow, "C4_unid" is the short key to keep
            ''' apart.
            ''' </summary>
            Public ReadOnly Property C39_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C39_unid") Then
                        e = Me._clause.JoinConditions("C39_unid")
                    Else
                        e = New JoinCondition("C39_unid", Parameters.C39_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for C40_unid.
            ''' </summary>
            Public ReadOnly Property C40_unid() As JoinCondition
                Get
                    ' Both lookup literals, the creation literal and Parameters.C40_unid all carry
                    ' 40.
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C40_unid") Then
                        e = Me._clause.JoinConditions("C40_unid")
                    Else
                        e = New JoinCondition("C40_unid", Parameters.C40_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case: on a clause holding none of them, reading C41_unid, C42_unid and
            ''' C43_unid once each adds three conditions, one per getter, in that order.
            ''' </summary>
            Public ReadOnly Property C41_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C41_unid") Then
                        e = Me._clause.JoinConditions("C41_unid")
                    Else
                        e = New JoinCondition("C41_unid", Parameters.C41_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Each read has its own local e. Nothing carries over between reads except what the
            ''' clause holds.
            ''' </summary>
            Public ReadOnly Property C42_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C42_unid") Then
                        e = Me._clause.JoinConditions("C42_unid")
                    Else
                        e = New JoinCondition("C42_unid", Parameters.C42_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' If the clause already holds "C43_unid", this getter never calls the JoinCondition
            ''' constructor.
            ''' </summary>
            Public ReadOnly Property C43_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C43_unid") Then
                        e = Me._clause.JoinConditions("C43_unid")
                    Else
                        e = New JoinCondition("C43_unid", Parameters.C43_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' C44_unid is the next-to-last member. Its key, its name and its Parameters member all
            ''' read 44.
            ''' </summary>
            Public ReadOnly Property C44_unid() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C44_unid") Then
                        e = Me._clause.JoinConditions("C44_unid")
                    Else
                        e = New JoinCondition("C44_unid", Parameters.C44_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Last member of the numbered series. This class defines no join condition beyond
            ''' C45_unid.
            ''' </summary>
            Public ReadOnly Property C45_unid() As JoinCondition
                Get
                    ' A column after C45_unid would need its own getter in this same shape and its
                    ' own Parameters member. No getter here reaches any other column.
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("C45_unid") Then
                        e = Me._clause.JoinConditions("C45_unid")
                    Else
                        ' Like every other property, this adds to the same shared clause on
                        ' first read. Reading all 52 properties would add 52 conditions to it.
                        e = New JoinCondition("C45_unid", Parameters.C45_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' The value returned is either the condition found under "C45_unid" or the one
                    ' just passed to AddJoinCondition.
                    Return e
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
