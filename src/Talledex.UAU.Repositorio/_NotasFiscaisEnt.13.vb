' Builds per-column join conditions for the NotasFiscaisEnt table so a query's join clause can be
' filled in column by column. TearOffJoinParameter wraps one JoinParameter. Each of its column
' properties looks the condition up by column name in that parameter's JoinConditions and, when it
' is absent, creates an Equal condition bound to the matching _NotasFiscaisEnt.Parameters entry
' and adds it. Reading such a property therefore changes the join. JoinClause exposes further
' columns whose getters ask TearOff for the condition and keep the first non-Nothing result in a
' private field, so repeated reads return the same object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits SqlClientEntity

	#Region "TearOffCollection Code"

	#Region "JoinClause TearOff Class"
	
	Partial Public Class JoinClause
	
		#Region "TearOffJoinParameter"

		<ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Keeps the JoinParameter that every column property below reads from and adds to. The
			''' argument is not checked: if it is Nothing, construction succeeds and the first
			''' property read throws a NullReferenceException when it touches
			''' _clause.JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Get-or-create by column name. On a first read with no "Empresa_nfe" entry, the Else
			''' branch builds a condition, passes it to AddJoinCondition and returns it. On a second
			''' read, ContainsKey succeeds and the indexer's entry is returned, so no second
			''' condition is built, provided AddJoinCondition stores it under that same name. Every
			''' tear-off property below follows these steps with its own column name.
			''' </summary>
			Public ReadOnly Property Empresa_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					' The name tested here, the name passed to the constructor below and the
					' Parameters member must all refer to the same column. If the first two
					' differed, the lookup would never hit and every read would add another
					' condition.
					If _clause.JoinConditions.ContainsKey("Empresa_nfe") Then
						where = Me._clause.JoinConditions("Empresa_nfe")
					Else
						' A new condition always starts with Operand.Equal and the table name
						' "NotasFiscaisEnt", the same for every column in this class. Only the
						' column name and its Parameters entry change from property to property.
						where = New JoinCondition("Empresa_nfe", _NotasFiscaisEnt.Parameters.Empresa_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						' The condition is added before it is returned, so merely reading the
						' property places this column in the join even if the caller then sets
						' nothing on it.
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Same get-or-create as Empresa_nfe under the key "Serie_nfe". The first read adds an
			''' Equal condition on Parameters.Serie_nfe, and later reads return that entry.
			''' </summary>
			Public ReadOnly Property Serie_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Serie_nfe") Then
						where = Me._clause.JoinConditions("Serie_nfe")
					Else
						where = New JoinCondition("Serie_nfe", _NotasFiscaisEnt.Parameters.Serie_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "CodPes_nfe". Reading this twice yields one entry in the clause, not two,
			''' because the second read takes the ContainsKey branch.
			''' </summary>
			Public ReadOnly Property CodPes_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodPes_nfe") Then
						where = Me._clause.JoinConditions("CodPes_nfe")
					Else
						where = New JoinCondition("CodPes_nfe", _NotasFiscaisEnt.Parameters.CodPes_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "Especie_nfe" follows the same pattern. It is a separate key from "EspecieAux_nfe"
			''' further down, so reading both adds two independent conditions.
			''' </summary>
			Public ReadOnly Property Especie_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Especie_nfe") Then
						where = Me._clause.JoinConditions("Especie_nfe")
					Else
						where = New JoinCondition("Especie_nfe", _NotasFiscaisEnt.Parameters.Especie_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "NumNfAux_nfe" and bound to Parameters.NumNfAux_nfe. A first read registers
			''' the condition on the clause before returning it.
			''' </summary>
			Public ReadOnly Property NumNfAux_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNfAux_nfe") Then
						where = Me._clause.JoinConditions("NumNfAux_nfe")
					Else
						where = New JoinCondition("NumNfAux_nfe", _NotasFiscaisEnt.Parameters.NumNfAux_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "Usuario_nfe". It is distinct from "UsrCadStatus_nfe" below, and
			''' each has its own entry in JoinConditions.
			''' </summary>
			Public ReadOnly Property Usuario_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Usuario_nfe") Then
						where = Me._clause.JoinConditions("Usuario_nfe")
					Else
						where = New JoinCondition("Usuario_nfe", _NotasFiscaisEnt.Parameters.Usuario_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "Tipo_nfe" is matched as a whole key, so it does not collide with "TipoLigacao_nfe",
			''' "TipoAssinante_nfe" or the other names that begin with Tipo.
			''' </summary>
			Public ReadOnly Property Tipo_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Tipo_nfe") Then
						where = Me._clause.JoinConditions("Tipo_nfe")
					Else
						where = New JoinCondition("Tipo_nfe", _NotasFiscaisEnt.Parameters.Tipo_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "IESubst_nfe". Like every column here, the new condition starts with
			''' Operand.Equal and the table name "NotasFiscaisEnt".
			''' </summary>
			Public ReadOnly Property IESubst_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("IESubst_nfe") Then
						where = Me._clause.JoinConditions("IESubst_nfe")
					Else
						where = New JoinCondition("IESubst_nfe", _NotasFiscaisEnt.Parameters.IESubst_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "DataEmis_nfe" is created with Operand.Equal like the others. Nothing in this getter
			''' picks an operand by the column's type.
			''' </summary>
			Public ReadOnly Property DataEmis_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataEmis_nfe") Then
						where = Me._clause.JoinConditions("DataEmis_nfe")
					Else
						where = New JoinCondition("DataEmis_nfe", _NotasFiscaisEnt.Parameters.DataEmis_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "DataSaiEnt_nfe". The lookup key and the constructor's first
			''' argument are the same literal, which keeps later reads on the existing entry.
			''' </summary>
			Public ReadOnly Property DataSaiEnt_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataSaiEnt_nfe") Then
						where = Me._clause.JoinConditions("DataSaiEnt_nfe")
					Else
						where = New JoinCondition("DataSaiEnt_nfe", _NotasFiscaisEnt.Parameters.DataSaiEnt_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "PracaPgto_nfe". The first read adds the condition to the clause, so even a
			''' read whose result is never used leaves this column in the join.
			''' </summary>
			Public ReadOnly Property PracaPgto_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PracaPgto_nfe") Then
						where = Me._clause.JoinConditions("PracaPgto_nfe")
					Else
						where = New JoinCondition("PracaPgto_nfe", _NotasFiscaisEnt.Parameters.PracaPgto_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Same pattern under "UfPgto_nfe", which is separate from "UFNf_nfe" further down. The
			''' two names are different keys.
			''' </summary>
			Public ReadOnly Property UfPgto_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UfPgto_nfe") Then
						where = Me._clause.JoinConditions("UfPgto_nfe")
					Else
						where = New JoinCondition("UfPgto_nfe", _NotasFiscaisEnt.Parameters.UfPgto_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "ValorTotNota_nfe". The getter itself never varies the operand, which stays
			''' Operand.Equal as built here.
			''' </summary>
			Public ReadOnly Property ValorTotNota_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorTotNota_nfe") Then
						where = Me._clause.JoinConditions("ValorTotNota_nfe")
					Else
						where = New JoinCondition("ValorTotNota_nfe", _NotasFiscaisEnt.Parameters.ValorTotNota_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "UFNf_nfe" and bound to Parameters.UFNf_nfe. Reading it again returns the
			''' entry the first read added rather than a new default.
			''' </summary>
			Public ReadOnly Property UFNf_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UFNf_nfe") Then
						where = Me._clause.JoinConditions("UFNf_nfe")
					Else
						where = New JoinCondition("UFNf_nfe", _NotasFiscaisEnt.Parameters.UFNf_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "Obs_nfe". Reading Obs_nfe twice in a row leaves one condition in
			''' JoinConditions.
			''' </summary>
			Public ReadOnly Property Obs_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obs_nfe") Then
						where = Me._clause.JoinConditions("Obs_nfe")
					Else
						where = New JoinCondition("Obs_nfe", _NotasFiscaisEnt.Parameters.Obs_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "Status_nfe" is its own key, independent of the "UsrCadStatus_nfe" and
			''' "DataCadStatus_nfe" keys that follow.
			''' </summary>
			Public ReadOnly Property Status_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Status_nfe") Then
						where = Me._clause.JoinConditions("Status_nfe")
					Else
						where = New JoinCondition("Status_nfe", _NotasFiscaisEnt.Parameters.Status_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "CodServAux_nfe". The first read both creates and registers the condition;
			''' later reads only look it up.
			''' </summary>
			Public ReadOnly Property CodServAux_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodServAux_nfe") Then
						where = Me._clause.JoinConditions("CodServAux_nfe")
					Else
						where = New JoinCondition("CodServAux_nfe", _NotasFiscaisEnt.Parameters.CodServAux_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Same get-or-create for "DataCad_nfe". The literal appears twice in the getter, and
			''' both must change together if the column is renamed.
			''' </summary>
			Public ReadOnly Property DataCad_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_nfe") Then
						where = Me._clause.JoinConditions("DataCad_nfe")
					Else
						where = New JoinCondition("DataCad_nfe", _NotasFiscaisEnt.Parameters.DataCad_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "UsrCadStatus_nfe" and bound to Parameters.UsrCadStatus_nfe. A missing entry
			''' is added before the condition is returned.
			''' </summary>
			Public ReadOnly Property UsrCadStatus_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCadStatus_nfe") Then
						where = Me._clause.JoinConditions("UsrCadStatus_nfe")
					Else
						where = New JoinCondition("UsrCadStatus_nfe", _NotasFiscaisEnt.Parameters.UsrCadStatus_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "DataCadStatus_nfe" follows the same steps. A hit costs two lookups (ContainsKey,
			''' then the indexer); a miss costs one lookup plus AddJoinCondition.
			''' </summary>
			Public ReadOnly Property DataCadStatus_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCadStatus_nfe") Then
						where = Me._clause.JoinConditions("DataCadStatus_nfe")
					Else
						where = New JoinCondition("DataCadStatus_nfe", _NotasFiscaisEnt.Parameters.DataCadStatus_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "EmpresaEscr_nfe", which is distinct from "Empresa_nfe" at the top of this
			''' class. Each has its own entry and its own Parameters member.
			''' </summary>
			Public ReadOnly Property EmpresaEscr_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaEscr_nfe") Then
						where = Me._clause.JoinConditions("EmpresaEscr_nfe")
					Else
						where = New JoinCondition("EmpresaEscr_nfe", _NotasFiscaisEnt.Parameters.EmpresaEscr_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "Num_nfe". Because the key must match whole, it is not confused
			''' with "NumNfAux_nfe", "NumMnf_nfe" or "NumCid_nfe".
			''' </summary>
			Public ReadOnly Property Num_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_nfe") Then
						where = Me._clause.JoinConditions("Num_nfe")
					Else
						where = New JoinCondition("Num_nfe", _NotasFiscaisEnt.Parameters.Num_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "EspecieAux_nfe". The first read registers an Equal condition on
			''' Parameters.EspecieAux_nfe.
			''' </summary>
			Public ReadOnly Property EspecieAux_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EspecieAux_nfe") Then
						where = Me._clause.JoinConditions("EspecieAux_nfe")
					Else
						where = New JoinCondition("EspecieAux_nfe", _NotasFiscaisEnt.Parameters.EspecieAux_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Reading "SerieAux_nfe" adds its own condition, separate from the one under
			''' "Serie_nfe".
			''' </summary>
			Public ReadOnly Property SerieAux_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("SerieAux_nfe") Then
						where = Me._clause.JoinConditions("SerieAux_nfe")
					Else
						where = New JoinCondition("SerieAux_nfe", _NotasFiscaisEnt.Parameters.SerieAux_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "NumMnf_nfe". A later read finds the entry added by the first read and returns
			''' it unchanged.
			''' </summary>
			Public ReadOnly Property NumMnf_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumMnf_nfe") Then
						where = Me._clause.JoinConditions("NumMnf_nfe")
					Else
						where = New JoinCondition("NumMnf_nfe", _NotasFiscaisEnt.Parameters.NumMnf_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "NfEletronica_nfe". As with the rest, reading the property is
			''' enough to place the column in the join.
			''' </summary>
			Public ReadOnly Property NfEletronica_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NfEletronica_nfe") Then
						where = Me._clause.JoinConditions("NfEletronica_nfe")
					Else
						where = New JoinCondition("NfEletronica_nfe", _NotasFiscaisEnt.Parameters.NfEletronica_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "NaturezaOperacaoAux_nfe". The lookup literal and the constructor's first
			''' argument match, as the hit test requires.
			''' </summary>
			Public ReadOnly Property NaturezaOperacaoAux_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NaturezaOperacaoAux_nfe") Then
						where = Me._clause.JoinConditions("NaturezaOperacaoAux_nfe")
					Else
						where = New JoinCondition("NaturezaOperacaoAux_nfe", _NotasFiscaisEnt.Parameters.NaturezaOperacaoAux_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "OptanteSimplesNacional_nfe" follows the same get-or-create. The new condition
			''' carries Operand.Equal and the table "NotasFiscaisEnt".
			''' </summary>
			Public ReadOnly Property OptanteSimplesNacional_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("OptanteSimplesNacional_nfe") Then
						where = Me._clause.JoinConditions("OptanteSimplesNacional_nfe")
					Else
						where = New JoinCondition("OptanteSimplesNacional_nfe", _NotasFiscaisEnt.Parameters.OptanteSimplesNacional_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "SPEDPisCofins_nfe". The lookup literal and the constructor's first argument
			''' are spelled identically, which keeps later reads on the stored entry.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("SPEDPisCofins_nfe") Then
						where = Me._clause.JoinConditions("SPEDPisCofins_nfe")
					Else
						where = New JoinCondition("SPEDPisCofins_nfe", _NotasFiscaisEnt.Parameters.SPEDPisCofins_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "ObraRelAdm_nfe", independent of the "NumRelAdm_nfe" key below.
			''' </summary>
			Public ReadOnly Property ObraRelAdm_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraRelAdm_nfe") Then
						where = Me._clause.JoinConditions("ObraRelAdm_nfe")
					Else
						where = New JoinCondition("ObraRelAdm_nfe", _NotasFiscaisEnt.Parameters.ObraRelAdm_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "NumRelAdm_nfe". A miss builds and registers the condition; a hit returns the
			''' stored one.
			''' </summary>
			Public ReadOnly Property NumRelAdm_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumRelAdm_nfe") Then
						where = Me._clause.JoinConditions("NumRelAdm_nfe")
					Else
						where = New JoinCondition("NumRelAdm_nfe", _NotasFiscaisEnt.Parameters.NumRelAdm_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Same steps for "ChaveNFe_nfe", bound to Parameters.ChaveNFe_nfe.
			''' </summary>
			Public ReadOnly Property ChaveNFe_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ChaveNFe_nfe") Then
						where = Me._clause.JoinConditions("ChaveNFe_nfe")
					Else
						where = New JoinCondition("ChaveNFe_nfe", _NotasFiscaisEnt.Parameters.ChaveNFe_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "NumCid_nfe". Reading it once adds exactly one condition, and further reads
			''' add none.
			''' </summary>
			Public ReadOnly Property NumCid_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCid_nfe") Then
						where = Me._clause.JoinConditions("NumCid_nfe")
					Else
						where = New JoinCondition("NumCid_nfe", _NotasFiscaisEnt.Parameters.NumCid_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "ClasseConsumo_nfe". The new condition is registered on the
			''' wrapped JoinParameter before it is returned.
			''' </summary>
			Public ReadOnly Property ClasseConsumo_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ClasseConsumo_nfe") Then
						where = Me._clause.JoinConditions("ClasseConsumo_nfe")
					Else
						where = New JoinCondition("ClasseConsumo_nfe", _NotasFiscaisEnt.Parameters.ClasseConsumo_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "TipoLigacao_nfe", with the same creation defaults as every other column in
			''' this class.
			''' </summary>
			Public ReadOnly Property TipoLigacao_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoLigacao_nfe") Then
						where = Me._clause.JoinConditions("TipoLigacao_nfe")
					Else
						where = New JoinCondition("TipoLigacao_nfe", _NotasFiscaisEnt.Parameters.TipoLigacao_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' "GrupoTensao_nfe" follows the same pattern, bound to Parameters.GrupoTensao_nfe.
			''' </summary>
			Public ReadOnly Property GrupoTensao_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("GrupoTensao_nfe") Then
						where = Me._clause.JoinConditions("GrupoTensao_nfe")
					Else
						where = New JoinCondition("GrupoTensao_nfe", _NotasFiscaisEnt.Parameters.GrupoTensao_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Keyed "TipoAssinante_nfe". The first read creates and adds the condition; later
			''' reads return the stored one.
			''' </summary>
			Public ReadOnly Property TipoAssinante_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoAssinante_nfe") Then
						where = Me._clause.JoinConditions("TipoAssinante_nfe")
					Else
						where = New JoinCondition("TipoAssinante_nfe", _NotasFiscaisEnt.Parameters.TipoAssinante_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Get-or-create for "Anexos_nfe". The getter touches only this key in JoinConditions.
			''' </summary>
			Public ReadOnly Property Anexos_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexos_nfe") Then
						where = Me._clause.JoinConditions("Anexos_nfe")
					Else
						where = New JoinCondition("Anexos_nfe", _NotasFiscaisEnt.Parameters.Anexos_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' The last tear-off column, keyed "NFePropria_nfe". Like every property above it, it
			''' reads and writes only through _clause.
			''' </summary>
			Public ReadOnly Property NFePropria_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NFePropria_nfe") Then
						where = Me._clause.JoinConditions("NFePropria_nfe")
					Else
						where = New JoinCondition("NFePropria_nfe", _NotasFiscaisEnt.Parameters.NFePropria_nfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property
	
			''' <summary>
			''' Set by the constructor. Every property of one tear-off reads and adds to this same
			''' JoinParameter, so two tear-offs built over one parameter see each other's
			''' conditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		
		#End Region	

		''' <summary>
		''' Lazy cache. The first read fetches the condition from TearOff and stores it in a
		''' private field. After that, reads return the stored reference and do not go back to
		''' TearOff until ClearJoinConditions, even if the clause's collection changes
		''' otherwise. If TearOff yields Nothing, the field stays Nothing and the next read
		''' asks again.
		''' </summary>
		Public ReadOnly Property RatearImpostosRetidos_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._RatearImpostosRetidos_nfe_J Is Nothing Then
					Me._RatearImpostosRetidos_nfe_J = TearOff.RatearImpostosRetidos_nfe
				End If
				Return Me._RatearImpostosRetidos_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Cache for CodigoTnrr_nfe. The first read finds _CodigoTnrr_nfe_J is Nothing, asks
		''' TearOff and stores the result. A second read returns the stored reference without
		''' calling TearOff.
		''' </summary>
		Public ReadOnly Property CodigoTnrr_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CodigoTnrr_nfe_J Is Nothing Then
					Me._CodigoTnrr_nfe_J = TearOff.CodigoTnrr_nfe
				End If
				Return Me._CodigoTnrr_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Backed by _PgtoPremiacaoREINF_nfe_J. It is filled on the first read and reused
		''' until ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property PgtoPremiacaoREINF_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PgtoPremiacaoREINF_nfe_J Is Nothing Then
					Me._PgtoPremiacaoREINF_nfe_J = TearOff.PgtoPremiacaoREINF_nfe
				End If
				Return Me._PgtoPremiacaoREINF_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Backed by _DataSorteioREINF_nfe_J. Only ClearJoinConditions clears it once set.
		''' </summary>
		Public ReadOnly Property DataSorteioREINF_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataSorteioREINF_nfe_J Is Nothing Then
					Me._DataSorteioREINF_nfe_J = TearOff.DataSorteioREINF_nfe
				End If
				Return Me._DataSorteioREINF_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Same cache pattern for ValorPremioREINF_nfe. If TearOff returns Nothing, nothing useful
		''' is stored and the next read calls TearOff again.
		''' </summary>
		Public ReadOnly Property ValorPremioREINF_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValorPremioREINF_nfe_J Is Nothing Then
					Me._ValorPremioREINF_nfe_J = TearOff.ValorPremioREINF_nfe
				End If
				Return Me._ValorPremioREINF_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Caches TearOff.CodigoNbs_nfe in _CodigoNbs_nfe_J. The field is tested only for Nothing,
		''' so once it holds a value that value is returned as is on every read.
		''' </summary>
		Public ReadOnly Property CodigoNbs_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CodigoNbs_nfe_J Is Nothing Then
					Me._CodigoNbs_nfe_J = TearOff.CodigoNbs_nfe
				End If
				Return Me._CodigoNbs_nfe_J
			End Get
		End Property		

		''' <summary>
		''' For FinalidadeNFe_nfe, TearOff is consulted only while _FinalidadeNFe_nfe_J is Nothing.
		''' </summary>
		Public ReadOnly Property FinalidadeNFe_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._FinalidadeNFe_nfe_J Is Nothing Then
					Me._FinalidadeNFe_nfe_J = TearOff.FinalidadeNFe_nfe
				End If
				Return Me._FinalidadeNFe_nfe_J
			End Get
		End Property		

		''' <summary>
		''' TipoDebito_nfe and TipoCredito_nfe below use separate fields, so filling one cache
		''' leaves the other untouched.
		''' </summary>
		Public ReadOnly Property TipoDebito_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoDebito_nfe_J Is Nothing Then
					Me._TipoDebito_nfe_J = TearOff.TipoDebito_nfe
				End If
				Return Me._TipoDebito_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Caches TearOff.TipoCredito_nfe in its own field, and the first non-Nothing result is
		''' kept for later reads.
		''' </summary>
		Public ReadOnly Property TipoCredito_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoCredito_nfe_J Is Nothing Then
					Me._TipoCredito_nfe_J = TearOff.TipoCredito_nfe
				End If
				Return Me._TipoCredito_nfe_J
			End Get
		End Property		

		''' <summary>
		''' For STCBS_nfe, the first read calls TearOff and keeps the result in _STCBS_nfe_J; later
		''' reads return that field.
		''' </summary>
		Public ReadOnly Property STCBS_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._STCBS_nfe_J Is Nothing Then
					Me._STCBS_nfe_J = TearOff.STCBS_nfe
				End If
				Return Me._STCBS_nfe_J
			End Get
		End Property		

		''' <summary>
		''' NumSTCBS_nfe has its own field, _NumSTCBS_nfe_J, separate from the STCBS_nfe cache
		''' above, so each is filled independently.
		''' </summary>
		Public ReadOnly Property NumSTCBS_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumSTCBS_nfe_J Is Nothing Then
					Me._NumSTCBS_nfe_J = TearOff.NumSTCBS_nfe
				End If
				Return Me._NumSTCBS_nfe_J
			End Get
		End Property		

		''' <summary>
		''' Caches TearOff.ClassTribCBS_nfe. Once the field holds a value, the getter never writes
		''' it again.
		''' </summary>
		Public ReadOnly Property ClassTribCBS_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ClassTribCBS_nfe_J Is Nothing Then
					Me._ClassTribCBS_nfe_J = TearOff.ClassTribCBS_nfe
				End If
				Return Me._ClassTribCBS_nfe_J
			End Get
		End Property		

		''' <summary>
		''' NumCTCBS_nfe uses the same lazy fill. Each of these cached getters touches only its own
		''' _J field and TearOff.
		''' </summary>
		Public ReadOnly Property NumCTCBS_nfe() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumCTCBS_nfe_J Is Nothing Then
					Me._NumCTCBS_nfe_J = TearOff.NumCTCBS_nfe
				End If
				Return Me._NumCTCBS_nfe_J
			End Get
		End Property		
		

		#Region "JoinConditions"
		#End Region	

	End Class		
	#End Region	

	#End Region	

End Class
