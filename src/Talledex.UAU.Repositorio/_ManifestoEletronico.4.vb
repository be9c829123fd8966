' Exposes the trailer-vehicle columns of the electronic manifest record as strings, builds the ADO
' insert, update and delete commands for its table, moves to a row by index, and checks required
' fields before saving. CreateParameters appends every column parameter in one fixed order. The
' insert command turns that same order into its column list and positional placeholders, and the
' update text is built from the same collection. Delete uses only the two key parameters and the
' primary-key condition. Where, Aggregate and Joins are created on first access and then reused
' for the life of the entity.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.DynamicQuery.ComparisonExtensionMethods
Imports Talledex.UAU.DAL.SqlClientEntity

Partial Public MustInherit Class _ManifestoEletronico
	Inherits SqlClientEntity

#Region "Fields Methods"
#Region "String Properties Methods"

	''' <summary>
	''' Each string property maps the empty string to a database null and back: the getter returns
	''' String.Empty for a null column, and the setter writes null for empty input or otherwise
	''' converts the text and assigns it through the typed property. Setting "" and then reading
	''' returns "".
	''' </summary>
	Public Overridable Property s_TaraVeiculoReboque_me As String
		Get
			If IsColumnNull("TaraVeiculoReboque_me") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.TaraVeiculoReboque_me, "TaraVeiculoReboque_me"))
			End If
		End Get
		Set(ByVal value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column rather than going through the conversion.
			If String.Empty = value Then
				SetColumnNull("TaraVeiculoReboque_me")
			Else
				TaraVeiculoReboque_me = SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CapacidadeKGVeiculoReboque_me As String
		Get
			If IsColumnNull("CapacidadeKGVeiculoReboque_me") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.CapacidadeKGVeiculoReboque_me, "CapacidadeKGVeiculoReboque_me"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("CapacidadeKGVeiculoReboque_me")
			Else
				CapacidadeKGVeiculoReboque_me = SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CapacidadeM3VeiculoReboque_me As String
		Get
			If IsColumnNull("CapacidadeM3VeiculoReboque_me") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.CapacidadeM3VeiculoReboque_me, "CapacidadeM3VeiculoReboque_me"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("CapacidadeM3VeiculoReboque_me")
			Else
				CapacidadeM3VeiculoReboque_me = SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' The UF and body-type columns go through the string conversion helpers, not the integer ones
	''' used for tare and capacities.
	''' </summary>
	Public Overridable Property s_UFVeiculoReboque_me As String
		Get
			If IsColumnNull("UFVeiculoReboque_me") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.UFVeiculoReboque_me, "UFVeiculoReboque_me"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("UFVeiculoReboque_me")
			Else
				UFVeiculoReboque_me = SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_TipoCarroceriaReboque_me As String
		Get
			If IsColumnNull("TipoCarroceriaReboque_me") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.TipoCarroceriaReboque_me, "TipoCarroceriaReboque_me"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("TipoCarroceriaReboque_me")
			Else
				TipoCarroceriaReboque_me = SetStringAsString(value)
			End If
		End Set
	End Property
#End Region
#End Region
	''' <summary>
	''' Created lazily and kept in _whereClause, so every later call returns the same instance bound
	''' to this entity, and whatever it holds persists between calls.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' The insert column list is derived from the parameters rather than written out, so it always
	''' matches CreateParameters in both content and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim Command As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim Cols As New Text.StringBuilder
		Dim Values As New Text.StringBuilder

		Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(Command)
		Dim p As UAUADODB.Parameter
		' Each parameter adds a bracketed column name with every "@" removed and one "?"
		' placeholder. For example, @Empresa_me and @Num_me produce "[Empresa_me],[Num_me]" and
		' "?,?". The placeholders are positional, so values bind in parameter order.
		For Each p In Command.Parameters
			Cols.Append("[")
			Cols.Append(p.Name.Replace("@", ""))
			Cols.Append("],")
			Values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This relies on at least one parameter
		' being present; with none, the length would be -1 and the call would throw.
		Command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Cols.ToString(0, Cols.Length - 1), Values.ToString(0, Values.Length - 1))
		Return Command
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim Command As UAUADODB.Command = New UAUADODB.CommandClass()

		Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(Command)

		' The update text is produced from the same full parameter collection used for insert, so
		' the key and non-key columns both come from CreateParameters.
		Command.CommandText = GetSQLUpdate(Command.Parameters)
		Return Command
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim Builder As New System.Text.StringBuilder
		Dim Command As UAUADODB.Command = New UAUADODB.CommandClass()
		Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the key parameters are appended, in the same order as GetPrimaryKeyFields. The text
		' produced from them by CriaDeclaracaoParametros comes first, and the DELETE statement is
		' concatenated after it.
		Command.Parameters.Append(Parameters.Empresa_me)
		Command.Parameters.Append(Parameters.Num_me)
		Command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Command)

		Command.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
		Return Command
	End Function

	''' <summary>
	''' The append order here sets both the insert column order and the placeholder binding order. A
	''' new column must be added here as well, or insert and update will leave it out. The first two
	''' entries are the primary-key columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_me)
		cmd.Parameters.Append(Parameters.Num_me)
		cmd.Parameters.Append(Parameters.NumMDFe_me)
		cmd.Parameters.Append(Parameters.DataEmis_me)
		cmd.Parameters.Append(Parameters.DataViagem_me)
		cmd.Parameters.Append(Parameters.NumMnf_me)
		cmd.Parameters.Append(Parameters.Serie_me)
		cmd.Parameters.Append(Parameters.TipoEmitente_me)
		cmd.Parameters.Append(Parameters.TipoTransportador_me)
		cmd.Parameters.Append(Parameters.UFDescarregamento_me)
		cmd.Parameters.Append(Parameters.CodNacaoDescarregamento_me)
		cmd.Parameters.Append(Parameters.UFEmitente_me)
		cmd.Parameters.Append(Parameters.CodNacaoEmitente_me)
		cmd.Parameters.Append(Parameters.NumBrrLogBrr_me)
		cmd.Parameters.Append(Parameters.NumLogrLogBrr_me)
		cmd.Parameters.Append(Parameters.NumEnd_me)
		cmd.Parameters.Append(Parameters.Compl_me)
		cmd.Parameters.Append(Parameters.CNPJ_me)
		cmd.Parameters.Append(Parameters.TipoPes_me)
		cmd.Parameters.Append(Parameters.InscrEst_me)
		cmd.Parameters.Append(Parameters.RNTRC_me)
		cmd.Parameters.Append(Parameters.CodAgendPorto_me)
		cmd.Parameters.Append(Parameters.CodigoInternoVeiculo_me)
		cmd.Parameters.Append(Parameters.PlacaVeiculo_me)
		cmd.Parameters.Append(Parameters.RenavanVeiculo_me)
		cmd.Parameters.Append(Parameters.TaraVeiculo_me)
		cmd.Parameters.Append(Parameters.CapacidadeKGVeiculo_me)
		cmd.Parameters.Append(Parameters.CapacidadeM3Veiculo_me)
		cmd.Parameters.Append(Parameters.TipoCarroceria_me)
		cmd.Parameters.Append(Parameters.TipoRodado_me)
		cmd.Parameters.Append(Parameters.ProprietarioNaoEhEmitente_me)
		cmd.Parameters.Append(Parameters.RNTRCProprietario_me)
		cmd.Parameters.Append(Parameters.TipoProprietario_me)
		cmd.Parameters.Append(Parameters.CodPesProprietario_me)
		cmd.Parameters.Append(Parameters.ChaveMDFe_me)
		cmd.Parameters.Append(Parameters.Situacao_me)
		cmd.Parameters.Append(Parameters.TotalNFe_me)
		cmd.Parameters.Append(Parameters.ValorTotalMDFe_me)
		cmd.Parameters.Append(Parameters.CodigoUnidadeMedida_me)
		cmd.Parameters.Append(Parameters.PesoTotalCarga_me)
		cmd.Parameters.Append(Parameters.InfoAdicionaisFisco_me)
		cmd.Parameters.Append(Parameters.InfoAdicionaisContribuinte_me)
		cmd.Parameters.Append(Parameters.XML_me)
		cmd.Parameters.Append(Parameters.DataCadastro_me)
		cmd.Parameters.Append(Parameters.UsrCad_me)
		cmd.Parameters.Append(Parameters.IdRegistro_me)
		cmd.Parameters.Append(Parameters.CodigoOrgaoRecepcao_me)
		cmd.Parameters.Append(Parameters.TipoAmbiente_me)
		cmd.Parameters.Append(Parameters.TipoEvento_me)
		cmd.Parameters.Append(Parameters.ReciboEntrega_me)
		cmd.Parameters.Append(Parameters.ObsMDFe_me)
		cmd.Parameters.Append(Parameters.NumLote_me)
		cmd.Parameters.Append(Parameters.UFVeiculo_me)
		cmd.Parameters.Append(Parameters.CodNacaoVeiculo_me)
		cmd.Parameters.Append(Parameters.JustificativaCancelamento_me)
		cmd.Parameters.Append(Parameters.ReciboEntregaEvento_me)
		cmd.Parameters.Append(Parameters.UFCarregamento_me)
		cmd.Parameters.Append(Parameters.CodNacaoCarregamento_me)
		cmd.Parameters.Append(Parameters.ProtocoloAutorizacao_me)
		cmd.Parameters.Append(Parameters.CategoriaCombVeicular_me)
		cmd.Parameters.Append(Parameters.CodigoInternoVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.PlacaVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.RenavanVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.TaraVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.CapacidadeKGVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.CapacidadeM3VeiculoReboque_me)
		cmd.Parameters.Append(Parameters.UFVeiculoReboque_me)
		cmd.Parameters.Append(Parameters.TipoCarroceriaReboque_me)
	End Sub


	''' <summary>
	''' These names match the two parameters the delete command appends, Empresa_me and Num_me.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_me", "Num_me"}
	End Function
	''' <summary>
	''' Positions the current row by rewinding and then calling MoveNext, so each call costs up to
	''' Index moves. With RowCount 5, Index 3 rewinds and moves three times to zero-based row 3.
	''' Index 7 makes four moves to the last row. Index 0 or below stays on the first row. With
	''' RowCount 0, only Rewind runs because the loop range is empty.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or beyond RowCount makes RowCount - 1 moves from the first row.
		If Index >= RowCount Then
			Rewind()
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub
	''' <summary>
	''' The first access creates the proxy and registers it once with Query.SetJoins. Later accesses
	''' return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	''' <summary>
	''' The catch rethrows with a bare Throw, which keeps the original stack trace, so any exception
	''' from ValidaDadosNotNull reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)
		Try
			ValidaDadosNotNull(objManifestoEletronicoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

    Private Sub ValidaDELETE(ByVal Empresa_me As Int16, ByVal Num_me As Int32)
    End Sub

    ''' <summary>
    ''' Checks every required field before reporting anything, so a single exception names all the
    ''' missing fields at once instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)
        Dim strMessage As String = ""
        Try
            ' Reference fields count as missing when they are Nothing. An empty string passes this
            ' check.
            If objManifestoEletronicoInfo.NumMDFe_me Is Nothing Then strMessage += "NumMDFe_me,"
            If objManifestoEletronicoInfo.DataEmis_me = "#12:00:00 AM#" Then strMessage += "DataEmis_me,"
            If objManifestoEletronicoInfo.Serie_me Is Nothing Then strMessage += "Serie_me,"
            If objManifestoEletronicoInfo.UFDescarregamento_me Is Nothing Then strMessage += "UFDescarregamento_me,"
            If objManifestoEletronicoInfo.CodNacaoDescarregamento_me Is Nothing Then strMessage += "CodNacaoDescarregamento_me,"
            If objManifestoEletronicoInfo.UFEmitente_me Is Nothing Then strMessage += "UFEmitente_me,"
            If objManifestoEletronicoInfo.CodNacaoEmitente_me Is Nothing Then strMessage += "CodNacaoEmitente_me,"
            If objManifestoEletronicoInfo.CNPJ_me Is Nothing Then strMessage += "CNPJ_me,"
            If objManifestoEletronicoInfo.InscrEst_me Is Nothing Then strMessage += "InscrEst_me,"
            If objManifestoEletronicoInfo.PlacaVeiculo_me Is Nothing Then strMessage += "PlacaVeiculo_me,"
            If objManifestoEletronicoInfo.TipoCarroceria_me Is Nothing Then strMessage += "TipoCarroceria_me,"
            If objManifestoEletronicoInfo.TipoRodado_me Is Nothing Then strMessage += "TipoRodado_me,"
            If objManifestoEletronicoInfo.ChaveMDFe_me Is Nothing Then strMessage += "ChaveMDFe_me,"
            If objManifestoEletronicoInfo.CodigoUnidadeMedida_me Is Nothing Then strMessage += "CodigoUnidadeMedida_me,"
            If objManifestoEletronicoInfo.XML_me Is Nothing Then strMessage += "XML_me,"
            If objManifestoEletronicoInfo.DataCadastro_me = "#12:00:00 AM#" Then strMessage += "DataCadastro_me,"
            If objManifestoEletronicoInfo.UsrCad_me Is Nothing Then strMessage += "UsrCad_me,"
            If objManifestoEletronicoInfo.UFVeiculo_me Is Nothing Then strMessage += "UFVeiculo_me,"
            If objManifestoEletronicoInfo.CodNacaoVeiculo_me Is Nothing Then strMessage += "CodNacaoVeiculo_me,"
            If objManifestoEletronicoInfo.UFCarregamento_me Is Nothing Then strMessage += "UFCarregamento_me,"
            If objManifestoEletronicoInfo.CodNacaoCarregamento_me Is Nothing Then strMessage += "CodNacaoCarregamento_me,"
            ' The message is the comma-separated list with its trailing comma kept. For example, a
            ' missing NumMDFe_me and Serie_me give "NumMDFe_me,Serie_me,". If nothing is missing,
            ' no exception is thrown.
            If strMessage <> "" Then Throw New ExceptionValoresInvalidos(String.Empty, strMessage)
        Catch ex As Exception
            ' A bare Throw rethrows the validation exception, or any other failure, with its stack
            ' trace intact.
            Throw
        End Try
    End Sub

End Class
