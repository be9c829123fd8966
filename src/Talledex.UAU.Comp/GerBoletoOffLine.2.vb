' Reads rows from three SQL tables and turns each row into an export object: boletos linked to the
' receipts view, all standard collection settings, and the e-mail templates not tied to a company.
' Each function builds a fixed SQL text and loads it into an ADODB Recordset through
' SqlClientEntity. It then walks the rows with EOF and MoveNext, creating one new object per row
' and adding it to a list it returns. The functions share no state and need no call order; any
' exception is rethrown unchanged.
Imports System.Text
Imports System.Windows.Forms
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UauEntity
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline
Imports Talledex.UAU.Comp.ClassesXML.ParametrosBoletoXML
Imports Talledex.UAU.Comp.ClassesXML.Boleto
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Dal.Contracts

Partial Public Class GerBoletoOffLine
    Implements IDisposable

    ''' <summary>
    ''' The inner join keeps only boletos whose SeuNum and Banco both match a row of
    ''' VwRecebAutoTempNovo. Since only Boleto columns are selected, DISTINCT collapses the repeats
    ''' a join produces, so a boleto matching two view rows is exported once.
    ''' </summary>
    Private Function ConsultarBoletoExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoXML)
        Dim boletoExp As New BoletoXML
        Dim colBoleto As New List(Of BoletoXML)
        Dim sql As New StringBuilder
        Dim rs As New Recordset
        Dim objSQL As New SqlClientEntity

        Try

            With sql
                .Append("SELECT DISTINCT Boleto.* ")
                .Append("FROM Boleto ")
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Boleto.SeuNum_Bol = SeuNum_Rea ")
                .Append("AND Boleto.Banco_Bol = Banco_Rea ")
            End With

            objSQL.QuerySource = sql.ToString
            rs = objSQL.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not rs.EOF

                ' A fresh object per row is needed because the list stores references; reusing one
                ' instance would leave every list entry showing the last row's values.
                boletoExp = New BoletoXML
                ' SeuNum, Banco, the emission and generation dates, NumArq, ClienteVen, DataVenc
                ' and BoletoParcial are copied with no DBNull check, unlike the other columns.
                boletoExp.SeuNumero = rs.Fields("SeuNum_Bol").Value

                boletoExp.Banco = rs.Fields("Banco_Bol").Value
                boletoExp.DataEmissao = rs.Fields("DataEmis_Bol").Value
                boletoExp.DataGeracao = rs.Fields("DataGera_Bol").Value
                boletoExp.NumeroArquivo = rs.Fields("NumArq_Bol").Value
                ' Nullable columns follow one pattern: NULL text becomes String.Empty, NULL
                ' amounts become 0, and NULL dates become Nothing. For example, a NULL
                ' ValDesconto_Bol yields ValorDesconto = 0. IIf evaluates both branches and
                ' returns Object, so the chosen value is converted when assigned.
                boletoExp.LocalPagamento = IIf(IsDBNull(rs.Fields("LocalPgto_Bol").Value), String.Empty, rs.Fields("LocalPgto_Bol").Value)
                boletoExp.NumeroDocumento = IIf(IsDBNull(rs.Fields("NumDoc_Bol").Value), String.Empty, rs.Fields("NumDoc_Bol").Value)
                boletoExp.Aceite = IIf(IsDBNull(rs.Fields("Aceite_Bol").Value), String.Empty, rs.Fields("Aceite_Bol").Value)
                boletoExp.Especie = IIf(IsDBNull(rs.Fields("Especie_Bol").Value), String.Empty, rs.Fields("Especie_Bol").Value)
                boletoExp.Carteira = IIf(IsDBNull(rs.Fields("Carteira_Bol").Value), String.Empty, rs.Fields("Carteira_Bol").Value)
                boletoExp.EspecieDocumento = IIf(IsDBNull(rs.Fields("EspecieDoc_Bol").Value), String.Empty, rs.Fields("EspecieDoc_Bol").Value)
                boletoExp.AgCodCed = IIf(IsDBNull(rs.Fields("AgCodCed_Bol").Value), String.Empty, rs.Fields("AgCodCed_Bol").Value)
                boletoExp.NossoNumero = IIf(IsDBNull(rs.Fields("NossoNum_Bol").Value), String.Empty, rs.Fields("NossoNum_Bol").Value)
                boletoExp.ValorDesconto = IIf(IsDBNull(rs.Fields("ValDesconto_Bol").Value), 0, rs.Fields("ValDesconto_Bol").Value)
                boletoExp.ValorDeducao = IIf(IsDBNull(rs.Fields("ValDeducao_Bol").Value), 0, rs.Fields("ValDeducao_Bol").Value)
                boletoExp.ValorMoraMulta = IIf(IsDBNull(rs.Fields("ValMoraMulta_Bol").Value), 0, rs.Fields("ValMoraMulta_Bol").Value)
                boletoExp.ValorAcrescimo = IIf(IsDBNull(rs.Fields("ValAcrescimo_Bol").Value), 0, rs.Fields("ValAcrescimo_Bol").Value)
                boletoExp.ValorCobrado = IIf(IsDBNull(rs.Fields("ValCobrado_Bol").Value), 0, rs.Fields("ValCobrado_Bol").Value)
                boletoExp.ValorDocumento = IIf(IsDBNull(rs.Fields("ValDoc_Bol").Value), 0, rs.Fields("ValDoc_Bol").Value)
                boletoExp.Instrucao = IIf(IsDBNull(rs.Fields("Instrucao_Bol").Value), String.Empty, rs.Fields("Instrucao_Bol").Value)
                boletoExp.CampoLivre = IIf(IsDBNull(rs.Fields("CampoLivre_Bol").Value), String.Empty, rs.Fields("CampoLivre_Bol").Value)
                boletoExp.DataCorrecao = IIf(IsDBNull(rs.Fields("DataCorrecao_Bol").Value), Nothing, rs.Fields("DataCorrecao_Bol").Value)
                boletoExp.UsoBanco = IIf(IsDBNull(rs.Fields("UsoBanco_Bol").Value), String.Empty, rs.Fields("UsoBanco_Bol").Value)
                boletoExp.ClienteVenda = rs.Fields("ClienteVen_Bol").Value
                boletoExp.DataVencimento = rs.Fields("DataVenc_bol").Value
                boletoExp.ValorDiaAtraso = IIf(IsDBNull(rs.Fields("ValDiaAtraso_Bol").Value), 0, rs.Fields("ValDiaAtraso_Bol").Value)
                boletoExp.ValorMultaAtraso = IIf(IsDBNull(rs.Fields("ValMultaAtraso_Bol").Value), 0, rs.Fields("ValMultaAtraso_Bol").Value)
                ' A NULL company is exported as 0 rather than left empty.
                boletoExp.Empresa = IIf(IsDBNull(rs.Fields("Empresa_bol").Value), 0, rs.Fields("Empresa_bol").Value)
                boletoExp.ContaBanco = IIf(IsDBNull(rs.Fields("ContaBanco_bol").Value), String.Empty, rs.Fields("ContaBanco_bol").Value)
                boletoExp.BoletoParcial = rs.Fields("BoletoParcial_bol").Value
                boletoExp.InstrucaoImp = IIf(IsDBNull(rs.Fields("InstrucaoImp_bol").Value), String.Empty, rs.Fields("InstrucaoImp_bol").Value)
                boletoExp.LinhaDigitavel = IIf(IsDBNull(rs.Fields("LinhaDigitavel_Bol").Value), String.Empty, rs.Fields("LinhaDigitavel_Bol").Value)
                boletoExp.DataAlteracao = IIf(IsDBNull(rs.Fields("DataAlt_Bol").Value), Nothing, rs.Fields("DataAlt_Bol").Value)
                boletoExp.CedenteRemessa = IIf(IsDBNull(rs.Fields("CedenteRemessa_bol").Value), String.Empty, rs.Fields("CedenteRemessa_bol").Value)

                ' MoveNext must follow the Add; without it EOF never turns true and the loop
                ' repeats the same row forever.
                colBoleto.Add(boletoExp)
                rs.MoveNext()

            End While

            ' When the query returns no rows, the loop never runs and an empty list comes back,
            ' never Nothing.
            Return colBoleto
        Catch ex As Exception
            ' Throw with no argument rethrows the exception with its original stack trace, so
            ' callers see the data-access failure itself.
            Throw
        End Try


    End Function

    ''' <summary>
    ''' The whole CobrancaPadrao table is exported with no filter; DISTINCT only drops rows that are
    ''' identical in every column.
    ''' </summary>
    Private Function ConsultarCobrancaPadraoExportar() As List(Of CobrancaPadraoXML)
        Dim cobrancaPadraoExp As New CobrancaPadraoXML
        Dim colCobrancaPadrao As New List(Of CobrancaPadraoXML)
        Dim sql As New StringBuilder
        Dim rs As New Recordset
        Dim objSQL As New SqlClientEntity

        Try

            With sql
                .Append("SELECT DISTINCT CobrancaPadrao.* ")
                .Append("FROM CobrancaPadrao ")
            End With

            objSQL.QuerySource = sql.ToString
            rs = objSQL.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not rs.EOF

                cobrancaPadraoExp = New CobrancaPadraoXML
                ' None of these four columns gets a DBNull substitute, so each value is assigned
                ' exactly as the Recordset returns it.
                cobrancaPadraoExp.Banco = rs.Fields("Banco_cbp").Value
                cobrancaPadraoExp.TipoCobranca = rs.Fields("TipoCobranca_cbp").Value
                cobrancaPadraoExp.DescricaoPadrao = rs.Fields("DescrPadrao_cbp").Value
                cobrancaPadraoExp.Status = rs.Fields("Status_cbp").Value

                colCobrancaPadrao.Add(cobrancaPadraoExp)
                rs.MoveNext()

            End While

            Return colCobrancaPadrao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The query keeps only rows with TipoEmail_cpe = 3 and a NULL Empresa_cpe, so templates bound
    ''' to a specific company are left out.
    ''' </summary>
    Private Function ConsultarConfigPadraoEmailExportar() As List(Of ConfigPadraoEmailXML)
        Dim configPadraoExp As New ConfigPadraoEmailXML
        Dim colConfigPadrao As New List(Of ConfigPadraoEmailXML)
        Dim sql As New StringBuilder
        Dim rs As New Recordset
        Dim objSQL As New SqlClientEntity

        Try

            With sql
                .Append("SELECT * FROM ConfigPadraoEmail ")
                .Append("WHERE TipoEmail_cpe = 3 AND Empresa_cpe IS null")
            End With

            objSQL.QuerySource = sql.ToString
            rs = objSQL.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not rs.EOF

                configPadraoExp = New ConfigPadraoEmailXML
                configPadraoExp.Codigo = rs.Fields("Num_cpe").Value
                ' Because of the WHERE clause, Tipo is 3 on every object this function returns.
                configPadraoExp.Tipo = rs.Fields("TipoEmail_cpe").Value
                ' Like the other fields here, the subject and body are copied with no DBNull
                ' check.
                configPadraoExp.AssuntoPadrao = rs.Fields("AssuntoPadrao_cpe").Value
                configPadraoExp.CorpoEmailPadrao = rs.Fields("CorpoEmailPadrao_cpe").Value
                configPadraoExp.DataCad = rs.Fields("DataCad_cpe").Value
                configPadraoExp.Descr = rs.Fields("Descr_cpe").Value
                configPadraoExp.Principal = rs.Fields("Principal_cpe").Value
                configPadraoExp.UsrCad = rs.Fields("UsrCad_cpe").Value

                colConfigPadrao.Add(configPadraoExp)
                rs.MoveNext()

            End While

            ' As with the other two functions, an empty result gives an empty list.
            Return colConfigPadrao

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
