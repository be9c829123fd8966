' Keeps one history record type in step between its input info objects and the rows held by the
' base SqlClientEntity. Insert, Alter and Delete each validate first and then hand the info object
' to the matching base method. AddNew works only on the base entity's in-memory row set: it makes
' a row current, either an existing one found by key or a newly appended one, and copies the info
' object's columns into it. Delete also removes the same record from that row set, keeping the
' cursor position and filter as they were. All methods share the base entity's current row,
' RowCount and DefaultView.
Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Métodos de Dados Nulos"

    ''' <summary>
    ''' Collects the names of required fields that are unset. Eight properties are tested with Is
    ''' Nothing, and two dates are compared with #12:00:00 AM#. That literal equals the default Date
    ''' value (midnight on 1/1/0001), so an unassigned date counts as missing. Every missing name is
    ''' gathered and reported in one ExceptionValoresInvalidos, instead of failing on the first
    ''' field found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo)

        Dim msgRetorno As String
        ' Stays unchanged when every check passes, which is exactly what the final test looks for
        ' before throwing.
        msgRetorno = ""

        Try

            If objHistoricoProvDescFuncInfo.Descricao_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "Descricao_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.Tipo_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "Tipo_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.QtdeValor_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "QtdeValor_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.HoraExtraDSR_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "HoraExtraDSR_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.Irrf_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "Irrf_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.Inss_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "Inss_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.Fgts_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "Fgts_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.UsrCad_PDFunc Is Nothing Then
                msgRetorno = msgRetorno & "UsrCad_PDFunc,"
            End If

            ' A Date can never be Nothing, so the default value stands in for "not set". A real
            ' date at that exact default would also be rejected.
            If objHistoricoProvDescFuncInfo.DataCad_PDFunc = #12:00:00 AM# Then
                msgRetorno = msgRetorno & "DataCad_PDFunc,"
            End If

            If objHistoricoProvDescFuncInfo.DataInicio_PDFunc = #12:00:00 AM# Then
                msgRetorno = msgRetorno & "DataInicio_PDFunc,"
            End If

            ' Each name is appended with a trailing comma, and that comma is kept. Example: with
            ' Tipo_PDFunc and DataCad_PDFunc missing, the message argument is
            ' "Tipo_PDFunc,DataCad_PDFunc,". The first constructor argument is passed as an empty
            ' string.
            If msgRetorno <> "" Then
                Throw New ExceptionValoresInvalidos("", msgRetorno)
            End If

        Catch objException As System.Exception
            ' A bare Throw rethrows the same exception object with its stack trace intact, so
            ' callers receive ExceptionValoresInvalidos unwrapped. Every other catch block in this
            ' class does the same.
            Throw

        End Try

    End Sub

#End Region

    'Implementando Metodos
#Region "Metodos de Insercao e Alteracao"

    ''' <summary>
    ''' Fills the base entity's current row from the info object. First it validates, then it makes
    ''' a row current, then it copies the columns. If the key already exists in the loaded rows,
    ''' that row is overwritten; otherwise a new row is appended. The method itself issues no save
    ''' call.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo)

        Try

            'Validando os Dados
            Me.ValidaDados(objHistoricoProvDescFuncInfo)

            ' With no rows loaded there is nothing to search, so a new row is appended straight
            ' away.
            If (MyBase.RowCount <> 0) Then

                ' Moves the cursor to the row whose key matches the info object. If one is found
                ' it stays current, and the assignments below overwrite it, so the key is not
                ' added twice.
                MyBase.FindByPrimaryKey(objHistoricoProvDescFuncInfo)

                ' EOF after the search means no match, and only then is a row appended. Example:
                ' with keys 5 and 7 loaded, key 9 reaches EOF and gets a new row, while key 7
                ' overwrites the existing row 7.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            ' These columns are copied as they are, without asking IsColumnNull. They all land in
            ' whichever row the branch above left current, so that positioning must happen first.
            Me.CodProvDesc_PDFunc = objHistoricoProvDescFuncInfo.CodProvDesc_PDFunc
            Me.NumCapRH_PDFunc = objHistoricoProvDescFuncInfo.NumCapRH_PDFunc
            Me.CodEmp_PDFunc = objHistoricoProvDescFuncInfo.CodEmp_PDFunc
            Me.Descricao_PDFunc = objHistoricoProvDescFuncInfo.Descricao_PDFunc
            Me.Tipo_PDFunc = objHistoricoProvDescFuncInfo.Tipo_PDFunc
            Me.TipoCalculo_PDFunc = objHistoricoProvDescFuncInfo.TipoCalculo_PDFunc
            Me.QtdeValor_PDFunc = objHistoricoProvDescFuncInfo.QtdeValor_PDFunc
            Me.Porcentual_PDFunc = objHistoricoProvDescFuncInfo.Porcentual_PDFunc
            Me.BaseCalculo_PDFunc = objHistoricoProvDescFuncInfo.BaseCalculo_PDFunc
            Me.HoraExtraDSR_PDFunc = objHistoricoProvDescFuncInfo.HoraExtraDSR_PDFunc
            Me.PorcDSR_PDFunc = objHistoricoProvDescFuncInfo.PorcDSR_PDFunc
            Me.RAIS_PDFunc = objHistoricoProvDescFuncInfo.RAIS_PDFunc
            Me.CategDirf_PDFunc = objHistoricoProvDescFuncInfo.CategDirf_PDFunc
            Me.Rescisao_PDFunc = objHistoricoProvDescFuncInfo.Rescisao_PDFunc
            Me.Irrf_PDFunc = objHistoricoProvDescFuncInfo.Irrf_PDFunc
            Me.Inss_PDFunc = objHistoricoProvDescFuncInfo.Inss_PDFunc
            Me.Fgts_PDFunc = objHistoricoProvDescFuncInfo.Fgts_PDFunc
            Me.DecTerceiro_PDFunc = objHistoricoProvDescFuncInfo.DecTerceiro_PDFunc
            Me.Ferias_PDFunc = objHistoricoProvDescFuncInfo.Ferias_PDFunc
            Me.PensaoAl_PDFunc = objHistoricoProvDescFuncInfo.PensaoAl_PDFunc
            Me.ContSindical_PDFunc = objHistoricoProvDescFuncInfo.ContSindical_PDFunc
            Me.BaseAdtoQuinz_PDFunc = objHistoricoProvDescFuncInfo.BaseAdtoQuinz_PDFunc
            Me.AtInat_PDFunc = objHistoricoProvDescFuncInfo.AtInat_PDFunc
            Me.VerbaIrrf_PDFunc = objHistoricoProvDescFuncInfo.VerbaIrrf_PDFunc
            Me.VerbaDec_PDFunc = objHistoricoProvDescFuncInfo.VerbaDec_PDFunc
            Me.VerbaInss_PDFunc = objHistoricoProvDescFuncInfo.VerbaInss_PDFunc
            Me.Fixo_PDFunc = objHistoricoProvDescFuncInfo.Fixo_PDFunc
            Me.ValorLimite_PDFunc = objHistoricoProvDescFuncInfo.ValorLimite_PDFunc
            Me.ValorExterno_PDFunc = objHistoricoProvDescFuncInfo.ValorExterno_PDFunc
            Me.Instituto_PDFunc = objHistoricoProvDescFuncInfo.Instituto_PDFunc
            Me.UsrCad_PDFunc = objHistoricoProvDescFuncInfo.UsrCad_PDFunc
            Me.DataCad_PDFunc = objHistoricoProvDescFuncInfo.DataCad_PDFunc

            ' Optional columns follow this pattern. When the source column is null, the target is
            ' set null through SetColumnNull instead of assigning the property. This means a
            ' reused row does not keep its earlier value, and the source property is read only
            ' when it holds a value.
            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEntidade_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEntidade_PDFunc)
            Else
                Me.CodEntidade_PDFunc = objHistoricoProvDescFuncInfo.CodEntidade_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Cap_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Cap_PDFunc)
            Else
                Me.Cap_PDFunc = objHistoricoProvDescFuncInfo.Cap_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.UsrAlt_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.UsrAlt_PDFunc)
            Else
                Me.UsrAlt_PDFunc = objHistoricoProvDescFuncInfo.UsrAlt_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DataAlt_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DataAlt_PDFunc)
            Else
                Me.DataAlt_PDFunc = objHistoricoProvDescFuncInfo.DataAlt_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Retencao_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Retencao_PDFunc)
            Else
                Me.Retencao_PDFunc = objHistoricoProvDescFuncInfo.Retencao_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodTv_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodTv_PDFunc)
            Else
                Me.CodTv_PDFunc = objHistoricoProvDescFuncInfo.CodTv_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodPesFav_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodPesFav_PDFunc)
            Else
                Me.CodPesFav_PDFunc = objHistoricoProvDescFuncInfo.CodPesFav_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.ChequeNominal_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.ChequeNominal_PDFunc)
            Else
                Me.ChequeNominal_PDFunc = objHistoricoProvDescFuncInfo.ChequeNominal_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrab_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrab_PDFunc)
            Else
                Me.DiasTrab_PDFunc = objHistoricoProvDescFuncInfo.DiasTrab_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEventoRes_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEventoRes_PDFunc)
            Else
                Me.CodEventoRes_PDFunc = objHistoricoProvDescFuncInfo.CodEventoRes_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEventoPonto_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEventoPonto_PDFunc)
            Else
                Me.CodEventoPonto_PDFunc = objHistoricoProvDescFuncInfo.CodEventoPonto_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Anexos_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Anexos_PDFunc)
            Else
                Me.Anexos_PDFunc = objHistoricoProvDescFuncInfo.Anexos_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Salario_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Salario_PDFunc)
            Else
                Me.Salario_PDFunc = objHistoricoProvDescFuncInfo.Salario_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Natureza_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Natureza_PDFunc)
            Else
                Me.Natureza_PDFunc = objHistoricoProvDescFuncInfo.Natureza_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcINSS_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcINSS_PDFunc)
            Else
                Me.NumProcINSS_PDFunc = objHistoricoProvDescFuncInfo.NumProcINSS_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcIRRF_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcIRRF_PDFunc)
            Else
                Me.NumProcIRRF_PDFunc = objHistoricoProvDescFuncInfo.NumProcIRRF_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcFGTS_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.NumProcFGTS_PDFunc)
            Else
                Me.NumProcFGTS_PDFunc = objHistoricoProvDescFuncInfo.NumProcFGTS_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.VerbaIrrfPlr_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.VerbaIrrfPlr_PDFunc)
            Else
                Me.VerbaIrrfPlr_PDFunc = objHistoricoProvDescFuncInfo.VerbaIrrfPlr_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasHoras_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasHoras_PDFunc)
            Else
                Me.DiasHoras_PDFunc = objHistoricoProvDescFuncInfo.DiasHoras_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncINSS_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncINSS_PDFunc)
            Else
                Me.CodIncINSS_PDFunc = objHistoricoProvDescFuncInfo.CodIncINSS_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncIRRF_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncIRRF_PDFunc)
            Else
                Me.CodIncIRRF_PDFunc = objHistoricoProvDescFuncInfo.CodIncIRRF_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncFGTS_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodIncFGTS_PDFunc)
            Else
                Me.CodIncFGTS_PDFunc = objHistoricoProvDescFuncInfo.CodIncFGTS_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.ExtensaoDecisao_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.ExtensaoDecisao_PDFunc)
            Else
                Me.ExtensaoDecisao_PDFunc = objHistoricoProvDescFuncInfo.ExtensaoDecisao_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.InicioValidade_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.InicioValidade_PDFunc)
            Else
                Me.InicioValidade_PDFunc = objHistoricoProvDescFuncInfo.InicioValidade_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.TerminoValidade_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.TerminoValidade_PDFunc)
            Else
                Me.TerminoValidade_PDFunc = objHistoricoProvDescFuncInfo.TerminoValidade_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescFolha_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescFolha_PDFunc)
            Else
                Me.DiasTrabDescFolha_PDFunc = objHistoricoProvDescFuncInfo.DiasTrabDescFolha_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescAdiant_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescAdiant_PDFunc)
            Else
                Me.DiasTrabDescAdiant_PDFunc = objHistoricoProvDescFuncInfo.DiasTrabDescAdiant_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescRescisao_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DiasTrabDescRescisao_PDFunc)
            Else
                Me.DiasTrabDescRescisao_PDFunc = objHistoricoProvDescFuncInfo.DiasTrabDescRescisao_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CapEstorno_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CapEstorno_PDFunc)
            Else
                Me.CapEstorno_PDFunc = objHistoricoProvDescFuncInfo.CapEstorno_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Observacao_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Observacao_PDFunc)
            Else
                Me.Observacao_PDFunc = objHistoricoProvDescFuncInfo.Observacao_PDFunc
            End If

            ' DataInicio_PDFunc is one of the two dates ValidaDadosNotNull requires. It is copied
            ' without a null test, in between the optional columns.
            Me.DataInicio_PDFunc = objHistoricoProvDescFuncInfo.DataInicio_PDFunc

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DataTermino_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.DataTermino_PDFunc)
            Else
                Me.DataTermino_PDFunc = objHistoricoProvDescFuncInfo.DataTermino_PDFunc
            End If

            ' Acao_PDFunc is also copied unconditionally, although the shown null checks do not
            ' cover it.
            Me.Acao_PDFunc = objHistoricoProvDescFuncInfo.Acao_PDFunc

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEvento_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.CodEvento_PDFunc)
            Else
                Me.CodEvento_PDFunc = objHistoricoProvDescFuncInfo.CodEvento_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Alocacao_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.Alocacao_PDFunc)
            Else
                Me.Alocacao_PDFunc = objHistoricoProvDescFuncInfo.Alocacao_PDFunc
            End If

            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.AlocacaoDiasTrabDesc_PDFunc)
            Else
                Me.AlocacaoDiasTrabDesc_PDFunc = objHistoricoProvDescFuncInfo.AlocacaoDiasTrabDesc_PDFunc
            End If

            ' TipoHistorico_PDFunc is likewise assigned directly, with no IsColumnNull branch.
            Me.TipoHistorico_PDFunc = objHistoricoProvDescFuncInfo.TipoHistorico_PDFunc

            ' This is the last column copied. When the method returns, the current row holds every
            ' value from the info object, but nothing here has written it to the database.
            If objHistoricoProvDescFuncInfo.IsColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.IncImp_PDFunc) Then
                MyBase.SetColumnNull(objHistoricoProvDescFuncInfo.ColumnNames.IncImp_PDFunc)
            Else
                Me.IncImp_PDFunc = objHistoricoProvDescFuncInfo.IncImp_PDFunc
            End If


        Catch ex As System.Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Validates first, so invalid data never reaches MyBase.Insert. It then returns Num_PDFunc as
    ''' read from the same info object after the base call has finished.
    ''' </summary>
    Public Function Insert(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo) As Integer

        Try

            'Validando os Dados
            Me.ValidaDados(objHistoricoProvDescFuncInfo)

            'Cadastrando o objHistoricoProvDescFuncInfo
            MyBase.Insert(objHistoricoProvDescFuncInfo)

            ' CInt narrows the value to Integer and throws OverflowException for any value outside
            ' the Integer range. The Delete overload below takes this same field as a Long.
            Return CInt(objHistoricoProvDescFuncInfo.Num_PDFunc)

        Catch ex As System.Exception
            Throw

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Validates and then delegates to MyBase.Alter. Unlike Delete, it does nothing to reposition
    ''' or update the loaded row set.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo)

        Try

            'Validando os Dados
            Me.ValidaDados(objHistoricoProvDescFuncInfo)

            MyBase.Alter(objHistoricoProvDescFuncInfo)

        Catch ex As System.Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes by key alone. It builds an info object carrying only Num_PDFunc and passes it to the
    ''' other overload. ValidaDELETE runs here and again inside that overload, so it is called twice
    ''' for each delete by number.
    ''' </summary>
    Public Sub Delete(ByVal Num_PDFunc As Long)

        Try

            Me.ValidaDELETE(Num_PDFunc)

            Dim objHistoricoProvDescFuncInfo As New HistoricoProvDescFuncInfo
            objHistoricoProvDescFuncInfo.Num_PDFunc = Num_PDFunc

            ' Overload resolution picks the info-object version, because the argument is a
            ' HistoricoProvDescFuncInfo rather than a Long.
            Delete(objHistoricoProvDescFuncInfo)

        Catch ex As System.Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the record through the base class, then removes the same record from the loaded row
    ''' set. Afterwards the cached view no longer shows a record that has been deleted.
    ''' </summary>
    Public Sub Delete(ByVal objHistoricoProvDescFuncInfo As HistoricoProvDescFuncInfo)

        Dim objHistoricoProvDescFunc As New HistoricoProvDescFunc()

        Try

            ' Validation runs before either delete. If ValidaDELETE throws, this method has
            ' removed nothing, neither through the base class nor from the row set.
            Me.ValidaDELETE(objHistoricoProvDescFuncInfo.Num_PDFunc)
            MyBase.Delete(objHistoricoProvDescFuncInfo)

            ' With no rows loaded there is nothing cached to remove, and the position and filter
            ' are left alone.
            If (MyBase.RowCount <> 0) Then
                ' FindByPrimaryKey below moves the cursor, so the current position and filter are
                ' saved first. They are restored afterwards, which leaves the caller's navigation
                ' state as it was.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh object carrying only Num_PDFunc serves as the lookup key, instead of the
                ' caller's full info object.
                Dim objHistoricoProvDescFuncKey As New HistoricoProvDescFuncInfo
                objHistoricoProvDescFuncKey.Num_PDFunc = objHistoricoProvDescFuncInfo.Num_PDFunc

                MyBase.FindByPrimaryKey(objHistoricoProvDescFuncKey)

                ' If the record is not among the loaded rows, nothing is removed. Example:
                ' deleting key 9 while only 5 and 7 are loaded leaves both rows untouched.
                If Not (DefaultView.EOF) Then
                    ' Both this delete and the AcceptChanges call that follows use
                    ' adAffectCurrent. That scopes them to the single record found by the key
                    ' search and leaves the other loaded rows untouched.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the record was found, so a search that reached EOF still
                ' gives back the saved position and filter.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            ' Rethrows unchanged. If the exception comes after the position was saved, control
            ' leaves before the restore call is reached.
            Throw

        End Try

    End Sub

End Class
