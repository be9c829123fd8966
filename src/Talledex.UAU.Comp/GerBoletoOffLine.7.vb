' Builds the list of people to export for offline boleto reprinting, one entry per row of a single
' SQL query. The query keeps only customers whose boleto matches a row of VwRecebAutoTempNovo on
' both number and bank, and attaches each customer's billing address if one exists. Each recordset
' row is mapped into a new PessoasXML. Database nulls are replaced by empty strings, zero or
' Nothing. Some fields get fixed values and are not read from the query. Any exception is rethrown
' to the caller unchanged.
Imports VB = Microsoft.VisualBasic
Imports Talledex.UAU.DAL

Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Returns an empty list when no boleto matches the view. DISTINCT collapses a customer with
    ''' several matching boletos into one row, but only when the selected person and address columns
    ''' are identical.
    ''' </summary>
    Private Function ConsultarPessoasExportar() As List(Of Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML)

        ' This first instance is discarded, because the loop creates a fresh object for every row.
        Dim vPessoa As Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML = New Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML
        Dim vPessoas As List(Of Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML) = New List(Of Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML)
        Dim lQuery As New Text.StringBuilder
        Dim adoRstReimp As New UAUADODB.Recordset
        Dim lDados As New SqlClientEntity

        Try

            With lQuery
                .Append("SELECT DISTINCT Pessoas.*, PesEndereco.* ")
                .Append("FROM Boleto ")
                ' Both conditions must match. A boleto whose number appears in the view under
                ' another bank is excluded.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Boleto.SeuNum_Bol = SeuNum_Rea ")
                .Append("AND Boleto.Banco_Bol = Banco_Rea ")
                .Append("INNER JOIN Pessoas ")
                .Append("ON cod_pes = Boleto.ClienteVen_Bol ")
                ' LEFT JOIN keeps customers without a billing address. Their PesEndereco columns
                ' come back as nulls, which the IIf defaults below turn into empty strings and
                ' zeros.
                .Append("LEFT JOIN PesEndereco ")
                .Append("ON PesEndereco.CodPes_pend = Pessoas.cod_pes ")
                .Append("AND PesEndereco.Tipo_pend = 1 /* ENDEREÇO DE COBRANÇA */ ")
            End With

            ' The same text is kept on the entity in QuerySource and also passed explicitly to
            ' LoadSqlRecordset. The call uses no parameters, since the query has none.
            lDados.QuerySource = lQuery.ToString

            adoRstReimp = lDados.LoadSqlRecordset(lQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            While adoRstReimp.EOF = False
                ' A new instance per row is needed because the list stores references. Reusing one
                ' object would leave every list entry showing the last row's values.
                vPessoa = New Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.PessoasXML
                    ' Cod_pes is assigned directly. Because the inner join compares it with
                    ' ClienteVen_Bol, a matched row cannot carry a null there.
                    vPessoa.Codigo = adoRstReimp.Fields("Cod_pes").Value
                    vPessoa.Nome = IIf(IsDBNull(adoRstReimp.Fields("Nome_pes").Value), String.Empty, adoRstReimp.Fields("Nome_pes").Value)
                    ' IIf evaluates both branches and returns Object, so each value is converted
                    ' on assignment to the property's type. Nothing becomes that type's default
                    ' value.
                    vPessoa.Tipo = IIf(IsDBNull(adoRstReimp.Fields("Tipo_pes").Value), Nothing, adoRstReimp.Fields("Tipo_pes").Value)
                    vPessoa.Cpf = IIf(IsDBNull(adoRstReimp.Fields("Cpf_pes").Value), String.Empty, adoRstReimp.Fields("Cpf_pes").Value)
                    ' A customer without a billing address row gets type 0 here. Matched rows
                    ' always carry 1, because of the join condition, so 0 marks "no billing
                    ' address found".
                    vPessoa.TipoEndereco = IIf(IsDBNull(adoRstReimp.Fields("Tipo_pend").Value), 0, adoRstReimp.Fields("Tipo_pend").Value)
                    vPessoa.Endereco = IIf(IsDBNull(adoRstReimp.Fields("Endereco_pend").Value), String.Empty, adoRstReimp.Fields("Endereco_pend").Value)
                    vPessoa.ComplementoEndereco = IIf(IsDBNull(adoRstReimp.Fields("ComplEndereco_pend").Value), String.Empty, adoRstReimp.Fields("ComplEndereco_pend").Value)
                    vPessoa.Setor = IIf(IsDBNull(adoRstReimp.Fields("Bairro_pend").Value), String.Empty, adoRstReimp.Fields("Bairro_pend").Value)
                    vPessoa.Cidade = IIf(IsDBNull(adoRstReimp.Fields("Cidade_pend").Value), String.Empty, adoRstReimp.Fields("Cidade_pend").Value)
                    vPessoa.Uf = IIf(IsDBNull(adoRstReimp.Fields("UF_pend").Value), String.Empty, adoRstReimp.Fields("UF_pend").Value)
                    vPessoa.Cep = IIf(IsDBNull(adoRstReimp.Fields("CEP_pend").Value), String.Empty, adoRstReimp.Fields("CEP_pend").Value)
                    vPessoa.ReferenciaEndereco = IIf(IsDBNull(adoRstReimp.Fields("ReferEnd_pend").Value), String.Empty, adoRstReimp.Fields("ReferEnd_pend").Value)
                    vPessoa.Proprio = IIf(IsDBNull(adoRstReimp.Fields("Proprio_pend").Value), Nothing, adoRstReimp.Fields("Proprio_pend").Value)
                    vPessoa.DataCad = IIf(IsDBNull(adoRstReimp.Fields("Dtcad_pes").Value), Nothing, adoRstReimp.Fields("Dtcad_pes").Value)
                    vPessoa.DataNascimento = IIf(IsDBNull(adoRstReimp.Fields("Dtnasc_pes").Value), Nothing, adoRstReimp.Fields("Dtnasc_pes").Value)
                    vPessoa.IntExt = IIf(IsDBNull(adoRstReimp.Fields("IntExt_pes").Value), Nothing, adoRstReimp.Fields("IntExt_pes").Value)
                    vPessoa.UsrCad = IIf(IsDBNull(adoRstReimp.Fields("UsrCad_pes").Value), String.Empty, adoRstReimp.Fields("UsrCad_pes").Value)
                    vPessoa.UsrAlt = IIf(IsDBNull(adoRstReimp.Fields("UsrAlt_pes").Value), String.Empty, adoRstReimp.Fields("UsrAlt_pes").Value)
                    vPessoa.Status = IIf(IsDBNull(adoRstReimp.Fields("Status_pes").Value), Nothing, adoRstReimp.Fields("Status_pes").Value)
                    vPessoa.Tratamento = IIf(IsDBNull(adoRstReimp.Fields("Tratamento_pes").Value), String.Empty, adoRstReimp.Fields("Tratamento_pes").Value)
                    ' SiglaObr and, further down, SiglaEmp are fixed at "" and 0 rather than read
                    ' from the recordset. Every exported person therefore carries the same values
                    ' in both.
                    vPessoa.SiglaObr = ""
                    vPessoa.Email = IIf(IsDBNull(adoRstReimp.Fields("Email_pes").Value), String.Empty, adoRstReimp.Fields("Email_pes").Value)
                    vPessoa.EndWWW = IIf(IsDBNull(adoRstReimp.Fields("EndWWW_pes").Value), String.Empty, adoRstReimp.Fields("EndWWW_pes").Value)
                    vPessoa.Matricula = IIf(IsDBNull(adoRstReimp.Fields("Matricula_Pes").Value), String.Empty, adoRstReimp.Fields("Matricula_Pes").Value)
                    ' AtInat_pes is assigned directly, with no DBNull substitution.
                    vPessoa.AtInat = adoRstReimp.Fields("AtInat_pes").Value
                    vPessoa.DataAlteracao = IIf(IsDBNull(adoRstReimp.Fields("DataAlt_pes").Value), Nothing, adoRstReimp.Fields("DataAlt_pes").Value)
                    vPessoa.NomeFantasia = IIf(IsDBNull(adoRstReimp.Fields("NomeFant_Pes").Value), String.Empty, adoRstReimp.Fields("NomeFant_Pes").Value)
                    vPessoa.Anexos = IIf(IsDBNull(adoRstReimp.Fields("Anexos_pes").Value), Nothing, adoRstReimp.Fields("Anexos_pes").Value)
                    vPessoa.InscricaoMunicipal = IIf(IsDBNull(adoRstReimp.Fields("InscrMunic_pes").Value), String.Empty, adoRstReimp.Fields("InscrMunic_pes").Value)
                    vPessoa.InscricaoEstadual = IIf(IsDBNull(adoRstReimp.Fields("inscrest_pes").Value), String.Empty, adoRstReimp.Fields("inscrest_pes").Value)
                    vPessoa.SiglaEmp = 0
                    vPessoa.Login = IIf(IsDBNull(adoRstReimp.Fields("Login_pes").Value), String.Empty, adoRstReimp.Fields("Login_pes").Value)
                    vPessoa.Senha = IIf(IsDBNull(adoRstReimp.Fields("Senha_pes").Value), String.Empty, adoRstReimp.Fields("Senha_pes").Value)
                    ' The numeric address codes NumCid, NumBrr and NumLogr default to 0 when null.
                    ' NumeroEnd, the street number, defaults to an empty string.
                    vPessoa.NumeroCid = IIf(IsDBNull(adoRstReimp.Fields("NumCid_pend").Value), 0, adoRstReimp.Fields("NumCid_pend").Value)
                    vPessoa.NumeroEnd = IIf(IsDBNull(adoRstReimp.Fields("NumEnd_pend").Value), String.Empty, adoRstReimp.Fields("NumEnd_pend").Value)
                    vPessoa.NumeroBrr = IIf(IsDBNull(adoRstReimp.Fields("NumBrr_pend").Value), 0, adoRstReimp.Fields("NumBrr_pend").Value)
                    vPessoa.NumeroLogr = IIf(IsDBNull(adoRstReimp.Fields("NumLogr_pend").Value), 0, adoRstReimp.Fields("NumLogr_pend").Value)
                    vPessoa.CNAE = IIf(IsDBNull(adoRstReimp.Fields("CNAE_pes").Value), String.Empty, adoRstReimp.Fields("CNAE_pes").Value)
                    vPessoa.DataCadPortal = IIf(IsDBNull(adoRstReimp.Fields("DataCadPortal_pes").Value), Nothing, adoRstReimp.Fields("DataCadPortal_pes").Value)
                    ' CadastradoPrefeituraGyn_pes is assigned directly, like AtInat_pes, without a
                    ' DBNull check.
                    vPessoa.CadastradoPrefeituraGyn = adoRstReimp.Fields("CadastradoPrefeituraGyn_pes").Value

                    vPessoas.Add(vPessoa)
                ' Advancing here is what ends the loop at EOF; removing it would repeat the first
                ' row forever.
                adoRstReimp.MoveNext()
            End While

            Return vPessoas

        Catch ex As Exception
            ' The bare Throw preserves the original stack trace. The recordset is not closed on
            ' either path.
            Throw
        End Try

    End Function

End Class
