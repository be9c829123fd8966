' Maps one installment record, keyed by Empresa_Proc, Num_Proc, NumParc_Proc and Obra_Proc,
' between a ParcProcIntegracaoInfo and the current row of the inherited SqlClientEntity. AddNew,
' Insert and Alter call ValidaDados first, and both Delete overloads call ValidaDELETE, so invalid
' input throws before the base class or the loaded rows are touched. AddNew and Delete also keep
' the rows already loaded in memory in step: AddNew overwrites a row with the same key instead of
' adding a duplicate, and Delete removes the matching loaded row. GetInfoData goes the other way,
' from the current row to a new info. The nested Parameters class builds an ADO parameter for each
' column, and ParcProcIntegracaoColumnNames gives each column's name as a string.
Partial Public MustInherit Class _ParcProcIntegracao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Works like an upsert on the loaded rows. If rows are loaded and one has the same four key
    ''' values, that row becomes current and is overwritten. Otherwise a new row is appended. For
    ''' example, with three rows loaded and the info's key equal to the second row's key, the fields
    ''' are written over the second row and RowCount stays at three.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)
        Try
            ' Validation runs before the cursor moves, so invalid data throws with the current row
            ' and RowCount unchanged.
            ValidaDados(objParcProcIntegracaoInfo)

            ' With no rows loaded there is nothing to match, so the search is skipped and a new
            ' row is added directly.
            If Me.RowCount <> 0 Then
                ' This moves the current row of DefaultView. On a match, every assignment below
                ' lands on that existing row, and the key columns are rewritten with the values
                ' they already hold.
                Me.FindByPrimaryKey(objParcProcIntegracaoInfo)
                ' EOF after the search means no loaded row has this key, and only then is a new
                ' row appended.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns and the plain value columns up to DescParc_Proc are copied with no
            ' null check. The optional columns below go through IsColumnNull.
            Me.Empresa_Proc = objParcProcIntegracaoInfo.Empresa_Proc
            Me.Num_Proc = objParcProcIntegracaoInfo.Num_Proc
            Me.Obra_Proc = objParcProcIntegracaoInfo.Obra_Proc
            Me.NumParc_Proc = objParcProcIntegracaoInfo.NumParc_Proc
            Me.DtVencParc_Proc = objParcProcIntegracaoInfo.DtVencParc_Proc
            Me.DtPagParc_Proc = objParcProcIntegracaoInfo.DtPagParc_Proc
            Me.ValorParc_Proc = objParcProcIntegracaoInfo.ValorParc_Proc
            Me.ProvParc_Proc = objParcProcIntegracaoInfo.ProvParc_Proc
            Me.ChqNome_Proc = objParcProcIntegracaoInfo.ChqNome_Proc
            Me.AcrescParc_Proc = objParcProcIntegracaoInfo.AcrescParc_Proc
            Me.DescParc_Proc = objParcProcIntegracaoInfo.DescParc_Proc
            ' For each optional column, a null in the info is written as a null column through
            ' SetColumnNull rather than by reading the info's property. When a loaded row is being
            ' reused, its old value is cleared too. For example, an existing ObsPag_Proc of "abc"
            ' with a null in the info ends up null.
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.ObsPag_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.ObsPag_Proc)
            Else
                Me.ObsPag_Proc = objParcProcIntegracaoInfo.ObsPag_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.ObsEntreg_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.ObsEntreg_Proc)
            Else
                Me.ObsEntreg_Proc = objParcProcIntegracaoInfo.ObsEntreg_Proc
            End If
            ' ObraFisc_Proc sits among the optional columns but is copied without a null check,
            ' the same way GetInfoData copies it back.
            Me.ObraFisc_Proc = objParcProcIntegracaoInfo.ObraFisc_Proc
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.EndEntr_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.EndEntr_Proc)
            Else
                Me.EndEntr_Proc = objParcProcIntegracaoInfo.EndEntr_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.EndPag_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.EndPag_Proc)
            Else
                Me.EndPag_Proc = objParcProcIntegracaoInfo.EndPag_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.HistLanc_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.HistLanc_Proc)
            Else
                Me.HistLanc_Proc = objParcProcIntegracaoInfo.HistLanc_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.CategMovFin_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.CategMovFin_Proc)
            Else
                Me.CategMovFin_Proc = objParcProcIntegracaoInfo.CategMovFin_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.HistLancPago_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.HistLancPago_Proc)
            Else
                Me.HistLancPago_Proc = objParcProcIntegracaoInfo.HistLancPago_Proc
            End If
            ' The three UsrConf columns are set and cleared on their own, so a null in one of them
            ' leaves the other two as given by the info.
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfDt_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfDt_Proc)
            Else
                Me.UsrConfDt_Proc = objParcProcIntegracaoInfo.UsrConfDt_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfVl_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfVl_Proc)
            Else
                Me.UsrConfVl_Proc = objParcProcIntegracaoInfo.UsrConfVl_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfQdade_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.UsrConfQdade_Proc)
            Else
                Me.UsrConfQdade_Proc = objParcProcIntegracaoInfo.UsrConfQdade_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.Banco_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.Banco_Proc)
            Else
                Me.Banco_Proc = objParcProcIntegracaoInfo.Banco_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.Conta_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.Conta_Proc)
            Else
                Me.Conta_Proc = objParcProcIntegracaoInfo.Conta_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.TipoChq_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.TipoChq_Proc)
            Else
                Me.TipoChq_Proc = objParcProcIntegracaoInfo.TipoChq_Proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.EspecieDoc_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.EspecieDoc_proc)
            Else
                Me.EspecieDoc_proc = objParcProcIntegracaoInfo.EspecieDoc_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.FormaPgto_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.FormaPgto_proc)
            Else
                Me.FormaPgto_proc = objParcProcIntegracaoInfo.FormaPgto_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.TipoPgto_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.TipoPgto_proc)
            Else
                Me.TipoPgto_proc = objParcProcIntegracaoInfo.TipoPgto_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.CodigoBarra_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.CodigoBarra_proc)
            Else
                Me.CodigoBarra_proc = objParcProcIntegracaoInfo.CodigoBarra_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.ConvenioConta_Proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.ConvenioConta_Proc)
            Else
                Me.ConvenioConta_Proc = objParcProcIntegracaoInfo.ConvenioConta_Proc
            End If
            ' This and the two Pix columns follow the same null rule, so a null in the info clears
            ' the value on a reused row instead of keeping it.
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.CodPesNovoBeneficiario_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.CodPesNovoBeneficiario_proc)
            Else
                Me.CodPesNovoBeneficiario_proc = objParcProcIntegracaoInfo.CodPesNovoBeneficiario_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.PixCopiaCola_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.PixCopiaCola_proc)
            Else
                Me.PixCopiaCola_proc = objParcProcIntegracaoInfo.PixCopiaCola_proc
            End If
            If objParcProcIntegracaoInfo.IsColumnNull(objParcProcIntegracaoInfo.ColumnNames.PixTxid_proc) Then
                Me.SetColumnNull(objParcProcIntegracaoInfo.ColumnNames.PixTxid_proc)
            Else
                Me.PixTxid_proc = objParcProcIntegracaoInfo.PixTxid_proc
            End If
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace. The catch
            ' adds no handling of its own, so callers see the original error from validation or
            ' the base class.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info to the base Insert. Unlike AddNew, it does nothing here
    ''' to the cursor or the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)
        Try
            ValidaDados(objParcProcIntegracaoInfo)
            ' The base Insert is reached only if ValidaDados returns without throwing.
            MyBase.Insert(objParcProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: ValidaDados first, then the base Alter with the full info. The loaded
    ''' rows are not searched or changed by this method.
    ''' </summary>
    Public Sub Alter(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)
        Try
            ValidaDados(objParcProcIntegracaoInfo)
            MyBase.Alter(objParcProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Delete by key values. It checks the key, wraps it in an info and forwards to the info
    ''' overload, which runs ValidaDELETE a second time on the same values.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_Proc As Short, ByVal NumParc_Proc As Short, ByVal Num_Proc As Integer, ByVal Obra_Proc As String)
        Try
            ValidaDELETE(Empresa_Proc, NumParc_Proc, Num_Proc, Obra_Proc)
            ' Only the four key columns are set on this info. The other columns keep whatever a
            ' new ParcProcIntegracaoInfo holds, so the other overload must rely on the key alone.
            Dim objParcProcIntegracaoInfo As New ParcProcIntegracaoInfo
            objParcProcIntegracaoInfo.Empresa_Proc = Empresa_Proc
            objParcProcIntegracaoInfo.Num_Proc = Num_Proc
            objParcProcIntegracaoInfo.NumParc_Proc = NumParc_Proc
            objParcProcIntegracaoInfo.Obra_Proc = Obra_Proc
            Me.Delete(objParcProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded set, so
    ''' DefaultView no longer shows a row that was deleted.
    ''' </summary>
    Public Sub Delete(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)
        Dim objParcProcIntegracao As New ParcProcIntegracao
        Try
            ' ValidaDELETE gets the key columns in the order Empresa, NumParc, Num, Obra, matching
            ' the key overload's parameter order. It throws before the base Delete runs.
            ValidaDELETE(objParcProcIntegracaoInfo.Empresa_Proc, objParcProcIntegracaoInfo.NumParc_Proc, objParcProcIntegracaoInfo.Num_Proc, objParcProcIntegracaoInfo.Obra_Proc)
            ' This runs before the loaded rows are searched, so a failure here leaves the loaded
            ' rows and the cursor untouched.
            MyBase.Delete(objParcProcIntegracaoInfo)
            ' With no rows loaded, only the base Delete is done, and position and filter are never
            ' saved or restored.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
                ' first and put back afterwards. The two calls must stay paired around the search.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the key is used for the search, so the search depends
                ' only on the key, not on the other columns of the deleted info.
                Dim info As New ParcProcIntegracaoInfo
                info.Empresa_Proc = objParcProcIntegracaoInfo.Empresa_Proc
                info.Num_Proc = objParcProcIntegracaoInfo.Num_Proc
                info.NumParc_Proc = objParcProcIntegracaoInfo.NumParc_Proc
                info.Obra_Proc = objParcProcIntegracaoInfo.Obra_Proc
                Me.FindByPrimaryKey(info)
                ' Not EOF means a loaded row matched. That row is deleted from the view, and the
                ' change is accepted for that row alone through adAffectCurrent, leaving other
                ' rows' pending changes as they are.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a match was found, so the caller gets back the position and
                ' filter it had before Delete was called.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When the view is at BOF or EOF, so that there is
    ''' no current row, the info comes back with nothing assigned.
    ''' </summary>
    Public Function GetInfoData() As ParcProcIntegracaoInfo
        ' A new info is always created and returned, even when nothing is copied into it.
        Dim objParcProcIntegracaoInfo As New ParcProcIntegracaoInfo
        ' The copy is skipped when either flag is set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key and plain value columns are read straight from the current row, with no null
            ' check, in the same set AddNew writes unconditionally.
            objParcProcIntegracaoInfo.Empresa_Proc = Me.Empresa_Proc
            objParcProcIntegracaoInfo.Num_Proc = Me.Num_Proc
            objParcProcIntegracaoInfo.Obra_Proc = Me.Obra_Proc
            objParcProcIntegracaoInfo.NumParc_Proc = Me.NumParc_Proc
            objParcProcIntegracaoInfo.DtVencParc_Proc = Me.DtVencParc_Proc
            objParcProcIntegracaoInfo.DtPagParc_Proc = Me.DtPagParc_Proc
            objParcProcIntegracaoInfo.ValorParc_Proc = Me.ValorParc_Proc
            objParcProcIntegracaoInfo.ProvParc_Proc = Me.ProvParc_Proc
            objParcProcIntegracaoInfo.ChqNome_Proc = Me.ChqNome_Proc
            objParcProcIntegracaoInfo.AcrescParc_Proc = Me.AcrescParc_Proc
            objParcProcIntegracaoInfo.DescParc_Proc = Me.DescParc_Proc
            ' Optional columns are copied only when not null, so a null column leaves that
            ' property as a new info has it. The column names are string literals here, and they
            ' must match the names returned by ParcProcIntegracaoColumnNames.
            If Not Me.IsColumnNull("ObsPag_Proc") Then
                objParcProcIntegracaoInfo.ObsPag_Proc = Me.ObsPag_Proc
            End If
            If Not Me.IsColumnNull("ObsEntreg_Proc") Then
                objParcProcIntegracaoInfo.ObsEntreg_Proc = Me.ObsEntreg_Proc
            End If
            ' Read without a null check, matching how AddNew writes ObraFisc_Proc.
            objParcProcIntegracaoInfo.ObraFisc_Proc = Me.ObraFisc_Proc
            If Not Me.IsColumnNull("EndEntr_Proc") Then
                objParcProcIntegracaoInfo.EndEntr_Proc = Me.EndEntr_Proc
            End If
            If Not Me.IsColumnNull("EndPag_Proc") Then
                objParcProcIntegracaoInfo.EndPag_Proc = Me.EndPag_Proc
            End If
            If Not Me.IsColumnNull("HistLanc_Proc") Then
                objParcProcIntegracaoInfo.HistLanc_Proc = Me.HistLanc_Proc
            End If
            If Not Me.IsColumnNull("CategMovFin_Proc") Then
                objParcProcIntegracaoInfo.CategMovFin_Proc = Me.CategMovFin_Proc
            End If
            If Not Me.IsColumnNull("HistLancPago_Proc") Then
                objParcProcIntegracaoInfo.HistLancPago_Proc = Me.HistLancPago_Proc
            End If
            ' The three UsrConf columns are checked one by one, so any mix of null and non-null
            ' among them carries over to the info.
            If Not Me.IsColumnNull("UsrConfDt_Proc") Then
                objParcProcIntegracaoInfo.UsrConfDt_Proc = Me.UsrConfDt_Proc
            End If
            If Not Me.IsColumnNull("UsrConfVl_Proc") Then
                objParcProcIntegracaoInfo.UsrConfVl_Proc = Me.UsrConfVl_Proc
            End If
            If Not Me.IsColumnNull("UsrConfQdade_Proc") Then
                objParcProcIntegracaoInfo.UsrConfQdade_Proc = Me.UsrConfQdade_Proc
            End If
            If Not Me.IsColumnNull("Banco_Proc") Then
                objParcProcIntegracaoInfo.Banco_Proc = Me.Banco_Proc
            End If
            If Not Me.IsColumnNull("Conta_Proc") Then
                objParcProcIntegracaoInfo.Conta_Proc = Me.Conta_Proc
            End If
            If Not Me.IsColumnNull("TipoChq_Proc") Then
                objParcProcIntegracaoInfo.TipoChq_Proc = Me.TipoChq_Proc
            End If
            ' The literal keeps the lower-case "_proc" suffix used by this column's name; a name
            ' that differs from the stored column name would not match it.
            If Not Me.IsColumnNull("EspecieDoc_proc") Then
                objParcProcIntegracaoInfo.EspecieDoc_proc = Me.EspecieDoc_proc
            End If
            If Not Me.IsColumnNull("FormaPgto_proc") Then
                objParcProcIntegracaoInfo.FormaPgto_proc = Me.FormaPgto_proc
            End If
            If Not Me.IsColumnNull("TipoPgto_proc") Then
                objParcProcIntegracaoInfo.TipoPgto_proc = Me.TipoPgto_proc
            End If
            If Not Me.IsColumnNull("CodigoBarra_proc") Then
                objParcProcIntegracaoInfo.CodigoBarra_proc = Me.CodigoBarra_proc
            End If
            If Not Me.IsColumnNull("ConvenioConta_Proc") Then
                objParcProcIntegracaoInfo.ConvenioConta_Proc = Me.ConvenioConta_Proc
            End If
            If Not Me.IsColumnNull("CodPesNovoBeneficiario_proc") Then
                objParcProcIntegracaoInfo.CodPesNovoBeneficiario_proc = Me.CodPesNovoBeneficiario_proc
            End If
            If Not Me.IsColumnNull("PixCopiaCola_proc") Then
                objParcProcIntegracaoInfo.PixCopiaCola_proc = Me.PixCopiaCola_proc
            End If
            ' This is the last optional column. After it, the info holds every non-null value of
            ' the current row.
            If Not Me.IsColumnNull("PixTxid_proc") Then
                objParcProcIntegracaoInfo.PixTxid_proc = Me.PixTxid_proc
            End If
        End If
        ' When the view was at BOF or EOF, this returns the new info as it was constructed.
        Return objParcProcIntegracaoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read, so each read returns the
    ''' result of a separate call. Callers needing the same parameter twice should keep the returned
    ''' object. Each name is the column name with an "@" prefix.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_Proc() As UAUADODB.Parameter
            Get
                ' SmallInt with size 0. Fixed-size types here pass 0 and variable-length ones pass
                ' their length, as in Obra_Proc's VarChar of 5.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_Proc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Proc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Proc() As UAUADODB.Parameter
            Get
                ' Obra_Proc and ObraFisc_Proc both use VarChar of length 5, so the two columns
                ' share the same declared width.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_Proc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtVencParc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtVencParc_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtPagParc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtPagParc_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorParc_Proc() As UAUADODB.Parameter
            Get
                ' The three money-like columns use ADO's DataTypeEnum.adDouble instead of
                ' SqlDbType, with the extra values 18 and 6 passed to a four-argument overload of
                ' the helper.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ProvParc_Proc() As UAUADODB.Parameter
            Get
                ' ProvParc_Proc is TinyInt with size 0. TipoPgto_proc is the only other TinyInt
                ' parameter.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvParc_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ChqNome_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChqNome_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property AcrescParc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcrescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DescParc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ObsPag_Proc() As UAUADODB.Parameter
            Get
                ' Both observation columns are VarChar of length 300, twice the 150 used for
                ' ChqNome_Proc and the two address columns.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsPag_Proc", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property ObsEntreg_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsEntreg_Proc", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFisc_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraFisc_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property EndEntr_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EndEntr_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property EndPag_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EndPag_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_Proc() As UAUADODB.Parameter
            Get
                ' HistLanc_Proc and HistLancPago_Proc share VarChar of length 500, the widest text
                ' parameter in this class.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_Proc", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancPago_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancPago_Proc", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property UsrConfDt_Proc() As UAUADODB.Parameter
            Get
                ' The three UsrConf parameters are VarChar of length 8 each.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfDt_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsrConfVl_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfVl_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsrConfQdade_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfQdade_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_Proc() As UAUADODB.Parameter
            Get
                ' Banco_Proc is an Int parameter, while Conta_Proc just below is VarChar of length
                ' 20, so account values are passed as text.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_Proc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_Proc", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoChq_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoChq_Proc", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property EspecieDoc_proc() As UAUADODB.Parameter
            Get
                ' EspecieDoc_proc is VarChar of length 2, the shortest text parameter here, and
                ' its name keeps the lower-case "_proc" suffix.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EspecieDoc_proc", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property FormaPgto_proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FormaPgto_proc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPgto_proc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoBarra_proc() As UAUADODB.Parameter
            Get
                ' CodigoBarra_proc is VarChar of length 54. ConvenioConta_Proc below uses length
                ' 25.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_proc", SqlDbType.VarChar, 54)
            End Get
        End Property

        Public Shared ReadOnly Property ConvenioConta_Proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConvenioConta_Proc", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesNovoBeneficiario_proc() As UAUADODB.Parameter
            Get
                ' CodPesNovoBeneficiario_proc is an Int parameter, like Banco_Proc and Num_Proc.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesNovoBeneficiario_proc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PixCopiaCola_proc() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PixCopiaCola_proc", SqlDbType.VarChar, 256)
            End Get
        End Property

        Public Shared ReadOnly Property PixTxid_proc() As UAUADODB.Parameter
            Get
                ' PixTxid_proc is VarChar of length 36, and PixCopiaCola_proc above uses 256.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PixTxid_proc", SqlDbType.VarChar, 36)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    <Global.Microsoft.VisualBasic.ComClass()> _
    Partial Public Class ParcProcIntegracaoColumnNames

        ''' <summary>
        ''' Each property returns the column name exactly as spelled, including the mixed "_Proc"
        ''' and "_proc" suffixes. GetInfoData repeats these strings as literals, so a rename must
        ''' change both places.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As String
            Get
                Return "Empresa_Proc"
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As String
            Get
                Return "Num_Proc"
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As String
            Get
                Return "Obra_Proc"
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As String
            Get
                Return "NumParc_Proc"
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As String
            Get
                Return "DtVencParc_Proc"
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As String
            Get
                Return "DtPagParc_Proc"
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As String
            Get
                Return "ValorParc_Proc"
            End Get
        End Property

        Public ReadOnly Property ProvParc_Proc() As String
            Get
                Return "ProvParc_Proc"
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As String
            Get
                Return "ChqNome_Proc"
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As String
            Get
                Return "AcrescParc_Proc"
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As String
            Get
                Return "DescParc_Proc"
            End Get
        End Property

        Public ReadOnly Property ObsPag_Proc() As String
            Get
                Return "ObsPag_Proc"
            End Get
        End Property

        Public ReadOnly Property ObsEntreg_Proc() As String
            Get
                Return "ObsEntreg_Proc"
            End Get
        End Property

        Public ReadOnly Property ObraFisc_Proc() As String
            Get
                Return "ObraFisc_Proc"
            End Get
        End Property

        Public ReadOnly Property EndEntr_Proc() As String
            Get
                Return "EndEntr_Proc"
            End Get
        End Property

        Public ReadOnly Property EndPag_Proc() As String
            Get
                Return "EndPag_Proc"
            End Get
        End Property

        Public ReadOnly Property HistLanc_Proc() As String
            Get
                Return "HistLanc_Proc"
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Proc() As String
            Get
                Return "CategMovFin_Proc"
            End Get
        End Property

        Public ReadOnly Property HistLancPago_Proc() As String
            Get
                Return "HistLancPago_Proc"
            End Get
        End Property

        Public ReadOnly Property UsrConfDt_Proc() As String
            Get
                Return "UsrConfDt_Proc"
            End Get
        End Property

        Public ReadOnly Property UsrConfVl_Proc() As String
            Get
                Return "UsrConfVl_Proc"
            End Get
        End Property

        Public ReadOnly Property UsrConfQdade_Proc() As String
            Get
                Return "UsrConfQdade_Proc"
            End Get
        End Property

        Public ReadOnly Property Banco_Proc() As String
            Get
                Return "Banco_Proc"
            End Get
        End Property

        Public ReadOnly Property Conta_Proc() As String
            Get
                Return "Conta_Proc"
            End Get
        End Property

        Public ReadOnly Property TipoChq_Proc() As String
            Get
                Return "TipoChq_Proc"
            End Get
        End Property

        ''' <summary>
        ''' Lower-case "_proc" suffix, returned exactly as the column is named. EspecieDoc_proc,
        ''' FormaPgto_proc, TipoPgto_proc, CodigoBarra_proc, CodPesNovoBeneficiario_proc and the two
        ''' Pix columns share this spelling.
        ''' </summary>
        Public ReadOnly Property EspecieDoc_proc() As String
            Get
                Return "EspecieDoc_proc"
            End Get
        End Property

        Public ReadOnly Property FormaPgto_proc() As String
            Get
                Return "FormaPgto_proc"
            End Get
        End Property

        Public ReadOnly Property TipoPgto_proc() As String
            Get
                Return "TipoPgto_proc"
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_proc() As String
            Get
                Return "CodigoBarra_proc"
            End Get
        End Property

        Public ReadOnly Property ConvenioConta_Proc() As String
            Get
                Return "ConvenioConta_Proc"
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_proc() As String
            Get
                Return "CodPesNovoBeneficiario_proc"
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_proc() As String
            Get
                Return "PixCopiaCola_proc"
            End Get
        End Property

        Public ReadOnly Property PixTxid_proc() As String
            Get
                ' Last column in the list, the same order used by AddNew, GetInfoData and
                ' Parameters.
                Return "PixTxid_proc"
            End Get
        End Property

    End Class
#End Region

End Class
