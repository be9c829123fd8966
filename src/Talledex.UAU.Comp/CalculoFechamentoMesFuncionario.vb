' Queues month-end payroll writes for one or more employees into two bulk batches, one for the
' CapacitacaoRH table and one for CalculoMedia, and sends them only when ExecuteCommands is
' called. The caller first fills the accumulator properties, then calls AlterarCapacitacaoRH and
' one of the CalculoMedia methods, which copy the current property values into queued rows.
' Because the values are copied when a row is queued, changing a property afterwards does not
' alter rows already queued. ExecuteCommands must run last, or nothing reaches the database.
Imports Talledex.UAU.Comp.Utilitarios.BulkSqlUAU
Imports Talledex.UAU.DAL.UAUADODBUtil

Public Class CalculoFechamentoMesFuncionario

    Private Const TableCapacitacaoRH As String = "CapacitacaoRH"
    Private Const TableCalculoMedia As String = "CalculoMedia"

    ''' <summary>
    ''' Each instance owns its own pair of batches, built on Cnuau when the object is created, so
    ''' rows queued on one instance are flushed only by that instance's ExecuteCommands.
    ''' </summary>
    Private BulkCapacitacaoRH As New UAUMultiValuesBD(TableCapacitacaoRH, Cnuau)
    Private BulkCalculoMedia As New UAUMultiValuesBD(TableCalculoMedia, Cnuau)

#Region "Acumuladores Folha de Pagto"

    ''' <summary>
    ''' Running payroll totals read by the Monta methods and by AlterarCapacitacaoRH. They start at
    ''' zero and nothing in this class resets them, so a caller reusing the instance for another
    ''' employee must set every value again.
    ''' </summary>
    Public Property curAcumExtra() As Decimal = Decimal.Zero
    Public Property dblQtdeExtraAcum() As Double = 0
    Public Property dblQtdeFalta() As Double = 0
    Public Property dblQtdeExtra() As Double = 0
    Public Property curValSaldoDev() As Decimal = Decimal.Zero
    Public Property curAcumSalario() As Decimal = Decimal.Zero
    Public Property curAcumCOMPLEMENTO() As Decimal = Decimal.Zero
    Public Property curAcumDSRComissao() As Decimal = Decimal.Zero
    Public Property curAcumDSRTarefa() As Decimal = Decimal.Zero
    Public Property curAcumDSRExtra() As Decimal = Decimal.Zero
    Public Property curAcumCOMISSAO() As Decimal = Decimal.Zero
    Public Property curAcumTAREFA() As Decimal = Decimal.Zero
    Public Property curAcumEventoSalario() As Decimal = Decimal.Zero
    Public Property curAcumFERIAS() As Decimal = Decimal.Zero
    Public Property cur13Acum() As Decimal = Decimal.Zero
    Public Property curAcumDSR() As Decimal = Decimal.Zero

#End Region

    ''' <summary>
    ''' Executa os comandos através de um processo de bulk.
    ''' </summary>
    Public Sub ExecuteCommands()
        ' CapacitacaoRH is flushed before CalculoMedia, and each batch gets its own order option:
        ' InsertUpdateDelete for CapacitacaoRH and DeleteInsertUpdate for CalculoMedia.
        BulkCapacitacaoRH.ExecuteBD(UAUBDOrder.InsertUpdateDelete)
        BulkCalculoMedia.ExecuteBD(UAUBDOrder.DeleteInsertUpdate)
    End Sub

    Public Sub AlterarCapacitacaoRH(Num_CapRH As Integer, CapacitacaoRHRow As DataRow, VCboPeriodoText As Date)
        BulkCapacitacaoRH.AddNewRowUpdate()
        ' ValSaldoDev_CapRh is written on every call, whatever the period.
        BulkCapacitacaoRH.ItemUpdate("ValSaldoDev_CapRh", curValSaldoDev)

        ' Builds the first day of the month after admission. For example, an admission on 15 March
        ' gives 1 April, which matches any period date in April.
        Dim dataComp As Date = CDate(CapacitacaoRHRow("dtAdimissao_CapRH")).AddMonths(1)
        dataComp = New Date(dataComp.Year, dataComp.Month, 1)
        Dim dataVal As Date = New Date(VCboPeriodoText.Year, VCboPeriodoText.Month, 1)

        ' Only in the first payroll month after admission are the contribution flags touched. A
        ' null becomes 0 and a 2 becomes 1. Any other value gets no update item and keeps its
        ' stored value.
        If (dataComp = dataVal) Then
            If IsDBNull(CapacitacaoRHRow("ContSindical_CapRh")) Then
                BulkCapacitacaoRH.ItemUpdate("ContSindical_CapRh", 0)
            ElseIf CapacitacaoRHRow("ContSindical_CapRh") = 2 Then
                BulkCapacitacaoRH.ItemUpdate("ContSindical_CapRh", 1)
            End If

            If IsDBNull(CapacitacaoRHRow("ContConfederativa_CapRh")) Then
                BulkCapacitacaoRH.ItemUpdate("ContConfederativa_CapRh", 0)
            ElseIf CapacitacaoRHRow("ContConfederativa_CapRh") = 2 Then
                BulkCapacitacaoRH.ItemUpdate("ContConfederativa_CapRh", 1)
            End If

            If IsDBNull(CapacitacaoRHRow("ContAssociativa_CapRh")) Then
                BulkCapacitacaoRH.ItemUpdate("ContAssociativa_CapRh", 0)
            ElseIf CapacitacaoRHRow("ContAssociativa_CapRh") = 2 Then
                BulkCapacitacaoRH.ItemUpdate("ContAssociativa_CapRh", 1)
            End If

            If IsDBNull(CapacitacaoRHRow("TxConvencao_CapRh")) Then
                BulkCapacitacaoRH.ItemUpdate("TxConvencao_CapRh", 0)
            ElseIf CapacitacaoRHRow("TxConvencao_CapRh") = 2 Then
                BulkCapacitacaoRH.ItemUpdate("TxConvencao_CapRh", 1)
            End If

            ' Unlike the four flags above, this column is only filled when null. A value of 2 is
            ' not changed.
            If IsDBNull(CapacitacaoRHRow("ContSindicalMes_CapRh")) Then
                BulkCapacitacaoRH.ItemUpdate("ContSindicalMes_CapRh", 0)
            End If
        End If

        ' The filter on Num_CapRH picks the row that the queued update targets, and SaveRowUpdate
        ' closes this row so the next call starts a new one.
        BulkCapacitacaoRH.ItemUpdateFilter("Num_CapRH", Num_CapRH)
        BulkCapacitacaoRH.SaveRowUpdate()
    End Sub

    ''' <summary>
    ''' Queues a delete and an insert for the same employee and payroll date, which replaces any
    ''' existing CalculoMedia row with the current accumulators.
    ''' </summary>
    Public Sub DeletarInserirCalculoMedia(lngNumCapRH As Integer,
                                          strDataFolha As String)
        MontaInstrucaoDeleteCalculoMedia(lngNumCapRH,
                                         strDataFolha)

        MontaInstrucaoInsertCalculoMedia(lngNumCapRH,
                                         strDataFolha)
    End Sub

    Public Sub InserirCalculoMedia(lngNumCapRH As Integer,
                                   strDataFolha As String)

        MontaInstrucaoInsertCalculoMedia(lngNumCapRH,
                                         strDataFolha)

    End Sub

    Public Sub AlterarCalculoMedia(lngNumCapRH As Integer,
                                   strDataFolha As String)

        MontaInstrucaoUpdateCalculoMedia(lngNumCapRH,
                                         strDataFolha)
    End Sub

    Public Sub ExcluirCalculoMedia(lngNumCapRH As Integer,
                                   strDataFolha As String)

        MontaInstrucaoDeleteCalculoMedia(lngNumCapRH,
                                         strDataFolha)

    End Sub

    ''' <summary>
    ''' Writes the two key columns plus twelve value columns. ValDsr_CMedia is filled from
    ''' curAcumDSRExtra. curAcumDSR, curAcumEventoSalario and dblQtdeExtraAcum are not written.
    ''' </summary>
    Private Sub MontaInstrucaoInsertCalculoMedia(lngNumCapRH As Integer,
                                                 strDataFolha As String)

        BulkCalculoMedia.AddNewRowInsert()
        BulkCalculoMedia.ItemInsert("NumCapRH_CMedia", lngNumCapRH)
        BulkCalculoMedia.ItemInsert("DataFolha_CMedia", strDataFolha)
        BulkCalculoMedia.ItemInsert("ValSalario_CMedia", curAcumSalario)
        BulkCalculoMedia.ItemInsert("ValDsr_CMedia", curAcumDSRExtra)
        BulkCalculoMedia.ItemInsert("ValComissao_CMedia", curAcumCOMISSAO)
        BulkCalculoMedia.ItemInsert("ValComplemento_CMedia", curAcumCOMPLEMENTO)
        BulkCalculoMedia.ItemInsert("ValExtra_CMedia", curAcumExtra)
        BulkCalculoMedia.ItemInsert("ValFerias_CMedia", curAcumFERIAS)
        BulkCalculoMedia.ItemInsert("ValDecTerc_CMedia", cur13Acum)
        BulkCalculoMedia.ItemInsert("QtdeFalta_CMedia", dblQtdeFalta)
        BulkCalculoMedia.ItemInsert("QtdeExtra_CMedia", dblQtdeExtra)
        BulkCalculoMedia.ItemInsert("ValTarefa_CMedia", curAcumTAREFA)
        BulkCalculoMedia.ItemInsert("ValDsrComissao_CMedia", curAcumDSRComissao)
        BulkCalculoMedia.ItemInsert("ValDsrTarefa_CMedia", curAcumDSRTarefa)
        BulkCalculoMedia.SaveRowInsert()

    End Sub
    ''' <summary>
    ''' Filters on both key columns, so only the row for this employee and this payroll date is
    ''' removed.
    ''' </summary>
    Private Sub MontaInstrucaoDeleteCalculoMedia(lngNumCapRH As Integer,
                                                 strDataFolha As String)

        BulkCalculoMedia.AddNewRowDelete()
        BulkCalculoMedia.ItemDeleteFilter("NumCapRH_CMedia", lngNumCapRH)
        BulkCalculoMedia.ItemDeleteFilter("DataFolha_CMedia", strDataFolha)
        BulkCalculoMedia.SaveRowDelete()

    End Sub

    ''' <summary>
    ''' Sets the same twelve columns as the insert, with the same property mapping, and matches on
    ''' both key columns. Keep the two column lists in step when adding a column.
    ''' </summary>
    Private Sub MontaInstrucaoUpdateCalculoMedia(lngNumCapRH As Integer,
                                          strDataFolha As String)

        BulkCalculoMedia.AddNewRowUpdate()
        BulkCalculoMedia.ItemUpdate("ValSalario_CMedia", curAcumSalario)
        BulkCalculoMedia.ItemUpdate("ValDsr_CMedia", curAcumDSRExtra)
        BulkCalculoMedia.ItemUpdate("ValComissao_CMedia", curAcumCOMISSAO)
        BulkCalculoMedia.ItemUpdate("ValComplemento_CMedia", curAcumCOMPLEMENTO)
        BulkCalculoMedia.ItemUpdate("ValExtra_CMedia", curAcumExtra)
        BulkCalculoMedia.ItemUpdate("ValFerias_CMedia", curAcumFERIAS)
        BulkCalculoMedia.ItemUpdate("ValDecTerc_CMedia", cur13Acum)
        BulkCalculoMedia.ItemUpdate("QtdeFalta_CMedia", dblQtdeFalta)
        BulkCalculoMedia.ItemUpdate("QtdeExtra_CMedia", dblQtdeExtra)
        BulkCalculoMedia.ItemUpdate("ValTarefa_CMedia", curAcumTAREFA)
        BulkCalculoMedia.ItemUpdate("ValDsrComissao_CMedia", curAcumDSRComissao)
        BulkCalculoMedia.ItemUpdate("ValDsrTarefa_CMedia", curAcumDSRTarefa)
        BulkCalculoMedia.ItemUpdateFilter("NumCapRH_CMedia", lngNumCapRH)
        BulkCalculoMedia.ItemUpdateFilter("DataFolha_CMedia", strDataFolha)
        BulkCalculoMedia.SaveRowUpdate()

    End Sub

End Class
