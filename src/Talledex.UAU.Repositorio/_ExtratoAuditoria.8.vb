' This code builds the join conditions for ExtratoAuditoria columns on top of one JoinParameter,
' whose JoinConditions dictionary is the state every member shares. Each column property of
' JoinClause keeps its condition in a field after the first read and gets it through TearOff.
' TearOff looks the column name up in the dictionary and creates and registers a condition with
' the Equal operand when the name is absent. AddJoinCondition follows the same get-or-create path,
' keyed by a bare or alias-qualified column name. ClearJoinConditions empties the dictionary and
' the fields together, so the next read registers a fresh condition.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ExtratoAuditoria
    Inherits SqlClientEntity

#Region "Cláusulas"

#Region "JoinClause"

	Partial Public Class JoinClause

		''' <summary>
		''' The constructor stores the JoinParameter reference, and every other member reads and
		''' writes through it. Any other holder of the same JoinParameter therefore sees the
		''' conditions added here. Nothing is checked at this point, so a Nothing argument only
		''' fails later, with a NullReferenceException on first use.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOffJoinParameter is created on the first read and reused after that. It wraps
		''' the same _joinparameter, so conditions it creates land in the dictionary that
		''' ClearJoinConditions empties. ClearJoinConditions does not reset it, and it does not need
		''' to: it keeps no per-column state and consults the dictionary on every read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The name is forwarded exactly as given. Unlike AddJoinCondition, it strips no "@" and
		''' adds no alias or brackets, so the caller must pass the form the JoinParameter expects.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' This only forwards to the JoinParameter. It leaves the join conditions and the cached
		''' per-column fields untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clearing empties the shared JoinConditions and sets this clause's per-column fields
		''' back to Nothing, so a later column property read goes through TearOff again and
		''' registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_DataAud_exa_J = Nothing
			_Num_exa_J = Nothing
			_Empresa_exa_J = Nothing
			_NumeroBanco_exa_J = Nothing
			_ContaBanco_exa_J = Nothing
			_UsrCad_exa_J = Nothing
			_DataCad_exa_J = Nothing
			_Status_exa_J = Nothing
			_ValCredUAU_exa_J = Nothing
			_ValCredExtrato_exa_J = Nothing
			_ValDifCred_exa_J = Nothing
			_ValDebUAU_exa_J = Nothing
			_ValDebExtrato_exa_J = Nothing
			_ValDifDeb_exa_J = Nothing
			_NumeroBancoExtrato_exa_J = Nothing
			_ContaBancoExtrato_exa_J = Nothing
			_CNPJCPFExtrato_exa_J = Nothing
			_StatusConciliacao_exa_J = Nothing
			_ValSaldoIniUau_exa_J = Nothing
			_ValCredEletUAU_exa_J = Nothing
			_ValDebEletUAU_exa_J = Nothing
			_ValSaldoFimUau_exa_J = Nothing
			_ValSaldoIniExtrato_exa_J = Nothing
			_ValCredEletExtrato_exa_J = Nothing
			_ValDebEletExtrato_exa_J = Nothing
			_ValSaldoFimExtrato_exa_J = Nothing
			_ValDifSaldoIni_exa_J = Nothing
			_ValDifCredElet_exa_J = Nothing
			_ValDifDebElet_exa_J = Nothing
			_ValDifSaldoFim_exa_J = Nothing
			_StatusControleFin_exa_J = Nothing
			_CodigoCmf_exa_J = Nothing
			_ObsValidacao_exa_J = Nothing
			_DataValidacao_exa_J = Nothing
			_UsrValidou_exa_J = Nothing
			_PossuiRetroativo_exa_J = Nothing
			_DataExtrato_exa_J = Nothing
			_ArquivoExtrato_exa_J = Nothing
			_ValSaldoBloqueado24h_exa_J = Nothing
			_ValSaldoBloqueadoAcima24h_exa_J = Nothing
			_NomeArquivo_exa_J = Nothing
			_LocalArquivo_exa_J = Nothing
		End Sub

		''' <summary>
		''' This is a get-or-create keyed by a computed column name. Calling it twice with the same
		''' source clause and parameter returns the same JoinCondition instance rather than adding a
		''' duplicate. The CType calls throw InvalidCastException if ColumnParameter is not a
		''' UAUADODB._Parameter.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String

			' With no source clause the key is the bare parameter name. For example, "@Num_exa"
			' becomes "Num_exa", the same key the Num_exa_exa properties use, so this path and
			' those properties share one condition.
			If FromJoinClause Is Nothing Then
				ColumnName = CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				' With a source clause whose JoinedAlias is "E", "@Num_exa" becomes
				' "[E].[Num_exa]". That key differs from the bare one, so one column can carry
				' conditions against several aliases at once. Replace removes every "@" in the
				' name, not only a leading one.
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") + "]"
			End If

			Dim newCondition As JoinCondition

			' On a hit, the stored condition is returned unchanged and the Operand argument is
			' ignored. The operand of the first registration wins. For example, a later call
			' passing a different operand still gets back the earlier Equal condition.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				newCondition = _joinparameter.JoinConditions(ColumnName)
			Else
				' The computed key doubles as the condition's name, and the caller's operand is
				' used. The last two arguments are Nothing here, while the TearOff properties pass
				' "ExtratoAuditoria" as the final argument.
				newCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The condition is registered before it is returned, so the next call with the
				' same key takes the ContainsKey branch and returns this instance.
				_joinparameter.AddJoinCondition(newCondition)
			End If

			Return newCondition

		End Function

		''' <summary>
		''' Every column property follows this pattern. The field is filled once through TearOff,
		''' and later reads return the field without looking at the dictionary. Only
		''' ClearJoinConditions, by setting the field back to Nothing, makes a later read fetch or
		''' register again. Clearing the dictionary by any other route leaves this field holding a
		''' condition the dictionary no longer contains.
		''' </summary>
		Public ReadOnly Property DataAud_exa() As JoinCondition
			Get
				If _DataAud_exa_J Is Nothing Then
					_DataAud_exa_J = TearOff.DataAud_exa
				End If

				Return _DataAud_exa_J
			End Get
		End Property
		''' <summary>
		''' Reading Num_exa twice returns the same object. After ClearJoinConditions, the next read
		''' adds a new JoinCondition to the emptied dictionary, and any reference taken before the
		''' clear is no longer part of it.
		''' </summary>
		Public ReadOnly Property Num_exa() As JoinCondition
			Get
				If _Num_exa_J Is Nothing Then
					_Num_exa_J = TearOff.Num_exa
				End If

				Return _Num_exa_J
			End Get
		End Property
		''' <summary>
		''' This uses the same cache-then-TearOff path. The returned condition is the one stored
		''' under "Empresa_exa", whichever path registered it first.
		''' </summary>
		Public ReadOnly Property Empresa_exa() As JoinCondition
			Get
				If _Empresa_exa_J Is Nothing Then
					_Empresa_exa_J = TearOff.Empresa_exa
				End If

				Return _Empresa_exa_J
			End Get
		End Property
		Public ReadOnly Property NumeroBanco_exa() As JoinCondition
			Get
				If _NumeroBanco_exa_J Is Nothing Then
					_NumeroBanco_exa_J = TearOff.NumeroBanco_exa
				End If

				Return _NumeroBanco_exa_J
			End Get
		End Property
		Public ReadOnly Property ContaBanco_exa() As JoinCondition
			Get
				If _ContaBanco_exa_J Is Nothing Then
					_ContaBanco_exa_J = TearOff.ContaBanco_exa
				End If

				Return _ContaBanco_exa_J
			End Get
		End Property
		Public ReadOnly Property UsrCad_exa() As JoinCondition
			Get
				If _UsrCad_exa_J Is Nothing Then
					_UsrCad_exa_J = TearOff.UsrCad_exa
				End If

				Return _UsrCad_exa_J
			End Get
		End Property
		Public ReadOnly Property DataCad_exa() As JoinCondition
			Get
				If _DataCad_exa_J Is Nothing Then
					_DataCad_exa_J = TearOff.DataCad_exa
				End If

				Return _DataCad_exa_J
			End Get
		End Property
		Public ReadOnly Property Status_exa() As JoinCondition
			Get
				If _Status_exa_J Is Nothing Then
					_Status_exa_J = TearOff.Status_exa
				End If

				Return _Status_exa_J
			End Get
		End Property
		''' <summary>
		''' If AddJoinCondition was called earlier with no source clause and a parameter whose name
		''' without "@" is "ValCredUAU_exa", this returns that condition with whatever operand it
		''' was given, not a new Equal one.
		''' </summary>
		Public ReadOnly Property ValCredUAU_exa() As JoinCondition
			Get
				If _ValCredUAU_exa_J Is Nothing Then
					_ValCredUAU_exa_J = TearOff.ValCredUAU_exa
				End If

				Return _ValCredUAU_exa_J
			End Get
		End Property
		Public ReadOnly Property ValCredExtrato_exa() As JoinCondition
			Get
				If _ValCredExtrato_exa_J Is Nothing Then
					_ValCredExtrato_exa_J = TearOff.ValCredExtrato_exa
				End If

				Return _ValCredExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifCred_exa() As JoinCondition
			Get
				If _ValDifCred_exa_J Is Nothing Then
					_ValDifCred_exa_J = TearOff.ValDifCred_exa
				End If

				Return _ValDifCred_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDebUAU_exa() As JoinCondition
			Get
				If _ValDebUAU_exa_J Is Nothing Then
					_ValDebUAU_exa_J = TearOff.ValDebUAU_exa
				End If

				Return _ValDebUAU_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDebExtrato_exa() As JoinCondition
			Get
				If _ValDebExtrato_exa_J Is Nothing Then
					_ValDebExtrato_exa_J = TearOff.ValDebExtrato_exa
				End If

				Return _ValDebExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifDeb_exa() As JoinCondition
			Get
				If _ValDifDeb_exa_J Is Nothing Then
					_ValDifDeb_exa_J = TearOff.ValDifDeb_exa
				End If

				Return _ValDifDeb_exa_J
			End Get
		End Property
		Public ReadOnly Property NumeroBancoExtrato_exa() As JoinCondition
			Get
				If _NumeroBancoExtrato_exa_J Is Nothing Then
					_NumeroBancoExtrato_exa_J = TearOff.NumeroBancoExtrato_exa
				End If

				Return _NumeroBancoExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ContaBancoExtrato_exa() As JoinCondition
			Get
				If _ContaBancoExtrato_exa_J Is Nothing Then
					_ContaBancoExtrato_exa_J = TearOff.ContaBancoExtrato_exa
				End If

				Return _ContaBancoExtrato_exa_J
			End Get
		End Property
		''' <summary>
		''' This uses the same lazy pattern. The field is only filled when it is Nothing, so a
		''' condition fetched once stays bound to this clause until ClearJoinConditions runs.
		''' </summary>
		Public ReadOnly Property CNPJCPFExtrato_exa() As JoinCondition
			Get
				If _CNPJCPFExtrato_exa_J Is Nothing Then
					_CNPJCPFExtrato_exa_J = TearOff.CNPJCPFExtrato_exa
				End If

				Return _CNPJCPFExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property StatusConciliacao_exa() As JoinCondition
			Get
				If _StatusConciliacao_exa_J Is Nothing Then
					_StatusConciliacao_exa_J = TearOff.StatusConciliacao_exa
				End If

				Return _StatusConciliacao_exa_J
			End Get
		End Property
		Public ReadOnly Property ValSaldoIniUau_exa() As JoinCondition
			Get
				If _ValSaldoIniUau_exa_J Is Nothing Then
					_ValSaldoIniUau_exa_J = TearOff.ValSaldoIniUau_exa
				End If

				Return _ValSaldoIniUau_exa_J
			End Get
		End Property
		Public ReadOnly Property ValCredEletUAU_exa() As JoinCondition
			Get
				If _ValCredEletUAU_exa_J Is Nothing Then
					_ValCredEletUAU_exa_J = TearOff.ValCredEletUAU_exa
				End If

				Return _ValCredEletUAU_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDebEletUAU_exa() As JoinCondition
			Get
				If _ValDebEletUAU_exa_J Is Nothing Then
					_ValDebEletUAU_exa_J = TearOff.ValDebEletUAU_exa
				End If

				Return _ValDebEletUAU_exa_J
			End Get
		End Property
		''' <summary>
		''' This uses the same lazy pattern: the first read goes through TearOff and is cached in
		''' _ValSaldoFimUau_exa_J for every later read.
		''' </summary>
		Public ReadOnly Property ValSaldoFimUau_exa() As JoinCondition
			Get
				If _ValSaldoFimUau_exa_J Is Nothing Then
					_ValSaldoFimUau_exa_J = TearOff.ValSaldoFimUau_exa
				End If

				Return _ValSaldoFimUau_exa_J
			End Get
		End Property
		Public ReadOnly Property ValSaldoIniExtrato_exa() As JoinCondition
			Get
				If _ValSaldoIniExtrato_exa_J Is Nothing Then
					_ValSaldoIniExtrato_exa_J = TearOff.ValSaldoIniExtrato_exa
				End If

				Return _ValSaldoIniExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValCredEletExtrato_exa() As JoinCondition
			Get
				If _ValCredEletExtrato_exa_J Is Nothing Then
					_ValCredEletExtrato_exa_J = TearOff.ValCredEletExtrato_exa
				End If

				Return _ValCredEletExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDebEletExtrato_exa() As JoinCondition
			Get
				If _ValDebEletExtrato_exa_J Is Nothing Then
					_ValDebEletExtrato_exa_J = TearOff.ValDebEletExtrato_exa
				End If

				Return _ValDebEletExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValSaldoFimExtrato_exa() As JoinCondition
			Get
				If _ValSaldoFimExtrato_exa_J Is Nothing Then
					_ValSaldoFimExtrato_exa_J = TearOff.ValSaldoFimExtrato_exa
				End If

				Return _ValSaldoFimExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifSaldoIni_exa() As JoinCondition
			Get
				If _ValDifSaldoIni_exa_J Is Nothing Then
					_ValDifSaldoIni_exa_J = TearOff.ValDifSaldoIni_exa
				End If

				Return _ValDifSaldoIni_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifCredElet_exa() As JoinCondition
			Get
				If _ValDifCredElet_exa_J Is Nothing Then
					_ValDifCredElet_exa_J = TearOff.ValDifCredElet_exa
				End If

				Return _ValDifCredElet_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifDebElet_exa() As JoinCondition
			Get
				If _ValDifDebElet_exa_J Is Nothing Then
					_ValDifDebElet_exa_J = TearOff.ValDifDebElet_exa
				End If

				Return _ValDifDebElet_exa_J
			End Get
		End Property
		Public ReadOnly Property ValDifSaldoFim_exa() As JoinCondition
			Get
				If _ValDifSaldoFim_exa_J Is Nothing Then
					_ValDifSaldoFim_exa_J = TearOff.ValDifSaldoFim_exa
				End If

				Return _ValDifSaldoFim_exa_J
			End Get
		End Property
		''' <summary>
		''' This uses the same lazy pattern. Reading the property has a side effect: on a miss it
		''' adds a condition to the shared dictionary, so merely reading it changes the
		''' JoinParameter's conditions.
		''' </summary>
		Public ReadOnly Property StatusControleFin_exa() As JoinCondition
			Get
				If _StatusControleFin_exa_J Is Nothing Then
					_StatusControleFin_exa_J = TearOff.StatusControleFin_exa
				End If

				Return _StatusControleFin_exa_J
			End Get
		End Property
		Public ReadOnly Property CodigoCmf_exa() As JoinCondition
			Get
				If _CodigoCmf_exa_J Is Nothing Then
					_CodigoCmf_exa_J = TearOff.CodigoCmf_exa
				End If

				Return _CodigoCmf_exa_J
			End Get
		End Property
		Public ReadOnly Property ObsValidacao_exa() As JoinCondition
			Get
				If _ObsValidacao_exa_J Is Nothing Then
					_ObsValidacao_exa_J = TearOff.ObsValidacao_exa
				End If

				Return _ObsValidacao_exa_J
			End Get
		End Property
		Public ReadOnly Property DataValidacao_exa() As JoinCondition
			Get
				If _DataValidacao_exa_J Is Nothing Then
					_DataValidacao_exa_J = TearOff.DataValidacao_exa
				End If

				Return _DataValidacao_exa_J
			End Get
		End Property
		Public ReadOnly Property UsrValidou_exa() As JoinCondition
			Get
				If _UsrValidou_exa_J Is Nothing Then
					_UsrValidou_exa_J = TearOff.UsrValidou_exa
				End If

				Return _UsrValidou_exa_J
			End Get
		End Property
		Public ReadOnly Property PossuiRetroativo_exa() As JoinCondition
			Get
				If _PossuiRetroativo_exa_J Is Nothing Then
					_PossuiRetroativo_exa_J = TearOff.PossuiRetroativo_exa
				End If

				Return _PossuiRetroativo_exa_J
			End Get
		End Property
		Public ReadOnly Property DataExtrato_exa() As JoinCondition
			Get
				If _DataExtrato_exa_J Is Nothing Then
					_DataExtrato_exa_J = TearOff.DataExtrato_exa
				End If

				Return _DataExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ArquivoExtrato_exa() As JoinCondition
			Get
				If _ArquivoExtrato_exa_J Is Nothing Then
					_ArquivoExtrato_exa_J = TearOff.ArquivoExtrato_exa
				End If

				Return _ArquivoExtrato_exa_J
			End Get
		End Property
		Public ReadOnly Property ValSaldoBloqueado24h_exa() As JoinCondition
			Get
				If _ValSaldoBloqueado24h_exa_J Is Nothing Then
					_ValSaldoBloqueado24h_exa_J = TearOff.ValSaldoBloqueado24h_exa
				End If

				Return _ValSaldoBloqueado24h_exa_J
			End Get
		End Property
		Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As JoinCondition
			Get
				If _ValSaldoBloqueadoAcima24h_exa_J Is Nothing Then
					_ValSaldoBloqueadoAcima24h_exa_J = TearOff.ValSaldoBloqueadoAcima24h_exa
				End If

				Return _ValSaldoBloqueadoAcima24h_exa_J
			End Get
		End Property
		Public ReadOnly Property NomeArquivo_exa() As JoinCondition
			Get
				If _NomeArquivo_exa_J Is Nothing Then
					_NomeArquivo_exa_J = TearOff.NomeArquivo_exa
				End If

				Return _NomeArquivo_exa_J
			End Get
		End Property
		''' <summary>
		''' This is the last column property and uses the same lazy, cached TearOff lookup as the
		''' rest. A new column property needs its own field, and that field must also be reset in
		''' ClearJoinConditions, or clearing would leave it stale.
		''' </summary>
		Public ReadOnly Property LocalArquivo_exa() As JoinCondition
			Get
				If _LocalArquivo_exa_J Is Nothing Then
					_LocalArquivo_exa_J = TearOff.LocalArquivo_exa
				End If

				Return _LocalArquivo_exa_J
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The constructor keeps the reference it is given rather than a copy, so lookups and
			''' additions act directly on the caller's JoinParameter dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' This is the only state of the type. Every property reads and mutates the
			''' JoinConditions of this one JoinParameter.
			''' </summary>
			Private _clause As JoinParameter

		''' <summary>
		''' The TearOff properties use the literal column name as the key, with no alias. Unlike the
		''' JoinClause properties they cache nothing, so every read consults the dictionary and
		''' returns whatever is stored under that key.
		''' </summary>
		Public ReadOnly Property DataAud_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataAud_exa") Then
					Return _clause.JoinConditions("DataAud_exa")
				Else
					' On a miss, the key doubles as the condition's name. The parameter comes from
					' Parameters, the operand is Equal, and "ExtratoAuditoria" is the final
					' argument.
					Dim where As JoinCondition = New JoinCondition("DataAud_exa", Parameters.DataAud_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					' The condition is registered before it is returned, so a second read of the
					' same property takes the ContainsKey branch and returns this same instance.
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		''' <summary>
		''' If AddJoinCondition with no source clause already registered "Num_exa", this read
		''' returns that condition as it stands, with its own operand and with Nothing as its final
		''' argument instead of "ExtratoAuditoria".
		''' </summary>
		Public ReadOnly Property Num_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Num_exa") Then
					Return _clause.JoinConditions("Num_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("Num_exa", Parameters.Num_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property Empresa_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Empresa_exa") Then
					Return _clause.JoinConditions("Empresa_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("Empresa_exa", Parameters.Empresa_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property NumeroBanco_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumeroBanco_exa") Then
					Return _clause.JoinConditions("NumeroBanco_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("NumeroBanco_exa", Parameters.NumeroBanco_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ContaBanco_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ContaBanco_exa") Then
					Return _clause.JoinConditions("ContaBanco_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ContaBanco_exa", Parameters.ContaBanco_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property UsrCad_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("UsrCad_exa") Then
					Return _clause.JoinConditions("UsrCad_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("UsrCad_exa", Parameters.UsrCad_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property DataCad_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataCad_exa") Then
					Return _clause.JoinConditions("DataCad_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("DataCad_exa", Parameters.DataCad_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property Status_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Status_exa") Then
					Return _clause.JoinConditions("Status_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("Status_exa", Parameters.Status_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		''' <summary>
		''' This uses the same get-or-create. The key and the column name passed to the
		''' JoinCondition must match, or the ContainsKey check would miss and add a second condition
		''' on each read.
		''' </summary>
		Public ReadOnly Property ValCredUAU_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValCredUAU_exa") Then
					Return _clause.JoinConditions("ValCredUAU_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValCredUAU_exa", Parameters.ValCredUAU_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValCredExtrato_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValCredExtrato_exa") Then
					Return _clause.JoinConditions("ValCredExtrato_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValCredExtrato_exa", Parameters.ValCredExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValDifCred_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValDifCred_exa") Then
					Return _clause.JoinConditions("ValDifCred_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValDifCred_exa", Parameters.ValDifCred_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValDebUAU_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValDebUAU_exa") Then
					Return _clause.JoinConditions("ValDebUAU_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValDebUAU_exa", Parameters.ValDebUAU_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValDebExtrato_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValDebExtrato_exa") Then
					Return _clause.JoinConditions("ValDebExtrato_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValDebExtrato_exa", Parameters.ValDebExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValDifDeb_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValDifDeb_exa") Then
					Return _clause.JoinConditions("ValDifDeb_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValDifDeb_exa", Parameters.ValDifDeb_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property NumeroBancoExtrato_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumeroBancoExtrato_exa") Then
					Return _clause.JoinConditions("NumeroBancoExtrato_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("NumeroBancoExtrato_exa", Parameters.NumeroBancoExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ContaBancoExtrato_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ContaBancoExtrato_exa") Then
					Return _clause.JoinConditions("ContaBancoExtrato_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ContaBancoExtrato_exa", Parameters.ContaBancoExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		''' <summary>
		''' This uses the same get-or-create under the key "CNPJCPFExtrato_exa". Because the key is
		''' unqualified, it collides only with bare-name entries, never with bracketed alias keys
		''' from AddJoinCondition.
		''' </summary>
		Public ReadOnly Property CNPJCPFExtrato_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("CNPJCPFExtrato_exa") Then
					Return _clause.JoinConditions("CNPJCPFExtrato_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("CNPJCPFExtrato_exa", Parameters.CNPJCPFExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property StatusConciliacao_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("StatusConciliacao_exa") Then
					Return _clause.JoinConditions("StatusConciliacao_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("StatusConciliacao_exa", Parameters.StatusConciliacao_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValSaldoIniUau_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValSaldoIniUau_exa") Then
					Return _clause.JoinConditions("ValSaldoIniUau_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValSaldoIniUau_exa", Parameters.ValSaldoIniUau_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		Public ReadOnly Property ValCredEletUAU_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValCredEletUAU_exa") Then
					Return _clause.JoinConditions("ValCredEletUAU_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValCredEletUAU_exa", Parameters.ValCredEletUAU_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		''' <summary>
		''' This uses the same get-or-create with the Equal operand. A condition stored earlier
		''' under "ValDebEletUAU_exa" by any path is returned in place of a new one.
		''' </summary>
		Public ReadOnly Property ValDebEletUAU_exa() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ValDebEletUAU_exa") Then
					Return _clause.JoinConditions("ValDebEletUAU_exa")
				Else
					Dim where As JoinCondition = New JoinCondition("ValDebEletUAU_exa", Parameters.ValDebEletUAU_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		End Class

	End Class

#End Region	'Fim JoinClause

#End Region

	End Class
