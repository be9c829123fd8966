' Adds to the partial _ProvDescFunc entity a lazily created join condition for the IncImp_PDFunc
' column, and a proxy that looks up stored join parameters by alias.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _ProvDescFunc
	Inherits SqlClientEntity

	Partial Public Class JoinClause

#Region "Where Clause"
    Partial Public Class TearOffJoinParameter

#Region "JoinParameter _clause`"
#End Region

    
		Public ReadOnly Property IncImp_PDFunc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim e As Talledex.UAU.DAL.JoinCondition
				' The existing condition is reused, so repeated reads return one object and no
				' duplicate is added to _clause.
				If _clause.JoinConditions.ContainsKey("IncImp_PDFunc") Then
					e = _clause.JoinConditions("IncImp_PDFunc")
				Else
					' Created with an empty value, the Equal operand and table name
					' "ProvDescFunc", then registered under its own key.
					e = New Talledex.UAU.DAL.JoinCondition("IncImp_PDFunc", _ProvDescFunc.Parameters.IncImp_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescFunc")
					_clause.AddJoinCondition(e)
				End If
				return e
			End Get
		End Property

		
    End Class

#End Region

	End Class

#Region "JoinsProxy"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy		 
		Inherits ListJoinsParameter
		
			Public Sub New()
			End Sub

			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _ProvDescFunc.JoinClause
				Get
					Dim e As _ProvDescFunc.JoinClause
					' An unknown alias yields Nothing rather than an exception, and each hit
					' returns a new JoinClause wrapper.
					If MyBase.Contains(JoinedAlias) Then
						e = New _ProvDescFunc.JoinClause(MyBase.Item(JoinedAlias))
					Else
						e = Nothing
					End If
					return e
				End Get
			End Property
		
    
    End Class
	
#End Region	

End Class
