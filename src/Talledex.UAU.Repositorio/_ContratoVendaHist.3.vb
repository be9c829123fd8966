Option Explicit On
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContratoVendaHist
    Inherits SqlClientEntity

#Region " Propriedades obtidas do banco de dados "
#If False Then
    ''' <summary>
    ''' Retorna ou define o valor da coluna Empresa_conv.
    ''' </summary>
    Overridable Property Empresa_conv() As Int16

    ''' <summary>
    ''' Retorna ou define o valor da coluna Obra_conv.
    ''' </summary>
    Overridable Property Obra_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna NumContrato_conv.
    ''' </summary>
    Overridable Property NumContrato_conv() As Int32

    ''' <summary>
    ''' Retorna ou define o valor da coluna NumHist_conv.
    ''' </summary>
    Overridable Property NumHist_conv() As Int32

    ''' <summary>
    ''' Retorna ou define o valor da coluna UsrCad_conv.
    ''' </summary>
    Overridable Property UsrCad_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna CodCli_conv.
    ''' </summary>
    Overridable Property CodCli_conv() As Int32

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataCad_conv.
    ''' </summary>
    Overridable Property DataCad_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataInicio_conv.
    ''' </summary>
    Overridable Property DataInicio_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataFim_conv.
    ''' </summary>
    Overridable Property DataFim_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna CodTipoCon_conv.
    ''' </summary>
    Overridable Property CodTipoCon_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna CodTipoEst_conv.
    ''' </summary>
    Overridable Property CodTipoEst_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna Anexos_conv.
    ''' </summary>
    Overridable Property Anexos_conv() As Byte

    ''' <summary>
    ''' Retorna ou define o valor da coluna Status_conv.
    ''' </summary>
    Overridable Property Status_conv() As Byte

    ''' <summary>
    ''' Retorna ou define o valor da coluna Objeto_conv.
    ''' </summary>
    Overridable Property Objeto_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna Obs_conv.
    ''' </summary>
    Overridable Property Obs_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna EnderEntrega_conv.
    ''' </summary>
    Overridable Property EnderEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna SetorEntrega_conv.
    ''' </summary>
    Overridable Property SetorEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna CidadeEntrega_conv.
    ''' </summary>
    Overridable Property CidadeEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna UfEntrega_conv.
    ''' </summary>
    Overridable Property UfEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna CepEntrega_conv.
    ''' </summary>
    Overridable Property CepEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna ReferEntrega_conv.
    ''' </summary>
    Overridable Property ReferEntrega_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna Situacao_conv.
    ''' </summary>
    Overridable Property Situacao_conv() As Byte

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataAssinatura_conv.
    ''' </summary>
    Overridable Property DataAssinatura_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataVencimento_conv.
    ''' </summary>
    Overridable Property DataVencimento_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataIniObra_conv.
    ''' </summary>
    Overridable Property DataIniObra_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna DataPrestConta_conv.
    ''' </summary>
    Overridable Property DataPrestConta_conv() As DateTime

    ''' <summary>
    ''' Retorna ou define o valor da coluna PrazoProrrog_conv.
    ''' </summary>
    Overridable Property PrazoProrrog_conv() As Int16

    ''' <summary>
    ''' Retorna ou define o valor da coluna NumCm_conv.
    ''' </summary>
    Overridable Property NumCm_conv() As Int32

    ''' <summary>
    ''' Retorna ou define o valor da coluna NumContrOrgao_conv.
    ''' </summary>
    Overridable Property NumContrOrgao_conv() As String

    ''' <summary>
    ''' Retorna ou define o valor da coluna CodPesProp_Conv.
    ''' </summary>
    Overridable Property CodPesProp_Conv() As Int32

    ''' <summary>
    ''' Retorna ou define o valor da coluna StatusPrestConta_conv.
    ''' </summary>
    Overridable Property StatusPrestConta_conv() As Byte

    ''' <summary>
    ''' Retorna ou define o valor da coluna AdmCarteira_conv.
    ''' </summary>
    Overridable Property AdmCarteira_conv() As Boolean

    ''' <summary>
    ''' Retorna ou define o valor da coluna OcultarCustasAdm_conv.
    ''' </summary>
    Overridable Property OcultarCustasAdm_conv() As Boolean

    ''' <summary>
    ''' Retorna ou define o valor da coluna UtilizarCodServicoFiscal_conv.
    ''' </summary>
    Overridable Property UtilizarCodServicoFiscal_conv() As Byte

    ''' <summary>
    ''' Retorna ou define o valor da coluna MunicipioPorAcomp_conv.
    ''' </summary>
    Overridable Property MunicipioPorAcomp_conv() As Byte
#End If

#End Region
#Region "Métodos Públicos"

    ''' <summary>
    ''' Copies an info object into the loaded rows. If the view already has a row with the same key,
    ''' that row is overwritten in place. Otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
        Try
            ' Validation runs first, so a rejected info never moves the view's cursor and never
            ' leaves a half-filled new row behind.
            ValidaDados(objContratoVendaHistInfo)

            'Verifica se existe algum registro na view
            'da classe se houver registro é verificado se a chave existe, caso exista o registro da tabela é carregao para alteração
            'do contrario e criado um novo registro
            If Me.RowCount <> Nothing Then
                Me.FindByPrimaryKey(objContratoVendaHistInfo)
                ' EOF after the lookup means no loaded row has this key. When a row is found, the
                ' cursor stays on it and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty view skips the lookup, since there is nothing to match.
                MyBase.AddNew()
            End If

            ' Key columns and columns without a null check are copied as they are. Each nullable
            ' column below goes through IsColumnNull, so a null in the info becomes a null in this
            ' row instead of whatever the info's property returns for it.
            Me.Empresa_conv = objContratoVendaHistInfo.Empresa_conv
            Me.Obra_conv = objContratoVendaHistInfo.Obra_conv
            Me.NumContrato_conv = objContratoVendaHistInfo.NumContrato_conv
            Me.NumHist_conv = objContratoVendaHistInfo.NumHist_conv
            Me.UsrCad_conv = objContratoVendaHistInfo.UsrCad_conv
            Me.CodCli_conv = objContratoVendaHistInfo.CodCli_conv
            Me.DataCad_conv = objContratoVendaHistInfo.DataCad_conv
            Me.DataInicio_conv = objContratoVendaHistInfo.DataInicio_conv
            Me.DataFim_conv = objContratoVendaHistInfo.DataFim_conv
            Me.CodTipoCon_conv = objContratoVendaHistInfo.CodTipoCon_conv
            Me.CodTipoEst_conv = objContratoVendaHistInfo.CodTipoEst_conv
            ' Anexos_conv is the first nullable column, and the same null-or-copy pair repeats
            ' through StatusPrestConta_conv. A new nullable column needs the same two branches, or
            ' a plain assignment would write the property's value where a null was meant.
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.Anexos_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.Anexos_conv)
            Else
                Me.Anexos_conv = objContratoVendaHistInfo.Anexos_conv
            End If
            Me.Status_conv = objContratoVendaHistInfo.Status_conv
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.Objeto_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.Objeto_conv)
            Else
                Me.Objeto_conv = objContratoVendaHistInfo.Objeto_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.Obs_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.Obs_conv)
            Else
                Me.Obs_conv = objContratoVendaHistInfo.Obs_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.EnderEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.EnderEntrega_conv)
            Else
                Me.EnderEntrega_conv = objContratoVendaHistInfo.EnderEntrega_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.SetorEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.SetorEntrega_conv)
            Else
                Me.SetorEntrega_conv = objContratoVendaHistInfo.SetorEntrega_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.CidadeEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.CidadeEntrega_conv)
            Else
                Me.CidadeEntrega_conv = objContratoVendaHistInfo.CidadeEntrega_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.UfEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.UfEntrega_conv)
            Else
                Me.UfEntrega_conv = objContratoVendaHistInfo.UfEntrega_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.CepEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.CepEntrega_conv)
            Else
                Me.CepEntrega_conv = objContratoVendaHistInfo.CepEntrega_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.ReferEntrega_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.ReferEntrega_conv)
            Else
                Me.ReferEntrega_conv = objContratoVendaHistInfo.ReferEntrega_conv
            End If
            Me.Situacao_conv = objContratoVendaHistInfo.Situacao_conv
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.DataAssinatura_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.DataAssinatura_conv)
            Else
                Me.DataAssinatura_conv = objContratoVendaHistInfo.DataAssinatura_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.DataVencimento_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.DataVencimento_conv)
            Else
                Me.DataVencimento_conv = objContratoVendaHistInfo.DataVencimento_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.DataIniObra_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.DataIniObra_conv)
            Else
                Me.DataIniObra_conv = objContratoVendaHistInfo.DataIniObra_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.DataPrestConta_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.DataPrestConta_conv)
            Else
                Me.DataPrestConta_conv = objContratoVendaHistInfo.DataPrestConta_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.PrazoProrrog_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.PrazoProrrog_conv)
            Else
                Me.PrazoProrrog_conv = objContratoVendaHistInfo.PrazoProrrog_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.NumCm_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.NumCm_conv)
            Else
                Me.NumCm_conv = objContratoVendaHistInfo.NumCm_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.NumContrOrgao_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.NumContrOrgao_conv)
            Else
                Me.NumContrOrgao_conv = objContratoVendaHistInfo.NumContrOrgao_conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.CodPesProp_Conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.CodPesProp_Conv)
            Else
                Me.CodPesProp_Conv = objContratoVendaHistInfo.CodPesProp_Conv
            End If
            If objContratoVendaHistInfo.IsColumnNull(objContratoVendaHistInfo.ColumnNames.StatusPrestConta_conv) Then
                SetColumnNull(objContratoVendaHistInfo.ColumnNames.StatusPrestConta_conv)
            Else
                Me.StatusPrestConta_conv = objContratoVendaHistInfo.StatusPrestConta_conv
            End If
            ' These four flags are copied with no null check, so the info must carry a real value
            ' for them even when only other fields changed.
            Me.AdmCarteira_conv = objContratoVendaHistInfo.AdmCarteira_conv
            Me.OcultarCustasAdm_conv = objContratoVendaHistInfo.OcultarCustasAdm_conv
            Me.UtilizarCodServicoFiscal_conv = objContratoVendaHistInfo.UtilizarCodServicoFiscal_conv
            Me.MunicipioPorAcomp_conv = objContratoVendaHistInfo.MunicipioPorAcomp_conv

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact. The
            ' Try block adds no handling of its own, and the same holds in the methods below.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates and hands the info to the base class. Unlike AddNew and Delete, this method does
    ''' not touch the rows loaded in the view itself.
    ''' </summary>
    Public Sub Insert(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
        Try
            ValidaDados(objContratoVendaHistInfo)
            MyBase.Insert(objContratoVendaHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same path as Insert, for an existing record. The loaded view is not touched here either.
    ''' </summary>
    Public Sub Alter(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
        Try
            ValidaDados(objContratoVendaHistInfo)
            MyBase.Alter(objContratoVendaHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only overload. The parameter order is Empresa, NumContrato, NumHist, Obra, which differs
    ''' from the column order Empresa, Obra, NumContrato, NumHist. Positional callers must follow
    ''' the signature, or two key values swap.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_conv As Int16, ByVal NumContrato_conv As Int32, ByVal NumHist_conv As Int32, ByVal Obra_conv As String)
        Dim objContratoVendaHistInfo As ContratoVendaHistInfo
        Try
            ' Validation runs here and again inside the info overload. A failure here stops before
            ' any object is built.
            ValidaDELETE(Empresa_conv, NumContrato_conv, NumHist_conv, Obra_conv)

            ' Only the four key fields are filled; every other field keeps the default New gives
            ' it.
            objContratoVendaHistInfo = New ContratoVendaHistInfo
            objContratoVendaHistInfo.Empresa_conv = Empresa_conv
            objContratoVendaHistInfo.Obra_conv = Obra_conv
            objContratoVendaHistInfo.NumContrato_conv = NumContrato_conv
            objContratoVendaHistInfo.NumHist_conv = NumHist_conv

            Me.Delete(objContratoVendaHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record in the database, then removes the matching row from the loaded view so
    ''' the in-memory rows stay in step with the table.
    ''' </summary>
    Public Sub Delete(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
        Dim objContratoVendaHist As ContratoVendaHist = New ContratoVendaHist
        Try
            ValidaDELETE(objContratoVendaHistInfo.Empresa_conv, objContratoVendaHistInfo.NumContrato_conv, objContratoVendaHistInfo.NumHist_conv, objContratoVendaHistInfo.Obra_conv)

            ' The database delete comes before any change to the view. If it throws, the loaded
            ' rows are left as they were.
            MyBase.Delete(objContratoVendaHistInfo)

            'Só filtra se existir algum registro no DataSet
            If Me.RowCount <> Nothing Then
                ' The cursor position and filter are saved before the key lookup and restored
                ' after it. The caller's view then looks as it did, apart from the removed row.
                Me.ArmazenarPosicaoEFiltro()

                'Excluir no recordset
                Dim prinfo As New ContratoVendaHistInfo

                ' A fresh info with only the key fields is used for the lookup, so the search sees
                ' nothing but the key from the caller's info.
                prinfo.Empresa_conv = objContratoVendaHistInfo.Empresa_conv
                prinfo.Obra_conv = objContratoVendaHistInfo.Obra_conv
                prinfo.NumContrato_conv = objContratoVendaHistInfo.NumContrato_conv
                prinfo.NumHist_conv = objContratoVendaHistInfo.NumHist_conv

                Me.FindByPrimaryKey(prinfo)

                ' EOF means no loaded row has this key. The database delete has already run, and
                ' nothing local is removed.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The database row is already gone, so the local removal is accepted at once
                    ' instead of being left as a pending change.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Restaura dados
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row of the view into a new info object. Only a view with no current row,
    ''' where EOF or BOF is true, skips the copy and returns an info holding just its defaults.
    ''' </summary>
    Public Function GetInfoData() As ContratoVendaHistInfo
        Dim objContratoVendaHistInfo As ContratoVendaHistInfo

        objContratoVendaHistInfo = New ContratoVendaHistInfo

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Key columns and columns without a null check are read directly, in the same order
            ' AddNew writes them.
            objContratoVendaHistInfo.Empresa_conv = Me.Empresa_conv
            objContratoVendaHistInfo.Obra_conv = Me.Obra_conv
            objContratoVendaHistInfo.NumContrato_conv = Me.NumContrato_conv
            objContratoVendaHistInfo.NumHist_conv = Me.NumHist_conv
            objContratoVendaHistInfo.UsrCad_conv = Me.UsrCad_conv
            objContratoVendaHistInfo.CodCli_conv = Me.CodCli_conv
            objContratoVendaHistInfo.DataCad_conv = Me.DataCad_conv
            objContratoVendaHistInfo.DataInicio_conv = Me.DataInicio_conv
            objContratoVendaHistInfo.DataFim_conv = Me.DataFim_conv
            objContratoVendaHistInfo.CodTipoCon_conv = Me.CodTipoCon_conv
            objContratoVendaHistInfo.CodTipoEst_conv = Me.CodTipoEst_conv
            ' A null column is not copied, so the info's field keeps whatever New gave it. Column
            ' names here are string literals and must match ContratoVendaHistColumnNames exactly.
            If Not Me.IsColumnNull("Anexos_conv") Then
                objContratoVendaHistInfo.Anexos_conv = Me.Anexos_conv
            End If
            objContratoVendaHistInfo.Status_conv = Me.Status_conv
            If Not Me.IsColumnNull("Objeto_conv") Then
                objContratoVendaHistInfo.Objeto_conv = Me.Objeto_conv
            End If
            If Not Me.IsColumnNull("Obs_conv") Then
                objContratoVendaHistInfo.Obs_conv = Me.Obs_conv
            End If
            If Not Me.IsColumnNull("EnderEntrega_conv") Then
                objContratoVendaHistInfo.EnderEntrega_conv = Me.EnderEntrega_conv
            End If
            If Not Me.IsColumnNull("SetorEntrega_conv") Then
                objContratoVendaHistInfo.SetorEntrega_conv = Me.SetorEntrega_conv
            End If
            If Not Me.IsColumnNull("CidadeEntrega_conv") Then
                objContratoVendaHistInfo.CidadeEntrega_conv = Me.CidadeEntrega_conv
            End If
            If Not Me.IsColumnNull("UfEntrega_conv") Then
                objContratoVendaHistInfo.UfEntrega_conv = Me.UfEntrega_conv
            End If
            If Not Me.IsColumnNull("CepEntrega_conv") Then
                objContratoVendaHistInfo.CepEntrega_conv = Me.CepEntrega_conv
            End If
            If Not Me.IsColumnNull("ReferEntrega_conv") Then
                objContratoVendaHistInfo.ReferEntrega_conv = Me.ReferEntrega_conv
            End If
            objContratoVendaHistInfo.Situacao_conv = Me.Situacao_conv
            If Not Me.IsColumnNull("DataAssinatura_conv") Then
                objContratoVendaHistInfo.DataAssinatura_conv = Me.DataAssinatura_conv
            End If
            If Not Me.IsColumnNull("DataVencimento_conv") Then
                objContratoVendaHistInfo.DataVencimento_conv = Me.DataVencimento_conv
            End If
            If Not Me.IsColumnNull("DataIniObra_conv") Then
                objContratoVendaHistInfo.DataIniObra_conv = Me.DataIniObra_conv
            End If
            If Not Me.IsColumnNull("DataPrestConta_conv") Then
                objContratoVendaHistInfo.DataPrestConta_conv = Me.DataPrestConta_conv
            End If
            If Not Me.IsColumnNull("PrazoProrrog_conv") Then
                objContratoVendaHistInfo.PrazoProrrog_conv = Me.PrazoProrrog_conv
            End If
            If Not Me.IsColumnNull("NumCm_conv") Then
                objContratoVendaHistInfo.NumCm_conv = Me.NumCm_conv
            End If
            If Not Me.IsColumnNull("NumContrOrgao_conv") Then
                objContratoVendaHistInfo.NumContrOrgao_conv = Me.NumContrOrgao_conv
            End If
            ' Keep the capital C in CodPesProp_Conv. It is spelled that way in the property, the
            ' parameter and the column name.
            If Not Me.IsColumnNull("CodPesProp_Conv") Then
                objContratoVendaHistInfo.CodPesProp_Conv = Me.CodPesProp_Conv
            End If
            If Not Me.IsColumnNull("StatusPrestConta_conv") Then
                objContratoVendaHistInfo.StatusPrestConta_conv = Me.StatusPrestConta_conv
            End If
            objContratoVendaHistInfo.AdmCarteira_conv = Me.AdmCarteira_conv
            objContratoVendaHistInfo.OcultarCustasAdm_conv = Me.OcultarCustasAdm_conv
            objContratoVendaHistInfo.UtilizarCodServicoFiscal_conv = Me.UtilizarCodServicoFiscal_conv
            objContratoVendaHistInfo.MunicipioPorAcomp_conv = Me.MunicipioPorAcomp_conv
        End If
        Return objContratoVendaHistInfo
    End Function


#End Region
End Class
