' Lets the join list be indexed by joined alias, wrapping a present entry in a new JoinClause on
' each read and returning Nothing when the alias is absent.
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _CompInsMatriz
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinsProxy
		Inherits ListJoinsParameter
       
		Public Default ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				Return Nothing
			End Get
		End Property
		
	End Class
	
End Class
