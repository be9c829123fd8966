' Exposes a ready-made join condition for each column of the Vendas entity, read by property name
' while a join clause is being built. The nested tear-off class wraps one JoinParameter and, on
' each property read, looks the column name up in that parameter's JoinConditions. If the name is
' absent, it builds an Equal condition tied to the matching Parameters entry and the "Vendas"
' literal, registers it with AddJoinCondition and returns it. The JoinClause properties at the end
' each ask TearOff for a condition once and cache the result in their own field. Reading any of
' these properties can therefore change the clause it reads from.
Imports System

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity
	
		
	#Region "Class String Constants"
		Partial Public Class JoinClause
		
			#Region "TearOff's class"
		
			<ComVisible(False)> _
			Partial Public Class TearOffJoinParameter
			
				''' <summary>
				''' Keeps the given JoinParameter as the only state of the tear-off, and every
				''' property below reads and adds to its JoinConditions. Two tear-offs built on the
				''' same parameter therefore see and add to the same conditions. No null check is
				''' made here, so a Nothing clause shows up only later, as a NullReferenceException
				''' on the first property read.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter) 
					Me._clause = clause
				End Sub
			
		
				''' <summary>
				''' This is a get-or-create accessor. On a first read with no "Empresa_ven" entry, a
				''' new condition is built, handed to AddJoinCondition and returned. On a later read
				''' the ContainsKey test finds the entry and returns the stored condition, so no
				''' second condition is built for the same name.
				''' </summary>
				Public ReadOnly Property Empresa_ven() As JoinCondition 
					Get
						' The key looked up here, the name passed to the new JoinCondition and the
						' Parameters member all spell the column the same way. If one of them is
						' changed alone, the lookup can miss and a fresh condition can be built on
						' every read.
						If Me._clause.JoinConditions.ContainsKey("Empresa_ven") Then
							Return Me._clause.JoinConditions("Empresa_ven")
						Else
							' Only the name and the Parameters entry vary from column to column.
							' The rest is fixed for every column in this class: an empty string,
							' the Equal operand, False, Nothing and the "Vendas" literal. A
							' different comparison therefore cannot come from this constructor
							' call.
							Dim where As JoinCondition = New JoinCondition("Empresa_ven", Parameters.Empresa_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							' Registering the condition before returning it is what lets the next
							' read of this property reach the ContainsKey branch instead of
							' building another condition.
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Reading this property has a side effect. A debugger watch or a logging call that
				''' only touches Obra_Ven is enough to add a condition to the wrapped clause.
				''' </summary>
				Public ReadOnly Property Obra_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Obra_Ven") Then
							Return Me._clause.JoinConditions("Obra_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Obra_Ven", Parameters.Obra_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Worked case: with an empty JoinConditions, reading Num_Ven twice runs the Else
				''' branch once and leaves one entry. The second read returns that same object from
				''' the dictionary.
				''' </summary>
				Public ReadOnly Property Num_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Num_Ven") Then
							Return Me._clause.JoinConditions("Num_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Num_Ven", Parameters.Num_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Each read of a column not yet present adds one more condition. Reading
				''' Contrato_Ven after Num_Ven therefore leaves both of them in the clause.
				''' </summary>
				Public ReadOnly Property Contrato_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Contrato_Ven") Then
							Return Me._clause.JoinConditions("Contrato_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Contrato_Ven", Parameters.Contrato_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Vendedor_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Vendedor_Ven") Then
							Return Me._clause.JoinConditions("Vendedor_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Vendedor_Ven", Parameters.Vendedor_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' A condition already placed in JoinConditions under "Cliente_Ven" is returned as
				''' is, whatever operand or parameter it was built with. This getter never rechecks
				''' it.
				''' </summary>
				Public ReadOnly Property Cliente_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Cliente_Ven") Then
							Return Me._clause.JoinConditions("Cliente_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Cliente_Ven", Parameters.Cliente_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' The Parameters entry is used only when the condition is first created. Later
				''' reads return the stored condition and do not touch Parameters.ValorTot_Ven
				''' again.
				''' </summary>
				Public ReadOnly Property ValorTot_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("ValorTot_Ven") Then
							Return Me._clause.JoinConditions("ValorTot_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("ValorTot_Ven", Parameters.ValorTot_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Juros_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Juros_Ven") Then
							Return Me._clause.JoinConditions("Juros_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Juros_Ven", Parameters.Juros_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Multa_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Multa_Ven") Then
							Return Me._clause.JoinConditions("Multa_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Multa_Ven", Parameters.Multa_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Desconto_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Desconto_Ven") Then
							Return Me._clause.JoinConditions("Desconto_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Desconto_Ven", Parameters.Desconto_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' The lookup key is an exact string. Whether "User_Ven" and "user_ven" count as
				''' one key depends on the comparer of JoinConditions, not on this code.
				''' </summary>
				Public ReadOnly Property User_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("User_Ven") Then
							Return Me._clause.JoinConditions("User_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("User_Ven", Parameters.User_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property IntExt_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("IntExt_Ven") Then
							Return Me._clause.JoinConditions("IntExt_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("IntExt_Ven", Parameters.IntExt_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Data_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Data_Ven") Then
							Return Me._clause.JoinConditions("Data_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Data_Ven", Parameters.Data_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Status_Ven, UserStatus_Ven, StatusEscritura_Ven and StatusCobranca_Ven are four
				''' separate keys even though their names overlap. Reading one never returns the
				''' condition of another.
				''' </summary>
				Public ReadOnly Property Status_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Status_Ven") Then
							Return Me._clause.JoinConditions("Status_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Status_Ven", Parameters.Status_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property UserStatus_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("UserStatus_Ven") Then
							Return Me._clause.JoinConditions("UserStatus_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("UserStatus_Ven", Parameters.UserStatus_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Acrescimo_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Acrescimo_Ven") Then
							Return Me._clause.JoinConditions("Acrescimo_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Acrescimo_Ven", Parameters.Acrescimo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property PlanoIndexador_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("PlanoIndexador_Ven") Then
							Return Me._clause.JoinConditions("PlanoIndexador_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("PlanoIndexador_Ven", Parameters.PlanoIndexador_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' This name ends in lower-case "_ven" while most neighbours end in "_Ven". The
				''' key, the constructor name and the Parameters member all use that same spelling,
				''' which keeps them matching.
				''' </summary>
				Public ReadOnly Property JurContrato_ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("JurContrato_ven") Then
							Return Me._clause.JoinConditions("JurContrato_ven")
						Else
							Dim where As JoinCondition = New JoinCondition("JurContrato_ven", Parameters.JurContrato_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Adiantamento_ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Adiantamento_ven") Then
							Return Me._clause.JoinConditions("Adiantamento_ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Adiantamento_ven", Parameters.Adiantamento_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property StatusEscritura_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("StatusEscritura_Ven") Then
							Return Me._clause.JoinConditions("StatusEscritura_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("StatusEscritura_Ven", Parameters.StatusEscritura_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property StatusCobranca_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("StatusCobranca_Ven") Then
							Return Me._clause.JoinConditions("StatusCobranca_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("StatusCobranca_Ven", Parameters.StatusCobranca_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property VlrCorretagem_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("VlrCorretagem_Ven") Then
							Return Me._clause.JoinConditions("VlrCorretagem_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("VlrCorretagem_Ven", Parameters.VlrCorretagem_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property VlrLiberarCorretor_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("VlrLiberarCorretor_Ven") Then
							Return Me._clause.JoinConditions("VlrLiberarCorretor_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("VlrLiberarCorretor_Ven", Parameters.VlrLiberarCorretor_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property ReajusteAnual_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("ReajusteAnual_Ven") Then
							Return Me._clause.JoinConditions("ReajusteAnual_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("ReajusteAnual_Ven", Parameters.ReajusteAnual_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property GerarResiduo_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("GerarResiduo_Ven") Then
							Return Me._clause.JoinConditions("GerarResiduo_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("GerarResiduo_Ven", Parameters.GerarResiduo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property CarenciaAtraso_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_Ven") Then
							Return Me._clause.JoinConditions("CarenciaAtraso_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("CarenciaAtraso_Ven", Parameters.CarenciaAtraso_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property RetroagirIdx_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("RetroagirIdx_Ven") Then
							Return Me._clause.JoinConditions("RetroagirIdx_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("RetroagirIdx_Ven", Parameters.RetroagirIdx_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' The Else branch always builds a new object. Every getter here therefore returns
				''' a JoinCondition other than Nothing, unless the stored dictionary value is itself
				''' Nothing.
				''' </summary>
				Public ReadOnly Property DataBaseResiduo_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("DataBaseResiduo_Ven") Then
							Return Me._clause.JoinConditions("DataBaseResiduo_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("DataBaseResiduo_Ven", Parameters.DataBaseResiduo_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property CorrecaoAtr_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("CorrecaoAtr_Ven") Then
							Return Me._clause.JoinConditions("CorrecaoAtr_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("CorrecaoAtr_Ven", Parameters.CorrecaoAtr_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property CorrecaoProRata_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("CorrecaoProRata_Ven") Then
							Return Me._clause.JoinConditions("CorrecaoProRata_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("CorrecaoProRata_Ven", Parameters.CorrecaoProRata_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property Anexos_ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("Anexos_ven") Then
							Return Me._clause.JoinConditions("Anexos_ven")
						Else
							Dim where As JoinCondition = New JoinCondition("Anexos_ven", Parameters.Anexos_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property DataCessao_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("DataCessao_Ven") Then
							Return Me._clause.JoinConditions("DataCessao_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("DataCessao_Ven", Parameters.DataCessao_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property DataCancel_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("DataCancel_Ven") Then
							Return Me._clause.JoinConditions("DataCancel_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("DataCancel_Ven", Parameters.DataCancel_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Adding a column means copying this whole block and changing the name in all
				''' three places as well as in the property name.
				''' </summary>
				Public ReadOnly Property CodDvg_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("CodDvg_Ven") Then
							Return Me._clause.JoinConditions("CodDvg_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("CodDvg_Ven", Parameters.CodDvg_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property NumFin_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("NumFin_Ven") Then
							Return Me._clause.JoinConditions("NumFin_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("NumFin_Ven", Parameters.NumFin_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property AniversarioContr_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("AniversarioContr_Ven") Then
							Return Me._clause.JoinConditions("AniversarioContr_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("AniversarioContr_Ven", Parameters.AniversarioContr_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Conditions are added in the order the properties are first read, not in the
				''' order they are declared in this class.
				''' </summary>
				Public ReadOnly Property CobrarTaxaBol_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("CobrarTaxaBol_Ven") Then
							Return Me._clause.JoinConditions("CobrarTaxaBol_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("CobrarTaxaBol_Ven", Parameters.CobrarTaxaBol_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property DataCad_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("DataCad_Ven") Then
							Return Me._clause.JoinConditions("DataCad_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("DataCad_Ven", Parameters.DataCad_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property AlmoxCentral_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("AlmoxCentral_Ven") Then
							Return Me._clause.JoinConditions("AlmoxCentral_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("AlmoxCentral_Ven", Parameters.AlmoxCentral_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property ObraFiscal_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("ObraFiscal_Ven") Then
							Return Me._clause.JoinConditions("ObraFiscal_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("ObraFiscal_Ven", Parameters.ObraFiscal_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property TipoVenda_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("TipoVenda_Ven") Then
							Return Me._clause.JoinConditions("TipoVenda_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("TipoVenda_Ven", Parameters.TipoVenda_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				Public ReadOnly Property DiaRepasse_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("DiaRepasse_Ven") Then
							Return Me._clause.JoinConditions("DiaRepasse_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("DiaRepasse_Ven", Parameters.DiaRepasse_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' Like the accessors before it, this one leaves it to the Parameters argument to
				''' decide what the condition compares against.
				''' </summary>
				Public ReadOnly Property ValProvisaoCurto_Ven() As JoinCondition 
					Get
						If Me._clause.JoinConditions.ContainsKey("ValProvisaoCurto_Ven") Then
							Return Me._clause.JoinConditions("ValProvisaoCurto_Ven")
						Else
							Dim where As JoinCondition = New JoinCondition("ValProvisaoCurto_Ven", Parameters.ValProvisaoCurto_Ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
							Me._clause.AddJoinCondition(where)
							Return where
						End If
					End Get
				End Property
		
				''' <summary>
				''' This is the single wrapped clause. It is set once by the constructor, read by
				''' every property above and never reassigned, so all conditions created through one
				''' tear-off land in the same JoinParameter.
				''' </summary>
				Private _clause as JoinParameter
			End Class
			
			#End Region	'TearOff's class
			
			''' <summary>
			''' This is a lazy cache. The first read fetches the condition from TearOff and stores
			''' it in _HistLancBaixaProvisao_ven_J. Later reads return the stored object without
			''' asking TearOff again, even if the clause behind TearOff has changed since.
			''' </summary>
			Public ReadOnly Property HistLancBaixaProvisao_ven() As JoinCondition
				Get
					' IsNothing is the only test. If TearOff hands back Nothing, the field stays
					' empty and the next read asks TearOff again.
					If IsNothing(Me._HistLancBaixaProvisao_ven_J) Then
						Me._HistLancBaixaProvisao_ven_J = Me.TearOff.HistLancBaixaProvisao_ven
					End If
					Return Me._HistLancBaixaProvisao_ven_J
				End Get
			End Property
		
			''' <summary>
			''' After the first read, only the cached field is consulted. This property and TearOff
			''' no longer have to agree.
			''' </summary>
			Public ReadOnly Property Validador_ven() As JoinCondition
				Get
					If IsNothing(Me._Validador_ven_J) Then
						Me._Validador_ven_J = Me.TearOff.Validador_ven
					End If
					Return Me._Validador_ven_J
				End Get
			End Property
		
			''' <summary>
			''' Worked case: the first read of JurosAnual_ven finds the field Nothing, fills it from
			''' TearOff and returns it. A second read skips the If body and returns the same
			''' reference.
			''' </summary>
			Public ReadOnly Property JurosAnual_ven() As JoinCondition
				Get
					If IsNothing(Me._JurosAnual_ven_J) Then
						Me._JurosAnual_ven_J = Me.TearOff.JurosAnual_ven
					End If
					Return Me._JurosAnual_ven_J
				End Get
			End Property
		
			''' <summary>
			''' Each cached property has its own backing field. Filling _PeriodoMesJuros_ven_J does
			''' not fill any of the others.
			''' </summary>
			Public ReadOnly Property PeriodoMesJuros_ven() As JoinCondition
				Get
					If IsNothing(Me._PeriodoMesJuros_ven_J) Then
						Me._PeriodoMesJuros_ven_J = Me.TearOff.PeriodoMesJuros_ven
					End If
					Return Me._PeriodoMesJuros_ven_J
				End Get
			End Property
		
			Public ReadOnly Property ValPrestServico_ven() As JoinCondition
				Get
					If IsNothing(Me._ValPrestServico_ven_J) Then
						Me._ValPrestServico_ven_J = Me.TearOff.ValPrestServico_ven
					End If
					Return Me._ValPrestServico_ven_J
				End Get
			End Property
		
			''' <summary>
			''' The cached field belongs to this JoinClause instance. A second JoinClause would ask
			''' its own TearOff and keep its own copy.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As JoinCondition
				Get
					If IsNothing(Me._AnteciparCorrecaoProxPer_ven_J) Then
						Me._AnteciparCorrecaoProxPer_ven_J = Me.TearOff.AnteciparCorrecaoProxPer_ven
					End If
					Return Me._AnteciparCorrecaoProxPer_ven_J
				End Get
			End Property
		
			Public ReadOnly Property RET_ven() As JoinCondition
				Get
					If IsNothing(Me._RET_ven_J) Then
						Me._RET_ven_J = Me.TearOff.RET_ven
					End If
					Return Me._RET_ven_J
				End Get
			End Property
		
			Public ReadOnly Property NumRet_ven() As JoinCondition
				Get
					If IsNothing(Me._NumRet_ven_J) Then
						Me._NumRet_ven_J = Me.TearOff.NumRet_ven
					End If
					Return Me._NumRet_ven_J
				End Get
			End Property
		
			Public ReadOnly Property NumCsf_ven() As JoinCondition
				Get
					If IsNothing(Me._NumCsf_ven_J) Then
						Me._NumCsf_ven_J = Me.TearOff.NumCsf_ven
					End If
					Return Me._NumCsf_ven_J
				End Get
			End Property
		
			''' <summary>
			''' Adding one more accessor in this style takes a new backing field of the _J form and
			''' a member of the same name on TearOff.
			''' </summary>
			Public ReadOnly Property UtilizarDescUltimaParc_ven() As JoinCondition
				Get
					If IsNothing(Me._UtilizarDescUltimaParc_ven_J) Then
						Me._UtilizarDescUltimaParc_ven_J = Me.TearOff.UtilizarDescUltimaParc_ven
					End If
					Return Me._UtilizarDescUltimaParc_ven_J
				End Get
			End Property
		
		End Class	' JoinClause	
	#End Region	
	
End Class	' _Vendas
