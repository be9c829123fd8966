' Builds equality join conditions for the columns of the MapaOrcamentoAtualizado entity, inside
' the partial _MapaOrcamentoAtualizado class derived from SqlClientEntity. TearOffJoinParameter
' wraps one JoinParameter, and each of its column properties works as get-or-create. It returns
' the JoinCondition already held under that column's name, or it builds one with Operand.Equal,
' registers it through AddJoinCondition and returns it. The JoinClause properties at the end keep,
' in a field of their own, the condition that the same-named TearOff member gave on first read. A
' wrapper must be constructed around its clause before any property is read, because every getter
' goes through that clause.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter

Imports System.Runtime.InteropServices


Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

    #Region " Public - JoinClause Class "	
    Partial Public Class JoinClause
        #Region " TearOff's Class "
        <ComVisible(False)> _
        Partial Public class TearOffJoinParameter

            ''' <summary>
            ''' Stores the JoinParameter that every column property below reads through
            ''' JoinConditions and extends through AddJoinCondition. A wrapper built around a clause
            ''' that already holds conditions therefore reuses them rather than adding new ones. The
            ''' argument is not checked. Constructing with Nothing succeeds, and the first property
            ''' read then throws NullReferenceException when it touches JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
                        ''' <summary>
                        ''' Get-or-create for the NumMpprj_moa condition. Traced on a clause without
                        ''' this key: the first read fails ContainsKey, builds the condition, calls
                        ''' AddJoinCondition and returns it. A second read passes ContainsKey and
                        ''' returns the stored entry through the indexer, so no second
                        ''' AddJoinCondition call is made.
                        ''' </summary>
                        Public ReadOnly Property NumMpprj_moa() As JoinCondition
                            Get
                                ' Both branches below assign this variable, so the initial Nothing
                                ' is returned only if the entry stored under the key is itself
                                ' Nothing.
                                Dim where As JoinCondition = Nothing
                                ' The literal in this check, the first constructor argument and
                                ' the indexer literal are spelled identically. A column rename has
                                ' to change all three together so that the check and the
                                ' registered name still agree.
                                If Not Me._clause.JoinConditions.ContainsKey("NumMpprj_moa") Then
                                    ' Every property in TearOffJoinParameter builds its condition
                                    ' with this argument list: the column name, the Parameters
                                    ' member of the same name, an empty string, Operand.Equal,
                                    ' False, Nothing and the string "MapaOrcamentoAtualizado".
                                    ' Only the first two change from column to column.
                                    where = New JoinCondition("NumMpprj_moa", Parameters.NumMpprj_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    ' Registering before returning is what sends later reads into
                                    ' the Else branch. A condition that was built but not added
                                    ' would reach the caller while _clause never holds it.
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    ' Reached only when ContainsKey has just found the key, so
                                    ' this indexer is never asked for an absent name.
                                    where = Me._clause.JoinConditions("NumMpprj_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Same get-or-create as NumMpprj_moa, under the key "DataSaldo_moa". Keys
                        ''' are separate per column. On an empty clause, reading NumMpprj_moa and
                        ''' then this property makes two AddJoinCondition calls, one for each name.
                        ''' </summary>
                        Public ReadOnly Property DataSaldo_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                ' Only an entry stored under "DataSaldo_moa" satisfies this test.
                                ' Conditions already present for other columns have no effect on
                                ' it.
                                If Not Me._clause.JoinConditions.ContainsKey("DataSaldo_moa") Then
                                    where = New JoinCondition("DataSaldo_moa", Parameters.DataSaldo_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("DataSaldo_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the UsrCad_moa condition, creating and registering it on first
                        ''' read. Because the getter itself changes _clause, any read leaves the
                        ''' condition registered on the clause, including a read made only to
                        ''' inspect the value.
                        ''' </summary>
                        Public ReadOnly Property UsrCad_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("UsrCad_moa") Then
                                    where = New JoinCondition("UsrCad_moa", Parameters.UsrCad_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("UsrCad_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the DataCad_moa condition. The Equal operand is set only when
                        ''' the condition is created. For an existing entry this getter returns the
                        ''' stored object without altering any of its settings.
                        ''' </summary>
                        Public ReadOnly Property DataCad_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("DataCad_moa") Then
                                    where = New JoinCondition("DataCad_moa", Parameters.DataCad_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("DataCad_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcCorrecao_moa condition. Each read runs exactly one
                        ''' branch: construction plus AddJoinCondition when the key is missing, or
                        ''' the indexer when it is present. No read does both.
                        ''' </summary>
                        Public ReadOnly Property PorcCorrecao_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcCorrecao_moa") Then
                                    where = New JoinCondition("PorcCorrecao_moa", Parameters.PorcCorrecao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcCorrecao_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCustoOrcado_moa condition. Parameters.ValCustoOrcado_moa
                        ''' is evaluated only in the creation branch. Later reads return whatever
                        ''' condition is stored and do not consult Parameters again.
                        ''' </summary>
                        Public ReadOnly Property ValCustoOrcado_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCustoOrcado_moa") Then
                                    where = New JoinCondition("ValCustoOrcado_moa", Parameters.ValCustoOrcado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCustoOrcado_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCustoIncorrido_moa condition by the same get-or-create
                        ''' path. Repeated reads do not grow the clause. Reading this three times on
                        ''' an empty clause makes one AddJoinCondition call and two indexer lookups.
                        ''' </summary>
                        Public ReadOnly Property ValCustoIncorrido_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCustoIncorrido_moa") Then
                                    where = New JoinCondition("ValCustoIncorrido_moa", Parameters.ValCustoIncorrido_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCustoIncorrido_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCustoOrcadoAjuste_moa condition. The getter tests the key
                        ''' in _clause rather than remembering what it created itself. A condition
                        ''' that other code already placed under this key is therefore returned as
                        ''' it is.
                        ''' </summary>
                        Public ReadOnly Property ValCustoOrcadoAjuste_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCustoOrcadoAjuste_moa") Then
                                    where = New JoinCondition("ValCustoOrcadoAjuste_moa", Parameters.ValCustoOrcadoAjuste_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCustoOrcadoAjuste_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCustoOrcadoAtualizado_moa condition. Its key differs from
                        ''' ValCustoOrcado_moa and ValCustoOrcadoAjuste_moa only in the suffix, so
                        ''' each of the three checks, registers and returns its own entry.
                        ''' </summary>
                        Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCustoOrcadoAtualizado_moa") Then
                                    where = New JoinCondition("ValCustoOrcadoAtualizado_moa", Parameters.ValCustoOrcadoAtualizado_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCustoOrcadoAtualizado_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcObraComplet_moa condition, built with the same Equal
                        ''' operand and trailing arguments as every other column in this wrapper.
                        ''' </summary>
                        Public ReadOnly Property PorcObraComplet_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                ' JoinConditions is consulted afresh on every read, so the test
                                ' reflects conditions added by any earlier getter or by other code
                                ' on the same clause.
                                If Not Me._clause.JoinConditions.ContainsKey("PorcObraComplet_moa") Then
                                    where = New JoinCondition("PorcObraComplet_moa", Parameters.PorcObraComplet_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcObraComplet_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValSaldoImovConst_moa condition. The property is read-only,
                        ''' so a condition can be obtained or created through it but not replaced.
                        ''' </summary>
                        Public ReadOnly Property ValSaldoImovConst_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValSaldoImovConst_moa") Then
                                    where = New JoinCondition("ValSaldoImovConst_moa", Parameters.ValSaldoImovConst_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValSaldoImovConst_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValConstComisMes_moa condition. The result depends only on
                        ''' whether the key is already in _clause, not on how often or in what order
                        ''' other properties were read before.
                        ''' </summary>
                        Public ReadOnly Property ValConstComisMes_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValConstComisMes_moa") Then
                                    where = New JoinCondition("ValConstComisMes_moa", Parameters.ValConstComisMes_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValConstComisMes_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValSaldoComis_moa condition. After the first read, every
                        ''' later read hands back the object stored under "ValSaldoComis_moa", so
                        ''' changes made to that stored condition are what later readers see.
                        ''' </summary>
                        Public ReadOnly Property ValSaldoComis_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValSaldoComis_moa") Then
                                    where = New JoinCondition("ValSaldoComis_moa", Parameters.ValSaldoComis_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValSaldoComis_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcCustoImovelVend_moa condition by the same sequence used
                        ''' above: check the key, then either construct and register, or look up.
                        ''' </summary>
                        Public ReadOnly Property PorcCustoImovelVend_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcCustoImovelVend_moa") Then
                                    where = New JoinCondition("PorcCustoImovelVend_moa", Parameters.PorcCustoImovelVend_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcCustoImovelVend_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValPermutaTer_moa condition. Reading this and
                        ''' ValPermutaBaixa_moa on an empty clause makes two AddJoinCondition calls,
                        ''' because the two names are distinct keys.
                        ''' </summary>
                        Public ReadOnly Property ValPermutaTer_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValPermutaTer_moa") Then
                                    where = New JoinCondition("ValPermutaTer_moa", Parameters.ValPermutaTer_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValPermutaTer_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValPermutaBaixa_moa condition. When the clause already holds
                        ''' this key, the constructor is skipped entirely and nothing is added.
                        ''' </summary>
                        Public ReadOnly Property ValPermutaBaixa_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValPermutaBaixa_moa") Then
                                    where = New JoinCondition("ValPermutaBaixa_moa", Parameters.ValPermutaBaixa_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValPermutaBaixa_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValSaldoIniComis_moa condition. The last constructor
                        ''' argument is the same "MapaOrcamentoAtualizado" string here as for every
                        ''' column, so all conditions created by this wrapper carry that value.
                        ''' </summary>
                        Public ReadOnly Property ValSaldoIniComis_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValSaldoIniComis_moa") Then
                                    where = New JoinCondition("ValSaldoIniComis_moa", Parameters.ValSaldoIniComis_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValSaldoIniComis_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCustoIncorridoAcum_moa condition. It is independent of
                        ''' the ValCustoIncorrido_moa entry, because the longer name is a key of its
                        ''' own and gets its own condition.
                        ''' </summary>
                        Public ReadOnly Property ValCustoIncorridoAcum_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCustoIncorridoAcum_moa") Then
                                    where = New JoinCondition("ValCustoIncorridoAcum_moa", Parameters.ValCustoIncorridoAcum_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCustoIncorridoAcum_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the AvpAteHabite_moa condition. The getter never inspects a
                        ''' condition's contents. The presence of the key alone decides between
                        ''' creating and reusing.
                        ''' </summary>
                        Public ReadOnly Property AvpAteHabite_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("AvpAteHabite_moa") Then
                                    where = New JoinCondition("AvpAteHabite_moa", Parameters.AvpAteHabite_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("AvpAteHabite_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the AvpTipoDesc_moa condition. The Else branch is the only path
                        ''' in this getter that reads through the indexer.
                        ''' </summary>
                        Public ReadOnly Property AvpTipoDesc_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("AvpTipoDesc_moa") Then
                                    where = New JoinCondition("AvpTipoDesc_moa", Parameters.AvpTipoDesc_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("AvpTipoDesc_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValAvpTaxaDesc_moa condition. The getter keeps nothing of
                        ''' its own between reads. All that carries over from one read to the next
                        ''' is what was added to _clause.
                        ''' </summary>
                        Public ReadOnly Property ValAvpTaxaDesc_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValAvpTaxaDesc_moa") Then
                                    where = New JoinCondition("ValAvpTaxaDesc_moa", Parameters.ValAvpTaxaDesc_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValAvpTaxaDesc_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValTotClienteResolucao_moa condition by the same path. The
                        ''' local variable is assigned in whichever branch runs before it is
                        ''' returned.
                        ''' </summary>
                        Public ReadOnly Property ValTotClienteResolucao_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValTotClienteResolucao_moa") Then
                                    where = New JoinCondition("ValTotClienteResolucao_moa", Parameters.ValTotClienteResolucao_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValTotClienteResolucao_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValTotFimCliente_moa condition. Once ContainsKey reports the
                        ''' key, reads through this getter make no further AddJoinCondition calls
                        ''' for it.
                        ''' </summary>
                        Public ReadOnly Property ValTotFimCliente_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValTotFimCliente_moa") Then
                                    where = New JoinCondition("ValTotFimCliente_moa", Parameters.ValTotFimCliente_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValTotFimCliente_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValTotFimAdiantCli_moa condition. If the JoinCondition
                        ''' constructor or AddJoinCondition throws, the exception leaves the getter
                        ''' and nothing is returned. When AddJoinCondition is the call that throws,
                        ''' the condition just built is dropped.
                        ''' </summary>
                        Public ReadOnly Property ValTotFimAdiantCli_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValTotFimAdiantCli_moa") Then
                                    where = New JoinCondition("ValTotFimAdiantCli_moa", Parameters.ValTotFimAdiantCli_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValTotFimAdiantCli_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcBaseIRPJ_moa condition. The Parameters member passed in
                        ''' has the same name as the property and the key string, which is the
                        ''' pairing every getter here keeps.
                        ''' </summary>
                        Public ReadOnly Property PorcBaseIRPJ_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcBaseIRPJ_moa") Then
                                    where = New JoinCondition("PorcBaseIRPJ_moa", Parameters.PorcBaseIRPJ_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcBaseIRPJ_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcBaseCSLL_moa condition. Its key is distinct from
                        ''' PorcBaseIRPJ_moa, so the two never share an entry in the clause.
                        ''' </summary>
                        Public ReadOnly Property PorcBaseCSLL_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCSLL_moa") Then
                                    where = New JoinCondition("PorcBaseCSLL_moa", Parameters.PorcBaseCSLL_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcBaseCSLL_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcAliqIRPJ_moa condition. Example: the clause already
                        ''' holds "PorcAliqIRPJ_moa" from an earlier read. This read takes the Else
                        ''' branch, does one indexer lookup and adds nothing.
                        ''' </summary>
                        Public ReadOnly Property PorcAliqIRPJ_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcAliqIRPJ_moa") Then
                                    where = New JoinCondition("PorcAliqIRPJ_moa", Parameters.PorcAliqIRPJ_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcAliqIRPJ_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValIrpjImpDif_moa condition. This key is spelled with "Irpj"
                        ''' rather than "IRPJ". All three literals in the getter share that
                        ''' spelling, and they must keep matching one another.
                        ''' </summary>
                        Public ReadOnly Property ValIrpjImpDif_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValIrpjImpDif_moa") Then
                                    where = New JoinCondition("ValIrpjImpDif_moa", Parameters.ValIrpjImpDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValIrpjImpDif_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcAliqCSLL_moa condition, created on first read and looked
                        ''' up on every later read from the same clause.
                        ''' </summary>
                        Public ReadOnly Property PorcAliqCSLL_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcAliqCSLL_moa") Then
                                    where = New JoinCondition("PorcAliqCSLL_moa", Parameters.PorcAliqCSLL_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcAliqCSLL_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCSLLImpDif_moa condition. Unlike ValIrpjImpDif_moa, this
                        ''' key keeps "CSLL" in capitals, and the key, constructor name and indexer
                        ''' literal here all use that form.
                        ''' </summary>
                        Public ReadOnly Property ValCSLLImpDif_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCSLLImpDif_moa") Then
                                    where = New JoinCondition("ValCSLLImpDif_moa", Parameters.ValCSLLImpDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCSLLImpDif_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcAliqPIS_moa condition. Reading it registers it, so even
                        ''' a read whose result is ignored still adds the condition to the clause
                        ''' the first time.
                        ''' </summary>
                        Public ReadOnly Property PorcAliqPIS_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcAliqPIS_moa") Then
                                    where = New JoinCondition("PorcAliqPIS_moa", Parameters.PorcAliqPIS_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcAliqPIS_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValPISImpDif_moa condition, separate from PorcAliqPIS_moa.
                        ''' Reading both on an empty clause makes two AddJoinCondition calls.
                        ''' </summary>
                        Public ReadOnly Property ValPISImpDif_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValPISImpDif_moa") Then
                                    where = New JoinCondition("ValPISImpDif_moa", Parameters.ValPISImpDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValPISImpDif_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcAliqCOFINS_moa condition. Creation always uses
                        ''' Operand.Equal, so the getter itself never produces any other comparison
                        ''' for this column.
                        ''' </summary>
                        Public ReadOnly Property PorcAliqCOFINS_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcAliqCOFINS_moa") Then
                                    where = New JoinCondition("PorcAliqCOFINS_moa", Parameters.PorcAliqCOFINS_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcAliqCOFINS_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValCOFINSImpDif_moa condition by the same check, create or
                        ''' look up sequence. A second read never constructs a new JoinCondition.
                        ''' </summary>
                        Public ReadOnly Property ValCOFINSImpDif_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValCOFINSImpDif_moa") Then
                                    where = New JoinCondition("ValCOFINSImpDif_moa", Parameters.ValCOFINSImpDif_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValCOFINSImpDif_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValTotRecContrAcumulada_moa condition. The Parameters member
                        ''' and the key both use this exact name, matching the pattern of every
                        ''' getter above.
                        ''' </summary>
                        Public ReadOnly Property ValTotRecContrAcumulada_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValTotRecContrAcumulada_moa") Then
                                    where = New JoinCondition("ValTotRecContrAcumulada_moa", Parameters.ValTotRecContrAcumulada_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValTotRecContrAcumulada_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the ValLimiteAdicIRPJ_moa condition. It is created on the first
                        ''' read from a clause lacking the key and reused afterwards.
                        ''' </summary>
                        Public ReadOnly Property ValLimiteAdicIRPJ_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("ValLimiteAdicIRPJ_moa") Then
                                    where = New JoinCondition("ValLimiteAdicIRPJ_moa", Parameters.ValLimiteAdicIRPJ_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("ValLimiteAdicIRPJ_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
                        ''' <summary>
                        ''' Returns the PorcAliqAdicIRPJ_moa condition, the last column property of
                        ''' the wrapper. Reading all 37 column properties above once, on a clause
                        ''' holding none of their keys, makes 37 AddJoinCondition calls. Reading
                        ''' them all again makes none.
                        ''' </summary>
                        Public ReadOnly Property PorcAliqAdicIRPJ_moa() As JoinCondition
                            Get
                                Dim where As JoinCondition = Nothing
                                If Not Me._clause.JoinConditions.ContainsKey("PorcAliqAdicIRPJ_moa") Then
                                    where = New JoinCondition("PorcAliqAdicIRPJ_moa", Parameters.PorcAliqAdicIRPJ_moa, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamentoAtualizado")
                                    Me._clause.AddJoinCondition(where)
                                Else
                                    where = Me._clause.JoinConditions("PorcAliqAdicIRPJ_moa")
                                End If

                                Return where
                            End Get
                        End Property
                        
            ''' <summary>
            ''' The one JoinParameter that every getter reads through JoinConditions and writes
            ''' through AddJoinCondition. It is set in the constructor, and nothing here reassigns
            ''' it, so a wrapper stays bound to the clause it was built with.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
        #End Region
        
                ''' <summary>
                ''' Returns the ValCOFINSDiferidoAdiantamentoCli_moa condition from the TearOff
                ''' member of the same name. The result is cached in its _J field on first read, and
                ''' later reads return the field without touching TearOff again.
                ''' </summary>
                Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As JoinCondition
                    Get
                        ' The Is Nothing test is the cache check. If TearOff itself yields
                        ' Nothing, the field stays Nothing and the next read asks TearOff again.
                        If(_ValCOFINSDiferidoAdiantamentoCli_moa_J Is Nothing) Then
                            _ValCOFINSDiferidoAdiantamentoCli_moa_J = TearOff.ValCOFINSDiferidoAdiantamentoCli_moa
                        End If
                        Return _ValCOFINSDiferidoAdiantamentoCli_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the ValCSLLDiferidoAdiantamentoCli_moa condition, cached in its own
                ''' field. Reading this property fills only that field and leaves the cache fields
                ''' of the other properties untouched.
                ''' </summary>
                Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As JoinCondition
                    Get
                        If(_ValCSLLDiferidoAdiantamentoCli_moa_J Is Nothing) Then
                            _ValCSLLDiferidoAdiantamentoCli_moa_J = TearOff.ValCSLLDiferidoAdiantamentoCli_moa
                        End If
                        Return _ValCSLLDiferidoAdiantamentoCli_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the ValAdicIRPJCurtoPrazo_moa condition. Traced: the first read finds
                ''' the field Nothing and stores TearOff's result. The second read skips the If
                ''' body, so TearOff is consulted once.
                ''' </summary>
                Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As JoinCondition
                    Get
                        If(_ValAdicIRPJCurtoPrazo_moa_J Is Nothing) Then
                            _ValAdicIRPJCurtoPrazo_moa_J = TearOff.ValAdicIRPJCurtoPrazo_moa
                        End If
                        Return _ValAdicIRPJCurtoPrazo_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the ValAdicIRPJLongoPrazo_moa condition. Once cached, the field is what
                ''' later reads get, even if TearOff would now return a different object.
                ''' </summary>
                Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As JoinCondition
                    Get
                        If(_ValAdicIRPJLongoPrazo_moa_J Is Nothing) Then
                            _ValAdicIRPJLongoPrazo_moa_J = TearOff.ValAdicIRPJLongoPrazo_moa
                        End If
                        Return _ValAdicIRPJLongoPrazo_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the ValEstornoRecebAcumDistrato_moa condition with the same
                ''' cache-on-first-read pattern. The getter's only side effect is filling
                ''' _ValEstornoRecebAcumDistrato_moa_J plus whatever the TearOff read does.
                ''' </summary>
                Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As JoinCondition
                    Get
                        If(_ValEstornoRecebAcumDistrato_moa_J Is Nothing) Then
                            _ValEstornoRecebAcumDistrato_moa_J = TearOff.ValEstornoRecebAcumDistrato_moa
                        End If
                        Return _ValEstornoRecebAcumDistrato_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the PorcBaseIRPJExcedente_moa condition. The order in which these cached
                ''' properties are first read does not matter, since each depends only on its own
                ''' field and TearOff member.
                ''' </summary>
                Public ReadOnly Property PorcBaseIRPJExcedente_moa() As JoinCondition
                    Get
                        If(_PorcBaseIRPJExcedente_moa_J Is Nothing) Then
                            _PorcBaseIRPJExcedente_moa_J = TearOff.PorcBaseIRPJExcedente_moa
                        End If
                        Return _PorcBaseIRPJExcedente_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the PorcBaseCSLLExcedente_moa condition. It is cached separately from
                ''' PorcBaseIRPJExcedente_moa, so reading one never fills the other's field.
                ''' </summary>
                Public ReadOnly Property PorcBaseCSLLExcedente_moa() As JoinCondition
                    Get
                        If(_PorcBaseCSLLExcedente_moa_J Is Nothing) Then
                            _PorcBaseCSLLExcedente_moa_J = TearOff.PorcBaseCSLLExcedente_moa
                        End If
                        Return _PorcBaseCSLLExcedente_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the ValLimiteMajoracao_moa condition. After the first non-Nothing result
                ''' from TearOff, every read returns the same cached reference.
                ''' </summary>
                Public ReadOnly Property ValLimiteMajoracao_moa() As JoinCondition
                    Get
                        If(_ValLimiteMajoracao_moa_J Is Nothing) Then
                            _ValLimiteMajoracao_moa_J = TearOff.ValLimiteMajoracao_moa
                        End If
                        Return _ValLimiteMajoracao_moa_J
                    End Get
                End Property
                
                
                ''' <summary>
                ''' Returns the PorcMajoracao_moa condition, cached on first read. Like every cached
                ''' property here, it has no setter, and nothing in these getters clears the field
                ''' once it is filled.
                ''' </summary>
                Public ReadOnly Property PorcMajoracao_moa() As JoinCondition
                    Get
                        If(_PorcMajoracao_moa_J Is Nothing) Then
                            _PorcMajoracao_moa_J = TearOff.PorcMajoracao_moa
                        End If
                        Return _PorcMajoracao_moa_J
                    End Get
                End Property
                

                #Region "JoinClause TearOff's"
                #End Region	

    End Class	
    #End Region	
    

End Class
