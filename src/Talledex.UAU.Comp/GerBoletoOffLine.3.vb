' Collects the receivable installments that also appear in the VwRecebAutoTempNovo view and turns
' each one into a ContasReceberXML object for export. The single function builds the SQL text,
' runs it through SqlClientEntity as an ADO recordset, and walks that recordset forward. For each
' row it copies the columns into a new object, replacing database nulls with defaults, and adds
' the object to a list that it returns. Each call creates its own query, recordset and list, so
' nothing carries over from one call to the next.
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Returns one ContasReceberXML per distinct matching ContasReceber row. If no rows match, the
    ''' list is empty, never Nothing.
    ''' </summary>
    Private Function ConsultarContasReceberExportar() As Generic.List(Of ContasReceberXML)

        ' This first instance is discarded, because the loop assigns a fresh object before reading
        ' any row.
        Dim registro As New ContasReceberXML
        Dim registros As New Generic.List(Of ContasReceberXML)
        Dim textoSQL As New StringBuilder
        Dim tabela As New Recordset
        Dim dal As New SqlClientEntity

        Try
            With textoSQL
                ' The view can hold several rows for one installment, and each of them would
                ' repeat that installment through the join. DISTINCT over only the ContasReceber
                ' columns merges those repeats, so each installment is exported once.
                .Append("SELECT DISTINCT ContasReceber.* ")
                .Append("FROM ContasReceber ")
                ' The inner join on all six key parts (company, Obra, sale number, type,
                ' installment number and general installment number) keeps only installments that
                ' have a row in the view. Installments without one are never exported.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Empresa_prc = Empresa_rea ")
                .Append("AND Obra_Prc = ObraPrc_Rea ")
                .Append("AND NumVend_prc = NumVendPrc_Rea ")
                .Append("AND Tipo_Prc = TipoPrc_Rea ")
                .Append("AND NumParc_Prc = NumParcPrc_Rea ")
                .Append("AND NumParcGer_Prc = NumParcGerPrc_Rea ")
            End With

            dal.QuerySource = textoSQL.ToString
            ' The query takes no parameters, so the built text is run directly as an ADO text
            ' command.
            tabela = dal.LoadSqlRecordset(textoSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

            ' If the result is empty, EOF is already true here and the loop body never runs.
            ' Without the MoveNext at the bottom of the loop, this condition would never change
            ' and the loop would not end.
            Do While Not tabela.EOF
                ' A new object is needed on every pass. Reusing one would fill the list with
                ' references to a single object holding the values of the last row.
                registro = New ContasReceberXML
                ' These key columns are read without a null check. A NULL key cannot satisfy the
                ' equality join, so every returned row has a value in each of them.
                registro.NumeroParcela = tabela.Fields("NumParc_Prc").Value
                registro.Tipo = tabela.Fields("Tipo_Prc").Value
                registro.NumeroParcelaGeral = tabela.Fields("NumParcGer_Prc").Value
                registro.Empresa = tabela.Fields("Empresa_prc").Value
                registro.Obra = tabela.Fields("Obra_Prc").Value
                registro.NumeroVenda = tabela.Fields("NumVend_prc").Value
                ' A DBNull value becomes Nothing for dates, status and similar fields, 0 for
                ' numeric fields and String.Empty for text fields. For example, a NULL Valor_Prc
                ' gives Valor = 0, and a NULL ComoParc_Prc gives "". IIf returns Object, so each
                ' result is converted to the type of its property on assignment.
                registro.Data = IIf(IsDBNull(tabela.Fields("Data_Prc").Value), Nothing, tabela.Fields("Data_Prc").Value)
                registro.Valor = IIf(IsDBNull(tabela.Fields("Valor_Prc").Value), 0, tabela.Fields("Valor_Prc").Value)
                registro.Status = IIf(IsDBNull(tabela.Fields("Status_Prc").Value), Nothing, tabela.Fields("Status_Prc").Value)
                registro.EmBanco = IIf(IsDBNull(tabela.Fields("EmBanco_Prc").Value), Nothing, tabela.Fields("EmBanco_Prc").Value)
                registro.Origem = IIf(IsDBNull(tabela.Fields("Origem_Prc").Value), 0, tabela.Fields("Origem_Prc").Value)
                registro.Cliente = IIf(IsDBNull(tabela.Fields("Cliente_Prc").Value), 0, tabela.Fields("Cliente_Prc").Value)
                registro.DataPror = IIf(IsDBNull(tabela.Fields("DataPror_Prc").Value), Nothing, tabela.Fields("DataPror_Prc").Value)
                registro.JurosParc = IIf(IsDBNull(tabela.Fields("JurosParc_Prc").Value), 0, tabela.Fields("JurosParc_Prc").Value)
                registro.ComoParc = IIf(IsDBNull(tabela.Fields("ComoParc_Prc").Value), String.Empty, tabela.Fields("ComoParc_Prc").Value)
                registro.IdxReajuste = IIf(IsDBNull(tabela.Fields("IdxReaj_Prc").Value), String.Empty, tabela.Fields("IdxReaj_Prc").Value)
                registro.AmortParc = IIf(IsDBNull(tabela.Fields("AmortParc_Prc").Value), Nothing, tabela.Fields("AmortParc_Prc").Value)
                registro.BegEndParc = IIf(IsDBNull(tabela.Fields("BegEndParc_Prc").Value), Nothing, tabela.Fields("BegEndParc_Prc").Value)
                registro.DataIdxParc = IIf(IsDBNull(tabela.Fields("DtIdxParc_Prc").Value), Nothing, tabela.Fields("DtIdxParc_Prc").Value)
                registro.DataJurParc = IIf(IsDBNull(tabela.Fields("DtJurParc_Prc").Value), Nothing, tabela.Fields("DtJurParc_Prc").Value)
                registro.Cap = IIf(IsDBNull(tabela.Fields("Cap_Prc").Value), String.Empty, tabela.Fields("Cap_Prc").Value)
                registro.TotalParc = IIf(IsDBNull(tabela.Fields("TotParc_Prc").Value), 0, tabela.Fields("TotParc_Prc").Value)
                registro.DataParc = IIf(IsDBNull(tabela.Fields("DtParc_Prc").Value), Nothing, tabela.Fields("DtParc_Prc").Value)
                registro.ValorResiduo = IIf(IsDBNull(tabela.Fields("ValorResiduo_Prc").Value), 0, tabela.Fields("ValorResiduo_Prc").Value)
                ' Fields assigned without IIf take the raw column value directly, with no
                ' substitution for DBNull.
                registro.GrupoIdx = tabela.Fields("GrupoIdx_Prc").Value
                registro.GrupoParc = tabela.Fields("GrupoParc_Prc").Value
                registro.StatusCbr = IIf(IsDBNull(tabela.Fields("StatusCbr_Prc").Value), String.Empty, tabela.Fields("StatusCbr_Prc").Value)
                registro.CapCorrecaoAtraso = tabela.Fields("CapCorrecaoAtr_Prc").Value
                registro.CapJuros = tabela.Fields("CapJuros_Prc").Value
                registro.CapCorrecao = tabela.Fields("CapCorrecao_Prc").Value
                registro.CapMulta = tabela.Fields("CapMulta_Prc").Value
                registro.CapJurosAtraso = tabela.Fields("CapJurosAtr_Prc").Value
                registro.CapAcrescimo = tabela.Fields("CapAcrescimo_Prc").Value
                registro.CapDesconto = tabela.Fields("CapDesconto_Prc").Value
                registro.Anexos = IIf(IsDBNull(tabela.Fields("Anexos_Prc").Value), Nothing, tabela.Fields("Anexos_Prc").Value)
                registro.CapDescontoAntecipacao = tabela.Fields("CapDescontoAntec_Prc").Value
                registro.CapTaxaBoleto = IIf(IsDBNull(tabela.Fields("CapTaxaBol_prc").Value), String.Empty, tabela.Fields("CapTaxaBol_prc").Value)
                registro.ValorTaxaBoleto = tabela.Fields("ValorTaxaBol_prc").Value
                registro.NumeroCtp = IIf(IsDBNull(tabela.Fields("NumCtp_prc").Value), 0, tabela.Fields("NumCtp_prc").Value)
                registro.OrigemCusta = IIf(IsDBNull(tabela.Fields("OrigemCusta_prc").Value), Nothing, tabela.Fields("OrigemCusta_prc").Value)
                registro.CobrarMulta = tabela.Fields("CobrarMulta_prc").Value
                registro.CobrarJurosAtraso = tabela.Fields("CobrarJurosAtr_prc").Value
                registro.CobrarTaxaAdministracao = tabela.Fields("CobrarTxAdm_prc").Value
                registro.CobrarImposto = tabela.Fields("CobrarImposto_prc").Value
                registro.CobrarCorrecao = tabela.Fields("CobrarCorrecao_prc").Value
                registro.CobrarCPMF = tabela.Fields("CobrarCPMF_prc").Value
                registro.RepassarLocador = tabela.Fields("RepassarLocador_prc").Value
                registro.ValorDescontoCusta = tabela.Fields("ValDescontoCusta_prc").Value
                registro.CapDescontoCusta = tabela.Fields("CapDescontoCusta_prc").Value
                registro.ValorDescontoImposto = tabela.Fields("ValDescontoImposto_prc").Value
                registro.TotalParcGrupo = tabela.Fields("TotParcGrupo_prc").Value
                registro.DataCad = tabela.Fields("DataCad_Prc").Value
                registro.DtJurosComJuros = tabela.Fields("DtJurosComJuros_Prc").Value
                registro.Obs = IIf(IsDBNull(tabela.Fields("Obs_Prc").Value), String.Empty, tabela.Fields("Obs_Prc").Value)
                registro.DataIniPeriodoAluguel = IIf(IsDBNull(tabela.Fields("DataIniPeriodoAluguel_prc").Value), Nothing, tabela.Fields("DataIniPeriodoAluguel_prc").Value)
                registro.CapRepasse = tabela.Fields("CapRepasse_Prc").Value
                registro.NumeroBanco = IIf(IsDBNull(tabela.Fields("NumeroBanco_prc").Value), 0, tabela.Fields("NumeroBanco_prc").Value)
                registro.ContaBanco = IIf(IsDBNull(tabela.Fields("ContaBanco_prc").Value), String.Empty, tabela.Fields("ContaBanco_prc").Value)
                registro.NumeroPcb = IIf(IsDBNull(tabela.Fields("NumPcb_prc").Value), 0, tabela.Fields("NumPcb_prc").Value)
                registro.DataSegJuros = IIf(IsDBNull(tabela.Fields("DataSegJuros_prc").Value), Nothing, tabela.Fields("DataSegJuros_prc").Value)
                registro.PorcSegJuros = IIf(IsDBNull(tabela.Fields("PorcSegJuros_prc").Value), 0, tabela.Fields("PorcSegJuros_prc").Value)
                registro.CarenciaAtraso = tabela.Fields("CarenciaAtraso_prc").Value
                registro.CarenciaAtrasoCorrecao = tabela.Fields("CarenciaAtrasoCorrecao_prc").Value
                registro.CobrarJurosProRata = tabela.Fields("CobrarJurosProRata_prc").Value
                registro.TipoSeguro = IIf(IsDBNull(tabela.Fields("TipoSeguro_prc").Value), Nothing, tabela.Fields("TipoSeguro_prc").Value)
                registro.CobrarJurosProRataPrimeiroMes = tabela.Fields("CobrarJurosProRataPrimeiroMes_prc").Value
                registro.CapDescontoCondicional = tabela.Fields("CapDescontoCondicional_prc").Value
                ' The object is added before the cursor moves, so the list keeps the same order as
                ' the recordset. The query has no ORDER BY, so that order is whatever the database
                ' returns.
                registros.Add(registro)
                tabela.MoveNext()
            Loop

            Return registros

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. Callers
            ' therefore see database and conversion errors exactly as they were raised, with
            ' nothing added by this catch block.
            Throw
        End Try

    End Function

End Class
