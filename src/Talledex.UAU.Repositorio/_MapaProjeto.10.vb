' Builds on demand the join conditions that link MapaProjeto columns into a join clause, with one
' read-only property per column inside the nested JoinClause.TearOffJoinParameter class. Every
' property takes the same path. It looks its column name up in _clause.JoinConditions and returns
' the stored condition on a hit. On a miss it builds an Equal condition on the "MapaProjeto"
' table, bound to the matching Parameters entry, registers it through _clause.AddJoinCondition and
' returns it. The _clause dictionary is the state every property shares, so the first read of a
' column fixes the object that later reads get. The file also declares JoinsProxy, a subclass of
' DynamicQuery.ListJoinsParameter hidden from COM by ComVisible(False).
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaProjeto
    Inherits SqlClientEntity


    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter


            ''' <summary>
            ''' Each property here returns the join condition for one MapaProjeto column, and
            ''' creates it the first time it is read. The clause keeps at most one condition per
            ''' column name. Repeated reads of a property return the same object, along with any
            ''' settings the caller made on it earlier.
            ''' </summary>
            Public ReadOnly Property Descr_mpprj() As JoinCondition
                Get
                    ' The lookup key, the name passed to the new JoinCondition and the property
                    ' name are the same literal. Keep all three in step when a column is renamed.
                    ' Otherwise a condition added under one name is not found by a lookup under
                    ' another, and a new condition is built on every read.
                    If _clause.JoinConditions.ContainsKey("Descr_mpprj") Then
                        ' A hit returns the existing instance unchanged, and the Parameters entry
                        ' is not read again in this branch.
                        Return _clause.JoinConditions("Descr_mpprj")
                    Else
                        ' The condition uses the Equal operand on the "MapaProjeto" table and is
                        ' bound to the matching entry of Parameters, so the join compares this
                        ' column for equality.
                        Dim where As JoinCondition = New JoinCondition("Descr_mpprj", Parameters.Descr_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        ' This must run before the return, because registering the condition is
                        ' what sends the next read down the cached branch. Without it the caller
                        ' would get a condition the clause does not hold, and every read would
                        ' build a new one.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataCad_mpprj follows the same lazy pattern under its own key. On a clause with no
            ''' entry for it, the first read misses, builds one condition and grows JoinConditions
            ''' by one entry. A second read hits and returns that same object, leaving the count
            ''' unchanged.
            ''' </summary>
            Public ReadOnly Property DataCad_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_mpprj") Then
                        Return _clause.JoinConditions("DataCad_mpprj")
                    Else
                        ' Parameters.DataCad_mpprj is passed to a condition only on this miss
                        ' branch, once per key. Later reads go through the cached branch and do
                        ' not pass this Parameters entry again.
                        Dim where As JoinCondition = New JoinCondition("DataCad_mpprj", Parameters.DataCad_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading UsrCad_mpprj has a side effect. Even a read made only to look at the
            ''' condition registers it in the clause, so touching the property at all adds this
            ''' column's condition to the join.
            ''' </summary>
            Public ReadOnly Property UsrCad_mpprj() As JoinCondition
                Get
                    ' When another path has already stored a condition under "UsrCad_mpprj", this
                    ' branch returns that stored object as it is, whatever operand or table it was
                    ' built with, instead of the Equal condition below.
                    If _clause.JoinConditions.ContainsKey("UsrCad_mpprj") Then
                        Return _clause.JoinConditions("UsrCad_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrCad_mpprj", Parameters.UsrCad_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each property tests, reads and adds only its own key. Reading Anexos_mpprj therefore
            ''' neither adds nor alters the condition of any other column, and the clause ends up
            ''' holding conditions only for columns whose property was read.
            ''' </summary>
            Public ReadOnly Property Anexos_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_mpprj") Then
                        Return _clause.JoinConditions("Anexos_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Anexos_mpprj", Parameters.Anexos_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The order in which properties are first read decides the order of the
            ''' AddJoinCondition calls. It does not decide which object a property returns, because
            ''' each key keeps the object built on its own first miss.
            ''' </summary>
            Public ReadOnly Property CorrigirCustoOrcado_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CorrigirCustoOrcado_mpprj") Then
                        Return _clause.JoinConditions("CorrigirCustoOrcado_mpprj")
                    Else
                        ' The Parameters member and the key literal must name the same column. If
                        ' this pointed at another Parameters entry, the
                        ' "CorrigirCustoOrcado_mpprj" key would label a condition bound to another
                        ' column's parameter.
                        Dim where As JoinCondition = New JoinCondition("CorrigirCustoOrcado_mpprj", Parameters.CorrigirCustoOrcado_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example on an empty clause: read CodIdx_mpprj, then RetroagirIdx_mpprj, and
            ''' JoinConditions holds two entries, one per key. Reading CodIdx_mpprj a third time
            ''' takes the cached branch and leaves the count at two.
            ''' </summary>
            Public ReadOnly Property CodIdx_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodIdx_mpprj") Then
                        Return _clause.JoinConditions("CodIdx_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodIdx_mpprj", Parameters.CodIdx_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' RetroagirIdx_mpprj and CodIdx_mpprj share a suffix but are separate whole keys in
            ''' the dictionary. A condition stored for one is never returned for the other.
            ''' </summary>
            Public ReadOnly Property RetroagirIdx_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("RetroagirIdx_mpprj") Then
                        Return _clause.JoinConditions("RetroagirIdx_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RetroagirIdx_mpprj", Parameters.RetroagirIdx_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Repeated reads add nothing after the first. Five reads of PorcProvManutencao_mpprj
            ''' register exactly one condition and return the same object five times.
            ''' </summary>
            Public ReadOnly Property PorcProvManutencao_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcProvManutencao_mpprj") Then
                        Return _clause.JoinConditions("PorcProvManutencao_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcProvManutencao_mpprj", Parameters.PorcProvManutencao_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcBaseIRPJ_mpprj is created the first time any caller reads it, not when
            ''' TearOffJoinParameter is constructed. A clause where this property is never read
            ''' holds no condition for this column.
            ''' </summary>
            Public ReadOnly Property PorcBaseIRPJ_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseIRPJ_mpprj") Then
                        ' The indexer is reached only after ContainsKey has succeeded for the same
                        ' literal, so this getter never indexes a key that is absent from
                        ' JoinConditions.
                        Return _clause.JoinConditions("PorcBaseIRPJ_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcBaseIRPJ_mpprj", Parameters.PorcBaseIRPJ_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcBaseCSLL_mpprj and PorcBaseIRPJ_mpprj differ only in the middle of the name, and
            ''' each is tested and stored under its own full string.
            ''' </summary>
            Public ReadOnly Property PorcBaseCSLL_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcBaseCSLL_mpprj") Then
                        Return _clause.JoinConditions("PorcBaseCSLL_mpprj")
                    Else
                        ' Every constructor in this class passes the same "MapaProjeto" table
                        ' literal. A condition meant for a column of another table would need its
                        ' own table literal rather than a copy of this line.
                        Dim where As JoinCondition = New JoinCondition("PorcBaseCSLL_mpprj", Parameters.PorcBaseCSLL_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The property is ReadOnly, so callers cannot replace the stored condition through it.
            ''' They can only work with the object it returns, and that object is what stays
            ''' registered under "PorcAliqIRPJ_mpprj".
            ''' </summary>
            Public ReadOnly Property PorcAliqIRPJ_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqIRPJ_mpprj") Then
                        Return _clause.JoinConditions("PorcAliqIRPJ_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAliqIRPJ_mpprj", Parameters.PorcAliqIRPJ_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Equal is used only when the getter builds the condition itself. To get a different
            ''' comparison for PorcAliqCSLL_mpprj, a condition must already be stored under this key
            ''' before the first read, because an existing entry is never rebuilt here.
            ''' </summary>
            Public ReadOnly Property PorcAliqCSLL_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqCSLL_mpprj") Then
                        Return _clause.JoinConditions("PorcAliqCSLL_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAliqCSLL_mpprj", Parameters.PorcAliqCSLL_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Trace for PorcAliqPIS_mpprj: the test misses on a fresh clause, a condition bound to
            ''' Parameters.PorcAliqPIS_mpprj is built and added, and it is returned. Any later read
            ''' finds the key and skips construction.
            ''' </summary>
            Public ReadOnly Property PorcAliqPIS_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqPIS_mpprj") Then
                        Return _clause.JoinConditions("PorcAliqPIS_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAliqPIS_mpprj", Parameters.PorcAliqPIS_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqCOFINS_mpprj has the same shape as its neighbours. The literal must appear
            ''' unchanged in the test, the indexer and the constructor for the cache to hit on the
            ''' second read.
            ''' </summary>
            Public ReadOnly Property PorcAliqCOFINS_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqCOFINS_mpprj") Then
                        Return _clause.JoinConditions("PorcAliqCOFINS_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAliqCOFINS_mpprj", Parameters.PorcAliqCOFINS_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The first read of ValLimiteAdicIRPJ_mpprj adds it. Reading it while stepping through
            ''' code or from a watch window also counts as that first read and registers the
            ''' condition.
            ''' </summary>
            Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValLimiteAdicIRPJ_mpprj") Then
                        Return _clause.JoinConditions("ValLimiteAdicIRPJ_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValLimiteAdicIRPJ_mpprj", Parameters.ValLimiteAdicIRPJ_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqAdicIRPJ_mpprj and PorcAliqIRPJ_mpprj are different keys, so reading both
            ''' leaves two conditions in the clause, each bound to its own Parameters entry.
            ''' </summary>
            Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAliqAdicIRPJ_mpprj") Then
                        Return _clause.JoinConditions("PorcAliqAdicIRPJ_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAliqAdicIRPJ_mpprj", Parameters.PorcAliqAdicIRPJ_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' "ObraFiscal_mpprj" also occurs inside the longer "UsaObraFiscalProcessoPgto_mpprj".
            ''' The dictionary compares whole keys, so the two properties never share a condition.
            ''' </summary>
            Public ReadOnly Property ObraFiscal_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ObraFiscal_mpprj") Then
                        Return _clause.JoinConditions("ObraFiscal_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ObraFiscal_mpprj", Parameters.ObraFiscal_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CalculoAVPpeloPOC_mpprj returns the stored instance on every read after the first.
            ''' Settings a caller puts on it through one read are still there when another part of
            ''' the code reads the property.
            ''' </summary>
            Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CalculoAVPpeloPOC_mpprj") Then
                        Return _clause.JoinConditions("CalculoAVPpeloPOC_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CalculoAVPpeloPOC_mpprj", Parameters.CalculoAVPpeloPOC_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' For UsarControleFinanceiro_mpprj the hit branch does no construction and no
            ''' registration. Only the first read changes the clause.
            ''' </summary>
            Public ReadOnly Property UsarControleFinanceiro_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsarControleFinanceiro_mpprj") Then
                        Return _clause.JoinConditions("UsarControleFinanceiro_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsarControleFinanceiro_mpprj", Parameters.UsarControleFinanceiro_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TerrenoNaDataDeLancamento_mpprj and TerrenoNoCalculoManutencao_mpprj begin with the
            ''' same word but are tested and stored under different full keys, so each keeps its own
            ''' condition.
            ''' </summary>
            Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TerrenoNaDataDeLancamento_mpprj") Then
                        Return _clause.JoinConditions("TerrenoNaDataDeLancamento_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TerrenoNaDataDeLancamento_mpprj", Parameters.TerrenoNaDataDeLancamento_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A new property for another MapaProjeto column can be copied from this one. The key,
            ''' the constructor name, the Parameters member and the property name must all be
            ''' changed together, or the lookup and the stored entry disagree.
            ''' </summary>
            Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoProvisaoMntCustoIncorrido_mpprj") Then
                        Return _clause.JoinConditions("TipoProvisaoMntCustoIncorrido_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoProvisaoMntCustoIncorrido_mpprj", Parameters.TipoProvisaoMntCustoIncorrido_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example: read ProcessoNaoProvisionadoPelaDataPgto_mpprj twice. The first call
            ''' runs the test, the constructor and AddJoinCondition, and the second runs only the
            ''' test and the indexer.
            ''' </summary>
            Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ProcessoNaoProvisionadoPelaDataPgto_mpprj") Then
                        Return _clause.JoinConditions("ProcessoNaoProvisionadoPelaDataPgto_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ProcessoNaoProvisionadoPelaDataPgto_mpprj", Parameters.ProcessoNaoProvisionadoPelaDataPgto_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The DataDeposito_mpprj key is checked before anything is built, so an entry added
            ''' earlier under this name wins over the Equal condition this getter would create.
            ''' </summary>
            Public ReadOnly Property DataDeposito_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataDeposito_mpprj") Then
                        Return _clause.JoinConditions("DataDeposito_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataDeposito_mpprj", Parameters.DataDeposito_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TerrenoNoCalculoManutencao_mpprj reads Parameters.TerrenoNoCalculoManutencao_mpprj
            ''' only on the miss. On later reads the clause keeps the condition built from that
            ''' first read's entry, and this getter does not rebind it.
            ''' </summary>
            Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TerrenoNoCalculoManutencao_mpprj") Then
                        Return _clause.JoinConditions("TerrenoNoCalculoManutencao_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TerrenoNoCalculoManutencao_mpprj", Parameters.TerrenoNoCalculoManutencao_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ConsiderarCapDescAcres_mpprj, like the other properties, returns a JoinCondition and
            ''' never Nothing from its own code. The condition is either the stored entry or the one
            ''' just built and added.
            ''' </summary>
            Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ConsiderarCapDescAcres_mpprj") Then
                        Return _clause.JoinConditions("ConsiderarCapDescAcres_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ConsiderarCapDescAcres_mpprj", Parameters.ConsiderarCapDescAcres_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ConsiderarPermutaBaseImposto_mpprj adds at most one entry to the clause for its key,
            ''' no matter how often it is read.
            ''' </summary>
            Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ConsiderarPermutaBaseImposto_mpprj") Then
                        Return _clause.JoinConditions("ConsiderarPermutaBaseImposto_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ConsiderarPermutaBaseImposto_mpprj", Parameters.ConsiderarPermutaBaseImposto_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UtilizarConfigRETVenda_mpprj is independent of every other property. Reading it does
            ''' not depend on, or require, any earlier read.
            ''' </summary>
            Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UtilizarConfigRETVenda_mpprj") Then
                        Return _clause.JoinConditions("UtilizarConfigRETVenda_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UtilizarConfigRETVenda_mpprj", Parameters.UtilizarConfigRETVenda_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumRet_mpprj has a short key, but the lookup still needs an exact match with the
            ''' stored name as the dictionary compares keys, so the literal must be copied exactly.
            ''' </summary>
            Public ReadOnly Property NumRet_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumRet_mpprj") Then
                        Return _clause.JoinConditions("NumRet_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumRet_mpprj", Parameters.NumRet_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The long literal "NaoConsiderarUnidadeFracaoIdealZerada_mpprj" is written three
            ''' times in this getter. A mismatch in any one of them sends every read down the miss
            ''' branch.
            ''' </summary>
            Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NaoConsiderarUnidadeFracaoIdealZerada_mpprj") Then
                        Return _clause.JoinConditions("NaoConsiderarUnidadeFracaoIdealZerada_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NaoConsiderarUnidadeFracaoIdealZerada_mpprj", Parameters.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' AvpAteHabite_mpprj, AvpTipoDesc_mpprj and ValAvpTaxaDesc_mpprj are three separate
            ''' keys. Reading all three registers three conditions, one per column.
            ''' </summary>
            Public ReadOnly Property AvpAteHabite_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AvpAteHabite_mpprj") Then
                        Return _clause.JoinConditions("AvpAteHabite_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("AvpAteHabite_mpprj", Parameters.AvpAteHabite_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The first read of AvpTipoDesc_mpprj builds the condition from
            ''' Parameters.AvpTipoDesc_mpprj. Every later read returns the object built then.
            ''' </summary>
            Public ReadOnly Property AvpTipoDesc_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AvpTipoDesc_mpprj") Then
                        Return _clause.JoinConditions("AvpTipoDesc_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("AvpTipoDesc_mpprj", Parameters.AvpTipoDesc_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter's steps always run in the same order: test, then build, then register,
            ''' then return. The clause therefore already holds the condition by the time the caller
            ''' receives it.
            ''' </summary>
            Public ReadOnly Property ValAvpTaxaDesc_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValAvpTaxaDesc_mpprj") Then
                        Return _clause.JoinConditions("ValAvpTaxaDesc_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValAvpTaxaDesc_mpprj", Parameters.ValAvpTaxaDesc_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ConsiderarConfigReceitaApuracao_mpprj keeps the one-condition-per-key rule. A second
            ''' read cannot add a duplicate, because the test succeeds once the first read has
            ''' registered the entry.
            ''' </summary>
            Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ConsiderarConfigReceitaApuracao_mpprj") Then
                        Return _clause.JoinConditions("ConsiderarConfigReceitaApuracao_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ConsiderarConfigReceitaApuracao_mpprj", Parameters.ConsiderarConfigReceitaApuracao_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TipoReconhecimentoReceita_mpprj builds its condition lazily. Until a caller reads
            ''' the property, the clause has no entry under this key.
            ''' </summary>
            Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoReconhecimentoReceita_mpprj") Then
                        Return _clause.JoinConditions("TipoReconhecimentoReceita_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoReconhecimentoReceita_mpprj", Parameters.TipoReconhecimentoReceita_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' TipoRegraCurtoLongoPrazo_mpprj follows the same lookup-or-create path. Trace: empty
            ''' clause, one read, one entry; then three more reads, and still one entry.
            ''' </summary>
            Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoRegraCurtoLongoPrazo_mpprj") Then
                        Return _clause.JoinConditions("TipoRegraCurtoLongoPrazo_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoRegraCurtoLongoPrazo_mpprj", Parameters.TipoRegraCurtoLongoPrazo_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key contains "ObraFiscal" but is not "ObraFiscal_mpprj". Each property finds
            ''' only the condition stored under its own full name.
            ''' </summary>
            Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsaObraFiscalProcessoPgto_mpprj") Then
                        Return _clause.JoinConditions("UsaObraFiscalProcessoPgto_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsaObraFiscalProcessoPgto_mpprj", Parameters.UsaObraFiscalProcessoPgto_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ManterVendaDistratada_mpprj binds to Parameters.ManterVendaDistratada_mpprj on the
            ''' miss, so the key and the parameter name the same column.
            ''' </summary>
            Public ReadOnly Property ManterVendaDistratada_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ManterVendaDistratada_mpprj") Then
                        Return _clause.JoinConditions("ManterVendaDistratada_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ManterVendaDistratada_mpprj", Parameters.ManterVendaDistratada_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Once a condition is registered under "ConsiderarCurvaDeObra_mpprj", this getter only
            ''' returns it and does nothing else.
            ''' </summary>
            Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ConsiderarCurvaDeObra_mpprj") Then
                        Return _clause.JoinConditions("ConsiderarCurvaDeObra_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ConsiderarCurvaDeObra_mpprj", Parameters.ConsiderarCurvaDeObra_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' AjustarOrcamentoPOC_mpprj and DescrAjusteOrcamentoPOC_mpprj have similar names but
            ''' separate keys. A condition for one is never returned by the other.
            ''' </summary>
            Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AjustarOrcamentoPOC_mpprj") Then
                        Return _clause.JoinConditions("AjustarOrcamentoPOC_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("AjustarOrcamentoPOC_mpprj", Parameters.AjustarOrcamentoPOC_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' "DescrAjusteOrcamentoPOC_mpprj" starts with the same letters as "Descr_mpprj", but
            ''' the whole-key lookup keeps their conditions apart.
            ''' </summary>
            Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DescrAjusteOrcamentoPOC_mpprj") Then
                        Return _clause.JoinConditions("DescrAjusteOrcamentoPOC_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DescrAjusteOrcamentoPOC_mpprj", Parameters.DescrAjusteOrcamentoPOC_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ValLimiteMajoracao_mpprj registers its condition in _clause the first time it is
            ''' read. After that, every read returns the stored entry.
            ''' </summary>
            Public ReadOnly Property ValLimiteMajoracao_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValLimiteMajoracao_mpprj") Then
                        Return _clause.JoinConditions("ValLimiteMajoracao_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValLimiteMajoracao_mpprj", Parameters.ValLimiteMajoracao_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PorcMajoracao_mpprj is the last column property here. A new column goes in as
            ''' another property of this shape, placed before the End Class of TearOffJoinParameter.
            ''' </summary>
            Public ReadOnly Property PorcMajoracao_mpprj() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcMajoracao_mpprj") Then
                        Return _clause.JoinConditions("PorcMajoracao_mpprj")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcMajoracao_mpprj", Parameters.PorcMajoracao_mpprj, "", WhereParameter.Operand.Equal, False, Nothing, "MapaProjeto")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class


    'proxy
    <ComVisible(False)> _
    Partial Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

    End Class

End Class
