' Persists one sales configuration row per company group, keyed by CodGrpEmp_cvge, by moving
' values between ConfigVendasGrupoDeEmpresaInfo objects and the row under the cursor. AddNew
' writes an Info's values into the current row, and GetInfoData reads them back. Insert and Alter
' validate the Info and then hand it to the base class. Delete removes the record through the base
' class and also drops the matching row from the loaded cursor, keeping the cursor's position and
' filter. The update and delete commands are built from the shared Parameters class. AddNew,
' Delete, Item and GetInfoData all read or move the same current row, so the order in which they
' are called decides which row is affected.
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' Builds the parameterised update command. The parameters must be appended before the SQL is
    ''' generated, because GetSQLUpdate receives the filled parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim comm As New UAUADODB.CommandClass
        comm.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(comm)

        ' Calling this before CreateParameters would pass an empty collection to GetSQLUpdate.
        comm.CommandText = GetSQLUpdate(comm.Parameters)

        Return comm
    End Function

    ''' <summary>
    ''' Builds a delete command with the key column as its only parameter, so the row is chosen only
    ''' by CodGrpEmp_cvge.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As New StringBuilder
        Dim comm As New UAUADODB.CommandClass
        comm.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        comm.Parameters.Append(Parameters.CodGrpEmp_cvge)
        ' The command text starts with the text CriaDeclaracaoParametros builds from the appended
        ' parameter, so the key parameter must be appended first.
        comm.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(comm)

        ' Uses += to append the DELETE after that declaration text, so the declaration is kept.
        ' The table name comes from QuerySource, wrapped in brackets, and the filter comes from
        ' GetWherePrimaryKey.
        comm.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return comm
    End Function

    ''' <summary>
    ''' Appends 34 parameters: the key first, then every configuration column in a fixed order. A
    ''' new column needs a line here and a matching property in Parameters, or the update command
    ''' will not carry it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodGrpEmp_cvge)
        cmd.Parameters.Append(Parameters.ReservarComProposta_cvge)
        cmd.Parameters.Append(Parameters.ConfirmarReservaAluguelComTaxa_cvge)
        cmd.Parameters.Append(Parameters.UmaPropostaPorUnidade_cvge)
        cmd.Parameters.Append(Parameters.VendaEstruturaComissao_cvge)
        cmd.Parameters.Append(Parameters.AlterarComissaoDuranteLanc_cvge)
        cmd.Parameters.Append(Parameters.ReceberParcialParcelaOrigem_cvge)
        cmd.Parameters.Append(Parameters.MntParcelaEmBanco_cvge)
        cmd.Parameters.Append(Parameters.NaoReenviarParcelasEmBanco_cvge)
        cmd.Parameters.Append(Parameters.DiasExpiracaoBoletoProposta_cvge)
        cmd.Parameters.Append(Parameters.NaoMostarParcelaEmBanco_cvge)
        cmd.Parameters.Append(Parameters.EditarDescontoBoletoAvulso_cvge)
        cmd.Parameters.Append(Parameters.BoletoSomenteComIdxLancado_cvge)
        cmd.Parameters.Append(Parameters.ExcluirBoletoAoGerarNovo_cvge)
        cmd.Parameters.Append(Parameters.DiasExpiracaoBoletoVenda_cvge)
        cmd.Parameters.Append(Parameters.TaxaDeBoleto_cvge)
        cmd.Parameters.Append(Parameters.MesAposCorrecaoResiduo_cvge)
        cmd.Parameters.Append(Parameters.StatusPersonCancelaVenda_cvge)
        cmd.Parameters.Append(Parameters.OcultarPrecoExtrato_cvge)
        cmd.Parameters.Append(Parameters.OcultarTotalExtrato_cvge)
        cmd.Parameters.Append(Parameters.OcultarContratoExtrato_cvge)
        cmd.Parameters.Append(Parameters.FreqPadraoVendaRapida_cvge)
        cmd.Parameters.Append(Parameters.MesesAlterarRespTributos_cvge)
        cmd.Parameters.Append(Parameters.AlcadaAprovRenegociacao_cvge)
        cmd.Parameters.Append(Parameters.NumeroParcelaManutencao_cvge)
        cmd.Parameters.Append(Parameters.NaoUtilizarAprovacaoMntVendas_cvge)
        cmd.Parameters.Append(Parameters.PermitirBoletoRenegociadoWeb_cvge)
        cmd.Parameters.Append(Parameters.DescMoraAlteracaoVencBol_cvge)
        cmd.Parameters.Append(Parameters.PorcentDescMulta_cvge)
        cmd.Parameters.Append(Parameters.PorcentDescJuros_cvge)
        cmd.Parameters.Append(Parameters.DiasParaDescAposVencimento_cvge)
        cmd.Parameters.Append(Parameters.DiasCarenciaDescBoletoAvulso_cvge)
        cmd.Parameters.Append(Parameters.ControlarDiasCarenciaDesconto_cvge)
        cmd.Parameters.Append(Parameters.NumCampanhaDesconto_cvge)
    End Sub

    ''' <summary>
    ''' CodGrpEmp_cvge is the only key column. The key lookups and the delete filter in this class
    ''' use that single column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodGrpEmp_cvge"}
    End Function

#Region "Indexação e Total Geral"

    ''' <summary>
    ''' Moves the cursor to row Index by rewinding and stepping forward, so the cost grows with
    ''' Index. An Index at or past RowCount steps exactly RowCount - 1 times, and an Index of 0
    ''' or below only rewinds. Example: with 5 rows, Item(2) steps twice to the third row, and
    ''' Item(9) steps 4 times. With no rows, Item(0) only rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= RowCount Then
            Rewind()

            ' The upper bound RowCount - 2 gives RowCount - 1 steps from the first row, which ends
            ' on the last row. With one row or no rows the loop body never runs.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next

        ElseIf Index <= 0 Then
            Rewind()

        Else

            Rewind()

            ' Runs Index times, so Item(1) makes one step and lands on the second row.
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Creates the proxy on first access and registers it with Query only then. Later reads return
    ''' the same instance, so joins added through it build up on one object.
    ''' </summary>
    Public ReadOnly Property Joins() As _ConfigVendasGrupoDeEmpresa.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The only check is the null check on the key. The catch uses Throw, so the exception reaches
    ''' the caller with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)

        Try

            ValidaDadosNotNull(objConfigVendasGrupoDeEmpresaInfo)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before doing any deletion work, passing the key value.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodGrpEmp_cvge As String)

        Try

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Collects the names of missing required columns into a comma-separated list, and only the key
    ''' is checked. A null key gives "CodGrpEmp_cvge," with a trailing comma, passed as the second
    ''' argument to ExceptionValoresInvalidos. If the Info itself is Nothing, reading its property
    ''' raises a NullReferenceException instead.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)
        Dim msgCollumn As String = ""

        Try
            If objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge Is Nothing Then msgCollumn &= "CodGrpEmp_cvge,"

            If msgCollumn <> "" Then Throw New ExceptionValoresInvalidos("", msgCollumn)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rows. If a row with the same key is already loaded, it
    ''' becomes current and its values are overwritten. Otherwise a new row is added. No database
    ''' call is made here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)

        Try
            ValidaDados(objConfigVendasGrupoDeEmpresaInfo)

            'Valida se existe algum registro
            If Me.RowCount Then
                ' RowCount is an Integer used as a Boolean, so any nonzero count runs the key
                ' search. The search moves the cursor, and EOF afterwards means no loaded row has
                ' this key.
                Me.FindByPrimaryKey(objConfigVendasGrupoDeEmpresaInfo)

                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' All of these assignments target the current row: the row just added, or the existing
            ' row that FindByPrimaryKey landed on.
            CodGrpEmp_cvge = objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge
            ReservarComProposta_cvge = objConfigVendasGrupoDeEmpresaInfo.ReservarComProposta_cvge
            ConfirmarReservaAluguelComTaxa_cvge = objConfigVendasGrupoDeEmpresaInfo.ConfirmarReservaAluguelComTaxa_cvge
            UmaPropostaPorUnidade_cvge = objConfigVendasGrupoDeEmpresaInfo.UmaPropostaPorUnidade_cvge
            VendaEstruturaComissao_cvge = objConfigVendasGrupoDeEmpresaInfo.VendaEstruturaComissao_cvge
            AlterarComissaoDuranteLanc_cvge = objConfigVendasGrupoDeEmpresaInfo.AlterarComissaoDuranteLanc_cvge
            ReceberParcialParcelaOrigem_cvge = objConfigVendasGrupoDeEmpresaInfo.ReceberParcialParcelaOrigem_cvge
            MntParcelaEmBanco_cvge = objConfigVendasGrupoDeEmpresaInfo.MntParcelaEmBanco_cvge
            NaoReenviarParcelasEmBanco_cvge = objConfigVendasGrupoDeEmpresaInfo.NaoReenviarParcelasEmBanco_cvge
            DiasExpiracaoBoletoProposta_cvge = objConfigVendasGrupoDeEmpresaInfo.DiasExpiracaoBoletoProposta_cvge
            NaoMostarParcelaEmBanco_cvge = objConfigVendasGrupoDeEmpresaInfo.NaoMostarParcelaEmBanco_cvge
            EditarDescontoBoletoAvulso_cvge = objConfigVendasGrupoDeEmpresaInfo.EditarDescontoBoletoAvulso_cvge
            BoletoSomenteComIdxLancado_cvge = objConfigVendasGrupoDeEmpresaInfo.BoletoSomenteComIdxLancado_cvge
            ExcluirBoletoAoGerarNovo_cvge = objConfigVendasGrupoDeEmpresaInfo.ExcluirBoletoAoGerarNovo_cvge
            DiasExpiracaoBoletoVenda_cvge = objConfigVendasGrupoDeEmpresaInfo.DiasExpiracaoBoletoVenda_cvge
            TaxaDeBoleto_cvge = objConfigVendasGrupoDeEmpresaInfo.TaxaDeBoleto_cvge
            MesAposCorrecaoResiduo_cvge = objConfigVendasGrupoDeEmpresaInfo.MesAposCorrecaoResiduo_cvge
            StatusPersonCancelaVenda_cvge = objConfigVendasGrupoDeEmpresaInfo.StatusPersonCancelaVenda_cvge
            OcultarPrecoExtrato_cvge = objConfigVendasGrupoDeEmpresaInfo.OcultarPrecoExtrato_cvge
            OcultarTotalExtrato_cvge = objConfigVendasGrupoDeEmpresaInfo.OcultarTotalExtrato_cvge
            OcultarContratoExtrato_cvge = objConfigVendasGrupoDeEmpresaInfo.OcultarContratoExtrato_cvge
            ' For seven columns, a null marked on the Info is written as a null column on the row
            ' instead of copying the Info's value. For example, an Info whose
            ' FreqPadraoVendaRapida_cvge is null leaves that column null on the row. The other
            ' columns are copied without a null check.
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.FreqPadraoVendaRapida_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.FreqPadraoVendaRapida_cvge)
            Else
                FreqPadraoVendaRapida_cvge = objConfigVendasGrupoDeEmpresaInfo.FreqPadraoVendaRapida_cvge
            End If
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.MesesAlterarRespTributos_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.MesesAlterarRespTributos_cvge)
            Else
                MesesAlterarRespTributos_cvge = objConfigVendasGrupoDeEmpresaInfo.MesesAlterarRespTributos_cvge
            End If
            ' These five columns have no null check and are copied as they are.
            AlcadaAprovRenegociacao_cvge = objConfigVendasGrupoDeEmpresaInfo.AlcadaAprovRenegociacao_cvge
            NumeroParcelaManutencao_cvge = objConfigVendasGrupoDeEmpresaInfo.NumeroParcelaManutencao_cvge
            NaoUtilizarAprovacaoMntVendas_cvge = objConfigVendasGrupoDeEmpresaInfo.NaoUtilizarAprovacaoMntVendas_cvge
            PermitirBoletoRenegociadoWeb_cvge = objConfigVendasGrupoDeEmpresaInfo.PermitirBoletoRenegociadoWeb_cvge
            DescMoraAlteracaoVencBol_cvge = objConfigVendasGrupoDeEmpresaInfo.DescMoraAlteracaoVencBol_cvge
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.PorcentDescMulta_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.PorcentDescMulta_cvge)
            Else
                PorcentDescMulta_cvge = objConfigVendasGrupoDeEmpresaInfo.PorcentDescMulta_cvge
            End If
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.PorcentDescJuros_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.PorcentDescJuros_cvge)
            Else
                PorcentDescJuros_cvge = objConfigVendasGrupoDeEmpresaInfo.PorcentDescJuros_cvge
            End If
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.DiasParaDescAposVencimento_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.DiasParaDescAposVencimento_cvge)
            Else
                DiasParaDescAposVencimento_cvge = objConfigVendasGrupoDeEmpresaInfo.DiasParaDescAposVencimento_cvge
            End If
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.DiasCarenciaDescBoletoAvulso_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.DiasCarenciaDescBoletoAvulso_cvge)
            Else
                DiasCarenciaDescBoletoAvulso_cvge = objConfigVendasGrupoDeEmpresaInfo.DiasCarenciaDescBoletoAvulso_cvge
            End If
            ' Copied without a null check, unlike the discount columns around it.
            ControlarDiasCarenciaDesconto_cvge = objConfigVendasGrupoDeEmpresaInfo.ControlarDiasCarenciaDesconto_cvge
            If objConfigVendasGrupoDeEmpresaInfo.IsColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.NumCampanhaDesconto_cvge) Then
                Me.SetColumnNull(objConfigVendasGrupoDeEmpresaInfo.ColumnNames.NumCampanhaDesconto_cvge)
            Else
                NumCampanhaDesconto_cvge = objConfigVendasGrupoDeEmpresaInfo.NumCampanhaDesconto_cvge
            End If

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Validates the key before the base class inserts the Info. The loaded rows and the cursor are
    ''' not changed here.
    ''' </summary>
    Public Sub Insert(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)

        Try
            ValidaDados(objConfigVendasGrupoDeEmpresaInfo)

            MyBase.Insert(objConfigVendasGrupoDeEmpresaInfo)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base class updates the record from the Info. The loaded
    ''' rows are not changed here.
    ''' </summary>
    Public Sub Alter(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)

        Try
            ValidaDados(objConfigVendasGrupoDeEmpresaInfo)

            MyBase.Alter(objConfigVendasGrupoDeEmpresaInfo)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload that needs only the key. The other fields of the Info keep their
    ''' initial values, because deleting uses only CodGrpEmp_cvge.
    ''' </summary>
    Public Sub Delete(ByVal CodGrpEmp_cvge As String)

        Try
            ValidaDELETE(CodGrpEmp_cvge)
            Dim objConfigVendasGrupoDeEmpresaInfo As New ConfigVendasGrupoDeEmpresaInfo

            objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge = CodGrpEmp_cvge

            Delete(objConfigVendasGrupoDeEmpresaInfo)

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes in two steps: the base class removes the record, then the matching row is also
    ''' removed from the rows loaded in this object. Otherwise the cursor would still show the
    ''' deleted configuration.
    ''' </summary>
    Public Sub Delete(ByVal objConfigVendasGrupoDeEmpresaInfo As ConfigVendasGrupoDeEmpresaInfo)
        Dim objDal As New ConfigVendasGrupoDeEmpresa

        Try
            ValidaDELETE(objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge)

            MyBase.Delete(objConfigVendasGrupoDeEmpresaInfo)

            ' Skipped when nothing is loaded, because there is no local row to remove.
            If (Me.RowCount) Then

                'Armazena a posição atual e filtro do cursor
                Me.ArmazenarPosicaoEFiltro()
                ' A separate Info holding only the key is used for the search, so the caller's
                ' Info is not used for the lookup.
                Dim objConfigVendasGrupoDeEmpresaInfoAux As New ConfigVendasGrupoDeEmpresaInfo

                objConfigVendasGrupoDeEmpresaInfoAux.CodGrpEmp_cvge = objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge

                ' Moves the cursor, which is why the position and filter were saved just before.
                Me.FindByPrimaryKey(objConfigVendasGrupoDeEmpresaInfoAux)

                ' EOF means the key is not among the loaded rows, so only the base delete takes
                ' effect.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                'Restaura a posição atual e filtro do cursor
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Reads the row under the cursor, so the caller must first place the cursor with Item,
    ''' FindByPrimaryKey or Rewind to choose which row is copied.
    ''' </summary>
    Public Function GetInfoData() As ConfigVendasGrupoDeEmpresaInfo
        Dim objConfigVendasGrupoDeEmpresaInfo As New ConfigVendasGrupoDeEmpresaInfo
        ' This is true unless EOF or BOF is set, which happens when there is no current
        ' row. In that case the returned Info keeps every field at its initial value. The
        ' function never returns Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Columns without an IsColumnNull check are copied whatever they hold. The checked
            ' ones are the same seven columns that AddNew writes as null.
            objConfigVendasGrupoDeEmpresaInfo.CodGrpEmp_cvge = CodGrpEmp_cvge
            objConfigVendasGrupoDeEmpresaInfo.ReservarComProposta_cvge = ReservarComProposta_cvge
            objConfigVendasGrupoDeEmpresaInfo.ConfirmarReservaAluguelComTaxa_cvge = ConfirmarReservaAluguelComTaxa_cvge
            objConfigVendasGrupoDeEmpresaInfo.UmaPropostaPorUnidade_cvge = UmaPropostaPorUnidade_cvge
            objConfigVendasGrupoDeEmpresaInfo.VendaEstruturaComissao_cvge = VendaEstruturaComissao_cvge
            objConfigVendasGrupoDeEmpresaInfo.AlterarComissaoDuranteLanc_cvge = AlterarComissaoDuranteLanc_cvge
            objConfigVendasGrupoDeEmpresaInfo.ReceberParcialParcelaOrigem_cvge = ReceberParcialParcelaOrigem_cvge
            objConfigVendasGrupoDeEmpresaInfo.MntParcelaEmBanco_cvge = MntParcelaEmBanco_cvge
            objConfigVendasGrupoDeEmpresaInfo.NaoReenviarParcelasEmBanco_cvge = NaoReenviarParcelasEmBanco_cvge
            objConfigVendasGrupoDeEmpresaInfo.DiasExpiracaoBoletoProposta_cvge = DiasExpiracaoBoletoProposta_cvge
            objConfigVendasGrupoDeEmpresaInfo.NaoMostarParcelaEmBanco_cvge = NaoMostarParcelaEmBanco_cvge
            objConfigVendasGrupoDeEmpresaInfo.EditarDescontoBoletoAvulso_cvge = EditarDescontoBoletoAvulso_cvge
            objConfigVendasGrupoDeEmpresaInfo.BoletoSomenteComIdxLancado_cvge = BoletoSomenteComIdxLancado_cvge
            objConfigVendasGrupoDeEmpresaInfo.ExcluirBoletoAoGerarNovo_cvge = ExcluirBoletoAoGerarNovo_cvge
            objConfigVendasGrupoDeEmpresaInfo.DiasExpiracaoBoletoVenda_cvge = DiasExpiracaoBoletoVenda_cvge
            objConfigVendasGrupoDeEmpresaInfo.TaxaDeBoleto_cvge = TaxaDeBoleto_cvge
            objConfigVendasGrupoDeEmpresaInfo.MesAposCorrecaoResiduo_cvge = MesAposCorrecaoResiduo_cvge
            objConfigVendasGrupoDeEmpresaInfo.StatusPersonCancelaVenda_cvge = StatusPersonCancelaVenda_cvge
            objConfigVendasGrupoDeEmpresaInfo.OcultarPrecoExtrato_cvge = OcultarPrecoExtrato_cvge
            objConfigVendasGrupoDeEmpresaInfo.OcultarTotalExtrato_cvge = OcultarTotalExtrato_cvge
            objConfigVendasGrupoDeEmpresaInfo.OcultarContratoExtrato_cvge = OcultarContratoExtrato_cvge
            ' A null column is not copied, so the Info keeps its initial value for it.
            If Not Me.IsColumnNull("FreqPadraoVendaRapida_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.FreqPadraoVendaRapida_cvge = FreqPadraoVendaRapida_cvge
            End If
            If Not Me.IsColumnNull("MesesAlterarRespTributos_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.MesesAlterarRespTributos_cvge = MesesAlterarRespTributos_cvge
            End If
            objConfigVendasGrupoDeEmpresaInfo.AlcadaAprovRenegociacao_cvge = AlcadaAprovRenegociacao_cvge
            objConfigVendasGrupoDeEmpresaInfo.NumeroParcelaManutencao_cvge = NumeroParcelaManutencao_cvge
            objConfigVendasGrupoDeEmpresaInfo.NaoUtilizarAprovacaoMntVendas_cvge = NaoUtilizarAprovacaoMntVendas_cvge
            objConfigVendasGrupoDeEmpresaInfo.PermitirBoletoRenegociadoWeb_cvge = PermitirBoletoRenegociadoWeb_cvge
            objConfigVendasGrupoDeEmpresaInfo.DescMoraAlteracaoVencBol_cvge = DescMoraAlteracaoVencBol_cvge
            If Not Me.IsColumnNull("PorcentDescMulta_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.PorcentDescMulta_cvge = PorcentDescMulta_cvge
            End If
            If Not Me.IsColumnNull("PorcentDescJuros_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.PorcentDescJuros_cvge = PorcentDescJuros_cvge
            End If
            If Not Me.IsColumnNull("DiasParaDescAposVencimento_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.DiasParaDescAposVencimento_cvge = DiasParaDescAposVencimento_cvge
            End If
            If Not Me.IsColumnNull("DiasCarenciaDescBoletoAvulso_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.DiasCarenciaDescBoletoAvulso_cvge = DiasCarenciaDescBoletoAvulso_cvge
            End If
            objConfigVendasGrupoDeEmpresaInfo.ControlarDiasCarenciaDesconto_cvge = ControlarDiasCarenciaDesconto_cvge
            If Not Me.IsColumnNull("NumCampanhaDesconto_cvge") Then
                objConfigVendasGrupoDeEmpresaInfo.NumCampanhaDesconto_cvge = NumCampanhaDesconto_cvge
            End If
        End If
        Return objConfigVendasGrupoDeEmpresaInfo
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property builds a new parameter on every access, named after its column with an @
        ''' prefix. The key is VarChar with size 30, so a key must fit in 30 characters.
        ''' </summary>
        Public Shared ReadOnly Property CodGrpEmp_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_cvge", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ReservarComProposta_cvge() As UAUADODB.Parameter
            Get
                ' Fixed-width numeric parameters pass 0 as their size. TinyInt holds 0 to 255,
                ' which limits the values these columns can store.
                Return UAUADODBUtil.CriaADODBAParameter("@ReservarComProposta_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConfirmarReservaAluguelComTaxa_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UmaPropostaPorUnidade_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UmaPropostaPorUnidade_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VendaEstruturaComissao_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VendaEstruturaComissao_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AlterarComissaoDuranteLanc_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AlterarComissaoDuranteLanc_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReceberParcialParcelaOrigem_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReceberParcialParcelaOrigem_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MntParcelaEmBanco_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MntParcelaEmBanco_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NaoReenviarParcelasEmBanco_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As UAUADODB.Parameter
            Get
                ' SmallInt ranges from -32768 to 32767, which bounds the number of days that can
                ' be stored here and in DiasExpiracaoBoletoVenda_cvge.
                Return UAUADODBUtil.CriaADODBAParameter("@DiasExpiracaoBoletoProposta_cvge", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoMostarParcelaEmBanco_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NaoMostarParcelaEmBanco_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EditarDescontoBoletoAvulso_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EditarDescontoBoletoAvulso_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BoletoSomenteComIdxLancado_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BoletoSomenteComIdxLancado_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ExcluirBoletoAoGerarNovo_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiasExpiracaoBoletoVenda_cvge", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TaxaDeBoleto_cvge() As UAUADODB.Parameter
            Get
                ' This is the only parameter here built from an ADO DataTypeEnum instead of a
                ' SqlDbType. It uses the overload that also takes 18 and 6 as its last two
                ' arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@TaxaDeBoleto_cvge", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property MesAposCorrecaoResiduo_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesAposCorrecaoResiduo_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusPersonCancelaVenda_cvge() As UAUADODB.Parameter
            Get
                ' Int, unlike the TinyInt and SmallInt parameters around it, so this column
                ' accepts the full 32-bit range.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusPersonCancelaVenda_cvge", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OcultarPrecoExtrato_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OcultarPrecoExtrato_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OcultarTotalExtrato_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OcultarTotalExtrato_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OcultarContratoExtrato_cvge() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OcultarContratoExtrato_cvge", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

End Class
