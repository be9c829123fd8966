' Provides data access for one table keyed by CodProvDesc_PD, built on SqlClientEntity. Insert,
' Alter and AddNew first validate a ProvDescInfo through ValidaDados. Insert and Alter then hand
' it to the base entity, while AddNew copies its values into the current row. AddNew and Delete
' both call FindByPrimaryKey on the loaded rows to locate the matching record, so they move the
' entity's cursor. Item lets a grid position the cursor by index by rewinding and stepping
' forward, and Joins lazily attaches one JoinsProxy to the query.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ProvDesc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Appends one parameter per column in a fixed sequence, starting with the key CodProvDesc_PD.
    ''' When a command binds its parameters by position, this order has to line up with the
    ''' placeholders it uses, so a new column must go in at the matching place.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.CodProvDesc_PD)
        cmd.Parameters.Append(Parameters.Descricao_PD)
        cmd.Parameters.Append(Parameters.Tipo_PD)
        cmd.Parameters.Append(Parameters.TipoCalculo_PD)
        cmd.Parameters.Append(Parameters.QtdeValor_PD)
        cmd.Parameters.Append(Parameters.Porcentual_PD)
        cmd.Parameters.Append(Parameters.BaseCalculo_PD)
        cmd.Parameters.Append(Parameters.HoraExtraDSR_PD)
        cmd.Parameters.Append(Parameters.PorcDSR_PD)
        cmd.Parameters.Append(Parameters.RAIS_PD)
        cmd.Parameters.Append(Parameters.CategDirf_PD)
        cmd.Parameters.Append(Parameters.Rescisao_PD)
        cmd.Parameters.Append(Parameters.Irrf_PD)
        cmd.Parameters.Append(Parameters.Inss_PD)
        cmd.Parameters.Append(Parameters.Fgts_PD)
        cmd.Parameters.Append(Parameters.DecTerceiro_PD)
        cmd.Parameters.Append(Parameters.Ferias_PD)
        cmd.Parameters.Append(Parameters.PensaoAl_PD)
        cmd.Parameters.Append(Parameters.ContSindical_PD)
        cmd.Parameters.Append(Parameters.BaseAdtoQuinz_PD)
        cmd.Parameters.Append(Parameters.AtInat_PD)
        cmd.Parameters.Append(Parameters.VerbaIrrf_PD)
        cmd.Parameters.Append(Parameters.VerbaDec_PD)
        cmd.Parameters.Append(Parameters.VerbaInss_PD)
        cmd.Parameters.Append(Parameters.Fixo_PD)
        cmd.Parameters.Append(Parameters.ValorLimite_PD)
        cmd.Parameters.Append(Parameters.ValorExterno_PD)
        cmd.Parameters.Append(Parameters.Instituto_PD)
        cmd.Parameters.Append(Parameters.UsrCad_PD)
        cmd.Parameters.Append(Parameters.DataCad_PD)
        cmd.Parameters.Append(Parameters.CodEntidade_PD)
        cmd.Parameters.Append(Parameters.Cap_PD)
        cmd.Parameters.Append(Parameters.UsrAlt_PD)
        cmd.Parameters.Append(Parameters.DataAlt_PD)
        cmd.Parameters.Append(Parameters.Retencao_PD)
        cmd.Parameters.Append(Parameters.CodTv_PD)
        cmd.Parameters.Append(Parameters.CodPesFav_PD)
        cmd.Parameters.Append(Parameters.ChequeNominal_PD)
        cmd.Parameters.Append(Parameters.DiasTrab_PD)
        cmd.Parameters.Append(Parameters.CodEventoRes_PD)
        cmd.Parameters.Append(Parameters.CodEventoPonto_PD)
        cmd.Parameters.Append(Parameters.Anexos_PD)
        cmd.Parameters.Append(Parameters.Salario_PD)
        cmd.Parameters.Append(Parameters.Natureza_PD)
        cmd.Parameters.Append(Parameters.NumProcINSS_PD)
        cmd.Parameters.Append(Parameters.NumProcIRRF_PD)
        cmd.Parameters.Append(Parameters.NumProcFGTS_PD)
        cmd.Parameters.Append(Parameters.VerbaIrrfPlr_PD)
        cmd.Parameters.Append(Parameters.DiasHoras_PD)
        cmd.Parameters.Append(Parameters.CodIncINSS_PD)
        cmd.Parameters.Append(Parameters.CodIncIRRF_PD)
        cmd.Parameters.Append(Parameters.CodIncFGTS_PD)
        cmd.Parameters.Append(Parameters.ExtensaoDecisao_PD)
        cmd.Parameters.Append(Parameters.InicioValidade_PD)
        cmd.Parameters.Append(Parameters.TerminoValidade_PD)
        cmd.Parameters.Append(Parameters.DiasTrabDescFolha_PD)
        cmd.Parameters.Append(Parameters.DiasTrabDescAdiant_PD)
        cmd.Parameters.Append(Parameters.DiasTrabDescRescisao_PD)
        cmd.Parameters.Append(Parameters.CapEstorno_PD)
        cmd.Parameters.Append(Parameters.Observacao_PD)
        cmd.Parameters.Append(Parameters.Alocacao_PD)
        cmd.Parameters.Append(Parameters.AlocacaoDiasTrabDesc_PD)
        cmd.Parameters.Append(Parameters.IncImp_PD)
    End Sub

    ''' <summary>
    ''' The key is the single column CodProvDesc_PD. Delete(Short) and the lookup inside
    ''' Delete(ProvDescInfo) therefore build a ProvDescInfo holding only this field, which is enough
    ''' because no other column takes part in the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodProvDesc_PD"}
    End Function

    'Para fazer funcionar as funções MoveNext, MoveFirst etc. Como isso não está no DAL, o datagrid
    'chama Item(posicao) para buscar os itens.
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or past the end is clamped to the last row. The cursor is rewound and
        ' moved RowCount - 1 times, so it ends on the last row. Example: with 5 rows and Index
        ' 7, there are 4 MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With an empty table RowCount is 0, so any Index of 0 or more lands here. Rewind is
            ' called, and the upper bound of -2 makes the loop run zero times.
            For i = 0 To RowCount - 2
                Me.MoveNext()
            Next i
            Exit Sub
        End If
        ' A zero or negative index on a non-empty table leaves the cursor on the first row after
        ' the rewind.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' Otherwise the cursor is rewound and stepped forward Index times, so positions are
        ' zero-based. Example: Index 3 on 10 rows gives three MoveNext calls and ends on the
        ' fourth row. Each call restarts from the first row, so its cost grows with Index.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next i
    End Sub

    ''' <summary>
    ''' The proxy is created on first access and registered with the query through SetJoins only
    ''' then. Later reads return the same proxy, so joins added through it accumulate on the same
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single entry point for checks before a write, and only the not-null rules are applied. The
    ''' Catch rethrows with a bare Throw, which keeps the original exception and stack trace, so
    ''' callers receive ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescInfo As ProvDescInfo)
        Try
            ' Valores not null
            Call ValidaDadosNotNull(objProvDescInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before removing anything. Delete(Short) reaches it twice,
    ''' because it calls it and then calls the other overload, which calls it again. Any rule placed
    ''' here must tolerate running twice on the same key.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodProvDesc_PD As Short)
    End Sub

    ''' <summary>
    ''' Collects every missing required column instead of stopping at the first, so one exception
    ''' reports all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescInfo As ProvDescInfo)
        Dim strMensagem As String = ""
        Try
            ' Valores not null
            If (objProvDescInfo.Descricao_PD Is Nothing) Then
                ' Each name is followed by a comma, so the list ends with one. Example: with
                ' Descricao_PD and Irrf_PD both missing, the message becomes
                ' "Descricao_PD,Irrf_PD,".
                strMensagem = strMensagem & "Descricao_PD,"
            End If
            If (objProvDescInfo.Tipo_PD Is Nothing) Then
                strMensagem = strMensagem & "Tipo_PD,"
            End If
            If (objProvDescInfo.QtdeValor_PD Is Nothing) Then
                strMensagem = strMensagem & "QtdeValor_PD,"
            End If
            If (objProvDescInfo.HoraExtraDSR_PD Is Nothing) Then
                strMensagem = strMensagem & "HoraExtraDSR_PD,"
            End If
            If (objProvDescInfo.Irrf_PD Is Nothing) Then
                strMensagem = strMensagem & "Irrf_PD,"
            End If
            If (objProvDescInfo.Inss_PD Is Nothing) Then
                strMensagem = strMensagem & "Inss_PD,"
            End If
            If (objProvDescInfo.Fgts_PD Is Nothing) Then
                strMensagem = strMensagem & "Fgts_PD,"
            End If
            If (objProvDescInfo.UsrCad_PD Is Nothing) Then
                strMensagem = strMensagem & "UsrCad_PD,"
            End If
            ' The two date columns are not tested for Nothing but compared with this literal. A
            ' value equal to it is reported as missing, like the other columns.
            If (objProvDescInfo.DataCad_PD = "#12:00:00 AM#") Then
                strMensagem = strMensagem & "DataCad_PD,"
            End If
            If (objProvDescInfo.InicioValidade_PD = "#12:00:00 AM#") Then
                strMensagem = strMensagem & "InicioValidade_PD,"
            End If

            ' An empty message means every check passed, and the method returns without throwing.
            ' When something is missing, the first constructor argument is passed as an empty
            ' string and the column list as the second.
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so invalid data throws before any row is added or touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProvDescInfo As ProvDescInfo)
        Try
            Call ValidaDados(objProvDescInfo)
            ' When rows are loaded, the key is looked up first. If FindByPrimaryKey leaves the
            ' view at EOF, the key is absent and a new row is added; otherwise the found row stays
            ' current and the assignments below overwrite it. An empty table always gets a new
            ' row.
            If Me.RowCount <> 0 Then
                Call Me.FindByPrimaryKey(objProvDescInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Columns assigned directly are copied whatever they hold. The nullable ones further
            ' down go through IsColumnNull, so a null in the source becomes a null in the row
            ' rather than the property's default value.
            Me.CodProvDesc_PD = objProvDescInfo.CodProvDesc_PD
            Me.Descricao_PD = objProvDescInfo.Descricao_PD
            Me.Tipo_PD = objProvDescInfo.Tipo_PD
            Me.TipoCalculo_PD = objProvDescInfo.TipoCalculo_PD
            Me.QtdeValor_PD = objProvDescInfo.QtdeValor_PD
            Me.Porcentual_PD = objProvDescInfo.Porcentual_PD
            Me.BaseCalculo_PD = objProvDescInfo.BaseCalculo_PD
            Me.HoraExtraDSR_PD = objProvDescInfo.HoraExtraDSR_PD
            Me.PorcDSR_PD = objProvDescInfo.PorcDSR_PD
            Me.RAIS_PD = objProvDescInfo.RAIS_PD
            Me.CategDirf_PD = objProvDescInfo.CategDirf_PD
            Me.Rescisao_PD = objProvDescInfo.Rescisao_PD
            Me.Irrf_PD = objProvDescInfo.Irrf_PD
            Me.Inss_PD = objProvDescInfo.Inss_PD
            Me.Fgts_PD = objProvDescInfo.Fgts_PD
            Me.DecTerceiro_PD = objProvDescInfo.DecTerceiro_PD
            Me.Ferias_PD = objProvDescInfo.Ferias_PD
            Me.PensaoAl_PD = objProvDescInfo.PensaoAl_PD
            Me.ContSindical_PD = objProvDescInfo.ContSindical_PD
            Me.BaseAdtoQuinz_PD = objProvDescInfo.BaseAdtoQuinz_PD
            Me.AtInat_PD = objProvDescInfo.AtInat_PD
            Me.VerbaIrrf_PD = objProvDescInfo.VerbaIrrf_PD
            Me.VerbaDec_PD = objProvDescInfo.VerbaDec_PD
            Me.VerbaInss_PD = objProvDescInfo.VerbaInss_PD
            Me.Fixo_PD = objProvDescInfo.Fixo_PD
            Me.ValorLimite_PD = objProvDescInfo.ValorLimite_PD
            Me.ValorExterno_PD = objProvDescInfo.ValorExterno_PD
            Me.Instituto_PD = objProvDescInfo.Instituto_PD
            Me.UsrCad_PD = objProvDescInfo.UsrCad_PD
            Me.DataCad_PD = objProvDescInfo.DataCad_PD
            ' The same pattern holds for every optional column: SetColumnNull when the source
            ' column is null, otherwise a plain copy. A column added to the record must be copied
            ' here too, or AddNew leaves it unchanged on an existing row and unset on a new one.
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodEntidade_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodEntidade_PD)
            Else
                Me.CodEntidade_PD = objProvDescInfo.CodEntidade_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.Cap_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.Cap_PD)
            Else
                Me.Cap_PD = objProvDescInfo.Cap_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.UsrAlt_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.UsrAlt_PD)
            Else
                Me.UsrAlt_PD = objProvDescInfo.UsrAlt_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DataAlt_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DataAlt_PD)
            Else
                Me.DataAlt_PD = objProvDescInfo.DataAlt_PD
            End If
            Me.Retencao_PD = objProvDescInfo.Retencao_PD
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodTv_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodTv_PD)
            Else
                Me.CodTv_PD = objProvDescInfo.CodTv_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodPesFav_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodPesFav_PD)
            Else
                Me.CodPesFav_PD = objProvDescInfo.CodPesFav_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.ChequeNominal_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.ChequeNominal_PD)
            Else
                Me.ChequeNominal_PD = objProvDescInfo.ChequeNominal_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DiasTrab_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DiasTrab_PD)
            Else
                Me.DiasTrab_PD = objProvDescInfo.DiasTrab_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodEventoRes_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodEventoRes_PD)
            Else
                Me.CodEventoRes_PD = objProvDescInfo.CodEventoRes_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodEventoPonto_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodEventoPonto_PD)
            Else
                Me.CodEventoPonto_PD = objProvDescInfo.CodEventoPonto_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.Anexos_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.Anexos_PD)
            Else
                Me.Anexos_PD = objProvDescInfo.Anexos_PD
            End If
            Me.Salario_PD = objProvDescInfo.Salario_PD
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.Natureza_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.Natureza_PD)
            Else
                Me.Natureza_PD = objProvDescInfo.Natureza_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.NumProcINSS_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.NumProcINSS_PD)
            Else
                Me.NumProcINSS_PD = objProvDescInfo.NumProcINSS_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.NumProcIRRF_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.NumProcIRRF_PD)
            Else
                Me.NumProcIRRF_PD = objProvDescInfo.NumProcIRRF_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.NumProcFGTS_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.NumProcFGTS_PD)
            Else
                Me.NumProcFGTS_PD = objProvDescInfo.NumProcFGTS_PD
            End If
            Me.VerbaIrrfPlr_PD = objProvDescInfo.VerbaIrrfPlr_PD
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DiasHoras_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DiasHoras_PD)
            Else
                Me.DiasHoras_PD = objProvDescInfo.DiasHoras_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodIncINSS_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodIncINSS_PD)
            Else
                Me.CodIncINSS_PD = objProvDescInfo.CodIncINSS_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodIncIRRF_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodIncIRRF_PD)
            Else
                Me.CodIncIRRF_PD = objProvDescInfo.CodIncIRRF_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CodIncFGTS_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CodIncFGTS_PD)
            Else
                Me.CodIncFGTS_PD = objProvDescInfo.CodIncFGTS_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.ExtensaoDecisao_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.ExtensaoDecisao_PD)
            Else
                Me.ExtensaoDecisao_PD = objProvDescInfo.ExtensaoDecisao_PD
            End If
            ' InicioValidade_PD is copied directly because ValidaDadosNotNull already rejected the
            ' literal date value. TerminoValidade_PD below may be null and goes through the null
            ' check.
            Me.InicioValidade_PD = objProvDescInfo.InicioValidade_PD
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.TerminoValidade_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.TerminoValidade_PD)
            Else
                Me.TerminoValidade_PD = objProvDescInfo.TerminoValidade_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescFolha_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescFolha_PD)
            Else
                Me.DiasTrabDescFolha_PD = objProvDescInfo.DiasTrabDescFolha_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescAdiant_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescAdiant_PD)
            Else
                Me.DiasTrabDescAdiant_PD = objProvDescInfo.DiasTrabDescAdiant_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescRescisao_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.DiasTrabDescRescisao_PD)
            Else
                Me.DiasTrabDescRescisao_PD = objProvDescInfo.DiasTrabDescRescisao_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.CapEstorno_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.CapEstorno_PD)
            Else
                Me.CapEstorno_PD = objProvDescInfo.CapEstorno_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.Observacao_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.Observacao_PD)
            Else
                Me.Observacao_PD = objProvDescInfo.Observacao_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.Alocacao_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.Alocacao_PD)
            Else
                Me.Alocacao_PD = objProvDescInfo.Alocacao_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.AlocacaoDiasTrabDesc_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.AlocacaoDiasTrabDesc_PD)
            Else
                Me.AlocacaoDiasTrabDesc_PD = objProvDescInfo.AlocacaoDiasTrabDesc_PD
            End If
            If objProvDescInfo.IsColumnNull(objProvDescInfo.ColumnNames.IncImp_PD) Then
                Me.SetColumnNull(objProvDescInfo.ColumnNames.IncImp_PD)
            Else
                Me.IncImp_PD = objProvDescInfo.IncImp_PD
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shadows hides the base Insert only for callers that use this type. A call through a
    ''' SqlClientEntity reference goes straight to the base method and skips ValidaDados. A
    ''' validation failure throws before the base Insert runs.
    ''' </summary>
    Public Shadows Sub Insert(ByVal objProvDescInfo As ProvDescInfo)
        Try
            Call ValidaDados(objProvDescInfo)
            Call MyBase.Insert(objProvDescInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation runs first, and a failure prevents the base Alter. Calls
    ''' through a base-typed reference bypass the validation because of Shadows.
    ''' </summary>
    Public Shadows Sub Alter(ByVal objProvDescInfo As ProvDescInfo)
        Try
            Call ValidaDados(objProvDescInfo)
            Call MyBase.Alter(objProvDescInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a ProvDescInfo holding only the key and delegates, so both overloads share one
    ''' deletion path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodProvDesc_PD As Short)
        Try
            Call ValidaDELETE(CodProvDesc_PD)
            Dim objProvDescInfo As New ProvDescInfo
            objProvDescInfo.CodProvDesc_PD = CodProvDesc_PD
            Call Me.Delete(objProvDescInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through the base Delete, then also drops it from the rows already loaded
    ''' so the in-memory data matches. If the base Delete throws, the loaded rows stay untouched.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProvDescInfo As ProvDescInfo)
        Dim objProvDescLocal As New ProvDesc
        Try
            Call ValidaDELETE(objProvDescInfo.CodProvDesc_PD)
            Call MyBase.Delete(objProvDescInfo)
            ' With no rows loaded there is nothing local to remove, and the position and filter
            ' are left alone.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey changes the cursor and the view, so the current position and
                ' filter are saved first and restored at the end. The row to remove is located
                ' through the view before it is deleted from it.
                Me.ArmazenarPosicaoEFiltro()
                Dim objProvDescInfoFindByPrimaryKey As New ProvDescInfo
                objProvDescInfoFindByPrimaryKey.CodProvDesc_PD = objProvDescInfo.CodProvDesc_PD
                Call Me.FindByPrimaryKey(objProvDescInfoFindByPrimaryKey)
                If Me.DefaultView.EOF = False Then
                    ' AcceptChanges follows the view delete immediately. If the key was not among
                    ' the loaded rows, EOF is true and only the position and filter restore runs.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
