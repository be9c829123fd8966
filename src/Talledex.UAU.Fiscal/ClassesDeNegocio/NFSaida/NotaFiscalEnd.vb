' Saves, deletes, queries and validates the address rows of an outgoing fiscal note in
' NotaFiscalEndereco, each row keyed by company, note number and an address type (0 sender, 1
' recipient, 2 bookkeeping company, 3 delivery, 4 pickup, 5 intermediary, as the code's own
' comments name them). Salvar passes the inherited fields through PreencherInfo, which turns empty
' strings and null numeric fields into column nulls, and hands the result to
' NotaFiscalEndereco.Insert. Excluir removes the note's addresses with a raw SQL statement.
' RetornarSqlMontaConsultaEnderecoNFSaida builds one SELECT per address type and
' MontaConsultaEnderecoNFSaida runs it. Validar checks a list of addresses against the note, and
' IsColumnNullBase and SetColumnNullBase reach the base class's private backing fields by
' reflection.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace ClassesDeNegocio.NFSaida

    ''' <summary>
    ''' Business wrapper over NotaFiscalEnderecoInfo: it inherits the same column fields and adds
    ''' saving, deleting, query building and validation on top of them.
    ''' </summary>
    Public Class NotaFiscalEnd
        Inherits NotaFiscalEnderecoInfo


#Region "Propriedades"

        Public Property UFFornecedor As String
        ''' <summary>
        ''' Used only by Validar, which passes it to ExisteEnderecoDestinatario for recipient
        ''' addresses; PreencherInfo does not copy it, so Salvar never writes it.
        ''' </summary>
        Public Property CodIBGE As String

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Builds the row from this instance's current values and inserts it; a failure while
        ''' filling or inserting reaches the caller unchanged, and nothing here checks whether a row
        ''' with the same key already exists, so duplicates are left to Insert and the database.
        ''' </summary>
        Public Sub Salvar()

            Dim beNotaFiscalEnd As New NotaFiscalEndereco()
            Dim nfEndProp As New NotaFiscalEnderecoInfo()

            Try
                ' The info object created above is replaced by the one PreencherInfo returns, so
                ' only the fields that method copies reach the insert.
                nfEndProp = PreencherInfo()
                beNotaFiscalEnd.Insert(nfEndProp)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Deletes every address row of the note identified by Empresa_NfEnd and NumNf_NfEnd,
        ''' whatever its Tipo_NfEnd, so the sender, recipient, delivery and other addresses go
        ''' together; Tipo_NfEnd on this instance is not used.
        ''' </summary>
        Public Sub Excluir()
            Dim beNotaFiscalEnd As New NotaFiscalEndereco
            Dim sql As New StringBuilder()
            Try
                sql.Append("DELETE FROM NotaFiscalEndereco")

                ' The key values are concatenated into the text before AppendFormat sees it, so
                ' for company 1 and note 250 the statement reads DELETE FROM NotaFiscalEndereco
                ' WHERE Empresa_NfEnd = 1 AND NumNf_NfEnd = 250.
                sql.AppendFormat(" WHERE Empresa_NfEnd = " & Me.Empresa_NfEnd)

                sql.AppendFormat(" AND NumNf_NfEnd = " & Me.NumNf_NfEnd)

                ' The statement runs through the same data-access object used for inserts and
                ' queries; its return value is not used here.
                beNotaFiscalEnd.ExecuteSql(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies this instance into a new NotaFiscalEnderecoInfo and marks absent values as
        ''' explicit column nulls, so the insert writes NULL rather than a default. Numeric keys and
        ''' TipoPes are tested with IsColumnNullBase on the inherited backing field. Text columns
        ''' are tested with String.IsNullOrEmpty, so an empty string such as a blank complement is
        ''' stored as NULL, not as ''.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalEnderecoInfo

            Dim enderecoInfo As New NotaFiscalEnderecoInfo()

            Try

                ' The key columns and Tipo_NfEnd are copied without a null check; they identify
                ' the row, and Excluir and the query filter on them.
                enderecoInfo.Empresa_NfEnd = Me.Empresa_NfEnd
                enderecoInfo.NumNf_NfEnd = Me.NumNf_NfEnd
                enderecoInfo.Tipo_NfEnd = Me.Tipo_NfEnd

                ' MyBase.ColumnNames supplies the column name, and IsColumnNullBase adds an
                ' underscore to it to find the private field, so these names must match the base
                ' class fields exactly.
                If Me.IsColumnNullBase(MyBase.ColumnNames.NumBrrLogBrr_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.NumBrrLogBrr_NfEnd)
                Else
                    enderecoInfo.NumBrrLogBrr_NfEnd = Me.NumBrrLogBrr_NfEnd
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.NumLogrLogBrr_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.NumLogrLogBrr_NfEnd)
                Else
                    enderecoInfo.NumLogrLogBrr_NfEnd = Me.NumLogrLogBrr_NfEnd
                End If

                If String.IsNullOrEmpty(Me.NumEnd_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.NumEnd_NfEnd)
                Else
                    enderecoInfo.NumEnd_NfEnd = Me.NumEnd_NfEnd
                End If

                If String.IsNullOrEmpty(Me.Compl_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.Compl_NfEnd)
                Else
                    enderecoInfo.Compl_NfEnd = Me.Compl_NfEnd
                End If

                If String.IsNullOrEmpty(Me.CNPJ_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.CNPJ_NfEnd)
                Else
                    enderecoInfo.CNPJ_NfEnd = Me.CNPJ_NfEnd
                End If

                If Me.IsColumnNullBase(MyBase.ColumnNames.TipoPes_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.TipoPes_NfEnd)
                Else
                    enderecoInfo.TipoPes_NfEnd = Me.TipoPes_NfEnd
                End If

                If String.IsNullOrEmpty(Me.InscrEst_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.InscrEst_NfEnd)
                Else
                    enderecoInfo.InscrEst_NfEnd = Me.InscrEst_NfEnd
                End If

                If String.IsNullOrEmpty(Me.InscrMunic_NfEnd) Then
                    enderecoInfo.SetColumnNull(enderecoInfo.ColumnNames.InscrMunic_NfEnd)
                Else
                    enderecoInfo.InscrMunic_NfEnd = Me.InscrMunic_NfEnd
                End If

                ' Estrangeiro_NfEnd is always copied; Validar uses it to skip the recipient CNPJ
                ' checks, while the recipient query reads the note's own Estrangeiro_nf flag
                ' instead.
                enderecoInfo.Estrangeiro_NfEnd = Me.Estrangeiro_NfEnd

                Return enderecoInfo
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Runs the SELECT built by RetornarSqlMontaConsultaEnderecoNFSaida with the same arguments
        ''' and returns the resulting Recordset; the defaults -1, -1 and an empty list mean no
        ''' filter on company, note number or bookkeeping companies.
        ''' </summary>
        Public Function MontaConsultaEnderecoNFSaida(tipoEnd As Byte, Optional empresa As Integer = -1, Optional numNF As Integer = -1,
                                                     Optional empresasEscr As String = "") As Recordset
            Dim beEnd As New NotaFiscalEndereco()

            Try
                Return beEnd.ExecuteSql(RetornarSqlMontaConsultaEnderecoNFSaida(tipoEnd, empresa, numNF, empresasEscr))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a SELECT that returns one row per stored address of the requested type. The fixed
        ''' NotaFiscalEndereco columns come first, then a CodPessoa column and a column list for the
        ''' type (campos). The joins follow: first those for the type (translado), then the shared
        ''' chain from NotaFiscalEndereco through LogBairro, Logradouro, Bairro, Cidades and Nacao.
        ''' Each campos column prefers the address reached through that chain and falls back,
        ''' through COALESCE, to the company or person registration.
        ''' </summary>
        Public Function RetornarSqlMontaConsultaEnderecoNFSaida(tipoEnd As Byte, Optional empresa As Integer = -1,
                                                                Optional numNF As Integer = -1, Optional empresasEscr As String = "") As String
            Dim campos As String = ""
            Dim translado As String = ""
            ' Defaults to the note's person; only type 5 replaces it with the intermediary, so
            ' every type still returns a CodPessoa column.
            Dim codTipoPes As String = "NotasFiscais.CodPes_nf AS CodPessoa,"

            Dim sql As String
            Dim beEnd As New NotaFiscalEndereco()
            Try
                ' Only the values 0 to 5 set campos; types 3 and 4 set no translado and rely on
                ' the shared joins alone.
                Select Case tipoEnd
                    'Remetente
                    Case 0
                        ' When the note address has no linked street, the sender falls back to the
                        ' issuing company's registered address fields, with city and nation taken
                        ' from the company's city (CidadesEmpresa, NacaoEmpresa).
                        campos = "   COALESCE(Logradouro.Desc_Logr, Empresas.Endereco_emp) AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, Empresas.CEP_emp) AS CEP,
                              COALESCE(Bairro.Desc_brr, Empresas.Setor_emp) AS Bairro,
                              COALESCE(Cidades.Desc_cid, Empresas.Cidade_emp) AS Cidade,
                              COALESCE(Cidades.DescUF_cid, Empresas.UF_emp) AS UF,
                              COALESCE(Cidades.Num_cid, CidadesEmpresa.Num_cid) AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid) AS CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao) AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, NacaoEmpresa.Descr_Nacao) AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao) AS CodNacaoBACEN,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio "

                        ' Joins the company through NotasFiscais.Empresa_nf; as an INNER JOIN it
                        ' drops notes whose company row does not exist.
                        translado = "INNER JOIN Empresas WITH(NOLOCK) 
                              ON NotasFiscais.Empresa_nf = Empresas.Codigo_emp
                           LEFT JOIN Cidades AS CidadesEmpresa WITH(NOLOCK) 
                              ON Empresas.NumCid_emp = CidadesEmpresa.Num_cid
                           LEFT JOIN Nacao AS NacaoEmpresa WITH(NOLOCK) 
                              ON CidadesEmpresa.CodNacao_cid = NacaoEmpresa.Codigo_Nacao "
                        'Destinatario
                    Case 1
                        ' The fallback to the person's address applies only when
                        ' NotasFiscais.Estrangeiro_nf is 0; for any other value it is '' (0 for
                        ' CodIBGE), so a foreign recipient without a linked street shows blank
                        ' fields. When the person has no PesFiscal row, TipoContribuinteICMS_pfis
                        ' defaults to 9 and ConsumidorFinal_pfis to 0.
                        campos = "   COALESCE(Logradouro.Desc_Logr, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN PesEndereco.Endereco_pend ELSE '' END) AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN CEP_pend ELSE '' END) AS CEP,
                              COALESCE(Bairro.Desc_brr, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN Bairro_pend ELSE '' END) AS Bairro,
                              COALESCE(Cidades.Desc_cid, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN Cidade_pend ELSE '' END) AS Cidade,
                              COALESCE(Cidades.DescUF_cid, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN UF_pend ELSE '' END) AS UF,
                              COALESCE(Cidades.Num_cid, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN CidadesPessoas.Num_cid ELSE '' END) AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN CidadesPessoas.CodIBGE_cid ELSE 0 END) As CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, Case NotasFiscais.Estrangeiro_nf When 0 Then NacaoPessoas.Codigo_Nacao Else '' END) AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN NacaoPessoas.Descr_Nacao ELSE '' END) AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, CASE NotasFiscais.Estrangeiro_nf WHEN 0 THEN NacaoPessoas.CodBancoCentral_Nacao ELSE '' END) AS CodNacaoBACEN,
                              COALESCE(Pessoas.DtCad_pes, '') AS DataCadPes,
                              COALESCE(Pessoas.Nome_pes, '') AS NomePessoa,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio,
                              COALESCE(PesFiscal.TipoContribuinteICMS_pfis, 9) AS TipoContribuinteICMS_pfis,
                              COALESCE(PesFiscal.ConsumidorFinal_pfis, 0) AS ConsumidorFinal_pfis "

                        ' PesEndereco is limited to Tipo_pend = 0, which the inline SQL comment
                        ' marks as the main address; Pessoas is an INNER JOIN, so a note whose
                        ' CodPes_nf matches no person returns no recipient row.
                        translado = "INNER JOIN Pessoas WITH(NOLOCK) 
                              ON NotasFiscais.CodPes_nf = Pessoas.cod_pes
                           LEFT JOIN PesEndereco WITH(NOLOCK) 
                              ON PesEndereco.CodPes_pend = Pessoas.cod_pes 
                              AND PesEndereco.Tipo_pend = 0 /* 0-Endereço principal */ 
                           LEFT JOIN Cidades AS CidadesPessoas WITH(NOLOCK) 
                              ON PesEndereco.NumCid_pend = CidadesPessoas.Num_cid
                           LEFT JOIN Nacao AS NacaoPessoas WITH(NOLOCK) 
                              ON NacaoPessoas.Codigo_Nacao = CidadesPessoas.CodNacao_cid
                           LEFT JOIN PesFiscal WITH(NOLOCK) 
                              ON PesFiscal.CodPes_pfis = Pessoas.cod_pes "
                        'Empresa Escriturada
                    Case 2
                        ' The same columns as the sender plus AmbienteEmissaoNFSe, which is 0 when
                        ' the address city has no value; unlike the sender, the company comes from
                        ' EmpresaEscr_nf.
                        campos = "   COALESCE(Logradouro.Desc_Logr, Empresas.Endereco_emp) AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, Empresas.CEP_emp) AS CEP,
                              COALESCE(Bairro.Desc_brr, Empresas.Setor_emp) AS Bairro,
                              COALESCE(Cidades.Desc_cid, Empresas.Cidade_emp) AS Cidade,
                              COALESCE(Cidades.DescUF_cid, Empresas.UF_emp) AS UF,
                              COALESCE(Cidades.Num_cid, CidadesEmpresa.Num_cid) AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid) AS CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao) AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, NacaoEmpresa.Descr_Nacao) AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao) AS CodNacaoBACEN,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio,
                              COALESCE(Cidades.AmbienteEmissaoNFSe_cid, 0) AS AmbienteEmissaoNFSe "

                        translado = "INNER JOIN Empresas WITH(NOLOCK) 
                              ON NotasFiscais.EmpresaEscr_nf = Empresas.Codigo_emp
                           LEFT JOIN Cidades AS CidadesEmpresa WITH(NOLOCK) 
                              ON Empresas.NumCid_emp = CidadesEmpresa.Num_cid
                           LEFT JOIN Nacao AS NacaoEmpresa WITH(NOLOCK) 
                              ON CidadesEmpresa.CodNacao_cid = NacaoEmpresa.Codigo_Nacao "
                        'Entrega
                    Case 3
                        ' Delivery has no registration fallback: without a linked street, every
                        ' address column comes back as ''.
                        campos = "   COALESCE(Logradouro.Desc_Logr, '') AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, '') AS CEP,
                              COALESCE(Bairro.Desc_brr, '') AS Bairro,
                              COALESCE(Cidades.Desc_cid, '') AS Cidade,
                              COALESCE(Cidades.DescUF_cid, '') AS UF,
                              COALESCE(Cidades.Num_cid, '') AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, '') AS CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, '') AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, '') AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, '') AS CodNacaoBACEN,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio "

                        'Retirada
                    Case 4
                        ' Identical to the delivery list; the two types differ only through the
                        ' Tipo_NfEnd filter in the WHERE clause.
                        campos = "   COALESCE(Logradouro.Desc_Logr, '') AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, '') AS CEP,
                              COALESCE(Bairro.Desc_brr, '') AS Bairro,
                              COALESCE(Cidades.Desc_cid, '') AS Cidade,
                              COALESCE(Cidades.DescUF_cid, '') AS UF,
                              COALESCE(Cidades.Num_cid, '') AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, '') AS CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, '') AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, '') AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, '') AS CodNacaoBACEN,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio "

                        'Intermediario
                    Case 5

                        ' The intermediary uses a three-step COALESCE: the linked street address,
                        ' then the person's main address, then '' (0 for CodIBGE), whatever the
                        ' foreign flag says.
                        campos = "   COALESCE(Logradouro.Desc_Logr, PesEndereco.Endereco_pend, '') AS Endereco,
                              COALESCE(Logradouro.CEP_Logr, PesEndereco.CEP_pend, '') AS CEP,
                              COALESCE(Bairro.Desc_brr, PesEndereco.Bairro_pend, '') AS Bairro,
                              COALESCE(Cidades.Desc_cid, PesEndereco.Cidade_pend, '') AS Cidade,
                              COALESCE(Cidades.DescUF_cid, PesEndereco.UF_pend, '') AS UF,
                              COALESCE(Cidades.Num_cid, CidadesPessoas.Num_cid, '') AS NumCidade,
                              COALESCE(Cidades.CodIBGE_cid, CidadesPessoas.CodIBGE_cid, 0) AS CodIBGE,
                              COALESCE(Nacao.Codigo_Nacao, NacaoPessoas.Codigo_Nacao, '') AS CodNacao,
                              COALESCE(Nacao.Descr_Nacao, NacaoPessoas.Descr_Nacao, '') AS DescrNacao,
                              COALESCE(Nacao.CodBancoCentral_Nacao, NacaoPessoas.CodBancoCentral_Nacao, '') AS CodNacaoBACEN,
                              COALESCE(Pessoas.DtCad_pes, '') AS DataCadPes,
                              COALESCE(Pessoas.Nome_pes, '') AS NomePessoa,
                              COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio "

                        ' Pessoas is a LEFT JOIN here, so a note without CodPesIntermediario_nf
                        ' still returns its intermediary address row, with the person columns
                        ' empty.
                        translado = "LEFT JOIN Pessoas WITH(NOLOCK)
                              ON NotasFiscais.CodPesIntermediario_nf = Pessoas.cod_pes
                           LEFT JOIN PesEndereco WITH(NOLOCK)
                              ON PesEndereco.CodPes_pend = Pessoas.cod_pes
                              AND PesEndereco.Tipo_pend = 0 /* 0-Endereço principal */
                           LEFT JOIN Cidades AS CidadesPessoas WITH(NOLOCK)
                              ON PesEndereco.NumCid_pend = CidadesPessoas.Num_cid
                           LEFT JOIN Nacao AS NacaoPessoas WITH(NOLOCK)
                              ON NacaoPessoas.Codigo_Nacao = CidadesPessoas.CodNacao_cid "

                        codTipoPes = "NotasFiscais.CodPesIntermediario_nf AS CodPessoa,"
                End Select

                ' codTipoPes ends with a comma and is placed right before campos, so campos must
                ' start with a column and must not end with a comma, because FROM follows it
                ' directly.
                sql = "SELECT NotaFiscalEndereco.Empresa_NfEnd,
                      NotaFiscalEndereco.NumNf_NfEnd,
                      NotaFiscalEndereco.TipoPes_NfEnd AS TipoPes,
                      NotaFiscalEndereco.CNPJ_NfEnd AS CNPJ,
                      NotaFiscalEndereco.InscrEst_NfEnd AS InscEstadual,
                      NotaFiscalEndereco.InscrMunic_NfEnd AS InscMunicipal,
                      NotaFiscalEndereco.NumEnd_NfEnd AS NumEndereco,
                      NotaFiscalEndereco.Compl_NfEnd AS Complemento,
                      NotaFiscalEndereco.NumBrrLogBrr_NfEnd AS NumBairro,
                      NotaFiscalEndereco.NumLogrLogBrr_NfEnd AS NumLogradouro,
                      NotaFiscalEndereco.Estrangeiro_NfEnd AS Estrangeiro, 
                      " & codTipoPes & " " & campos

                ' This is where Logradouro, Bairro, Cidades and Nacao, which every campos list
                ' uses, get joined; Cidades is reached through Bairro, so a street without a
                ' linked district yields no city from this chain. The Byte tipoEnd is formatted
                ' into the WHERE clause, so 1 gives Tipo_NfEnd = 1.
                sql &= "FROM NotasFiscais WITH(NOLOCK) " & translado &
                      String.Format("INNER JOIN NotaFiscalEndereco WITH(NOLOCK) 
                      ON NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf
                      AND NotaFiscalEndereco.NumNf_NfEnd = NotasFiscais.Num_nf
                   LEFT JOIN LogBairro WITH(NOLOCK) 
                      ON NotaFiscalEndereco.NumBrrLogBrr_NfEnd = LogBairro.NumBrr_logBrr
                      AND NotaFiscalEndereco.NumLogrLogBrr_NfEnd = LogBairro.NumLogr_logBrr
                   LEFT JOIN Logradouro WITH(NOLOCK) 
                      ON LogBairro.NumLogr_logBrr = Logradouro.Num_logr
                   LEFT JOIN Bairro WITH(NOLOCK) 
                      ON LogBairro.NumBrr_logBrr = Bairro.Num_brr
                   LEFT JOIN Cidades WITH(NOLOCK) 
                      ON Bairro.NumCid_brr = Cidades.Num_cid
                   LEFT JOIN Nacao WITH(NOLOCK) 
                      ON Cidades.CodNacao_cid = Nacao.Codigo_Nacao
                   WHERE NotaFiscalEndereco.Tipo_NfEnd = {0} ", tipoEnd)

                ' -1 stands for no filter, so a company or note actually numbered -1 cannot be
                ' selected through these parameters.
                If empresa <> -1 Then
                    sql &= String.Format("   AND NotaFiscalEndereco.Empresa_NfEnd =  {0} ", empresa)
                End If

                If numNF <> -1 Then
                    sql &= String.Format("   AND NotaFiscalEndereco.NumNf_NfEnd = {0} ", numNF)
                End If

                ' The comma list is split, trimmed and reduced to the entries that parse as
                ' Integer, then joined back into the SQL, so ' 3, x ,7' becomes IN (3,7). If no
                ' entry survives, IN (NULL) is written, which matches no row, so a list of only
                ' invalid codes returns an empty result rather than dropping the filter.
                If empresasEscr <> "" Then
                    Dim codigosEscr As String() = empresasEscr.Split(","c).Select(Function(codigo) codigo.Trim()).Where(Function(codigo) Integer.TryParse(codigo, Nothing)).ToArray()
                    sql &= String.Format("   AND NotasFiscais.EmpresaEscr_nf IN ({0})", If(codigosEscr.Length > 0, String.Join(",", codigosEscr), "NULL"))
                End If
                ' Trim removes the leading and trailing spaces left by the multi-line literals.
                Return Trim(sql)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks every address in nFEndereco, not this instance, with rules chosen by Tipo_NfEnd,
        ''' and collects all messages instead of stopping at the first. Sucesso starts True and is
        ''' only ever set to False, so one failure anywhere fails the whole result. Types 3 and 4
        ''' are checked only when the note's flag in nfSaida.xw accepts a separate delivery or
        ''' pickup address; any other type, such as 5, passes unchecked.
        ''' </summary>
        Public Function Validar(nFEndereco As List(Of NotaFiscalEnd), nfSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida) As ResultadoExecucao
            Dim resultadoExecucao As New ResultadoExecucao
            Dim validacao As New UAU.Fiscal.Validacoes.ValidacoesNotaFiscal()
            Dim mensagem As New StringBuilder
            Try

                resultadoExecucao.Sucesso = True

                For Each endereco In nFEndereco
                    ' mensagem holds the long multi-line texts, so it is cleared for each address
                    ' to keep one address's text out of the next.
                    mensagem.Clear()
                    'Endereço Destino

                    Select Case endereco.Tipo_NfEnd
                        Case 1
                            ' For a recipient, both CNPJ checks are skipped when SeEstrangeiro
                            ' accepts the foreign flag; otherwise a missing CNPJ can produce two
                            ' messages, one for its absence and one for invalidity. Here
                            ' TipoPes_NfEnd goes to CNPJValido unchanged, unlike the other types.
                            If Not validacao.SeEstrangeiro(endereco.Estrangeiro_NfEnd) Then
                                'Valida se foi informado o CNPJ do destinatário
                                If Not validacao.FoiInformadoCNPJ(endereco.CNPJ_NfEnd) Then
                                    resultadoExecucao.AddMensagem("O CNPJ do destinatário é obrigatório!")
                                    resultadoExecucao.Sucesso = False
                                End If

                                'Valida CNPJ
                                If Not validacao.CNPJValido(endereco.CNPJ_NfEnd, endereco.TipoPes_NfEnd) Then
                                    resultadoExecucao.AddMensagem(String.Format("O CNPJ/CPF {0} do destinatário é inválido!", endereco.CNPJ_NfEnd))
                                    resultadoExecucao.Sucesso = False
                                End If

                            End If

                            ' Or evaluates both null checks, and OrElse then skips
                            ' ExisteEnderecoDestinatario when either the district or the street
                            ' number is null; the existence check receives the foreign flag as a
                            ' Boolean and this class's CodIBGE property.
                            If endereco.IsColumnNullBase(endereco.ColumnNames.NumBrrLogBrr_NfEnd) Or
                                endereco.IsColumnNullBase(endereco.ColumnNames.NumLogrLogBrr_NfEnd) OrElse
                                Not validacao.ExisteEnderecoDestinatario(endereco.NumBrrLogBrr_NfEnd, endereco.NumLogrLogBrr_NfEnd, IIf(endereco.Estrangeiro_NfEnd, True, False), endereco.CodIBGE) Then

                                mensagem.AppendLine("O endereço do destinatário (cliente) foi digitado no cadastro de pessoas,")
                                mensagem.AppendLine(" para gravar o documento fiscal deverá selecionar o endereço clicando no botão ''Consultar endereços do CEP''")
                                mensagem.AppendLine(" no folder ''Dados gerais'' da nota, preencheendo os dados do endereço corretamente!")
                                mensagem.AppendLine("Observação: Poderá alterar no cadastro de pessoas o endereço do cliente,")
                                mensagem.AppendLine(" selecionando o endereço no botão ''Consultar endereços do CEP'' facilitando ao inserir novas notas fiscais para o mesmo.")

                                resultadoExecucao.AddMensagem(mensagem.ToString())
                                resultadoExecucao.Sucesso = False
                            End If

                            'Endereço Remetente
                        Case 0
                            If Not validacao.FoiInformadoCNPJ(endereco.CNPJ_NfEnd) Then
                                resultadoExecucao.AddMensagem("Informe o CNPJ do remetente.")
                                resultadoExecucao.Sucesso = False
                            End If
                            ' TipoPes_NfEnd is remapped before validation, 0 becoming 2 and any
                            ' other value 1, and 0 also selects the CPF message; for example
                            ' TipoPes 1 is validated with 1 and, if rejected, reports an invalid
                            ' CNPJ.
                            If Not validacao.CNPJValido(endereco.CNPJ_NfEnd, IIf(endereco.TipoPes_NfEnd = 0, 2, 1)) Then
                                If endereco.TipoPes_NfEnd = 0 Then
                                    resultadoExecucao.AddMensagem("O CPF do remetente está está inválido.")
                                    resultadoExecucao.Sucesso = False
                                Else
                                    resultadoExecucao.AddMensagem("O CNPJ do remetente está inválido.")
                                    resultadoExecucao.Sucesso = False
                                End If
                            End If
                        Case 2
                            'Endereço  empresa escriturada

                            If Not validacao.FoiInformadoCNPJ(endereco.CNPJ_NfEnd) Then
                                resultadoExecucao.AddMensagem("Informe o CNPJ da empresa de escrituração.")
                                resultadoExecucao.Sucesso = False
                            End If

                            If Not validacao.CNPJValido(endereco.CNPJ_NfEnd, IIf(endereco.TipoPes_NfEnd = 0, 2, 1)) Then

                                If endereco.TipoPes_NfEnd = 0 Then
                                    resultadoExecucao.AddMensagem("O CPF  da empresa de escrituração está inválido.")
                                    resultadoExecucao.Sucesso = False
                                Else
                                    resultadoExecucao.AddMensagem("O CNPJ da empresa de escrituração está inválido.")
                                    resultadoExecucao.Sucesso = False
                                End If

                            End If

                            ' And binds tighter than OrElse, so the message appears when the
                            ' street number is null, or when FoiInformadoLogradouro rejects it and
                            ' SeNotaFiscalEletronica accepts nfSaida.xw.NfEletronica_nf; a null
                            ' street fails even for a note that is not electronic.
                            If endereco.IsColumnNullBase(endereco.ColumnNames.NumLogrLogBrr_NfEnd) OrElse
                                Not validacao.FoiInformadoLogradouro(endereco.NumLogrLogBrr_NfEnd) And validacao.SeNotaFiscalEletronica(nfSaida.xw.NfEletronica_nf) Then

                                mensagem.AppendLine("O endereço da empresa de escrituração foi digitado no cadastro de empresas,")
                                mensagem.AppendLine("é necessário confirmar o endereço da empresa de escrituração para nota fiscal eletrônica, ")
                                mensagem.AppendLine("clicando no botão 'Consultar endereços do CEP'")
                                mensagem.AppendLine("no folder ''Endereços'' da nota, preenchendo os dados do endereço corretamente!")
                                mensagem.AppendLine("Observação*: Poderá alterar no cadastro de empresas o endereço da empresa de escrituração,")
                                mensagem.AppendLine("selecionando o endereço no botão 'Consultar endereços do CEP' facilitando ao inserir novas ")
                                mensagem.AppendLine("notas fiscais para o mesmo.")

                                resultadoExecucao.AddMensagem(mensagem.ToString())
                                resultadoExecucao.Sucesso = False
                            End If
                        Case 3
                            'Entrega
                            If validacao.SeEntregaDif(nfSaida.xw.EntregaDif_nf) Then
                                ' Or evaluates both checks, and a missing district or street gives
                                ' a single message; the CNPJ checks below still run and may add
                                ' more.
                                If Not validacao.FoiInformadoBairro(endereco.NumBrrLogBrr_NfEnd) Or Not validacao.FoiInformadoLogradouro(endereco.NumLogrLogBrr_NfEnd) Then
                                    resultadoExecucao.AddMensagem("Informe o endereço de entrega do documento fiscal clicando no botão ''Consultar endereços do CEP''.")
                                    resultadoExecucao.Sucesso = False
                                End If
                                If Not validacao.FoiInformadoCNPJ(endereco.CNPJ_NfEnd) Then
                                    resultadoExecucao.AddMensagem("Informe o CNPJ do endereço de entrega.")
                                    resultadoExecucao.Sucesso = False
                                End If
                                If Not validacao.CNPJValido(endereco.CNPJ_NfEnd, IIf(endereco.TipoPes_NfEnd = 0, 2, 1)) Then
                                    If endereco.TipoPes_NfEnd = 0 Then
                                        resultadoExecucao.AddMensagem("O CPF  do endereço de entrega está inválido.")
                                        resultadoExecucao.Sucesso = False
                                    Else
                                        resultadoExecucao.AddMensagem("O CNPJ do endereço de entrega está inválido.")
                                        resultadoExecucao.Sucesso = False
                                    End If
                                End If
                            End If
                        Case 4
                            'Retirada
                            If validacao.SeRetiraDif(nfSaida.xw.RetiradaDif_nf) Then
                                If Not validacao.FoiInformadoBairro(endereco.NumBrrLogBrr_NfEnd) Or Not validacao.FoiInformadoLogradouro(endereco.NumLogrLogBrr_NfEnd) Then
                                    resultadoExecucao.AddMensagem("Informe o endereço de retirada do documento fiscal clicando no botão ''Consultar endereços do CEP''.")
                                    resultadoExecucao.Sucesso = False
                                End If
                                If Not validacao.FoiInformadoCNPJ(endereco.CNPJ_NfEnd) Then
                                    resultadoExecucao.AddMensagem("Informe o CNPJ do endereço de retirada.")
                                    resultadoExecucao.Sucesso = False
                                End If
                                If Not validacao.CNPJValido(endereco.CNPJ_NfEnd, IIf(endereco.TipoPes_NfEnd = 0, 2, 1)) Then
                                    If endereco.TipoPes_NfEnd = 0 Then
                                        resultadoExecucao.AddMensagem("O CPF  do endereço de retirada está inválido.")
                                        resultadoExecucao.Sucesso = False
                                    Else
                                        resultadoExecucao.AddMensagem("O CNPJ  do endereço de retirada está inválido.")
                                        resultadoExecucao.Sucesso = False
                                    End If
                                End If
                            End If
                    End Select
                Next

                Return resultadoExecucao

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Finds the private field named with a leading underscore on the direct base type,
        ''' NotaFiscalEnderecoInfo, and clears it: an Int64 field gets CLng(Nothing), which is 0,
        ''' and any other field gets Nothing. GetField returns Nothing for an unknown name, so a
        ''' misspelt column makes the FieldType access throw.
        ''' </summary>
        Public Sub SetColumnNullBase(columnName As String)

            Dim FieldInfo = Me.GetType().BaseType.GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

            If FieldInfo.FieldType.Name = "Int64" Then
                FieldInfo.SetValue(Me, CLng(Nothing))
            Else
                FieldInfo.SetValue(Me, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' Reads the same underscore-prefixed private field of the base type and returns True only
        ''' when its value is Nothing. A value-type field boxes to an object, so it can return True
        ''' only if declared Nullable and holding no value; for example an Int64 field holding 0
        ''' returns False.
        ''' </summary>
        Public Function IsColumnNullBase(columnName As String) As Boolean
            If IsNothing(Me.GetType().BaseType.GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

    End Class
End Namespace
