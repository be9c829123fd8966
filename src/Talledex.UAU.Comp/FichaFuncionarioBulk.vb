' Queues FichaFunc inserts and deletes, plus the CapacitacaoRH and CapRHContratoTrabalho updates
' tied to deleting occurrence type 31, in three UAUMultiValuesBD buffers on the UAUADODBUtil.Cnuau
' connection. Each row is built by an AddNewRow call, then Item calls, then a SaveRow call, and
' nothing reaches the database until ExecuteCommands runs.
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.BulkSqlUAU
Imports Talledex.UAU.DAL

Public Class FichaFuncionarioBulk

    Const TableFichaFunc As String = "FichaFunc"
    Const TableCapacitacaoRH As String = "CapacitacaoRH"
    Const TableCapRHContratoTrabalho As String = "CapRHContratoTrabalho"

    ''' <summary>
    ''' One buffer per table and per instance, so commands queued by one executor are never flushed
    ''' by another.
    ''' </summary>
    Private BulkFichaFunc As UAUMultiValuesBD = New UAUMultiValuesBD(TableFichaFunc, UAUADODBUtil.Cnuau, Nothing)
    Private BulkCapacitacaoRH As UAUMultiValuesBD = New UAUMultiValuesBD(TableCapacitacaoRH, UAUADODBUtil.Cnuau, Nothing)
    Private BulkCapRHContratoTrabalho As UAUMultiValuesBD = New UAUMultiValuesBD(TableCapRHContratoTrabalho, UAUADODBUtil.Cnuau, Nothing)


    ''' <summary>
    ''' Null or empty text and a default DateTime are stored as DBNull, and DataCad_FFunc takes the
    ''' time the row is queued, not the time it is flushed.
    ''' </summary>
    Public Sub Inserir(ByVal lngNumeroRH As Integer, ByVal lngNumFicha As Integer, ByVal strData As DateTime, ByVal intNumToc As Integer, ByVal UsrLogin As String, ByVal strObs As String, ByVal strDataTerminoSusp As String, ByVal bytOcorrSefip As Byte, ByVal strObservacao As String, ByVal bytOcorrenciaCAGEDRAIS As Byte)

        BulkFichaFunc.AddNewRowInsert()

        BulkFichaFunc.ItemInsert("NumCapRH_FFunc", lngNumeroRH)
        'incluído para que seja capturado o número da ficha do funcionário selecionado, e não o gerado por esta rotina,
        'utilizando pelas rotinas de rescisão complementar, reintegração e afastado
        BulkFichaFunc.ItemInsert("Num_FFunc", lngNumFicha)
        If strData = Nothing Then
            BulkFichaFunc.ItemInsert("DataOcorr_FFunc", DBNull.Value)
        Else
            BulkFichaFunc.ItemInsert("DataOcorr_FFunc", strData)
        End If
        BulkFichaFunc.ItemInsert("NumTOc_FFunc", intNumToc)
        BulkFichaFunc.ItemInsert("DataCad_FFunc", Date.Now)
        BulkFichaFunc.ItemInsert("UsrCad_FFunc", UsrLogin)
        If String.IsNullOrEmpty(strObs) Then
            BulkFichaFunc.ItemInsert("Descricao_FFunc", DBNull.Value)
        Else
            BulkFichaFunc.ItemInsert("Descricao_FFunc", strObs)
        End If

        'campos inseridos pela reforma trabalhista: Data + Observações
        If String.IsNullOrEmpty(strDataTerminoSusp) Then
            BulkFichaFunc.ItemInsert("DataTermOcorr_FFunc", DBNull.Value)
        Else
            ' Quotes are stripped before parsing, and only the year, month and day are kept, so
            ' any time part is dropped; text that doesn't parse becomes DBNull.
            strDataTerminoSusp = strDataTerminoSusp.Replace("'", "")
            If Not IsDate(strDataTerminoSusp) Then
                BulkFichaFunc.ItemInsert("DataTermOcorr_FFunc", DBNull.Value)
            Else
                Dim dtTermino As Date = CDate(strDataTerminoSusp)
                BulkFichaFunc.ItemInsert("DataTermOcorr_FFunc", New Date(dtTermino.Year, dtTermino.Month, dtTermino.Day))
            End If
        End If
        BulkFichaFunc.ItemInsert("Sefip_Ffunc", bytOcorrSefip)
        If String.IsNullOrEmpty(strObservacao) Then
            BulkFichaFunc.ItemInsert("Observacao_FFunc", DBNull.Value)
        Else
            BulkFichaFunc.ItemInsert("Observacao_FFunc", strObservacao)
        End If
        BulkFichaFunc.ItemInsert("CAGEDRAIS_FFunc", bytOcorrenciaCAGEDRAIS)

        BulkFichaFunc.SaveRowInsert()
    End Sub

    ''' <summary>
    ''' Flushes FichaFunc first, then CapacitacaoRH, then CapRHContratoTrabalho, each in insert,
    ''' update, delete order.
    ''' </summary>
    Public Sub ExecuteCommands()
        BulkFichaFunc.ExecuteBD(UAUBDOrder.InsertUpdateDelete)
        BulkCapacitacaoRH.ExecuteBD(UAUBDOrder.InsertUpdateDelete)
        BulkCapRHContratoTrabalho.ExecuteBD(UAUBDOrder.InsertUpdateDelete)
    End Sub

    ''' <summary>
    ''' Deletes by employee, occurrence type and ficha number; the date is added to the filter only
    ''' when it parses, otherwise every matching date goes.
    ''' </summary>
    Public Sub Excluir(ByVal lngNumeroRH As Integer, ByVal intNumToc As Integer, ByVal lngNumFicha As Integer, ByVal strData As String)

        BulkFichaFunc.AddNewRowDelete()

        BulkFichaFunc.ItemDeleteFilter("NumCapRH_FFunc", lngNumeroRH)
        BulkFichaFunc.ItemDeleteFilter("NumTOc_FFunc", intNumToc)
        BulkFichaFunc.ItemDeleteFilter("Num_FFunc", lngNumFicha)

        If Not String.IsNullOrEmpty(strData) AndAlso IsDate(strData) Then
            BulkFichaFunc.ItemDeleteFilter("DataOcorr_FFunc", strData)
        End If

        BulkFichaFunc.SaveRowDelete()

        '' no caso da ficha ser 31
        If intNumToc = 31 Then

            ' Deleting type 31 also clears the dismissal date, sets the situation code to 0 and
            ' clears MtvDesligTSV_CapRhCT; these updates are queued after the delete and flushed
            ' after it.
            BulkCapacitacaoRH.AddNewRowUpdate()
            BulkCapacitacaoRH.ItemUpdate("DtDemissao_CapRH", DBNull.Value) 'Envia valor nulo
            BulkCapacitacaoRH.ItemUpdate("CodSitF_CapRH", 0) 'Coloca situação 'ativo' do funcionário
            BulkCapacitacaoRH.ItemUpdateFilter("Num_CapRH", lngNumeroRH)
            BulkCapacitacaoRH.SaveRowUpdate()

            BulkCapRHContratoTrabalho.AddNewRowUpdate()
            BulkCapRHContratoTrabalho.ItemUpdate("MtvDesligTSV_CapRhCT", DBNull.Value)
            BulkCapRHContratoTrabalho.ItemUpdateFilter("NumCapRH_CapRhCT", lngNumeroRH)
            BulkCapRHContratoTrabalho.SaveRowUpdate()
        End If

    End Sub

End Class
