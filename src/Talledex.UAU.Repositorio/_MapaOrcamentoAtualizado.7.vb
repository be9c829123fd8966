' Exposes five numeric columns of a budget-map record as text, and lazily creates shared Where,
' Aggregate and Joins helpers. It also builds the ADO commands for insert, update and delete,
' moves a forward-only cursor to a given row, and checks required fields. Insert and update both
' get their parameters from CreateParameters. Insert derives its column list and its placeholders
' from that one parameter collection, so the two stay aligned by position. Delete binds only the
' two key parameters, named by GetPrimaryKeyFields. Validation gathers the names of every failing
' required field and then throws a single exception.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

#Region "Propriedades de String para tipos Decimal, Double, Single"

		''' <summary>
		''' 	Returns/sets the value of the <see cref="ValEstornoRecebAcumDistrato_moa">ValEstornoRecebAcumDistrato_moa</see> column in the DataBase.
		''' </summary>
		''' <value></value>
		''' <remarks>Definição de Negócio:
		''' Valor para estornar quando realizar o distrato (utilizar quando constar o valor do recebimento acumulado na Resolução de Contrato. Valor para estornar da Correção, Juros, etc).
		''' </remarks>
	Public Overridable Property s_ValEstornoRecebAcumDistrato_moa As String
		Get
			' A null column reads as an empty string rather than a formatted number, and the
			' setter turns an empty string back into null, so null survives a round trip through
			' the text property.
			If Me.IsColumnNull("ValEstornoRecebAcumDistrato_moa") Then _
				Return String.Empty
			' The typed value is fetched by both its field identifier and its column name, then
			' formatted as text by the base class.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValEstornoRecebAcumDistrato_moa, "ValEstornoRecebAcumDistrato_moa"))

		End Get
		Set(ByVal Value As String)
            ' VB's string = treats Nothing as equal to String.Empty, so both "" and Nothing clear
            ' the column; a string of spaces is not empty and goes on to SetDoubleAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("ValEstornoRecebAcumDistrato_moa")
            Else
                ' Assigning through the typed property, rather than writing the field directly,
                ' runs whatever logic that property holds.
                Me.ValEstornoRecebAcumDistrato_moa = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property

		''' <summary>
		''' 	Returns/sets the value of the <see cref="PorcBaseIRPJExcedente_moa">PorcBaseIRPJExcedente_moa</see> column in the DataBase.
		''' </summary>
		''' <value></value>
		''' <remarks>Percentual base de IRPJ excedente (informação referencial), ou seja, já deduzido da base de cálculo da curta a informação incorrida excedente do contrato que não teve recebimento.
		''' </remarks>
	Public Overridable Property s_PorcBaseIRPJExcedente_moa As String
		Get
			' Uses the same null-to-empty-string mapping as the property above, applied to the
			' IRPJ excedente percentage.
			If Me.IsColumnNull("PorcBaseIRPJExcedente_moa") Then _
				Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcBaseIRPJExcedente_moa, "PorcBaseIRPJExcedente_moa"))

		End Get
		Set(ByVal Value As String)
            ' Here too, "" and Nothing both set the column to null, and any other text is handed
            ' to the base conversion.
            If String.Empty = Value Then
                Me.SetColumnNull("PorcBaseIRPJExcedente_moa")
            Else
                Me.PorcBaseIRPJExcedente_moa = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property

		''' <summary>
		''' 	Returns/sets the value of the <see cref="PorcBaseCSLLExcedente_moa">PorcBaseCSLLExcedente_moa</see> column in the DataBase.
		''' </summary>
		''' <value></value>
		''' <remarks>Percentual base de CSLL excedente (informação referencial), ou seja, já deduzido da base de cálculo da curta a informação incorrida excedente do contrato que não teve recebimento.
		''' </remarks>
	Public Overridable Property s_PorcBaseCSLLExcedente_moa As String
		Get
			' Same null/empty mapping as the other text accessors, for the CSLL excedente
			' percentage.
			If Me.IsColumnNull("PorcBaseCSLLExcedente_moa") Then _
				Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcBaseCSLLExcedente_moa, "PorcBaseCSLLExcedente_moa"))

		End Get
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcBaseCSLLExcedente_moa")
            Else
                Me.PorcBaseCSLLExcedente_moa = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property

		''' <summary>
		''' 	Returns/sets the value of the <see cref="ValLimiteMajoracao_moa">ValLimiteMajoracao_moa</see> column in the DataBase.
		''' </summary>
		''' <value></value>
		''' <remarks>Limite para permuta / venda direta, percentual sobre preço de tabela. Quando se excede o limite, passa a calcula majoração. A cada tenda preço de venda excede deste limite.
		''' </remarks>
	Public Overridable Property s_ValLimiteMajoracao_moa As String
		Get
			' Same null/empty mapping, for the majoração limit value.
			If Me.IsColumnNull("ValLimiteMajoracao_moa") Then _
				Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValLimiteMajoracao_moa, "ValLimiteMajoracao_moa"))

		End Get
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValLimiteMajoracao_moa")
            Else
                Me.ValLimiteMajoracao_moa = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property

		''' <summary>
		''' 	Returns/sets the value of the <see cref="PorcMajoracao_moa">PorcMajoracao_moa</see> column in the DataBase.
		''' </summary>
		''' <value></value>
		''' <remarks>Percentual de majoração para permuta/venda direta. Quando a permuta/venda direta for realizada acima de um limite (definido do cadastro do contrato) é aplicado um percentual de majoração.
		''' </remarks>
	Public Overridable Property s_PorcMajoracao_moa As String
		Get
			' Same null/empty mapping, for the majoração percentage.
			If Me.IsColumnNull("PorcMajoracao_moa") Then _
				Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcMajoracao_moa, "PorcMajoracao_moa"))

		End Get
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcMajoracao_moa")
            Else
                Me.PorcMajoracao_moa = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property


#End Region

#Region "Where Clause"
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is created once and cached, so each call returns the same object, and
            ' conditions added through separate calls build up on one clause for this entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Cached in the same way as Where, so aggregate settings made through separate calls
            ' apply to one shared clause.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "IPersistence Members"


    ''' <summary>
    ''' Uses positional "?" placeholders, so ADO binds values by their order in cmd.Parameters.
    ''' Column names and placeholders therefore both come from one pass over that collection.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim campos As StringBuilder = New StringBuilder()
        Dim parametros As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop below. With no parameters, Length - 1 would be -1 and
        ' StringBuilder.ToString(0, -1) would throw.
        Call Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            campos.Append("[")
            ' The column name is the parameter name with every "@" removed. For example,
            ' "@NumMpprj_moa" becomes [NumMpprj_moa].
            campos.Append(p.Name.Replace("@", ""))
            campos.Append("],")
            parametros.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With two parameters A and B, the text
        ' is "INSERT INTO [source] ([A],[B]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " & "VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), parametros.ToString(0, parametros.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The whole parameter collection goes to GetSQLUpdate, which produces the UPDATE text from
        ' it. CreateParameters must therefore run first.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim campos As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the two key parameters are bound, in the same order that GetPrimaryKeyFields lists
        ' the key columns.
        cmd.Parameters.Append(Parameters.DataSaldo_moa)
        cmd.Parameters.Append(Parameters.NumMpprj_moa)
        ' This assignment starts the command text with the declaration built from the parameters.
        ' The DELETE statement is appended after it with +=, so this step must come first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes entirely from GetWherePrimaryKey, so the delete targets rows
        ' matching the composite key.
        Dim cmdText As String = "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        cmd.CommandText += cmdText

        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends is the order of the insert's column list and its "?"
    ''' placeholders. Adding, removing or reordering a line changes both together and keeps them
    ''' aligned.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumMpprj_moa)
        cmd.Parameters.Append(Parameters.DataSaldo_moa)
        cmd.Parameters.Append(Parameters.UsrCad_moa)
        cmd.Parameters.Append(Parameters.DataCad_moa)
        cmd.Parameters.Append(Parameters.PorcCorrecao_moa)
        cmd.Parameters.Append(Parameters.ValCustoOrcado_moa)
        cmd.Parameters.Append(Parameters.ValCustoIncorrido_moa)
        cmd.Parameters.Append(Parameters.ValCustoOrcadoAjuste_moa)
        cmd.Parameters.Append(Parameters.ValCustoOrcadoAtualizado_moa)
        cmd.Parameters.Append(Parameters.PorcObraComplet_moa)
        cmd.Parameters.Append(Parameters.ValSaldoImovConst_moa)
        cmd.Parameters.Append(Parameters.ValConstComisMes_moa)
        cmd.Parameters.Append(Parameters.ValSaldoComis_moa)
        cmd.Parameters.Append(Parameters.PorcCustoImovelVend_moa)
        cmd.Parameters.Append(Parameters.ValPermutaTer_moa)
        cmd.Parameters.Append(Parameters.ValPermutaBaixa_moa)
        cmd.Parameters.Append(Parameters.ValSaldoIniComis_moa)
        cmd.Parameters.Append(Parameters.ValCustoIncorridoAcum_moa)
        cmd.Parameters.Append(Parameters.AvpAteHabite_moa)
        cmd.Parameters.Append(Parameters.AvpTipoDesc_moa)
        cmd.Parameters.Append(Parameters.ValAvpTaxaDesc_moa)
        cmd.Parameters.Append(Parameters.ValTotClienteResolucao_moa)
        cmd.Parameters.Append(Parameters.ValTotFimCliente_moa)
        cmd.Parameters.Append(Parameters.ValTotFimAdiantCli_moa)
        cmd.Parameters.Append(Parameters.PorcBaseIRPJ_moa)
        cmd.Parameters.Append(Parameters.PorcBaseCSLL_moa)
        cmd.Parameters.Append(Parameters.PorcAliqIRPJ_moa)
        cmd.Parameters.Append(Parameters.ValIrpjImpDif_moa)
        cmd.Parameters.Append(Parameters.PorcAliqCSLL_moa)
        cmd.Parameters.Append(Parameters.ValCSLLImpDif_moa)
        cmd.Parameters.Append(Parameters.PorcAliqPIS_moa)
        cmd.Parameters.Append(Parameters.ValPISImpDif_moa)
        cmd.Parameters.Append(Parameters.PorcAliqCOFINS_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSImpDif_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrAcumulada_moa)
        cmd.Parameters.Append(Parameters.ValLimiteAdicIRPJ_moa)
        cmd.Parameters.Append(Parameters.PorcAliqAdicIRPJ_moa)
        cmd.Parameters.Append(Parameters.ValAdicIrpjImpDif_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrMes_moa)
        cmd.Parameters.Append(Parameters.ValTotFimClienteMes_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrMesDistrato_moa)
        cmd.Parameters.Append(Parameters.ValIrpjResultadoDif_moa)
        cmd.Parameters.Append(Parameters.ValCSLLResultadoDif_moa)
        cmd.Parameters.Append(Parameters.ValPISResultadoDif_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSResultadoDif_moa)
        cmd.Parameters.Append(Parameters.CalculaRETposHabitese_moa)
        cmd.Parameters.Append(Parameters.CalculoAVPpeloPOC_moa)
        cmd.Parameters.Append(Parameters.PorcProvManutencao_moa)
        cmd.Parameters.Append(Parameters.ValTotClienteResolucaoLongo_moa)
        cmd.Parameters.Append(Parameters.ValTotCustoIncorridoJurosFinanciamento_moa)
        cmd.Parameters.Append(Parameters.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoPrincipal_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoJuros_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoCorrecao_moa)
        cmd.Parameters.Append(Parameters.ValProvManutAcumulado_moa)
        cmd.Parameters.Append(Parameters.ValProvMntApropriadaAcumulado_moa)
        cmd.Parameters.Append(Parameters.ConsiderarPermutaBaseImposto_moa)
        cmd.Parameters.Append(Parameters.PorcCIV_moa)
        cmd.Parameters.Append(Parameters.AjusteRecebimento_moa)
        cmd.Parameters.Append(Parameters.TipoDataDeposito_moa)
        cmd.Parameters.Append(Parameters.UtilizarConfigRETVenda_moa)
        cmd.Parameters.Append(Parameters.ValTotRecebeMes_moa)
        cmd.Parameters.Append(Parameters.ValIrpjImpCorrente_moa)
        cmd.Parameters.Append(Parameters.ValCSLLImpCorrente_moa)
        cmd.Parameters.Append(Parameters.ValPISImpCorrente_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSImpCorrente_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoTaxaBoleto_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoAcrescimo_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoDescontoCusta_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoJurosAtraso_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoMulta_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoCorrecaoAtraso_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoDesconto_moa)
        cmd.Parameters.Append(Parameters.ValTotRecContrPeriodoDescontoCondicional_moa)
        cmd.Parameters.Append(Parameters.TipoRegraCurtoLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValorCurtoPrazoAcumulado_moa)
        cmd.Parameters.Append(Parameters.ValorLongoPrazoAcumulado_moa)
        cmd.Parameters.Append(Parameters.Status_moa)
        cmd.Parameters.Append(Parameters.ConsiderarCurvaDeObra_moa)
        cmd.Parameters.Append(Parameters.ValTotiniReceitaContrato_moa)
        cmd.Parameters.Append(Parameters.ValTotSaldoIniRecCorrMes_moa)
        cmd.Parameters.Append(Parameters.ValTotRecebeAcum_moa)
        cmd.Parameters.Append(Parameters.ValTotAjusteRecebimento_moa)
        cmd.Parameters.Append(Parameters.ValIRPJCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValPISCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCSLLCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValIRPJLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValPISLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCSLLLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValIRPJAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValPISAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValCSLLAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValIRPJDiferidoCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValPISDiferidoCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSDiferidoCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCSLLDiferidoCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValIRPJDiferidoLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValPISDiferidoLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSDiferidoLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValCSLLDiferidoLongoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValIRPJDiferidoAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValPISDiferidoAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValCOFINSDiferidoAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValCSLLDiferidoAdiantamentoCli_moa)
        cmd.Parameters.Append(Parameters.ValAdicIRPJCurtoPrazo_moa)
        cmd.Parameters.Append(Parameters.ValAdicIRPJLongoPrazo_moa)
        ' The five columns that have text accessors in this file are appended last, after the
        ' other columns.
        cmd.Parameters.Append(Parameters.ValEstornoRecebAcumDistrato_moa)
        cmd.Parameters.Append(Parameters.PorcBaseIRPJExcedente_moa)
        cmd.Parameters.Append(Parameters.PorcBaseCSLLExcedente_moa)
        cmd.Parameters.Append(Parameters.ValLimiteMajoracao_moa)
        cmd.Parameters.Append(Parameters.PorcMajoracao_moa)
    End Sub

    ''' <summary>
    ''' The composite key has two columns, date first, then number. GetDeleteCommand appends its
    ''' parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataSaldo_moa", "NumMpprj_moa"}
    End Function

	''' <summary>
    ''' Reposiciona o cursor no objeto DataReader com base no index (zero-based) passado 
    ''' </summary>
    ''' <remarks>
    ''' Move o cursor apenas para frente, ou seja, se o index passado for menor que o index corrente os dados serão lidos novamente do inicio
    ''' </remarks>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' An index at or past the end moves the cursor RowCount - 1 times from the start, which
        ' leaves it on the last row. For example, with RowCount 5 and Index 9 it makes four moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' Zero or a negative index just rewinds, which leaves the cursor on the first row.
        If Index <= 0 Then
            Me.Rewind()
        Else
            ' Every reposition starts from the beginning, because the cursor only moves forward.
            Me.Rewind()
            Dim i As Integer
            ' Makes Index moves from the first row. For example, Index 3 makes three MoveNext
            ' calls and lands on the fourth row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Joins"

    ''' <summary>
    ''' Define Joins de acordo com os Foreign Keys.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with the query only once. Later calls return the
            ' same instance, so the joins are never registered twice.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Validações"

    Private Sub ValidaDados(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)
        Try
            ' The Try/Catch only rethrows, so any exception from the not-null check reaches the
            ' caller unchanged.
            ValidaDadosNotNull(objMapaOrcamentoAtualizadoInfo)
        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The body is empty, so calling this has no effect for any key values.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal DataSaldo_moa As System.DateTime, ByVal NumMpprj_moa As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)
        ' Collects the name of each failing field, followed by a comma, so that all failures are
        ' reported together.
        Dim campos As String = ""

        Try

            ' A key date equal to the value CDate produces from this midnight text counts as
            ' missing.
            If objMapaOrcamentoAtualizadoInfo.DataSaldo_moa = CDate("#12:00:00 AM#") Then
                campos += "DataSaldo_moa,"
            End If
            ' Only Nothing fails this check. An empty string for the user passes.
            If objMapaOrcamentoAtualizadoInfo.UsrCad_moa Is Nothing Then
                campos += "UsrCad_moa,"
            End If
            ' The registration date uses the same midnight comparison as the key date.
            If objMapaOrcamentoAtualizadoInfo.DataCad_moa = CDate("#12:00:00 AM#") Then
                campos += "DataCad_moa,"
            End If


            ' When any field fails, the exception carries the accumulated list with its trailing
            ' comma. For example, if both dates fail, the list is "DataSaldo_moa,DataCad_moa,".
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch
            ' Rethrowing with Throw keeps the original stack trace of ExceptionValoresInvalidos
            ' for the caller.
            Throw
        End Try
    End Sub
#End Region

End Class
