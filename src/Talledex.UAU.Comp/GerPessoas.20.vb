' Validates a natural person's birthplace and nation/UF fields against the city and state tables,
' and offers lookups over people, suppliers, contacts, pending events and financial activity. Each
' method builds its own repository objects or SQL text and runs it on its own, so no state is
' shared between calls. ValidarConsistenciaMunicipioPessoa stops at the first failed check,
' setting Sucesso to False with one message, while the supplier check gathers every failing
' company before answering. Errors are rethrown to the caller, except in PessoaEstaCadastrada,
' which turns any error into 0.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Api.Client
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class GerPessoas

    ''' <summary>
    ''' Runs two independent checks. First, if a birthplace description or city code is present, the
    ''' description is required and a missing city code is resolved by name and birth UF. The code
    ''' must then agree with CodMunicNasc_pf and form an existing name/code pair. Second, the nation
    ''' and birth UF must both be empty or both be filled and registered. The method can write
    ''' CidadeNat_pf and CodNacao_pf back into oPesFisInfo.
    ''' </summary>
    Private Function ValidarConsistenciaMunicipioPessoa(oPesFisInfo As Repositorio.PesFisInfo) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        Dim oBOCidades As New Repositorio.Cidades
        Dim oBOCadastroUF As New Repositorio.CadastroUF
        Dim codNac As String, DescUF As String
        Dim codMun As Integer = 0, codMunicNasc As Integer = 0

        Try

            ' Sucesso starts as True, so a record with no birthplace and no nation or UF passes
            ' without running any query.
            oResultado.Sucesso = True
            If (Not String.IsNullOrEmpty(oPesFisInfo.Naturalid_pf) Or Not oPesFisInfo.IsColumnNull("CidadeNat_pf")) Then

                ' A city code given without a description fails here.
                If (String.IsNullOrEmpty(oPesFisInfo.Naturalid_pf)) Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("O campo 'Naturalid_pf' para pessoa física deve ser preenchido.\n\nO limite Do campo Naturalidade é de 40 caracteres.")
                    Return oResultado
                End If

                Dim descMun As String = oPesFisInfo.Naturalid_pf.ToString
                ' Null columns become 0, and the later checks read 0 as "not informed".
                codMun = If(oPesFisInfo.IsColumnNull("CidadeNat_pf"), 0, oPesFisInfo.CidadeNat_pf)
                codMunicNasc = If(oPesFisInfo.IsColumnNull("CodMunicNasc_pf"), 0, oPesFisInfo.CodMunicNasc_pf)

                ' The lookup is limited to active cities (AtInat_cid = 0) matching both name and
                ' birth UF. For example, "Goiânia" with UF "GO" and code 0 takes Num_cid and
                ' CodNacao_cid from the loaded row. The nation check further down then sees this
                ' derived nation.
                If (Not String.IsNullOrEmpty(descMun) And codMun = 0) Then
                    Using oBOCidadesNat As New Repositorio.Cidades
                        oBOCidadesNat.Where.Desc_cid.Value = oPesFisInfo.Naturalid_pf
                        oBOCidadesNat.Where.DescUF_cid.Value = oPesFisInfo.UfNasc_pf
                        oBOCidadesNat.Where.AtInat_cid.Value = 0
                        oBOCidadesNat.Query.Load("AND")

                        If (oBOCidadesNat.RowCount) > 0 Then
                            codMun = oBOCidadesNat.GetColumn("Num_cid")
                            codNac = oBOCidadesNat.GetColumn("CodNacao_cid")

                            oPesFisInfo.CidadeNat_pf = codMun
                            oPesFisInfo.CodNacao_pf = codNac

                        Else
                            oResultado.Sucesso = False
                            oResultado.AddMensagem("O código e descrição do município informada para pessoa física não está cadastrada no UAU ou o código e descrição são inconsistentes. Ex: Código: 1 Descrição: 'Goiânia'")
                            Return oResultado
                        End If
                    End Using
                End If

                If (codMun = 0) Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("O campo 'CidadeNat_pf' para pessoa física deve ser preenchido.")
                    Return oResultado
                End If

                ' A zero or null CodMunicNasc_pf is ignored. Otherwise both codes must match, so
                ' 10 against 12 fails.
                If (codMunicNasc <> 0 AndAlso codMun <> codMunicNasc) Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("Os campos 'CidadeNat_pf' e 'CodMunicNasc_pf'  para pessoa física devem ser iguais.")
                    Return oResultado
                End If

                ' Confirms the name/code pair exists using CidadeNat_pf, which may have just been
                ' filled by the lookup above. Unlike that lookup, this query has no active filter.
                oBOCidades.Where.Desc_cid.Value = oPesFisInfo.Naturalid_pf
                oBOCidades.Where.Num_cid.Value = oPesFisInfo.CidadeNat_pf
                oBOCidades.Query.Load("AND")

                If oBOCidades.RowCount = 0 Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("O código e descrição do município informada para pessoa física não está cadastrada no UAU ou o código e descrição são inconsistentes. Ex: Código: 1 Descrição: 'Goiânia'")
                    Return oResultado
                End If
            End If

            ' Runs whether or not the birthplace block ran, so a nation/UF pair is checked even
            ' when no birthplace was informed.
            codNac = If(oPesFisInfo.IsColumnNull("CodNacao_pf"), "", oPesFisInfo.CodNacao_pf)
            DescUF = If(oPesFisInfo.IsColumnNull("UfNasc_pf"), "", oPesFisInfo.UfNasc_pf)

            ' Skipped only when both values are empty. When exactly one is empty, the message
            ' names the missing one.
            If (Not (String.IsNullOrEmpty(codNac) And String.IsNullOrEmpty(DescUF))) Then

                If (String.IsNullOrEmpty(codNac) OrElse String.IsNullOrEmpty(DescUF)) Then
                    If (String.IsNullOrEmpty(codNac)) Then
                        oResultado.Sucesso = False
                        oResultado.AddMensagem("A nação informada para a pessoa física não pode ser vazia, informe a nação de acordo com a UF. Ex: Nação: 'BRA' UF: 'GO'")
                        Return oResultado
                    Else
                        oResultado.Sucesso = False
                        oResultado.AddMensagem("A UF informada para a pessoa física não pode ser vazia, informe a UF de acordo com a nação. Ex: Nação: 'BRA' UF: 'GO'")
                        Return oResultado
                    End If
                End If

                ' Checks the city code together with the birth UF in the city table.
                oBOCidades.Where.DescUF_cid.Value = DescUF
                oBOCidades.Where.Num_cid.Value = codMun
                oBOCidades.Query.Load("AND")

                If oBOCidades.RowCount = 0 Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("O município e UF informada para a pessoa física não está cadastrada no UAU ou o município e UF são inconsistentes. Ex: Descrição: 'Goiânia' UF: 'GO'")
                    Return oResultado
                End If

                ' The nation and UF together form the key of CadastroUF, so a valid UF under the
                ' wrong nation is rejected.
                oBOCadastroUF.LoadByPrimaryKey(codNac, DescUF)

                If (oBOCadastroUF.RowCount = 0) Then
                    oResultado.Sucesso = False
                    oResultado.AddMensagem("A nação e UF informada para a pessoa física não está cadastrada no UAU ou a nação e UF são inconsistentes. Ex: Nação: 'BRA' UF: 'GO'")
                    Return oResultado
                End If
            End If

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each company, the first query checks whether the person is registered there as a
    ''' supplier with Audi_pes = 1. Companies where that finds nothing are skipped without a
    ''' message. For the others, a second query reads QualiFor_pes among active people, treating
    ''' null as 0. Each unqualified company adds a line "code - name" to msg.
    ''' </summary>
    Public Function VerificarSeFornecedorEstaQualificado(listaEmpresas As List(Of Integer), codFornecedor As Integer) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        Dim strSql As String = String.Empty
        Dim oRS As New UAUADODB.Recordset
        Dim oSqlHelper As New DAL.SqlClientEntity
        Dim nomeFornecedor As String = String.Empty
        Dim nomeEmpresa As String = String.Empty
        Dim msg As New System.Text.StringBuilder
        Try


            For Each empresa In listaEmpresas
                strSql = String.Format("SELECT Desc_Emp, Emp_pes, Fornecedor_pes, QualiFor_pes, Audi_pes, p.nome_pes
                        FROM Empresas 
                        INNER JOIN PesSGQ 
                        ON Empresas.Codigo_Emp = PesSGQ.Emp_pes   
                        INNER JOIN Pessoas AS p 
                        ON p.cod_pes = PesSGQ.CodPessoas_pes
                        WHERE Fornecedor_pes = 1 
                        AND Audi_pes = 1 
                        AND CodPessoas_pes = {0}
                        AND Emp_pes = {1}", codFornecedor, empresa)

                oRS = oSqlHelper.LoadSqlRecordset(strSql)
                ' Example: companies {1, 2}, supplier audited in both but qualified only in 1.
                ' Only company 2 fails the second query, so msg holds "2 - " followed by that
                ' company's name.
                If oRS.RecordCount () <> 0 Then

                    nomeFornecedor = oRS.Fields("nome_pes").Value()
                    nomeEmpresa = oRS.Fields("Desc_Emp").Value()

                    strSql = String.Format("SELECT ISNULL(QualiFor_pes, 0)  AS QualiFor_pes
                            FROM PesSGQ 
                            INNER JOIN Pessoas 
                            ON PesSGQ.CodPessoas_pes = Pessoas.cod_pes 
                            LEFT JOIN Empresas 
                            ON PesSGQ.Emp_pes = Empresas.Codigo_Emp
                            Where AtInat_pes = 0 
                            AND PesSGQ.Emp_pes =  {0}
                            AND PesSGQ.Fornecedor_pes = 1 
                            AND PesSGQ.CodPessoas_pes =  {1}", empresa, codFornecedor)
                    oRS = oSqlHelper.LoadSqlRecordset(strSql)

                    ' OrElse keeps Fields from being read when the second query returns no row,
                    ' and that empty case also counts as not qualified.
                    If oRS.RecordCount() = 0 OrElse oRS.Fields("QualiFor_pes").Value() = 0 Then
                        msg.AppendLine(String.Format("{0} - {1}", empresa, nomeEmpresa))
                        Continue For

                    End If
                End If
            Next

            If msg.Length <> 0 Then
                oResultado.Mensagem = String.Format("O fornecedor [{0} {1}] deve estar qualificado para as empresas:", codFornecedor, nomeFornecedor)
                oResultado.Mensagem = ""
                oResultado.Mensagem = msg.ToString
            End If
            ' Sucesso is derived from the message text, not from msg directly.
            oResultado.Sucesso = oResultado.Mensagem.Trim() = ""
            Return oResultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Matches cpf_pes exactly against the given text, with single quotes doubled. The input must
    ''' therefore use the same formatting as the stored value to find anyone.
    ''' </summary>
    Public Function consultaCPFCNPJ(cpfCnpj As String) As List(Of PessoasInfo)
        Try
            Dim sqlConsultaCPFCNPJ As String = String.Format("SELECT * FROM Pessoas WHERE cpf_pes = '{0}'", Replace(cpfCnpj, "'", "''"))

            Using oBOPessoas As New Repositorio.Pessoas
                oBOPessoas.loadDefaultView(sqlConsultaCPFCNPJ)
                Return oBOPessoas.GetToList(Of PessoasInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads only the Cod_pes column. The result is True when the query returns at least one row.
    ''' </summary>
    Public Function VerificarSePessoaExiste(codPessoa As Integer) As Boolean
        Dim oBOPessoas As New Repositorio.Pessoas
        Try
            oBOPessoas.Query.AddResultColumn("Cod_pes")
            oBOPessoas.Where.Cod_pes.Value = codPessoa
            oBOPessoas.Query.Load("AND")
            Return Not oBOPessoas.DefaultView.EOF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded repository itself, so the caller reads the rows and owns the object
    ''' afterwards.
    ''' </summary>
    Public Function ConsultarFornecedoresIntegrados(codigoIntegracao As Integer) As Repositorio.Pessoas
        Dim strConsultaCodIntegracao As String = String.Format("SELECT * FROM Pessoas WHERE IntegradoEDI_pes = {0}", codigoIntegracao)
        Dim oBOPessoas As New Repositorio.Pessoas
        Try
            oBOPessoas.loadDefaultView(strConsultaCodIntegracao)
            Return oBOPessoas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both sides are upper-cased, so the work code matches regardless of case. The result stays 0
    ''' when no work matches, and ISNULL also yields 0 when the work has no responsible person.
    ''' </summary>
    Public Function BuscarPessoaResponsavelObra(codEmpresa As Integer, codObra As String) As Integer
        Dim strSql As String
        Dim oRS As New UAUADODB.Recordset
        Dim oBOPessoa As New Repositorio.Pessoas
        Dim codPessoa As Integer
        Try
            strSql = String.Format("SELECT ISNULL(CodPesObra_obr, 0) AS Cod_pes FROM Obras 
                       WHERE UPPER(cod_obr) = '{0}' 
                       AND Empresa_obr = {1}", Replace(UCase(codObra), "'", "''"), codEmpresa)
            With oBOPessoa
                oRS = .LoadSqlRecordset(strSql)
                If (Not oRS.EOF()) Then

                    codPessoa = oRS.Fields("Cod_pes").Value()
                End If
            End With
            Return codPessoa

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns e-mail and one phone per person. The phone join is collapsed by GROUP BY and MIN,
    ''' which picks the smallest DDD+number text. COALESCE yields an empty string when the person
    ''' has no phone.
    ''' </summary>
    Public Function ConsultaContatoPessoa(codigoPessoa As Integer) As Repositorio.Pessoas
        Try


            Dim consulta As New StringBuilder
            Dim BoPessoas As New Repositorio.Pessoas

            With consulta
                .AppendLine("SELECT	pessoas.Email_pes,")
                .AppendLine("		COALESCE(MIN(LTRIM(RTRIM(ddd_tel)) + Fone_tel),'') AS tel_princ")
                .AppendLine(" FROM Pessoas")
                .AppendLine(" LEFT JOIN PesTel ON pes_tel = Pessoas.cod_pes")
                .AppendLine(String.Format(" WHERE cod_pes = {0}", codigoPessoa))
                .AppendLine("GROUP BY Pessoas.Email_pes")
            End With

            BoPessoas.LoadFromSqlRepository(consulta.ToString)

            Return BoPessoas
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Selects fiscal, address, state and phone data for people linked through CapacitacaoRH to
    ''' pending events. Only people with a positive IndicativoFiscal_pf are included. A positive
    ''' numSeq filters by event sequence; otherwise numLote is used. For example, numSeq 0 and
    ''' numLote 15 produce "AND NumLote_evtp = 15".
    ''' </summary>
    Public Function ConsultarTabInfoPgto_infoPgtoExt(numSeq As Integer, numLote As Integer) As UAUADODB.Recordset

        Dim consulta As New System.Text.StringBuilder
        Dim oBOCapacitacao As New Repositorio.CapacitacaoRH

        Try
            With consulta
                .AppendLine("     SELECT PesFis.IndicativoFiscal_pf AS indNIF")

                ' nifBenef carries the document number only when the indicator equals 1; for any
                ' other value it is NULL.
                .AppendLine(String.Format("          ,CASE WHEN ISNULL(PesFis.IndicativoFiscal_pf, 0) = {0}", 1))
                .AppendLine("                 THEN PessoasDoc.Registro_Doc")
                .AppendLine("                 ELSE NULL")
                .AppendLine("             END AS nifBenef")

                .AppendLine("           ,PesFis.FormaTributacao_pf AS frmTribut")

                .AppendLine("           ,PesEndereco.Endereco_pend AS dscLograd")
                .AppendLine("           ,PesEndereco.NumEnd_pend   AS nrLograd")
                .AppendLine("           ,PesEndereco.ComplEndereco_pend AS complem")
                .AppendLine("           ,PesEndereco.Bairro_pend   AS bairro")
                .AppendLine("           ,PesEndereco.Cidade_pend   AS nmCid")
                .AppendLine("           ,PesEndereco.CEP_pend      AS codPostal")
                .AppendLine("           ,CadastroUF.Desc_uf        AS nmEstado")

                ' PesTel is a plain LEFT JOIN with no grouping, so a person with several phones
                ' appears in several rows, one per phone.
                .AppendLine("           ,CASE WHEN PesTel.fone_tel IS NOT NULL")
                .AppendLine("                 THEN CONVERT(VARCHAR, ddd_tel + fone_tel)")
                .AppendLine("                 ELSE NULL")
                .AppendLine("             END AS Telefone")

                .AppendLine("           ,CapacitacaoRH.Num_CapRH   AS NumCapRH")

                .AppendLine("       FROM Pessoas ")
                .AppendLine(" INNER JOIN CapacitacaoRH")
                .AppendLine("         ON Cod_pes = codPes_CapRH")
                .AppendLine(" INNER JOIN EventoPendente")
                .AppendLine("         ON NumCapRH_evtp = Num_CapRH")
                .AppendLine(String.Format("       AND {0}", IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)))
                .AppendLine(" INNER JOIN PesFis")
                .AppendLine("         ON Cod_pes = Cod_pf")
                .AppendLine("  LEFT JOIN PesEndereco")
                .AppendLine("         ON CodPes_pend = Cod_pes")
                .AppendLine(String.Format("       AND Tipo_pend   = {0}", 0))
                .AppendLine("  LEFT JOIN PessoasDoc")
                .AppendLine("         ON Cod_pf   = CodPes_Doc")
                .AppendLine(String.Format("       AND Tipo_Doc = {0}", 7))
                .AppendLine("  LEFT JOIN CadastroUF")
                .AppendLine("         ON Desc_uf  = UF_pend")
                .AppendLine("  LEFT JOIN Nacao")
                .AppendLine("         ON CodNacao_UF = Codigo_Nacao")
                .AppendLine("  LEFT JOIN PesTel")
                .AppendLine("         ON pes_tel  = cod_pes")
                ' The Nacao condition sits in WHERE, so rows with no matching nation are excluded
                ' as well, because a comparison with NULL is not true.
                .AppendLine("      WHERE ISNULL(PesFis.IndicativoFiscal_pf, 0) > 0")
                .AppendLine(String.Format("       AND Nacao.ESocial_Nacao <> {0}", 105))
            End With

            Return oBOCapacitacao.LoadSqlRecordset(consulta.ToString, Nothing, 1)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns True if the person is a client or seller in Vendas, or a supplier in VwDesembolso.
    ''' The second query runs only when the first finds nothing. BOF = False is read as "at least
    ''' one row".
    ''' </summary>
    Public Function VerificaSePessoaTemMovimentacaoFinanceira(codigoPessoa As Integer) As Boolean
        Dim oBOVendas As New Repositorio.Vendas
        Dim oBOPessoas As New Repositorio.Pessoas
        Dim consulta As New Text.StringBuilder

        Try
            With consulta
                .Clear()
                .Append("SELECT Vendedor_Ven, Cliente_Ven ")
                .Append("FROM Vendas ")
                .Append(String.Format("WHERE Cliente_ven = {0} or Vendedor_Ven = {1}", codigoPessoa, codigoPessoa))
            End With

            If oBOVendas.LoadSqlRecordset(consulta.ToString, Nothing, 1).BOF = False Then
                Return True
            End If

            With consulta
                .Clear()
                .Append("SELECT CodForn_Des ")
                .Append("FROM VwDesembolso ")
                .Append(String.Format("WHERE CodForn_Des = {0}", codigoPessoa))
            End With

            If oBOPessoas.LoadSqlRecordset(consulta.ToString, Nothing, 1).BOF = False Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Accepts either a numeric code or a CPF/CNPJ text. Non-numeric input sets the code to -1,
    ''' leaving only the cpf_pes comparison to match. For example, "123" matches cod_pes 123 or
    ''' cpf_pes '123'. The Cod_pes of the loaded row is returned as a String, and any exception
    ''' yields 0.
    ''' </summary>
    Public Function PessoaEstaCadastrada(codigo As String) As String
        Try
            Dim codigoNumerico As Long
            If Not Long.TryParse(codigo, codigoNumerico) Then codigoNumerico = -1
            Dim consultaPessoa As String = String.Format("SELECT * FROM Pessoas WHERE cod_pes = {0} or cpf_pes = '{1}'", codigoNumerico, Replace(codigo, "'", "''"))
            Dim oBOPessoa As New Repositorio.Pessoas

            oBOPessoa.loadDefaultView(consultaPessoa)

            Return oBOPessoa.Cod_pes
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
