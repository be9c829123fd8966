' Maps one receivables row to ADO commands and string-typed column access on top of
' SqlClientEntity. The s_ properties expose typed columns as text, with an empty string standing
' for a database null in both directions. Insert and update commands share the parameter list
' built by CreateParameters, and delete uses only the six key parameters. Where, Aggregate and
' Joins are created on first use and cached. Item moves the row cursor, and ValidaDadosNotNull
' gathers every missing required field into a single exception.
Option Strict Off
Option Explicit On

Imports UAUADODB

Imports System.Text
Imports Talledex.UAU.DAL


	
Partial Public MustInherit Class _ContasReceber
	Inherits SqlClientEntity
	
#Region "Data Properties"
	
	''' <summary>
	''' The getter returns an empty string for a null column and otherwise formats the stored byte
	''' as text. The setter works the other way: an empty value nulls the column, and any other
	''' value is parsed back into the typed TipoSeguro_prc property.
	''' </summary>
	Public Overridable Property s_TipoSeguro_prc() As String
		Get
			If Me.IsColumnNull("TipoSeguro_prc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull("TipoSeguro_prc")
			Else
				Me.TipoSeguro_prc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Follows the same empty-means-null convention, converting between the boolean column and its
	''' text form.
	''' </summary>
	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_prc() As String
		Get
			If Me.IsColumnNull("CobrarJurosProRataPrimeiroMes_prc") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull("CobrarJurosProRataPrimeiroMes_prc")
			Else
				Me.CobrarJurosProRataPrimeiroMes_prc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Follows the same empty-means-null convention for a text column, so an empty string can never
	''' be stored here; it always becomes null.
	''' </summary>
	Public Overridable Property s_CapDescontoCondicional_prc() As String
		Get
			If Me.IsColumnNull("CapDescontoCondicional_prc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull("CapDescontoCondicional_prc")
			Else
				Me.CapDescontoCondicional_prc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Follows the same empty-means-null convention for an integer column; a value of 0 is stored
	''' as 0, and only the empty string becomes null.
	''' </summary>
	Public Overridable Property s_NumMdrPreferencial_prc() As String
		Get
			If Me.IsColumnNull("NumMdrPreferencial_prc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull("NumMdrPreferencial_prc")
			Else
				Me.NumMdrPreferencial_prc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
#End Region	
	
#Region "Where Clause"
	''' <summary>
	''' Builds the clause once, bound to this entity, and returns that same instance on later calls,
	''' so conditions added through it accumulate.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
#End Region	
	
#Region "Aggregate Clause"
	''' <summary>
	''' Created lazily and cached in the same way as Where, so aggregate settings persist across
	''' calls.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
#End Region	
	
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim fields As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder
		Dim p As Parameter
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' Parameters must be appended before the loop, because the column list and the positional
		' ? placeholders are both derived from them in append order.
		CreateParameters(cmd)
		For Each p In cmd.Parameters
			fields.Append("[")
			' The column name comes from the parameter name with any @ removed, so each parameter
			' name must match its column name.
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With two parameters @NumParc_Prc and
		' @Tipo_Prc, the result is ([NumParc_Prc],[Tipo_Prc]) VALUES (?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			fields.ToString(0, fields.Length - 1), _
			values.ToString(0, values.Length - 1))
		Return cmd
	End Function
	
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Reuses the full insert parameter set, so GetSQLUpdate receives every column, including
		' the key columns.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sql As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		
		' Only the six key columns are bound here. They are the same six names that
		' GetPrimaryKeyFields returns, though in a different order.
		cmd.Parameters.Append(Parameters.NumParc_Prc)
		cmd.Parameters.Append(Parameters.Tipo_Prc)
		cmd.Parameters.Append(Parameters.NumParcGer_Prc)
		cmd.Parameters.Append(Parameters.Empresa_prc)
		cmd.Parameters.Append(Parameters.Obra_Prc)
		cmd.Parameters.Append(Parameters.NumVend_prc)
		
		' The text from CriaDeclaracaoParametros comes first, and the DELETE statement is appended
		' after it in the same command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	
	
	''' <summary>
	''' Append order is significant: insert builds its column list and positional placeholders from
	''' this sequence, so adding a column means adding its parameter here in the matching position.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.NumParc_Prc)
		cmd.Parameters.Append(Parameters.Tipo_Prc)
		cmd.Parameters.Append(Parameters.NumParcGer_Prc)
		cmd.Parameters.Append(Parameters.Empresa_prc)
		cmd.Parameters.Append(Parameters.Obra_Prc)
		cmd.Parameters.Append(Parameters.NumVend_prc)
		cmd.Parameters.Append(Parameters.Data_Prc)
		cmd.Parameters.Append(Parameters.Valor_Prc)
		cmd.Parameters.Append(Parameters.Status_Prc)
		cmd.Parameters.Append(Parameters.EmBanco_Prc)
		cmd.Parameters.Append(Parameters.Origem_Prc)
		cmd.Parameters.Append(Parameters.Cliente_Prc)
		cmd.Parameters.Append(Parameters.DataPror_Prc)
		cmd.Parameters.Append(Parameters.JurosParc_Prc)
		cmd.Parameters.Append(Parameters.ComoParc_Prc)
		cmd.Parameters.Append(Parameters.IdxReaj_Prc)
		cmd.Parameters.Append(Parameters.AmortParc_Prc)
		cmd.Parameters.Append(Parameters.BegEndParc_Prc)
		cmd.Parameters.Append(Parameters.DtIdxParc_Prc)
		cmd.Parameters.Append(Parameters.DtJurParc_Prc)
		cmd.Parameters.Append(Parameters.Cap_Prc)
		cmd.Parameters.Append(Parameters.TotParc_Prc)
		cmd.Parameters.Append(Parameters.DtParc_Prc)
		cmd.Parameters.Append(Parameters.ValorResiduo_Prc)
		cmd.Parameters.Append(Parameters.GrupoIdx_Prc)
		cmd.Parameters.Append(Parameters.GrupoParc_Prc)
		cmd.Parameters.Append(Parameters.StatusCbr_Prc)
		cmd.Parameters.Append(Parameters.CapCorrecaoAtr_Prc)
		cmd.Parameters.Append(Parameters.CapJuros_Prc)
		cmd.Parameters.Append(Parameters.CapCorrecao_Prc)
		cmd.Parameters.Append(Parameters.CapMulta_Prc)
		cmd.Parameters.Append(Parameters.CapJurosAtr_Prc)
		cmd.Parameters.Append(Parameters.CapAcrescimo_Prc)
		cmd.Parameters.Append(Parameters.CapDesconto_Prc)
		cmd.Parameters.Append(Parameters.Anexos_Prc)
		cmd.Parameters.Append(Parameters.CapDescontoAntec_Prc)
		cmd.Parameters.Append(Parameters.CapTaxaBol_prc)
		cmd.Parameters.Append(Parameters.ValorTaxaBol_prc)
		cmd.Parameters.Append(Parameters.NumCtp_prc)
		cmd.Parameters.Append(Parameters.OrigemCusta_prc)
		cmd.Parameters.Append(Parameters.CobrarMulta_prc)
		cmd.Parameters.Append(Parameters.CobrarJurosAtr_prc)
		cmd.Parameters.Append(Parameters.CobrarTxAdm_prc)
		cmd.Parameters.Append(Parameters.CobrarImposto_prc)
		cmd.Parameters.Append(Parameters.CobrarCorrecao_prc)
		cmd.Parameters.Append(Parameters.CobrarCPMF_prc)
		cmd.Parameters.Append(Parameters.RepassarLocador_prc)
		cmd.Parameters.Append(Parameters.ValDescontoCusta_prc)
		cmd.Parameters.Append(Parameters.CapDescontoCusta_prc)
		cmd.Parameters.Append(Parameters.ValDescontoImposto_prc)
		cmd.Parameters.Append(Parameters.TotParcGrupo_prc)
		cmd.Parameters.Append(Parameters.DataCad_Prc)
		cmd.Parameters.Append(Parameters.DtJurosComJuros_Prc)
		cmd.Parameters.Append(Parameters.Obs_Prc)
		cmd.Parameters.Append(Parameters.DataIniPeriodoAluguel_prc)
		cmd.Parameters.Append(Parameters.CapRepasse_Prc)
		cmd.Parameters.Append(Parameters.NumeroBanco_prc)
		cmd.Parameters.Append(Parameters.ContaBanco_prc)
		cmd.Parameters.Append(Parameters.NumPcb_prc)
		cmd.Parameters.Append(Parameters.DataSegJuros_prc)
		cmd.Parameters.Append(Parameters.PorcSegJuros_prc)
		cmd.Parameters.Append(Parameters.CarenciaAtraso_prc)
		cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_prc)
		cmd.Parameters.Append(Parameters.CobrarJurosProRata_prc)
		cmd.Parameters.Append(Parameters.TipoSeguro_prc)
		cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_prc)
		cmd.Parameters.Append(Parameters.CapDescontoCondicional_prc)
		cmd.Parameters.Append(Parameters.NumMdrPreferencial_prc)
	End Sub

	''' <summary>
	''' Lists the six columns that identify a row. Any change here must be kept in line with the
	''' parameters appended in GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_prc", "NumParcGer_Prc", "NumParc_Prc", "NumVend_prc", "Obra_Prc", "Tipo_Prc"}
	End Function
	
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		
		' An index at or beyond RowCount moves to the last row.
		If Index >= Me.RowCount Then
            Rewind()
			' The loop runs RowCount - 1 steps. With RowCount 5 and Index 7, it makes four
			' MoveNext calls and lands on row 4. With RowCount 0, the loop does not run, and only
			' Rewind happens.
			For i = 0 To Me.RowCount - 2
				MoveNext()
			Next
			Exit Sub
		End If
		
		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then
            Rewind()
			Exit Sub
		End If
		
        Rewind()
		' Each call starts again from the first row, so with Index 2 the loop makes two MoveNext
		' calls, and the cost grows with the index.
		For i = 0 To Index - 1
			MoveNext()
		Next
	End Sub
	
#Region "Joins"	
	
	
	''' <summary>
	''' Joins basead on the relationships in your database.
	''' Use this section to achieve your joins.
	''' </summary>	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only when the proxy is first created, so the query is linked to a
			' single proxy instance.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
#End Region	
	
	Private Sub ValidaDados(ByVal objContasReceberInfo As ContasReceberInfo)
		Try
			
			ValidaDadosNotNull(objContasReceberInfo)
			
		Catch ex As Exception
			' A bare Throw rethrows the original exception with its stack trace, so callers see
			' the failure raised by ValidaDadosNotNull unchanged.
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Empresa_prc As Short, ByVal NumParcGer_Prc As Integer, ByVal NumParc_Prc As Integer, ByVal NumVend_prc As Integer, ByVal Obra_Prc As String, ByVal Tipo_Prc As String)
		
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objContasReceberInfo As ContasReceberInfo)
		' Field names are collected, each followed by a comma. For example, a missing Tipo_Prc and
		' Obra_Prc give "Tipo_Prc,Obra_Prc,", so every missing field is reported in a single
		' exception.
		Dim CmpInvalidos As String = ""
		Try
			
			If (objContasReceberInfo.Tipo_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "Tipo_Prc" & ","
			End If
			
			If (objContasReceberInfo.Obra_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "Obra_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapCorrecaoAtr_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapCorrecaoAtr_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapJuros_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapJuros_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapCorrecao_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapCorrecao_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapMulta_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapMulta_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapJurosAtr_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapJurosAtr_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapAcrescimo_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapAcrescimo_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapDesconto_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapDesconto_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapDescontoAntec_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapDescontoAntec_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapDescontoCusta_prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapDescontoCusta_prc" & ","
			End If
			
			' DataCad_Prc is checked against this literal rather than against Nothing; a match
			' marks the field as invalid.
			If (objContasReceberInfo.DataCad_Prc = "#12:00:00 AM#") Then
				CmpInvalidos = CmpInvalidos & "DataCad_Prc" & ","
			End If
			
			If (objContasReceberInfo.CapRepasse_Prc Is Nothing) Then
				CmpInvalidos = CmpInvalidos & "CapRepasse_Prc" & ","
			End If
			
			' The exception is raised only when at least one field was collected, and the
			' accumulated list is passed as its second argument.
			If (CmpInvalidos <> "") Then
				Throw New ExceptionValoresInvalidos("", CmpInvalidos)
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	
End Class
