' Lets callers build join conditions on the PropostaVenda columns and reach a named join's clause
' by its alias. Each column property in TearOffJoinParameter looks up a JoinCondition in the
' shared _clause.JoinConditions collection by the column's name, creates and registers one on
' first access, and returns that same instance on later reads. JoinsProxy sits over
' DynamicQuery.ListJoinsParameter and wraps the join stored under an alias in a JoinClause, giving
' Nothing when the alias is absent.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"

#Region "JoinClause"
	Partial Public Class JoinClause

Partial Public Class TearOffJoinParameter

	''' <summary>
	''' Get-or-create: the first read builds the condition and adds it to _clause, and every later
	''' read returns the stored object, so settings made through it stay with the clause. The lookup
	''' key and the constructor's first argument are the same literal, and the lookup depends on
	''' that match.
	''' </summary>
	Public ReadOnly Property CobrarImposto_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		' Without this check each read would register a new condition for the same column.
		If _clause.JoinConditions.ContainsKey("CobrarImposto_pven") Then
			e = _clause.JoinConditions("CobrarImposto_pven")
		else
			' New conditions start with the Equal operand, the column's entry from
			' _PropostaVenda.Parameters and the table name "PropostaVenda".
			e = new Talledex.UAU.DAL.JoinCondition("CobrarImposto_pven", _PropostaVenda.Parameters.CobrarImposto_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				' Registering before returning is what lets the next read find this instance
				' through ContainsKey.
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same get-or-create pattern, keyed by "CobrarTaxaAdm_pven".
	''' </summary>
	Public ReadOnly Property CobrarTaxaAdm_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("CobrarTaxaAdm_pven") Then
			e = _clause.JoinConditions("CobrarTaxaAdm_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("CobrarTaxaAdm_pven", _PropostaVenda.Parameters.CobrarTaxaAdm_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern for NumPcb_pven; renaming the key on only one of its two uses breaks the cache.
	''' </summary>
	Public ReadOnly Property NumPcb_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("NumPcb_pven") Then
			e = _clause.JoinConditions("NumPcb_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("NumPcb_pven", _PropostaVenda.Parameters.NumPcb_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern, keyed by "UtilizarDescUltimaParc_pven".
	''' </summary>
	Public ReadOnly Property UtilizarDescUltimaParc_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("UtilizarDescUltimaParc_pven") Then
			e = _clause.JoinConditions("UtilizarDescUltimaParc_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("UtilizarDescUltimaParc_pven", _PropostaVenda.Parameters.UtilizarDescUltimaParc_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern for TipoContrato_pven, created with the Equal operand.
	''' </summary>
	Public ReadOnly Property TipoContrato_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("TipoContrato_pven") Then
			e = _clause.JoinConditions("TipoContrato_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("TipoContrato_pven", _PropostaVenda.Parameters.TipoContrato_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern, keyed by "MetodoAmortizacao_pven".
	''' </summary>
	Public ReadOnly Property MetodoAmortizacao_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("MetodoAmortizacao_pven") Then
			e = _clause.JoinConditions("MetodoAmortizacao_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("MetodoAmortizacao_pven", _PropostaVenda.Parameters.MetodoAmortizacao_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern for IndicPrecoPreObra_pven; the key spelling differs from
	''' IndicePrecoPosObra_pven and must stay as written.
	''' </summary>
	Public ReadOnly Property IndicPrecoPreObra_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("IndicPrecoPreObra_pven") Then
			e = _clause.JoinConditions("IndicPrecoPreObra_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("IndicPrecoPreObra_pven", _PropostaVenda.Parameters.IndicPrecoPreObra_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern, keyed by "IndicePrecoPosObra_pven".
	''' </summary>
	Public ReadOnly Property IndicePrecoPosObra_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("IndicePrecoPosObra_pven") Then
			e = _clause.JoinConditions("IndicePrecoPosObra_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("IndicePrecoPosObra_pven", _PropostaVenda.Parameters.IndicePrecoPosObra_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern for JurosAnualPercent_pven.
	''' </summary>
	Public ReadOnly Property JurosAnualPercent_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("JurosAnualPercent_pven") Then
			e = _clause.JoinConditions("JurosAnualPercent_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("JurosAnualPercent_pven", _PropostaVenda.Parameters.JurosAnualPercent_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern, keyed by "AplicacaoJuros_pven".
	''' </summary>
	Public ReadOnly Property AplicacaoJuros_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("AplicacaoJuros_pven") Then
			e = _clause.JoinConditions("AplicacaoJuros_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("AplicacaoJuros_pven", _PropostaVenda.Parameters.AplicacaoJuros_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

	''' <summary>
	''' Same pattern for TermoReserva_pven, the last column property in this part.
	''' </summary>
	Public ReadOnly Property TermoReserva_pven() As Talledex.UAU.DAL.JoinCondition
		Get
		Dim e As Talledex.UAU.DAL.JoinCondition
		If _clause.JoinConditions.ContainsKey("TermoReserva_pven") Then
			e = _clause.JoinConditions("TermoReserva_pven")
		else
			e = new Talledex.UAU.DAL.JoinCondition("TermoReserva_pven", _PropostaVenda.Parameters.TermoReserva_pven, "", WhereParameter.Operand.Equal, false, Nothing, "PropostaVenda")
				_clause.AddJoinCondition( e )
		end if
		return e
	End Get
	End Property

End Class
End Class

	''' <summary>
	''' ComVisible(False) keeps this class out of COM type exposure.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Overloads hides the base indexer with one that returns JoinClause, so code indexing by
		''' alias gets the typed column properties.
		''' </summary>
		Public Overloads Default ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
			Get
				Dim e As JoinClause
				' An unknown alias yields Nothing, so callers must test the result before reading
				' a column property, or they get a NullReferenceException.
				If Me.Contains(JoinedAlias) Then
					' Each read builds a new JoinClause wrapper around the base item, and the
					' wrappers themselves are not cached here.
					e = new JoinClause( MyBase.Item( JoinedAlias ) )
				else
					e = nothing
				end if
				return e
			End Get
		End Property

	End Class
#End Region


#End Region

End Class
