' Validates payment data for the financial module. A 51-character concessionaire barcode line is
' split into four 12-character blocks, and each check digit is tested against mod-10 and mod-11
' results; Modulo10, Modulo11 and MultiplicaNumeroXPeso are the shared digit routines. Payment
' form and type codes are matched against each bank's configured lists from FormasPagamento and
' TiposPagamento, with VerificaFormaPgto supplying the form type that both type checks compare
' against. A last check refuses a change of payment date, bank or account when the process shares
' a site cash advance with other rows.
Option Strict Off
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

#Region "GerFinanceiro"

Partial Public Class GerFinanceiro

#Region "Codigo de Barras Concesionarias"

#End Region

#Region "Validacoes PagamentoXTituloxBaixas"

	''' <summary>
	''' Expects four 12-character blocks joined by single spaces (4×12+3 = 51 characters), each
	''' block being 11 digits plus its own check digit. The 11-digit parts are joined into a
	''' 44-digit code whose 4th digit is the general check digit. That digit and each block digit
	''' must equal either the mod-10 or the mod-11 result. Returns Sucesso False with a message at
	''' the first failure.
	''' </summary>
	Public Function ValidarCodBarrasConcesionarios(codigoBarras As String) As ResultadoExecucao

		' Mod-11 weights for the 43 digits left after the general digit is removed, read left to
		' right one per digit; it must be at least as long as the number, or MultiplicaNumeroXPeso
		' fails on an empty weight.
		Const valueMatchConv As String = "4329876543298765432987654329876543298765432"
		' Same weight pattern cut to 11 digits, one per digit of a block.
		Const valueMatchBoleto As String = "43298765432"

		Dim matBolet(4, 2) As String
		Dim sDigito As String
		Dim digitoBarra As Integer
		Dim i As Integer
		Dim codBarra As String = String.Empty
		Dim retorno As New ResultadoExecucao
		Try
			retorno.Sucesso = True

			'VALIDAR O LENGTH E SE CONTEM O ESPAÇO
			If (Len(Trim(codigoBarras)) <> 51) Or (InStr(Trim(codigoBarras), " ") = 0) Then
				retorno.Mensagem = "Código de barras inválido!"
				retorno.Sucesso = False
				Return retorno
			End If

			' The trailing space gives the fourth block a terminator, so InStr finds a space on
			' every pass.
			codigoBarras = codigoBarras & " "
			For i = 1 To 4

				' Takes everything before the first space minus its last character, which is the
				' first 11 characters when the block is 12 long.
				matBolet(i, 1) = Mid(codigoBarras, 1, InStr(1, codigoBarras, " ") - 2)
				' Position 12 is the block's own check digit; this holds only when the block is
				' exactly 12 characters.
				matBolet(i, 2) = Mid(codigoBarras, 12, 1)

				' Removes the first block and its following space (Replace with count 1), so the
				' next pass finds the next block at position 1.
				codigoBarras = Replace(codigoBarras, (matBolet(i, 1) & matBolet(i, 2)) & " ", "", 1, 1)

				' After four passes codBarra holds 4×11 = 44 digits.
				codBarra = codBarra & matBolet(i, 1)

			Next

			' Digit 4 of the 44-digit code is the general check digit; it is cut out, leaving 43
			' digits to check.
			digitoBarra = CInt(Mid(codBarra, 4, 1))
			codBarra = Mid(codBarra, 1, 3) & Mid(codBarra, 5, Len(codBarra))

			'VALIDAR DIGITO VERIFICADOR 
			If digitoBarra <> Modulo10(codBarra, , "212121212121212121212121212121212121212121212121212") AndAlso digitoBarra <> Modulo11(codBarra, valueMatchConv, "341") Then
				' Reached only when the digit matches neither result; the Integer is compared with
				' the String results by implicit conversion under Option Strict Off.
				retorno.Mensagem = "Valor do código de barra inválido!"
				retorno.Sucesso = False
				Return retorno
			End If

			For i = 1 To 4

				' Each block's 11 digits are checked against its 12th character with the same
				' either-or rule, using the 11-digit weights.
				sDigito = matBolet(i, 1)
				digitoBarra = CInt(matBolet(i, 2))

				If digitoBarra <> Modulo10(sDigito, , "212121212121212121212121212121212121212121212121212") AndAlso digitoBarra <> Modulo11(sDigito, valueMatchBoleto, "341") Then
					retorno.Mensagem = "Valor do código de barra inválido!"
					retorno.Sucesso = False
					Return retorno

				End If
			Next
			Return retorno
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Walks strNumero from right to left, multiplying each digit by the rightmost remaining digit
	''' of strSequencia and then dropping the last character of both. Products above 9 are kept for
	''' banks 151 and 453, reduced by 9 for 070 and 021, and otherwise replaced by the sum of their
	''' two digits. The result is 10 minus the sum mod 10, since Mod binds before subtraction, with
	''' 10 mapped to 0. Example with the default sequence: '12' gives 2×2=4 and 1×1=1, sum 5, result
	''' '5'.
	''' </summary>
	Public Function Modulo10(strNumero As String, Optional strBanco As String = "", Optional strSequencia As String = "212121212121212121212121212121212121212121212121212") As String
		Dim intX As Integer = 0
		Dim dblCalculo As Double = 0
		Dim dblTotal As Double
		Try
			strNumero = Trim(strNumero)
			Do While Len(strNumero) > 0
				dblTotal = Double.Parse(Right(strNumero, 1)) * Double.Parse(Right(strSequencia, 1))

				Select Case strBanco
					Case "151", "453"

					Case "070", "021"
						If dblTotal > 9 Then
							dblTotal = dblTotal - 9
						End If
					Case Else
						If dblTotal > 9 Then
							' Left and Right work on the product as text, so 16 becomes 1+6=7.
							dblTotal = Double.Parse(Left(dblTotal, 1)) + Double.Parse(Right(dblTotal, 1))
						End If
				End Select

				dblCalculo = dblCalculo + dblTotal
				strNumero = Left(strNumero, Len(strNumero) - 1)
				strSequencia = Left(strSequencia, Len(strSequencia) - 1)
				intX = intX + 1
			Loop
			' An empty or blank number leaves the sum at 0, which gives 10 and so '0'.
			Modulo10 = CStr(10 - dblCalculo Mod 10)
			If Modulo10 = "10" Then
				Modulo10 = 0
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Takes the weighted sum from MultiplicaNumeroXPeso, then 11 minus its remainder, so
	''' intModulo11 is always 1 to 11 before the bank-specific mapping turns 10 and 11 into a digit
	''' or letter. A bank code not listed returns '0', the initial value. Example: '12' with weights
	''' '43' gives 1×4+2×3=10, remainder 10, 11-10=1, and for '341' the result is '1'.
	''' </summary>
	Public Function Modulo11(strNossoNum As String, strPeso As String, strNumBanco As String, Optional bytTipoCobranca As Byte = 0, Optional bytTamPeso As Byte = 1) As String
		Dim intCalculoDV As String = "0"
		Dim intModulo11 As Integer
		Dim Modulo11Retorno As String
		Dim strNossoNumDVNum As String

		Try
			intModulo11 = 0

			intModulo11 = MultiplicaNumeroXPeso(strNossoNum, strPeso, bytTamPeso)
			intModulo11 = intModulo11 Mod 11
			intModulo11 = 11 - intModulo11

			Select Case strNumBanco
				Case "1"
					intCalculoDV = IIf(intModulo11 > 9, "X", Trim(intModulo11))

				' Used by the barcode check: 10 and 11 become '0', and 1 to 9 pass through.
				Case "341", "104", "479", "218", "004"
					intCalculoDV = IIf(intModulo11 > 9, "0", Trim(intModulo11))

				Case "8", "353"
					' With a non-zero bytTipoCobranca 11 becomes 1, with 0 it becomes 0; in both,
					' 10 becomes 0 and 1 to 9 pass through.
					Select Case bytTipoCobranca
						Case Is <> 0
							Select Case intModulo11
								Case 11
									intCalculoDV = 1
								Case 10
									intCalculoDV = 0
								Case Is >= 10
								Case Is < 10
									intCalculoDV = intModulo11
							End Select
						Case 0
							If intModulo11 = 11 Or intModulo11 = 10 Then
								intCalculoDV = 0
							ElseIf intModulo11 = 1 Then
								intCalculoDV = 1
							Else
								If intModulo11 >= 10 Then
								ElseIf intModulo11 < 10 Then
									intCalculoDV = intModulo11
								End If
							End If
					End Select
				Case "399A"
					' Subtracting again recovers the plain remainder 0 to 10, and 10 is then
					' mapped to 0.
					intModulo11 = 11 - intModulo11
					intCalculoDV = IIf(intModulo11 >= 10, 0, intModulo11)
				Case "021", "399"
					If intModulo11 = 11 Or intModulo11 = 10 Then
						intCalculoDV = 0
					ElseIf intModulo11 >= 10 Then
					ElseIf intModulo11 < 10 Then
						intCalculoDV = intModulo11
					End If
				Case "453"
					intCalculoDV = IIf(intModulo11 = 0 Or intModulo11 > 9, "1", Trim(intModulo11))
				Case "237", "107", "243", "643"
					Select Case intModulo11
						Case 10
							intCalculoDV = "P"
						Case 11
							intCalculoDV = "0"
						Case Is >= 10
						Case Else
							intCalculoDV = intModulo11
					End Select
				Case "422"
					Select Case intModulo11
						Case 10
							intCalculoDV = "0"
						Case 11
							intCalculoDV = "1"
						Case Is >= 10
						Case Else
							intCalculoDV = intModulo11
					End Select
				Case "33"
					' Only cobrança types 0 to 2 are mapped; any other type leaves '0'.
					If bytTipoCobranca = 0 Or bytTipoCobranca = 1 Or bytTipoCobranca = 2 Then
						If intModulo11 = 11 Or intModulo11 = 10 Then
							intCalculoDV = 0
						ElseIf intModulo11 = 1 Then
							intCalculoDV = 1
						ElseIf intModulo11 >= 10 Then
						Else
							intCalculoDV = intModulo11
						End If
					End If
				Case "389", "756", "748"
					intCalculoDV = IIf(intModulo11 = 10 Or intModulo11 = 11, 0, Trim(intModulo11))
				Case "070"
					intCalculoDV = IIf(intModulo11 = 11, 0, intModulo11)
				Case "320"
					Select Case intModulo11
						Case 1
							intCalculoDV = 1
						Case 10
							intCalculoDV = 0
						Case 11
							intCalculoDV = 1
						Case Else
							intCalculoDV = intModulo11
					End Select
				Case "44"
					Select Case intModulo11
						Case 10
							intCalculoDV = "P"
						Case 11
							intCalculoDV = "0"
						Case Is >= 10
						Case Else
							intCalculoDV = intModulo11
					End Select
				Case "719"
					Select Case intModulo11
						Case 10
							intCalculoDV = "P"
						Case 11
							intCalculoDV = "0"
						Case Is >= 10
						Case Else
							intCalculoDV = intModulo11
					End Select
				Case "637"
					Select Case intModulo11
						Case 11, 10
							intCalculoDV = 0 'Adicionado devido problemas no agendamento, pois esta ficando 10 em modulo 11
						Case Is >= 10
						Case Else
							intCalculoDV = intModulo11
					End Select

				Case "745"
					Select Case intModulo11
						Case 11, 10
							intCalculoDV = 0 'Adicionado devido problemas no agendamento, pois esta ficando 10 em modulo 11
						Case Else
							intCalculoDV = intModulo11
					End Select

				' When the digit would be 10, the number's last digit is raised by one (9 wraps to
				' 0) and the calculation repeats on the changed number with cobrança type 0. The
				' result is that new digit followed by the recursive check digit, so this case
				' returns more than one character.
				Case "021ASBACE"
					If (intModulo11 = 11) Then
						intCalculoDV = 0
					ElseIf (intModulo11 = 10) Then
						strNossoNumDVNum = CStr(Right(strNossoNum, 1))
						strNossoNum = CStr(Left(strNossoNum, Len(strNossoNum) - 1))
						strNossoNumDVNum = IIf((Val(strNossoNumDVNum) + 1) = 10, 0, Val(strNossoNumDVNum) + 1)
						intCalculoDV = strNossoNumDVNum & Modulo11(strNossoNum & strNossoNumDVNum, strPeso, strNumBanco, 0)
					Else
						intCalculoDV = intModulo11
					End If
			End Select
			Modulo11Retorno = CStr(intCalculoDV)
			Modulo11 = Modulo11Retorno

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Pairs the i-th digit of strNumero, counted from the left, with the i-th weight, each weight
	''' being bytTamPeso characters of strPeso, and sums the products. Example with bytTamPeso 2:
	''' number '12' and weights '0302' give 1×3+2×2=7. strPeso needs Len(strNumero)×bytTamPeso
	''' characters, or CDbl of an empty slice throws.
	''' </summary>
	Public Function MultiplicaNumeroXPeso(strNumero As String, strPeso As String, bytTamPeso As Byte) As Integer
		Dim intResultado As Integer
		Dim intI As Integer
		Dim intCalculo As Integer
		Dim pos As Integer
		Try
			MultiplicaNumeroXPeso = 0

			intCalculo = 0
			pos = 1
			For intI = 1 To Len(strNumero)
				intCalculo = intCalculo + CDbl(Mid(strNumero, intI, 1)) * CDbl(Mid(strPeso, pos, bytTamPeso))
				pos = pos + bytTamPeso
			Next
			intResultado = intCalculo

			MultiplicaNumeroXPeso = intResultado

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' On a match this writes formaPgto into the caller's Parc_ProcInfo, and the result is decided
	''' by whether a match was found.
	''' </summary>
	Public Function ValidarFormaPagamento(dadosParcProc As Repositorio.Parc_ProcInfo, formaPgto As String) As ResultadoExecucao
		Dim objResult As New ResultadoExecucao
		Dim objFormasPagto As New FormasPagamento
		Dim msgErro As String = String.Empty
		Dim encontrado As Boolean = False


		Try

			' Only the first match by bank and code is applied; with no match the parcel is left
			' unchanged.
			For Each formaPagto In objFormasPagto.RetornarFormasPagamento().ToList()
				' FormaPgtoEletronico is compared through ToString, so formaPgto must equal its
				' text form exactly.
				If dadosParcProc.BanContParc_proc = formaPagto.Banco AndAlso formaPgto = formaPagto.FormaPgtoEletronico.ToString Then
					dadosParcProc.TipopagParc_proc = formaPgto
					encontrado = True
					Exit For
				End If
			Next


			If Not encontrado Then
				objResult.Sucesso = False
				objResult.AddMensagem("O banco do processo não possui a forma de pagamento.")
				Return objResult
			End If

			objResult.Sucesso = True

			Return objResult

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Looks up the form type for the parcel's bank and TipopagParc_proc, the field
	''' ValidarFormaPagamento writes, then searches type entries with that bank and tipoPgto for one
	''' whose TipoFormaPagamento equals it. The outcome rests on the last entry compared. When
	''' neither the form nor any type entry is found, both values stay empty and the check succeeds.
	''' </summary>
	Public Function ValidarTipoPagamento(dadosParcProc As Repositorio.Parc_ProcInfo, tipoPgto As String) As ResultadoExecucao
		Dim objResult As New ResultadoExecucao
		Dim objTiposPagto As New TiposPagamento
		Dim msgErro As String = String.Empty
		Dim vlTipoFormaPagamento As Object = String.Empty
		Dim vlTipoFormaPagamentoComparado As Object = String.Empty

		Try

			vlTipoFormaPagamento = VerificaFormaPgto(dadosParcProc.BanContParc_proc, dadosParcProc.TipopagParc_proc)

			For Each tipoPagto In objTiposPagto.RetornarTiposPagamento().ToList()
				If dadosParcProc.BanContParc_proc = tipoPagto.Banco AndAlso tipoPgto = tipoPagto.TipoPgtoEletronico Then
					' Written on every bank and code match, before the form-type test, so
					' StatusBoleto_Proc is set even when the result is a failure.
					dadosParcProc.StatusBoleto_Proc = tipoPgto
					vlTipoFormaPagamentoComparado = tipoPagto.TipoFormaPagamento
					' Object against Object is compared late-bound under Option Strict Off.
					If vlTipoFormaPagamentoComparado = vlTipoFormaPagamento Then
						Exit For
					End If
				End If
			Next

			If vlTipoFormaPagamentoComparado <> vlTipoFormaPagamento Then
				objResult.Sucesso = False
				objResult.AddMensagem("O banco do processo não possui o tipo de pagamento.")
				Return objResult
			End If

			objResult.Sucesso = True

			Return objResult

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same check as ValidarTipoPagamento on bare bank, form and type codes, without touching any
	''' parcel; the failure message names both codes.
	''' </summary>
	Public Function ValidaTipoPagamento(banco As String, formaPag As String, tipoPgto As String) As ResultadoExecucao
		Dim objResult As New ResultadoExecucao
		Dim objTiposPagto As New TiposPagamento
		Dim vlTipoFormaPagamento As Object = String.Empty
		Dim vlTipoFormaPagamentoComparado As Object = String.Empty

		Try

			vlTipoFormaPagamento = VerificaFormaPgto(banco, formaPag)

			For Each tipoPagto In objTiposPagto.RetornarTiposPagamento().ToList()
				If (banco = tipoPagto.Banco AndAlso tipoPgto = tipoPagto.TipoPgtoEletronico) Then
					' ToString makes the compared value text, like the String returned by
					' VerificaFormaPgto.
					vlTipoFormaPagamentoComparado = tipoPagto.TipoFormaPagamento.ToString()

					If vlTipoFormaPagamentoComparado = vlTipoFormaPagamento Then
						Exit For
					End If

				End If
			Next

			If vlTipoFormaPagamentoComparado <> vlTipoFormaPagamento Then
				objResult.Sucesso = False
				objResult.Mensagem = String.Format("O Tipo de Pagamento [{0}] não pertence à Forma de Pagamento [{1}]. Verifique ambos e tente novamente.", tipoPgto, formaPag)
				Return objResult
			End If

			objResult.Sucesso = True

			Return objResult

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns the TipoFormaPagamento of the first configured form with this bank and electronic
	''' code, or an empty string when none matches. With codID given it returns the text 'True' or
	''' 'False' for whether that type equals codID.
	''' </summary>
	Public Function VerificaFormaPgto(banco As String, formaPgto As String, Optional codID As String = "") As String
		Dim objFormasPagto As New FormasPagamento
		Dim tipoFormaPgto As String = String.Empty

		Try

			For Each formaPagto In objFormasPagto.RetornarFormasPagamento().ToList()
				If formaPagto.Banco = banco AndAlso formaPagto.FormaPgtoEletronico = formaPgto Then
					tipoFormaPgto = formaPagto.TipoFormaPagamento
					Exit For
				End If
			Next

			If codID = "" Then
				Return tipoFormaPgto
			ElseIf tipoFormaPgto = codID Then
				Return "True"
			Else
				Return "False"
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns False and fills mensagem when the process's site cash is shared with other CaixaProc
	''' rows; otherwise it returns True and leaves mensagem unchanged. The inner union collects
	''' NumCx_CxProc for the process's rows without an advance and NumCxAdiant_CxProc for rows with
	''' one, limited to cash of the same company and obra. The outer query loads every CaixaProc row
	''' whose cash or advance number is in that set.
	''' </summary>
	Public Function ValidarBancoContaCaixaObra(numProcesso As Integer, empresa As Integer, obra As String, ByRef mensagem As String) As Boolean
		Try
			Dim processosCaixaSql As New StringBuilder()
			Dim mensagemSql As New StringBuilder()
			Dim objCaixaProc As New CaixaProc
			Dim objRecordset As New UAUADODB.Recordset

			With processosCaixaSql
				.AppendLine("SELECT DISTINCT NumCx_CxProc")
				.AppendLine("FROM CaixaProc")
				.AppendLine("INNER JOIN CaixaObra ON Num_Cx = NumCx_CxProc")
				.AppendLine("INNER JOIN Parc_Proc ON NumProc_CxProc = Parc_Proc.Num_Proc")
				.AppendLine("   AND CaixaObra.Empresa_Cx = Parc_Proc.Empresa_proc")
				.AppendLine("AND CaixaObra.CodObr_Cx = Parc_Proc.Obra_Proc")
				.AppendLine("WHERE NumCxAdiant_CxProc Is Null")
				.Append("           AND NumProc_CxProc = ").AppendLine(numProcesso)
				.Append("           AND CaixaObra.Empresa_Cx = ").AppendLine(empresa)
				' Single quotes in obra are doubled before it goes into the literal; numProcesso
				' and empresa are appended as numbers.
				.Append("           AND CaixaObra.CodObr_Cx = '").Append(Replace(obra, "'", "''")).AppendLine("'")

				.AppendLine("UNION")

				.AppendLine("SELECT DISTINCT NumCxAdiant_CxProc ")
				.AppendLine("FROM CaixaProc")
				.AppendLine("INNER JOIN CaixaObra ON Num_Cx = NumCx_CxProc")
				.AppendLine("INNER JOIN Parc_Proc ON NumProc_CxProc = Parc_Proc.Num_Proc")
				.AppendLine("   AND CaixaObra.Empresa_Cx = Parc_Proc.Empresa_proc")
				.AppendLine("   AND CaixaObra.CodObr_Cx = Parc_Proc.Obra_Proc")
				.AppendLine("WHERE NumCxAdiant_CxProc IS NOT NULL")
				.Append("           AND NumProc_CxProc = ").AppendLine(numProcesso)
				.Append("           AND CaixaObra.Empresa_Cx = ").AppendLine(empresa)
				.Append("           AND CaixaObra.CodObr_Cx = '").Append(Replace(obra, "'", "''")).AppendLine("'")

			End With

			With mensagemSql
				.AppendLine("SELECT * FROM CaixaProc")
				' The union text is embedded twice, once for each column it filters.
				.Append("   WHERE NumCx_CxProc IN ( ").Append(processosCaixaSql.ToString()).AppendLine(" )")
				.Append("   OR NumCxAdiant_CxProc IN ( ").Append(processosCaixaSql.ToString()).AppendLine(" )")

			End With

			objRecordset = objCaixaProc.LoadSqlRecordset(mensagemSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
			' More than one loaded row means those cash numbers link to more than one CaixaProc
			' row; a single row passes.
			If Not objRecordset.EOF AndAlso objRecordset.RecordCount > 1 Then

				processosCaixaSql.Clear()
				mensagemSql.Clear()

				' Read before MoveFirst, so this is the cash number of the first record loaded;
				' both builders are reused to hold the message parts.
				processosCaixaSql.Append(objRecordset.Fields("NumCx_CxProc").Value)

				objRecordset.MoveFirst()

				While Not objRecordset.EOF
					' One line per loaded row, so a process with several rows is listed more than
					' once.
					mensagemSql.Append("Processo Nº: ").AppendLine(objRecordset.Fields("NumProc_CxProc").Value)
					objRecordset.MoveNext()
				End While

				mensagem = "Não será possível alterar a 'Data de Pagamento' e/ou 'Banco' e/ou 'Conta' do registro, pois os processos listados abaixo estão vinculados a um único adiantamento de caixa de obra (" & processosCaixaSql.ToString & ")." & vbCrLf & mensagemSql.ToString
				Return False
			End If


			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

#End Region


End Class
#End Region
