' Builds ControleComissao join conditions on demand and exposes a join list that hands back its
' entries as ControleComissao join clauses. A JoinsProxy read looks up the requested alias in its
' base list and, when found, wraps that entry in a new JoinClause. JoinClause column properties
' cache one condition per column in a field, fetching it through TearOff on the first read. The
' TearOffJoinParameter getters either return the condition that the wrapped JoinParameter already
' holds under the column name, or build an Equal condition on table "ControleComissao" and add it
' there. That JoinParameter's JoinConditions is the state these layers share: the cached fields
' live in each JoinClause object, while the conditions live in the clause, so the first read of
' any column property changes the clause.
Partial Public MustInherit Class _ControleComissao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "TearOffs"

#Region "JoinClause"

    ''' <exclude/>
    Partial Public Class JoinClause


#Region "TearOff's"

        ''' <summary>
        ''' Holds the get-or-add logic for every ControleComissao column. This object keeps only the
        ''' wrapped JoinParameter, so all join conditions end up in that clause's JoinConditions.
        ''' ComVisible(False) keeps the type out of COM type libraries.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Set only by the constructor. If it is Nothing, the first column property read fails
            ''' with a NullReferenceException when it touches JoinConditions.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' The argument is not checked for Nothing here; a bad clause shows up only on the
            ''' first property read.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                ' Every column getter below reads and extends the JoinConditions of the clause
                ' kept here. The class holds no other state, so the conditions it creates are kept
                ' nowhere but in that clause.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Each column property is a get-or-add. When the clause has nothing under the column
            ''' name, it builds an equality condition for the column on table "ControleComissao",
            ''' adds it to the clause and returns it. Otherwise it returns what the clause already
            ''' holds under that name. Reading the property therefore changes the clause, even when
            ''' the caller only inspects it.
            ''' </summary>
            Public ReadOnly Property Empresa_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Checking first means repeated reads don't call AddJoinCondition again for a
                    ' column already present. The key tested here and the name passed to the new
                    ' condition are the same literal; keep them identical when a column is
                    ' renamed. The properties below repeat this pattern with their own column
                    ' names.
                    If _clause.JoinConditions.ContainsKey("Empresa_ctrc") Then
                        ' The stored condition is returned as found, with no check of its table,
                        ' operand or Parameters member. A condition that other code placed under
                        ' this key comes back unchanged.
                        Return _clause.JoinConditions("Empresa_ctrc")
                    Else
                        ' Every new condition starts with Operand.Equal against the matching
                        ' member of _ControleComissao.Parameters. The table name
                        ' "ControleComissao" is the same for all columns.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_ctrc", _ControleComissao.Parameters.Empresa_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        ' The condition is added before it is returned, so a property read once is
                        ' part of the clause even if the caller never uses the returned object.
                        _clause.AddJoinCondition(where)
                        ' Later reads return whatever the clause then holds under "Empresa_ctrc".
                        ' That is this same object only if AddJoinCondition stored it under that
                        ' key.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example: on a clause with no conditions, reading CodPes_ctrc and then
            ''' Obra_ctrc makes two AddJoinCondition calls, one per column. Reading CodPes_ctrc a
            ''' second time takes the ContainsKey branch and makes no further call, as long as the
            ''' clause keeps the condition under its name.
            ''' </summary>
            Public ReadOnly Property CodPes_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodPes_ctrc") Then
                        Return _clause.JoinConditions("CodPes_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodPes_ctrc", _ControleComissao.Parameters.CodPes_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading Obra_ctrc does not depend on any other column having been read. Each getter
            ''' tests and adds only its own key, so the order in which callers read columns sets the
            ''' order of the AddJoinCondition calls.
            ''' </summary>
            Public ReadOnly Property Obra_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obra_ctrc") Then
                        Return _clause.JoinConditions("Obra_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_ctrc", _ControleComissao.Parameters.Obra_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Parameters.NumVend_ctrc is read only when the condition is first built. A later read
            ''' that finds the key returns the condition built at that time and does not consult
            ''' Parameters again.
            ''' </summary>
            Public ReadOnly Property NumVend_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumVend_ctrc") Then
                        Return _clause.JoinConditions("NumVend_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumVend_ctrc", _ControleComissao.Parameters.NumVend_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Renaming this column touches four spots that must agree: the ContainsKey literal,
            ''' the indexer literal, the first constructor argument and the Parameters member. If
            ''' the clause keys conditions by the condition's name and that name differs from the
            ''' tested literal, every read builds and adds another condition.
            ''' </summary>
            Public ReadOnly Property NumComissao_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumComissao_ctrc") Then
                        Return _clause.JoinConditions("NumComissao_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumComissao_ctrc", _ControleComissao.Parameters.NumComissao_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' No getter here removes or replaces a condition. Once CodCargo_ctrc is present, the
            ''' Equal operand and the table set when it was created are what later reads return,
            ''' unless other code changes the clause.
            ''' </summary>
            Public ReadOnly Property CodCargo_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodCargo_ctrc") Then
                        Return _clause.JoinConditions("CodCargo_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodCargo_ctrc", _ControleComissao.Parameters.CodCargo_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This getter only ever creates conditions with Operand.Equal. A caller who needs a
            ''' different comparison for ValComissao_ctrc has to change the returned JoinCondition
            ''' or the clause itself.
            ''' </summary>
            Public ReadOnly Property ValComissao_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValComissao_ctrc") Then
                        Return _clause.JoinConditions("ValComissao_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValComissao_ctrc", _ControleComissao.Parameters.ValComissao_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The empty string, False and Nothing arguments are the same in every getter. Between
            ''' columns, only the name literal and the Parameters member differ.
            ''' </summary>
            Public ReadOnly Property DataPgto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataPgto_ctrc") Then
                        Return _clause.JoinConditions("DataPgto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataPgto_ctrc", _ControleComissao.Parameters.DataPgto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example: reading PorcentVenda_ctrc three times builds one condition and calls
            ''' AddJoinCondition once, on the first read. The other two reads are ContainsKey hits,
            ''' provided the clause stores the condition under its name.
            ''' </summary>
            Public ReadOnly Property PorcentVenda_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcentVenda_ctrc") Then
                        Return _clause.JoinConditions("PorcentVenda_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcentVenda_ctrc", _ControleComissao.Parameters.PorcentVenda_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Status_ctrc and StatusEscritura_ctc are separate keys. A condition under one of them
            ''' does not satisfy the ContainsKey test for the other, so each needs its own read to
            ''' be added.
            ''' </summary>
            Public ReadOnly Property Status_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Status_ctrc") Then
                        Return _clause.JoinConditions("Status_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_ctrc", _ControleComissao.Parameters.Status_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' When _clause is Nothing, this getter and every other one fails on the JoinConditions
            ''' access, before any JoinCondition is constructed. A failed read therefore leaves
            ''' nothing half built.
            ''' </summary>
            Public ReadOnly Property GerarProcesso_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("GerarProcesso_ctrc") Then
                        Return _clause.JoinConditions("GerarProcesso_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("GerarProcesso_ctrc", _ControleComissao.Parameters.GerarProcesso_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' On a cached read the getter makes two lookups, first ContainsKey and then the
            ''' indexer. The indexer is reached only after ContainsKey has confirmed the key, so it
            ''' is never asked for a missing one.
            ''' </summary>
            Public ReadOnly Property NumProc_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumProc_ctrc") Then
                        Return _clause.JoinConditions("NumProc_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProc_ctrc", _ControleComissao.Parameters.NumProc_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The table name in the last argument is always "ControleComissao", whatever alias
            ''' JoinsProxy filed the clause under. The alias plays no part in building the
            ''' condition.
            ''' </summary>
            Public ReadOnly Property DataLiberacao_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataLiberacao_ctrc") Then
                        Return _clause.JoinConditions("DataLiberacao_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataLiberacao_ctrc", _ControleComissao.Parameters.DataLiberacao_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' No member here adds several columns at once. Apart from conditions added by other
            ''' code, the clause holds just the columns whose getters have been read.
            ''' </summary>
            Public ReadOnly Property UsrPagou_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrPagou_ctrc") Then
                        Return _clause.JoinConditions("UsrPagou_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrPagou_ctrc", _ControleComissao.Parameters.UsrPagou_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Because reading the property adds a condition, evaluating UsrCancelou_ctrc in a
            ''' debugger watch or tooltip also adds it to the clause.
            ''' </summary>
            Public ReadOnly Property UsrCancelou_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCancelou_ctrc") Then
                        Return _clause.JoinConditions("UsrCancelou_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrCancelou_ctrc", _ControleComissao.Parameters.UsrCancelou_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Any code that reads every public property of this object, such as a reflection-based
            ''' dump or a property grid, calls each getter. It therefore adds one condition per
            ''' column to the clause.
            ''' </summary>
            Public ReadOnly Property DataCancelou_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCancelou_ctrc") Then
                        Return _clause.JoinConditions("DataCancelou_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataCancelou_ctrc", _ControleComissao.Parameters.DataCancelou_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Else branch always returns the object it has just constructed. The ContainsKey
            ''' branch returns whatever the clause holds, which is Nothing only if Nothing was
            ''' stored under "Obs_ctrc".
            ''' </summary>
            Public ReadOnly Property Obs_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obs_ctrc") Then
                        Return _clause.JoinConditions("Obs_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obs_ctrc", _ControleComissao.Parameters.Obs_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Exceptions from the JoinCondition constructor or from AddJoinCondition reach the
            ''' caller unhandled. If AddJoinCondition throws, the built condition is discarded, and
            ''' the next read runs the Else branch again.
            ''' </summary>
            Public ReadOnly Property Anexos_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_ctrc") Then
                        Return _clause.JoinConditions("Anexos_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_ctrc", _ControleComissao.Parameters.Anexos_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' EmpresaProc_ctrc and Empresa_ctrc have separate keys, getters and Parameters
            ''' members. Reading one leaves the other absent from the clause.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaProc_ctrc") Then
                        Return _clause.JoinConditions("EmpresaProc_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpresaProc_ctrc", _ControleComissao.Parameters.EmpresaProc_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The local where holds the new condition only so that the same object can be passed
            ''' to AddJoinCondition and then returned.
            ''' </summary>
            Public ReadOnly Property ObraProc_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ObraProc_ctrc") Then
                        Return _clause.JoinConditions("ObraProc_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ObraProc_ctrc", _ControleComissao.Parameters.ObraProc_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example: if the clause already holds DataAcrescimo_ctrc from an earlier read,
            ''' then reading UsrAcrescimo_ctrc and ValAcrescimo_ctrc makes two AddJoinCondition
            ''' calls. The existing DataAcrescimo_ctrc entry is left untouched.
            ''' </summary>
            Public ReadOnly Property DataAcrescimo_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAcrescimo_ctrc") Then
                        Return _clause.JoinConditions("DataAcrescimo_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataAcrescimo_ctrc", _ControleComissao.Parameters.DataAcrescimo_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading UsrAcrescimo_ctrc alone adds just this column. It does not pull in the date
            ''' or value columns that share the Acrescimo part of the name.
            ''' </summary>
            Public ReadOnly Property UsrAcrescimo_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrAcrescimo_ctrc") Then
                        Return _clause.JoinConditions("UsrAcrescimo_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrAcrescimo_ctrc", _ControleComissao.Parameters.UsrAcrescimo_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValAcrescimo_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValAcrescimo_ctrc") Then
                        Return _clause.JoinConditions("ValAcrescimo_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValAcrescimo_ctrc", _ControleComissao.Parameters.ValAcrescimo_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The three Desconto getters work the same way as the Acrescimo ones: three
            ''' independent keys and three Parameters members, with one AddJoinCondition call on the
            ''' first read of each.
            ''' </summary>
            Public ReadOnly Property DataDesconto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataDesconto_ctrc") Then
                        Return _clause.JoinConditions("DataDesconto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataDesconto_ctrc", _ControleComissao.Parameters.DataDesconto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrDesconto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrDesconto_ctrc") Then
                        Return _clause.JoinConditions("UsrDesconto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrDesconto_ctrc", _ControleComissao.Parameters.UsrDesconto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValDesconto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDesconto_ctrc") Then
                        Return _clause.JoinConditions("ValDesconto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValDesconto_ctrc", _ControleComissao.Parameters.ValDesconto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no arguments, so the value paired with PgtoDireto_ctrc is always
            ''' Parameters.PgtoDireto_ctrc. Any other pairing has to be set on the returned
            ''' condition.
            ''' </summary>
            Public ReadOnly Property PgtoDireto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PgtoDireto_ctrc") Then
                        Return _clause.JoinConditions("PgtoDireto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PgtoDireto_ctrc", _ControleComissao.Parameters.PgtoDireto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A tear-off keeps no cache of its own, and each read consults the clause. If other
            ''' code replaces the clause's entry for TipoLanc_ctrc, the next read returns the
            ''' replacement.
            ''' </summary>
            Public ReadOnly Property TipoLanc_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoLanc_ctrc") Then
                        Return _clause.JoinConditions("TipoLanc_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoLanc_ctrc", _ControleComissao.Parameters.TipoLanc_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumRecibo_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumRecibo_ctrc") Then
                        Return _clause.JoinConditions("NumRecibo_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumRecibo_ctrc", _ControleComissao.Parameters.NumRecibo_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UsrLiberacao_ctrc and DataLiberacao_ctrc are related only by their names. Their
            ''' getters share no code or state beyond the clause.
            ''' </summary>
            Public ReadOnly Property UsrLiberacao_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrLiberacao_ctrc") Then
                        Return _clause.JoinConditions("UsrLiberacao_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UsrLiberacao_ctrc", _ControleComissao.Parameters.UsrLiberacao_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' EmpresaBanco_ctrc, NumeroBanco_ctrc and ContaBanco_ctrc are read separately. A join
            ''' on all three takes three reads, which make three AddJoinCondition calls on the same
            ''' clause in the order read.
            ''' </summary>
            Public ReadOnly Property EmpresaBanco_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaBanco_ctrc") Then
                        Return _clause.JoinConditions("EmpresaBanco_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpresaBanco_ctrc", _ControleComissao.Parameters.EmpresaBanco_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumeroBanco_ctrc") Then
                        Return _clause.JoinConditions("NumeroBanco_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumeroBanco_ctrc", _ControleComissao.Parameters.NumeroBanco_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' JoinClause.ContaBanco_ctrc reads this getter and caches the result. Through a
            ''' JoinClause, this code runs again only while that cache field is still Nothing.
            ''' </summary>
            Public ReadOnly Property ContaBanco_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContaBanco_ctrc") Then
                        Return _clause.JoinConditions("ContaBanco_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ContaBanco_ctrc", _ControleComissao.Parameters.ContaBanco_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Also cached by JoinClause.DataPrevPgto_ctrc, so through a JoinClause the ContainsKey
            ''' test here runs on the first read of that property.
            ''' </summary>
            Public ReadOnly Property DataPrevPgto_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataPrevPgto_ctrc") Then
                        Return _clause.JoinConditions("DataPrevPgto_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DataPrevPgto_ctrc", _ControleComissao.Parameters.DataPrevPgto_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' NumParc_ctrc and NumParcGer_ctc share a prefix but are separate keys. Adding one
            ''' does not satisfy the ContainsKey test of the other.
            ''' </summary>
            Public ReadOnly Property NumParc_ctrc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParc_ctrc") Then
                        Return _clause.JoinConditions("NumParc_ctrc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParc_ctrc", _ControleComissao.Parameters.NumParc_ctrc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key here is "NumParcGer_ctc", with the _ctc ending, and it matches the parameter
            ''' member and the cached property of the same name. Lookups are by this exact string.
            ''' </summary>
            Public ReadOnly Property NumParcGer_ctc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParcGer_ctc") Then
                        Return _clause.JoinConditions("NumParcGer_ctc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParcGer_ctc", _ControleComissao.Parameters.NumParcGer_ctc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same _ctc ending as NumParcGer_ctc; the key, the parameter member and the cached
            ''' property all use "TipoPar_ctc".
            ''' </summary>
            Public ReadOnly Property TipoPar_ctc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoPar_ctc") Then
                        Return _clause.JoinConditions("TipoPar_ctc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoPar_ctc", _ControleComissao.Parameters.TipoPar_ctc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same _ctc ending; the key, the parameter member and the cached property all use
            ''' "StatusEscritura_ctc".
            ''' </summary>
            Public ReadOnly Property StatusEscritura_ctc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' This is the last column getter. JoinClause caches its result as
                    ' StatusEscritura_ctc, so reads through a JoinClause reach it once unless it
                    ' returned Nothing.
                    If _clause.JoinConditions.ContainsKey("StatusEscritura_ctc") Then
                        Return _clause.JoinConditions("StatusEscritura_ctc")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("StatusEscritura_ctc", _ControleComissao.Parameters.StatusEscritura_ctc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleComissao")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

#End Region

        ''' <summary>
        ''' The first read fetches the condition from TearOff and stores it. Later reads return the
        ''' stored field without going back to TearOff, so this JoinClause hands out the same
        ''' instance for its whole life. If TearOff returned Nothing, the field stays Nothing and
        ''' TearOff is asked again on the next read.
        ''' </summary>
        Public ReadOnly Property ContaBanco_ctrc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Worked trace: in a fresh JoinClause the field is Nothing, so the first read
                ' calls TearOff.ContaBanco_ctrc, which adds the condition to the clause if absent,
                ' and stores the result. A second read skips TearOff and returns the field, even
                ' if the clause's ContaBanco_ctrc entry has been replaced meanwhile.
                If _ContaBanco_ctrc_J Is Nothing Then
                    _ContaBanco_ctrc_J = TearOff.ContaBanco_ctrc
                End If
                Return _ContaBanco_ctrc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way as ContaBanco_ctrc; the first read goes to TearOff, later reads use
        ''' _DataPrevPgto_ctrc_J.
        ''' </summary>
        Public ReadOnly Property DataPrevPgto_ctrc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Reading through this property changes the clause at most on the read that fills
                ' the field. Later reads leave JoinConditions untouched.
                If _DataPrevPgto_ctrc_J Is Nothing Then
                    _DataPrevPgto_ctrc_J = TearOff.DataPrevPgto_ctrc
                End If
                Return _DataPrevPgto_ctrc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way as ContaBanco_ctrc, in _NumParc_ctrc_J.
        ''' </summary>
        Public ReadOnly Property NumParc_ctrc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The cache is per object: another JoinClause starts with its own _NumParc_ctrc_J
                ' set to Nothing and goes through TearOff on its own first read.
                If _NumParc_ctrc_J Is Nothing Then
                    _NumParc_ctrc_J = TearOff.NumParc_ctrc
                End If
                Return _NumParc_ctrc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way as ContaBanco_ctrc, in _NumParcGer_ctc_J; the name keeps its _ctc
        ''' ending to match TearOff.
        ''' </summary>
        Public ReadOnly Property NumParcGer_ctc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The property is ReadOnly, so callers cannot clear _NumParcGer_ctc_J. Getting a
                ' fresh lookup means building a new JoinClause.
                If _NumParcGer_ctc_J Is Nothing Then
                    _NumParcGer_ctc_J = TearOff.NumParcGer_ctc
                End If
                Return _NumParcGer_ctc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way as ContaBanco_ctrc, in _TipoPar_ctc_J.
        ''' </summary>
        Public ReadOnly Property TipoPar_ctc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The test is on the field, not on the clause. A TipoPar_ctc condition that other
                ' code added to the clause before the first read is still picked up, because
                ' TearOff returns the existing entry instead of adding one.
                If _TipoPar_ctc_J Is Nothing Then
                    _TipoPar_ctc_J = TearOff.TipoPar_ctc
                End If
                Return _TipoPar_ctc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way as ContaBanco_ctrc, in _StatusEscritura_ctc_J.
        ''' </summary>
        Public ReadOnly Property StatusEscritura_ctc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' If TearOff.StatusEscritura_ctc throws, the assignment does not happen, the field
                ' stays Nothing and the exception reaches the caller. The next read calls TearOff
                ' again.
                If _StatusEscritura_ctc_J Is Nothing Then
                    _StatusEscritura_ctc_J = TearOff.StatusEscritura_ctc
                End If
                Return _StatusEscritura_ctc_J
            End Get
        End Property

    End Class

#End Region

#Region "JoinsProxy"

    ''' <summary>
    ''' A join list whose indexer returns each entry wrapped as a ControleComissao JoinClause, so
    ''' callers get the column properties above. ComVisible(False) keeps it out of COM type
    ''' libraries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Parameterless constructor; the base class constructor runs implicitly and does any list
        ''' setup.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows hides the base indexer by name only. Through a reference typed as JoinsProxy,
        ''' this property runs and wraps the entry. Through a reference typed as ListJoinsParameter,
        ''' the base Item runs and returns the unwrapped entry.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _ControleComissao.JoinClause
            Get
                ' Contains is tested first, so an unknown alias gives Nothing instead of going
                ' through the base Item. Callers must check the result for Nothing before reading
                ' column properties from it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read. Its cached condition fields are not
                    ' shared between two reads of the same alias, so keep the returned object when
                    ' its cached conditions are needed again.
                    Return New _ControleComissao.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returning Nothing rather than throwing moves the failure to the caller. A
                    ' chained read such as proxy(alias).ContaBanco_ctrc with an unknown alias
                    ' fails with NullReferenceException at the property access, not in this
                    ' indexer.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#End Region

End Class
