' Builds join conditions for two NotaFiscalEntTotalServico tax-code columns. Each tear-off
' property creates its condition on first read, registers it in the owning clause's
' JoinConditions, and hands the stored one back on later reads. JoinsProxy looks joins up by alias
' and wraps a match in a JoinClause.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits SqlClientEntity
#Region "Join Clause Class"


	Partial Public Class JoinClause

		#Region "TearOff's"
		Partial Public Class TearOffJoinParameter

				
			Public ReadOnly Property CodImpostoIBSUF_nfets() As JoinCondition
				Get
					Dim e As JoinCondition
					' Reuses the condition stored under this name, so repeated reads of the
					' property return one shared object.
					If Me._clause.JoinConditions.ContainsKey("CodImpostoIBSUF_nfets") Then
						e = Me._clause.JoinConditions("CodImpostoIBSUF_nfets")
					Else
						' A new condition compares the column's parameter with the Equal operand
						' and is tagged with the NotaFiscalEntTotalServico table.
						e = New JoinCondition("CodImpostoIBSUF_nfets", Parameters.CodImpostoIBSUF_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

				
			Public ReadOnly Property CodImpostoIBSMun_nfets() As JoinCondition
				Get
					Dim e As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodImpostoIBSMun_nfets") Then
						e = Me._clause.JoinConditions("CodImpostoIBSMun_nfets")
					Else
						e = New JoinCondition("CodImpostoIBSMun_nfets", Parameters.CodImpostoIBSMun_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
						Me._clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property


		End Class
	#End Region	

		
	End Class


	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				Dim e As JoinClause
				If Me.Contains(JoinedAlias) then
					' A fresh JoinClause wrapper is built on every lookup and is not cached.
					e = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias yields Nothing rather than an exception, so callers must
					' check the result.
					e = Nothing
				End If
				Return e
			End Get
		End Property

	End Class
#End Region	

End Class
