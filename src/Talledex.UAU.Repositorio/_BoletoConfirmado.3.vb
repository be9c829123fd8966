' Wraps one confirmed-boleto table row for the UAU data layer. It exposes each column as a string
' property where an empty string stands for SQL NULL, and builds the ADO commands that insert,
' update and delete the row. The insert leaves the identity column Num_Bol out of its column list
' and reads its new value back into an output parameter through SCOPE_IDENTITY. CreateParameters
' fixes one parameter order that the insert and update commands share, and the insert relies on
' Num_Bol coming last in that order. Item moves the row cursor by rewinding and stepping forward,
' and ValidaDadosNotNull rejects a row whose DataGera_Bol is unset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Aplicacao.DataConfiguration
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _BoletoConfirmado
	Inherits SqlClientEntity

	''' <summary>
	''' Every s_ property follows the same pattern: a NULL column reads as String.Empty, and any
	''' other value is formatted by the base helper for the column's type. Assigning String.Empty
	''' writes NULL instead of a value, so writing "" and reading it back returns "".
	''' </summary>
	Public Overridable Property s_CedenteRemessa_bol As String
		Get
			If IsColumnNull("CedenteRemessa_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CedenteRemessa_bol, "CedenteRemessa_bol"))
			End If
		End Get
		Set
			' In Visual Basic, = between strings treats Nothing as equal to String.Empty, so
			' assigning Nothing also sets the column to NULL rather than reaching the typed
			' setter.
			If String.Empty = value Then
				SetColumnNull("CedenteRemessa_bol")
			Else
				' A non-empty value goes through SetStringAsString and then the typed
				' CedenteRemessa_bol property, so the column gets a value only through that
				' property.
				Me.CedenteRemessa_bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EnviaPorEmail_bol As String
		Get
			If IsColumnNull("EnviaPorEmail_bol") Then
				Return String.Empty
			Else
				' A Boolean column, so reading and writing go through the base's Boolean/string
				' pair rather than the plain string pair.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("EnviaPorEmail_bol")
			Else
				Me.EnviaPorEmail_bol = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEnvioPorEmail_bol As String
		Get
			If IsColumnNull("DataEnvioPorEmail_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataEnvioPorEmail_bol")
			Else
				Me.DataEnvioPorEmail_bol = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCobranca_bol As String
		Get
			If IsColumnNull("TipoCobranca_bol") Then
				Return String.Empty
			Else
				' TipoCobranca_bol is stored as a Byte. Text assigned here is turned back into
				' that type by SetByteAsString before it reaches the typed property.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_bol, "TipoCobranca_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("TipoCobranca_bol")
			Else
				Me.TipoCobranca_bol = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataReenvioPorEmail_bol As String
		Get
			If IsColumnNull("DataReenvioPorEmail_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataReenvioPorEmail_bol")
			Else
				Me.DataReenvioPorEmail_bol = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaPcb_bol As String
		Get
			If IsColumnNull("EmpresaPcb_bol") Then
				Return String.Empty
			Else
				' EmpresaPcb_bol uses the Short helpers, while NumPcb_bol and Origem_bol below use
				' the Integer pair. The helper must match each column's declared width.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPcb_bol, "EmpresaPcb_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("EmpresaPcb_bol")
			Else
				Me.EmpresaPcb_bol = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPcb_bol As String
		Get
			If IsColumnNull("NumPcb_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_bol, "NumPcb_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumPcb_bol")
			Else
				Me.NumPcb_bol = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_bol As String
		Get
			If IsColumnNull("Origem_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Origem_bol, "Origem_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Origem_bol")
			Else
				Me.Origem_bol = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Agencia_bol As String
		Get
			If IsColumnNull("Agencia_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Agencia_bol, "Agencia_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Agencia_bol")
			Else
				Me.Agencia_bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Convenio_bol As String
		Get
			If IsColumnNull("Convenio_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Convenio_bol, "Convenio_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Convenio_bol")
			Else
				Me.Convenio_bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoInsc_bol As String
		Get
			If IsColumnNull("TipoInsc_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoInsc_bol, "TipoInsc_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("TipoInsc_bol")
			Else
				Me.TipoInsc_bol = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CGC_bol As String
		Get
			If IsColumnNull("CGC_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CGC_bol, "CGC_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CGC_bol")
			Else
				Me.CGC_bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_RegistroOnLine_Bol As String
		Get
			If IsColumnNull("RegistroOnLine_Bol") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("RegistroOnLine_Bol")
			Else
				Me.RegistroOnLine_Bol = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_OrigemBoleto_bol As String
		Get
			If IsColumnNull("OrigemBoleto_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.OrigemBoleto_bol, "OrigemBoleto_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("OrigemBoleto_bol")
			Else
				Me.OrigemBoleto_bol = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_bol As String
		Get
			If IsColumnNull("DataAlt_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_bol, "DataAlt_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataAlt_bol")
			Else
				Me.DataAlt_bol = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ididc_bol As String
		Get
			If IsColumnNull("Ididc_bol") Then
				Return String.Empty
			Else
				' The Ididc_bol, IdUnicoIntermediario_bol and IdUnicoCancelamento_bol columns use
				' the Long helpers.
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Ididc_bol, "Ididc_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Ididc_bol")
			Else
				Me.Ididc_bol = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BoletoBase64_bol As String
		Get
			If IsColumnNull("BoletoBase64_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.BoletoBase64_bol, "BoletoBase64_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("BoletoBase64_bol")
			Else
				Me.BoletoBase64_bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdUnicoIntermediario_bol As String
		Get
			If IsColumnNull("IdUnicoIntermediario_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("IdUnicoIntermediario_bol")
			Else
				Me.IdUnicoIntermediario_bol = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoDeBarras_Bol As String
		Get
			If IsColumnNull("CodigoDeBarras_Bol") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodigoDeBarras_Bol")
			Else
				Me.CodigoDeBarras_Bol = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdUnicoCancelamento_bol As String
		Get
			If IsColumnNull("IdUnicoCancelamento_bol") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("IdUnicoCancelamento_bol")
			Else
				Me.IdUnicoCancelamento_bol = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first access and bound to this entity. Later calls return that same WhereClause
	''' instance.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, built on first access.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a parameterized INSERT from the parameters that CreateParameters appends. Every
	''' column except Num_Bol is listed, and a trailing statement copies the new identity into the
	''' Num_Bol output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim names As New StringBuilder
		Dim values As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' Only the column list and one ? placeholder per column are built here. Values are bound
		' by position, so the placeholders follow the order of the Parameters collection.
		For Each p As Parameter In cmd.Parameters
			' Num_Bol is the identity field and is skipped, so the INSERT never supplies it. It
			' receives the generated value instead.
			If p.Name <> Parameters.Num_Bol.Name Then
				names.Append("[")
				' A parameter named "@Banco_Bol" becomes "[Banco_Bol],". The bracket guards the
				' column name, and the final comma is trimmed when the SQL is assembled.
				names.Append(p.Name.Replace("@", ""))
				names.Append("],")
				values.Append("?,")
			End If
		Next

		Dim param As Parameter = New ParameterClass

		' Marks Num_Bol as output so ADO copies back the value that the SELECT assigns to it after
		' the INSERT runs.
		cmd.Parameters(Parameters.Num_Bol.Name).Direction = ParameterDirectionEnum.adParamOutput

		' names.ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]".
		' The last ? is the SCOPE_IDENTITY target. ADO binds ? by ordinal, so this works only
		' while Num_Bol is the last parameter appended, after all the skipped-over column
		' placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object() {Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same full parameter list as the insert, including Num_Bol. The base's GetSQLUpdate
	''' builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' The DELETE carries only the three parameters that GetPrimaryKeyFields names, so other column
	''' values are never sent.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As New StringBuilder
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Appended in the order SeuNum_Bol, Banco_Bol, Num_Bol. The text built from them below
		' follows this collection.
		cmd.Parameters.Append(Parameters.SeuNum_Bol)
		cmd.Parameters.Append(Parameters.Banco_Bol)
		cmd.Parameters.Append(Parameters.Num_Bol)
		' The command text starts with the output of CriaDeclaracaoParametros for these three
		' parameters, and the DELETE statement is added after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' GetWherePrimaryKey limits the delete to the row that matches the key columns, not the
		' whole table.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends the shared parameter objects for every column in one fixed order. GetInsertCommand
	''' depends on that order to match its ? placeholders, and both insert and update call this
	''' before building their SQL.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.SeuNum_Bol)
		cmd.Parameters.Append(Parameters.Banco_Bol)
		cmd.Parameters.Append(Parameters.NumDoc_Bol)
		cmd.Parameters.Append(Parameters.Aceite_Bol)
		cmd.Parameters.Append(Parameters.Especie_Bol)
		cmd.Parameters.Append(Parameters.Carteira_Bol)
		cmd.Parameters.Append(Parameters.EspecieDoc_Bol)
		cmd.Parameters.Append(Parameters.AgCodCed_Bol)
		cmd.Parameters.Append(Parameters.NossoNum_Bol)
		cmd.Parameters.Append(Parameters.ValDesconto_Bol)
		cmd.Parameters.Append(Parameters.ValDeducao_Bol)
		cmd.Parameters.Append(Parameters.ValMoraMulta_Bol)
		cmd.Parameters.Append(Parameters.ValAcrescimo_Bol)
		cmd.Parameters.Append(Parameters.ValCobrado_Bol)
		cmd.Parameters.Append(Parameters.ValDoc_Bol)
		cmd.Parameters.Append(Parameters.DataCorrecao_Bol)
		cmd.Parameters.Append(Parameters.UsoBanco_Bol)
		cmd.Parameters.Append(Parameters.ClienteVen_Bol)
		cmd.Parameters.Append(Parameters.Empresa_Bol)
		cmd.Parameters.Append(Parameters.ContaBanco_Bol)
		cmd.Parameters.Append(Parameters.BoletoParcial_Bol)
		cmd.Parameters.Append(Parameters.LinhaDigitavel_Bol)
		cmd.Parameters.Append(Parameters.DataEmis_Bol)
		cmd.Parameters.Append(Parameters.DataGera_Bol)
		cmd.Parameters.Append(Parameters.NumArq_Bol)
		cmd.Parameters.Append(Parameters.LocalPgto_Bol)
		cmd.Parameters.Append(Parameters.Instrucao_Bol)
		cmd.Parameters.Append(Parameters.CampoLivre_Bol)
		cmd.Parameters.Append(Parameters.DataVenc_Bol)
		cmd.Parameters.Append(Parameters.ValDiaAtraso_Bol)
		cmd.Parameters.Append(Parameters.ValMultaAtraso_Bol)
		cmd.Parameters.Append(Parameters.InstrucaoImp_Bol)
		cmd.Parameters.Append(Parameters.StatusBanco_Bol)
		cmd.Parameters.Append(Parameters.CedenteRemessa_bol)
		cmd.Parameters.Append(Parameters.EnviaPorEmail_bol)
		cmd.Parameters.Append(Parameters.DataEnvioPorEmail_bol)
		cmd.Parameters.Append(Parameters.TipoCobranca_bol)
		cmd.Parameters.Append(Parameters.DataReenvioPorEmail_bol)
		cmd.Parameters.Append(Parameters.EmpresaPcb_bol)
		cmd.Parameters.Append(Parameters.NumPcb_bol)
		cmd.Parameters.Append(Parameters.Origem_bol)
		cmd.Parameters.Append(Parameters.Agencia_bol)
		cmd.Parameters.Append(Parameters.Convenio_bol)
		cmd.Parameters.Append(Parameters.TipoInsc_bol)
		cmd.Parameters.Append(Parameters.CGC_bol)
		cmd.Parameters.Append(Parameters.RegistroOnLine_Bol)
		cmd.Parameters.Append(Parameters.OrigemBoleto_bol)
		cmd.Parameters.Append(Parameters.DataAlt_bol)
		cmd.Parameters.Append(Parameters.Ididc_bol)
		cmd.Parameters.Append(Parameters.BoletoBase64_bol)
		cmd.Parameters.Append(Parameters.IdUnicoIntermediario_bol)
		cmd.Parameters.Append(Parameters.CodigoDeBarras_Bol)
		cmd.Parameters.Append(Parameters.IdUnicoCancelamento_bol)
		' Num_Bol must stay last. The insert's final ? placeholder, the SCOPE_IDENTITY target,
		' binds to the last parameter, so moving this line would bind the new identity to a
		' different column.
		cmd.Parameters.Append(Parameters.Num_Bol)
	End Sub

	''' <summary>
	''' Banco_Bol, Num_Bol and SeuNum_Bol together identify a row, so Num_Bol alone is not the key
	''' even though it is an identity.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Banco_Bol", "Num_Bol", "SeuNum_Bol"}
	End Function

	''' <summary>
	''' The same column that GetInsertCommand leaves out of its column list and fills from
	''' SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_Bol"
	End Function

	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An out-of-range Index is clamped to the last row. From Rewind it calls MoveNext
		' RowCount - 1 times, as many as Index = RowCount - 1 would. With RowCount 3 and Index 5,
		' two moves are made, while Index 2 makes two.
		If Index >= RowCount Then
			Rewind()
			For i = 0 To RowCount - 2
				MoveNext()
			Next

			Return
		End If

		' Zero or a negative Index leaves the cursor on the first row. With RowCount 0, even Index
		' 0 takes the branch above, since 0 >= 0, and its loop from 0 to -2 runs no moves.
		If Index <= 0 Then
			Rewind()
			Return
		End If

		' For a valid Index, stepping from the first row makes Index moves. Index 2 with RowCount
		' 5 calls MoveNext twice, which lands on the third row.
		Rewind()
		For i = 0 To Index - 1
			MoveNext()
		Next
	End Sub

	''' <summary>
	''' The JoinsProxy is created once and registered with the base Query at that moment. Later
	''' calls return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
			    _joins = New JoinsProxy()
			    MyBase.Query.SetJoins(_joins)
			End If  
			Return _joins 
		End Get
	End Property

#Region "Metodos Personalizados"
	''' <summary>
	''' Checking currently consists of the not-null rule alone. The bare Throw passes any exception
	''' up with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo)
		Try
			ValidaDadosNotNull(objBoletoConfirmadoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_Bol As System.Int16, ByVal Num_Bol As System.Int32, ByVal SeuNum_Bol As System.Int64)
	End Sub

	''' <summary>
	''' Collects the names of every failing field into a comma-separated list, then throws one
	''' ExceptionValoresInvalidos that carries them all, instead of failing on the first field.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo)
		Dim campos As String = ""
		Try

			' DataGera_Bol counts as missing when it equals the value CDate produces from this
			' time-only text. When it does, campos becomes "DataGera_Bol," with the trailing comma
			' kept.
			If objBoletoConfirmadoInfo.DataGera_Bol = CDate("#12:00:00 AM#") Then
				campos &= "DataGera_Bol,"
			End If

			' An empty list means every check passed, and the method returns without throwing.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

End Class
