' Builds and caches the per-column join conditions used when RecebePgtoDiv takes part in a join,
' and exposes joined aliases through a proxy. JoinsProxy turns an alias into a new JoinClause
' built around the base list's entry. TearOffJoinParameter, nested in JoinClause, offers one
' read-only property per column. Each property looks its column name up in _clause.JoinConditions.
' On a miss it builds an Equal condition from the Parameters member of the same name, registers it
' with AddJoinCondition and returns it. These getters share no state but _clause, so the first
' read of a column creates its entry and each later read on that clause returns the same entry.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _RecebePgtoDiv
    Inherits SqlClientEntity

#Region "Join Clause Class"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Returns the Cap_Rpd join condition and creates it on first use. Every property
            ''' in this class follows the same get-or-create pattern and differs only in the
            ''' column name.
            ''' </summary>
            Public ReadOnly Property Cap_Rpd() As JoinCondition
                Get
                    ' The lookup key, the name passed to the new condition and the Parameters
                    ' member all use the same column name. If the key ever differs from the
                    ' constructor's name, ContainsKey never matches, so every read builds
                    ' another condition and calls AddJoinCondition again.
                    If _clause.JoinConditions.ContainsKey("Cap_Rpd") Then
                        ' The indexer is reached only after ContainsKey has matched, so this
                        ' branch hands back the condition an earlier read stored rather than
                        ' building a new one.
                        Return _clause.JoinConditions("Cap_Rpd")
                    Else
                        ' A new condition always compares with Operand.Equal. The other
                        ' constructor arguments are the same literals in every property,
                        ' ending with "RecebePgtoDiv". A different operator would need a
                        ' different construction here.
                        Dim where As JoinCondition = New JoinCondition("Cap_Rpd", Parameters.Cap_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        ' Registering before returning is what sends later reads into the
                        ' ContainsKey branch. Without it, each read would return a new
                        ' condition that _clause does not hold, and anything set on an earlier
                        ' one would not be seen on the next read.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace on a clause with no conditions: the first read of PercentCorrAtr_Rpd misses,
            ''' builds one condition, adds it and returns it. A second read hits the key and returns
            ''' that same object. The clause still holds exactly one entry for this column.
            ''' </summary>
            Public ReadOnly Property PercentCorrAtr_Rpd() As JoinCondition
                Get
                    ' The literal here is repeated verbatim as the first constructor argument
                    ' below. That match, not the property name, is what lets a later read find the
                    ' entry the first read added.
                    If _clause.JoinConditions.ContainsKey("PercentCorrAtr_Rpd") Then
                        Return _clause.JoinConditions("PercentCorrAtr_Rpd")
                    Else
                        ' Parameters.PercentCorrAtr_Rpd is read only while the entry is missing.
                        ' Once the condition is stored, later reads return it without consulting
                        ' Parameters again, so its value at the first read is the one the
                        ' condition was built from.
                        Dim where As JoinCondition = New JoinCondition("PercentCorrAtr_Rpd", Parameters.PercentCorrAtr_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        ' Each distinct column adds at most one entry per clause. For example,
                        ' reading CapJuros_Rpd twice and CapMulta_Rpd once on a fresh clause calls
                        ' AddJoinCondition two times and leaves two entries, not three.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The property's own name is never used at run time. Only the literals inside the
            ''' getter decide which entry is found or created, so renaming the property alone leaves
            ''' the stored keys unchanged.
            ''' </summary>
            Public ReadOnly Property CapCorrecaoAtr_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_Rpd") Then
                        ' On a hit nothing is constructed or registered, so every read after the
                        ' first costs two collection lookups and no new object.
                        Return _clause.JoinConditions("CapCorrecaoAtr_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapCorrecaoAtr_Rpd", Parameters.CapCorrecaoAtr_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reads of different properties are independent because each touches only its own key.
            ''' The order in which columns are read therefore does not change which conditions end
            ''' up in _clause, only the order they were added in.
            ''' </summary>
            Public ReadOnly Property CapJuros_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJuros_Rpd") Then
                        Return _clause.JoinConditions("CapJuros_Rpd")
                    Else
                        ' The condition is fully built before anything is registered. If the
                        ' constructor throws, AddJoinCondition is not reached and no entry for
                        ' CapJuros_Rpd exists, so the next read goes through this branch again.
                        Dim where As JoinCondition = New JoinCondition("CapJuros_Rpd", Parameters.CapJuros_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        ' If AddJoinCondition throws, the exception leaves the getter before the
                        ' Return, and the caller receives no condition from this read.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CapCorrecao_Rpd and CapCorrecaoAtr_Rpd differ only by a suffix. ContainsKey compares
            ''' whole keys, so a read of one never returns the other's condition.
            ''' </summary>
            Public ReadOnly Property CapCorrecao_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapCorrecao_Rpd") Then
                        Return _clause.JoinConditions("CapCorrecao_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapCorrecao_Rpd", Parameters.CapCorrecao_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' There is no setter, so a caller cannot put a different condition under this key
            ''' through the property. It can only change the object the getter returns.
            ''' </summary>
            Public ReadOnly Property CapMulta_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapMulta_Rpd") Then
                        Return _clause.JoinConditions("CapMulta_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapMulta_Rpd", Parameters.CapMulta_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The miss branch always returns the object it has just built, so on a first read the
            ''' result is never Nothing.
            ''' </summary>
            Public ReadOnly Property CapJurosAtr_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapJurosAtr_Rpd") Then
                        Return _clause.JoinConditions("CapJurosAtr_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapJurosAtr_Rpd", Parameters.CapJurosAtr_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Nothing in these getters removes or replaces an existing entry. Once
            ''' CapAcrescimo_Rpd is stored, every later read on that clause returns it as it was
            ''' left by earlier callers.
            ''' </summary>
            Public ReadOnly Property CapAcrescimo_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapAcrescimo_Rpd") Then
                        Return _clause.JoinConditions("CapAcrescimo_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapAcrescimo_Rpd", Parameters.CapAcrescimo_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDesconto_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDesconto_Rpd") Then
                        Return _clause.JoinConditions("CapDesconto_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDesconto_Rpd", Parameters.CapDesconto_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Percent and Cap columns go through the same construction. No getter converts, scales
            ''' or checks the Parameters value before handing it to the JoinCondition constructor.
            ''' </summary>
            Public ReadOnly Property PercentDescAntec_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentDescAntec_Rpd") Then
                        Return _clause.JoinConditions("PercentDescAntec_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentDescAntec_Rpd", Parameters.PercentDescAntec_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDescontoAntec_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoAntec_Rpd") Then
                        Return _clause.JoinConditions("CapDescontoAntec_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoAntec_Rpd", Parameters.CapDescontoAntec_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentJurCompEmb_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentJurCompEmb_Rpd") Then
                        Return _clause.JoinConditions("PercentJurCompEmb_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentJurCompEmb_Rpd", Parameters.PercentJurCompEmb_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentCorrEmb_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentCorrEmb_Rpd") Then
                        Return _clause.JoinConditions("PercentCorrEmb_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentCorrEmb_Rpd", Parameters.PercentCorrEmb_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A clause only holds conditions for the columns that have been read. Code that walks
            ''' _clause.JoinConditions sees just that set: reading PercentTaxaBol_Rpd alone leaves
            ''' CapTaxaBol_Rpd absent until it is read too.
            ''' </summary>
            Public ReadOnly Property PercentTaxaBol_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentTaxaBol_Rpd") Then
                        Return _clause.JoinConditions("PercentTaxaBol_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentTaxaBol_Rpd", Parameters.PercentTaxaBol_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapTaxaBol_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapTaxaBol_Rpd") Then
                        Return _clause.JoinConditions("CapTaxaBol_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapTaxaBol_Rpd", Parameters.CapTaxaBol_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraFiscal_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ObraFiscal_Rpd") Then
                        Return _clause.JoinConditions("ObraFiscal_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ObraFiscal_Rpd", Parameters.ObraFiscal_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentDescontoCusta_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentDescontoCusta_Rpd") Then
                        Return _clause.JoinConditions("PercentDescontoCusta_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentDescontoCusta_Rpd", Parameters.PercentDescontoCusta_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCusta_Rpd") Then
                        Return _clause.JoinConditions("CapDescontoCusta_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoCusta_Rpd", Parameters.CapDescontoCusta_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentDescontoImposto_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentDescontoImposto_Rpd") Then
                        Return _clause.JoinConditions("PercentDescontoImposto_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentDescontoImposto_Rpd", Parameters.PercentDescontoImposto_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The column name appears four times in each getter: three times as string literals
            ''' and once as the Parameters member. A rename by search and replace must cover all
            ''' four, or the key and the stored condition drift apart.
            ''' </summary>
            Public ReadOnly Property HistLancRec_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancRec_Rpd") Then
                        Return _clause.JoinConditions("HistLancRec_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("HistLancRec_Rpd", Parameters.HistLancRec_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapRepasse_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapRepasse_Rpd") Then
                        Return _clause.JoinConditions("CapRepasse_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapRepasse_Rpd", Parameters.CapRepasse_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataContabil_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataContabil_Rpd") Then
                        Return _clause.JoinConditions("DataContabil_Rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataContabil_Rpd", Parameters.DataContabil_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This column and the four after it end in lowercase "_rpd". The key, the
            ''' constructor name and the Parameters member must keep that exact spelling
            ''' together.
            ''' </summary>
            Public ReadOnly Property ValorPrincipalPrice_rpd() As JoinCondition
                Get
                    ' Whether ContainsKey treats "_rpd" and "_Rpd" as equal depends on the
                    ' collection's comparer. Keeping every spelling identical means this getter
                    ' works either way.
                    If _clause.JoinConditions.ContainsKey("ValorPrincipalPrice_rpd") Then
                        Return _clause.JoinConditions("ValorPrincipalPrice_rpd")
                    Else
                        ' Visual Basic ignores case in identifiers, so
                        ' Parameters.ValorPrincipalPrice_rpd would still compile if the member
                        ' were spelled with "_Rpd". The string literals, unlike identifiers, keep
                        ' their case exactly as written.
                        Dim where As JoinCondition = New JoinCondition("ValorPrincipalPrice_rpd", Parameters.ValorPrincipalPrice_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorJurosPrice_rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorJurosPrice_rpd") Then
                        Return _clause.JoinConditions("ValorJurosPrice_rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorJurosPrice_rpd", Parameters.ValorJurosPrice_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        ' Example on a fresh clause: reading ValorPrincipalPrice_rpd, then
                        ' ValorJurosPrice_rpd, then ValorPrincipalPrice_rpd again calls
                        ' AddJoinCondition twice. The third read returns the object created by the
                        ' first.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CapDescontoCondicional_rpd") Then
                        Return _clause.JoinConditions("CapDescontoCondicional_rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapDescontoCondicional_rpd", Parameters.CapDescontoCondicional_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentDescontoCondicional_rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentDescontoCondicional_rpd") Then
                        Return _clause.JoinConditions("PercentDescontoCondicional_rpd")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PercentDescontoCondicional_rpd", Parameters.PercentDescontoCondicional_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumMdr_Rpd goes back to the uppercase "_Rpd" suffix. The lowercase run is
            ''' ValorPrincipalPrice_rpd through PercentDescontoCondicional_rpd.
            ''' </summary>
            Public ReadOnly Property NumMdr_Rpd() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMdr_Rpd") Then
                        Return _clause.JoinConditions("NumMdr_Rpd")
                    Else
                        ' As in every getter here, the last argument ties the condition to
                        ' "RecebePgtoDiv". Copying a property into another entity's tear-off class
                        ' means changing that literal along with the column name.
                        Dim where As JoinCondition = New JoinCondition("NumMdr_Rpd", Parameters.NumMdr_Rpd, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoDiv")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class
#End Region

    ''' <summary>
    ''' Hidden from COM clients even when the rest of the assembly is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Default property, so proxy(alias) is the same as proxy.Item(alias).
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checked first so that an unknown alias gives Nothing instead of depending on
                ' how the base indexer handles a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read, so two reads of the same alias
                    ' return distinct objects. Do not rely on reference equality between them.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before using the result. No exception is
                    ' raised for a missing alias.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
