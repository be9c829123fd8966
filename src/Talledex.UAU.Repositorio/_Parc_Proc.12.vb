' Builds and caches equality join conditions for the columns of Parc_Proc, and exposes joined
' clauses by alias. Each property of TearOffJoinParameter looks up its column name in
' _clause.JoinConditions. If the name is missing, the property creates a JoinCondition tied to the
' matching _Parc_Proc.Parameters member and registers it through AddJoinCondition. Reading a
' property therefore changes _clause the first time and only returns the stored condition
' afterwards. JoinsProxy extends the dynamic-query joins list with a string-keyed default indexer.
' The indexer wraps an existing entry in a JoinClause, or returns Nothing when the alias is
' absent.
Partial Public MustInherit Class _Parc_Proc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "JoinClause"

	Partial Public Class JoinClause
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' This getter has a side effect. The first read creates a condition and stores it in
			''' _clause, and later reads return the stored one, so reading it twice still yields a
			''' single registered condition.
			''' </summary>
			Public ReadOnly Property Grupo_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					' The column name is the lookup key. The same literal appears here, in the
					' indexer below and as the constructor's first argument, so editing only one
					' copy would stop later reads from finding the condition made on the first
					' read.
					If _clause.JoinConditions.ContainsKey("Grupo_Proc") Then
						Return _clause.JoinConditions("Grupo_Proc")
					Else
						' The condition pairs the column with the _Parc_Proc.Parameters member of
						' the same name, uses Operand.Equal and passes "Parc_Proc" as its last
						' argument. Every other property in this class repeats this call, changing
						' only the column name.
						Dim e As New Talledex.UAU.DAL.JoinCondition("Grupo_Proc", _Parc_Proc.Parameters.Grupo_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						' The condition is registered before it is returned so that the
						' ContainsKey check above succeeds on the next read and no second
						' condition is built for this column.
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This uses the same create-on-first-read pattern as Grupo_Proc, keyed by
			''' "DocFiscal_Proc".
			''' </summary>
			Public ReadOnly Property DocFiscal_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DocFiscal_Proc") Then
						Return _clause.JoinConditions("DocFiscal_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("DocFiscal_Proc", _Parc_Proc.Parameters.DocFiscal_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' The key "ObsPag_Proc" must stay distinct from "ObsEntreg_Proc" below, because each
			''' key holds one condition in _clause.
			''' </summary>
			Public ReadOnly Property ObsPag_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ObsPag_Proc") Then
						Return _clause.JoinConditions("ObsPag_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("ObsPag_Proc", _Parc_Proc.Parameters.ObsPag_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ObsEntreg_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ObsEntreg_Proc") Then
						Return _clause.JoinConditions("ObsEntreg_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("ObsEntreg_Proc", _Parc_Proc.Parameters.ObsEntreg_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' For example, on a clause holding neither key, reading DtDocFisc_Proc and then
			''' DtEnvio_Proc leaves two entries in JoinConditions. Reading DtDocFisc_Proc twice
			''' leaves one.
			''' </summary>
			Public ReadOnly Property DtDocFisc_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DtDocFisc_Proc") Then
						Return _clause.JoinConditions("DtDocFisc_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("DtDocFisc_Proc", _Parc_Proc.Parameters.DtDocFisc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property DtEnvio_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DtEnvio_Proc") Then
						Return _clause.JoinConditions("DtEnvio_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("DtEnvio_Proc", _Parc_Proc.Parameters.DtEnvio_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' The condition is registered under "AgCedente_Proc" the first time it is read, and
			''' reused after that.
			''' </summary>
			Public ReadOnly Property AgCedente_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("AgCedente_Proc") Then
						Return _clause.JoinConditions("AgCedente_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("AgCedente_Proc", _Parc_Proc.Parameters.AgCedente_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property CodigoCedente_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodigoCedente_Proc") Then
						Return _clause.JoinConditions("CodigoCedente_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("CodigoCedente_Proc", _Parc_Proc.Parameters.CodigoCedente_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This follows the same lookup-then-create flow. The column name is both the
			''' dictionary key and the condition name.
			''' </summary>
			Public ReadOnly Property NossoNumero_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NossoNumero_Proc") Then
						Return _clause.JoinConditions("NossoNumero_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("NossoNumero_Proc", _Parc_Proc.Parameters.NossoNumero_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ObraFisc_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ObraFisc_Proc") Then
						Return _clause.JoinConditions("ObraFisc_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("ObraFisc_Proc", _Parc_Proc.Parameters.ObraFisc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' "EndEntr_Proc" and "EndPag_Proc" are separate keys, so each one gets its own
			''' condition.
			''' </summary>
			Public ReadOnly Property EndEntr_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EndEntr_Proc") Then
						Return _clause.JoinConditions("EndEntr_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("EndEntr_Proc", _Parc_Proc.Parameters.EndEntr_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property EndPag_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EndPag_Proc") Then
						Return _clause.JoinConditions("EndPag_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("EndPag_Proc", _Parc_Proc.Parameters.EndPag_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Each read after the first returns the condition already stored in _clause.
			''' </summary>
			Public ReadOnly Property NumReg_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumReg_Proc") Then
						Return _clause.JoinConditions("NumReg_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("NumReg_Proc", _Parc_Proc.Parameters.NumReg_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property HistLanc_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("HistLanc_Proc") Then
						Return _clause.JoinConditions("HistLanc_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("HistLanc_Proc", _Parc_Proc.Parameters.HistLanc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This condition also joins by equality on its column, like all the other properties
			''' here.
			''' </summary>
			Public ReadOnly Property CategMovFin_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CategMovFin_Proc") Then
						Return _clause.JoinConditions("CategMovFin_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("CategMovFin_Proc", _Parc_Proc.Parameters.CategMovFin_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property HistLancPago_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("HistLancPago_Proc") Then
						Return _clause.JoinConditions("HistLancPago_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("HistLancPago_Proc", _Parc_Proc.Parameters.HistLancPago_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ConvenioConta_Proc") Then
						Return _clause.JoinConditions("ConvenioConta_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("ConvenioConta_Proc", _Parc_Proc.Parameters.ConvenioConta_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' The lowercase "_proc" suffix is spelled the same way in the key, the condition name
			''' and the Parameters member. Keep it as it stands, since ContainsKey matches this
			''' exact text.
			''' </summary>
			Public ReadOnly Property DataAprovEmissao_proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAprovEmissao_proc") Then
						Return _clause.JoinConditions("DataAprovEmissao_proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("DataAprovEmissao_proc", _Parc_Proc.Parameters.DataAprovEmissao_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAprovEmissao_proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrAprovEmissao_proc") Then
						Return _clause.JoinConditions("UsrAprovEmissao_proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("UsrAprovEmissao_proc", _Parc_Proc.Parameters.UsrAprovEmissao_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This getter mixes suffix casing with its neighbours, but it stays consistent within
			''' itself, which is what the lookup depends on.
			''' </summary>
			Public ReadOnly Property DataInicioCorrecao_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataInicioCorrecao_Proc") Then
						Return _clause.JoinConditions("DataInicioCorrecao_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("DataInicioCorrecao_Proc", _Parc_Proc.Parameters.DataInicioCorrecao_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This also uses the lowercase "_proc" spelling in all three places.
			''' </summary>
			Public ReadOnly Property IndiceReajuste_proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("IndiceReajuste_proc") Then
						Return _clause.JoinConditions("IndiceReajuste_proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("IndiceReajuste_proc", _Parc_Proc.Parameters.IndiceReajuste_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' The condition is created on first access and cached in _clause like the rest.
			''' </summary>
			Public ReadOnly Property EnviadoComoRiscoSacado_proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EnviadoComoRiscoSacado_proc") Then
						Return _clause.JoinConditions("EnviadoComoRiscoSacado_proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("EnviadoComoRiscoSacado_proc", _Parc_Proc.Parameters.EnviadoComoRiscoSacado_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property CodPesNovoBeneficiario_proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodPesNovoBeneficiario_proc") Then
						Return _clause.JoinConditions("CodPesNovoBeneficiario_proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("CodPesNovoBeneficiario_proc", _Parc_Proc.Parameters.CodPesNovoBeneficiario_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' The first read registers the condition under "PixCopiaCola_Proc". Later reads return
			''' that same entry.
			''' </summary>
			Public ReadOnly Property PixCopiaCola_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PixCopiaCola_Proc") Then
						Return _clause.JoinConditions("PixCopiaCola_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("PixCopiaCola_Proc", _Parc_Proc.Parameters.PixCopiaCola_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This is the last per-column condition. Adding a column means repeating this getter
			''' with the new name in all three places, plus a matching member in
			''' _Parc_Proc.Parameters.
			''' </summary>
			Public ReadOnly Property PixTxid_Proc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PixTxid_Proc") Then
						Return _clause.JoinConditions("PixTxid_Proc")
					Else
						Dim e As New Talledex.UAU.DAL.JoinCondition("PixTxid_Proc", _Parc_Proc.Parameters.PixTxid_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property


		End Class
	End Class

#End Region	

#Region "JoinsProxy"

	''' <summary>
	''' ComVisible(False) keeps this proxy type from being exposed to COM clients.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' This is the default indexer, so callers can write proxy(alias). It returns a JoinClause
		''' instead of the base list's own item type.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first so that an unknown alias returns Nothing rather than
				' reaching MyBase.Item.
				If (Me.Contains(JoinedAlias)) Then
					' A new JoinClause wrapper is built around the stored base item on every
					' access. Two reads of the same alias therefore give different wrapper
					' objects, so compare aliases, not wrapper references.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' A missing alias is not treated as an error here. Callers must test the
					' result for Nothing before using it.
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region	

End Class
