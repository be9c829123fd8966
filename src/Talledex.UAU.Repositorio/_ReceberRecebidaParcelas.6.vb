' Partial data-access entity built on SqlClientEntity. It names Num_rrc as both the single key
' column and the identity column, and it feeds the ordered list of parameter definitions into an
' ADO command. It also moves the base cursor to a row position and creates the join proxy once,
' then attaches it to the Query. Its required-field check gathers every missing field into one
' exception. Item relies on the base class's RowCount, Rewind and MoveNext, so its result is
' always counted from the first row.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery



Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity
    
    
    ''' <summary>
    ''' Appends each predefined parameter to the command in a fixed sequence, with the data columns
    ''' first and the key Num_rrc last. The command receives its parameters in this order, so
    ''' adding, removing or moving one here must be matched wherever the command text expects them.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_prc)
        cmd.Parameters.Append(Parameters.Obra_Prc)
        cmd.Parameters.Append(Parameters.NumVend_prc)
        cmd.Parameters.Append(Parameters.ValorCorrecao_prcVenda)
        cmd.Parameters.Append(Parameters.ValorCorrecaoAtr_prcVenda)
        cmd.Parameters.Append(Parameters.ValorJurosParc_prcVenda)
        cmd.Parameters.Append(Parameters.ValorMulta_prcVenda)
        cmd.Parameters.Append(Parameters.ValorJuros_prcVenda)
        cmd.Parameters.Append(Parameters.ValorAcres_prcVenda)
        cmd.Parameters.Append(Parameters.ValorDesconto_prcVenda)
        cmd.Parameters.Append(Parameters.VlrDescAdiant_prcVenda)
        cmd.Parameters.Append(Parameters.ValDescontoCusta_prc)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_prc)
        cmd.Parameters.Append(Parameters.VlCorrecaoEmb_prcVenda)
        cmd.Parameters.Append(Parameters.ValorResiduo_Prc)
        cmd.Parameters.Append(Parameters.Valor_PrcVenda)
        cmd.Parameters.Append(Parameters.Tipo_Prc)
        cmd.Parameters.Append(Parameters.NumParc_prc)
        cmd.Parameters.Append(Parameters.NumParcGer_prc)
        cmd.Parameters.Append(Parameters.IdxReaj_Prc)
        cmd.Parameters.Append(Parameters.Multa_ven)
        cmd.Parameters.Append(Parameters.MultaFracionada_ven)
        cmd.Parameters.Append(Parameters.Juros_ven)
        cmd.Parameters.Append(Parameters.ComoParc_Prc)
        cmd.Parameters.Append(Parameters.TotParc_Prc)
        cmd.Parameters.Append(Parameters.ValorTaxaBol_Prc)
        cmd.Parameters.Append(Parameters.JurosParc_Prc)
        cmd.Parameters.Append(Parameters.AmortParc_Prc)
        cmd.Parameters.Append(Parameters.GrupoIdx_Prc)
        cmd.Parameters.Append(Parameters.Data_Prc)
        cmd.Parameters.Append(Parameters.DataCad_ven)
        cmd.Parameters.Append(Parameters.Data_ven)
        cmd.Parameters.Append(Parameters.DataCancel_ven)
        cmd.Parameters.Append(Parameters.DataCessao_ven)
        cmd.Parameters.Append(Parameters.DtIdxParc_Prc)
        cmd.Parameters.Append(Parameters.DtJurParc_Prc)
        cmd.Parameters.Append(Parameters.DataPror_prc)
        cmd.Parameters.Append(Parameters.DtParc_Prc)
        cmd.Parameters.Append(Parameters.BegEndParc_Prc)
        cmd.Parameters.Append(Parameters.CobrarMulta_prc)
        cmd.Parameters.Append(Parameters.CobrarCorrecao_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosAtr_prc)
        cmd.Parameters.Append(Parameters.ValPrincipalReal_PrcVenda)
        cmd.Parameters.Append(Parameters.ValJurosReal_PrcVenda)
        cmd.Parameters.Append(Parameters.Cliente_Prc)
        cmd.Parameters.Append(Parameters.NomeCliente_ven)
        cmd.Parameters.Append(Parameters.Calculado_ven)
        cmd.Parameters.Append(Parameters.TIPO_ven)
        cmd.Parameters.Append(Parameters.Cap_Prc)
        cmd.Parameters.Append(Parameters.CapCorrecaoAtr_Prc)
        cmd.Parameters.Append(Parameters.CapJuros_Prc)
        cmd.Parameters.Append(Parameters.CapCorrecao_Prc)
        cmd.Parameters.Append(Parameters.CapMulta_Prc)
        cmd.Parameters.Append(Parameters.CapJurosAtr_Prc)
        cmd.Parameters.Append(Parameters.CapAcrescimo_Prc)
        cmd.Parameters.Append(Parameters.CapDesconto_Prc)
        cmd.Parameters.Append(Parameters.CapDescontoAntec_Prc)
        cmd.Parameters.Append(Parameters.CapTaxaBol_prc)
        cmd.Parameters.Append(Parameters.CapDescontoCusta_prc)
        cmd.Parameters.Append(Parameters.ObraFiscal_Ven)
        cmd.Parameters.Append(Parameters.ValorTot_Ven)
        cmd.Parameters.Append(Parameters.VlrVendLiq_Ven)
        cmd.Parameters.Append(Parameters.ValorDeposito_Venda)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_ven)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_ven)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_ven)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_ven)
        cmd.Parameters.Append(Parameters.CapRepasse_Prc)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_ven)
        cmd.Parameters.Append(Parameters.Data_Dep)
        cmd.Parameters.Append(Parameters.SPEDPisCofins_ven)
        cmd.Parameters.Append(Parameters.ValProvisaoCurto_Ven)
        cmd.Parameters.Append(Parameters.ValProvisaoLongo_Ven)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_ven)
        cmd.Parameters.Append(Parameters.VlrPrincipal_PrcVenda)
        cmd.Parameters.Append(Parameters.PorcSegJuros_prc)
        cmd.Parameters.Append(Parameters.DataSegJuros_prc)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_prc)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosProRata_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_prc)
        cmd.Parameters.Append(Parameters.StatusVenda_ven)
        cmd.Parameters.Append(Parameters.JurosAnual_ven)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_ven)
        cmd.Parameters.Append(Parameters.ParcelaReceberExcluidaVendaCancelada_prc)
        cmd.Parameters.Append(Parameters.VlrDistDescAntecipAVP)
        cmd.Parameters.Append(Parameters.DataProrrogacao_Prc)
        cmd.Parameters.Append(Parameters.NumCtp_Prc)
        cmd.Parameters.Append(Parameters.DataCad_Prc)
        cmd.Parameters.Append(Parameters.DataIniPeriodoAluguel_Prc)
        cmd.Parameters.Append(Parameters.FechouVenda_prc)
        cmd.Parameters.Append(Parameters.DataCadastro_prc)
        cmd.Parameters.Append(Parameters.DataVisao_prc)
        cmd.Parameters.Append(Parameters.Num_rrc)
    End Sub
    
    ''' <summary>
    ''' The key is one column, and it is the same column that GetIdentityField reports, so the
    ''' record's key value is the identity value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_rrc"}
    End Function
    
    Protected Overrides Function GetIdentityField() As String
        Return "Num_rrc"
    End Function
    
    ''' <summary>
    ''' Positions are zero-based and counted from the first row. Index 3 rewinds, then the loop runs
    ''' for i = 0, 1 and 2, so three MoveNext calls land on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past the row count rewinds and then steps RowCount - 1 times,
        ' which leaves the cursor on the last row.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()

            ' With RowCount 5 this runs for i = 0 to 3, which is four moves from the first row.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        Else
            MyBase.Rewind()

            ' Runs exactly Index times. The earlier branches guarantee that 1 <= Index <= RowCount
            ' - 1, so the cursor never steps past the last row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If
    End Sub
    
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is built on first access only. SetJoins is called just that once, so every
            ' later caller gets the same instance that the Query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property
    
    '''<summary>
    '''Valida a larguras das colunas da tabela/view
    '''</summary>
    '''<param name="objReceberRecebidaParcelasInfo">Instância de ReceberRecebidaParcelasInfo com os dados a serem validados.</param>
    Private Sub ValidaDados(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo)
        ' Any exception from the not-null check, including ExceptionValoresInvalidos, passes to
        ' the caller unchanged, because a bare Throw keeps the original stack trace.
        Try
            Me.ValidaDadosNotNull(objReceberRecebidaParcelasInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub
    
    '''<summary>
    '''Valida o DELETE
    '''</summary>
    '''<param name="Num_rrc">Valor do campo Num_rrc que será pesquisado na exclusão.</param>
    Private Sub ValidaDELETE(ByVal Num_rrc As Long)
    End Sub

    ''' <summary>
    ''' Checks every required field before failing, so one exception lists all missing fields
    ''' instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo)
        ' Each missing field adds its name plus a comma. For example, a missing Obra_Prc and
        ' DataVisao_prc give "Obra_Prc,DataVisao_prc,", and the trailing comma is kept.
        Dim message1 As String = ""
        Try
            ' For the string fields, Nothing counts as missing. An empty string is not tested, so
            ' it passes.
            If (objReceberRecebidaParcelasInfo.Obra_Prc Is Nothing) Then
                message1 = (message1 + "Obra_Prc,")
            End If
            If (objReceberRecebidaParcelasInfo.NomeCliente_ven Is Nothing) Then
                message1 = (message1 + "NomeCliente_ven,")
            End If
            ' For the date fields, a value equal to the DateTime converted from this midnight
            ' string counts as unset. Any other date, whatever its time of day, passes.
            If (objReceberRecebidaParcelasInfo.DataCadastro_prc = CType("#12:00:00 AM#",DateTime)) Then
                message1 = (message1 + "DataCadastro_prc,")
            End If
            If (objReceberRecebidaParcelasInfo.DataVisao_prc = CType("#12:00:00 AM#",DateTime)) Then
                message1 = (message1 + "DataVisao_prc,")
            End If
            ' An empty message means no field was flagged, and the method returns normally.
            If (message1 <> "") Then
                ' The first argument is an empty string, and the comma-separated list of field
                ' names goes in the second.
                Throw New ExceptionValoresInvalidos("",message1)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
