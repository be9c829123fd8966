' Maps one in-memory table of records keyed by DataFolha_AdQ and NumCapRH_AdQ to and from
' AdiantamentoQuinzInfo objects. Data comes in through AddNew, Insert and Alter, which validate
' the info object first. AddNew fills the current row of this entity, while Insert and Alter hand
' the object to the base class. Deletion passes the key to the base class and then drops the
' matching loaded row, and GetInfoData copies the current row back out. The nested Parameters
' class builds typed command parameters per column, and AdiantamentoQuinzColumnNames returns each
' column's name as text.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _AdiantamentoQuinz
    Inherits SqlClientEntity
#Region " Business Methods "

    ''' <summary>
    ''' Gathers every required field that is unset into one comma-separated list and throws once, so
    ''' the caller sees all missing fields together. For example, a null Obra_AdQ and a null
    ''' UsrCad_AdQ give "Obra_AdQ,UsrCad_AdQ,", with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Dim strColunaNull As String = ""
        Try
            If objAdiantamentoQuinzInfo.Obra_AdQ Is Nothing Then
                strColunaNull += "Obra_AdQ,"
            End If

            ' Dates cannot be Nothing, so a date equal to the midnight-only value written in this
            ' string counts as missing. The same test is repeated for DataCad_AdQ and
            ' DataPrevistaPgto_AdQ.
            If objAdiantamentoQuinzInfo.DataFolha_AdQ = "#12:00:00 AM#" Then
                strColunaNull += "DataFolha_AdQ,"
            End If

            If objAdiantamentoQuinzInfo.UsrCad_AdQ Is Nothing Then
                strColunaNull += "UsrCad_AdQ,"
            End If

            If objAdiantamentoQuinzInfo.DataCad_AdQ = "#12:00:00 AM#" Then
                strColunaNull += "DataCad_AdQ,"
            End If

            If objAdiantamentoQuinzInfo.DataPrevistaPgto_AdQ = "#12:00:00 AM#" Then
                strColunaNull += "DataPrevistaPgto_AdQ,"
            End If

            ' The list is empty only when every check passed, so any single missing field causes
            ' the throw.
            If Not strColunaNull = "" Then
                ' The first argument is an empty string and the second carries the list of missing
                ' column names.
                Throw New ExceptionValoresInvalidos("", strColunaNull)
            End If

        Catch
            ' Rethrows the original exception unchanged, so the caller gets the same exception and
            ' stack it would get without the Try block.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Writes the info object into this entity's current row. It reuses the row already loaded with
    ''' the same key, or appends a new one, so calling it twice with one key updates that row
    ''' instead of adding a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Try

            ' Validation runs before any row is added or moved to, so an invalid object leaves the
            ' loaded rows and the current position as they were.
            Me.ValidaDados(objAdiantamentoQuinzInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away
            ' without a key lookup.
            If Me.RowCount = 0 Then

                Me.AddNew()

            Else
                ' The lookup uses the key fields of the incoming object. If a match is found it
                ' becomes the current row, and the assignments below overwrite it.
                Me.FindByPrimaryKey(objAdiantamentoQuinzInfo)

                ' EOF after the lookup means no loaded row has this key, so a new row is appended
                ' for the assignments below.
                If Me.DefaultView.EOF Then

                    Me.AddNew()

                End If

            End If

            ' Non-nullable columns are copied as they are. The key fields are written here as
            ' well, which matters for a newly appended row.
            Me.NumCapRH_AdQ = objAdiantamentoQuinzInfo.NumCapRH_AdQ
            Me.Empresa_AdQ = objAdiantamentoQuinzInfo.Empresa_AdQ
            Me.Obra_AdQ = objAdiantamentoQuinzInfo.Obra_AdQ
            Me.DataFolha_AdQ = objAdiantamentoQuinzInfo.DataFolha_AdQ
            Me.ValorAdiant_AdQ = objAdiantamentoQuinzInfo.ValorAdiant_AdQ
            Me.ValorRemuneracao_AdQ = objAdiantamentoQuinzInfo.ValorRemuneracao_AdQ
            Me.ValorIrrf_AdQ = objAdiantamentoQuinzInfo.ValorIrrf_AdQ

            ' Nullable columns follow one pattern: a null in the source is copied as a null with
            ' SetColumnNull, and otherwise the value is assigned. As a result, a row reused from
            ' the lookup never keeps an old value where the source holds null.
            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodProvDesc_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodProvDesc_AdQ)
            Else
                ' Without a qualifier this assignment still targets this entity's property, like
                ' the Me. lines around it.
                CodProvDesc_AdQ = objAdiantamentoQuinzInfo.CodProvDesc_AdQ
            End If

            Me.ValorProvDesc_AdQ = objAdiantamentoQuinzInfo.ValorProvDesc_AdQ
            Me.ValorArredRem_AdQ = objAdiantamentoQuinzInfo.ValorArredRem_AdQ
            Me.ValorTransporte_AdQ = objAdiantamentoQuinzInfo.ValorTransporte_AdQ
            Me.QtdeHoras_AdQ = objAdiantamentoQuinzInfo.QtdeHoras_AdQ
            Me.ValorArred_AdQ = objAdiantamentoQuinzInfo.ValorArred_AdQ
            Me.ValorAdicional_AdQ = objAdiantamentoQuinzInfo.ValorAdicional_AdQ
            Me.UsrCad_AdQ = objAdiantamentoQuinzInfo.UsrCad_AdQ
            Me.DataCad_AdQ = objAdiantamentoQuinzInfo.DataCad_AdQ

            ' NumProc_AdQ, ObraProc_AdQ and EmpresaProc_AdQ are each checked on their own, so one
            ' of them can be null while the others hold values.
            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.NumProc_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.NumProc_AdQ)
            Else
                NumProc_AdQ = objAdiantamentoQuinzInfo.NumProc_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.ObraProc_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.ObraProc_AdQ)
            Else
                ObraProc_AdQ = objAdiantamentoQuinzInfo.ObraProc_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.EmpresaProc_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.EmpresaProc_AdQ)
            Else
                EmpresaProc_AdQ = objAdiantamentoQuinzInfo.EmpresaProc_AdQ
            End If

            Me.ValProventos_AdQ = objAdiantamentoQuinzInfo.ValProventos_AdQ
            Me.ValDescontos_AdQ = objAdiantamentoQuinzInfo.ValDescontos_AdQ
            Me.ValBruto_AdQ = objAdiantamentoQuinzInfo.ValBruto_AdQ
            Me.ValTribIrrf_AdQ = objAdiantamentoQuinzInfo.ValTribIrrf_AdQ
            Me.PorcAliqIrrf_AdQ = objAdiantamentoQuinzInfo.PorcAliqIrrf_AdQ

            ' DataPgto_AdQ is nullable here, whereas DataPrevistaPgto_AdQ below is always assigned
            ' directly, since the validation treats it as required.
            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.DataPgto_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.DataPgto_AdQ)
            Else
                DataPgto_AdQ = objAdiantamentoQuinzInfo.DataPgto_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CAP_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CAP_AdQ)
            Else
                CAP_AdQ = objAdiantamentoQuinzInfo.CAP_AdQ
            End If

            Me.DataPrevistaPgto_AdQ = objAdiantamentoQuinzInfo.DataPrevistaPgto_AdQ

            ' The remaining columns down to IndicaCalculoIRRF_AdQ are all nullable and follow the
            ' same copy-or-null pattern.
            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.ValSalBase_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.ValSalBase_AdQ)
            Else
                ValSalBase_AdQ = objAdiantamentoQuinzInfo.ValSalBase_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodCargo_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodCargo_AdQ)
            Else
                CodCargo_AdQ = objAdiantamentoQuinzInfo.CodCargo_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.NumFunc_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.NumFunc_AdQ)
            Else
                NumFunc_AdQ = objAdiantamentoQuinzInfo.NumFunc_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodDep_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.CodDep_AdQ)
            Else
                CodDep_AdQ = objAdiantamentoQuinzInfo.CodDep_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.BaseBrutaIRRF_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.BaseBrutaIRRF_AdQ)
            Else
                BaseBrutaIRRF_AdQ = objAdiantamentoQuinzInfo.BaseBrutaIRRF_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.VlrDedIRRFDependente_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.VlrDedIRRFDependente_AdQ)
            Else
                VlrDedIRRFDependente_AdQ = objAdiantamentoQuinzInfo.VlrDedIRRFDependente_AdQ
            End If

            If objAdiantamentoQuinzInfo.IsColumnNull(objAdiantamentoQuinzInfo.ColumnNames.IndicaCalculoIRRF_AdQ) Then
                Me.SetColumnNull(objAdiantamentoQuinzInfo.ColumnNames.IndicaCalculoIRRF_AdQ)
            Else
                IndicaCalculoIRRF_AdQ = objAdiantamentoQuinzInfo.IndicaCalculoIRRF_AdQ
            End If

        Catch
            ' Rethrows unchanged. An exception raised partway through the copy leaves the current
            ' row partly filled.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info object to the base-class Insert. The loaded rows are
    ''' not touched here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Try
            ' If validation throws, the base Insert is never reached.
            Me.ValidaDados(objAdiantamentoQuinzInfo)

            MyBase.Insert(objAdiantamentoQuinzInfo)

        Catch
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base-class Alter. The order is the same as in
    ''' Insert, so an invalid object stops before the base call.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Try
            Me.ValidaDados(objAdiantamentoQuinzInfo)

            MyBase.Alter(objAdiantamentoQuinzInfo)

        Catch
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the two key fields and hands it to the info-based
    ''' Delete overload. Because both overloads call ValidaDELETE, the key is validated twice on
    ''' this path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal DataFolha_AdQ As System.DateTime, ByVal NumCapRH_AdQ As Int32)
        Try
            ' Validating before the info object is built means a rejected key stops here, before
            ' any base-class call.
            Me.ValidaDELETE(DataFolha_AdQ, NumCapRH_AdQ)

            Dim objInfo As New AdiantamentoQuinzInfo
            objInfo.DataFolha_AdQ = DataFolha_AdQ
            objInfo.NumCapRH_AdQ = NumCapRH_AdQ
            ' Only DataFolha_AdQ and NumCapRH_AdQ are set on objInfo, so the overload below has to
            ' rely on these two key fields alone.
            Delete(objInfo)

        Catch
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the matching row from the loaded rows. The
    ''' steps run in that order, so the loaded row is dropped only after the base Delete returns
    ''' without throwing.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Dim objAdiantamentoQuinz As New AdiantamentoQuinz
        Try

            ' Validation uses only the key fields, so the other fields of the info object have no
            ' effect on whether the delete goes ahead.
            ValidaDELETE(objAdiantamentoQuinzInfo.DataFolha_AdQ,
                         objAdiantamentoQuinzInfo.NumCapRH_AdQ)

            MyBase.Delete(objAdiantamentoQuinzInfo)

            ' With no rows loaded there is nothing in memory to remove, so the lookup and the
            ' store and restore calls are all skipped.
            If Not (Me.RowCount = 0) Then

                ' This call is paired with RestaurarPosicaoFiltro at the end of the block, around
                ' the FindByPrimaryKey move. If a step between them throws, the restore call is
                ' not reached.
                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a fresh object holding only the two key fields, the same shape
                ' the key-based overload builds.
                Dim objInfo As New AdiantamentoQuinzInfo
                objInfo.DataFolha_AdQ = objAdiantamentoQuinzInfo.DataFolha_AdQ
                objInfo.NumCapRH_AdQ = objAdiantamentoQuinzInfo.NumCapRH_AdQ

                Me.FindByPrimaryKey(objInfo)

                ' Not EOF means a loaded row matched the key. Only that row is deleted from the
                ' view, and AcceptChanges follows straight after on this entity.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()

                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info object filled from the current row. When there is no current row, a new,
    ''' empty AdiantamentoQuinzInfo is returned instead of Nothing.
    ''' </summary>
    Public Function GetInfoData() As AdiantamentoQuinzInfo

        Dim objInfo As New AdiantamentoQuinzInfo

        ' EOF or BOF true means the view has no current row. Only then is the copy skipped.
        If Not (Me.DefaultView.EOF() OrElse Me.DefaultView.BOF()) Then

            ' The non-nullable columns are read directly. This is the mirror image of the
            ' assignments in AddNew.
            objInfo.NumCapRH_AdQ = Me.NumCapRH_AdQ
            objInfo.Empresa_AdQ = Me.Empresa_AdQ
            objInfo.Obra_AdQ = Me.Obra_AdQ
            objInfo.DataFolha_AdQ = Me.DataFolha_AdQ
            objInfo.ValorAdiant_AdQ = Me.ValorAdiant_AdQ
            objInfo.ValorRemuneracao_AdQ = Me.ValorRemuneracao_AdQ
            objInfo.ValorIrrf_AdQ = Me.ValorIrrf_AdQ
            ' Nullable columns are copied only when the row holds a value. Otherwise the info
            ' field keeps the default from the new object, so a null column comes back as that
            ' default and not as a null. The literal column names must match
            ' AdiantamentoQuinzColumnNames, so renaming a column means changing both places.
            If Not Me.IsColumnNull("CodProvDesc_AdQ") Then
                objInfo.CodProvDesc_AdQ = Me.CodProvDesc_AdQ
            End If

            objInfo.ValorProvDesc_AdQ = Me.ValorProvDesc_AdQ
            objInfo.ValorArredRem_AdQ = Me.ValorArredRem_AdQ
            objInfo.ValorTransporte_AdQ = Me.ValorTransporte_AdQ
            objInfo.QtdeHoras_AdQ = Me.QtdeHoras_AdQ
            objInfo.ValorArred_AdQ = Me.ValorArred_AdQ
            objInfo.ValorAdicional_AdQ = Me.ValorAdicional_AdQ
            objInfo.UsrCad_AdQ = Me.UsrCad_AdQ
            objInfo.DataCad_AdQ = Me.DataCad_AdQ
            If Not Me.IsColumnNull("NumProc_AdQ") Then
                objInfo.NumProc_AdQ = Me.NumProc_AdQ
            End If

            If Not Me.IsColumnNull("ObraProc_AdQ") Then
                objInfo.ObraProc_AdQ = Me.ObraProc_AdQ
            End If

            If Not Me.IsColumnNull("EmpresaProc_AdQ") Then
                objInfo.EmpresaProc_AdQ = Me.EmpresaProc_AdQ
            End If

            objInfo.ValProventos_AdQ = Me.ValProventos_AdQ
            objInfo.ValDescontos_AdQ = Me.ValDescontos_AdQ
            objInfo.ValBruto_AdQ = Me.ValBruto_AdQ
            objInfo.ValTribIrrf_AdQ = Me.ValTribIrrf_AdQ
            objInfo.PorcAliqIrrf_AdQ = Me.PorcAliqIrrf_AdQ
            If Not Me.IsColumnNull("DataPgto_AdQ") Then
                objInfo.DataPgto_AdQ = Me.DataPgto_AdQ
            End If

            If Not Me.IsColumnNull("CAP_AdQ") Then
                objInfo.CAP_AdQ = Me.CAP_AdQ
            End If

            ' DataPrevistaPgto_AdQ is read directly, with no null check, just as AddNew assigns it
            ' directly.
            objInfo.DataPrevistaPgto_AdQ = Me.DataPrevistaPgto_AdQ
            If Not Me.IsColumnNull("ValSalBase_AdQ") Then
                objInfo.ValSalBase_AdQ = Me.ValSalBase_AdQ
            End If

            If Not Me.IsColumnNull("CodCargo_AdQ") Then
                objInfo.CodCargo_AdQ = Me.CodCargo_AdQ
            End If

            If Not Me.IsColumnNull("NumFunc_AdQ") Then
                objInfo.NumFunc_AdQ = Me.NumFunc_AdQ
            End If

            If Not Me.IsColumnNull("CodDep_AdQ") Then
                objInfo.CodDep_AdQ = Me.CodDep_AdQ
            End If

            If Not Me.IsColumnNull("BaseBrutaIRRF_AdQ") Then
                objInfo.BaseBrutaIRRF_AdQ = Me.BaseBrutaIRRF_AdQ
            End If

            If Not Me.IsColumnNull("VlrDedIRRFDependente_AdQ") Then
                objInfo.VlrDedIRRFDependente_AdQ = Me.VlrDedIRRFDependente_AdQ
            End If

            If Not Me.IsColumnNull("IndicaCalculoIRRF_AdQ") Then
                objInfo.IndicaCalculoIRRF_AdQ = Me.IndicaCalculoIRRF_AdQ
            End If

        End If

        ' The same object is returned on both paths, either filled or left empty.
        Return objInfo

    End Function

#End Region

    ''' <summary>
    ''' Hidden from COM. Each shared property calls UAUADODBUtil.CriaADODBAParameter on every
    ''' access, with the column name prefixed by @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Fixed-size types such as Int, SmallInt, DateTime and TinyInt pass 0 as the third
        ''' argument, while VarChar columns pass a length.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_AdQ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_AdQ", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_AdQ() As Parameter
            Get
                ' The length passed here is 5, the same as for ObraProc_AdQ, CodCargo_AdQ and
                ' CodDep_AdQ. UsrCad_AdQ passes 8 and CAP_AdQ passes 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_AdQ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_AdQ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAdiant_AdQ() As Parameter
            Get
                ' The numeric columns use DataTypeEnum.adDouble where the other columns use
                ' SqlDbType, and they pass two extra numbers, most often 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAdiant_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorRemuneracao_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorRemuneracao_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorIrrf_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorIrrf_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CodProvDesc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_AdQ", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorProvDesc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProvDesc_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorArredRem_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorArredRem_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTransporte_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTransporte_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeHoras_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHoras_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorArred_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorArred_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAdicional_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAdicional_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_AdQ", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_AdQ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_AdQ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_AdQ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaProc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_AdQ", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValProventos_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProventos_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontos_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontos_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBruto_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBruto_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTribIrrf_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribIrrf_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqIrrf_AdQ() As Parameter
            Get
                ' PorcAliqIrrf_AdQ passes 8 and 5 instead of the 18 and 6 used by the other
                ' adDouble columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqIrrf_AdQ", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataPgto_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_AdQ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CAP_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_AdQ", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataPrevistaPgto_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_AdQ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValSalBase_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSalBase_AdQ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_AdQ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumFunc_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_AdQ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDep_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_AdQ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property BaseBrutaIRRF_AdQ() As Parameter
            Get
                ' BaseBrutaIRRF_AdQ and VlrDedIRRFDependente_AdQ pass 15 and 6, unlike the 18 and
                ' 6 used by the other monetary columns.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRF_AdQ", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlrDedIRRFDependente_AdQ() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFDependente_AdQ", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IndicaCalculoIRRF_AdQ() As Parameter
            Get
                ' IndicaCalculoIRRF_AdQ is the only column declared as TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_AdQ", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    <ComClass()>
    Partial Public Class AdiantamentoQuinzColumnNames

        ''' <summary>
        ''' A property and the text it returns must stay identical, because GetInfoData passes the
        ''' same names as literal strings.
        ''' </summary>
        Public ReadOnly Property NumCapRH_AdQ() As String
            Get
                Return "NumCapRH_AdQ"
            End Get
        End Property

        Public ReadOnly Property Empresa_AdQ() As String
            Get
                Return "Empresa_AdQ"
            End Get
        End Property

        Public ReadOnly Property Obra_AdQ() As String
            Get
                Return "Obra_AdQ"
            End Get
        End Property

        Public ReadOnly Property DataFolha_AdQ() As String
            Get
                Return "DataFolha_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorAdiant_AdQ() As String
            Get
                Return "ValorAdiant_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorRemuneracao_AdQ() As String
            Get
                Return "ValorRemuneracao_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorIrrf_AdQ() As String
            Get
                Return "ValorIrrf_AdQ"
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_AdQ() As String
            Get
                Return "CodProvDesc_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorProvDesc_AdQ() As String
            Get
                Return "ValorProvDesc_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorArredRem_AdQ() As String
            Get
                Return "ValorArredRem_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorTransporte_AdQ() As String
            Get
                Return "ValorTransporte_AdQ"
            End Get
        End Property

        Public ReadOnly Property QtdeHoras_AdQ() As String
            Get
                Return "QtdeHoras_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorArred_AdQ() As String
            Get
                Return "ValorArred_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValorAdicional_AdQ() As String
            Get
                Return "ValorAdicional_AdQ"
            End Get
        End Property

        Public ReadOnly Property UsrCad_AdQ() As String
            Get
                Return "UsrCad_AdQ"
            End Get
        End Property

        Public ReadOnly Property DataCad_AdQ() As String
            Get
                Return "DataCad_AdQ"
            End Get
        End Property

        Public ReadOnly Property NumProc_AdQ() As String
            Get
                Return "NumProc_AdQ"
            End Get
        End Property

        Public ReadOnly Property ObraProc_AdQ() As String
            Get
                Return "ObraProc_AdQ"
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_AdQ() As String
            Get
                Return "EmpresaProc_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValProventos_AdQ() As String
            Get
                Return "ValProventos_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValDescontos_AdQ() As String
            Get
                Return "ValDescontos_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValBruto_AdQ() As String
            Get
                Return "ValBruto_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValTribIrrf_AdQ() As String
            Get
                Return "ValTribIrrf_AdQ"
            End Get
        End Property

        Public ReadOnly Property PorcAliqIrrf_AdQ() As String
            Get
                Return "PorcAliqIrrf_AdQ"
            End Get
        End Property

        Public ReadOnly Property DataPgto_AdQ() As String
            Get
                Return "DataPgto_AdQ"
            End Get
        End Property

        Public ReadOnly Property CAP_AdQ() As String
            Get
                Return "CAP_AdQ"
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_AdQ() As String
            Get
                Return "DataPrevistaPgto_AdQ"
            End Get
        End Property

        Public ReadOnly Property ValSalBase_AdQ() As String
            Get
                Return "ValSalBase_AdQ"
            End Get
        End Property

        Public ReadOnly Property CodCargo_AdQ() As String
            Get
                Return "CodCargo_AdQ"
            End Get
        End Property

        Public ReadOnly Property NumFunc_AdQ() As String
            Get
                Return "NumFunc_AdQ"
            End Get
        End Property

        Public ReadOnly Property CodDep_AdQ() As String
            Get
                Return "CodDep_AdQ"
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_AdQ() As String
            Get
                Return "BaseBrutaIRRF_AdQ"
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFDependente_AdQ() As String
            Get
                Return "VlrDedIRRFDependente_AdQ"
            End Get
        End Property

        ''' <summary>
        ''' Adding a column means adding a matching entry here, a parameter in Parameters, and both
        ''' the copy in AddNew and the copy in GetInfoData.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_AdQ() As String
            Get
                Return "IndicaCalculoIRRF_AdQ"
            End Get
        End Property
    End Class

End Class
