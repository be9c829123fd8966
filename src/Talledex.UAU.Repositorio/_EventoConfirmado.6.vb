' Builds equality join conditions for the EventoConfirmado columns on demand, and hands out join
' clauses by alias. JoinsProxy looks an alias up in its list and, if it is found, wraps the match
' in a new JoinClause. The clause's column properties cache one condition per field and get it
' through the TearOff member. Each TearOffJoinParameter getter looks its column name up in a
' JoinParameter's JoinConditions, and creates and registers an Equal condition only when none is
' there. That JoinConditions collection is the shared state: every tear-off over the same
' parameter reads from it and adds to it. A column joins the query only after its property has
' been read once.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _EventoConfirmado
    Inherits SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause
#Region "TearOff's"
        ''' <summary>
        ''' Exposes one JoinCondition per EventoConfirmado column over a single JoinParameter.
        ''' ComVisible(False) keeps this helper out of COM type libraries even when the assembly is
        ''' exposed to COM.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off keeps no conditions of its own. Everything it creates is added to this
            ''' join parameter, so two tear-offs over the same parameter see the same conditions.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' clause must not be Nothing. Nothing is checked here, so a null only fails with a
            ''' NullReferenceException on the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Nothing is created here. The parameter gets no conditions until a column
                ' property is read, so a tear-off that is built but never read leaves the join
                ' unchanged.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Reading a property here changes the join. The first read adds an equality condition
            ''' for that column to _clause, even if the caller only wanted to inspect it. Later
            ''' reads return that same instance, so changes made to it carry over.
            ''' </summary>
            Public ReadOnly Property CodEmp_evtc() As JoinCondition
                Get
                    ' The same literal is the lookup key, the condition name and the final lookup.
                    ' The final lookup only finds the condition if AddJoinCondition stores it
                    ' under the name given to the constructor, so keep the three strings
                    ' identical.
                    If Not _clause.JoinConditions.ContainsKey("CodEmp_evtc") Then
                        ' Every column starts with the Equal operand and the table name
                        ' EventoConfirmado. The other arguments are the same for every property in
                        ' this class.
                        Dim where As JoinCondition = New JoinCondition("CodEmp_evtc", _EventoConfirmado.Parameters.CodEmp_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        ' The next read of this property relies on this registration. If
                        ' AddJoinCondition did not store the condition under "CodEmp_evtc",
                        ' ContainsKey would stay false, and every read would build and add another
                        ' condition instead of returning this one.
                        _clause.AddJoinCondition(where)
                        ' Returns the new instance directly, so the first read does not go back to
                        ' the dictionary.
                        Return where
                    End If

                    ' Reached only when an earlier read, or other code using the same parameter,
                    ' already registered this name.
                    Return _clause.JoinConditions("CodEmp_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The properties below follow the same pattern and differ only in the column string
            ''' and the Parameters member. Keep both pointing at the same column, or the condition
            ''' name will not match the column it filters.
            ''' </summary>
            Public ReadOnly Property NumSeq_evtc() As JoinCondition
                Get
                    ' This name test is what makes repeated reads return one condition. Reading
                    ' NumSeq_evtc twice on a fresh parameter works like this: the first read finds
                    ' no key, creates the condition, adds it and returns it. The second read finds
                    ' the key and returns the stored entry, which is the instance from the first
                    ' read when AddJoinCondition stored that instance.
                    If Not _clause.JoinConditions.ContainsKey("NumSeq_evtc") Then
                        ' The second argument is the Parameters member for the same column as the
                        ' name string. The empty string, False and Nothing are passed unchanged
                        ' for every column, so the only thing that tells two conditions apart is
                        ' the name and parameter pair.
                        Dim where As JoinCondition = New JoinCondition("NumSeq_evtc", _EventoConfirmado.Parameters.NumSeq_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    ' This indexer is reached only after ContainsKey has reported the name, so it
                    ' is not expected to miss. If the ContainsKey literal and this literal ever
                    ' differ, this line would look for a name that was never stored.
                    Return _clause.JoinConditions("NumSeq_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Conditions are registered on the parameter in the order their properties are first
            ''' read, not in the order the properties are declared here. Reading NumLote_evtc before
            ''' NumSeq_evtc adds NumLote_evtc first.
            ''' </summary>
            Public ReadOnly Property NumLote_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("NumLote_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("NumLote_evtc", _EventoConfirmado.Parameters.NumLote_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("NumLote_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Two tear-offs over the same JoinParameter share this entry. If one of them has
            ''' already read ChaveAcesso_evtc, a read through the other takes the ContainsKey branch
            ''' and returns the condition that is already registered.
            ''' </summary>
            Public ReadOnly Property ChaveAcesso_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("ChaveAcesso_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("ChaveAcesso_evtc", _EventoConfirmado.Parameters.ChaveAcesso_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("ChaveAcesso_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The check is by name only. If other code has already put a condition named
            ''' CodTipo_evtc on the parameter, with a different operand or table, this getter
            ''' returns it as it is and does not replace it with an Equal condition.
            ''' </summary>
            Public ReadOnly Property CodTipo_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("CodTipo_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("CodTipo_evtc", _EventoConfirmado.Parameters.CodTipo_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("CodTipo_evtc")
                End Get
            End Property

            ''' <summary>
            ''' No getter here ever removes a condition. Once Situacao_evtc has been read, its
            ''' condition stays in the parameter's JoinConditions for as long as that parameter
            ''' holds it.
            ''' </summary>
            Public ReadOnly Property Situacao_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Situacao_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("Situacao_evtc", _EventoConfirmado.Parameters.Situacao_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("Situacao_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The literal appears three times in this getter. Renaming only the ContainsKey or
            ''' constructor copy would break the link between storing and finding the condition, so
            ''' change all three together.
            ''' </summary>
            Public ReadOnly Property GrupoEvento_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("GrupoEvento_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("GrupoEvento_evtc", _EventoConfirmado.Parameters.GrupoEvento_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("GrupoEvento_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The table name passed is always the literal EventoConfirmado. It is not taken from
            ''' any alias the join may use, so a join that refers to this table under another name
            ''' still gets this fixed string.
            ''' </summary>
            Public ReadOnly Property TipoEnvio_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("TipoEnvio_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("TipoEnvio_evtc", _EventoConfirmado.Parameters.TipoEnvio_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("TipoEnvio_evtc")
                End Get
            End Property

            ''' <summary>
            ''' As with every getter in this class, a read is enough to add the condition. Even a
            ''' debugger or a logging call that touches ReciboEntrega_evtc on a fresh parameter will
            ''' add it to the join.
            ''' </summary>
            Public ReadOnly Property ReciboEntrega_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("ReciboEntrega_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("ReciboEntrega_evtc", _EventoConfirmado.Parameters.ReciboEntrega_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("ReciboEntrega_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The condition starts with no value of its own beyond what the constructor arguments
            ''' set. Anything more the join needs for TipoAmbiente_evtc has to be set on the
            ''' returned instance.
            ''' </summary>
            Public ReadOnly Property TipoAmbiente_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("TipoAmbiente_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("TipoAmbiente_evtc", _EventoConfirmado.Parameters.TipoAmbiente_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("TipoAmbiente_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Later reads return the stored instance, so a change made after the first read,
            ''' through any reference to it, is what the next reader of ProcEmissao_evtc sees.
            ''' </summary>
            Public ReadOnly Property ProcEmissao_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("ProcEmissao_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("ProcEmissao_evtc", _EventoConfirmado.Parameters.ProcEmissao_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("ProcEmissao_evtc")
                End Get
            End Property

            ''' <summary>
            ''' VerProcEmissao_evtc is a separate name from ProcEmissao_evtc. Reading one never
            ''' finds or creates the other, because ContainsKey compares the whole name.
            ''' </summary>
            Public ReadOnly Property VerProcEmissao_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("VerProcEmissao_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("VerProcEmissao_evtc", _EventoConfirmado.Parameters.VerProcEmissao_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("VerProcEmissao_evtc")
                End Get
            End Property

            ''' <summary>
            ''' CodResProc_evtc and CodResposta_evtc are two distinct entries with two distinct
            ''' Parameters members. Keep each getter's literal paired with its own member when
            ''' editing.
            ''' </summary>
            Public ReadOnly Property CodResProc_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("CodResProc_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("CodResProc_evtc", _EventoConfirmado.Parameters.CodResProc_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("CodResProc_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Date columns get the same Equal operand as every other column. The tear-off offers
            ''' no other comparison, so a condition that must not test equality cannot come from
            ''' this getter unchanged.
            ''' </summary>
            Public ReadOnly Property DtCadastro_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("DtCadastro_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DtCadastro_evtc", _EventoConfirmado.Parameters.DtCadastro_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DtCadastro_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Same shape as DtCadastro_evtc: the first read registers an Equal condition on
            ''' DtEntrega_evtc, and later reads return that registered condition.
            ''' </summary>
            Public ReadOnly Property DtEntrega_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("DtEntrega_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DtEntrega_evtc", _EventoConfirmado.Parameters.DtEntrega_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DtEntrega_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Each of the three Dt columns is registered on its own. Reading DtRetorno_evtc adds
            ''' only this name to the parameter.
            ''' </summary>
            Public ReadOnly Property DtRetorno_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("DtRetorno_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DtRetorno_evtc", _EventoConfirmado.Parameters.DtRetorno_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DtRetorno_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The key is case-sensitive or not depending on how JoinConditions compares keys. The
            ''' getter always passes the same literal, so its own reads stay consistent either way.
            ''' </summary>
            Public ReadOnly Property Retificacao_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Retificacao_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("Retificacao_evtc", _EventoConfirmado.Parameters.Retificacao_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("Retificacao_evtc")
                End Get
            End Property

            ''' <summary>
            ''' When two parts of the code need AcaoEvento_evtc on the same join, both end up with
            ''' the single registered condition. Neither of them gets a private copy.
            ''' </summary>
            Public ReadOnly Property AcaoEvento_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("AcaoEvento_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("AcaoEvento_evtc", _EventoConfirmado.Parameters.AcaoEvento_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("AcaoEvento_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The getter does no validation beyond the name test. Whatever AddJoinCondition does
            ''' with a duplicate is never reached here, because the add runs only when the name is
            ''' absent.
            ''' </summary>
            Public ReadOnly Property IdRegistro_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("IdRegistro_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("IdRegistro_evtc", _EventoConfirmado.Parameters.IdRegistro_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("IdRegistro_evtc")
                End Get
            End Property

            ''' <summary>
            ''' The JoinClause.XMLEvento_evtc property below reads this getter through TearOff and
            ''' caches the result. That makes this the path by which the clause-level property adds
            ''' the condition.
            ''' </summary>
            Public ReadOnly Property XMLEvento_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("XMLEvento_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("XMLEvento_evtc", _EventoConfirmado.Parameters.XMLEvento_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("XMLEvento_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Reached from JoinClause.UsrAlt_evtc on that property's first read. After that, the
            ''' clause returns its cached field and does not come back here.
            ''' </summary>
            Public ReadOnly Property UsrAlt_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("UsrAlt_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_evtc", _EventoConfirmado.Parameters.UsrAlt_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("UsrAlt_evtc")
                End Get
            End Property

            ''' <summary>
            ''' Reached from JoinClause.CodObr_evtc through TearOff. Reading it on the tear-off
            ''' directly and reading it through the clause both end at the same registered entry.
            ''' </summary>
            Public ReadOnly Property CodObr_evtc() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("CodObr_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("CodObr_evtc", _EventoConfirmado.Parameters.CodObr_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("CodObr_evtc")
                End Get
            End Property

            ''' <summary>
            ''' This condition and CodEmpEvtcRetif_evtc are separate entries. Reading one does not
            ''' add the other, so each column needed in the join has to be read on its own.
            ''' </summary>
            Public ReadOnly Property NumSeqEvtcRetif_evtc() As JoinCondition
                Get
                    ' The name test keeps one NumSeqEvtcRetif_evtc entry per parameter. If both
                    ' Retif columns are needed, read both properties, and each read adds at most
                    ' one condition.
                    If Not _clause.JoinConditions.ContainsKey("NumSeqEvtcRetif_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("NumSeqEvtcRetif_evtc", _EventoConfirmado.Parameters.NumSeqEvtcRetif_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("NumSeqEvtcRetif_evtc")
                End Get
            End Property

            Public ReadOnly Property CodEmpEvtcRetif_evtc() As JoinCondition
                Get
                    ' Paired with NumSeqEvtcRetif_evtc above, this column has its own literal and
                    ' Parameters member. The two getters do not share state beyond the parameter's
                    ' JoinConditions.
                    If Not _clause.JoinConditions.ContainsKey("CodEmpEvtcRetif_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("CodEmpEvtcRetif_evtc", _EventoConfirmado.Parameters.CodEmpEvtcRetif_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("CodEmpEvtcRetif_evtc")
                End Get
            End Property

            Public ReadOnly Property NumCapRH_evtc() As JoinCondition
                Get
                    ' Reached from JoinClause.NumCapRH_evtc on that property's first read, and
                    ' otherwise only when the tear-off is used directly.
                    If Not _clause.JoinConditions.ContainsKey("NumCapRH_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("NumCapRH_evtc", _EventoConfirmado.Parameters.NumCapRH_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("NumCapRH_evtc")
                End Get
            End Property

            Public ReadOnly Property DataFolha_evtc() As JoinCondition
                Get
                    ' The first read registers DataFolha_evtc with the Equal operand, like the
                    ' other date columns, and later reads return that registered condition.
                    If Not _clause.JoinConditions.ContainsKey("DataFolha_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DataFolha_evtc", _EventoConfirmado.Parameters.DataFolha_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DataFolha_evtc")
                End Get
            End Property

            Public ReadOnly Property VersaoLayout_evtc() As JoinCondition
                Get
                    ' The same lookup-or-create steps apply. The name string, the constructor name
                    ' and the Parameters member all refer to VersaoLayout_evtc.
                    If Not _clause.JoinConditions.ContainsKey("VersaoLayout_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("VersaoLayout_evtc", _EventoConfirmado.Parameters.VersaoLayout_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("VersaoLayout_evtc")
                End Get
            End Property

            Public ReadOnly Property CodResposta_evtc() As JoinCondition
                Get
                    ' A read here adds the condition even when it is made only to check whether
                    ' the column is part of the join. To test for the name without adding it,
                    ' check the parameter's JoinConditions instead.
                    If Not _clause.JoinConditions.ContainsKey("CodResposta_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("CodResposta_evtc", _EventoConfirmado.Parameters.CodResposta_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("CodResposta_evtc")
                End Get
            End Property

            Public ReadOnly Property DataInicio_evtc() As JoinCondition
                Get
                    ' DataInicio_evtc and DataTermino_evtc are registered separately. A range over
                    ' both columns needs both properties to be read, and each gets an Equal
                    ' condition to start.
                    If Not _clause.JoinConditions.ContainsKey("DataInicio_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DataInicio_evtc", _EventoConfirmado.Parameters.DataInicio_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DataInicio_evtc")
                End Get
            End Property

            Public ReadOnly Property DataTermino_evtc() As JoinCondition
                Get
                    ' The same pattern as DataInicio_evtc. Reading it adds only DataTermino_evtc.
                    If Not _clause.JoinConditions.ContainsKey("DataTermino_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("DataTermino_evtc", _EventoConfirmado.Parameters.DataTermino_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("DataTermino_evtc")
                End Get
            End Property

            Public ReadOnly Property AtInat_evtc() As JoinCondition
                Get
                    ' The first read registers AtInat_evtc with the Equal operand. Later reads,
                    ' from this tear-off or another one over the same parameter, return the stored
                    ' entry.
                    If Not _clause.JoinConditions.ContainsKey("AtInat_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("AtInat_evtc", _EventoConfirmado.Parameters.AtInat_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("AtInat_evtc")
                End Get
            End Property

            Public ReadOnly Property ReciboManual_evtc() As JoinCondition
                Get
                    ' This is the last column getter. Its result is cached by
                    ' JoinClause.ReciboManual_evtc on that property's first read.
                    If Not _clause.JoinConditions.ContainsKey("ReciboManual_evtc") Then
                        Dim where As JoinCondition = New JoinCondition("ReciboManual_evtc", _EventoConfirmado.Parameters.ReciboManual_evtc, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConfirmado")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If

                    Return _clause.JoinConditions("ReciboManual_evtc")
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff, so it adds the condition to the join as a side
        ''' effect. The field is only set when the result is not Nothing; a Nothing result would be
        ''' fetched again on the next read.
        ''' </summary>
        Public ReadOnly Property XMLEvento_evtc() As JoinCondition
            Get
                ' Worked case: on the first read the field is Nothing, so TearOff.XMLEvento_evtc
                ' runs, adds the condition to the parameter if it is missing, and the result is
                ' stored. On the second read the field is set, so the tear-off is skipped. If the
                ' parameter's entry were replaced afterwards, this clause would keep returning the
                ' earlier instance.
                If _XMLEvento_evtc_J Is Nothing Then
                    _XMLEvento_evtc_J = Me.TearOff.XMLEvento_evtc
                End If
                ' The cached value is returned as it is. Callers that change it are changing the
                ' same condition the parameter holds, when the tear-off returned the registered
                ' instance.
                Return _XMLEvento_evtc_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as XMLEvento_evtc. The rest of the properties below differ only in
        ''' the field and the tear-off member they use.
        ''' </summary>
        Public ReadOnly Property UsrAlt_evtc() As JoinCondition
            Get
                ' The cache is per JoinClause instance. A JoinClause obtained again from
                ' JoinsProxy starts with this field empty and goes back through TearOff on its
                ' first read.
                If _UsrAlt_evtc_J Is Nothing Then
                    _UsrAlt_evtc_J = Me.TearOff.UsrAlt_evtc
                End If
                Return _UsrAlt_evtc_J
            End Get
        End Property

        Public ReadOnly Property CodObr_evtc() As JoinCondition
            Get
                ' Skipping TearOff on later reads matters because every TearOff read does a name
                ' lookup, and on the first read it also makes an add.
                If _CodObr_evtc_J Is Nothing Then
                    _CodObr_evtc_J = Me.TearOff.CodObr_evtc
                End If
                Return _CodObr_evtc_J
            End Get
        End Property

        Public ReadOnly Property NumSeqEvtcRetif_evtc() As JoinCondition
            Get
                ' NumSeqEvtcRetif_evtc and CodEmpEvtcRetif_evtc are cached in separate fields.
                ' Reading one leaves the other field Nothing.
                If _NumSeqEvtcRetif_evtc_J Is Nothing Then
                    _NumSeqEvtcRetif_evtc_J = Me.TearOff.NumSeqEvtcRetif_evtc
                End If
                Return _NumSeqEvtcRetif_evtc_J
            End Get
        End Property

        Public ReadOnly Property CodEmpEvtcRetif_evtc() As JoinCondition
            Get
                ' The field is filled only by this getter. Until CodEmpEvtcRetif_evtc has been
                ' read on this clause, the field gives no sign of whether the parameter already
                ' has the condition.
                If _CodEmpEvtcRetif_evtc_J Is Nothing Then
                    _CodEmpEvtcRetif_evtc_J = Me.TearOff.CodEmpEvtcRetif_evtc
                End If
                Return _CodEmpEvtcRetif_evtc_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_evtc() As JoinCondition
            Get
                ' Same caching as the properties above, with its own field for NumCapRH_evtc.
                If _NumCapRH_evtc_J Is Nothing Then
                    _NumCapRH_evtc_J = Me.TearOff.NumCapRH_evtc
                End If
                Return _NumCapRH_evtc_J
            End Get
        End Property

        Public ReadOnly Property DataFolha_evtc() As JoinCondition
            Get
                ' The first read of DataFolha_evtc on this clause adds the condition through
                ' TearOff and stores it. Later reads return the field.
                If _DataFolha_evtc_J Is Nothing Then
                    _DataFolha_evtc_J = Me.TearOff.DataFolha_evtc
                End If
                Return _DataFolha_evtc_J
            End Get
        End Property

        Public ReadOnly Property VersaoLayout_evtc() As JoinCondition
            Get
                ' Same as the other cached properties: the tear-off is called while the field is
                ' Nothing, and then the field is returned.
                If _VersaoLayout_evtc_J Is Nothing Then
                    _VersaoLayout_evtc_J = Me.TearOff.VersaoLayout_evtc
                End If
                Return _VersaoLayout_evtc_J
            End Get
        End Property

        Public ReadOnly Property CodResposta_evtc() As JoinCondition
            Get
                ' If TearOff.CodResposta_evtc returned Nothing, the field would stay Nothing, and
                ' the next read would call TearOff again.
                If _CodResposta_evtc_J Is Nothing Then
                    _CodResposta_evtc_J = Me.TearOff.CodResposta_evtc
                End If
                Return _CodResposta_evtc_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_evtc() As JoinCondition
            Get
                ' DataInicio_evtc and DataTermino_evtc are cached separately. Each needs its own
                ' first read to be added to the join.
                If _DataInicio_evtc_J Is Nothing Then
                    _DataInicio_evtc_J = Me.TearOff.DataInicio_evtc
                End If
                Return _DataInicio_evtc_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_evtc() As JoinCondition
            Get
                ' Same pattern. The first read goes through TearOff.DataTermino_evtc, and later
                ' reads on this clause use the field.
                If _DataTermino_evtc_J Is Nothing Then
                    _DataTermino_evtc_J = Me.TearOff.DataTermino_evtc
                End If
                Return _DataTermino_evtc_J
            End Get
        End Property

        Public ReadOnly Property AtInat_evtc() As JoinCondition
            Get
                ' The first read of AtInat_evtc on this clause registers it, and the field then
                ' holds it for the rest of this clause's life.
                If _AtInat_evtc_J Is Nothing Then
                    _AtInat_evtc_J = Me.TearOff.AtInat_evtc
                End If
                Return _AtInat_evtc_J
            End Get
        End Property

        Public ReadOnly Property ReciboManual_evtc() As JoinCondition
            Get
                ' Same caching as the rest. This is the last column property on the clause.
                If _ReciboManual_evtc_J Is Nothing Then
                    _ReciboManual_evtc_J = Me.TearOff.ReciboManual_evtc
                End If
                Return _ReciboManual_evtc_J
            End Get
        End Property
    End Class
#End Region

#Region "Joins Proxy"
    ''' <summary>
    ''' Indexes the joins of a query by their alias. ComVisible(False) keeps it out of COM type
    ''' libraries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The list starts with whatever the parameterless ListJoinsParameter constructor gives it.
        ''' No joins are added here.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list instead of throwing. Callers must
        ''' check the result before reading a column property from it. How aliases match, including
        ''' case, follows MyBase.Contains.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim e As JoinClause
                ' The Contains test alone decides whether the result is Nothing. MyBase.Item is
                ' reached only for an alias the list reports as present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read, so its cached fields always start
                    ' empty. Objects cached through one returned JoinClause are not seen through a
                    ' later read of the same alias. Keep the returned object when setting several
                    ' conditions on one join.
                    e = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Worked case: proxy("X") with "X" not in the list returns Nothing, so reading
                    ' proxy("X").CodObr_evtc throws a NullReferenceException at the call site, not
                    ' here.
                    e = Nothing
                End If
                ' Both branches leave through this single return. The result is either a fresh
                ' JoinClause or Nothing, never a clause kept from an earlier read.
                Return e
            End Get
        End Property
    End Class
#End Region

End Class
