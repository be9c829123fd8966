' Adds two join conditions and an alias-indexed join list to the partial entity's join support.
' Each condition property first looks up its key in the owning clause's JoinConditions dictionary.
' If the key is absent, it builds an equality condition on ContratoVendaHist and adds it through
' AddJoinCondition. JoinsProxy wraps stored join entries in JoinClause objects when looked up by
' alias.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Partial Public MustInherit Class _ContratoVendaHist
    Inherits SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            Public ReadOnly Property UtilizarCodServicoFiscal_conv() As JoinCondition
                Get
                    ' The lookup key is the same literal that is passed below as the condition's
                    ' name, so the cache check and the new condition refer to one name.
                    If (Me._clause.JoinConditions.ContainsKey("UtilizarCodServicoFiscal_conv")) Then
                        Return Me._clause.JoinConditions("UtilizarCodServicoFiscal_conv")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("UtilizarCodServicoFiscal_conv", Parameters.UtilizarCodServicoFiscal_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")

                        Me._clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property

            Public ReadOnly Property MunicipioPorAcomp_conv() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("MunicipioPorAcomp_conv")) Then
                        Return Me._clause.JoinConditions("MunicipioPorAcomp_conv")
                    Else
                        Dim clause As JoinCondition = New JoinCondition("MunicipioPorAcomp_conv", Parameters.MunicipioPorAcomp_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")

                        Me._clause.AddJoinCondition(clause)
                        Return clause
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing instead of throwing. A known alias gets a new
                ' JoinClause wrapper on every call, so two lookups never return the same
                ' reference.
                Return If(MyBase.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property

    End Class

End Class
