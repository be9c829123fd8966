' Maps a VoltaAutomaticoInfo onto the current row of the class's cursor and back again, and
' forwards insert, alter and delete calls to the base class. AddNew, Insert and Alter each run
' ValidaDados before doing anything else. AddNew and GetInfoData handle nullable columns in
' matching ways: AddNew writes NULL when the info marks a column null, and GetInfoData skips NULL
' columns. Delete removes the record through the base class and then, if rows are loaded, looks up
' the same key locally. It drops the matching row from the view and restores the saved position
' and filter afterwards.
Imports Talledex.UAU.DAL

Partial Public Class _VoltaAutomatico

    ''' <summary>
    ''' Common validation entry for AddNew, Insert and Alter. The bare Throw rethrows the same
    ''' exception object, so callers see the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo)
        Try
            ValidaDadosNotNull(objVoltaAutomaticoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_va as Int32)

    End Sub

    ''' <summary>
    ''' Messages are gathered in strMsg. ExceptionValoresInvalidos is raised once, with all of them,
    ''' only when strMsg ends up non-empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo)
        Dim strMsg As String = ""
        Try
            If strMsg <> "" Then _
                Throw New ExceptionValoresInvalidos("", strMsg)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the local cursor. When rows are loaded, it looks the key up first. A
    ''' found row becomes the target and is overwritten, and a new row is created only when the
    ''' lookup finds nothing. Num_va itself is never assigned here, so the key on a new row is not
    ''' taken from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo)

        Try

            ValidaDados(objVoltaAutomaticoInfo)

            'Caso a tabela esteja vazia, basta adicionar um novo registro
            '[No momento s? est? sendo possível obter a quantidade de registros do cursor atual]
            If RowCount <> 0 Then

                'Verifica se a FK já está referenciada no banco
                'Se não estiver, então adiciona um novo registro, caso contrário atualiza o registro existente
                FindByPrimaryKey(objVoltaAutomaticoInfo)
                ' EOF right after FindByPrimaryKey means no row carries this key, so a new row is
                ' appended. Otherwise the found row stays current and every assignment below
                ' replaces its values.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
               MyBase.AddNew()
            End if


            'Empresa_va
            If objVoltaAutomaticoInfo.IsColumnNull(objVoltaAutomaticoInfo.ColumnNames.Empresa_va) Then
                    SetColumnNull(objVoltaAutomaticoInfo.ColumnNames.Empresa_va)
            Else
               Empresa_va = objVoltaAutomaticoInfo.Empresa_va
            End If
            'Obra_va
            If objVoltaAutomaticoInfo.IsColumnNull(objVoltaAutomaticoInfo.ColumnNames.Obra_va) Then
                    SetColumnNull(objVoltaAutomaticoInfo.ColumnNames.Obra_va)
            Else
               Obra_va = objVoltaAutomaticoInfo.Obra_va
            End If
            'CodGrupoObr_va
            If objVoltaAutomaticoInfo.IsColumnNull(objVoltaAutomaticoInfo.ColumnNames.CodGrupoObr_va) Then
                    SetColumnNull(objVoltaAutomaticoInfo.ColumnNames.CodGrupoObr_va)
            Else
               CodGrupoObr_va = objVoltaAutomaticoInfo.CodGrupoObr_va
            End If
            'AcaoPgtoSemQ_v
            AcaoPgtoSemQ_v = objVoltaAutomaticoInfo.AcaoPgtoSemQ_v
            'AcaoServicoNaoAcompanhado_va
            AcaoServicoNaoAcompanhado_va = objVoltaAutomaticoInfo.AcaoServicoNaoAcompanhado_va
            'AcaoDescartarPredecessorasServ_va
            AcaoDescartarPredecessorasServ_va = objVoltaAutomaticoInfo.AcaoDescartarPredecessorasServ_va
            'AcaoPedidosEmCotacao_va
            AcaoPedidosEmCotacao_va = objVoltaAutomaticoInfo.AcaoPedidosEmCotacao_va
            'AcaoEstoqueNaoAplicado_va
            AcaoEstoqueNaoAplicado_va = objVoltaAutomaticoInfo.AcaoEstoqueNaoAplicado_va
            'AcaoPgtoAcompEntrega_va
            AcaoPgtoAcompEntrega_va = objVoltaAutomaticoInfo.AcaoPgtoAcompEntrega_va
            'AcaoSolicitacaoReplan_va
            AcaoSolicitacaoReplan_va = objVoltaAutomaticoInfo.AcaoSolicitacaoReplan_va
            'AcaoSaldoSI_va
            AcaoSaldoSI_va = objVoltaAutomaticoInfo.AcaoSaldoSI_va
            'AcaoLiberarPlan_va
            AcaoLiberarPlan_va = objVoltaAutomaticoInfo.AcaoLiberarPlan_va
            'TipoFechamento_va
            TipoFechamento_va = objVoltaAutomaticoInfo.TipoFechamento_va
            'MesReferencia_va
            If objVoltaAutomaticoInfo.IsColumnNull(objVoltaAutomaticoInfo.ColumnNames.MesReferencia_va) Then
                    SetColumnNull(objVoltaAutomaticoInfo.ColumnNames.MesReferencia_va)
            Else
               MesReferencia_va = objVoltaAutomaticoInfo.MesReferencia_va
            End If
            'PeriodoTransfSaldoSI_va
            If objVoltaAutomaticoInfo.IsColumnNull(objVoltaAutomaticoInfo.ColumnNames.PeriodoTransfSaldoSI_va) Then
                    SetColumnNull(objVoltaAutomaticoInfo.ColumnNames.PeriodoTransfSaldoSI_va)
            Else
               PeriodoTransfSaldoSI_va = objVoltaAutomaticoInfo.PeriodoTransfSaldoSI_va
            End If
       Catch ex As Exception
            Throw
       End Try

    End Sub

    ''' <summary>
    ''' Validates first, so an invalid info never reaches the base insert. The return value is the
    ''' info's Num_va read after MyBase.Insert has run on the same object.
    ''' </summary>
    Public Overloads Function Insert(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo) As Integer
        Try

            ValidaDados(objVoltaAutomaticoInfo)

            MyBase.Insert(CType(objVoltaAutomaticoInfo, Info))

            Return objVoltaAutomaticoInfo.Num_va

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Same pattern as Insert: validation runs first, then the info is handed to the base class as
    ''' Info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo)
        Try

            ValidaDados(objVoltaAutomaticoInfo)

            MyBase.Alter(CType(objVoltaAutomaticoInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: builds an info that carries only the key and routes it through the
    ''' object overload, so both delete paths share one sequence.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_va as Int32)

        Try
            'N?O efetua DELETE f?sico nessa tabela.

            ValidaDELETE(Num_va)

            Dim objVoltaAutomaticoInfo As VoltaAutomaticoInfo = New VoltaAutomaticoInfo()

            objVoltaAutomaticoInfo.Num_va = Num_va


            Delete(objVoltaAutomaticoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the locally loaded rows in step by removing the
    ''' matching row from the view.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVoltaAutomaticoInfo As VoltaAutomaticoInfo)

        Dim objVoltaAutomatico As VoltaAutomatico = New VoltaAutomatico()

        Try

            'N?O efetua DELETE f?sico nessa tabela.

            ValidaDELETE(objVoltaAutomaticoInfo.Num_va)

            MyBase.Delete(CType(objVoltaAutomaticoInfo, Info))

            ' With no rows loaded there is nothing local to remove, and the saved position and
            ' filter are never touched.
            If RowCount = 0 Then
                Exit Sub
            End If

            ' FindByPrimaryKey below moves the cursor, so the caller's position and filter are
            ' stored first and restored by RestaurarPosicaoFiltro at the end.
            ArmazenarPosicaoEFiltro()

            'Criar objeto de consulta com os mesmos valores do objeto deletado
            Dim objVoltaAutomaticoInfoAux As VoltaAutomaticoInfo = New VoltaAutomaticoInfo()

            ' Only the key is copied, so the local lookup matches on Num_va alone, whatever else
            ' the deleted info held.
            objVoltaAutomaticoInfoAux.Num_va = objVoltaAutomaticoInfo.Num_va


            'Efetua pesquisa por chave prim?ria
            FindByPrimaryKey(objVoltaAutomaticoInfoAux)

            'Verifica se objeto existe, caso exista, elimina o mesmo
            If Not DefaultView.EOF Then

                'Deleta objeto na inst?ncia principal
                DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' Applies the pending change to the current row only, leaving any other edited
                ' rows in the view untouched.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

            End If

            RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. If the view has no current row, the info comes
    ''' back with its defaults. NULL columns are not copied, so the info keeps its own default
    ''' for them.
    ''' </summary>
    Public Function GetInfoData() As VoltaAutomaticoInfo

        Dim objVoltaAutomaticoInfo As VoltaAutomaticoInfo
        objVoltaAutomaticoInfo = New VoltaAutomaticoInfo()

        ' The test is false when EOF or BOF is true.
        If Not (DefaultView.EOF) AndAlso Not (DefaultView.BOF) Then

            ' The key is copied without a null test, unlike the nullable columns below.
            objVoltaAutomaticoInfo.Num_va = Num_va

            If Not IsColumnNull("Empresa_va") Then
               objVoltaAutomaticoInfo.Empresa_va = Empresa_va
End If

If Not IsColumnNull("Obra_va") Then
               objVoltaAutomaticoInfo.Obra_va = Obra_va
End If

If Not IsColumnNull("CodGrupoObr_va") Then
               objVoltaAutomaticoInfo.CodGrupoObr_va = CodGrupoObr_va
End If

            ' Columns without a null test are copied as read from the row.
            objVoltaAutomaticoInfo.AcaoPgtoSemQ_v = AcaoPgtoSemQ_v

            objVoltaAutomaticoInfo.AcaoServicoNaoAcompanhado_va = AcaoServicoNaoAcompanhado_va

            objVoltaAutomaticoInfo.AcaoDescartarPredecessorasServ_va = AcaoDescartarPredecessorasServ_va

            objVoltaAutomaticoInfo.AcaoPedidosEmCotacao_va = AcaoPedidosEmCotacao_va

            objVoltaAutomaticoInfo.AcaoEstoqueNaoAplicado_va = AcaoEstoqueNaoAplicado_va

            objVoltaAutomaticoInfo.AcaoPgtoAcompEntrega_va = AcaoPgtoAcompEntrega_va

            objVoltaAutomaticoInfo.AcaoSolicitacaoReplan_va = AcaoSolicitacaoReplan_va

            objVoltaAutomaticoInfo.AcaoSaldoSI_va = AcaoSaldoSI_va

            objVoltaAutomaticoInfo.AcaoLiberarPlan_va = AcaoLiberarPlan_va

            objVoltaAutomaticoInfo.TipoFechamento_va = TipoFechamento_va

If Not IsColumnNull("MesReferencia_va") Then
               objVoltaAutomaticoInfo.MesReferencia_va = MesReferencia_va
End If

If Not IsColumnNull("PeriodoTransfSaldoSI_va") Then
               objVoltaAutomaticoInfo.PeriodoTransfSaldoSI_va = PeriodoTransfSaldoSI_va
End If

        End If

        Return objVoltaAutomaticoInfo

    End Function

End Class
