' Maps rows of the ProvDescEmp table between the in-memory row set inherited from SqlClientEntity
' and ProvDescEmpInfo objects, with rows located by the company code and the provento/desconto
' code. AddNew either moves to the loaded row whose key matches the info or appends a new one,
' then copies every column across, turning null-marked info columns into null columns. GetInfoData
' does the reverse for the current row of DefaultView. Insert and Alter run ValidaDados before
' handing the info to the base class, and both Delete overloads run ValidaDELETE first; the
' info-based Delete also removes the matching cached row while keeping the caller's position and
' filter. The nested Parameters class builds one typed ADODB parameter per column, and Option
' Compare Text makes string comparisons written in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescEmp
    Inherits SqlClientEntity

#Region " Insert & Update "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Posiciona o recordset para inserção de novo registro a partir da classe ProvDescEmpInfo
    ''' </summary>
    ''' <param name="objProvDescEmpInfo">Objeto de Informação de ProvDescEmp</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub AddNew(ByVal objProvDescEmpInfo As ProvDescEmpInfo)
        ' Validation runs before any positioning, so nothing is moved or added until ValidaDados
        ' has returned. The net effect on the cached rows is an upsert: if key 3/10 is already
        ' loaded, FindByPrimaryKey lands on that row and the assignments below overwrite it; if
        ' there is no match, or nothing is loaded, a fresh row is appended and filled.
        Try

            ValidaDados(objProvDescEmpInfo)

            ' RowCount is an integer used as a Boolean, so any nonzero count is True and the key
            ' lookup is tried only when rows are loaded. An empty set goes straight to appending,
            ' because there is nothing to search.
            If Me.RowCount Then
                ' The lookup moves the current position, and this method neither saves nor
                ' restores it, unlike the info-based Delete. Afterwards the current row is the one
                ' being written, whether it was found or newly added.
                MyBase.FindByPrimaryKey(objProvDescEmpInfo)
                ' EOF after the lookup means no loaded row has this key, and only then is a row
                ' appended. If the key is found, no row is added and the existing one is
                ' overwritten, so calling AddNew twice with the same key leaves one cached row
                ' rather than two.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' These columns are copied without a null check, so whatever the info holds, including
            ' values it was never given, is written into the row. The two key columns are assigned
            ' first, matching the key used by the lookup above.
            Me.CodProvDesc_PDEmp = objProvDescEmpInfo.CodProvDesc_PDEmp
            Me.CodEmp_PDEmp = objProvDescEmpInfo.CodEmp_PDEmp
            Me.Descricao_PDEmp = objProvDescEmpInfo.Descricao_PDEmp
            Me.Tipo_PDEmp = objProvDescEmpInfo.Tipo_PDEmp
            Me.TipoCalculo_PDEmp = objProvDescEmpInfo.TipoCalculo_PDEmp
            Me.QtdeValor_PDEmp = objProvDescEmpInfo.QtdeValor_PDEmp
            Me.Porcentual_PDEmp = objProvDescEmpInfo.Porcentual_PDEmp
            Me.BaseCalculo_PDEmp = objProvDescEmpInfo.BaseCalculo_PDEmp
            Me.HoraExtraDSR_PDEmp = objProvDescEmpInfo.HoraExtraDSR_PDEmp
            Me.PorcDSR_PDEmp = objProvDescEmpInfo.PorcDSR_PDEmp
            Me.RAIS_PDEmp = objProvDescEmpInfo.RAIS_PDEmp
            Me.CategDirf_PDEmp = objProvDescEmpInfo.CategDirf_PDEmp
            Me.Rescisao_PDEmp = objProvDescEmpInfo.Rescisao_PDEmp
            Me.Irrf_PDEmp = objProvDescEmpInfo.Irrf_PDEmp
            Me.Inss_PDEmp = objProvDescEmpInfo.Inss_PDEmp
            Me.Fgts_PDEmp = objProvDescEmpInfo.Fgts_PDEmp
            Me.DecTerceiro_PDEmp = objProvDescEmpInfo.DecTerceiro_PDEmp
            Me.Ferias_PDEmp = objProvDescEmpInfo.Ferias_PDEmp
            Me.PensaoAl_PDEmp = objProvDescEmpInfo.PensaoAl_PDEmp
            Me.ContSindical_PDEmp = objProvDescEmpInfo.ContSindical_PDEmp
            Me.BaseAdtoQuinz_PDEmp = objProvDescEmpInfo.BaseAdtoQuinz_PDEmp
            Me.AtInat_PDEmp = objProvDescEmpInfo.AtInat_PDEmp
            Me.VerbaIrrf_PDEmp = objProvDescEmpInfo.VerbaIrrf_PDEmp
            Me.VerbaDec_PDEmp = objProvDescEmpInfo.VerbaDec_PDEmp
            Me.VerbaInss_PDEmp = objProvDescEmpInfo.VerbaInss_PDEmp
            Me.Fixo_PDEmp = objProvDescEmpInfo.Fixo_PDEmp
            Me.ValorLimite_PDEmp = objProvDescEmpInfo.ValorLimite_PDEmp
            Me.ValorExterno_PDEmp = objProvDescEmpInfo.ValorExterno_PDEmp
            Me.Instituto_PDEmp = objProvDescEmpInfo.Instituto_PDEmp
            Me.UsrCad_PDEmp = objProvDescEmpInfo.UsrCad_PDEmp
            Me.DataCad_PDEmp = objProvDescEmpInfo.DataCad_PDEmp

            'Campos que podem conter valor NULO

            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodEntidade_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodEntidade_PDEmp)
            Else
                Me.CodEntidade_PDEmp = objProvDescEmpInfo.CodEntidade_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().Cap_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().Cap_PDEmp)
            Else
                Me.Cap_PDEmp = objProvDescEmpInfo.Cap_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().UsrAlt_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().UsrAlt_PDEmp)
            Else
                Me.UsrAlt_PDEmp = objProvDescEmpInfo.UsrAlt_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DataAlt_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DataAlt_PDEmp)
            Else
                Me.DataAlt_PDEmp = objProvDescEmpInfo.DataAlt_PDEmp
            End If
            ' Retencao_PDEmp sits among the nullable columns but is copied unconditionally, as are
            ' Salario_PDEmp and VerbaIrrfPlr_PDEmp further down, so these three always receive the
            ' info's property value.
            Me.Retencao_PDEmp = objProvDescEmpInfo.Retencao_PDEmp
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodTv_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodTv_PDEmp)
            Else
                Me.CodTv_PDEmp = objProvDescEmpInfo.CodTv_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodPesFav_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodPesFav_PDEmp)
            Else
                Me.CodPesFav_PDEmp = objProvDescEmpInfo.CodPesFav_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().ChequeNominal_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().ChequeNominal_PDEmp)
            Else
                Me.ChequeNominal_PDEmp = objProvDescEmpInfo.ChequeNominal_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrab_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrab_PDEmp)
            Else
                Me.DiasTrab_PDEmp = objProvDescEmpInfo.DiasTrab_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodEventoRes_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodEventoRes_PDEmp)
            Else
                Me.CodEventoRes_PDEmp = objProvDescEmpInfo.CodEventoRes_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodEventoPonto_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodEventoPonto_PDEmp)
            Else
                Me.CodEventoPonto_PDEmp = objProvDescEmpInfo.CodEventoPonto_PDEmp
            End If
            Me.Salario_PDEmp = objProvDescEmpInfo.Salario_PDEmp
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().Anexos_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().Anexos_PDEmp)
            Else
                Me.Anexos_PDEmp = objProvDescEmpInfo.Anexos_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().NumProcINSS_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().NumProcINSS_PDEmp)
            Else
                Me.NumProcINSS_PDEmp = objProvDescEmpInfo.NumProcINSS_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().NumProcIRRF_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().NumProcIRRF_PDEmp)
            Else
                Me.NumProcIRRF_PDEmp = objProvDescEmpInfo.NumProcIRRF_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().NumProcFGTS_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().NumProcFGTS_PDEmp)
            Else
                Me.NumProcFGTS_PDEmp = objProvDescEmpInfo.NumProcFGTS_PDEmp
            End If
            Me.VerbaIrrfPlr_PDEmp = objProvDescEmpInfo.VerbaIrrfPlr_PDEmp
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DiasHoras_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DiasHoras_PDEmp)
            Else
                Me.DiasHoras_PDEmp = objProvDescEmpInfo.DiasHoras_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodIncINSS_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodIncINSS_PDEmp)
            Else
                Me.CodIncINSS_PDEmp = objProvDescEmpInfo.CodIncINSS_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodIncIRRF_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodIncIRRF_PDEmp)
            Else
                Me.CodIncIRRF_PDEmp = objProvDescEmpInfo.CodIncIRRF_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CodIncFGTS_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CodIncFGTS_PDEmp)
            Else
                Me.CodIncFGTS_PDEmp = objProvDescEmpInfo.CodIncFGTS_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().ExtensaoDecisao_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().ExtensaoDecisao_PDEmp)
            Else
                Me.ExtensaoDecisao_PDEmp = objProvDescEmpInfo.ExtensaoDecisao_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().InicioValidade_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().InicioValidade_PDEmp)
            Else
                Me.InicioValidade_PDEmp = objProvDescEmpInfo.InicioValidade_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().TerminoValidade_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().TerminoValidade_PDEmp)
            Else
                Me.TerminoValidade_PDEmp = objProvDescEmpInfo.TerminoValidade_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescFolha_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescFolha_PDEmp)
            Else
                Me.DiasTrabDescFolha_PDEmp = objProvDescEmpInfo.DiasTrabDescFolha_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescAdiant_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescAdiant_PDEmp)
            Else
                Me.DiasTrabDescAdiant_PDEmp = objProvDescEmpInfo.DiasTrabDescAdiant_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescRescisao_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().DiasTrabDescRescisao_PDEmp)
            Else
                Me.DiasTrabDescRescisao_PDEmp = objProvDescEmpInfo.DiasTrabDescRescisao_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().CapEstorno_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().CapEstorno_PDEmp)
            Else
                Me.CapEstorno_PDEmp = objProvDescEmpInfo.CapEstorno_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().Observacao_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().Observacao_PDEmp)
            Else
                Me.Observacao_PDEmp = objProvDescEmpInfo.Observacao_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().Natureza_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().Natureza_PDEmp)
            Else
                Me.Natureza_PDEmp = objProvDescEmpInfo.Natureza_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().Alocacao_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().Alocacao_PDEmp)
            Else
                Me.Alocacao_PDEmp = objProvDescEmpInfo.Alocacao_PDEmp
            End If
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().AlocacaoDiasTrabDesc_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().AlocacaoDiasTrabDesc_PDEmp)
            Else
                Me.AlocacaoDiasTrabDesc_PDEmp = objProvDescEmpInfo.AlocacaoDiasTrabDesc_PDEmp
            End If
            ' IncImp_PDEmp is the last column handled. A column added to this mapping needs an
            ' assignment here and a matching read in GetInfoData, or it will not travel in either
            ' direction.
            If objProvDescEmpInfo.IsColumnNull(objProvDescEmpInfo.ColumnNames().IncImp_PDEmp) Then
                Me.SetColumnNull(objProvDescEmpInfo.ColumnNames().IncImp_PDEmp)
            Else
                Me.IncImp_PDEmp = objProvDescEmpInfo.IncImp_PDEmp
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace, so this Try/Catch adds no handling. A failure partway through leaves the
            ' current row positioned or appended, holding only the assignments made before the
            ' exception.
            Throw
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insere um registro [ProvDescEmpInfo] a partir da classe ProvDescEmpInfo
    ''' </summary>
    ''' <param name="objProvDescEmpInfo">Objeto de Informação de ProvDescEmp</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Insert(ByVal objProvDescEmpInfo As ProvDescEmpInfo)
        ' Uses the same ValidaDados check as AddNew and Alter, then passes the whole info object
        ' to the base Insert. Nothing here touches the cached rows or the current position.
        Try

            ValidaDados(objProvDescEmpInfo)

            MyBase.Insert(objProvDescEmpInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Altera um registro [ProvDescEmpInfo] a partir da classe ProvDescEmpInfo
    ''' </summary>
    ''' <param name="objProvDescEmpInfo">Objeto de Informação de ProvDescEmp</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Alter(ByVal objProvDescEmpInfo As ProvDescEmpInfo)
        ' Mirrors Insert but delegates to the base Alter. The info is validated before the base
        ' class sees it, and any exception from either step reaches the caller unchanged through
        ' the rethrow.
        Try

            ValidaDados(objProvDescEmpInfo)

            MyBase.Alter(objProvDescEmpInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Delete "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Exclui um registro da tabela [ProvDescEmp]
    ''' </summary>
    ''' <param name="CodEmp_PDEmp">Código da empresa</param>
    ''' <param name="CodProvDesc_PDEmp">Código do provento/desconto</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Delete(ByVal CodEmp_PDEmp As Int16, ByVal CodProvDesc_PDEmp As Int16)
        ' ValidaDELETE runs here and again inside the info overload called below, so it executes
        ' twice for the same pair of codes. An exception from this first call stops the method
        ' before the info object is built.
        Try
            ValidaDELETE(CodEmp_PDEmp, CodProvDesc_PDEmp)

            ' Only the two key fields are set and every other field keeps its default. The info
            ' overload reads only these two, for validation and for the cached-row lookup.
            ' MyBase.Delete receives the object exactly as it is built here.
            Dim objProvDescEmpInfo As New ProvDescEmpInfo
            objProvDescEmpInfo.CodEmp_PDEmp = CodEmp_PDEmp
            objProvDescEmpInfo.CodProvDesc_PDEmp = CodProvDesc_PDEmp
            Me.Delete(objProvDescEmpInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Exclui um registro da tabela [ProvDescEmp]
    ''' </summary>
    ''' <param name="objProvDescEmpInfo">Objeto de Informação de ProvDescEmp</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Delete(ByVal objProvDescEmpInfo As ProvDescEmpInfo)

        Dim objProvDescEmp As New ProvDescEmp

        Try
            ' If ValidaDELETE throws, MyBase.Delete is never reached and the cached rows stay as
            ' they were.
            ValidaDELETE(objProvDescEmpInfo.CodEmp_PDEmp, objProvDescEmpInfo.CodProvDesc_PDEmp)

            MyBase.Delete(objProvDescEmpInfo)

            ' The cache is adjusted only when rows are loaded. With a count of zero there is
            ' nothing to remove, and the position and filter are left alone.
            If Me.RowCount Then
                ' The position and filter must be saved before the key lookup, because
                ' FindByPrimaryKey moves the current row. RestaurarPosicaoFiltro below returns the
                ' caller to the saved state once the cached row has been handled.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info carrying only the two key values is built for the lookup, so the
                ' caller's object is used only for validation and the base delete, not for
                ' positioning.
                Dim objProvDescEmpAux As New ProvDescEmpInfo
                objProvDescEmpAux.CodEmp_PDEmp = objProvDescEmpInfo.CodEmp_PDEmp
                objProvDescEmpAux.CodProvDesc_PDEmp = objProvDescEmpInfo.CodProvDesc_PDEmp

                MyBase.FindByPrimaryKey(objProvDescEmpAux)

                ' EOF means the deleted key was not among the loaded rows, so nothing is removed
                ' locally. Otherwise the current row is removed from the view and AcceptChanges is
                ' called right away, so the removal is not left as a pending change in the cached
                ' rows.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Runs whether or not a cached row was found, so a delete of a key that was never
                ' loaded still leaves the caller's position and filter as they were saved.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region " GetInfo "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna um objeto ProvDescEmpInfo preenchido com os dados atuais 
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function GetInfoData() As ProvDescEmpInfo

        ' Always returns a new info object, never Nothing. With no current row every field keeps
        ' its default, so a caller cannot tell an empty view from a row of default values by the
        ' result alone.
        Dim objProvDescEmpInfo As New ProvDescEmpInfo

        ' This is false when EOF or BOF is set, which is the case for a view with no current
        ' row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Values are read from this entity's typed properties for the current row of
            ' DefaultView. Non-nullable columns are copied as they are, in the same order that
            ' AddNew writes them.
            objProvDescEmpInfo.CodProvDesc_PDEmp = CodProvDesc_PDEmp
            objProvDescEmpInfo.CodEmp_PDEmp = CodEmp_PDEmp
            objProvDescEmpInfo.Descricao_PDEmp = Descricao_PDEmp
            objProvDescEmpInfo.Tipo_PDEmp = Tipo_PDEmp
            objProvDescEmpInfo.TipoCalculo_PDEmp = TipoCalculo_PDEmp
            objProvDescEmpInfo.QtdeValor_PDEmp = QtdeValor_PDEmp
            objProvDescEmpInfo.Porcentual_PDEmp = Porcentual_PDEmp
            objProvDescEmpInfo.BaseCalculo_PDEmp = BaseCalculo_PDEmp
            objProvDescEmpInfo.HoraExtraDSR_PDEmp = HoraExtraDSR_PDEmp
            objProvDescEmpInfo.PorcDSR_PDEmp = PorcDSR_PDEmp
            objProvDescEmpInfo.RAIS_PDEmp = RAIS_PDEmp
            objProvDescEmpInfo.CategDirf_PDEmp = CategDirf_PDEmp
            objProvDescEmpInfo.Rescisao_PDEmp = Rescisao_PDEmp
            objProvDescEmpInfo.Irrf_PDEmp = Irrf_PDEmp
            objProvDescEmpInfo.Inss_PDEmp = Inss_PDEmp
            objProvDescEmpInfo.Fgts_PDEmp = Fgts_PDEmp
            objProvDescEmpInfo.DecTerceiro_PDEmp = DecTerceiro_PDEmp
            objProvDescEmpInfo.Ferias_PDEmp = Ferias_PDEmp
            objProvDescEmpInfo.PensaoAl_PDEmp = PensaoAl_PDEmp
            objProvDescEmpInfo.ContSindical_PDEmp = ContSindical_PDEmp
            objProvDescEmpInfo.BaseAdtoQuinz_PDEmp = BaseAdtoQuinz_PDEmp
            objProvDescEmpInfo.AtInat_PDEmp = AtInat_PDEmp
            objProvDescEmpInfo.VerbaIrrf_PDEmp = VerbaIrrf_PDEmp
            objProvDescEmpInfo.VerbaDec_PDEmp = VerbaDec_PDEmp
            objProvDescEmpInfo.VerbaInss_PDEmp = VerbaInss_PDEmp
            objProvDescEmpInfo.Fixo_PDEmp = Fixo_PDEmp
            objProvDescEmpInfo.ValorLimite_PDEmp = ValorLimite_PDEmp
            objProvDescEmpInfo.ValorExterno_PDEmp = ValorExterno_PDEmp
            objProvDescEmpInfo.Instituto_PDEmp = Instituto_PDEmp
            objProvDescEmpInfo.UsrCad_PDEmp = UsrCad_PDEmp
            objProvDescEmpInfo.DataCad_PDEmp = DataCad_PDEmp

            'Campos que podem conter valor NULO
            ' When the column is null, the info field is not assigned and keeps its default
            ' value.
            If Not MyBase.IsColumnNull("CodEntidade_PDEmp") Then
                ' Null checks here use literal column names through MyBase.IsColumnNull, whereas
                ' AddNew uses ColumnNames(). A renamed column must be changed in both places, or
                ' one direction will check a column that no longer exists.
                objProvDescEmpInfo.CodEntidade_PDEmp = CodEntidade_PDEmp
            End If
            If Not MyBase.IsColumnNull("Cap_PDEmp") Then
                objProvDescEmpInfo.Cap_PDEmp = Cap_PDEmp
            End If
            If Not MyBase.IsColumnNull("UsrAlt_PDEmp") Then
                objProvDescEmpInfo.UsrAlt_PDEmp = UsrAlt_PDEmp
            End If
            If Not MyBase.IsColumnNull("DataAlt_PDEmp") Then
                objProvDescEmpInfo.DataAlt_PDEmp = DataAlt_PDEmp
            End If
            ' Retencao_PDEmp, Salario_PDEmp and VerbaIrrfPlr_PDEmp are read without a null check
            ' here as well, which matches how AddNew writes them.
            objProvDescEmpInfo.Retencao_PDEmp = Retencao_PDEmp
            If Not MyBase.IsColumnNull("CodTv_PDEmp") Then
                objProvDescEmpInfo.CodTv_PDEmp = CodTv_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodPesFav_PDEmp") Then
                objProvDescEmpInfo.CodPesFav_PDEmp = CodPesFav_PDEmp
            End If
            If Not MyBase.IsColumnNull("ChequeNominal_PDEmp") Then
                objProvDescEmpInfo.ChequeNominal_PDEmp = ChequeNominal_PDEmp
            End If
            If Not MyBase.IsColumnNull("DiasTrab_PDEmp") Then
                objProvDescEmpInfo.DiasTrab_PDEmp = DiasTrab_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodEventoRes_PDEmp") Then
                objProvDescEmpInfo.CodEventoRes_PDEmp = CodEventoRes_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodEventoPonto_PDEmp") Then
                objProvDescEmpInfo.CodEventoPonto_PDEmp = CodEventoPonto_PDEmp
            End If
            objProvDescEmpInfo.Salario_PDEmp = Salario_PDEmp
            If Not MyBase.IsColumnNull("Anexos_PDEmp") Then
                objProvDescEmpInfo.Anexos_PDEmp = Anexos_PDEmp
            End If
            If Not MyBase.IsColumnNull("NumProcINSS_PDEmp") Then
                objProvDescEmpInfo.NumProcINSS_PDEmp = NumProcINSS_PDEmp
            End If
            If Not MyBase.IsColumnNull("NumProcIRRF_PDEmp") Then
                objProvDescEmpInfo.NumProcIRRF_PDEmp = NumProcIRRF_PDEmp
            End If
            If Not MyBase.IsColumnNull("NumProcFGTS_PDEmp") Then
                objProvDescEmpInfo.NumProcFGTS_PDEmp = NumProcFGTS_PDEmp
            End If
            objProvDescEmpInfo.VerbaIrrfPlr_PDEmp = VerbaIrrfPlr_PDEmp
            If Not MyBase.IsColumnNull("DiasHoras_PDEmp") Then
                objProvDescEmpInfo.DiasHoras_PDEmp = DiasHoras_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodIncINSS_PDEmp") Then
                objProvDescEmpInfo.CodIncINSS_PDEmp = CodIncINSS_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodIncIRRF_PDEmp") Then
                objProvDescEmpInfo.CodIncIRRF_PDEmp = CodIncIRRF_PDEmp
            End If
            If Not MyBase.IsColumnNull("CodIncFGTS_PDEmp") Then
                objProvDescEmpInfo.CodIncFGTS_PDEmp = CodIncFGTS_PDEmp
            End If
            If Not MyBase.IsColumnNull("ExtensaoDecisao_PDEmp") Then
                objProvDescEmpInfo.ExtensaoDecisao_PDEmp = ExtensaoDecisao_PDEmp
            End If
            If Not MyBase.IsColumnNull("InicioValidade_PDEmp") Then
                objProvDescEmpInfo.InicioValidade_PDEmp = InicioValidade_PDEmp
            End If
            If Not MyBase.IsColumnNull("TerminoValidade_PDEmp") Then
                objProvDescEmpInfo.TerminoValidade_PDEmp = TerminoValidade_PDEmp
            End If
            If Not MyBase.IsColumnNull("DiasTrabDescFolha_PDEmp") Then
                objProvDescEmpInfo.DiasTrabDescFolha_PDEmp = DiasTrabDescFolha_PDEmp
            End If
            If Not MyBase.IsColumnNull("DiasTrabDescAdiant_PDEmp") Then
                objProvDescEmpInfo.DiasTrabDescAdiant_PDEmp = DiasTrabDescAdiant_PDEmp
            End If
            If Not MyBase.IsColumnNull("DiasTrabDescRescisao_PDEmp") Then
                objProvDescEmpInfo.DiasTrabDescRescisao_PDEmp = DiasTrabDescRescisao_PDEmp
            End If
            If Not MyBase.IsColumnNull("CapEstorno_PDEmp") Then
                objProvDescEmpInfo.CapEstorno_PDEmp = CapEstorno_PDEmp
            End If
            If Not MyBase.IsColumnNull("Observacao_PDEmp") Then
                objProvDescEmpInfo.Observacao_PDEmp = Observacao_PDEmp
            End If
            If Not MyBase.IsColumnNull("Natureza_PDEmp") Then
                objProvDescEmpInfo.Natureza_PDEmp = Natureza_PDEmp
            End If
            If Not MyBase.IsColumnNull("Alocacao_PDEmp") Then
                objProvDescEmpInfo.Alocacao_PDEmp = Alocacao_PDEmp
            End If
            If Not MyBase.IsColumnNull("AlocacaoDiasTrabDesc_PDEmp") Then
                objProvDescEmpInfo.AlocacaoDiasTrabDesc_PDEmp = AlocacaoDiasTrabDesc_PDEmp
            End If
            If Not MyBase.IsColumnNull("IncImp_PDEmp") Then
                objProvDescEmpInfo.IncImp_PDEmp = IncImp_PDEmp
            End If

        End If

        Return objProvDescEmpInfo
    End Function

#End Region

#Region " Classe Parameters "

    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters

#Region " Campos Tabela [ProvDescEmp] "

        ''' <summary>
        ''' Each shared property calls CriaADODBAParameter on every read, so nothing is cached in
        ''' this class. The name is the column name prefixed with "@", followed by a type and a
        ''' size. The class is marked ComVisible(False), so it is not exposed to COM clients.
        ''' </summary>
        Public Shared ReadOnly Property CodProvDesc_PDEmp() As UAUADODB.Parameter
            Get
                ' Integer columns pass a size of 0, because the SmallInt type alone fixes their
                ' width. CodEmp_PDEmp below follows the same rule.
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDEmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_PDEmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_PDEmp() As UAUADODB.Parameter
            Get
                ' VarChar columns pass their declared length: 50 for Descricao_PDEmp, and 1 for
                ' Tipo_PDEmp, QtdeValor_PDEmp, HoraExtraDSR_PDEmp, Irrf_PDEmp and Inss_PDEmp.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_PDEmp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PDEmp", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCalculo_PDEmp() As UAUADODB.Parameter
            Get
                ' TinyInt columns such as TipoCalculo_PDEmp, BaseCalculo_PDEmp, RAIS_PDEmp,
                ' CategDirf_PDEmp and Rescisao_PDEmp also pass a size of 0, as the SmallInt key
                ' columns do.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCalculo_PDEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeValor_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeValor_PDEmp", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Porcentual_PDEmp() As UAUADODB.Parameter
            Get
                ' Porcentual_PDEmp is given as UAUADODB.DataTypeEnum.adDouble instead of a
                ' SqlDbType and passes a fourth argument, so it goes through a different
                ' CriaADODBAParameter overload than the other properties. PorcDSR_PDEmp below is
                ' built the same way, with the same 8 and 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_PDEmp", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property BaseCalculo_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseCalculo_PDEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HoraExtraDSR_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HoraExtraDSR_PDEmp", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property PorcDSR_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDSR_PDEmp", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property RAIS_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RAIS_PDEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategDirf_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategDirf_PDEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Rescisao_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Rescisao_PDEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Irrf_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Irrf_PDEmp", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Inss_PDEmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Inss_PDEmp", SqlDbType.VarChar, 1)
            End Get
        End Property


#End Region

    End Class

#End Region

End Class
