' Moves values for rows keyed by Num_sec between an ADO-backed entity and
' SecuritizacaoContratoInfo objects, and defines the typed command parameters for those columns.
' Insert and Alter run ValidaDados on the info before handing it to the SqlClientEntity base
' class. AddNew writes an info into the loaded rows, reusing a loaded row with the same key when
' there is one. Delete runs the base deletion and then removes the matching loaded row.
' GetInfoData copies the current row back out. Nullable columns go through IsColumnNull checks in
' both directions, so a null is written with SetColumnNull and read back by leaving the info field
' unset.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Talledex.UAU.DAL.PersistenceAttributes
Imports UAUADODB

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Class Parameters "

    <System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class Parameters

		''' <summary>
		''' Every property here calls the factory again on each read instead of returning a stored
		''' instance, so each Append in CreateParameters receives the result of its own call.
		''' Fixed-width types pass 0 as the size.
		''' </summary>
		Public Shared ReadOnly Property Num_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_sec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_sec() As UAUADODB.Parameter
			Get
				' TinyInt is narrower than the Int and SmallInt used for the other numeric
				' columns, so values bound here must fit that range.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_sec", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Identificador_sec() As UAUADODB.Parameter
			Get
				' The VarChar sizes (50 here, 150, 5 and 8 below) set the declared parameter
				' length for each text column.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Identificador_sec", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_sec", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_sec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataEmissao_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmissao_sec", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdePapeis_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdePapeis_sec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPreco_sec() As UAUADODB.Parameter
			Get
				' The money and rate columns use an ADO data type with two trailing numeric
				' arguments instead of an SqlDbType. The rate fields pass 6 where the amounts pass
				' 2.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorPreco_sec", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeParcela_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeParcela_sec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TxJuros_sec() As UAUADODB.Parameter
			Get
				' Same form as ValorPreco_sec, but with 6 instead of 2 as the last argument.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TxJuros_sec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Retroacao_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Retroacao_sec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPrimeiraParcela_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPrimeiraParcela_sec", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTarifaAnalise_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTarifaAnalise_sec", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property TxAdicional_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TxAdicional_sec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property TipoVenc_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoVenc_sec", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Reajuste_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Reajuste_sec", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Securitizadora_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Securitizadora_sec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmissorHipotecario_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmissorHipotecario_sec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_sec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_sec", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_sec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_sec", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Fills a command's parameter collection in a fixed order. ADO binds parameters by their
	''' position in the collection, so this order must match the placeholders in the command text.
	''' Moving a line changes which value each placeholder receives.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Anexos_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Identificador_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Descricao_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Empresa_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.DataEmissao_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.QtdePapeis_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.ValorPreco_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.QtdeParcela_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TxJuros_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Retroacao_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.DataPrimeiraParcela_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.ValorTarifaAnalise_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TxAdicional_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TipoVenc_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Reajuste_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Securitizadora_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.EmissorHipotecario_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Banco_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.UsrCad_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.DataCad_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Amortizacao_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.DataInicioJuros_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Agencia_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Conta_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TipoJuros_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.DataInicioCorrecao_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TxJurosAtraso_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TxMulta_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.TipoFluxoPagamento_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.ItemProc_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CapPgto_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CodigoCmf_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CapContrato_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.HistLancFluxoPGTO_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.HistLancContrato_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.ObraProc_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CarenciaPrincipal_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CarenciaJuros_sec)
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.CarenciaCorrecao_sec)
		' The key Num_sec is appended after every data column, so it is the last value the command
		' receives.
		cmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Num_sec)
	End Sub

	''' <summary>
	''' Num_sec is both the only primary-key column and the identity column, so a single integer
	''' identifies a row for FindByPrimaryKey and for the base CRUD calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_sec"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_sec"
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
	''' Example: Index 3 with RowCount 10 rewinds and calls MoveNext three times, landing on the
	''' fourth row (zero-based index 3).
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index of RowCount or more steps forward RowCount - 1 times, reaching the last row.
		If Index >= RowCount Then
			Rewind()
            ' With RowCount 0 the loop runs from 0 to -2 and does nothing, leaving only the
            ' Rewind.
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
	''' Creates the JoinsProxy lazily on first read and returns the same instance afterwards.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' The proxy is registered with Query only when it is created, so later changes
				' made through Joins go to the object Query already holds.
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


#Region "Data Validations"
    ''' <summary>
    ''' Shared precondition for AddNew, Insert and Alter. It currently covers only the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo)

        Try
            ValidaDadosNotNull(objSecuritizacaoContratoInfo)

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its stack intact, so this Try adds no
            ' handling of its own.
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_sec As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field before failing, so one exception reports
    ''' them all instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo)

        Dim strMsgNull As String
        strMsgNull = ""

        Try

            ' Only Nothing counts as missing for text fields. An empty string passes this check.
            If objSecuritizacaoContratoInfo.Descricao_sec Is Nothing Then strMsgNull = strMsgNull + "Descricao_sec,"

            ' The string literal is converted to a DateTime at run time. A date equal to that
            ' time-only midnight value is treated as never set, the same as a Date field left at
            ' its default.
            If DateTime.Compare(objSecuritizacaoContratoInfo.DataEmissao_sec, "#12:00:00 AM#") = 0 Then strMsgNull = strMsgNull + "DataEmissao_sec,"

            If DateTime.Compare(objSecuritizacaoContratoInfo.DataPrimeiraParcela_sec, "#12:00:00 AM#") = 0 Then strMsgNull = strMsgNull + "DataPrimeiraParcela_sec,"

            If objSecuritizacaoContratoInfo.TipoVenc_sec Is Nothing Then strMsgNull = strMsgNull + "TipoVenc_sec,"

            If objSecuritizacaoContratoInfo.Reajuste_sec Is Nothing Then strMsgNull = strMsgNull + "Reajuste_sec,"

            If objSecuritizacaoContratoInfo.UsrCad_sec Is Nothing Then strMsgNull = strMsgNull + "UsrCad_sec,"

            If DateTime.Compare(objSecuritizacaoContratoInfo.DataCad_sec, "#12:00:00 AM#") = 0 Then strMsgNull = strMsgNull + "DataCad_sec,"

            If DateTime.Compare(objSecuritizacaoContratoInfo.DataInicioJuros_sec, "#12:00:00 AM#") = 0 Then strMsgNull = strMsgNull + "DataInicioJuros_sec,"

            If DateTime.Compare(objSecuritizacaoContratoInfo.DataInicioCorrecao_sec, "#12:00:00 AM#") = 0 Then strMsgNull = strMsgNull + "DataInicioCorrecao_sec,"

            ' The message carries a comma-separated list with a trailing comma. Example: missing
            ' Descricao_sec and UsrCad_sec gives "Descricao_sec,UsrCad_sec,". Numeric columns are
            ' not checked here.
            If strMsgNull <> "" Then Throw New ExceptionValoresInvalidos("", strMsgNull)

        Catch ex As Exception

            Throw
        End Try

    End Sub
#End Region

#Region "AddNew, Insert, Alter, Update, Delete"

	''' <summary>
	''' Writes the info into the loaded rows without touching the database itself. Validation runs
	''' first, so a failing info leaves the rows untouched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo)

		Try

            ValidaDados(objSecuritizacaoContratoInfo)

            ' With no loaded rows there is nothing to match, so a new row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objSecuritizacaoContratoInfo)

                ' When the key is found, no row is added and the found row becomes the current
                ' row, so the assignments below overwrite it. AddNew therefore updates a loaded
                ' row with the same key instead of duplicating it.
                If (Me.DefaultView.EOF) Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If


            ' For nullable columns the info's null flag decides between SetColumnNull and copying
            ' the value, so a null in the info stays null in the row and is not stored as the info
            ' field's default.
            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Anexos_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Anexos_sec)
            Else
                Me.Anexos_sec = objSecuritizacaoContratoInfo.Anexos_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Identificador_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Identificador_sec)
            Else
                Me.Identificador_sec = objSecuritizacaoContratoInfo.Identificador_sec
            End If

            ' Columns assigned without a null check get whatever the info holds. For the required
            ' fields, ValidaDados has already rejected Nothing and unset dates.
            Me.Descricao_sec = objSecuritizacaoContratoInfo.Descricao_sec

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Empresa_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Empresa_sec)
            Else
                Me.Empresa_sec = objSecuritizacaoContratoInfo.Empresa_sec
            End If

            Me.DataEmissao_sec = objSecuritizacaoContratoInfo.DataEmissao_sec

            Me.QtdePapeis_sec = objSecuritizacaoContratoInfo.QtdePapeis_sec

            Me.ValorPreco_sec = objSecuritizacaoContratoInfo.ValorPreco_sec

            Me.QtdeParcela_sec = objSecuritizacaoContratoInfo.QtdeParcela_sec

            Me.TxJuros_sec = objSecuritizacaoContratoInfo.TxJuros_sec

            Me.Retroacao_sec = objSecuritizacaoContratoInfo.Retroacao_sec

            Me.DataPrimeiraParcela_sec = objSecuritizacaoContratoInfo.DataPrimeiraParcela_sec

            Me.ValorTarifaAnalise_sec = objSecuritizacaoContratoInfo.ValorTarifaAnalise_sec

            Me.TxAdicional_sec = objSecuritizacaoContratoInfo.TxAdicional_sec

            Me.TipoVenc_sec = objSecuritizacaoContratoInfo.TipoVenc_sec

            Me.Reajuste_sec = objSecuritizacaoContratoInfo.Reajuste_sec

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Securitizadora_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Securitizadora_sec)
            Else
                Me.Securitizadora_sec = objSecuritizacaoContratoInfo.Securitizadora_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.EmissorHipotecario_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.EmissorHipotecario_sec)
            Else
                Me.EmissorHipotecario_sec = objSecuritizacaoContratoInfo.EmissorHipotecario_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Banco_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Banco_sec)
            Else
                Me.Banco_sec = objSecuritizacaoContratoInfo.Banco_sec
            End If

            Me.UsrCad_sec = objSecuritizacaoContratoInfo.UsrCad_sec

            Me.DataCad_sec = objSecuritizacaoContratoInfo.DataCad_sec


            Me.Amortizacao_sec = objSecuritizacaoContratoInfo.Amortizacao_sec

            Me.DataInicioJuros_sec = objSecuritizacaoContratoInfo.DataInicioJuros_sec

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Agencia_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Agencia_sec)
            Else
                Me.Agencia_sec = objSecuritizacaoContratoInfo.Agencia_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Conta_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.Conta_sec)
            Else
                Me.Conta_sec = objSecuritizacaoContratoInfo.Conta_sec
            End If

            Me.TipoJuros_sec = objSecuritizacaoContratoInfo.TipoJuros_sec

            Me.DataInicioCorrecao_sec = objSecuritizacaoContratoInfo.DataInicioCorrecao_sec

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TxJurosAtraso_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TxJurosAtraso_sec)
            Else
                Me.TxJurosAtraso_sec = objSecuritizacaoContratoInfo.TxJurosAtraso_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TxMulta_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TxMulta_sec)
            Else
                Me.TxMulta_sec = objSecuritizacaoContratoInfo.TxMulta_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TipoFluxoPagamento_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.TipoFluxoPagamento_sec)
            Else
                Me.TipoFluxoPagamento_sec = objSecuritizacaoContratoInfo.TipoFluxoPagamento_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.ItemProc_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.ItemProc_sec)
            Else
                Me.ItemProc_sec = objSecuritizacaoContratoInfo.ItemProc_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CapPgto_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CapPgto_sec)
            Else
                Me.CapPgto_sec = objSecuritizacaoContratoInfo.CapPgto_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CodigoCmf_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CodigoCmf_sec)
            Else
                Me.CodigoCmf_sec = objSecuritizacaoContratoInfo.CodigoCmf_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CapContrato_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.CapContrato_sec)
            Else
                Me.CapContrato_sec = objSecuritizacaoContratoInfo.CapContrato_sec
            End If


            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.HistLancFluxoPGTO_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.HistLancFluxoPGTO_sec)
            Else
                Me.HistLancFluxoPGTO_sec = objSecuritizacaoContratoInfo.HistLancFluxoPGTO_sec
            End If

            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.HistLancContrato_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.HistLancContrato_sec)
            Else
                Me.HistLancContrato_sec = objSecuritizacaoContratoInfo.HistLancContrato_sec
            End If


            If objSecuritizacaoContratoInfo.IsColumnNull(objSecuritizacaoContratoInfo.ColumnNames.ObraProc_sec) Then
                Me.SetColumnNull(objSecuritizacaoContratoInfo.ColumnNames.ObraProc_sec)
            Else
                Me.ObraProc_sec = objSecuritizacaoContratoInfo.ObraProc_sec
            End If

            ' Num_sec is never assigned in AddNew. A newly added row's key is left to the identity
            ' column.
            Me.CarenciaPrincipal_sec = objSecuritizacaoContratoInfo.CarenciaPrincipal_sec

            Me.CarenciaJuros_sec = objSecuritizacaoContratoInfo.CarenciaJuros_sec

            Me.CarenciaCorrecao_sec = objSecuritizacaoContratoInfo.CarenciaCorrecao_sec


        Catch ex As Exception

            Throw
        End Try

	End Sub

	''' <summary>
	''' Returns the key of the inserted row.
	''' </summary>
	Public Function Insert(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo) As Integer

        Try

            ValidaDados(objSecuritizacaoContratoInfo)

            MyBase.Insert(objSecuritizacaoContratoInfo)

            ' The value is read from the info after the base Insert returns, so it reflects
            ' whatever the base call left in Num_sec.
            Insert = objSecuritizacaoContratoInfo.Num_sec

        Catch ex As Exception

            Throw
        End Try

	End Function

	''' <summary>
	''' Validates the full info and then leaves the update to the base class. The loaded rows are
	''' not adjusted here.
	''' </summary>
	Public Sub Alter(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo)

        Try

            ValidaDados(objSecuritizacaoContratoInfo)

            MyBase.Alter(objSecuritizacaoContratoInfo)

        Catch ex As Exception

            Throw
        End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the key and delegates to the overload below, so both entry
	''' points share the same database and local-row handling.
	''' </summary>
	Public Sub Delete(ByVal Num_sec As Integer)
        Try

            ValidaDELETE(Num_sec)

            Dim objSecuritizacaoContratoInfo As New SecuritizacaoContratoInfo()

            objSecuritizacaoContratoInfo.Num_sec = Num_sec

            Delete(objSecuritizacaoContratoInfo)
        Catch ex As Exception

            Throw
        End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first, then drops the same key from the loaded rows so they
	''' do not keep showing a deleted record.
	''' </summary>
	Public Sub Delete(ByVal objSecuritizacaoContratoInfo As SecuritizacaoContratoInfo)

		Dim rwSecuritizacaoContrato As New SecuritizacaoContrato()

        Try
            ValidaDELETE(objSecuritizacaoContratoInfo.Num_sec)

            ' The cast selects the base Delete that takes the general Info type.
            MyBase.Delete(CType(objSecuritizacaoContratoInfo, Talledex.UAU.DAL.Info))

            ' With no loaded rows there is nothing local to remove, so position and filter are
            ' left alone.
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the current position, so the caller's position and filter
                ' are saved here and restored after the local delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only Num_sec is used for the search, so nothing else from
                ' the caller's object affects the match.
                Dim objSecuritizacaoContratoInfo2 As New SecuritizacaoContratoInfo()

                objSecuritizacaoContratoInfo2.Num_sec = objSecuritizacaoContratoInfo.Num_sec

                Me.FindByPrimaryKey(objSecuritizacaoContratoInfo2)

                ' EOF after the search means the key is not among the loaded rows, and there is
                ' nothing to remove.
                If Not (Me.DefaultView.EOF) Then

                    Me.DefaultView.Delete()
                    ' AcceptChanges follows straight away, so the local removal is committed in
                    ' the loaded data. The matching database row was already deleted by the base
                    ' call.
                    Me.AcceptChanges()

                End If

                ' Runs only when a search took place, restoring the state saved by
                ' ArmazenarPosicaoEFiltro.
                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception

            Throw
        End Try

	End Sub

#End Region

	''' <summary>
	''' Copies the current row into a new info object. When the view has EOF or BOF set, so that
	''' there is no current row, the returned object is unfilled rather than Nothing.
	''' </summary>
	Public Function GetInfoData() As SecuritizacaoContratoInfo

        ' Created before the EOF/BOF check, so a caller always gets an object back.
        Dim objSecuritizacaoContratoInfoData As New SecuritizacaoContratoInfo()

        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            ' The key is copied without a null check, since as primary key and identity column it
            ' always has a value.
            objSecuritizacaoContratoInfoData.Num_sec = Num_sec

            ' Nullable columns are copied only when not null. Otherwise the info field keeps its
            ' initial value, which mirrors the SetColumnNull handling in AddNew.
            If Not IsColumnNull("Anexos_sec") Then
                objSecuritizacaoContratoInfoData.Anexos_sec = Anexos_sec
            End If

            If Not IsColumnNull("Identificador_sec") Then
                objSecuritizacaoContratoInfoData.Identificador_sec = Identificador_sec
            End If

            ' Columns without a null check are copied as the row holds them.
            objSecuritizacaoContratoInfoData.Descricao_sec = Descricao_sec

            If Not IsColumnNull("Empresa_sec") Then
                objSecuritizacaoContratoInfoData.Empresa_sec = Empresa_sec
            End If

            objSecuritizacaoContratoInfoData.DataEmissao_sec = DataEmissao_sec

            objSecuritizacaoContratoInfoData.QtdePapeis_sec = QtdePapeis_sec

            objSecuritizacaoContratoInfoData.ValorPreco_sec = ValorPreco_sec

            objSecuritizacaoContratoInfoData.QtdeParcela_sec = QtdeParcela_sec

            objSecuritizacaoContratoInfoData.TxJuros_sec = TxJuros_sec

            objSecuritizacaoContratoInfoData.Retroacao_sec = Retroacao_sec

            objSecuritizacaoContratoInfoData.DataPrimeiraParcela_sec = DataPrimeiraParcela_sec

            objSecuritizacaoContratoInfoData.ValorTarifaAnalise_sec = ValorTarifaAnalise_sec

            objSecuritizacaoContratoInfoData.TxAdicional_sec = TxAdicional_sec

            objSecuritizacaoContratoInfoData.TipoVenc_sec = TipoVenc_sec

            objSecuritizacaoContratoInfoData.Reajuste_sec = Reajuste_sec

            If Not IsColumnNull("Securitizadora_sec") Then
                objSecuritizacaoContratoInfoData.Securitizadora_sec = Securitizadora_sec
            End If

            If Not IsColumnNull("EmissorHipotecario_sec") Then
                objSecuritizacaoContratoInfoData.EmissorHipotecario_sec = EmissorHipotecario_sec
            End If

            If Not IsColumnNull("Banco_sec") Then
                objSecuritizacaoContratoInfoData.Banco_sec = Banco_sec
            End If

            objSecuritizacaoContratoInfoData.UsrCad_sec = UsrCad_sec

            objSecuritizacaoContratoInfoData.DataCad_sec = DataCad_sec

            objSecuritizacaoContratoInfoData.Amortizacao_sec = Amortizacao_sec

            objSecuritizacaoContratoInfoData.DataInicioJuros_sec = DataInicioJuros_sec

            If Not IsColumnNull("Agencia_sec") Then
                objSecuritizacaoContratoInfoData.Agencia_sec = Agencia_sec
            End If

            If Not IsColumnNull("Conta_sec") Then
                objSecuritizacaoContratoInfoData.Conta_sec = Conta_sec
            End If

            objSecuritizacaoContratoInfoData.TipoJuros_sec = TipoJuros_sec

            objSecuritizacaoContratoInfoData.DataInicioCorrecao_sec = DataInicioCorrecao_sec

            If Not IsColumnNull("TxJurosAtraso_sec") Then
                objSecuritizacaoContratoInfoData.TxJurosAtraso_sec = TxJurosAtraso_sec
            End If

            If Not IsColumnNull("TxMulta_sec") Then
                objSecuritizacaoContratoInfoData.TxMulta_sec = TxMulta_sec
            End If

            If Not IsColumnNull("TipoFluxoPagamento_sec") Then
                objSecuritizacaoContratoInfoData.TipoFluxoPagamento_sec = TipoFluxoPagamento_sec
            End If

            If Not IsColumnNull("ItemProc_sec") Then
                objSecuritizacaoContratoInfoData.ItemProc_sec = ItemProc_sec
            End If

            If Not IsColumnNull("CapPgto_sec") Then
                objSecuritizacaoContratoInfoData.CapPgto_sec = CapPgto_sec
            End If

            If Not IsColumnNull("CodigoCmf_sec") Then
                objSecuritizacaoContratoInfoData.CodigoCmf_sec = CodigoCmf_sec
            End If
            If Not IsColumnNull("CapContrato_sec") Then
                objSecuritizacaoContratoInfoData.CapContrato_sec = CapContrato_sec
            End If

            If Not IsColumnNull("HistLancFluxoPGTO_sec") Then
                objSecuritizacaoContratoInfoData.HistLancFluxoPGTO_sec = HistLancFluxoPGTO_sec
            End If
            If Not IsColumnNull("HistLancContrato_sec") Then
                objSecuritizacaoContratoInfoData.HistLancContrato_sec = HistLancContrato_sec
            End If

            If Not IsColumnNull("ObraProc_sec") Then
                objSecuritizacaoContratoInfoData.ObraProc_sec = ObraProc_sec
            End If

            objSecuritizacaoContratoInfoData.CarenciaPrincipal_sec = CarenciaPrincipal_sec

            objSecuritizacaoContratoInfoData.CarenciaJuros_sec = CarenciaJuros_sec

            objSecuritizacaoContratoInfoData.CarenciaCorrecao_sec = CarenciaCorrecao_sec


        End If

        ' The same return path serves both cases. Only the EOF/BOF check decides whether the
        ' object holds row data or is still unfilled.
        Return objSecuritizacaoContratoInfoData

	End Function

End Class
