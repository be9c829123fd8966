' Adds text views of the entity's columns, lazily created query helpers, and the ADO command
' builders for insert, update and delete to this partial entity class. Each s_ property turns a
' null column into an empty string and converts between text and the typed property in both
' directions. Insert and update share CreateParameters, which appends one parameter per column
' with the four key columns first. The insert text is built from those parameter names, so the
' column list and the positional placeholders follow the same order. Delete binds only the key
' parameters. Item moves the cursor by rewinding and stepping forward, and ValidaDadosNotNull
' gathers every failing field before it throws once.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _PropostaParcela
	Inherits SqlClientEntity

	''' <summary>
	''' Instance passed as the first argument to every GetField call in the getters below, together
	''' with the matching ColumnNames entry.
	''' </summary>
	Private fields As New MyFields()

#Region " String Properties "
	''' <summary>
	''' Every s_ property in this region follows one pattern: a null column reads as String.Empty,
	''' and writing an empty string stores a column null instead of a converted value. Actual
	''' storage goes through the typed property of the same name, so text writes take the same path
	''' as typed writes.
	''' </summary>
	Public Overridable Property s_AmortParc_ppar As String
		Get
			' The null check comes first, so a null column returns String.Empty without ever
			' reaching the conversion helper.
			If Me.IsColumnNull(ColumnNames.AmortParc_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.AmortParc_ppar, ColumnNames.AmortParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			' VB's string = operator treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column. Exit Property keeps the empty text from reaching
			' SetByteAsString.
			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.AmortParc_ppar)
				Exit Property
			End If

			' Non-empty text is converted by SetByteAsString and then stored through the typed
			' AmortParc_ppar property.
			Me.AmortParc_ppar = SetByteAsString(val)
		End Set
	End Property

	''' <summary>
	''' BeginEndParc_ppar is also Byte-backed and uses the same pair of Byte helpers.
	''' </summary>
	Public Overridable Property s_BeginEndParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.BeginEndParc_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.BeginEndParc_ppar, ColumnNames.BeginEndParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.BeginEndParc_ppar)
				Exit Property
			End If

			Me.BeginEndParc_ppar = SetByteAsString(val)
		End Set
	End Property

	''' <summary>
	''' DateTime-backed columns (DataIdxParc, DataJurParc, DataParc, DataIniPeriodoAluguel,
	''' DataSegJuros) use GetDateTimeAsString and SetDateTimeAsString but keep the same
	''' null-to-empty rule.
	''' </summary>
	Public Overridable Property s_DataIdxParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DataIdxParc_ppar) Then
				Return String.Empty
			End If

			Return GetDateTimeAsString(GetField(fields.DataIdxParc_ppar, ColumnNames.DataIdxParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DataIdxParc_ppar)
				Exit Property
			End If

			Me.DataIdxParc_ppar = SetDateTimeAsString(val)
		End Set
	End Property

	Public Overridable Property s_DataJurParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DataJurParc_ppar) Then
				Return String.Empty
			End If

			Return GetDateTimeAsString(GetField(fields.DataJurParc_ppar, ColumnNames.DataJurParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DataJurParc_ppar)
				Exit Property
			End If

			Me.DataJurParc_ppar = SetDateTimeAsString(val)
		End Set
	End Property

	''' <summary>
	''' Short-backed columns (TotParc, GrupoIdx, GrupoParc, TotParcGrupo, CarenciaAtraso,
	''' CarenciaAtrasoCorrecao, CobrarJurosProRata) go through the Short helpers.
	''' </summary>
	Public Overridable Property s_TotParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.TotParc_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.TotParc_ppar, ColumnNames.TotParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.TotParc_ppar)
				Exit Property
			End If

			Me.TotParc_ppar = SetShortAsString(val)
		End Set
	End Property

	Public Overridable Property s_DataParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DataParc_ppar) Then
				Return String.Empty
			End If

			Return GetDateTimeAsString(GetField(fields.DataParc_ppar, ColumnNames.DataParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DataParc_ppar)
				Exit Property
			End If

			Me.DataParc_ppar = SetDateTimeAsString(val)
		End Set
	End Property

	Public Overridable Property s_GrupoIdx_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoIdx_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.GrupoIdx_ppar, ColumnNames.GrupoIdx_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.GrupoIdx_ppar)
				Exit Property
			End If

			Me.GrupoIdx_ppar = SetShortAsString(val)
		End Set
	End Property

	Public Overridable Property s_GrupoParc_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoParc_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.GrupoParc_ppar, ColumnNames.GrupoParc_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.GrupoParc_ppar)
				Exit Property
			End If

			Me.GrupoParc_ppar = SetShortAsString(val)
		End Set
	End Property

	''' <summary>
	''' CobrarMulta, CobrarJurosAtr, CobrarImposto, CobrarCPMF, DtJurosComJuros and CobrarTaxaAdm
	''' are Byte-backed, like AmortParc.
	''' </summary>
	Public Overridable Property s_CobrarMulta_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarMulta_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.CobrarMulta_ppar, ColumnNames.CobrarMulta_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarMulta_ppar)
				Exit Property
			End If

			Me.CobrarMulta_ppar = SetByteAsString(val)
		End Set
	End Property

	Public Overridable Property s_CobrarJurosAtr_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarJurosAtr_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.CobrarJurosAtr_ppar, ColumnNames.CobrarJurosAtr_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarJurosAtr_ppar)
				Exit Property
			End If

			Me.CobrarJurosAtr_ppar = SetByteAsString(val)
		End Set
	End Property

	Public Overridable Property s_CobrarImposto_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarImposto_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.CobrarImposto_ppar, ColumnNames.CobrarImposto_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarImposto_ppar)
				Exit Property
			End If

			Me.CobrarImposto_ppar = SetByteAsString(val)
		End Set
	End Property

	Public Overridable Property s_CobrarCPMF_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarCPMF_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.CobrarCPMF_ppar, ColumnNames.CobrarCPMF_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarCPMF_ppar)
				Exit Property
			End If

			Me.CobrarCPMF_ppar = SetByteAsString(val)
		End Set
	End Property

	Public Overridable Property s_TotParcGrupo_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.TotParcGrupo_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.TotParcGrupo_ppar, ColumnNames.TotParcGrupo_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.TotParcGrupo_ppar)
				Exit Property
			End If

			Me.TotParcGrupo_ppar = SetShortAsString(val)
		End Set
	End Property

	Public Overridable Property s_DtJurosComJuros_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DtJurosComJuros_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.DtJurosComJuros_ppar, ColumnNames.DtJurosComJuros_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DtJurosComJuros_ppar)
				Exit Property
			End If

			Me.DtJurosComJuros_ppar = SetByteAsString(val)
		End Set
	End Property

	Public Overridable Property s_DataIniPeriodoAluguel_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DataIniPeriodoAluguel_ppar) Then
				Return String.Empty
			End If

			Return GetDateTimeAsString(GetField(fields.DataIniPeriodoAluguel_ppar, ColumnNames.DataIniPeriodoAluguel_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DataIniPeriodoAluguel_ppar)
				Exit Property
			End If

			Me.DataIniPeriodoAluguel_ppar = SetDateTimeAsString(val)
		End Set
	End Property

	Public Overridable Property s_DataSegJuros_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.DataSegJuros_ppar) Then
				Return String.Empty
			End If

			Return GetDateTimeAsString(GetField(fields.DataSegJuros_ppar, ColumnNames.DataSegJuros_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.DataSegJuros_ppar)
				Exit Property
			End If

			Me.DataSegJuros_ppar = SetDateTimeAsString(val)
		End Set
	End Property

	''' <summary>
	''' PorcSegJuros_ppar is the only Double-backed column in this region.
	''' </summary>
	Public Overridable Property s_PorcSegJuros_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcSegJuros_ppar) Then
				Return String.Empty
			End If

			Return GetDoubleAsString(GetField(fields.PorcSegJuros_ppar, ColumnNames.PorcSegJuros_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.PorcSegJuros_ppar)
				Exit Property
			End If

			Me.PorcSegJuros_ppar = SetDoubleAsString(val)
		End Set
	End Property

	Public Overridable Property s_CarenciaAtraso_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CarenciaAtraso_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.CarenciaAtraso_ppar, ColumnNames.CarenciaAtraso_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CarenciaAtraso_ppar)
				Exit Property
			End If

			Me.CarenciaAtraso_ppar = SetShortAsString(val)
		End Set
	End Property

	Public Overridable Property s_CarenciaAtrasoCorrecao_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_ppar, ColumnNames.CarenciaAtrasoCorrecao_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_ppar)
				Exit Property
			End If

			Me.CarenciaAtrasoCorrecao_ppar = SetShortAsString(val)
		End Set
	End Property

	Public Overridable Property s_CobrarJurosProRata_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarJurosProRata_ppar) Then
				Return String.Empty
			End If

			Return GetShortAsString(GetField(fields.CobrarJurosProRata_ppar, ColumnNames.CobrarJurosProRata_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarJurosProRata_ppar)
				Exit Property
			End If

			Me.CobrarJurosProRata_ppar = SetShortAsString(val)
		End Set
	End Property

	''' <summary>
	''' This is the only Boolean-backed column here. Unlike the other Cobrar columns, its text goes
	''' through the Boolean helpers, not the Byte or Short ones.
	''' </summary>
	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_ppar) Then
				Return String.Empty
			End If

			Return GetBooleanAsString(GetField(fields.CobrarJurosProRataPrimeiroMes_ppar, ColumnNames.CobrarJurosProRataPrimeiroMes_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_ppar)
				Exit Property
			End If

			Me.CobrarJurosProRataPrimeiroMes_ppar = SetBooleanAsString(val)
		End Set
	End Property

	Public Overridable Property s_CobrarTaxaAdm_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarTaxaAdm_ppar) Then
				Return String.Empty
			End If

			Return GetByteAsString(GetField(fields.CobrarTaxaAdm_ppar, ColumnNames.CobrarTaxaAdm_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.CobrarTaxaAdm_ppar)
				Exit Property
			End If

			Me.CobrarTaxaAdm_ppar = SetByteAsString(val)
		End Set
	End Property

	''' <summary>
	''' NumMdrPreferencial_ppar is the only Integer-backed column in this region.
	''' </summary>
	Public Overridable Property s_NumMdrPreferencial_ppar As String
		Get
			If Me.IsColumnNull(ColumnNames.NumMdrPreferencial_ppar) Then
				Return String.Empty
			End If

			Return GetIntegerAsString(GetField(fields.NumMdrPreferencial_ppar, ColumnNames.NumMdrPreferencial_ppar))
		End Get
		Set(ByVal Value As String)
			Dim val As String = (Value)

			If (String.Empty = val) Then
				SetColumnNull(ColumnNames.NumMdrPreferencial_ppar)
				Exit Property
			End If

			Me.NumMdrPreferencial_ppar = SetIntegerAsString(val)
		End Set
	End Property


#End Region

#Region "Where Clause"
	''' <summary>
	''' The clause is created on first access and then cached. Each later call returns the same
	''' WhereClause bound to this entity, so conditions added through separate calls collect on one
	''' object.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause
#End Region

#Region " Aggregate Clause "
	''' <summary>
	''' This is cached the same way as Where: one AggregateClause per entity instance, created on
	''' first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause
#End Region

	''' <summary>
	''' Builds a parameterized INSERT whose column list is derived from the parameter names. A
	''' column therefore takes part in the insert only if CreateParameters appends it.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim strColumns As New StringBuilder
		Dim strValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Each parameter adds one bracketed column name with the "@" stripped and one "?"
		' placeholder. ADO binds "?" by position, so the column order and the value order match
		' the parameter order.
		For Each param As Parameter In cmd.Parameters()
			strColumns.Append("[")
			strColumns.Append(param.Name.Replace("@", ""))
			strColumns.Append("],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. For example, parameters @NumProp_ppar
		' and @NumParc_ppar give "[NumProp_ppar],[NumParc_ppar]" and "?,?". CreateParameters
		' always appends parameters, so the length is never zero here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same full parameter set as the insert; the base GetSQLUpdate turns that collection
	''' into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the four key parameters. The other columns are not needed to identify the row
	''' being deleted.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumProp_ppar)
		cmd.Parameters.Append(Parameters.NumParc_ppar)
		cmd.Parameters.Append(Parameters.Tipo_pPar)
		cmd.Parameters.Append(Parameters.NumParcGer_ppar)

		' The text from CriaDeclaracaoParametros is placed first, and the DELETE statement is
		' appended after it with &=, so its order must stay the same.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from the base GetWherePrimaryKey, which relies on the key fields
		' that GetPrimaryKeyFields lists.
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Shared by insert and update. It appends the four key columns first, then every other column.
	''' Adding a column here automatically adds it to the generated INSERT column list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumProp_ppar)
		cmd.Parameters.Append(Parameters.NumParc_ppar)
		cmd.Parameters.Append(Parameters.Tipo_pPar)
		cmd.Parameters.Append(Parameters.NumParcGer_ppar)
		cmd.Parameters.Append(Parameters.Data_ppar)
		cmd.Parameters.Append(Parameters.Valor_ppar)
		cmd.Parameters.Append(Parameters.Origem_ppar)
		cmd.Parameters.Append(Parameters.JurosParc_ppar)
		cmd.Parameters.Append(Parameters.CodTv_ppar)
		cmd.Parameters.Append(Parameters.CodIdx_ppar)
		cmd.Parameters.Append(Parameters.AmortParc_ppar)
		cmd.Parameters.Append(Parameters.BeginEndParc_ppar)
		cmd.Parameters.Append(Parameters.DataIdxParc_ppar)
		cmd.Parameters.Append(Parameters.DataJurParc_ppar)
		cmd.Parameters.Append(Parameters.TotParc_ppar)
		cmd.Parameters.Append(Parameters.DataParc_ppar)
		cmd.Parameters.Append(Parameters.GrupoIdx_ppar)
		cmd.Parameters.Append(Parameters.GrupoParc_ppar)
		cmd.Parameters.Append(Parameters.CobrarMulta_ppar)
		cmd.Parameters.Append(Parameters.CobrarJurosAtr_ppar)
		cmd.Parameters.Append(Parameters.CobrarImposto_ppar)
		cmd.Parameters.Append(Parameters.CobrarCPMF_ppar)
		cmd.Parameters.Append(Parameters.TotParcGrupo_ppar)
		cmd.Parameters.Append(Parameters.DtJurosComJuros_ppar)
		cmd.Parameters.Append(Parameters.DataIniPeriodoAluguel_ppar)
		cmd.Parameters.Append(Parameters.DataSegJuros_ppar)
		cmd.Parameters.Append(Parameters.PorcSegJuros_ppar)
		cmd.Parameters.Append(Parameters.CarenciaAtraso_ppar)
		cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_ppar)
		cmd.Parameters.Append(Parameters.CobrarJurosProRata_ppar)
		cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_ppar)
		cmd.Parameters.Append(Parameters.CobrarTaxaAdm_ppar)
		cmd.Parameters.Append(Parameters.NumMdrPreferencial_ppar)


	End Sub

	''' <summary>
	''' Lists the four columns that together identify a row; these are the same four appended alone
	''' by GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.NumParcGer_ppar, ColumnNames.NumParc_ppar, ColumnNames.NumProp_ppar, ColumnNames.Tipo_pPar}

	End Function


	''' <summary>
	''' usar o if ao inves do for, pois o move next usa o foward only cursor, bem veloz
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past the end clamps to the last row. Rewinding and then stepping forward
		' is the only way the cursor moves here; there is never a backward step.
		If Index >= MyBase.RowCount Then
			'vai para o último registro
			MyBase.Rewind()
			Dim i As Integer
			' The loop runs RowCount - 1 times. For example, with RowCount 5 and Index 9, i runs 0
			' to 3, making four moves to zero-based row 4. With RowCount 0, MaxForIndex is -2, so
			' the loop never runs and only Rewind happens.
			Dim MaxForIndex As Integer = MyBase.RowCount - 2

			For i = 0 To MaxForIndex
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			'vai para o primeiro registro
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			Dim i As Integer
			' The loop makes exactly Index moves from the first row. For example, Index 3 gives
			' moves at i = 0, 1, 2, landing on zero-based row 3.
			Dim MaxForIndex As Integer = Index - 1
			For i = 0 To MaxForIndex
				MyBase.MoveNext()
			Next

		End If

	End Sub

#Region " Query Join "
	''' <summary>
	''' On first access the proxy is created and registered with the base Query through SetJoins, so
	''' later calls return the same instance without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (Me._joins Is Nothing) Then
				Me._joins = New JoinsProxy
				MyBase.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy
#End Region

#Region "ValidaDados"
	''' <summary>
	''' This currently runs only the not-null checks. The bare Throw rethrows the original exception
	''' with its stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
		Try
			ValidaDadosNotNull(objPropostaParcelaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumParcGer_ppar As Integer, ByVal NumParc_ppar As Integer, ByVal NumProp_ppar As Integer, ByVal Tipo_pPar As String)
	End Sub
#End Region

#Region "ValidaDadosNotNull"
	''' <summary>
	''' Every check runs before anything is thrown, so one exception names every failing field, not
	''' just the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
		Dim strKeys As String = ""
		Try
			If (objPropostaParcelaInfo.Tipo_pPar Is Nothing) Then
				strKeys &= "Tipo_pPar,"
			End If
			' A date field counts as missing when it equals the value CDate produces from this
			' literal. The same comparison is repeated for DataIdxParc, DataJurParc and DataParc.
			If (objPropostaParcelaInfo.Data_ppar = CDate("#12:00:00 AM#")) Then
				strKeys &= "Data_ppar,"
			End If
			If (objPropostaParcelaInfo.CodTv_ppar Is Nothing) Then
				strKeys &= "CodTv_ppar,"
			End If
			If (objPropostaParcelaInfo.CodIdx_ppar Is Nothing) Then
				strKeys &= "CodIdx_ppar,"
			End If
			If (objPropostaParcelaInfo.DataIdxParc_ppar = CDate("#12:00:00 AM#")) Then
				strKeys &= "DataIdxParc_ppar,"
			End If
			If (objPropostaParcelaInfo.DataJurParc_ppar = CDate("#12:00:00 AM#")) Then
				strKeys &= "DataJurParc_ppar,"
			End If
			If (objPropostaParcelaInfo.DataParc_ppar = CDate("#12:00:00 AM#")) Then
				strKeys &= "DataParc_ppar,"
			End If

			' The message argument is empty, and the field list keeps its trailing comma. For
			' example, a null Tipo_pPar plus a matching DataParc_ppar passes
			' "Tipo_pPar,DataParc_ppar,".
			If strKeys <> "" Then
				Throw New ExceptionValoresInvalidos("", strKeys)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region
End Class
