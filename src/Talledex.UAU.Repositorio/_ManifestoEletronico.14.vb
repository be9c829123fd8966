' Builds and reuses equality join conditions on three trailer-vehicle columns of the
' ManifestoEletronico table, and exposes stored join parameters by alias. Each property first
' looks its own name up in the shared clause's JoinConditions; if found, it returns that
' condition, otherwise it creates one, registers it with AddJoinCondition and returns it.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Exceptions
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

	Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As JoinCondition
Get
' Looking up the key first lets repeated reads of the property return the already registered
' condition.
If (_clause.JoinConditions.ContainsKey("CapacidadeM3VeiculoReboque_me")) then
	Return _clause.JoinConditions("CapacidadeM3VeiculoReboque_me")
End If

' The new condition uses the Equal operand with the matching Parameters entry and names the
' ManifestoEletronico table.
Dim where as JoinCondition = new JoinCondition("CapacidadeM3VeiculoReboque_me", Parameters.CapacidadeM3VeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
_clause.AddJoinCondition(where)

Return where
End Get
End Property

	Public ReadOnly Property UFVeiculoReboque_me() As JoinCondition
Get
If (_clause.JoinConditions.ContainsKey("UFVeiculoReboque_me")) then
	Return _clause.JoinConditions("UFVeiculoReboque_me")
End If

Dim where as JoinCondition = new JoinCondition("UFVeiculoReboque_me", Parameters.UFVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
_clause.AddJoinCondition(where)

Return where
End Get
End Property

	Public ReadOnly Property TipoCarroceriaReboque_me() As JoinCondition
Get
If (_clause.JoinConditions.ContainsKey("TipoCarroceriaReboque_me")) then
	Return _clause.JoinConditions("TipoCarroceriaReboque_me")
End If

Dim where as JoinCondition = new JoinCondition("TipoCarroceriaReboque_me", Parameters.TipoCarroceriaReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
_clause.AddJoinCondition(where)

Return where
End Get
End Property


        End Class

    End Class


#End Region	

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

#Region "Where Clause"
        ''' <summary>
        ''' Wraps the stored entry in a new JoinClause on every read; an alias that is not present
        ''' yields Nothing, so callers must check before use.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as string) as JoinClause
        Get
            If (MyBase.Contains(JoinedAlias)) then
                return new JoinClause(MyBase.Item(JoinedAlias))
            End If

            Return nothing
        End Get
    End Property

#End Region			


    End Class


End Class
