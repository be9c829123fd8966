' Looks up and maintains fiscal service codes and their links to cities, companies, CNAEs and
' persons. City lookups go through ConsultarCodigoServicoFiscalPrefeitura. It builds the SQL,
' loads the rows and keeps each result in a cache keyed by its arguments.
' BuscarCodigoServicoFiscalPorPrefeitura tries the service city first and falls back to the
' issuing city. When several rows match, it opens a selection browse and narrows the result with a
' Filter. GravarCodigoServico and AlterarCodigoServicoFiscal wrap their writes in one
' AbrirTransacao transaction, stamp each child row with the parent's Num_csf before writing it,
' and roll back and rethrow on any exception.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.WUI
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Partial Public Class GerCodigoServicos

#Region " Metodos Publicos "

    ''' <summary>
    ''' Returns the city rows for a service, choosing the city by TipoNota. With TipoNota "" or "0"
    ''' and a cidadePrestacao of 0 or more, the service city is queried first with ISS retention
    ''' required, and any rows found there are returned. If none come back, if cidadePrestacao is -1
    ''' or less, or if TipoNota has any other value, the issuing city is queried without the
    ''' retention condition. Example: TipoNota "" and cidadePrestacao 3550 with no retained rows
    ''' falls back to cidadeEmitente.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorPrefeitura( _
        ByVal numeroServico As Integer, _
        ByVal cidadeEmitente As Integer, _
        ByVal cidadePrestacao As Integer, _
        Optional ByVal codigoServico As String = "", _
        Optional ByVal TipoNota As String = "") _
    As CodigoServicoFiscalPrefeitura

        Try
            Dim oRet As New CodigoServicoFiscalPrefeitura
            Dim codigoSelecionado As String


            If (TipoNota = "" Or TipoNota = "0") Then
                If cidadePrestacao > -1 Then
                    oRet = ConsultarCodigoServicoFiscalPrefeitura(numeroServico, cidadePrestacao, True, codigoServico)

                    ' EOF on the default view means no rows came back, so control drops to the
                    ' issuing-city lookup below instead of returning an empty result.
                    If Not oRet.DefaultView.EOF Then
                        If oRet.RowCount > 1 Then
                            Dim oBrowse As New CodigoServicoMunicipioEvents
                            ' Start shows the loaded table so the user can pick one row. The
                            ' filter then keeps only rows matching the picked code, city and
                            ' municipal taxation code. NumCid_csfp here holds the "number
                            ' description" text built by the query, so the filter compares against
                            ' that same concatenated text.
                            oBrowse.Start(oRet.GetDataSet.Tables(0))
                            codigoSelecionado = oBrowse.LinhaSelecionada("CodServico_csfp").ToString().Trim()

                            Dim numCid = oBrowse.LinhaSelecionada("NumCid_csfp").ToString().Trim()
                            Dim CodigoTributacao = oBrowse.LinhaSelecionada("CodTributacaoMunicipio_csfp").ToString().Trim()
                            ' Single quotes are doubled so a value such as O'Brien stays inside
                            ' the filter's string literal. The returned object is the cached
                            ' instance, so this filter stays on it until a later call with the
                            ' same arguments clears it.
                            oRet.Filter = "CodServico_csfp = '" & codigoSelecionado.Replace("'", "''") & "' AND NumCid_csfp = '" & numCid.Replace("'", "''") & "' AND CodTributacaoMunicipio_csfp =  '" & CodigoTributacao.Replace("'", "''") & "' "
                        End If
                        Return oRet
                    End If
                End If
                ' Reached when the service-city lookup was skipped or found nothing. Here only the
                ' code column narrows multiple rows, so rows sharing that code all stay visible.
                oRet = ConsultarCodigoServicoFiscalPrefeitura(numeroServico, cidadeEmitente, False, codigoServico)
                If oRet.RowCount > 1 Then
                    Dim oBrowse As New CodigoServicoMunicipioEvents
                    oBrowse.Start(oRet.GetDataSet.Tables(0))
                    codigoSelecionado = oBrowse.LinhaSelecionada("CodServico_csfp").ToString().Trim()
                    oRet.Filter = "CodServico_csfp = '" & codigoSelecionado.Replace("'", "''") & "'"
                End If
                Return oRet
            End If

            ' Any TipoNota other than "" or "0" goes straight to the issuing city, with the same
            ' single-code narrowing when several rows match.
            oRet = ConsultarCodigoServicoFiscalPrefeitura(numeroServico, cidadeEmitente, False, codigoServico)
            If oRet.RowCount > 1 Then
                Dim oBrowse As New CodigoServicoMunicipioEvents
                oBrowse.Start(oRet.GetDataSet.Tables(0))
                codigoSelecionado = oBrowse.LinhaSelecionada("CodServico_csfp").ToString().Trim()
                oRet.Filter = "CodServico_csfp = '" & codigoSelecionado.Replace("'", "''") & "'"
            End If
            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Consulta Codigo Servico Fiscal Prefeitura
    ''' </summary>
    Private Function ConsultarCodigoServicoFiscalPrefeitura(
        ByVal numeroServico As Integer, _
        ByVal cidade As Integer, _
        ByVal reterIss As Boolean, _
        Optional ByVal codigoServico As String = ""
    ) As CodigoServicoFiscalPrefeitura

        Dim oInfo As New CodigoServicoFiscalPrefeitura
        Dim queryString = New StringBuilder()
        ' For example, service 12, city 3550, retention True and code "" give the key
        ' "12_3550_True__False". Nothing and "" produce different keys.
        Dim _key As String = String.Format("{0}_{1}_{2}_{3}_{4}", numeroServico, cidade, reterIss, codigoServico, IsNothing(codigoServico))
        Try

            ' On a miss, the query is built, loaded once and stored under the key. On a hit, the
            ' stored object is returned with its filter cleared and without requerying, so its
            ' rows reflect the database as it was at the first load for that key.
            If Not _cacheCodigoServicoFiscalPrefeitura.ContainsKey(_key) Then

                queryString.AppendLine(" SELECT CAST(CodigoServicoFiscalPrefeitura.NumCsf_csfp AS VARCHAR(150)) + ' ' + Descr_csf AS NumCsf_csfp, ")
                queryString.AppendLine("        CAST(CodigoServicoFiscalPrefeitura.NumCid_csfp AS VARCHAR(150)) + ' ' + Desc_cid AS NumCid_csfp, ")
                queryString.AppendLine("        CodigoServicoFiscalPrefeitura.CodServico_csfp, CodigoServicoFiscalPrefeitura.PorcISS_csfp, ")
                queryString.AppendLine("        PorcBaseCalculoISS_csfp, DeduzirNfISS_csfp, CodTributacaoMunicipio_csfp, ")
                queryString.AppendLine("        NaturezaOperacao_csfp, RegimeEspecialTributacao_csfp, ReterISSNoMunicipio_csfp, CarregarCeidaObra_csfp ")
                queryString.AppendLine(" FROM CodigoServicoFiscalPrefeitura ")
                queryString.AppendLine(" INNER JOIN CodigoServicoFiscal ")
                queryString.AppendLine(" 	ON CodigoServicoFiscal.Num_csf = CodigoServicoFiscalPrefeitura.NumCsf_csfp ")
                queryString.AppendLine(" INNER JOIN Cidades ")
                queryString.AppendLine("    ON Cidades.Num_cid = CodigoServicoFiscalPrefeitura.NumCid_csfp ")
                ' Service number and city are integers formatted straight into the SQL text. Only
                ' the string code below needs quote escaping.
                queryString.AppendLine(String.Format(" WHERE NumCsf_csfp = {0}", numeroServico))
                queryString.AppendLine(String.Format("   AND NumCid_csfp = {0}", cidade))
                If reterIss Then
                    queryString.AppendLine("   AND ReterISSNoMunicipio_csfp = 1")
                End If
                ' VB string comparison treats Nothing as equal to "", so both skip this branch.
                ' Nothing then adds a condition that is always false and yields no rows. "" leaves
                ' the code unrestricted and returns every code for the service and city.
                If codigoServico <> "" Then
                    queryString.AppendLine(String.Format("   AND CodServico_csfp = '{0}'", codigoServico.Replace("'", "''")))
                Else
                    If IsNothing(codigoServico) Then
                        queryString.AppendLine("   AND 1 = 0")
                    End If
                End If
                oInfo.loadDefaultView(queryString.ToString)
                _cacheCodigoServicoFiscalPrefeitura(_key) = oInfo
            Else
                _cacheCodigoServicoFiscalPrefeitura(_key).Filter = ""
                Return _cacheCodigoServicoFiscalPrefeitura(_key)
            End If
            Return oInfo
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Loads the contributor rows for one service number and company, with both Where values
    ''' combined by AND. When nothing matches, the object is still returned, just with no rows.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorContribuinte(ByVal numeroServico As Integer, ByVal empresa As String) As CodigoServicoFiscalContribuinte
        Try
            Dim oInfo As New CodigoServicoFiscalContribuinte
            oInfo.Where.NumCsf_csfc.Value = numeroServico
            oInfo.Where.Empresa_csfc.Value = empresa
            oInfo.Query.Load("AND")
            Return oInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches service number and city with AND and returns CodServico_csfp from the loaded object.
    ''' It returns String.Empty when no row matches, so a missing row and a row with an empty code
    ''' look the same to the caller.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPrefeituraPorNumeroServico(ByVal numeroServico As Integer, municipio As Integer) As String
        Try
            Dim oInfo As New CodigoServicoFiscalPrefeitura
            With oInfo
                .Where.NumCsf_csfp.Value = numeroServico
                .Where.NumCid_csfp.Value = municipio
                .Query.Load("AND")
            End With
            Return If(oInfo.RowCount > 0, oInfo.CodServico_csfp, String.Empty)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava um código de serviço e retorna o código seqüencial gerado
    ''' para o novo Código de Serviço
    ''' </summary>
    Public Function GravarCodigoServico(
        ByRef oCodServicoInfo As CodigoServicoFiscalInfo,
        ByRef oListaCodServicoPessoa() As CodigoServicoFiscalPessoaInfo,
        ByRef oListaCodServicoPrefeitura() As CodigoServicoFiscalPrefeituraInfo,
        ByRef oListaCodServicoCNAE() As CodigoServicoFiscalCNAEInfo,
        ByRef oListaCodServicoContribuinte() As CodigoServicoFiscalContribuinteInfo,
        ByVal codigoServicoOrigemDuplicacao As Integer) As Integer

        ' Inserts the service and then each kind of child in one transaction, and returns
        ' oCodServicoInfo.Num_csf as it stands after the insert. Any exception rolls back the
        ' transaction and is rethrown.
        Try
            AbrirTransacao.BeginTransaction()

            ' Inclui o código de serviço
            InserirCodigoServico(oCodServicoInfo)

            ' Inclui as pessoas
            If Not oListaCodServicoPessoa Is Nothing Then
                ' Children are written only after the service row, because each takes its NumCsf
                ' from oCodServicoInfo.Num_csf as the insert left it. A Nothing array is skipped,
                ' and an empty one writes nothing.
                For Each oCodServicoPessoaInfo As CodigoServicoFiscalPessoaInfo In oListaCodServicoPessoa
                    oCodServicoPessoaInfo.NumCsf_csfp = oCodServicoInfo.Num_csf
                    ' Each person also gets a PessoaServicoFiscal link to the new number. The
                    ' duplication step below relies on these links to avoid copying a person
                    ' twice.
                    InserirCodigoServicoPessoa(oCodServicoPessoaInfo)
                    '--> Duplica os relacionamentos (PessoaServicoFiscal)
                    InserirPessoaServicoFiscal(oCodServicoPessoaInfo.CodPes_csfp, oCodServicoInfo.Num_csf, False)
                Next
            End If

            ' Inclui as prefeituras
            If Not oListaCodServicoPrefeitura Is Nothing Then
                For Each oCodServicoPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo In oListaCodServicoPrefeitura
                    oCodServicoPrefeituraInfo.NumCsf_csfp = oCodServicoInfo.Num_csf
                    InserirCodigoServicoPrefeitura(oCodServicoPrefeituraInfo)
                Next
            End If

            ' Inclui os CNAEs
            If Not oListaCodServicoCNAE Is Nothing Then
                For Each oCodServicoCNAEInfo As CodigoServicoFiscalCNAEInfo In oListaCodServicoCNAE
                    oCodServicoCNAEInfo.NumCsf_csfc = oCodServicoInfo.Num_csf
                    InserirCodigoServicoCNAE(oCodServicoCNAEInfo)
                Next
            End If

            ' Inclui os contribuintes
            If Not oListaCodServicoContribuinte Is Nothing Then
                For Each oCodServicoContribInfo As CodigoServicoFiscalContribuinteInfo In oListaCodServicoContribuinte
                    oCodServicoContribInfo.NumCsf_csfc = oCodServicoInfo.Num_csf
                    InserirCodigoServicoContribuinte(oCodServicoContribInfo)
                Next
            End If

            '' Duplicar Relacionamento (PessoaServicoFiscal)
            If codigoServicoOrigemDuplicacao > 0 Then
                ' Runs only when duplicating from an existing service, copying the origin's
                ' PessoaServicoFiscal links to the new number. @NumCsf_psf comes from the entity's
                ' parameter definition and carries the origin number; @NovoCodServico carries the
                ' new one.
                Dim oPessoaServicoFiscal As New PessoaServicoFiscal
                Dim oParameters As New ListDictionary
                With oParameters
                    .Add(_PessoaServicoFiscal.Parameters.NumCsf_psf, codigoServicoOrigemDuplicacao)
                    .Add(UAUADODBUtil.CriaADODBAParameter("@NovoCodServico", SqlDbType.Int, 0), oCodServicoInfo.Num_csf)
                End With

                Dim oSql As New StringBuilder
                With oSql
                    .Append("INSERT INTO PessoaServicoFiscal (NumCsf_psf, CodPes_psf) ")
                    .AppendFormat("SELECT {0},CodPes_psf ", oCodServicoInfo.Num_csf)
                    .Append("FROM PessoaServicoFiscal ")
                    .Append("WHERE NumCsf_psf = @NumCsf_psf ")
                    ' The NOT IN check skips persons already linked to the new service, such as
                    ' those added by the person loop. Example: if the origin links persons 7 and 9
                    ' and person 9 is already linked to the new code, only 7 is copied.
                    .Append("	AND CodPes_psf NOT IN (SELECT CodPes_psf FROM PessoaServicoFiscal WHERE NumCsf_psf = @NovoCodServico) ")
                End With

                Dim iRowsAffected As Integer
                oPessoaServicoFiscal.ExecuteSql(oSql.ToString, oParameters, UAUADODB.CommandTypeEnum.adCmdText, iRowsAffected)
            End If

            ' The commit is reached only after every insert and the duplication succeed, so all of
            ' the writes above are committed together.
            AbrirTransacao.CommitTransaction()

            Return oCodServicoInfo.Num_csf

        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    Public Sub AlterarCodigoServicoFiscal( _
        ByRef oCodServicoInfo As CodigoServicoFiscalInfo, _
        ByRef oListaCodServicoPessoa() As CodigoServicoFiscalPessoaInfo, _
        ByRef oListaCodServicoPrefeitura() As CodigoServicoFiscalPrefeituraInfo, _
        ByRef oListaCodServicoCNAE() As CodigoServicoFiscalCNAEInfo, _
        ByRef oListaCodServicoContribuinte() As CodigoServicoFiscalContribuinteInfo _
    )

        Try
            ' Deletes all existing child rows of each kind for Num_csf and reinserts the given
            ' arrays. The order is contributors, CNAEs, prefeituras and persons, and the service
            ' row itself is updated last. A Nothing array leaves that kind with no rows after its
            ' delete. On any exception the catch rolls back the whole transaction, deletes
            ' included.
            AbrirTransacao.BeginTransaction()

            ' Exclui os contribuintes
            ExcluirCodigoServicoContribuinte(oCodServicoInfo.Num_csf)

            ' Inclui os contribuintes
            If Not oListaCodServicoContribuinte Is Nothing Then
                For Each oCodServicoContribInfo As CodigoServicoFiscalContribuinteInfo In oListaCodServicoContribuinte
                    oCodServicoContribInfo.NumCsf_csfc = oCodServicoInfo.Num_csf
                    InserirCodigoServicoContribuinte(oCodServicoContribInfo)
                Next
            End If

            ' Exclui os CNAEs
            ExcluirCodigoServicoCNAE(oCodServicoInfo.Num_csf)

            ' Inclui os CNAEs
            If Not oListaCodServicoCNAE Is Nothing Then
                For Each oCodServicoCNAEInfo As CodigoServicoFiscalCNAEInfo In oListaCodServicoCNAE
                    oCodServicoCNAEInfo.NumCsf_csfc = oCodServicoInfo.Num_csf
                    InserirCodigoServicoCNAE(oCodServicoCNAEInfo)
                Next
            End If

            ' Exclui as prefeituras
            ExcluirCodigoServicoPrefeitura(oCodServicoInfo.Num_csf)

            ' Inclui as prefeituras
            If Not oListaCodServicoPrefeitura Is Nothing Then
                For Each oCodServicoPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo In oListaCodServicoPrefeitura
                    oCodServicoPrefeituraInfo.NumCsf_csfp = oCodServicoInfo.Num_csf
                    InserirCodigoServicoPrefeitura(oCodServicoPrefeituraInfo)
                Next
            End If

            ' Exclui as pessoas
            ExcluirCodigoServicoPessoa(oCodServicoInfo.Num_csf)

            ' Inclui as pessoas
            If Not oListaCodServicoPessoa Is Nothing Then
                For Each oCodServicoPessoaInfo As CodigoServicoFiscalPessoaInfo In oListaCodServicoPessoa
                    oCodServicoPessoaInfo.NumCsf_csfp = oCodServicoInfo.Num_csf
                    InserirCodigoServicoPessoa(oCodServicoPessoaInfo)
                    '--> Duplica os relacionamentos (PessoaServicoFiscal)
                    InserirPessoaServicoFiscal(oCodServicoPessoaInfo.CodPes_csfp, oCodServicoInfo.Num_csf, False)
                Next
            End If

            ' Altera o Código de Serviço
            AlterarCodigoServico(oCodServicoInfo)

            AbrirTransacao.CommitTransaction()

        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Sub

#End Region

#Region " Metodos Privados "

    ''' <summary>
    ''' Inserts the service row and returns Num_csf as it stands on the info object after Insert.
    ''' GravarCodigoServico reads that property directly rather than using this return value.
    ''' </summary>
    Private Function InserirCodigoServico(ByVal oCodServicoInfo As CodigoServicoFiscalInfo) As Integer
        Try
            Dim oCodServico As New CodigoServicoFiscal
            oCodServico.Insert(oCodServicoInfo)

            Return oCodServicoInfo.Num_csf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one person row whose NumCsf the caller has already set.
    ''' </summary>
    Private Sub InserirCodigoServicoPessoa(ByVal oCodServicoPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Try
            Dim oCodServicoPessoa As New CodigoServicoFiscalPessoa
            oCodServicoPessoa.Insert(oCodServicoPessoaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one city row whose NumCsf the caller has already set.
    ''' </summary>
    Private Sub InserirCodigoServicoPrefeitura(ByVal oCodServicoPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
        Try
            Dim oCodServicoPrefeitura As New CodigoServicoFiscalPrefeitura
            oCodServicoPrefeitura.Insert(oCodServicoPrefeituraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the person and city insert helpers, a failure here rolls back the open transaction
    ''' itself before rethrowing. The calling method's catch then issues its own rollback.
    ''' </summary>
    Private Sub InserirCodigoServicoCNAE(ByVal oCodServicoCNAEInfo As CodigoServicoFiscalCNAEInfo)
        Try
            Dim oCodServicoCNAE As New CodigoServicoFiscalCNAE
            oCodServicoCNAE.Insert(oCodServicoCNAEInfo)
        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Handles failure the same way as the CNAE insert, rolling back here before rethrowing to the
    ''' caller.
    ''' </summary>
    Private Sub InserirCodigoServicoContribuinte(ByVal oCodServicoContribInfo As CodigoServicoFiscalContribuinteInfo)
        Try
            Dim oCodServicoContrib As New CodigoServicoFiscalContribuinte
            oCodServicoContrib.Insert(oCodServicoContribInfo)
        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the service row from the info object. AlterarCodigoServicoFiscal calls it only after
    ''' all child rows have been rewritten.
    ''' </summary>
    Private Sub AlterarCodigoServico(ByVal oCodServicoFiscalInfo As CodigoServicoFiscalInfo)
        Try
            Dim oCodServico As New CodigoServicoFiscal
            oCodServico.Alter(oCodServicoFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates a single person row in place through Alter, in contrast to the delete-and-reinsert
    ''' path of AlterarCodigoServicoFiscal.
    ''' </summary>
    Private Sub AlterarCodigoServicoFiscalPessoa(ByVal oCodServicoPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Try
            Dim oCodServicoPessoa As New CodigoServicoFiscalPessoa
            oCodServicoPessoa.Alter(oCodServicoPessoaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates a single city row in place through Alter.
    ''' </summary>
    Private Sub AlterarCodigoServicoFiscalPrefeitura(ByVal oCodServicoPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
        Try
            Dim oCodServicoPrefeitura As New CodigoServicoFiscalPrefeitura
            oCodServicoPrefeitura.Alter(oCodServicoPrefeituraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates a single CNAE row in place through Alter.
    ''' </summary>
    Private Sub AlterarCodigoServicoFiscalCNAE(ByVal oCodServicoCNAEInfo As CodigoServicoFiscalCNAEInfo)
        Try
            Dim oCodServicoCNAE As New CodigoServicoFiscalCNAE
            oCodServicoCNAE.Alter(oCodServicoCNAEInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
