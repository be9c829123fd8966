' Lets a query join against the Obras table take a filter condition for a column. JoinsProxy is an
' indexer that finds a join by its alias and wraps it in a JoinClause. TearOffJoinParameter then
' has one read-only property per Obras column. Each property reads or fills the JoinConditions
' collection of the join held in _clause, keyed by column name, and takes its value object from
' the matching Parameters member. A column has a condition on the join only after its property has
' been read at least once, so reading a property is also what adds that column's filter to the
' join.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity

	#Region "JoinsProxy"
	
	''' <summary>
	''' Hidden from COM interop, so this nested proxy can be used only from .NET callers.
	''' </summary>
	<ComVisibleAttribute(False)> 
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter


		''' <summary>
		''' Looks up a join by its alias. An alias that is not in the list yields Nothing rather
		''' than an exception, so callers must test the result before reading a column from it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains decides between the two branches, so the base indexer is reached only
				' for an alias that Contains reports as present. For example, a proxy holding
				' alias "o" returns a wrapper for Item("o") and Nothing for Item("x").
				If (Me.Contains(JoinedAlias)) Then
						' A new JoinClause wraps the stored join on every read. Two reads of
						' the same alias therefore give different wrapper objects, and
						' comparing them by reference always yields False.
						Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' A missing alias falls through to here with no other side effect. Nothing is
					' added to the list and no join is created for the unknown alias.
					Return Nothing
				End If
			End Get
		End Property
	End Class

	#End Region	

	#Region "JoinClause"

	
	Partial Public Class JoinClause
	
		#Region "TearOffJoinParameter"

		Partial Public Class TearOffJoinParameter

	''' <summary>
	''' Get-or-create accessor. The first read builds an Equal condition for this Obras column
	''' and registers it on the join. Later reads return that registered instance, so settings
	''' made on it carry over instead of being reset. Every column property below follows this
	''' same pattern.
	''' </summary>
	Public ReadOnly Property DDDFone_Obr() As JoinCondition
		Get
			' The column name here, in the indexer below and in the constructor must be the
			' same string, letter case included. Otherwise the lookup does not find the
			' condition added on the first read.
			If Me._clause.JoinConditions.ContainsKey("DDDFone_Obr") Then
				' The indexer is read only after ContainsKey has confirmed the key. A condition
				' registered under this name by any earlier read, from this property or elsewhere,
				' is returned as it is, without its settings being rebuilt.
				Return Me._clause.JoinConditions("DDDFone_Obr")
			Else
				' The table name "Obras" ties the condition to this table. The operand is
				' Equal for every column here, so these properties never offer another
				' comparison.
				Dim where As JoinCondition = New JoinCondition("DDDFone_Obr", Parameters.DDDFone_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				' The check and the add are separate steps. One join must not be read from
				' several threads at once without a lock, or two threads can both miss the key
				' and both add a condition.
				Me._clause.AddJoinCondition(where)
				' The caller gets the same local instance that was just passed to
				' AddJoinCondition. A later read then takes the ContainsKey branch with the same
				' key string.
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' DDDFone_Obr and DDDFoneEntr_Obr share a prefix but are different key strings. Reading one
	''' neither finds nor creates the other's condition.
	''' </summary>
	Public ReadOnly Property DDDFoneEntr_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("DDDFoneEntr_Obr") Then
				Return Me._clause.JoinConditions("DDDFoneEntr_Obr")
			Else
				' This column is spelled with "Entr", while the fax column below is spelled
				' "DDDFaxEnt_Obr" with "Ent". Each spelling must stay as it is in all three places
				' and in its Parameters member.
				Dim where As JoinCondition = New JoinCondition("DDDFoneEntr_Obr", Parameters.DDDFoneEntr_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' Same shape as DDDFone_Obr. The first read here adds a condition keyed "DDDFax_Obr", and each
	''' later read returns that stored condition.
	''' </summary>
	Public ReadOnly Property DDDFax_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("DDDFax_Obr") Then
				Return Me._clause.JoinConditions("DDDFax_Obr")
			Else
				' Parameters.DDDFax_Obr is evaluated only on this creation path. Once the
				' condition is registered, later reads never look at the Parameters member again.
				Dim where As JoinCondition = New JoinCondition("DDDFax_Obr", Parameters.DDDFax_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property DDDFaxEnt_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("DDDFaxEnt_Obr") Then
				Return Me._clause.JoinConditions("DDDFaxEnt_Obr")
			Else
				' The key and the Parameters member both use the "Ent" spelling. Copying the
				' "Entr" form from DDDFoneEntr_Obr above would make the key lookup miss, or fail
				' to compile against Parameters.
				Dim where As JoinCondition = New JoinCondition("DDDFaxEnt_Obr", Parameters.DDDFaxEnt_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' The suffix casing varies between columns, as with BoletoDetalhado_obr here and
	''' PorcTxAdm_Obr above. Keep each name exactly as written, because it must match the
	''' Parameters member and the key stored on the join.
	''' </summary>
	Public ReadOnly Property BoletoDetalhado_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("BoletoDetalhado_obr") Then
				Return Me._clause.JoinConditions("BoletoDetalhado_obr")
			Else
				' The lowercase "obr" suffix here has to match the string passed to ContainsKey
				' and to the indexer two lines up, or every read would create and add a fresh
				' condition.
				Dim where As JoinCondition = New JoinCondition("BoletoDetalhado_obr", Parameters.BoletoDetalhado_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' PorcTxAdm_Obr, TipoTxAdm_Obr, ImpostosTxAdm_Obr and CaucaoTxAdm_Obr all end in "TxAdm_Obr",
	''' but each one is looked up by its own whole name. No partial or suffix matching takes place.
	''' </summary>
	Public ReadOnly Property PorcTxAdm_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("PorcTxAdm_Obr") Then
				Return Me._clause.JoinConditions("PorcTxAdm_Obr")
			Else
				Dim where As JoinCondition = New JoinCondition("PorcTxAdm_Obr", Parameters.PorcTxAdm_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' Trace of the pattern: on the first read, ContainsKey("FecharMesAutomatico_obr") is False, so
	''' one condition is built, added and returned. On the second read the key is found and that
	''' same stored condition comes back, with no second add.
	''' </summary>
	Public ReadOnly Property FecharMesAutomatico_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("FecharMesAutomatico_obr") Then
				Return Me._clause.JoinConditions("FecharMesAutomatico_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("FecharMesAutomatico_obr", Parameters.FecharMesAutomatico_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' TipoCaucaoTxAdm_Obr contains CaucaoTxAdm_Obr inside its name, yet the two are separate keys.
	''' Reading this property leaves the CaucaoTxAdm_Obr condition absent until that property is
	''' read too.
	''' </summary>
	Public ReadOnly Property TipoCaucaoTxAdm_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("TipoCaucaoTxAdm_Obr") Then
				Return Me._clause.JoinConditions("TipoCaucaoTxAdm_Obr")
			Else
				Dim where As JoinCondition = New JoinCondition("TipoCaucaoTxAdm_Obr", Parameters.TipoCaucaoTxAdm_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property CaucaoTxAdm_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("CaucaoTxAdm_Obr") Then
				Return Me._clause.JoinConditions("CaucaoTxAdm_Obr")
			Else
				' The last three constructor arguments, an empty string, False and Nothing, are
				' the same fixed values for every column in this class. A column that needs
				' different values cannot use this accessor unchanged.
				Dim where As JoinCondition = New JoinCondition("CaucaoTxAdm_Obr", Parameters.CaucaoTxAdm_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ImpostosTxAdm_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ImpostosTxAdm_Obr") Then
				Return Me._clause.JoinConditions("ImpostosTxAdm_Obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ImpostosTxAdm_Obr", Parameters.ImpostosTxAdm_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and NumPcbAvulsoPIX_obr form a family of
	''' four distinct keys. Each property reads or creates only the condition under its own name.
	''' </summary>
	Public ReadOnly Property NumPcbObra_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("NumPcbObra_obr") Then
				Return Me._clause.JoinConditions("NumPcbObra_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("NumPcbObra_obr", Parameters.NumPcbObra_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property NumPcbAdm_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("NumPcbAdm_obr") Then
				Return Me._clause.JoinConditions("NumPcbAdm_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("NumPcbAdm_obr", Parameters.NumPcbAdm_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' This and NumPcbAvulsoPIX_obr are separate conditions under separate keys. Reading one
	''' never returns or creates the other.
	''' </summary>
	Public ReadOnly Property NumPcbAvulso_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("NumPcbAvulso_obr") Then
				Return Me._clause.JoinConditions("NumPcbAvulso_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("NumPcbAvulso_obr", Parameters.NumPcbAvulso_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' AtInat_obr follows the same get-or-create steps. Its condition is compared with Equal like
	''' every other column here, so it takes the value held by Parameters.AtInat_obr.
	''' </summary>
	Public ReadOnly Property AtInat_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("AtInat_obr") Then
				Return Me._clause.JoinConditions("AtInat_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("AtInat_obr", Parameters.AtInat_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property TipoTxAdm_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("TipoTxAdm_Obr") Then
				Return Me._clause.JoinConditions("TipoTxAdm_Obr")
			Else
				' Here the Parameters member and the key string both use the "_Obr" suffix with a
				' capital O, unlike the lowercase "_obr" of the neighbouring ApontSiAplic_obr and
				' AtInat_obr.
				Dim where As JoinCondition = New JoinCondition("TipoTxAdm_Obr", Parameters.TipoTxAdm_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ApropriarCustoDtPgto_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ApropriarCustoDtPgto_Obr") Then
				Return Me._clause.JoinConditions("ApropriarCustoDtPgto_Obr")
			Else
				' The name string appears three times in this getter: in ContainsKey, in the
				' indexer and in the constructor. A rename has to change all three together with
				' the Parameters member.
				Dim where As JoinCondition = New JoinCondition("ApropriarCustoDtPgto_Obr", Parameters.ApropriarCustoDtPgto_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ProcessoPago_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ProcessoPago_Obr") Then
				Return Me._clause.JoinConditions("ProcessoPago_Obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ProcessoPago_Obr", Parameters.ProcessoPago_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' NumeroBancoBI_obr and ContaBi_obr write BI in different cases. Keep each as written so
	''' it still matches its Parameters member.
	''' </summary>
	Public ReadOnly Property NumeroBancoBI_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("NumeroBancoBI_obr") Then
				' A mismatch in case between this string and the one in ContainsKey would let
				' ContainsKey succeed or fail on a different key than the one this indexer reads.
				Return Me._clause.JoinConditions("NumeroBancoBI_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("NumeroBancoBI_obr", Parameters.NumeroBancoBI_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ContaBi_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ContaBi_obr") Then
				Return Me._clause.JoinConditions("ContaBi_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ContaBi_obr", Parameters.ContaBi_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' This and PorcTotPrecoUnitReducao_Obr are separate conditions under separate keys.
	''' Setting one leaves the other untouched, even though one name begins with the other.
	''' </summary>
	Public ReadOnly Property PorcTotPrecoUnit_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("PorcTotPrecoUnit_Obr") Then
				Return Me._clause.JoinConditions("PorcTotPrecoUnit_Obr")
			Else
				' The key "PorcTotPrecoUnit_Obr" is a prefix of "PorcTotPrecoUnitReducao_Obr".
				' Because lookup uses the whole string, a registered Reducao condition does not
				' make this ContainsKey return True.
				Dim where As JoinCondition = New JoinCondition("PorcTotPrecoUnit_Obr", Parameters.PorcTotPrecoUnit_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ApontSiAplic_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ApontSiAplic_obr") Then
				Return Me._clause.JoinConditions("ApontSiAplic_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ApontSiAplic_obr", Parameters.ApontSiAplic_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ControlaEstornoPL_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ControlaEstornoPL_obr") Then
				Return Me._clause.JoinConditions("ControlaEstornoPL_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ControlaEstornoPL_obr", Parameters.ControlaEstornoPL_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' FiscFolha_obr and FiscControleFin_obr share the "Fisc" prefix but keep separate conditions.
	''' Each one is registered on the join only once its own property has been read.
	''' </summary>
	Public ReadOnly Property FiscFolha_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("FiscFolha_obr") Then
				Return Me._clause.JoinConditions("FiscFolha_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("FiscFolha_obr", Parameters.FiscFolha_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ParcCustaAdm_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ParcCustaAdm_obr") Then
				Return Me._clause.JoinConditions("ParcCustaAdm_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ParcCustaAdm_obr", Parameters.ParcCustaAdm_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ConvenioBancoPg_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ConvenioBancoPg_obr") Then
				Return Me._clause.JoinConditions("ConvenioBancoPg_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ConvenioBancoPg_obr", Parameters.ConvenioBancoPg_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ControlaValorLimite_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ControlaValorLimite_obr") Then
				Return Me._clause.JoinConditions("ControlaValorLimite_obr")
			Else
				' Nothing in this getter checks the value held by
				' Parameters.ControlaValorLimite_obr. Whatever that member holds when the
				' condition is first created is what the join condition receives.
				Dim where As JoinCondition = New JoinCondition("ControlaValorLimite_obr", Parameters.ControlaValorLimite_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property PorcInadimp_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("PorcInadimp_obr") Then
				Return Me._clause.JoinConditions("PorcInadimp_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("PorcInadimp_obr", Parameters.PorcInadimp_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ControleSolicitacao_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ControleSolicitacao_obr") Then
				Return Me._clause.JoinConditions("ControleSolicitacao_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ControleSolicitacao_obr", Parameters.ControleSolicitacao_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ObraTipoDepart_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ObraTipoDepart_Obr") Then
				Return Me._clause.JoinConditions("ObraTipoDepart_Obr")
			Else
				' The table name passed last is "Obras" for every column in this class, whatever
				' the alias under which JoinsProxy found the join.
				Dim where As JoinCondition = New JoinCondition("ObraTipoDepart_Obr", Parameters.ObraTipoDepart_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property CodGrupoContabil_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("CodGrupoContabil_obr") Then
				Return Me._clause.JoinConditions("CodGrupoContabil_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("CodGrupoContabil_obr", Parameters.CodGrupoContabil_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ControlaServExterno_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ControlaServExterno_obr") Then
				Return Me._clause.JoinConditions("ControlaServExterno_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ControlaServExterno_obr", Parameters.ControlaServExterno_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' MaxParcelamento_obr follows the same steps. Its first read is what puts an Equal condition
	''' for this column on the join, so leaving the property unread leaves the column unfiltered.
	''' </summary>
	Public ReadOnly Property MaxParcelamento_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("MaxParcelamento_obr") Then
				Return Me._clause.JoinConditions("MaxParcelamento_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("MaxParcelamento_obr", Parameters.MaxParcelamento_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property ModalidadesCartao_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("ModalidadesCartao_obr") Then
				Return Me._clause.JoinConditions("ModalidadesCartao_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("ModalidadesCartao_obr", Parameters.ModalidadesCartao_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property FiscControleFin_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("FiscControleFin_obr") Then
				Return Me._clause.JoinConditions("FiscControleFin_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("FiscControleFin_obr", Parameters.FiscControleFin_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' CodPesObra_obr and CodGrupoContabil_obr both start with "Cod" but are looked up by their
	''' whole names, so each has its own independent condition.
	''' </summary>
	Public ReadOnly Property CodPesObra_obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("CodPesObra_obr") Then
				Return Me._clause.JoinConditions("CodPesObra_obr")
			Else
				Dim where As JoinCondition = New JoinCondition("CodPesObra_obr", Parameters.CodPesObra_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("PorcTotPrecoUnitReducao_Obr") Then
				Return Me._clause.JoinConditions("PorcTotPrecoUnitReducao_Obr")
			Else
				' Created only when ContainsKey finds no "PorcTotPrecoUnitReducao_Obr" entry. An
				' existing PorcTotPrecoUnit_Obr condition neither blocks nor replaces this one.
				Dim where As JoinCondition = New JoinCondition("PorcTotPrecoUnitReducao_Obr", Parameters.PorcTotPrecoUnitReducao_Obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	''' <summary>
	''' A further column needs the same shape: one name string repeated in all three places,
	''' plus a Parameters member of that exact name.
	''' </summary>
	Public ReadOnly Property NumPcbAvulsoPIX_obr() As JoinCondition
		Get
			' NumPcbAvulso_obr is a prefix of this key. Because the whole string is compared, a
			' condition already registered for NumPcbAvulso_obr does not satisfy this check.
			If Me._clause.JoinConditions.ContainsKey("NumPcbAvulsoPIX_obr") Then
				Return Me._clause.JoinConditions("NumPcbAvulsoPIX_obr")
			Else
				' The "PIX" part of the name is uppercase here and in the Parameters member.
				' Writing it in any other case in one of the three places would split the lookup
				' from the stored key.
				Dim where As JoinCondition = New JoinCondition("NumPcbAvulsoPIX_obr", Parameters.NumPcbAvulsoPIX_obr, "", WhereParameter.Operand.Equal, False, Nothing, "Obras")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property


		End Class

		
	#End Region	

End Class

#End Region	

End Class
