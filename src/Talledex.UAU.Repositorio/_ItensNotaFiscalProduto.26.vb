' Builds equality join conditions for the columns of the "ItensNotaFiscalProduto" table, plus a
' proxy that looks up join clauses by alias. Each property on TearOffJoinParameter works as a
' get-or-create accessor over the enclosing clause's JoinConditions dictionary. It looks up the
' column name, and only when the name is absent does it build a JoinCondition with the Equal
' operand and add it through AddJoinCondition. Otherwise it returns the entry already stored under
' that name. All of these properties share the one _clause, so the conditions they register pile
' up on the same clause. JoinsProxy wraps a stored entry in a new JoinClause on each lookup and
' returns Nothing for an alias it does not hold.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Exceptions
Imports System.Data.SqlTypes

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "JoinClause"
    Partial Public Class JoinClause

#Region "TearOff's"
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The first read adds a condition keyed "CodigoTbfi_infp" to the clause, and later
            ''' reads return the dictionary's entry for that key. Reading it twice should leave the
            ''' clause with one such condition, not two.
            ''' </summary>
            Public ReadOnly Property CodigoTbfi_infp() As JoinCondition
                Get
                    ' Starts as Nothing, but both branches below assign it before the Return.
                    Dim where As JoinCondition = Nothing
                    ' The lookup key and the first constructor argument must be the same string.
                    ' If they drifted apart, the check could miss the condition it added and build
                    ' a new one on every read.
                    If Not Me._clause.JoinConditions.ContainsKey("CodigoTbfi_infp") Then
                        ' The arguments are the column name, its entry from Parameters, an empty
                        ' string, the Equal operand, False, Nothing and the table name. Every
                        ' property in this class passes these same literals and differs only in
                        ' the column.
                        where = New JoinCondition("CodigoTbfi_infp", Parameters.CodigoTbfi_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        ' Registering the condition here, before returning it, is what lets the
                        ' next ContainsKey check find it and take the Else branch.
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' Returning the stored entry instead of a new object keeps whatever an
                        ' earlier read configured on it in effect.
                        where = Me._clause.JoinConditions("CodigoTbfi_infp")
                    End If
                    ' The caller gets the instance the clause knows about, whichever branch
                    ' supplied it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed "ValCMSDesonerado_infp".
            ''' </summary>
            Public ReadOnly Property ValCMSDesonerado_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The key string must match the name given to the constructor on the next
                    ' line, or reuse fails.
                    If Not Me._clause.JoinConditions.ContainsKey("ValCMSDesonerado_infp") Then
                        ' Pairs the column name with Parameters.ValCMSDesonerado_infp and compares
                        ' with Equal.
                        where = New JoinCondition("ValCMSDesonerado_infp", Parameters.ValCMSDesonerado_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValCMSDesonerado_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "STCBS_infp". A first read grows the clause's condition count by
            ''' one, and a second read leaves it unchanged.
            ''' </summary>
            Public ReadOnly Property STCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("STCBS_infp") Then
                        ' Only this branch constructs anything; the Else branch only reads the
                        ' dictionary.
                        where = New JoinCondition("STCBS_infp", Parameters.STCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("STCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "NumSTCBS_infp". It is unrelated to STCBS_infp above, since each key gets its
            ''' own entry in the dictionary.
            ''' </summary>
            Public ReadOnly Property NumSTCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("NumSTCBS_infp") Then
                        where = New JoinCondition("NumSTCBS_infp", Parameters.NumSTCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' An existing entry is handed back without re-adding it, which avoids
                        ' registering the same key twice.
                        where = Me._clause.JoinConditions("NumSTCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "ClassTribCBS_infp" on the same shared clause as every other
            ''' property here.
            ''' </summary>
            Public ReadOnly Property ClassTribCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ClassTribCBS_infp") Then
                        ' The table literal matches the one in every sibling property, so all
                        ' these conditions point at the same table.
                        where = New JoinCondition("ClassTribCBS_infp", Parameters.ClassTribCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ClassTribCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "NumCTCBS_infp". The key is compared exactly as written, so renaming the
            ''' column means changing all three string literals in this getter.
            ''' </summary>
            Public ReadOnly Property NumCTCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("NumCTCBS_infp") Then
                        where = New JoinCondition("NumCTCBS_infp", Parameters.NumCTCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("NumCTCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "PorcCBS_infp". The Equal operand is fixed here, so other
            ''' comparisons would have to be set on the returned object or built elsewhere.
            ''' </summary>
            Public ReadOnly Property PorcCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcCBS_infp") Then
                        ' Uses Parameters.PorcCBS_infp as the parameter entry for this column.
                        where = New JoinCondition("PorcCBS_infp", Parameters.PorcCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcCBSEfetiva_infp", which is a different key from PorcCBS_infp even though
            ''' the two names share a prefix.
            ''' </summary>
            Public ReadOnly Property PorcCBSEfetiva_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcCBSEfetiva_infp") Then
                        where = New JoinCondition("PorcCBSEfetiva_infp", Parameters.PorcCBSEfetiva_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' Returns the stored condition when an earlier read already added it.
                        where = Me._clause.JoinConditions("PorcCBSEfetiva_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "PorcIBSUF_infp" on the shared clause.
            ''' </summary>
            Public ReadOnly Property PorcIBSUF_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSUF_infp") Then
                        where = New JoinCondition("PorcIBSUF_infp", Parameters.PorcIBSUF_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSUF_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcIBSUFEfetiva_infp". As with the other pairs, the base name and its
            ''' Efetiva counterpart each register their own condition.
            ''' </summary>
            Public ReadOnly Property PorcIBSUFEfetiva_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSUFEfetiva_infp") Then
                        where = New JoinCondition("PorcIBSUFEfetiva_infp", Parameters.PorcIBSUFEfetiva_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSUFEfetiva_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "PorcIBSMunicipio_infp".
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipio_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipio_infp") Then
                        ' Both the key and Parameters.PorcIBSMunicipio_infp must stay in step with
                        ' the column name.
                        where = New JoinCondition("PorcIBSMunicipio_infp", Parameters.PorcIBSMunicipio_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSMunicipio_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcIBSMunicipioEfetiva_infp", separate from PorcIBSMunicipio_infp.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipioEfetiva_infp") Then
                        where = New JoinCondition("PorcIBSMunicipioEfetiva_infp", Parameters.PorcIBSMunicipioEfetiva_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSMunicipioEfetiva_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "ValBaseCBSIBS_infp". Reading it adds one condition to the clause
            ''' the first time only.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValBaseCBSIBS_infp") Then
                        where = New JoinCondition("ValBaseCBSIBS_infp", Parameters.ValBaseCBSIBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValBaseCBSIBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "ValCBS_infp". It follows the same build-once, reuse-after pattern.
            ''' </summary>
            Public ReadOnly Property ValCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValCBS_infp") Then
                        where = New JoinCondition("ValCBS_infp", Parameters.ValCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "ValIBSUF_infp".
            ''' </summary>
            Public ReadOnly Property ValIBSUF_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValIBSUF_infp") Then
                        where = New JoinCondition("ValIBSUF_infp", Parameters.ValIBSUF_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValIBSUF_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "ValIBSMunicipio_infp".
            ''' </summary>
            Public ReadOnly Property ValIBSMunicipio_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValIBSMunicipio_infp") Then
                        where = New JoinCondition("ValIBSMunicipio_infp", Parameters.ValIBSMunicipio_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValIBSMunicipio_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "PorcentReducaoCBS_infp". Merely reading this property has the
            ''' side effect of adding a condition.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcentReducaoCBS_infp") Then
                        where = New JoinCondition("PorcentReducaoCBS_infp", Parameters.PorcentReducaoCBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcentReducaoCBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcentReducaoIBS_infp".
            ''' </summary>
            Public ReadOnly Property PorcentReducaoIBS_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcentReducaoIBS_infp") Then
                        where = New JoinCondition("PorcentReducaoIBS_infp", Parameters.PorcentReducaoIBS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcentReducaoIBS_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Reg-suffixed properties from here down repeat the earlier column set under their
            ''' own keys. "STCBSReg_infp" is therefore independent of "STCBS_infp".
            ''' </summary>
            Public ReadOnly Property STCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("STCBSReg_infp") Then
                        ' Parameters.STCBSReg_infp supplies the parameter entry, not
                        ' Parameters.STCBS_infp.
                        where = New JoinCondition("STCBSReg_infp", Parameters.STCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("STCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "NumSTCBSReg_infp".
            ''' </summary>
            Public ReadOnly Property NumSTCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("NumSTCBSReg_infp") Then
                        where = New JoinCondition("NumSTCBSReg_infp", Parameters.NumSTCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("NumSTCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "ClassTribCBSReg_infp", independent of ClassTribCBS_infp.
            ''' </summary>
            Public ReadOnly Property ClassTribCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ClassTribCBSReg_infp") Then
                        where = New JoinCondition("ClassTribCBSReg_infp", Parameters.ClassTribCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ClassTribCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "NumCTCBSReg_infp".
            ''' </summary>
            Public ReadOnly Property NumCTCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("NumCTCBSReg_infp") Then
                        where = New JoinCondition("NumCTCBSReg_infp", Parameters.NumCTCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("NumCTCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcCBSReg_infp".
            ''' </summary>
            Public ReadOnly Property PorcCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcCBSReg_infp") Then
                        where = New JoinCondition("PorcCBSReg_infp", Parameters.PorcCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "PorcIBSUFReg_infp".
            ''' </summary>
            Public ReadOnly Property PorcIBSUFReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSUFReg_infp") Then
                        where = New JoinCondition("PorcIBSUFReg_infp", Parameters.PorcIBSUFReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSUFReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "PorcIBSMunicipioReg_infp".
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipioReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipioReg_infp") Then
                        where = New JoinCondition("PorcIBSMunicipioReg_infp", Parameters.PorcIBSMunicipioReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("PorcIBSMunicipioReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "ValCBSReg_infp".
            ''' </summary>
            Public ReadOnly Property ValCBSReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValCBSReg_infp") Then
                        where = New JoinCondition("ValCBSReg_infp", Parameters.ValCBSReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValCBSReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Keyed "ValIBSUFReg_infp".
            ''' </summary>
            Public ReadOnly Property ValIBSUFReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValIBSUFReg_infp") Then
                        where = New JoinCondition("ValIBSUFReg_infp", Parameters.ValIBSUFReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValIBSUFReg_infp")
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for "ValIBSMunicipioReg_infp", the last of the per-column accessors,
            ''' following the same pattern as the rest.
            ''' </summary>
            Public ReadOnly Property ValIBSMunicipioReg_infp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey("ValIBSMunicipioReg_infp") Then
                        ' Like its siblings, it passes the Equal operand and the shared table
                        ' name.
                        where = New JoinCondition("ValIBSMunicipioReg_infp", Parameters.ValIBSMunicipioReg_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions("ValIBSMunicipioReg_infp")
                    End If
                    Return where
                End Get
            End Property


        End Class
#End Region

    End Class
#End Region

#Region "JoinsProxy"

    ''' <summary>
    ''' Marked not visible to COM, so only .NET callers can use the proxy.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An empty constructor body; all setup is left to the ListJoinsParameter base.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' As the Default property, it lets callers write proxy("alias") without naming the
        ''' property. The alias is looked up in the base list.
        ''' </summary>
        Default Public ReadOnly Property JoinAlias(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first keeps an unknown alias from ever reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the stored entry on every call. Two lookups of the
                    ' same alias therefore return distinct wrapper objects, and an Is comparison
                    ' between them is False.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Reached only when the alias is absent, so proxy("x") on a list without "x"
                ' yields Nothing, and callers must test for that.
                Return Nothing
            End Get
        End Property

    End Class
#End Region

End Class
