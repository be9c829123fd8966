' Adds two nested join helpers to the partial _CodigoServicoFiscal entity. TearOffJoinParameter
' gives one read-only property per column of the CodigoServicoFiscal table, and each property runs
' the same lookup-or-create step against the JoinConditions of the shared _clause, keyed by the
' column name. Because every property writes into that one _clause, conditions for different
' columns gather side by side in the same clause, and a column has a condition there only once its
' property has been read. JoinsProxy extends ListJoinsParameter and, given an alias the list
' holds, wraps the stored entry in a fresh JoinClause.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Data
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.DynamicQuery.Orders

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

#Region "JoinClause Inner Class"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Gets the join condition for CodigoNbs_csf, or creates it on first read. Each
            ''' property below does the same for its own column.
            ''' </summary>
            Public ReadOnly Property CodigoNbs_csf() As JoinCondition
                Get
                    ' where is assigned on each branch below before it reaches Return; the
                    ' starting Nothing only fills the variable until then.
                    Dim where As JoinCondition = Nothing
                    ' The dictionary key and the first JoinCondition argument must be the same
                    ' string. If they differ, the lookup never finds the stored condition, and
                    ' each read registers another condition for the same column. Every
                    ' property below follows this rule.
                    If Me._clause.JoinConditions.ContainsKey("CodigoNbs_csf") Then
                        ' The indexer is reached only after ContainsKey has found the key, so this
                        ' branch never asks for a missing entry. Trace: the first read of
                        ' CodigoNbs_csf finds no key and takes the Else branch; a second read
                        ' finds the key stored by AddJoinCondition and returns from here.
                        where = Me._clause.JoinConditions("CodigoNbs_csf")
                    Else
                        ' New conditions always start with the Equal operand and are tied to
                        ' the "CodigoServicoFiscal" table name. Every column below is created
                        ' the same way.
                        where = New JoinCondition("CodigoNbs_csf", Parameters.CodigoNbs_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        ' The condition is registered before it is returned, so later reads of
                        ' this property return this same instance. Settings made on it
                        ' therefore build up across reads instead of being lost.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The returned instance looks the same whether it was just created or was
                    ' already stored, so a caller cannot tell from the result which branch ran.
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Reading this property has a side effect: on a miss it adds a condition for
            ''' NumSTCBSIBS_csf to the clause, so even a read made only to inspect the condition
            ''' leaves one registered.
            ''' </summary>
            Public ReadOnly Property NumSTCBSIBS_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The column name is written three times in this getter, in ContainsKey, in
                    ' the indexer and in the JoinCondition constructor; renaming the column means
                    ' changing all three together, as in every sibling property.
                    If Me._clause.JoinConditions.ContainsKey("NumSTCBSIBS_csf") Then
                        where = Me._clause.JoinConditions("NumSTCBSIBS_csf")
                    Else
                        ' Each property passes the Parameters member of its own column name as the
                        ' second argument, so the key, the first argument and this Parameters
                        ' member all name the same column.
                        where = New JoinCondition("NumSTCBSIBS_csf", Parameters.NumSTCBSIBS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Through this getter NumClassTrib_csf gets at most one condition per clause: after
            ''' the first read the key exists, and the Else branch is not taken again for it.
            ''' </summary>
            Public ReadOnly Property NumClassTrib_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumClassTrib_csf") Then
                        where = Me._clause.JoinConditions("NumClassTrib_csf")
                    Else
                        where = New JoinCondition("NumClassTrib_csf", Parameters.NumClassTrib_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' NumCimpCBS_csf, NumCimpIBSUF_csf and NumCimpIBSMun_csf form one family but use three
            ''' keys, so a condition set on one of them leaves the other two as they were.
            ''' </summary>
            Public ReadOnly Property NumCimpCBS_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCimpCBS_csf") Then
                        where = Me._clause.JoinConditions("NumCimpCBS_csf")
                    Else
                        where = New JoinCondition("NumCimpCBS_csf", Parameters.NumCimpCBS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumCimpIBSUF_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCimpIBSUF_csf") Then
                        where = Me._clause.JoinConditions("NumCimpIBSUF_csf")
                    Else
                        where = New JoinCondition("NumCimpIBSUF_csf", Parameters.NumCimpIBSUF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumCimpIBSMun_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCimpIBSMun_csf") Then
                        where = Me._clause.JoinConditions("NumCimpIBSMun_csf")
                    Else
                        where = New JoinCondition("NumCimpIBSMun_csf", Parameters.NumCimpIBSMun_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The Cap columns follow the same split: CapCBS_csf, CapIBSUF_csf and CapIBSMun_csf
            ''' each keep their own condition in the clause, created on that column's first read.
            ''' </summary>
            Public ReadOnly Property CapCBS_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapCBS_csf") Then
                        where = Me._clause.JoinConditions("CapCBS_csf")
                    Else
                        where = New JoinCondition("CapCBS_csf", Parameters.CapCBS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapIBSUF_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapIBSUF_csf") Then
                        where = Me._clause.JoinConditions("CapIBSUF_csf")
                    Else
                        where = New JoinCondition("CapIBSUF_csf", Parameters.CapIBSUF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CapIBSMun_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CapIBSMun_csf") Then
                        where = Me._clause.JoinConditions("CapIBSMun_csf")
                    Else
                        where = New JoinCondition("CapIBSMun_csf", Parameters.CapIBSMun_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' PorcentReducaoCBS_csf and PorcentReducaoIBS_csf are different key strings, so they
            ''' are two distinct entries, and reading both leaves two conditions in the clause.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcentReducaoCBS_csf") Then
                        where = Me._clause.JoinConditions("PorcentReducaoCBS_csf")
                    Else
                        where = New JoinCondition("PorcentReducaoCBS_csf", Parameters.PorcentReducaoCBS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property PorcentReducaoIBS_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcentReducaoIBS_csf") Then
                        where = Me._clause.JoinConditions("PorcentReducaoIBS_csf")
                    Else
                        where = New JoinCondition("PorcentReducaoIBS_csf", Parameters.PorcentReducaoIBS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Reading the properties in a different order changes only which conditions exist at a
            ''' given moment, not which instance each property returns, since every key maps to its
            ''' own entry.
            ''' </summary>
            Public ReadOnly Property CodigoTctn_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodigoTctn_csf") Then
                        where = Me._clause.JoinConditions("CodigoTctn_csf")
                    Else
                        where = New JoinCondition("CodigoTctn_csf", Parameters.CodigoTctn_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Reg columns have their own keys, apart from NumSTCBSIBS_csf and
            ''' NumClassTrib_csf, so a condition on one never changes the other.
            ''' </summary>
            Public ReadOnly Property NumSTCBSIBSReg_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumSTCBSIBSReg_csf") Then
                        where = Me._clause.JoinConditions("NumSTCBSIBSReg_csf")
                    Else
                        ' On a miss the Reg condition is built with the same operand and table
                        ' name as the non-Reg one; only the key and the Parameters member differ.
                        where = New JoinCondition("NumSTCBSIBSReg_csf", Parameters.NumSTCBSIBSReg_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumClassTribReg_csf() As JoinCondition
                Get
                    ' Reading both NumClassTrib_csf and NumClassTribReg_csf leaves two entries in
                    ' the clause, one per key, each holding its own settings.
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumClassTribReg_csf") Then
                        where = Me._clause.JoinConditions("NumClassTribReg_csf")
                    Else
                        where = New JoinCondition("NumClassTribReg_csf", Parameters.NumClassTribReg_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' CodigoTiop_csf and TipoOperacao_csf are separate columns and get separate
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property CodigoTiop_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodigoTiop_csf") Then
                        where = Me._clause.JoinConditions("CodigoTiop_csf")
                    Else
                        where = New JoinCondition("CodigoTiop_csf", Parameters.CodigoTiop_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoOperacao_csf() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoOperacao_csf") Then
                        where = Me._clause.JoinConditions("TipoOperacao_csf")
                    Else
                        ' TipoOperacao_csf shows the shape a new column takes here: one more
                        ' property whose name is used as the key in three places, paired with the
                        ' Parameters member of that same name.
                        where = New JoinCondition("TipoOperacao_csf", Parameters.TipoOperacao_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "JoinsProxy Inner Class"

    ''' <summary>
    ''' Hidden from COM, so only .NET callers can use this proxy.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' This is the default property, so callers can write proxy("alias"). An alias that is
        ''' not in the list yields Nothing rather than an exception, so check the result before
        ''' reading its conditions.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains runs first so the base indexer is asked only for an alias the list
                ' already holds.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read, so two lookups of the same
                    ' alias return different wrapper instances.
                    Return New JoinClause(MyBase. _
                    Item(JoinedAlias))
                Else
                    ' Chaining straight onto the result, as in proxy("x").Member, raises a
                    ' NullReferenceException for an alias that is not present, because a member
                    ' cannot be read through Nothing.
                    Return Nothing
                End If
            End Get
        End Property

    End Class


#End Region

End Class
