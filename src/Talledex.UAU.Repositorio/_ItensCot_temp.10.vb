' Builds and caches per-column join conditions for the ItensCot_temp table inside a query
' builder's join clause. Every TearOffJoinParameter property follows one pattern: look up the
' column's name in the JoinConditions dictionary reached through _clause, return the stored
' JoinCondition if it is there, or otherwise create one with the Equal operand and register it
' through AddJoinCondition. Repeated reads of a property therefore keep returning the condition
' registered on the first read. JoinsProxy sits on top of the base join list and turns an alias
' lookup into a JoinClause wrapper, or Nothing when the alias is unknown.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensCot_temp
    Inherits SqlClientEntity

#Region "Query Builder"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Returns the join condition for DataDel_temp. The first read creates and registers
            ''' it, and later reads return that same registered object, so settings made on it
            ''' persist across reads.
            ''' </summary>
            Public ReadOnly Property DataDel_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key string must match the name passed to the JoinCondition constructor
                    ' below; if they differ, the lookup misses on every read and AddJoinCondition
                    ' receives a new condition each time.
                    If _clause.JoinConditions.ContainsKey("DataDel_temp") Then
                        Return _clause.JoinConditions("DataDel_temp")
                    Else
                        ' The condition is bound to the DataDel_temp member of
                        ' _ItensCot_temp.Parameters and to the "ItensCot_temp" table name, with
                        ' Equal as its operand.
                        Dim where As New Talledex.UAU.DAL.JoinCondition("DataDel_temp", _ItensCot_temp.Parameters.DataDel_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        ' Registering the new condition before returning it is what makes the next
                        ' read take the ContainsKey branch instead of building another condition.
                        _clause.AddJoinCondition(where)

                        ' The caller gets the same instance that was just stored, so changes made
                        ' to it apply to the condition held by the clause.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lazy create-or-reuse pattern as DataDel_temp, keyed by "Excluido_temp" and
            ''' bound to Parameters.Excluido_temp.
            ''' </summary>
            Public ReadOnly Property Excluido_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Excluido_temp") Then
                        Return _clause.JoinConditions("Excluido_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("Excluido_temp", _ItensCot_temp.Parameters.Excluido_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Key spelling here uses a capital T ("CodDeprec_Temp"); the ContainsKey check, the
            ''' dictionary read and the constructor name all repeat that exact spelling, and all
            ''' three must be kept in step.
            ''' </summary>
            Public ReadOnly Property CodDeprec_Temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodDeprec_Temp") Then
                        Return _clause.JoinConditions("CodDeprec_Temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CodDeprec_Temp", _ItensCot_temp.Parameters.CodDeprec_Temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "Anexos_temp", which is distinct from the "Anexo_temp" key of the next
            ''' property, so the two columns keep separate cached conditions.
            ''' </summary>
            Public ReadOnly Property Anexos_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_temp") Then
                        Return _clause.JoinConditions("Anexos_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("Anexos_temp", _ItensCot_temp.Parameters.Anexos_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "Anexo_temp" and bound to Parameters.Anexo_temp; it does not share an entry
            ''' with Anexos_temp above.
            ''' </summary>
            Public ReadOnly Property Anexo_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexo_temp") Then
                        Return _clause.JoinConditions("Anexo_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("Anexo_temp", _ItensCot_temp.Parameters.Anexo_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Uses the capital-T key "NumAditivo_Temp", matching the Parameters member of the same
            ''' name.
            ''' </summary>
            Public ReadOnly Property NumAditivo_Temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumAditivo_Temp") Then
                        Return _clause.JoinConditions("NumAditivo_Temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("NumAditivo_Temp", _ItensCot_temp.Parameters.NumAditivo_Temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Uses the capital-T key "Marca_Temp"; the first read registers the condition, and
            ''' later reads return the stored one.
            ''' </summary>
            Public ReadOnly Property Marca_Temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Marca_Temp") Then
                        Return _clause.JoinConditions("Marca_Temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("Marca_Temp", _ItensCot_temp.Parameters.Marca_Temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "Especificacao_temp"; follows the same lookup, create, register and return
            ''' order as the properties above.
            ''' </summary>
            Public ReadOnly Property Especificacao_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Especificacao_temp") Then
                        Return _clause.JoinConditions("Especificacao_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("Especificacao_temp", _ItensCot_temp.Parameters.Especificacao_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "PercExtrapolado_temp" and bound to Parameters.PercExtrapolado_temp with
            ''' the Equal operand.
            ''' </summary>
            Public ReadOnly Property PercExtrapolado_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercExtrapolado_temp") Then
                        Return _clause.JoinConditions("PercExtrapolado_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("PercExtrapolado_temp", _ItensCot_temp.Parameters.PercExtrapolado_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "ValorExtrapolado_temp"; on a second read the ContainsKey branch returns
            ''' the condition created by the first read.
            ''' </summary>
            Public ReadOnly Property ValorExtrapolado_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorExtrapolado_temp") Then
                        Return _clause.JoinConditions("ValorExtrapolado_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("ValorExtrapolado_temp", _ItensCot_temp.Parameters.ValorExtrapolado_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "JustificativaExt_temp"; the name string, dictionary key and Parameters
            ''' member all use the same spelling.
            ''' </summary>
            Public ReadOnly Property JustificativaExt_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("JustificativaExt_temp") Then
                        Return _clause.JoinConditions("JustificativaExt_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("JustificativaExt_temp", _ItensCot_temp.Parameters.JustificativaExt_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "CategMovFin_temp" and registered on first access like the other columns.
            ''' </summary>
            Public ReadOnly Property CategMovFin_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CategMovFin_temp") Then
                        Return _clause.JoinConditions("CategMovFin_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("CategMovFin_temp", _ItensCot_temp.Parameters.CategMovFin_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "PorcIPI_temp"; its condition is cached separately from ValorIPI_temp
            ''' below.
            ''' </summary>
            Public ReadOnly Property PorcIPI_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcIPI_temp") Then
                        Return _clause.JoinConditions("PorcIPI_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("PorcIPI_temp", _ItensCot_temp.Parameters.PorcIPI_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "ValorIPI_temp" and bound to Parameters.ValorIPI_temp.
            ''' </summary>
            Public ReadOnly Property ValorIPI_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorIPI_temp") Then
                        Return _clause.JoinConditions("ValorIPI_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("ValorIPI_temp", _ItensCot_temp.Parameters.ValorIPI_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "PorcICMS_temp"; it gets its own cache entry, separate from the ICMS value
            ''' and difference columns that follow.
            ''' </summary>
            Public ReadOnly Property PorcICMS_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcICMS_temp") Then
                        Return _clause.JoinConditions("PorcICMS_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("PorcICMS_temp", _ItensCot_temp.Parameters.PorcICMS_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "ValorICMS_temp" and created with the same Equal operand and table name as
            ''' the other columns.
            ''' </summary>
            Public ReadOnly Property ValorICMS_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorICMS_temp") Then
                        Return _clause.JoinConditions("ValorICMS_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("ValorICMS_temp", _ItensCot_temp.Parameters.ValorICMS_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "PorcDifICMS_temp"; uses the same lookup-then-register steps.
            ''' </summary>
            Public ReadOnly Property PorcDifICMS_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcDifICMS_temp") Then
                        Return _clause.JoinConditions("PorcDifICMS_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("PorcDifICMS_temp", _ItensCot_temp.Parameters.PorcDifICMS_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "ValorDifICMS_temp" and bound to Parameters.ValorDifICMS_temp.
            ''' </summary>
            Public ReadOnly Property ValorDifICMS_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorDifICMS_temp") Then
                        Return _clause.JoinConditions("ValorDifICMS_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("ValorDifICMS_temp", _ItensCot_temp.Parameters.ValorDifICMS_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed by "TipoFrete_temp"; like the others, reading it once is enough to add its
            ''' condition to the clause's JoinConditions.
            ''' </summary>
            Public ReadOnly Property TipoFrete_temp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoFrete_temp") Then
                        Return _clause.JoinConditions("TipoFrete_temp")
                    Else
                        Dim where As New Talledex.UAU.DAL.JoinCondition("TipoFrete_temp", _ItensCot_temp.Parameters.TipoFrete_temp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
                        _clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Marked not visible to COM, so COM clients do not see this proxy type even if the assembly
    ''' exposes other types to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows hides the base indexer so that indexing by alias returns this entity's
        ''' JoinClause type instead of the base list's item type.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first means an unknown alias gives Nothing instead of reaching
                ' the base indexer with a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built around the base item on each lookup, so
                    ' two lookups of the same alias return different wrapper objects.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Reached only when the alias is not in the list; callers must check for Nothing
                ' before reading join properties.
                Return Nothing
            End Get
        End Property

    End Class

#End Region

End Class
