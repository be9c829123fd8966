' Exposes join conditions for the columns of the ItensCotServ_temp table, plus a list proxy that
' finds join clauses by alias. Each TearOffJoinParameter property is a get-or-create. The first
' read builds an equality JoinCondition from the matching entry in Parameters and stores it in the
' shared _clause.JoinConditions dictionary under the column name. Later reads return that same
' stored object, so merely reading a property adds a condition to the clause. JoinsProxy extends
' ListJoinsParameter so that indexing by alias yields a JoinClause, or Nothing when the alias is
' absent.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ItensCotServ_temp
	Inherits SqlClientEntity


		#Region "Where Clause"



		#Region "TearOff's"
		Partial Public class JoinClause

	Partial Public class TearOffJoinParameter

		''' <summary>
		''' Returning the stored instance on later reads means settings made on it are kept, and the
		''' clause never holds two conditions for this column.
		''' </summary>
		Public ReadOnly Property NumAditivo_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("NumAditivo_ServTemp")) Then
					' The operand is always Equal and the table name is fixed to
					' ItensCotServ_temp; the value comes from the Parameters entry of the same
					' name.
					where = new JoinCondition("NumAditivo_ServTemp", Parameters.NumAditivo_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					' It is registered before it is returned, so the next read takes the
					' ContainsKey branch instead of adding a duplicate.
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("NumAditivo_ServTemp")
				End If	

				Return where
			End Get
		End Property

		Public ReadOnly Property DtInicio_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("DtInicio_ServTemp")) Then
					where = new JoinCondition("DtInicio_ServTemp", Parameters.DtInicio_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("DtInicio_ServTemp")
				End If	

				Return where
			End Get
		End Property

		Public ReadOnly Property DtInicioOrig_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("DtInicioOrig_ServTemp")) Then
					where = new JoinCondition("DtInicioOrig_ServTemp", Parameters.DtInicioOrig_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("DtInicioOrig_ServTemp")
				End If	

				Return where
			End Get
		End Property

		Public ReadOnly Property CategMovFin_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("CategMovFin_ServTemp")) Then
					where = new JoinCondition("CategMovFin_ServTemp", Parameters.CategMovFin_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("CategMovFin_ServTemp")
				End If	

				Return where
			End Get
		End Property

		Public ReadOnly Property Especificacao_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("Especificacao_ServTemp")) Then
					where = new JoinCondition("Especificacao_ServTemp", Parameters.Especificacao_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("Especificacao_ServTemp")
				End If	

				Return where
			End Get
		End Property

		''' <summary>
		''' The key string must be identical in the check, the constructor and the lookup; otherwise
		''' every read would add a new condition.
		''' </summary>
		Public ReadOnly Property TipoFrete_ServTemp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not(_clause.JoinConditions.ContainsKey("TipoFrete_ServTemp")) Then
					where = new JoinCondition("TipoFrete_ServTemp", Parameters.TipoFrete_ServTemp, String.Empty ,WhereParameter.Operand.Equal, False, CType(Nothing, Object), "ItensCotServ_temp")
					Me._clause.AddJoinCondition(where)
				Else
				   	where = _clause.JoinConditions("TipoFrete_ServTemp")
				End If	

				Return where
			End Get
		End Property





	End Class

		End Class
		#End Region	

#End Region	

		''' <summary>
		''' Keeps this class hidden from COM clients.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class JoinsProxy
		Inherits ListJoinsParameter
	
			Public Sub New()
			End Sub
			
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get 
					If Me.Contains(JoinedAlias) Then
						' A new wrapper is made on each read, so two reads of the same alias give
						' different JoinClause objects.
						Return new JoinClause(MyBase.Item(JoinedAlias))
					Else
						' An unknown alias gives Nothing rather than an exception, so callers must
						' test the result before using it.
						Return Nothing
					End If
				End Get
			End Property
	
		End Class
	
End Class
