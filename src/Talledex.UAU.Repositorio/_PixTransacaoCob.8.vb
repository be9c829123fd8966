' Exposes join conditions for the PixTransacaoCob columns and looks up join clauses by alias. Each
' tear-off property creates its JoinCondition on first read, registers it on _clause, and returns
' that same object on later reads, so criteria set through it accumulate on one condition.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PixTransacaoCob
    Inherits Talledex.UAU.DAL.SqlClientEntity



#Region "Clausulas Join"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter
#If False Then
            ''' <summary>
            ''' The False condition keeps this out of compilation; the getters read and add to this
            ''' JoinParameter's JoinConditions.
            ''' </summary>
            Private _clause As Global.Talledex.UAU.DAL.JoinParameter
#End If


            Public ReadOnly Property DataCalculo_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' The lookup key must equal the name given to the constructor, or every read
                    ' would add another condition.
                    If _clause.JoinConditions.ContainsKey("DataCalculo_Ptc") Then
                        where = _clause.JoinConditions("DataCalculo_Ptc")
                    Else
                        ' Built with an empty value and Operand.None; callers fill in the criteria
                        ' on the returned object.
                        where = New Talledex.UAU.DAL.JoinCondition("DataCalculo_Ptc", _PixTransacaoCob.Parameters.DataCalculo_Ptc, "", WhereParameter.Operand.None, False, Nothing, "PixTransacaoCob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTransacao_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("TipoTransacao_Ptc") Then
                        where = _clause.JoinConditions("TipoTransacao_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoTransacao_Ptc", _PixTransacaoCob.Parameters.TipoTransacao_Ptc, "", WhereParameter.Operand.None, False, Nothing, "PixTransacaoCob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


        End Class

    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing rather than an error, so callers must check.
                ' Each read wraps a new JoinClause.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
