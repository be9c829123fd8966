' Moves contract data between ContratoVendaInfo objects and the current row of this
' SqlClientEntity-based table, keyed by the three columns Empresa_conv, NumContrato_conv and
' Obra_conv. AddNew, Insert and Alter all run ValidaDados first, so an Info object must carry its
' required fields before anything reaches the base class or the loaded rows. AddNew writes into an
' already loaded row with the same key when there is one, and otherwise into a new row.
' GetInfoData copies the other way, from whichever row the cursor is on, and Item positions that
' cursor. Delete forwards to the base class and then removes the matching local row, saving and
' restoring the caller's position and filter around the lookup.
#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

#Region " Classe _ContratoVenda "

Partial Public MustInherit Class _ContratoVenda
    Inherits SqlClientEntity

#Region " CreateParameters "

    ''' <summary>
    ''' Appends one parameter per column to cmd in a fixed order. The three key columns come first,
    ''' in the order Empresa, Obra, NumContrato, and the rest follow in the same order AddNew and
    ''' GetInfoData use. Each Parameters property runs the factory on every read, and nothing here
    ''' caches the results. Adding or moving a column means changing this list and the Parameters
    ''' class together, so the two stay in step.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_conv)
        cmd.Parameters.Append(Parameters.Obra_conv)
        cmd.Parameters.Append(Parameters.NumContrato_conv)
        cmd.Parameters.Append(Parameters.UsrCad_conv)
        cmd.Parameters.Append(Parameters.CodCli_conv)
        cmd.Parameters.Append(Parameters.DataCad_conv)
        cmd.Parameters.Append(Parameters.DataInicio_conv)
        cmd.Parameters.Append(Parameters.DataFim_conv)
        cmd.Parameters.Append(Parameters.CodTipoCon_conv)
        cmd.Parameters.Append(Parameters.CodTipoEst_conv)
        cmd.Parameters.Append(Parameters.Anexos_conv)
        cmd.Parameters.Append(Parameters.Status_conv)
        cmd.Parameters.Append(Parameters.Objeto_conv)
        cmd.Parameters.Append(Parameters.Obs_conv)
        cmd.Parameters.Append(Parameters.EnderEntrega_conv)
        cmd.Parameters.Append(Parameters.SetorEntrega_conv)
        cmd.Parameters.Append(Parameters.CidadeEntrega_conv)
        cmd.Parameters.Append(Parameters.UfEntrega_conv)
        cmd.Parameters.Append(Parameters.CepEntrega_conv)
        cmd.Parameters.Append(Parameters.ReferEntrega_conv)
        cmd.Parameters.Append(Parameters.Situacao_conv)
        cmd.Parameters.Append(Parameters.DataAssinatura_conv)
        cmd.Parameters.Append(Parameters.DataVencimento_conv)
        cmd.Parameters.Append(Parameters.DataIniObra_conv)
        cmd.Parameters.Append(Parameters.DataPrestConta_conv)
        cmd.Parameters.Append(Parameters.PrazoProrrog_conv)
        cmd.Parameters.Append(Parameters.NumCm_conv)
        cmd.Parameters.Append(Parameters.NumContrOrgao_conv)
        cmd.Parameters.Append(Parameters.CodPesProp_Conv)
        cmd.Parameters.Append(Parameters.StatusPrestConta_conv)
        cmd.Parameters.Append(Parameters.AdmCarteira_conv)
        cmd.Parameters.Append(Parameters.OcultarCustasAdm_conv)
        cmd.Parameters.Append(Parameters.NumPcb_conv)
        cmd.Parameters.Append(Parameters.CategMovFin_conv)
        cmd.Parameters.Append(Parameters.DataIniMed_conv)
        cmd.Parameters.Append(Parameters.NumMed_conv)
        cmd.Parameters.Append(Parameters.NumParc_conv)
        cmd.Parameters.Append(Parameters.FreqMed_conv)
        cmd.Parameters.Append(Parameters.FreqParc_conv)
        cmd.Parameters.Append(Parameters.FreqPrimeiraParc_conv)
        cmd.Parameters.Append(Parameters.UtilizarCodServicoFiscal_conv)
        cmd.Parameters.Append(Parameters.MunicipioPorAcomp_conv)
    End Sub

#End Region

#Region " GetPrimaryKeyFields "

    ''' <summary>
    ''' Returns the three columns that together identify a row. Dim PrimaryKeys(2) sets an upper
    ''' bound of 2, so the array holds exactly indices 0 to 2. This order (Empresa, NumContrato,
    ''' Obra) matches the Delete(Short, Integer, String) signature but differs from the order in
    ''' which CreateParameters appends the same columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim PrimaryKeys(2) As String
        PrimaryKeys(0) = "Empresa_conv"
        PrimaryKeys(1) = "NumContrato_conv"
        PrimaryKeys(2) = "Obra_conv"
        Return PrimaryKeys
    End Function

#End Region

#Region " Item "

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 0
    ''' or below lands on the first row. Index at or above RowCount steps RowCount - 1 times, to
    ''' the last row. For example, with RowCount 5 and Index 7 there are four MoveNext calls
    ''' from row 0, ending on row 4.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 steps from row 0. With RowCount 0 the
            ' bound is -2, so the loop body never runs and only Rewind takes effect. The same
            ' applies to any Index, since every Index is at or above a RowCount of 0.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Runs Index times. For Index 2 the loop covers j = 0 and j = 1, which is two MoveNext
            ' calls, ending on row 2.
            For j As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " Joins "

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created on the first read only and handed to Query.SetJoins at that
            ' moment. Every later read returns that same instance, so joins added through it build
            ' on what Query already received.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region " Validações "


#Region " ValidaDados "

    ''' <summary>
    ''' Single entry point for the field checks that AddNew, Insert and Alter run first. The Catch
    ''' rethrows with a bare Throw, which keeps the original exception and its stack trace, so
    ''' callers see the ExceptionValoresInvalidos raised by ValidaDadosNotNull unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoVendaInfo As ContratoVendaInfo)
        Try

            ValidaDadosNotNull(objContratoVendaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region " Validação Vazia "

    Private Sub ValidaDELETE(ByVal Empresa_conv As Short, ByVal NumContrato_conv As Integer, ByVal Obra_conv As String)

    End Sub

#End Region

#Region " Validação Not Null "

    ''' <summary>
    ''' Gathers every listed missing field before failing, instead of stopping at the first, so one
    ''' exception names them all. Campos is a comma-joined list that keeps a trailing comma. For
    ''' example, with Obra_conv and CodTipoEst_conv both Nothing, it ends as
    ''' "Obra_conv,CodTipoEst_conv," and is passed as the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContratoVendaInfo As ContratoVendaInfo)
        Dim Campos As String = ""
        Try

            ' For reference-typed fields only a Nothing value is reported here; any other value
            ' passes this check.
            If objContratoVendaInfo.Obra_conv Is Nothing Then
                Campos &= "Obra_conv,"
            End If

            If objContratoVendaInfo.UsrCad_conv Is Nothing Then
                Campos &= "UsrCad_conv,"
            End If

            If objContratoVendaInfo.DataCad_conv = "#12:00:00 AM#" Then
                Campos &= "DataCad_conv,"
            End If

            If objContratoVendaInfo.DataInicio_conv = "#12:00:00 AM#" Then
                Campos &= "DataInicio_conv,"
            End If

            If objContratoVendaInfo.DataFim_conv = "#12:00:00 AM#" Then
                Campos &= "DataFim_conv,"
            End If

            If objContratoVendaInfo.CodTipoCon_conv Is Nothing Then
                Campos &= "CodTipoCon_conv,"
            End If

            If objContratoVendaInfo.CodTipoEst_conv Is Nothing Then
                Campos &= "CodTipoEst_conv,"
            End If

            ' When Campos is still empty, every checked field was present and the method returns
            ' normally. Otherwise only the field list carries the detail to the exception.
            If Campos <> "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#End Region

#Region " AddNew "

    ''' <summary>
    ''' Upserts into the loaded rows. When any rows are loaded it looks up the key first. If the
    ''' lookup lands on a row, the assignments below overwrite that row instead of adding a second
    ''' row with the same key. When RowCount is 0 the lookup is skipped, since there is nothing to
    ''' find. Validation runs before any of this, so an Info with missing required fields throws and
    ''' leaves the current rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoVendaInfo As ContratoVendaInfo)
        Try
            ValidaDados(objContratoVendaInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objContratoVendaInfo)

                ' EOF after the lookup means no loaded row has this key. That is the only case in
                ' which a new row is added while other rows are loaded.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key, required and flag columns are copied directly with no null test.
            Me.Empresa_conv = objContratoVendaInfo.Empresa_conv
            Me.Obra_conv = objContratoVendaInfo.Obra_conv
            Me.NumContrato_conv = objContratoVendaInfo.NumContrato_conv
            Me.UsrCad_conv = objContratoVendaInfo.UsrCad_conv
            Me.CodCli_conv = objContratoVendaInfo.CodCli_conv
            Me.DataCad_conv = objContratoVendaInfo.DataCad_conv
            Me.DataInicio_conv = objContratoVendaInfo.DataInicio_conv
            Me.DataFim_conv = objContratoVendaInfo.DataFim_conv
            Me.CodTipoCon_conv = objContratoVendaInfo.CodTipoCon_conv
            Me.CodTipoEst_conv = objContratoVendaInfo.CodTipoEst_conv
            ' Optional columns all follow one pattern. If the Info reports the column as null, the
            ' row's column is set to null explicitly; otherwise the value is copied. Setting null
            ' explicitly matters when an existing row is being overwritten, because skipping the
            ' column would leave that row's old value in place.
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.Anexos_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.Anexos_conv)
            Else
                Me.Anexos_conv = objContratoVendaInfo.Anexos_conv
            End If
            Me.Status_conv = objContratoVendaInfo.Status_conv
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.Objeto_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.Objeto_conv)
            Else
                Me.Objeto_conv = objContratoVendaInfo.Objeto_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.Obs_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.Obs_conv)
            Else
                Me.Obs_conv = objContratoVendaInfo.Obs_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.EnderEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.EnderEntrega_conv)
            Else
                Me.EnderEntrega_conv = objContratoVendaInfo.EnderEntrega_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.SetorEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.SetorEntrega_conv)
            Else
                Me.SetorEntrega_conv = objContratoVendaInfo.SetorEntrega_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.CidadeEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.CidadeEntrega_conv)
            Else
                Me.CidadeEntrega_conv = objContratoVendaInfo.CidadeEntrega_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.UfEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.UfEntrega_conv)
            Else
                Me.UfEntrega_conv = objContratoVendaInfo.UfEntrega_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.CepEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.CepEntrega_conv)
            Else
                Me.CepEntrega_conv = objContratoVendaInfo.CepEntrega_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.ReferEntrega_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.ReferEntrega_conv)
            Else
                Me.ReferEntrega_conv = objContratoVendaInfo.ReferEntrega_conv
            End If
            Me.Situacao_conv = objContratoVendaInfo.Situacao_conv
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.DataAssinatura_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.DataAssinatura_conv)
            Else
                Me.DataAssinatura_conv = objContratoVendaInfo.DataAssinatura_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.DataVencimento_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.DataVencimento_conv)
            Else
                Me.DataVencimento_conv = objContratoVendaInfo.DataVencimento_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.DataIniObra_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.DataIniObra_conv)
            Else
                Me.DataIniObra_conv = objContratoVendaInfo.DataIniObra_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.DataPrestConta_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.DataPrestConta_conv)
            Else
                Me.DataPrestConta_conv = objContratoVendaInfo.DataPrestConta_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.PrazoProrrog_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.PrazoProrrog_conv)
            Else
                Me.PrazoProrrog_conv = objContratoVendaInfo.PrazoProrrog_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.NumCm_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.NumCm_conv)
            Else
                Me.NumCm_conv = objContratoVendaInfo.NumCm_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.NumContrOrgao_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.NumContrOrgao_conv)
            Else
                Me.NumContrOrgao_conv = objContratoVendaInfo.NumContrOrgao_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.CodPesProp_Conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.CodPesProp_Conv)
            Else
                Me.CodPesProp_Conv = objContratoVendaInfo.CodPesProp_Conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.StatusPrestConta_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.StatusPrestConta_conv)
            Else
                Me.StatusPrestConta_conv = objContratoVendaInfo.StatusPrestConta_conv
            End If
            ' AdmCarteira_conv and OcultarCustasAdm_conv are copied without a null test, as are
            ' Status_conv and Situacao_conv above and the last two columns below. GetInfoData
            ' reads this same set without a test.
            Me.AdmCarteira_conv = objContratoVendaInfo.AdmCarteira_conv
            Me.OcultarCustasAdm_conv = objContratoVendaInfo.OcultarCustasAdm_conv
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.NumPcb_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.NumPcb_conv)
            Else
                Me.NumPcb_conv = objContratoVendaInfo.NumPcb_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.CategMovFin_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.CategMovFin_conv)
            Else
                Me.CategMovFin_conv = objContratoVendaInfo.CategMovFin_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.DataIniMed_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.DataIniMed_conv)
            Else
                Me.DataIniMed_conv = objContratoVendaInfo.DataIniMed_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.NumMed_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.NumMed_conv)
            Else
                Me.NumMed_conv = objContratoVendaInfo.NumMed_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.NumParc_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.NumParc_conv)
            Else
                Me.NumParc_conv = objContratoVendaInfo.NumParc_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.FreqMed_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.FreqMed_conv)
            Else
                Me.FreqMed_conv = objContratoVendaInfo.FreqMed_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.FreqParc_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.FreqParc_conv)
            Else
                Me.FreqParc_conv = objContratoVendaInfo.FreqParc_conv
            End If
            If objContratoVendaInfo.IsColumnNull(objContratoVendaInfo.ColumnNames.FreqPrimeiraParc_conv) Then
                Me.SetColumnNull(objContratoVendaInfo.ColumnNames.FreqPrimeiraParc_conv)
            Else
                Me.FreqPrimeiraParc_conv = objContratoVendaInfo.FreqPrimeiraParc_conv
            End If
            Me.UtilizarCodServicoFiscal_conv = objContratoVendaInfo.UtilizarCodServicoFiscal_conv
            Me.MunicipioPorAcomp_conv = objContratoVendaInfo.MunicipioPorAcomp_conv

        Catch ex As Exception

            Throw

        End Try


    End Sub

#End Region

#Region " Insert "

    ''' <summary>
    ''' Validates, then passes the Info to the base Insert typed as Talledex.UAU.DAL.Info. Unlike
    ''' AddNew, this method itself does not touch the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objContratoVendaInfo As ContratoVendaInfo)
        Try
            ValidaDados(objContratoVendaInfo)
            MyBase.Insert(CType(objContratoVendaInfo, Talledex.UAU.DAL.Info))
        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region " Alter "

    ''' <summary>
    ''' Same flow as Insert. Validation comes first, so an Info with missing required fields throws
    ''' ExceptionValoresInvalidos before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objContratoVendaInfo As ContratoVendaInfo)
        Try
            ValidaDados(objContratoVendaInfo)
            MyBase.Alter(CType(objContratoVendaInfo, Talledex.UAU.DAL.Info))
        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region " Delete "

    ''' <summary>
    ''' Overload for callers that hold only the key. It builds an Info with just the three key
    ''' columns and defers to the Info overload, whose local lookup reads only those columns.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_conv As Short, ByVal NumContrato_conv As Integer, ByVal Obra_conv As String)
        Try
            ValidaDELETE(Empresa_conv, NumContrato_conv, Obra_conv)
            Dim objContratoVendaInfo As New ContratoVendaInfo
            objContratoVendaInfo.Empresa_conv = Empresa_conv
            objContratoVendaInfo.Obra_conv = Obra_conv
            objContratoVendaInfo.NumContrato_conv = NumContrato_conv
            ' Resolves to the ContratoVendaInfo overload below, because the argument is typed as
            ' ContratoVendaInfo.
            Me.Delete(objContratoVendaInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    Public Sub Delete(ByVal objContratoVendaInfo As ContratoVendaInfo)

        Dim DALContratoVenda As New ContratoVenda

        Try
            ValidaDELETE(objContratoVendaInfo.Empresa_conv, objContratoVendaInfo.NumContrato_conv, objContratoVendaInfo.Obra_conv)
            ' The base delete runs first. The local rows are adjusted only after it returns
            ' without throwing, so a failed delete leaves the loaded rows as they were.
            MyBase.Delete(CType(objContratoVendaInfo, Talledex.UAU.DAL.Info))

            ' With no rows loaded there is nothing local to remove, so the position and filter are
            ' left alone.
            If Me.RowCount <> 0 Then

                ' The position and filter are saved because the key lookup below can move the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards, so the caller's view
                ' changes only by the removed row.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate Info carrying only the key columns is used for the lookup, so none of
                ' the other fields the caller filled in are passed to FindByPrimaryKey.
                Dim objContratoVendaInfoAux As New ContratoVendaInfo
                objContratoVendaInfoAux.Empresa_conv = objContratoVendaInfo.Empresa_conv
                objContratoVendaInfoAux.Obra_conv = objContratoVendaInfo.Obra_conv
                objContratoVendaInfoAux.NumContrato_conv = objContratoVendaInfo.NumContrato_conv
                Me.FindByPrimaryKey(CType(objContratoVendaInfoAux, Talledex.UAU.DAL.Info))

                ' Not EOF means a loaded row has this key. That row is removed from the view, and
                ' AcceptChanges is called so the removal is accepted in the local rows at once.
                ' When the key is not loaded, only the restore step below runs.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region " GetInfoData "

    ''' <summary>
    ''' Obtém um objeto da camada de informação a partir dos dados da camada de Acesso a dados
    ''' </summary>
    ''' <returns>Objeto da camada de Info</returns>
    ''' <remarks>
    ''' Esta função desconsidera os valores da Propriedade Columns da Classe DAL
    ''' </remarks>
    Public Function GetInfoData() As ContratoVendaInfo

        Dim objContratoVendaInfo As New ContratoVendaInfo

        ' Fields are copied unless the view is at BOF or EOF, where there is no current row.
        ' In that case a default ContratoVendaInfo is returned with none of its fields set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' These first columns are read without an IsColumnNull test, matching the columns
            ' AddNew copies unconditionally.
            objContratoVendaInfo.Empresa_conv = Me.Empresa_conv
            objContratoVendaInfo.Obra_conv = Me.Obra_conv
            objContratoVendaInfo.NumContrato_conv = Me.NumContrato_conv
            objContratoVendaInfo.UsrCad_conv = Me.UsrCad_conv
            objContratoVendaInfo.CodCli_conv = Me.CodCli_conv
            objContratoVendaInfo.DataCad_conv = Me.DataCad_conv
            objContratoVendaInfo.DataInicio_conv = Me.DataInicio_conv
            objContratoVendaInfo.DataFim_conv = Me.DataFim_conv
            objContratoVendaInfo.CodTipoCon_conv = Me.CodTipoCon_conv
            objContratoVendaInfo.CodTipoEst_conv = Me.CodTipoEst_conv
            ' Nullable columns are read only when they are not null, so a null column leaves that
            ' Info property at its ContratoVendaInfo default. Column names here are string
            ' literals, while AddNew goes through ColumnNames, so renaming a column means updating
            ' both places.
            If Not Me.IsColumnNull("Anexos_conv") Then
                objContratoVendaInfo.Anexos_conv = Me.Anexos_conv
            End If
            objContratoVendaInfo.Status_conv = Me.Status_conv
            If Not Me.IsColumnNull("Objeto_conv") Then
                objContratoVendaInfo.Objeto_conv = Me.Objeto_conv
            End If
            If Not Me.IsColumnNull("Obs_conv") Then
                objContratoVendaInfo.Obs_conv = Me.Obs_conv
            End If
            If Not Me.IsColumnNull("EnderEntrega_conv") Then
                objContratoVendaInfo.EnderEntrega_conv = Me.EnderEntrega_conv
            End If
            If Not Me.IsColumnNull("SetorEntrega_conv") Then
                objContratoVendaInfo.SetorEntrega_conv = Me.SetorEntrega_conv
            End If
            If Not Me.IsColumnNull("CidadeEntrega_conv") Then
                objContratoVendaInfo.CidadeEntrega_conv = Me.CidadeEntrega_conv
            End If
            If Not Me.IsColumnNull("UfEntrega_conv") Then
                objContratoVendaInfo.UfEntrega_conv = Me.UfEntrega_conv
            End If
            If Not Me.IsColumnNull("CepEntrega_conv") Then
                objContratoVendaInfo.CepEntrega_conv = Me.CepEntrega_conv
            End If
            If Not Me.IsColumnNull("ReferEntrega_conv") Then
                objContratoVendaInfo.ReferEntrega_conv = Me.ReferEntrega_conv
            End If
            objContratoVendaInfo.Situacao_conv = Me.Situacao_conv
            If Not Me.IsColumnNull("DataAssinatura_conv") Then
                objContratoVendaInfo.DataAssinatura_conv = Me.DataAssinatura_conv
            End If
            If Not Me.IsColumnNull("DataVencimento_conv") Then
                objContratoVendaInfo.DataVencimento_conv = Me.DataVencimento_conv
            End If
            If Not Me.IsColumnNull("DataIniObra_conv") Then
                objContratoVendaInfo.DataIniObra_conv = Me.DataIniObra_conv
            End If
            If Not Me.IsColumnNull("DataPrestConta_conv") Then
                objContratoVendaInfo.DataPrestConta_conv = Me.DataPrestConta_conv
            End If
            If Not Me.IsColumnNull("PrazoProrrog_conv") Then
                objContratoVendaInfo.PrazoProrrog_conv = Me.PrazoProrrog_conv
            End If
            If Not Me.IsColumnNull("NumCm_conv") Then
                objContratoVendaInfo.NumCm_conv = Me.NumCm_conv
            End If
            If Not Me.IsColumnNull("NumContrOrgao_conv") Then
                objContratoVendaInfo.NumContrOrgao_conv = Me.NumContrOrgao_conv
            End If
            If Not Me.IsColumnNull("CodPesProp_Conv") Then
                objContratoVendaInfo.CodPesProp_Conv = Me.CodPesProp_Conv
            End If
            If Not Me.IsColumnNull("StatusPrestConta_conv") Then
                objContratoVendaInfo.StatusPrestConta_conv = Me.StatusPrestConta_conv
            End If
            objContratoVendaInfo.AdmCarteira_conv = Me.AdmCarteira_conv
            objContratoVendaInfo.OcultarCustasAdm_conv = Me.OcultarCustasAdm_conv
            If Not Me.IsColumnNull("NumPcb_conv") Then
                objContratoVendaInfo.NumPcb_conv = Me.NumPcb_conv
            End If
            If Not Me.IsColumnNull("CategMovFin_conv") Then
                objContratoVendaInfo.CategMovFin_conv = Me.CategMovFin_conv
            End If
            If Not Me.IsColumnNull("DataIniMed_conv") Then
                objContratoVendaInfo.DataIniMed_conv = Me.DataIniMed_conv
            End If
            If Not Me.IsColumnNull("NumMed_conv") Then
                objContratoVendaInfo.NumMed_conv = Me.NumMed_conv
            End If
            If Not Me.IsColumnNull("NumParc_conv") Then
                objContratoVendaInfo.NumParc_conv = Me.NumParc_conv
            End If
            If Not Me.IsColumnNull("FreqMed_conv") Then
                objContratoVendaInfo.FreqMed_conv = Me.FreqMed_conv
            End If
            If Not Me.IsColumnNull("FreqParc_conv") Then
                objContratoVendaInfo.FreqParc_conv = Me.FreqParc_conv
            End If
            If Not Me.IsColumnNull("FreqPrimeiraParc_conv") Then
                objContratoVendaInfo.FreqPrimeiraParc_conv = Me.FreqPrimeiraParc_conv
            End If
            objContratoVendaInfo.UtilizarCodServicoFiscal_conv = Me.UtilizarCodServicoFiscal_conv
            objContratoVendaInfo.MunicipioPorAcomp_conv = Me.MunicipioPorAcomp_conv

        End If

        ' The same new Info object is returned in both cases, so an empty result can't be
        ' recognised by testing for Nothing.
        Return objContratoVendaInfo

    End Function

#End Region

#Region "Classe Parameters"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters

#Region "Empresa_conv"

        ''' <summary>
        ''' Each property builds its parameter through UAUADODBUtil.CriaADODBAParameter on every
        ''' read, named as the column with an @ prefix. SmallInt here lines up with the Short that
        ''' Delete takes for this key, and the size argument is 0 for fixed-size types.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property

#End Region

#Region "Obra_conv"

        Public Shared ReadOnly Property Obra_conv() As UAUADODB.Parameter
            Get
                ' VarChar parameters carry the column length as their size. Obra_conv has size 5,
                ' the same as CodTipoCon_conv and CodTipoEst_conv.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_conv", SqlDbType.VarChar, 5)
            End Get
        End Property

#End Region

#Region "NumContrato_conv"

        Public Shared ReadOnly Property NumContrato_conv() As UAUADODB.Parameter
            Get
                ' Int matches the Integer key that Delete takes for this column.
                Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_conv", SqlDbType.Int, 0)
            End Get
        End Property

#End Region

#Region "UsrCad_conv"

        Public Shared ReadOnly Property UsrCad_conv() As UAUADODB.Parameter
            Get
                ' Sized 8. This column is one of those ValidaDadosNotNull rejects when it is
                ' Nothing.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_conv", SqlDbType.VarChar, 8)
            End Get
        End Property

#End Region

#Region "CodCli_conv"

        Public Shared ReadOnly Property CodCli_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCli_conv", SqlDbType.Int, 0)
            End Get
        End Property

#End Region

#Region "DataCad_conv"

        Public Shared ReadOnly Property DataCad_conv() As UAUADODB.Parameter
            Get
                ' DataCad_conv, DataInicio_conv and DataFim_conv all use DateTime with size 0 and
                ' are among the columns ValidaDadosNotNull checks.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_conv", SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region

#Region "DataInicio_conv"

        Public Shared ReadOnly Property DataInicio_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_conv", SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region

#Region "DataFim_conv"

        Public Shared ReadOnly Property DataFim_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_conv", SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region

#Region "CodTipoCon_conv"

        Public Shared ReadOnly Property CodTipoCon_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoCon_conv", SqlDbType.VarChar, 5)
            End Get
        End Property

#End Region

#Region "CodTipoEst_conv"

        Public Shared ReadOnly Property CodTipoEst_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoEst_conv", SqlDbType.VarChar, 5)
            End Get
        End Property

#End Region

#Region "Anexos_conv"

        Public Shared ReadOnly Property Anexos_conv() As UAUADODB.Parameter
            Get
                ' Anexos_conv and Status_conv both use TinyInt. Anexos_conv is treated as nullable
                ' by AddNew and GetInfoData, while Status_conv is copied without a null test.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property

#End Region

#Region "Status_conv"

        Public Shared ReadOnly Property Status_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property

#End Region

#Region "Objeto_conv"

        Public Shared ReadOnly Property Objeto_conv() As UAUADODB.Parameter
            Get
                ' Objeto_conv and Obs_conv are sized 500, the widest parameters in this class, and
                ' both are handled as optional columns in AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@Objeto_conv", SqlDbType.VarChar, 500)
            End Get
        End Property

#End Region

#Region "Obs_conv"

        Public Shared ReadOnly Property Obs_conv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_conv", SqlDbType.VarChar, 500)
            End Get
        End Property

#End Region

#Region "EnderEntrega_conv"

        Public Shared ReadOnly Property EnderEntrega_conv() As UAUADODB.Parameter
            Get
                ' Sized 50. This column is optional and is set through SetColumnNull in AddNew
                ' when the Info reports it as null.
                Return UAUADODBUtil.CriaADODBAParameter("@EnderEntrega_conv", SqlDbType.VarChar, 50)
            End Get
        End Property

#End Region


    End Class

#End Region

End Class

#End Region
