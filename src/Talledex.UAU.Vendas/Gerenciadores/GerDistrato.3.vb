' Copies the instalment rows saved for one sale history entry back into the live ContasReceber
' table. A ContasReceberHist reader is joined to VendaHist on the four sale keys and filtered to
' one empresa, obra, sale number and history number. It then walks the result set row by row. Each
' row's non-null columns are copied into a fresh ContasReceberInfo, which ContasReceber.Insert
' writes. The single method keeps no state between calls, so callers can run it once per history
' entry they want to restore.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.ContratosVendas
Imports Talledex.UAU.Fiscal.Lcto
Imports Talledex.UAU.Vendas.ContratosVendas.Estruturas
Imports Talledex.UAU.Vendas.ContratosVendas.Repositorio.ContratoEstruturas
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Helpers
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Vendas.ContratosVendas.Helpers


Namespace Gerenciadores
    Partial Public Class GerDistrato


#Region "Metodos Privados"


#End Region

        ''' <summary>
        ''' Takes the key of one sale (Empresa, Obra, NumeroVenda) plus the history number that
        ''' picks which saved snapshot to use. Every matching history row becomes one new
        ''' ContasReceber row. If nothing matches, the loop body never runs and nothing is inserted.
        ''' Existing ContasReceber rows are not read or deleted here, so calling it twice for the
        ''' same snapshot issues the inserts twice.
        ''' </summary>
        Private Sub RestaurarContasReceberDoHistorico(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer, ByVal NumeroHistorico As Integer)

            ' Supplies the joins, filters and loaded result set. Its DefaultView is both the
            ' end-of-set test and the source of each row's values.
            Dim bsHist As New ContasReceberHist
            ' Only a local alias for bsHist.DefaultView, reassigned on every pass, so the initial
            ' instance is never read.
            Dim rs As New UAUrecordset
            ' One ContasReceber object is reused for every Insert call in the loop.
            Dim CtsRec As New ContasReceber
            ' Replaced at the top of each pass; this first instance is never inserted.
            Dim info As New ContasReceberInfo

            ' The handler only rethrows, so any failure in the join, load or insert reaches the
            ' caller unchanged.
            Try
                With bsHist

                    ' An inner join keeps only history rows that have a matching VendaHist row. A
                    ' ContasReceberHist row with no VendaHist header is not restored.
                    .Joins.Add("VendaHist", JoinParameter.enumJoinType.Inner)
                    ' Each of these four lines links one key property of the history row to a
                    ' VendaHist column. Together, empresa, obra, sale number and history number
                    ' must all match.
                    .Joins("VendaHist").Empresa_prc.JoinColumn = "Empresa_vhist"
                    .Joins("VendaHist").Obra_Prc.JoinColumn = "Obra_vhist"
                    .Joins("VendaHist").NumVend_prc.JoinColumn = "NumVend_vhist"
                    .Joins("VendaHist").NumVhist_prc.JoinColumn = "Num_vhist"


                    ' The four filter values match the four join keys. They limit the load to the
                    ' snapshot named by the parameters.
                    .Where.Empresa_prc.Value = Empresa
                    .Where.Obra_Prc.Value = Obra
                    .Where.NumVend_prc.Value = NumeroVenda
                    .Where.NumVhist_prc.Value = NumeroHistorico
                    ' The "AND" argument means a row must satisfy all four filters at once, not
                    ' any one of them.
                    .Query.Load("AND")
                    ' The end-of-set test runs before the body. Each pass restores the current row
                    ' and then advances.
                    Do Until .DefaultView.EOF
                        ' A new instance for every row is needed because null columns are skipped
                        ' below. Reusing the previous object would carry an earlier row's value
                        ' into a field whose column is null in this row.
                        info = New ContasReceberInfo
                        ' rs points at the same view as .DefaultView, so its Fields always reflect
                        ' the row the cursor is on.
                        rs = .DefaultView
                        ' Every assignment follows the same rule: a DBNull column is skipped, and
                        ' the property keeps whatever value a new ContasReceberInfo starts with.
                        ' For example, a row with a null DataPror_Prc produces an info whose
                        ' DataPror_Prc was never set.
                        If Not IsDBNull(rs.Fields("NumParc_Prc").Value) Then info.NumParc_Prc = rs.Fields("NumParc_Prc").Value
                        If Not IsDBNull(rs.Fields("Tipo_Prc").Value) Then info.Tipo_Prc = rs.Fields("Tipo_Prc").Value
                        If Not IsDBNull(rs.Fields("NumParcGer_Prc").Value) Then info.NumParcGer_Prc = rs.Fields("NumParcGer_Prc").Value
                        ' The key columns are read from the history row, not taken from the
                        ' parameters. The filters at the top force them to equal Empresa, Obra and
                        ' NumeroVenda for every row returned.
                        If Not IsDBNull(rs.Fields("Empresa_Prc").Value) Then info.Empresa_prc = rs.Fields("Empresa_Prc").Value
                        If Not IsDBNull(rs.Fields("Obra_Prc").Value) Then info.Obra_Prc = rs.Fields("Obra_Prc").Value
                        If Not IsDBNull(rs.Fields("NumVend_Prc").Value) Then info.NumVend_prc = rs.Fields("NumVend_Prc").Value
                        If Not IsDBNull(rs.Fields("Data_Prc").Value) Then info.Data_Prc = rs.Fields("Data_Prc").Value
                        If Not IsDBNull(rs.Fields("Valor_Prc").Value) Then info.Valor_Prc = rs.Fields("Valor_Prc").Value
                        If Not IsDBNull(rs.Fields("Status_Prc").Value) Then info.Status_Prc = rs.Fields("Status_Prc").Value
                        If Not IsDBNull(rs.Fields("EmBanco_Prc").Value) Then info.EmBanco_Prc = rs.Fields("EmBanco_Prc").Value
                        If Not IsDBNull(rs.Fields("Origem_Prc").Value) Then info.Origem_Prc = rs.Fields("Origem_Prc").Value
                        If Not IsDBNull(rs.Fields("Cliente_Prc").Value) Then info.Cliente_Prc = rs.Fields("Cliente_Prc").Value
                        If Not IsDBNull(rs.Fields("DataPror_Prc").Value) Then info.DataPror_Prc = rs.Fields("DataPror_Prc").Value
                        If Not IsDBNull(rs.Fields("JurosParc_Prc").Value) Then info.JurosParc_Prc = rs.Fields("JurosParc_Prc").Value
                        If Not IsDBNull(rs.Fields("ComoParc_Prc").Value) Then info.ComoParc_Prc = rs.Fields("ComoParc_Prc").Value
                        If Not IsDBNull(rs.Fields("IdxReaj_Prc").Value) Then info.IdxReaj_Prc = rs.Fields("IdxReaj_Prc").Value
                        If Not IsDBNull(rs.Fields("AmortParc_Prc").Value) Then info.AmortParc_Prc = rs.Fields("AmortParc_Prc").Value
                        If Not IsDBNull(rs.Fields("BegEndParc_Prc").Value) Then info.BegEndParc_Prc = rs.Fields("BegEndParc_Prc").Value
                        If Not IsDBNull(rs.Fields("DtIdxParc_Prc").Value) Then info.DtIdxParc_Prc = rs.Fields("DtIdxParc_Prc").Value
                        If Not IsDBNull(rs.Fields("DtJurParc_Prc").Value) Then info.DtJurParc_Prc = rs.Fields("DtJurParc_Prc").Value
                        If Not IsDBNull(rs.Fields("Cap_Prc").Value) Then info.Cap_Prc = rs.Fields("Cap_Prc").Value
                        If Not IsDBNull(rs.Fields("TotParc_Prc").Value) Then info.TotParc_Prc = rs.Fields("TotParc_Prc").Value
                        ' Data_Prc, DataPror_Prc and DtParc_Prc are separate columns, each copied
                        ' only when not null. None of them is derived from another here.
                        If Not IsDBNull(rs.Fields("DtParc_Prc").Value) Then info.DtParc_Prc = rs.Fields("DtParc_Prc").Value
                        If Not IsDBNull(rs.Fields("ValorResiduo_Prc").Value) Then info.ValorResiduo_Prc = rs.Fields("ValorResiduo_Prc").Value
                        If Not IsDBNull(rs.Fields("GrupoIdx_Prc").Value) Then info.GrupoIdx_Prc = rs.Fields("GrupoIdx_Prc").Value
                        If Not IsDBNull(rs.Fields("GrupoParc_Prc").Value) Then info.GrupoParc_Prc = rs.Fields("GrupoParc_Prc").Value
                        If Not IsDBNull(rs.Fields("StatusCbr_Prc").Value) Then info.StatusCbr_Prc = rs.Fields("StatusCbr_Prc").Value
                        If Not IsDBNull(rs.Fields("CapCorrecaoAtr_Prc").Value) Then info.CapCorrecaoAtr_Prc = rs.Fields("CapCorrecaoAtr_Prc").Value
                        If Not IsDBNull(rs.Fields("CapJuros_Prc").Value) Then info.CapJuros_Prc = rs.Fields("CapJuros_Prc").Value
                        If Not IsDBNull(rs.Fields("CapCorrecao_Prc").Value) Then info.CapCorrecao_Prc = rs.Fields("CapCorrecao_Prc").Value
                        If Not IsDBNull(rs.Fields("CapMulta_Prc").Value) Then info.CapMulta_Prc = rs.Fields("CapMulta_Prc").Value
                        If Not IsDBNull(rs.Fields("CapJurosAtr_Prc").Value) Then info.CapJurosAtr_Prc = rs.Fields("CapJurosAtr_Prc").Value
                        If Not IsDBNull(rs.Fields("CapAcrescimo_Prc").Value) Then info.CapAcrescimo_Prc = rs.Fields("CapAcrescimo_Prc").Value
                        If Not IsDBNull(rs.Fields("CapDesconto_Prc").Value) Then info.CapDesconto_Prc = rs.Fields("CapDesconto_Prc").Value
                        If Not IsDBNull(rs.Fields("Anexos_Prc").Value) Then info.Anexos_Prc = rs.Fields("Anexos_Prc").Value
                        If Not IsDBNull(rs.Fields("CapDescontoAntec_Prc").Value) Then info.CapDescontoAntec_Prc = rs.Fields("CapDescontoAntec_Prc").Value
                        ' From this line on, several properties end in lower-case "_prc" while the
                        ' column names end in "_Prc". The field lookup uses the column spelling
                        ' exactly as written in each line.
                        If Not IsDBNull(rs.Fields("CapTaxaBol_Prc").Value) Then info.CapTaxaBol_prc = rs.Fields("CapTaxaBol_Prc").Value
                        If Not IsDBNull(rs.Fields("ValorTaxaBol_Prc").Value) Then info.ValorTaxaBol_prc = rs.Fields("ValorTaxaBol_Prc").Value
                        If Not IsDBNull(rs.Fields("NumCtp_Prc").Value) Then info.NumCtp_prc = rs.Fields("NumCtp_Prc").Value
                        If Not IsDBNull(rs.Fields("OrigemCusta_Prc").Value) Then info.OrigemCusta_prc = rs.Fields("OrigemCusta_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarMulta_Prc").Value) Then info.CobrarMulta_prc = rs.Fields("CobrarMulta_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarJurosAtr_Prc").Value) Then info.CobrarJurosAtr_prc = rs.Fields("CobrarJurosAtr_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarTxAdm_Prc").Value) Then info.CobrarTxAdm_prc = rs.Fields("CobrarTxAdm_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarImposto_Prc").Value) Then info.CobrarImposto_prc = rs.Fields("CobrarImposto_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarCorrecao_Prc").Value) Then info.CobrarCorrecao_prc = rs.Fields("CobrarCorrecao_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarCPMF_Prc").Value) Then info.CobrarCPMF_prc = rs.Fields("CobrarCPMF_Prc").Value
                        If Not IsDBNull(rs.Fields("RepassarLocador_Prc").Value) Then info.RepassarLocador_prc = rs.Fields("RepassarLocador_Prc").Value
                        If Not IsDBNull(rs.Fields("ValDescontoCusta_Prc").Value) Then info.ValDescontoCusta_prc = rs.Fields("ValDescontoCusta_Prc").Value
                        If Not IsDBNull(rs.Fields("CapDescontoCusta_Prc").Value) Then info.CapDescontoCusta_prc = rs.Fields("CapDescontoCusta_Prc").Value
                        If Not IsDBNull(rs.Fields("ValDescontoImposto_Prc").Value) Then info.ValDescontoImposto_prc = rs.Fields("ValDescontoImposto_Prc").Value
                        If Not IsDBNull(rs.Fields("TotParcGrupo_Prc").Value) Then info.TotParcGrupo_prc = rs.Fields("TotParcGrupo_Prc").Value
                        If Not IsDBNull(rs.Fields("DataCad_Prc").Value) Then info.DataCad_Prc = rs.Fields("DataCad_Prc").Value
                        If Not IsDBNull(rs.Fields("DtJurosComJuros_Prc").Value) Then info.DtJurosComJuros_Prc = rs.Fields("DtJurosComJuros_Prc").Value
                        If Not IsDBNull(rs.Fields("Obs_Prc").Value) Then info.Obs_Prc = rs.Fields("Obs_Prc").Value
                        If Not IsDBNull(rs.Fields("DataIniPeriodoAluguel_Prc").Value) Then info.DataIniPeriodoAluguel_prc = rs.Fields("DataIniPeriodoAluguel_Prc").Value
                        If Not IsDBNull(rs.Fields("CapRepasse_Prc").Value) Then info.CapRepasse_Prc = rs.Fields("CapRepasse_Prc").Value
                        If Not IsDBNull(rs.Fields("NumeroBanco_Prc").Value) Then info.NumeroBanco_prc = rs.Fields("NumeroBanco_Prc").Value
                        If Not IsDBNull(rs.Fields("ContaBanco_Prc").Value) Then info.ContaBanco_prc = rs.Fields("ContaBanco_Prc").Value
                        If Not IsDBNull(rs.Fields("NumPcb_Prc").Value) Then info.NumPcb_prc = rs.Fields("NumPcb_Prc").Value
                        If Not IsDBNull(rs.Fields("DataSegJuros_Prc").Value) Then info.DataSegJuros_prc = rs.Fields("DataSegJuros_Prc").Value
                        If Not IsDBNull(rs.Fields("PorcSegJuros_Prc").Value) Then info.PorcSegJuros_prc = rs.Fields("PorcSegJuros_Prc").Value
                        If Not IsDBNull(rs.Fields("CarenciaAtraso_Prc").Value) Then info.CarenciaAtraso_prc = rs.Fields("CarenciaAtraso_Prc").Value
                        If Not IsDBNull(rs.Fields("CarenciaAtrasoCorrecao_Prc").Value) Then info.CarenciaAtrasoCorrecao_prc = rs.Fields("CarenciaAtrasoCorrecao_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarJurosProRata_Prc").Value) Then info.CobrarJurosProRata_prc = rs.Fields("CobrarJurosProRata_Prc").Value
                        If Not IsDBNull(rs.Fields("TipoSeguro_Prc").Value) Then info.TipoSeguro_prc = rs.Fields("TipoSeguro_Prc").Value
                        If Not IsDBNull(rs.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value) Then info.CobrarJurosProRataPrimeiroMes_prc = rs.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value
                        If Not IsDBNull(rs.Fields("CapDescontoCondicional_Prc").Value) Then info.CapDescontoCondicional_prc = rs.Fields("CapDescontoCondicional_Prc").Value
                        ' This column name is spelled with a lower-case "_prc" suffix, unlike the
                        ' others. Any rename of the history column must keep this string in step.
                        If Not IsDBNull(rs.Fields("NumMdrPreferencial_prc").Value) Then info.NumMdrPreferencial_prc = rs.Fields("NumMdrPreferencial_prc").Value
                        ' Each row is inserted as soon as it is built, one call per row. If an
                        ' insert fails partway, earlier rows from this loop are not undone by this
                        ' method.
                        CtsRec.Insert(info)
                        ' Advancing the cursor is what lets the loop reach EOF. Removing it would
                        ' re-insert the same row forever.
                        .MoveNext()
                    Loop
                End With
            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact,
                ' instead of starting a new trace here.
                Throw
            End Try

        End Sub


    End Class
End Namespace
