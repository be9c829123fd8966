' Exposes the columns of the _Obras entity as read-only AggregateParameter properties on
' TearOffAggregateParameter, which is nested inside AggregateClause. A read builds the parameter
' from a fixed column-name literal and the matching Parameters member. It then passes the
' parameter to AddAggregateParameter on the Query of the entity reached through _clause and then
' _entity, and returns it. That Query is the only state the properties touch, and none of them
' keeps a field of its own. The order in which a caller reads properties is the order in which the
' query receives the columns.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity
			
#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "TearOff's"
	
		Partial Public Class TearOffAggregateParameter
	
			''' <summary>
			''' Every property in this class follows one pattern. It builds an AggregateParameter
			''' for one column, registers it on the owning entity's query, and returns it. Reading a
			''' property therefore has an effect: each read changes the query the entity will later
			''' run. A debugger watch or property grid that evaluates these getters changes it too.
			''' </summary>
			Public ReadOnly Property UsrCad_obr() As AggregateParameter
				Get
					' The string literal repeats the property name exactly, casing included, and
					' the second argument is the Parameters member with that same name. Nothing
					' here checks that the three agree. If a column is renamed, the literal, the
					' Parameters member and the property name all have to change together.
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_obr", Parameters.UsrCad_obr)
					' Registration happens inside the getter, so every read creates a new
					' parameter and adds it. Reading UsrCad_obr twice adds two parameters for the
					' same column. Query.AddAggregateParameter decides how the repeat is treated;
					' this class does not guard against it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The parameter is returned only after it has been added, so the query already
					' holds this column by the time the caller gets the object back.
					Return where
				End Get
			End Property

			''' <summary>
			''' Each getter stands alone. Reading DataAlt_obr registers only this column, and no
			''' property reads or calls another. Declaring properties in a different order therefore
			''' changes nothing about what any read adds.
			''' </summary>
			Public ReadOnly Property DataAlt_obr() As AggregateParameter
				Get
					' Both constructor arguments are evaluated left to right on every read, and
					' Parameters.DataAlt_obr is fetched fresh each time. Nothing about the column
					' is cached between reads.
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_obr", Parameters.DataAlt_obr)
					' The chain Me._clause._entity.Query is walked again on each read. If _clause,
					' _entity or Query is Nothing, a NullReferenceException is raised here after
					' the New has already run, and the new parameter is dropped without being
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller receives the local built by the New in this getter, not an object
					' looked up from Query afterwards. If AddAggregateParameter throws, this
					' Return is never reached and the caller gets the exception instead.
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_obr() As AggregateParameter
				Get
					' UsrAlt_obr and UsrCad_obr are separate columns. Reading one never registers
					' the other, so a caller that wants both must read both properties.
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_obr", Parameters.UsrAlt_obr)
					' The entity is found through _clause at read time. If a tear-off's _clause
					' now points at a different clause, or that clause's _entity at a different
					' entity, this parameter goes to the newer entity's Query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As a ReadOnly property without arguments, Anexos_obr cannot be assigned, and an
			''' assignment to it does not compile. Reading is the only way to select the column.
			''' </summary>
			Public ReadOnly Property Anexos_obr() As AggregateParameter
				Get
					' The column name is a compile-time constant. Between two reads, only the
					' value returned by Parameters.Anexos_obr can differ.
					Dim where As AggregateParameter = New AggregateParameter("Anexos_obr", Parameters.Anexos_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_obr", Parameters.CarenciaAtraso_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Multa_obr() As AggregateParameter
				Get
					' Reads are the only trigger. Reading Multa_obr and then Juros_obr makes two
					' AddAggregateParameter calls, first with the Multa_obr parameter and then
					' with the Juros_obr one.
					Dim where As AggregateParameter = New AggregateParameter("Multa_obr", Parameters.Multa_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_obr", Parameters.Juros_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosContrato_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosContrato_obr", Parameters.JurosContrato_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_obr", Parameters.CorrecaoAtr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here on the suffix alternates between "_Obr" and "_obr". Each literal follows
			''' the casing of its own property and Parameters member, so keep each one as written
			''' rather than making them uniform.
			''' </summary>
			Public ReadOnly Property TipoUtilFis_Obr() As AggregateParameter
				Get
					' Visual Basic identifiers ignore case. This class could not also declare a
					' TipoUtilFis_obr property, and Parameters.TipoUtilFis_obr would bind to this
					' same member. Only the string literal keeps its exact casing.
					Dim where As AggregateParameter = New AggregateParameter("TipoUtilFis_Obr", Parameters.TipoUtilFis_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoUtilFin_Obr() As AggregateParameter
				Get
					' TipoUtilFin_Obr and TipoUtilFis_Obr differ by one letter. If a literal kept
					' the neighbouring spelling, it would pair this getter's Parameters member
					' with the other column's name.
					Dim where As AggregateParameter = New AggregateParameter("TipoUtilFin_Obr", Parameters.TipoUtilFin_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FoneEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FoneEntr_obr", Parameters.FoneEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaxEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FaxEntr_obr", Parameters.FaxEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesReplanejar_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MesReplanejar_obr", Parameters.MesReplanejar_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaPlc_obr", Parameters.ContaPlc_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaBanco_obr", Parameters.ContaBanco_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_obr() As AggregateParameter
				Get
					' NumeroBanco_obr has siblings NumeroBancoPg_obr, NumeroBancoAdm_obr and
					' NumeroBancoBI_obr, each its own property and column. Reading this one adds
					' only the column without a further part in its name.
					Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_obr", Parameters.NumeroBanco_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Carteira_obr() As AggregateParameter
				Get
					' Carteira_obr and CarteiraAdm_obr are separate columns. A text replace of
					' Carteira_obr leaves CarteiraAdm_obr untouched, because the longer name does
					' not contain that text.
					Dim where As AggregateParameter = New AggregateParameter("Carteira_obr", Parameters.Carteira_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LotacaoFolha_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("LotacaoFolha_obr", Parameters.LotacaoFolha_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CEI_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CEI_obr", Parameters.CEI_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCid_obr", Parameters.NumCid_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCidEntr_obr() As AggregateParameter
				Get
					' NumCid_obr and NumCidEntr_obr share the prefix NumCid. A replace on the full
					' name NumCid_obr touches only this pair's shorter member, but a replace on
					' NumCid alone rewrites both getters.
					Dim where As AggregateParameter = New AggregateParameter("NumCidEntr_obr", Parameters.NumCidEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTolEntrega_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcTolEntrega_obr", Parameters.PorcTolEntrega_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBancoPg_obr() As AggregateParameter
				Get
					' ContaBancoPg_obr is distinct from ContaBanco_obr further up and from
					' ContaBancoAdm_obr below. Each read registers exactly the one column named in
					' its own literal.
					Dim where As AggregateParameter = New AggregateParameter("ContaBancoPg_obr", Parameters.ContaBancoPg_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBancoPg_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroBancoPg_obr", Parameters.NumeroBancoPg_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_obr", Parameters.Empresa_obr)
					' Reading Empresa_obr registers this column only. EmpresaIntermediadora_Obr
					' further down is a separate property with its own literal and its own suffix
					' casing.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBancoAdm_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroBancoAdm_obr", Parameters.NumeroBancoAdm_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBancoAdm_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaBancoAdm_obr", Parameters.ContaBancoAdm_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarteiraAdm_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarteiraAdm_obr", Parameters.CarteiraAdm_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This literal keeps the "_Obr" casing of the property and of
			''' Parameters.ValidaFeriado_Obr.
			''' </summary>
			Public ReadOnly Property ValidaFeriado_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValidaFeriado_Obr", Parameters.ValidaFeriado_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSet_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumSet_obr", Parameters.NumSet_obr)
					' NumSet_obr and EmpSet_obr both end in Set_obr, so a replace on that shared
					' ending would change both literals, both properties and both Parameters
					' members at once.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContEmpree_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumContEmpree_obr", Parameters.NumContEmpree_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEmpree_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumEmpree_obr", Parameters.NumEmpree_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReajusteAnual_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_obr", Parameters.ReajusteAnual_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataLancamento_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataLancamento_obr", Parameters.DataLancamento_obr)
					' As in every getter here, the parameter reaches Query before the caller can
					' touch it. Any settings the caller applies to the returned object come after
					' registration.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumCreci_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCreci_obr", Parameters.NumCreci_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property TipoCreci_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCreci_obr", Parameters.TipoCreci_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property FimAnuncio_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FimAnuncio_obr", Parameters.FimAnuncio_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DiaUtil_Obr() As AggregateParameter
				Get
					' At run time, nothing in these getters compares the literal with the
					' Parameters member. A casing mismatch between them would raise no error here
					' and would only show in how Query later uses the name.
					Dim where As AggregateParameter = New AggregateParameter("DiaUtil_Obr", Parameters.DiaUtil_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property EmpresaIntermediadora_Obr() As AggregateParameter
				Get
					' Code that enumerates public properties by reflection and reads their values,
					' such as data binding or a serializer, runs every getter in this class. Each
					' column is then registered in turn.
					Dim where As AggregateParameter = New AggregateParameter("EmpresaIntermediadora_Obr", Parameters.EmpresaIntermediadora_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property EmpSet_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpSet_obr", Parameters.EmpSet_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CustoDesembolso_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CustoDesembolso_Obr", Parameters.CustoDesembolso_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DDDFone_Obr() As AggregateParameter
				Get
					' DDDFone_Obr, DDDFoneEntr_Obr, DDDFax_Obr and DDDFaxEnt_Obr are four separate
					' columns. Reading any one of them adds only that column to the query.
					Dim where As AggregateParameter = New AggregateParameter("DDDFone_Obr", Parameters.DDDFone_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DDDFoneEntr_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DDDFoneEntr_Obr", Parameters.DDDFoneEntr_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DDDFax_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DDDFax_Obr", Parameters.DDDFax_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			''' <summary>
			''' This name uses "Ent", while the neighbouring DDDFoneEntr_Obr uses "Entr". The
			''' literal, the property and Parameters.DDDFaxEnt_Obr must keep the same spelling as
			''' each other.
			''' </summary>
			Public ReadOnly Property DDDFaxEnt_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DDDFaxEnt_Obr", Parameters.DDDFaxEnt_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property BoletoDetalhado_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BoletoDetalhado_obr", Parameters.BoletoDetalhado_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PorcTxAdm_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcTxAdm_Obr", Parameters.PorcTxAdm_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property FecharMesAutomatico_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FecharMesAutomatico_obr", Parameters.FecharMesAutomatico_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property TipoCaucaoTxAdm_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCaucaoTxAdm_Obr", Parameters.TipoCaucaoTxAdm_Obr)
					' The text TipoCaucaoTxAdm_Obr contains CaucaoTxAdm_Obr. A plain replace aimed
					' at the next property would therefore also rewrite this literal, property
					' name and Parameters member.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CaucaoTxAdm_Obr() As AggregateParameter
				Get
					' CaucaoTxAdm_Obr is the shorter of the two Caucao names. Renaming it by a
					' whole-word or symbol rename, rather than a text replace, keeps
					' TipoCaucaoTxAdm_Obr as it is.
					Dim where As AggregateParameter = New AggregateParameter("CaucaoTxAdm_Obr", Parameters.CaucaoTxAdm_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ImpostosTxAdm_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ImpostosTxAdm_Obr", Parameters.ImpostosTxAdm_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumPcbObra_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPcbObra_obr", Parameters.NumPcbObra_obr)
					' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and NumPcbAvulsoPIX_obr
					' share the prefix NumPcb but are independent getters. Reading one registers
					' nothing for the others.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumPcbAdm_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPcbAdm_obr", Parameters.NumPcbAdm_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumPcbAvulso_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPcbAvulso_obr", Parameters.NumPcbAvulso_obr)
					' NumPcbAvulso_obr is not contained in NumPcbAvulsoPIX_obr, because the suffix
					' follows the name directly. A search for NumPcbAvulso without the suffix
					' finds both getters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property AtInat_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AtInat_obr", Parameters.AtInat_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property TipoTxAdm_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoTxAdm_Obr", Parameters.TipoTxAdm_Obr)
					' TipoTxAdm_Obr, PorcTxAdm_Obr and ImpostosTxAdm_Obr all end in TxAdm_Obr. A
					' replace on that ending alone would touch every one of them together.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ApropriarCustoDtPgto_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ApropriarCustoDtPgto_Obr", Parameters.ApropriarCustoDtPgto_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ProcessoPago_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProcessoPago_Obr", Parameters.ProcessoPago_Obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumeroBancoBI_obr() As AggregateParameter
				Get
					' This name spells BI in capitals. ContaBi_obr in the next property uses Bi,
					' and each literal follows the casing of its own Parameters member.
					Dim where As AggregateParameter = New AggregateParameter("NumeroBancoBI_obr", Parameters.NumeroBancoBI_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ContaBi_obr() As AggregateParameter
				Get
					' Because Visual Basic ignores identifier case, writing Parameters.ContaBI_obr
					' here would still compile and bind the same member. The literal would then no
					' longer match the member's declared spelling.
					Dim where As AggregateParameter = New AggregateParameter("ContaBi_obr", Parameters.ContaBi_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PorcTotPrecoUnit_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcTotPrecoUnit_Obr", Parameters.PorcTotPrecoUnit_Obr)
					' PorcTotPrecoUnit_Obr is not a substring of PorcTotPrecoUnitReducao_Obr,
					' because the suffix comes directly after Unit. A text rename of either one
					' leaves the other alone.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ApontSiAplic_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ApontSiAplic_obr", Parameters.ApontSiAplic_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ControlaEstornoPL_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ControlaEstornoPL_obr", Parameters.ControlaEstornoPL_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property FiscFolha_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FiscFolha_obr", Parameters.FiscFolha_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ParcCustaAdm_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ParcCustaAdm_obr", Parameters.ParcCustaAdm_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ConvenioBancoPg_obr() As AggregateParameter
				Get
					' ConvenioBancoPg_obr joins NumeroBancoPg_obr and ContaBancoPg_obr as
					' separately registered columns. A caller wanting all three must read all
					' three properties.
					Dim where As AggregateParameter = New AggregateParameter("ConvenioBancoPg_obr", Parameters.ConvenioBancoPg_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ControlaValorLimite_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ControlaValorLimite_obr", Parameters.ControlaValorLimite_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PorcInadimp_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcInadimp_obr", Parameters.PorcInadimp_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ControleSolicitacao_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ControleSolicitacao_obr", Parameters.ControleSolicitacao_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ObraTipoDepart_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraTipoDepart_Obr", Parameters.ObraTipoDepart_Obr)
					' Like every getter here, ObraTipoDepart_Obr does not look at what Query
					' already holds. The result does not depend on which other properties were
					' read before it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodGrupoContabil_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodGrupoContabil_obr", Parameters.CodGrupoContabil_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ControlaServExterno_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ControlaServExterno_obr", Parameters.ControlaServExterno_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property MaxParcelamento_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MaxParcelamento_obr", Parameters.MaxParcelamento_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ModalidadesCartao_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ModalidadesCartao_obr", Parameters.ModalidadesCartao_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property FiscControleFin_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FiscControleFin_obr", Parameters.FiscControleFin_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodPesObra_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesObra_obr", Parameters.CodPesObra_obr)
					' CodPesObra_obr and NumPcbObra_obr contain Obra inside the column name as
					' well as in the suffix. A case-insensitive replace of obr would also hit the
					' inner Obra.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcTotPrecoUnitReducao_Obr", Parameters.PorcTotPrecoUnitReducao_Obr)
					' The getter does the same work on every call, so reading
					' PorcTotPrecoUnitReducao_Obr once per query gives one parameter for this
					' column. Each further read adds one more.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
			''' <summary>
			''' New columns are added by repeating this block. The property name, the literal and
			''' the Parameters member must be the same text, and the getter must still add the
			''' parameter before returning it.
			''' </summary>
			Public ReadOnly Property NumPcbAvulsoPIX_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPcbAvulsoPIX_obr", Parameters.NumPcbAvulsoPIX_obr)
					' The body uses no state of its own and no other property. It keeps working
					' with any mix of earlier reads, including none.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			
		End Class
#End Region
	
	End Class
#End Region
	
End Class
