' Reads rows from the database into lists of XML-ready objects for export: companies that appear
' in VwRecebAutoTempNovo, items of the sales matched by that same source, and boleto messages. The
' first two functions build their SQL text in a StringBuilder and run it through
' SqlClientEntity.LoadSqlRecordset. They then walk the ADO recordset from its first row to EOF,
' copying each field into a fresh object. The third function walks the recordset behind the
' MensBoleto object returned by BuscarItensTabelaMensBoleto instead of issuing its own query. Many
' nullable columns are mapped to String.Empty, 0 or Nothing, and every function rethrows any
' exception unchanged.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Returns one EmpresasXML per distinct Empresas row whose Codigo_emp equals some Empresa_rea
    ''' in VwRecebAutoTempNovo, or an empty list when nothing matches. DISTINCT collapses repeats:
    ''' three view rows with Empresa_rea 5 still yield a single company 5.
    ''' </summary>
    Private Function ConsultarEmpresasExportar() As List(Of EmpresasXML)
        ' This initial instance is never added to the list; each row replaces it with a new
        ' object.
        Dim empresaXML As New EmpresasXML()
        Dim listaEmpresaXML As New List(Of EmpresasXML)()
        Dim strSQL As New StringBuilder()
        Dim rs As New Recordset
        Dim bdAcesso As New SqlClientEntity()

        Try

            With strSQL
                .Append("SELECT DISTINCT Empresas.* ")
                .Append("FROM dbo.VwRecebAutoTempNovo ")
                .Append("INNER JOIN Empresas ")
                .Append("ON Codigo_emp = Empresa_rea")
            End With

            ' QuerySource receives the same text that is then passed directly to LoadSqlRecordset,
            ' with Nothing as the second argument.
            bdAcesso.QuerySource = strSQL.ToString()

            rs = bdAcesso.LoadSqlRecordset(strSQL.ToString(), Nothing)

            ' MoveNext at the end of the body is what moves the loop toward EOF; without it the
            ' loop would never end.
            While Not rs.EOF

                ' A new object per row is required, because List.Add stores references. Reusing
                ' one instance would make every entry show the last row's values.
                empresaXML = New EmpresasXML()

                empresaXML.Codigo = rs.Fields("Codigo_emp").Value
                ' IIf evaluates both branches and returns Object, so the result reaches the
                ' property through VB's implicit conversion. A null description becomes
                ' String.Empty.
                empresaXML.Descricao = IIf(IsDBNull(rs.Fields("Desc_emp").Value), String.Empty, rs.Fields("Desc_emp").Value)
                empresaXML.CGC = rs.Fields("CGC_emp").Value
                empresaXML.IE = rs.Fields("IE_emp").Value
                empresaXML.Endereco = IIf(IsDBNull(rs.Fields("Endereco_emp").Value), String.Empty, rs.Fields("Endereco_emp").Value)
                empresaXML.Setor = IIf(IsDBNull(rs.Fields("Setor_emp").Value), String.Empty, rs.Fields("Setor_emp").Value)
                empresaXML.Cidade = IIf(IsDBNull(rs.Fields("Cidade_emp").Value), String.Empty, rs.Fields("Cidade_emp").Value)
                empresaXML.UF = IIf(IsDBNull(rs.Fields("UF_emp").Value), String.Empty, rs.Fields("UF_emp").Value)
                empresaXML.CEP = rs.Fields("CEP_emp").Value
                empresaXML.Fone = IIf(IsDBNull(rs.Fields("Fone_emp").Value), String.Empty, rs.Fields("Fone_emp").Value)
                empresaXML.Fax = IIf(IsDBNull(rs.Fields("Fax_emp").Value), String.Empty, rs.Fields("Fax_emp").Value)
                empresaXML.RedIcms = rs.Fields("RedIcms_emp").Value
                empresaXML.IpiIsenta = rs.Fields("IpiIsenta_emp").Value
                empresaXML.AtInat = rs.Fields("AtInat_emp").Value
                empresaXML.CodEmpresaNet = IIf(IsDBNull(rs.Fields("CodEmPresaNet_emp").Value), String.Empty, rs.Fields("CodEmPresaNet_emp").Value)
                ' For this and the other columns mapped to Nothing, a null leaves the property at
                ' its type's default value rather than an empty string.
                empresaXML.Anexos = IIf(IsDBNull(rs.Fields("Anexos_Emp").Value), Nothing, rs.Fields("Anexos_Emp").Value)
                empresaXML.InscricaoMunicipal = IIf(IsDBNull(rs.Fields("InscrMunic_emp").Value), String.Empty, rs.Fields("InscrMunic_emp").Value)
                empresaXML.EmpresaFolha = IIf(IsDBNull(rs.Fields("EmpresaFolha_emp").Value), String.Empty, rs.Fields("EmpresaFolha_emp").Value)
                ' A null city number becomes 0. CodPesContabilista_emp follows the same rule
                ' further down.
                empresaXML.NumCid = IIf(IsDBNull(rs.Fields("NumCid_emp").Value), 0, rs.Fields("NumCid_emp").Value)
                empresaXML.Email = IIf(IsDBNull(rs.Fields("Email_emp").Value), String.Empty, rs.Fields("Email_emp").Value)
                empresaXML.TipoInscricao = rs.Fields("TipoInsc_emp").Value
                empresaXML.NumEnd = IIf(IsDBNull(rs.Fields("NumEnd_emp").Value), String.Empty, rs.Fields("NumEnd_emp").Value)
                empresaXML.OptSimples = IIf(IsDBNull(rs.Fields("OptSimples_emp").Value), Nothing, rs.Fields("OptSimples_emp").Value)
                empresaXML.QtdeSocio = IIf(IsDBNull(rs.Fields("QtdeSocio_Emp").Value), Nothing, rs.Fields("QtdeSocio_Emp").Value)
                empresaXML.DDDFone = IIf(IsDBNull(rs.Fields("DDDFone_Emp").Value), String.Empty, rs.Fields("DDDFone_Emp").Value)
                empresaXML.DDDFax = IIf(IsDBNull(rs.Fields("DDDFax_Emp").Value), String.Empty, rs.Fields("DDDFax_Emp").Value)
                empresaXML.IncentivadorCultural = IIf(IsDBNull(rs.Fields("IncetivadorCultural_emp").Value), Nothing, rs.Fields("IncetivadorCultural_emp").Value)
                empresaXML.CodIdxCorrPat = IIf(IsDBNull(rs.Fields("CodIdxCorrPat_Emp").Value), String.Empty, rs.Fields("CodIdxCorrPat_Emp").Value)
                empresaXML.CodIdxIndPat = IIf(IsDBNull(rs.Fields("CodIdxIndPat_Emp").Value), String.Empty, rs.Fields("CodIdxIndPat_Emp").Value)
                empresaXML.DataSimples = IIf(IsDBNull(rs.Fields("DataSimples_emp").Value), Nothing, rs.Fields("DataSimples_emp").Value)
                empresaXML.CodPesContabilista = IIf(IsDBNull(rs.Fields("CodPesContabilista_emp").Value), 0, rs.Fields("CodPesContabilista_emp").Value)
                empresaXML.InsNIRE = IIf(IsDBNull(rs.Fields("InsNIRE_emp").Value), String.Empty, rs.Fields("InsNIRE_emp").Value)
                empresaXML.InsSuframa = IIf(IsDBNull(rs.Fields("InsSuframa_emp").Value), String.Empty, rs.Fields("InsSuframa_emp").Value)

                listaEmpresaXML.Add(empresaXML)

                rs.MoveNext()

            End While

            Return listaEmpresaXML

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the items of every sale that joins to VwRecebAutoTempNovo on company, work and sale
    ''' number. Without DISTINCT, a sale matching two view rows would list each of its items twice.
    ''' </summary>
    Private Function ConsultarItensVendaExportar() As List(Of ItensVendaXML)
        Dim itemVendaXML As New ItensVendaXML()
        Dim listaItensVendaXML As New List(Of ItensVendaXML)()
        Dim strSQL As New StringBuilder()
        Dim rs As New Recordset
        Dim bdAcesso As New SqlClientEntity()

        Try

            With strSQL
                .Append("SELECT DISTINCT ItensVenda.* ")

                .Append("FROM ItensVenda ")

                ' A sale joins to its items only when all three key parts (company, sale number
                ' and work) are equal.
                .Append("INNER JOIN Vendas ")
                .Append("ON Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
                .Append("AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
                .Append("AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")

                ' The unqualified Empresa_Rea, ObraPrc_Rea and NumVendPrc_Rea columns are those of
                ' VwRecebAutoTempNovo.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Vendas.Empresa_ven = Empresa_Rea ")
                .Append("AND Vendas.Obra_Ven = ObraPrc_Rea ")
                .Append("AND Vendas.Num_Ven = NumVendPrc_Rea")
            End With

            bdAcesso.QuerySource = strSQL.ToString()

            rs = bdAcesso.LoadSqlRecordset(strSQL.ToString(), Nothing)

            While Not rs.EOF

                itemVendaXML = New ItensVendaXML()

                itemVendaXML.Empresa = rs.Fields("Empresa_itv").Value
                itemVendaXML.NumeroVenda = rs.Fields("NumVend_itv").Value
                itemVendaXML.Obra = rs.Fields("Obra_itv").Value
                itemVendaXML.Produto = rs.Fields("Produto_itv").Value
                itemVendaXML.CodigoPersonalizacao = rs.Fields("CodPerson_itv").Value
                ' A null price, quantity or contract becomes 0, and a null item becomes
                ' String.Empty.
                itemVendaXML.PrecoProc = IIf(IsDBNull(rs.Fields("PrecoProc_itv").Value), 0, rs.Fields("PrecoProc_itv").Value)
                itemVendaXML.Quantidade = IIf(IsDBNull(rs.Fields("Qtde_itv").Value), 0, rs.Fields("Qtde_itv").Value)
                itemVendaXML.Contrato = IIf(IsDBNull(rs.Fields("Contrato_itv").Value), 0, rs.Fields("Contrato_itv").Value)
                itemVendaXML.Item = IIf(IsDBNull(rs.Fields("Item_itv").Value), String.Empty, rs.Fields("Item_itv").Value)
                ' The three commission values are copied without an IsDBNull check, unlike the
                ' fields above them.
                itemVendaXML.ValorComissaoDireta = rs.Fields("ValComissaoDir_itv").Value
                itemVendaXML.PorcentComissao = rs.Fields("PorcentComissao_itv").Value
                itemVendaXML.PorcentItem = rs.Fields("PorcentItem_itv").Value

                listaItensVendaXML.Add(itemVendaXML)

                rs.MoveNext()

            End While

            Return listaItensVendaXML

        Catch ex As Exception
            ' A bare Throw rethrows the exception unchanged to the caller.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Converts each row of the MensBoleto returned by BuscarItensTabelaMensBoleto into a
    ''' MensBoletoXML. It returns an empty list when that recordset starts at EOF.
    ''' </summary>
    Private Function ConsultarMensBoletoExportar() As List(Of MensBoletoXML)
        Dim mensagemBoletoXML As MensBoletoXML = New MensBoletoXML()
        Dim listaMensBoletoXML As List(Of MensBoletoXML) = New List(Of MensBoletoXML)()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim rs As Recordset = New Recordset
        Dim tabelaMensBoleto As MensBoleto = New MensBoleto()

        Try
            ' This result replaces the MensBoleto created in the declaration.
            tabelaMensBoleto = BuscarItensTabelaMensBoleto()

            ' DefaultView is cast to RecordsetClass to test EOF and to advance. The *_mbl
            ' properties are read once for each position of that recordset.
            While Not CType(tabelaMensBoleto.DefaultView, RecordsetClass).EOF
                mensagemBoletoXML = New MensBoletoXML()

                mensagemBoletoXML.Empresa = tabelaMensBoleto.Empresa_mbl
                mensagemBoletoXML.Banco = tabelaMensBoleto.Banco_mbl
                ' A null message becomes String.Empty, and a null ComPerson_mbl on the next line
                ' becomes 0.
                mensagemBoletoXML.Mensagem = IIf(IsDBNull(tabelaMensBoleto.Mensagem_mbl), String.Empty, tabelaMensBoleto.Mensagem_mbl)
                mensagemBoletoXML.ComPersonalizacao = IIf(IsDBNull(tabelaMensBoleto.ComPerson_mbl), 0, tabelaMensBoleto.ComPerson_mbl)
                mensagemBoletoXML.NumeroMensagem = tabelaMensBoleto.NumMens_mbl
                mensagemBoletoXML.Padrao = tabelaMensBoleto.Padrao_mbl
                mensagemBoletoXML.Tipo = tabelaMensBoleto.Tipo_mbl

                listaMensBoletoXML.Add(mensagemBoletoXML)

                ' Advancing the underlying recordset is what lets the loop reach EOF and end.
                CType(tabelaMensBoleto.DefaultView, RecordsetClass).MoveNext()

            End While

            Return listaMensBoletoXML

        Catch ex As Exception
            ' The exception is rethrown unchanged, just as in the other two functions.
            Throw
        End Try

    End Function

End Class
