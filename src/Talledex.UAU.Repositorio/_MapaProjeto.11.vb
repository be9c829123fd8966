' The nested proxy's default indexer looks up a join by alias in the base list, returning a new
' JoinClause wrapping the found entry, or Nothing when absent.
#Region "Usings"


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Database
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

Partial Public MustInherit Class _MapaProjeto
	Inherits SqlClientEntity

#Region "Properties"
#End Region

	Partial Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim e As JoinClause
				' Testing Contains first means a missing alias yields Nothing without reaching the
				' base indexer.
				If MyBase.Contains(JoinedAlias) Then
					e = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					e = Nothing
				End If
				Return e
			End Get
		End Property

	End Class

End Class
