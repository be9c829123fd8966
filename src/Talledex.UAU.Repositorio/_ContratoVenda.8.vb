' Builds per-column join conditions for ContratoVenda queries and exposes joined clauses by alias.
' Each TearOffJoinParameter property looks up its column name in the owning clause's
' JoinConditions dictionary. Only on first access does it create an Equal condition tagged with
' the "ContratoVenda" table and register it through AddJoinCondition, so later reads return that
' same stored object. JoinsProxy sits over the base join list and wraps the stored entry in a new
' JoinClause when it is read by alias.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Partial Public MustInherit Class _ContratoVenda
    Inherits SqlClientEntity

#Region "Dynamic Query Linq Utility Classes"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

#Region "Join Condition TearOff's"
            ''' <summary>
            ''' Get-or-create: the dictionary key is the column name string, so it must match the
            ''' first constructor argument exactly; otherwise every access would add a fresh
            ''' condition instead of reusing the cached one.
            ''' </summary>
            Public ReadOnly Property NumMed_conv() As JoinCondition
                Get
                    ' Reading this property twice yields the same instance, so settings applied on
                    ' the first read persist on the clause.
                    If _clause.JoinConditions.ContainsKey("NumMed_conv") Then
                        Return _clause.JoinConditions("NumMed_conv")
                    Else
                        ' New conditions default to the Equal operand; the comparison is adjusted
                        ' on the returned object, not here.
                        Dim where As JoinCondition = New JoinCondition("NumMed_conv", Parameters.NumMed_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        ' Registering before returning is what makes the ContainsKey check above
                        ' succeed on later reads.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same get-or-create pattern as NumMed_conv, keyed on "NumParc_conv".
            ''' </summary>
            Public ReadOnly Property NumParc_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParc_conv") Then
                        Return _clause.JoinConditions("NumParc_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumParc_conv", Parameters.NumParc_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property FreqMed_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("FreqMed_conv") Then
                        Return _clause.JoinConditions("FreqMed_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FreqMed_conv", Parameters.FreqMed_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property FreqParc_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("FreqParc_conv") Then
                        Return _clause.JoinConditions("FreqParc_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FreqParc_conv", Parameters.FreqParc_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Each remaining property repeats this pattern with its own column key and Parameters
            ''' entry; adding a column means copying the block with the key string, constructor name
            ''' and Parameters member kept in step.
            ''' </summary>
            Public ReadOnly Property FreqPrimeiraParc_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("FreqPrimeiraParc_conv") Then
                        Return _clause.JoinConditions("FreqPrimeiraParc_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("FreqPrimeiraParc_conv", Parameters.FreqPrimeiraParc_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property UtilizarCodServicoFiscal_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UtilizarCodServicoFiscal_conv") Then
                        Return _clause.JoinConditions("UtilizarCodServicoFiscal_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UtilizarCodServicoFiscal_conv", Parameters.UtilizarCodServicoFiscal_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property MunicipioPorAcomp_conv() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MunicipioPorAcomp_conv") Then
                        Return _clause.JoinConditions("MunicipioPorAcomp_conv")
                    Else
                        Dim where As JoinCondition = New JoinCondition("MunicipioPorAcomp_conv", Parameters.MunicipioPorAcomp_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
#End Region

        End Class

    End Class

    ''' <summary>
    ''' Hidden from COM; the class only specializes the alias lookup of the base join list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Shadows hides the base indexer only for references typed as JoinsProxy; through a
        ''' base-typed reference the base Item still runs and returns the unwrapped entry.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read constructs a new JoinClause wrapper, so two reads with the same
                    ' alias give distinct wrapper objects.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias not in the list yields Nothing rather than an error, so callers
                    ' must check the result before using it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

End Class
