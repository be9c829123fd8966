' Exposes, for each column of the NotaFiscalEntTotalServico table, a read-only accessor that
' returns a JoinCondition bound to that column. Every accessor follows the same get-or-create
' path: it looks its column name up in _clause.JoinConditions, returns the stored condition if
' found, and otherwise builds one from the matching _NotaFiscalEntTotalServico.Parameters entry,
' registers it through _clause.AddJoinCondition and returns it. The shared state is the
' JoinConditions collection of _clause, keyed by column name. Merely reading an accessor adds that
' column's condition to the clause, so callers should read only the columns they mean to join on.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        Partial Public class TearOffJoinParameter

            ''' <summary>
            ''' Gives the join condition for ValTotServ_nfets, creating it on the first read and
            ''' returning the stored entry on every later read, so settings applied to it carry over
            ''' to later reads.
            ''' </summary>
            Public ReadOnly Property ValTotServ_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Example: on a clause with no conditions, the first read misses here, builds
                    ' the condition and leaves one entry under "ValTotServ_nfets". A second read
                    ' hits this check and returns that entry, so the count stays at one.
                    If _clause.JoinConditions.ContainsKey("ValTotServ_nfets") Then
                        return _clause.JoinConditions("ValTotServ_nfets")
                    Else
                        ' The arguments are the column name, its entry in
                        ' _NotaFiscalEntTotalServico.Parameters, an empty string, Operand.Equal,
                        ' False, Nothing and the table name. Every accessor in this class passes
                        ' the same trailing arguments; only the name and the parameter change.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValTotServ_nfets", _NotaFiscalEntTotalServico.Parameters.ValTotServ_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        ' The condition is registered before it is returned so the next read takes
                        ' the ContainsKey branch. Without this step, every read would build a
                        ' fresh condition, and changes made to an earlier one would not be seen by
                        ' later reads.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading this getter has a side effect: the first read adds a OrigemBaseCalcISS_nfets
            ''' condition to _clause. Even an inspection, such as a watch in a debugger, changes the
            ''' join.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The string checked here must stay identical to the one used in the indexer
                    ' and as the first constructor argument below. If they diverged, this check
                    ' would not find what earlier reads registered, and each read would create
                    ' another condition.
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcISS_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcISS_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValISS_nfets condition, created with the Equal operand. The property has
            ''' no setter and offers no way to pick another operand at creation.
            ''' </summary>
            Public ReadOnly Property ValISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValISS_nfets") Then
                        return _clause.JoinConditions("ValISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValISS_nfets", _NotaFiscalEntTotalServico.Parameters.ValISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfISS_nfets condition. Each accessor touches only its own key, so
            ''' reading this one does not register the other ISS columns.
            ''' </summary>
            Public ReadOnly Property DeduzirNfISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' If _clause is Nothing, this access throws a NullReferenceException before
                    ' any condition is built. The same holds for every accessor here.
                    If _clause.JoinConditions.ContainsKey("DeduzirNfISS_nfets") Then
                        return _clause.JoinConditions("DeduzirNfISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfISS_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcIRRF_nfets condition, looked up and stored under the literal
            ''' "PorcIRRF_nfets". Renaming the property alone leaves the key unchanged.
            ''' </summary>
            Public ReadOnly Property PorcIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcIRRF_nfets") Then
                        return _clause.JoinConditions("PorcIRRF_nfets")
                    Else
                        ' The parameter object comes from the shared
                        ' _NotaFiscalEntTotalServico.Parameters member for PorcIRRF_nfets. The
                        ' condition refers to that column's parameter rather than building a new
                        ' one.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.PorcIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the OrigemBaseCalcIRRF_nfets condition through the same lookup-or-register
            ''' path. A repeated read costs only a key check and an indexer access.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcIRRF_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcIRRF_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        ' The new condition is added only on this Else path. When the key already
                        ' exists, the clause is left untouched.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValIRRF_nfets condition. The first caller to read it fixes the parameter
            ''' and operand it starts with.
            ''' </summary>
            Public ReadOnly Property ValIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIRRF_nfets") Then
                        return _clause.JoinConditions("ValIRRF_nfets")
                    Else
                        ' The table name "NotaFiscalEntTotalServico" is passed as the last
                        ' argument, the same as in every other accessor of this tear-off.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.ValIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfIRRF_nfets condition. Reads in any order produce the same set of
            ''' keys, because each key is added at most once by this getter.
            ''' </summary>
            Public ReadOnly Property DeduzirNfIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DeduzirNfIRRF_nfets") Then
                        return _clause.JoinConditions("DeduzirNfIRRF_nfets")
                    Else
                        ' The condition is built only when the key is absent. Building it has no
                        ' effect on _clause until AddJoinCondition runs on the next line.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcPIS_nfets condition. This accessor and the other PIS accessors are
            ''' independent entries in JoinConditions.
            ''' </summary>
            Public ReadOnly Property PorcPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcPIS_nfets") Then
                        return _clause.JoinConditions("PorcPIS_nfets")
                    Else
                        ' The column name appears twice in this getter's lookups and once here.
                        ' All three occurrences must match for the cache check to work.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcPIS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the OrigemBaseCalcPIS_nfets condition, creating and registering it only when
            ''' JoinConditions has no entry under that name.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcPIS_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcPIS_nfets")
                    Else
                        ' Nothing and False are passed unchanged. This accessor adds no
                        ' column-specific option beyond the name and its parameter.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcPIS_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValPIS_nfets condition. Because the getter registers the condition itself,
            ''' a caller never needs to call AddJoinCondition separately for this column.
            ''' </summary>
            Public ReadOnly Property ValPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValPIS_nfets") Then
                        return _clause.JoinConditions("ValPIS_nfets")
                    Else
                        ' The parameter is read from _NotaFiscalEntTotalServico.Parameters at
                        ' creation time only. Later reads return the stored condition without
                        ' reading Parameters again.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValPIS_nfets", _NotaFiscalEntTotalServico.Parameters.ValPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfPIS_nfets condition. A read whose key is already present never
            ''' reaches the constructor, so no extra object is created.
            ''' </summary>
            Public ReadOnly Property DeduzirNfPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DeduzirNfPIS_nfets") Then
                        return _clause.JoinConditions("DeduzirNfPIS_nfets")
                    Else
                        ' The empty string and Operand.Equal are the same defaults every accessor
                        ' here supplies.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfPIS_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcCOFINS_nfets condition. The first read adds one entry to
            ''' _clause.JoinConditions; later reads return that entry.
            ''' </summary>
            Public ReadOnly Property PorcCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcCOFINS_nfets") Then
                        return _clause.JoinConditions("PorcCOFINS_nfets")
                    Else
                        ' The constructor receives the PorcCOFINS_nfets parameter from
                        ' _NotaFiscalEntTotalServico.Parameters. Mismatching the name and the
                        ' parameter would tie this key to another column.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the OrigemBaseCalcCOFINS_nfets condition through the shared check, create,
            ''' register and return sequence.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcCOFINS_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcCOFINS_nfets")
                    Else
                        ' "NotaFiscalEntTotalServico" is repeated literally here rather than
                        ' derived. A table rename would need the same edit in every accessor.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValCOFINS_nfets condition. The ContainsKey test runs first so an existing
            ''' entry is never replaced by a new one.
            ''' </summary>
            Public ReadOnly Property ValCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCOFINS_nfets") Then
                        return _clause.JoinConditions("ValCOFINS_nfets")
                    Else
                        ' This condition starts with the Equal operand, like all the COFINS
                        ' accessors.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.ValCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfCOFINS_nfets condition. Its key is independent of ValCOFINS_nfets
            ''' and PorcCOFINS_nfets, so each can be present without the others.
            ''' </summary>
            Public ReadOnly Property DeduzirNfCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DeduzirNfCOFINS_nfets") Then
                        return _clause.JoinConditions("DeduzirNfCOFINS_nfets")
                    Else
                        ' The object is created here and kept by _clause after the next line adds
                        ' it. It is also the value the caller receives.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcCSSL_nfets condition. The key string, the parameter member and the
            ''' property name all use the same spelling.
            ''' </summary>
            Public ReadOnly Property PorcCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcCSSL_nfets") Then
                        return _clause.JoinConditions("PorcCSSL_nfets")
                    Else
                        ' The condition is tied to the PorcCSSL_nfets entry of
                        ' _NotaFiscalEntTotalServico.Parameters, and its trailing arguments match
                        ' those of the other accessors.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.PorcCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the OrigemBaseCalcCSSL_nfets condition. Reading it twice leaves one entry, not
            ''' two.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcCSSL_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcCSSL_nfets")
                    Else
                        ' Construction happens only after the ContainsKey check has failed for
                        ' this exact string.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValCSSL_nfets condition. Any change made to the returned condition is
            ''' visible to later reads, which fetch the entry stored in _clause.
            ''' </summary>
            Public ReadOnly Property ValCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCSSL_nfets") Then
                        return _clause.JoinConditions("ValCSSL_nfets")
                    Else
                        ' The arguments follow the same order as every sibling: name, parameter,
                        ' empty string, Equal, False, Nothing, table name.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.ValCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfCSSL_nfets condition, registering it in _clause on the first
            ''' read.
            ''' </summary>
            Public ReadOnly Property DeduzirNfCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DeduzirNfCSSL_nfets") Then
                        return _clause.JoinConditions("DeduzirNfCSSL_nfets")
                    Else
                        ' Only the column name and its Parameters member differ from the other
                        ' CSSL accessors.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcINSS_nfets condition. The getter both queries and mutates
            ''' _clause.JoinConditions, so it is not a pure read.
            ''' </summary>
            Public ReadOnly Property PorcINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcINSS_nfets") Then
                        return _clause.JoinConditions("PorcINSS_nfets")
                    Else
                        ' The new condition uses the PorcINSS_nfets parameter and the fixed Equal
                        ' operand.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcINSS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the OrigemBaseCalcINSS_nfets condition through the lookup-or-register path
            ''' shared by every accessor here.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemBaseCalcINSS_nfets") Then
                        return _clause.JoinConditions("OrigemBaseCalcINSS_nfets")
                    Else
                        ' Built once per clause: after AddJoinCondition, the key check above
                        ' returns the stored entry instead.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcINSS_nfets", _NotaFiscalEntTotalServico.Parameters.OrigemBaseCalcINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValINSS_nfets condition. Callers that need it absent from the join must
            ''' avoid reading this property.
            ''' </summary>
            Public ReadOnly Property ValINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValINSS_nfets") Then
                        return _clause.JoinConditions("ValINSS_nfets")
                    Else
                        ' Passes the ValINSS_nfets parameter and the standard trailing arguments.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValINSS_nfets", _NotaFiscalEntTotalServico.Parameters.ValINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the DeduzirNfINSS_nfets condition, keyed by that exact string.
            ''' </summary>
            Public ReadOnly Property DeduzirNfINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DeduzirNfINSS_nfets") Then
                        return _clause.JoinConditions("DeduzirNfINSS_nfets")
                    Else
                        ' A new condition is created only for a clause that lacks this key.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DeduzirNfINSS_nfets", _NotaFiscalEntTotalServico.Parameters.DeduzirNfINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBenSociais_nfets condition. Unlike most columns, no Porc,
            ''' OrigemBaseCalc or DeduzirNf accessor shares its stem, but the get-or-create logic is
            ''' identical.
            ''' </summary>
            Public ReadOnly Property ValBenSociais_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBenSociais_nfets") Then
                        return _clause.JoinConditions("ValBenSociais_nfets")
                    Else
                        ' Uses the ValBenSociais_nfets member of
                        ' _NotaFiscalEntTotalServico.Parameters.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBenSociais_nfets", _NotaFiscalEntTotalServico.Parameters.ValBenSociais_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoIRRF_nfets condition, the first of the CodImposto accessors.
            ''' Each one keys on its own full column name.
            ''' </summary>
            Public ReadOnly Property CodImpostoIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoIRRF_nfets") Then
                        return _clause.JoinConditions("CodImpostoIRRF_nfets")
                    Else
                        ' Built with the CodImpostoIRRF_nfets parameter and the same trailing
                        ' defaults.
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoPIS_nfets condition. Reading it does not register
            ''' CodImpostoIRRF_nfets or any other CodImposto key.
            ''' </summary>
            Public ReadOnly Property CodImpostoPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoPIS_nfets") Then
                        return _clause.JoinConditions("CodImpostoPIS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoPIS_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoCOFINS_nfets condition, creating it on the first read and
            ''' returning the stored entry afterwards.
            ''' </summary>
            Public ReadOnly Property CodImpostoCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoCOFINS_nfets") Then
                        return _clause.JoinConditions("CodImpostoCOFINS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoCSSL_nfets condition through the same check, create, register
            ''' and return sequence.
            ''' </summary>
            Public ReadOnly Property CodImpostoCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoCSSL_nfets") Then
                        return _clause.JoinConditions("CodImpostoCSSL_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoINSS_nfets condition. Its key must not collide with any other
            ''' accessor's literal, or two properties would share one entry.
            ''' </summary>
            Public ReadOnly Property CodImpostoINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoINSS_nfets") Then
                        return _clause.JoinConditions("CodImpostoINSS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoINSS_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the CodImpostoISS_nfets condition, registered under that name on the first
            ''' read.
            ''' </summary>
            Public ReadOnly Property CodImpostoISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodImpostoISS_nfets") Then
                        return _clause.JoinConditions("CodImpostoISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodImpostoISS_nfets", _NotaFiscalEntTotalServico.Parameters.CodImpostoISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoISS_nfets condition, the first of the PorcBaseCalculo and
            ''' ValBaseCalculo pairs that close this tear-off.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoISS_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoISS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBaseCalculoISS_nfets condition, independent of its
            ''' PorcBaseCalculoISS_nfets counterpart.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoISS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseCalculoISS_nfets") Then
                        return _clause.JoinConditions("ValBaseCalculoISS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBaseCalculoISS_nfets", _NotaFiscalEntTotalServico.Parameters.ValBaseCalculoISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoIRRF_nfets condition. The first read inserts the entry;
            ''' later reads only look it up.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoIRRF_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoIRRF_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBaseCalculoIRRF_nfets condition through the shared get-or-create logic.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseCalculoIRRF_nfets") Then
                        return _clause.JoinConditions("ValBaseCalculoIRRF_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBaseCalculoIRRF_nfets", _NotaFiscalEntTotalServico.Parameters.ValBaseCalculoIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoPIS_nfets condition, keyed by that exact string.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoPIS_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoPIS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoPIS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBaseCalculoPIS_nfets condition, built with the matching Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoPIS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseCalculoPIS_nfets") Then
                        return _clause.JoinConditions("ValBaseCalculoPIS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBaseCalculoPIS_nfets", _NotaFiscalEntTotalServico.Parameters.ValBaseCalculoPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoCOFINS_nfets condition. Reading it twice still yields one
            ''' entry in _clause.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoCOFINS_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoCOFINS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBaseCalculoCOFINS_nfets condition, registered before it is returned.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseCalculoCOFINS_nfets") Then
                        return _clause.JoinConditions("ValBaseCalculoCOFINS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBaseCalculoCOFINS_nfets", _NotaFiscalEntTotalServico.Parameters.ValBaseCalculoCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoCSSL_nfets condition through the same get-or-create path.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoCSSL_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoCSSL_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the ValBaseCalculoCSSL_nfets condition with the Equal operand.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoCSSL_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseCalculoCSSL_nfets") Then
                        return _clause.JoinConditions("ValBaseCalculoCSSL_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ValBaseCalculoCSSL_nfets", _NotaFiscalEntTotalServico.Parameters.ValBaseCalculoCSSL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the PorcBaseCalculoINSS_nfets condition, the last accessor in this tear-off. A
            ''' new column added here would need the same three matching literals and its own
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoINSS_nfets() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCalculoINSS_nfets") Then
                        return _clause.JoinConditions("PorcBaseCalculoINSS_nfets")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoINSS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcBaseCalculoINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class
#End Region
            
    End Class
#End Region

End Class
