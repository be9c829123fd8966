' Partial section of the _ItensNotaFiscalEntProduto entity that gives its nested
' JoinClause.TearOffJoinParameter one read-only JoinCondition property per column parameter, from
' PorcICMS_Infep through NaturezaCredito_infep. Each getter looks up its own name in the
' JoinConditions of the shared _clause and returns that entry if it is there. Otherwise it builds
' a new condition from the matching member of _ItensNotaFiscalEntProduto.Parameters, using the
' Equal operand and the literal ItensNotaFiscalEntProduto, and hands it to
' _clause.AddJoinCondition. Reading one of these properties therefore changes state: the first
' read alters the clause, and the order of first reads is the order in which conditions are added.
Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

#Region "Join Methods"
            Public ReadOnly Property PorcICMS_Infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Starts as Nothing, but both branches of the If assign it. The getter can
                    ' only return Nothing if the JoinConditions collection itself holds Nothing
                    ' under this key.
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' ContainsKey is tested before the indexer, so a missing key leads to creation
                    ' instead of a failed lookup. The key must equal the name passed to the
                    ' constructor below. Otherwise, if AddJoinCondition files conditions by that
                    ' name, this test never succeeds and every read builds and adds another
                    ' condition.
                    If _clause.JoinConditions.ContainsKey("PorcICMS_Infep") Then
                        ' Hit path: nothing is created or added, so repeated reads on the same
                        ' clause give back the entry stored for this key.
                        where = _clause.JoinConditions("PorcICMS_Infep")
                    Else
                        ' Arguments in order are the condition name, the column parameter from
                        ' Parameters, an empty string, the Equal operand, False, Nothing and the
                        ' entity literal. Only the first two vary between the properties of this
                        ' class section.
                        where = New Talledex.UAU.DAL.JoinCondition("PorcICMS_Infep", _ItensNotaFiscalEntProduto.Parameters.PorcICMS_Infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        ' Registering the new condition is a side effect of a getter. Even reading
                        ' the property just to inspect it, for example in a watch window, adds a
                        ' join condition to _clause.
                        _clause.AddJoinCondition(where)
                    End If
                    ' The same object is returned whether it was found or just created, so callers
                    ' cannot tell from the result whether this read changed the clause.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like PorcICMS_Infep, this name ends in Infep with a capital I, and the key, the
            ''' constructor name and the Parameters member are all spelled that way. A search for
            ''' the lowercase _infep ending that most properties use will not find it if the search
            ''' is case-sensitive.
            ''' </summary>
            Public ReadOnly Property PorcReduc_Infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("PorcReduc_Infep") Then
                        where = _clause.JoinConditions("PorcReduc_Infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcReduc_Infep", _ItensNotaFiscalEntProduto.Parameters.PorcReduc_Infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the third property here ending in _Infep with a capital I. Its name uses
            ''' Icms in mixed case, which differs from the uppercase ICMS in ValBaseICMSFrete_infep
            ''' and its neighbours, so the two are unrelated keys.
            ''' </summary>
            Public ReadOnly Property ValBaseIcms_Infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseIcms_Infep") Then
                        where = _clause.JoinConditions("ValBaseIcms_Infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseIcms_Infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseIcms_Infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From here on the names end in lowercase _infep. If the collection compares keys
            ''' case-sensitively, ValIcmsProd_infep and a differently cased spelling would be two
            ''' separate entries.
            ''' </summary>
            Public ReadOnly Property ValIcmsProd_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIcmsProd_infep") Then
                        where = _clause.JoinConditions("ValIcmsProd_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIcmsProd_infep", _ItensNotaFiscalEntProduto.Parameters.ValIcmsProd_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked trace on an empty clause: the first read of St_infep finds no key, builds a
            ''' condition named St_infep over Parameters.St_infep and adds it. A second read takes
            ''' the ContainsKey branch, provided AddJoinCondition stores the condition under its
            ''' name.
            ''' </summary>
            Public ReadOnly Property St_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("St_infep") Then
                        where = _clause.JoinConditions("St_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("St_infep", _ItensNotaFiscalEntProduto.Parameters.St_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If ClassFisc_infep is read before St_infep on a fresh clause, its AddJoinCondition
            ''' call happens first. The clause therefore receives conditions in first-read order,
            ''' not in the order the properties are declared.
            ''' </summary>
            Public ReadOnly Property ClassFisc_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ClassFisc_infep") Then
                        where = _clause.JoinConditions("ClassFisc_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ClassFisc_infep", _ItensNotaFiscalEntProduto.Parameters.ClassFisc_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The cache lives in whatever clause _clause refers to, so one ValOutras_infep
            ''' condition is shared by all code reading it through that same clause.
            ''' </summary>
            Public ReadOnly Property ValOutras_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValOutras_infep") Then
                        where = _clause.JoinConditions("ValOutras_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValOutras_infep", _ItensNotaFiscalEntProduto.Parameters.ValOutras_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Only the key is checked, so nothing here resets or validates an entry already stored
            ''' under ValIsenta_infep. Whatever the clause holds for that key is returned as is.
            ''' </summary>
            Public ReadOnly Property ValIsenta_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIsenta_infep") Then
                        where = _clause.JoinConditions("ValIsenta_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIsenta_infep", _ItensNotaFiscalEntProduto.Parameters.ValIsenta_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' When copying this block for another column, change all three name literals
            ''' (ContainsKey, indexer and constructor) plus the Parameters reference. Otherwise the
            ''' lookup and the stored name drift apart.
            ''' </summary>
            Public ReadOnly Property NCM_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NCM_infep") Then
                        where = _clause.JoinConditions("NCM_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NCM_infep", _ItensNotaFiscalEntProduto.Parameters.NCM_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The indexer on the hit path uses the same literal as ContainsKey. A typo in only one
            ''' of them would make the indexer fetch a different key from the one just tested.
            ''' </summary>
            Public ReadOnly Property CFOP_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CFOP_infep") Then
                        where = _clause.JoinConditions("CFOP_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CFOP_infep", _ItensNotaFiscalEntProduto.Parameters.CFOP_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' There is no setter, so the only state change this getter makes is the
            ''' AddJoinCondition call on a first read for a clause that has no CreditaIPI_infep
            ''' entry.
            ''' </summary>
            Public ReadOnly Property CreditaIPI_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CreditaIPI_infep") Then
                        where = _clause.JoinConditions("CreditaIPI_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CreditaIPI_infep", _ItensNotaFiscalEntProduto.Parameters.CreditaIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new condition always starts with Operand.Equal. An already stored
            ''' PorcReducIPI_infep entry keeps whatever operand it was built with, because this
            ''' getter does not touch it.
            ''' </summary>
            Public ReadOnly Property PorcReducIPI_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("PorcReducIPI_infep") Then
                        where = _clause.JoinConditions("PorcReducIPI_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcReducIPI_infep", _ItensNotaFiscalEntProduto.Parameters.PorcReducIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters is reached through the class name and the rest goes through _clause, so
            ''' building this condition needs no instance of the MustInherit outer class.
            ''' </summary>
            Public ReadOnly Property ValBaseIPI_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseIPI_infep") Then
                        where = _clause.JoinConditions("ValBaseIPI_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseIPI_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ValOutrasIPI_infep and then ValIsentaIPI_infep on a clause holding neither
            ''' adds two conditions in that order. Reading ValOutrasIPI_infep twice adds only one,
            ''' as long as AddJoinCondition keys it by name.
            ''' </summary>
            Public ReadOnly Property ValOutrasIPI_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValOutrasIPI_infep") Then
                        where = _clause.JoinConditions("ValOutrasIPI_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValOutrasIPI_infep", _ItensNotaFiscalEntProduto.Parameters.ValOutrasIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Precondition: _clause must be assigned before this is read. The getter dereferences
            ''' it without a check, which in Visual Basic fails with a NullReferenceException.
            ''' </summary>
            Public ReadOnly Property ValIsentaIPI_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIsentaIPI_infep") Then
                        where = _clause.JoinConditions("ValIsentaIPI_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIsentaIPI_infep", _ItensNotaFiscalEntProduto.Parameters.ValIsentaIPI_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last constructor argument is the literal ItensNotaFiscalEntProduto, not a value
            ''' taken from the class. Renaming the class would leave this property and its siblings
            ''' passing the old text.
            ''' </summary>
            Public ReadOnly Property ValFrete_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValFrete_infep") Then
                        where = _clause.JoinConditions("ValFrete_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValFrete_infep", _ItensNotaFiscalEntProduto.Parameters.ValFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.ValSeguro_infep is read only when a condition is created, and the getter
            ''' keeps no copy. The condition is built from whatever that member returns at the
            ''' moment of the first read.
            ''' </summary>
            Public ReadOnly Property ValSeguro_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValSeguro_infep") Then
                        where = _clause.JoinConditions("ValSeguro_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValSeguro_infep", _ItensNotaFiscalEntProduto.Parameters.ValSeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The DespAcess spelling is shared by the key, the condition name and the Parameters
            ''' member, and the ValBaseICMSDespAcess_infep group further down uses it too. Keep them
            ''' identical.
            ''' </summary>
            Public ReadOnly Property ValDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValDespAcess_infep") Then
                        where = _clause.JoinConditions("ValDespAcess_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValDespAcess_infep", _ItensNotaFiscalEntProduto.Parameters.ValDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Exceptions from the JoinCondition constructor or from AddJoinCondition propagate out
            ''' of the getter. Because the add comes after construction, a constructor failure
            ''' leaves the clause without a ValDesconto_infep entry.
            ''' </summary>
            Public ReadOnly Property ValDesconto_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValDesconto_infep") Then
                        where = _clause.JoinConditions("ValDesconto_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValDesconto_infep", _ItensNotaFiscalEntProduto.Parameters.ValDesconto_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This opens a group of four Frete properties. Each is keyed separately, so reading
            ''' ValBaseICMSFrete_infep adds nothing for the other three.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSFrete_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseICMSFrete_infep") Then
                        where = _clause.JoinConditions("ValBaseICMSFrete_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseICMSFrete_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseICMSFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The uppercase ICMS here differs from the mixed-case Icms in ValIcmsProd_infep. They
            ''' are different keys with different Parameters members, and neither getter finds the
            ''' other's entry.
            ''' </summary>
            Public ReadOnly Property ValICMSFrete_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValICMSFrete_infep") Then
                        where = _clause.JoinConditions("ValICMSFrete_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValICMSFrete_infep", _ItensNotaFiscalEntProduto.Parameters.ValICMSFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace with a clause already holding ValOutrasFrete_infep: ContainsKey is true, the
            ''' indexer returns that entry, and the Else branch with its New and AddJoinCondition is
            ''' skipped entirely.
            ''' </summary>
            Public ReadOnly Property ValOutrasFrete_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValOutrasFrete_infep") Then
                        where = _clause.JoinConditions("ValOutrasFrete_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValOutrasFrete_infep", _ItensNotaFiscalEntProduto.Parameters.ValOutrasFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because creation happens inside Get, merely mentioning ValIsentaFrete_infep while
            ''' building a query, without assigning anything, leaves an Equal condition on that
            ''' column parameter in the clause.
            ''' </summary>
            Public ReadOnly Property ValIsentaFrete_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIsentaFrete_infep") Then
                        where = _clause.JoinConditions("ValIsentaFrete_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIsentaFrete_infep", _ItensNotaFiscalEntProduto.Parameters.ValIsentaFrete_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This opens the Seguro group of four, built exactly like the Frete group. The names
            ''' differ only in the middle segment, so a copy that misses one occurrence would pair a
            ''' Seguro key with a Frete parameter.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSSeguro_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseICMSSeguro_infep") Then
                        where = _clause.JoinConditions("ValBaseICMSSeguro_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseICMSSeguro_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseICMSSeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The key tested, the key indexed and the constructed name must all read
            ''' ValICMSSeguro_infep, and the parameter must be Parameters.ValICMSSeguro_infep. All
            ''' four agree here.
            ''' </summary>
            Public ReadOnly Property ValICMSSeguro_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValICMSSeguro_infep") Then
                        where = _clause.JoinConditions("ValICMSSeguro_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValICMSSeguro_infep", _ItensNotaFiscalEntProduto.Parameters.ValICMSSeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The False and Nothing arguments are the same fixed values every property here
            ''' passes. Changing them in one getter would make that column's new conditions differ
            ''' from all the others.
            ''' </summary>
            Public ReadOnly Property ValOutrasSeguro_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValOutrasSeguro_infep") Then
                        where = _clause.JoinConditions("ValOutrasSeguro_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValOutrasSeguro_infep", _ItensNotaFiscalEntProduto.Parameters.ValOutrasSeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the clause already holds a ValIsentaSeguro_infep entry added by other code, this
            ''' getter returns it unchanged even if it was built with another parameter or operand,
            ''' because only the key is checked.
            ''' </summary>
            Public ReadOnly Property ValIsentaSeguro_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIsentaSeguro_infep") Then
                        where = _clause.JoinConditions("ValIsentaSeguro_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIsentaSeguro_infep", _ItensNotaFiscalEntProduto.Parameters.ValIsentaSeguro_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This starts the DespAcess group of four. Like the Frete and Seguro groups, each
            ''' member is an independent key in JoinConditions.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseICMSDespAcess_infep") Then
                        where = _clause.JoinConditions("ValBaseICMSDespAcess_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseICMSDespAcess_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseICMSDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading ValBaseICMSDespAcess_infep and then ValICMSDespAcess_infep on
            ''' an empty clause makes two AddJoinCondition calls, one per key, in that order.
            ''' </summary>
            Public ReadOnly Property ValICMSDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValICMSDespAcess_infep") Then
                        where = _clause.JoinConditions("ValICMSDespAcess_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValICMSDespAcess_infep", _ItensNotaFiscalEntProduto.Parameters.ValICMSDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' None of these getters removes an entry. After the first read of
            ''' ValOutrasDespAcess_infep, every later read on the same clause finds it, unless the
            ''' clause is emptied some other way.
            ''' </summary>
            Public ReadOnly Property ValOutrasDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValOutrasDespAcess_infep") Then
                        where = _clause.JoinConditions("ValOutrasDespAcess_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValOutrasDespAcess_infep", _ItensNotaFiscalEntProduto.Parameters.ValOutrasDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last of the DespAcess group. Like its three siblings, it differs from
            ''' the Frete and Seguro versions only in the name text, with the same Equal operand and
            ''' fixed arguments.
            ''' </summary>
            Public ReadOnly Property ValIsentaDespAcess_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValIsentaDespAcess_infep") Then
                        where = _clause.JoinConditions("ValIsentaDespAcess_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValIsentaDespAcess_infep", _ItensNotaFiscalEntProduto.Parameters.ValIsentaDespAcess_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseICMSSub_infep, ValICMSSub_infep and PorcICMSSub_infep form a group of three,
            ''' with no Outras or Isenta counterpart among these properties.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseICMSSub_infep") Then
                        where = _clause.JoinConditions("ValBaseICMSSub_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseICMSSub_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This name shares the ICMSSub segment with its neighbours, but the key is the whole
            ''' string. A clause holding only ValBaseICMSSub_infep still makes this getter create
            ''' its own condition.
            ''' </summary>
            Public ReadOnly Property ValICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValICMSSub_infep") Then
                        where = _clause.JoinConditions("ValICMSSub_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValICMSSub_infep", _ItensNotaFiscalEntProduto.Parameters.ValICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unlike PorcICMS_Infep at the top, this key ends in lowercase _infep. The two are
            ''' distinct entries with distinct Parameters members.
            ''' </summary>
            Public ReadOnly Property PorcICMSSub_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("PorcICMSSub_infep") Then
                        where = _clause.JoinConditions("PorcICMSSub_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcICMSSub_infep", _ItensNotaFiscalEntProduto.Parameters.PorcICMSSub_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter supplies only Equal for a new Tipo_infep condition. Any other comparison
            ''' has to come from code acting on what it returns.
            ''' </summary>
            Public ReadOnly Property Tipo_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("Tipo_infep") Then
                        where = _clause.JoinConditions("Tipo_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Tipo_infep", _ItensNotaFiscalEntProduto.Parameters.Tipo_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSTPis_infep and NumSTCofins_infep are fetched the same way, and reading one adds
            ''' only its own condition. A query on both needs both properties read.
            ''' </summary>
            Public ReadOnly Property NumSTPis_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumSTPis_infep") Then
                        where = _clause.JoinConditions("NumSTPis_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumSTPis_infep", _ItensNotaFiscalEntProduto.Parameters.NumSTPis_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a clause that already has NumSTPis_infep but not NumSTCofins_infep, reading this
            ''' property takes the Else branch and adds exactly one condition.
            ''' </summary>
            Public ReadOnly Property NumSTCofins_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumSTCofins_infep") Then
                        where = _clause.JoinConditions("NumSTCofins_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumSTCofins_infep", _ItensNotaFiscalEntProduto.Parameters.NumSTCofins_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This opens the credit group of six, three Pis and three Cofins. Each getter is keyed
            ''' on its full name, so the Pis and Cofins entries never collide.
            ''' </summary>
            Public ReadOnly Property ValBasePisCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBasePisCredito_infep") Then
                        where = _clause.JoinConditions("ValBasePisCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBasePisCredito_infep", _ItensNotaFiscalEntProduto.Parameters.ValBasePisCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Porc prefix is only text in the key. This getter passes
            ''' Parameters.PorcPisCredito_infep unchanged and does no arithmetic or range check on
            ''' any value.
            ''' </summary>
            Public ReadOnly Property PorcPisCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("PorcPisCredito_infep") Then
                        where = _clause.JoinConditions("PorcPisCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcPisCredito_infep", _ItensNotaFiscalEntProduto.Parameters.PorcPisCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' When AddJoinCondition keys by name, every read after the first on a given clause
            ''' returns the same registered entry. Code that reads ValPisCredito_infep in several
            ''' places then works with one condition, not several.
            ''' </summary>
            Public ReadOnly Property ValPisCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValPisCredito_infep") Then
                        where = _clause.JoinConditions("ValPisCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValPisCredito_infep", _ItensNotaFiscalEntProduto.Parameters.ValPisCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the Cofins counterpart of ValBasePisCredito_infep, with its own key and
            ''' Parameters member. The constructor arguments after the parameter are the same fixed
            ''' values.
            ''' </summary>
            Public ReadOnly Property ValBaseCofinsCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValBaseCofinsCredito_infep") Then
                        where = _clause.JoinConditions("ValBaseCofinsCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValBaseCofinsCredito_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseCofinsCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Lookup happens before creation, so on a clause where PorcCofinsCredito_infep is
            ''' already registered the JoinCondition constructor is not called at all.
            ''' </summary>
            Public ReadOnly Property PorcCofinsCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("PorcCofinsCredito_infep") Then
                        where = _clause.JoinConditions("PorcCofinsCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcCofinsCredito_infep", _ItensNotaFiscalEntProduto.Parameters.PorcCofinsCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ValPisCredito_infep and ValCofinsCredito_infep on a fresh clause adds two
            ''' conditions, one per key, in the order they are read.
            ''' </summary>
            Public ReadOnly Property ValCofinsCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValCofinsCredito_infep") Then
                        where = _clause.JoinConditions("ValCofinsCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValCofinsCredito_infep", _ItensNotaFiscalEntProduto.Parameters.ValCofinsCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last property. A further column would copy this block with a new key
            ''' literal in all three places and a matching Parameters member, and would join the
            ''' clause only when first read.
            ''' </summary>
            Public ReadOnly Property NaturezaCredito_infep() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NaturezaCredito_infep") Then
                        where = _clause.JoinConditions("NaturezaCredito_infep")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NaturezaCredito_infep", _ItensNotaFiscalEntProduto.Parameters.NaturezaCredito_infep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
#End Region

        End Class

    End Class

End Class
