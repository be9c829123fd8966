' Imports rows from ADO recordsets into three tables for one company (Empresa) and product: unit
' owners, depositaries linked to an owner, and tax accounts. Each public method rewinds its
' recordset, walks it row by row, copies the fields into a repository Info object, and writes only
' rows whose key is not already stored. When EditarDetalhesImoveis is set, the owner and
' depositary imports first delete the existing rows for each personalization number, while the
' tax-account import updates matching rows instead. A depositary row is written only if its owner
' already exists, so owners must be imported before their depositaries or those rows are skipped.
' Each method returns a ResultadoExecucao carrying log messages and rethrows any exception
' unchanged.
Imports System.Data.SqlTypes
Imports UAU.Repositorio
Imports UAU.Repositorio.UAUIntegracao.Repositorios
Imports UAUADODB
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerPersonalizacoes

#Region "Importar Proprietario"

    ''' <summary>
    ''' Writes the owner rows of rsImpProprietario for the given company and product, optionally
    ''' clearing the previous owners of each personalization first, and returns a result that only
    ''' ever reports success.
    ''' </summary>
    Public Function GravarImportDadosProprientario(Empresa As Int32, Produto As Int32, rsImpProprietario As Recordset, EditarDetalhesImoveis As Boolean, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim FiculnfiRepositoryInfo As New UnidadeDetalheInfo
        Dim calculoRescisao As New GerCalculoRescisao
        Dim unidadepers As New UnidadePer
        Dim unidadesDetalheRepositorio As New UnidadeDetalhe
        Dim unidadeProprietarioInfo As New UnidadeProprietarioInfo
        Dim unidadeProprietario As New UnidadeProprietario

        Try
            resultado.Sucesso = True

            ' ADO raises an error on MoveFirst over an empty recordset, so the rewind is guarded;
            ' when empty, EOF is already true and both loops do nothing.
            If rsImpProprietario.RecordCount > 0 Then
                rsImpProprietario.MoveFirst()
            End If

            ' The delete call runs once per imported row, so a NumPer_Unp that appears on several
            ' rows is passed to ExcluirProprietariosPorPersonalizacao once for each of them.
            If EditarDetalhesImoveis = True Then
                While Not rsImpProprietario.EOF
                    Me.ExcluirProprietariosPorPersonalizacao(Empresa, Produto, rsImpProprietario.Fields("NumPer_Unp").Value)
                    rsImpProprietario.MoveNext()
                End While
            End If

            ' The delete pass leaves the cursor at EOF, so without this second rewind nothing
            ' would be inserted whenever EditarDetalhesImoveis is true.
            If rsImpProprietario.RecordCount > 0 Then
                rsImpProprietario.MoveFirst()
            End If

            While Not rsImpProprietario.EOF

                ' The same Info object is reused for every row; each field, including the two
                ' nullable ones, is reassigned here, so no value carries over from the previous
                ' row.
                With unidadeProprietarioInfo
                    .Empresa_unp = Empresa
                    .Prod_unp = Produto
                    .NumPer_unp = CInt(rsImpProprietario.Fields("NumPer_Unp").Value)
                    .CodPes_unp = CInt(rsImpProprietario.Fields("CodPes_Unp").Value)
                    ' Double.Parse follows the current culture, so the text's decimal separator
                    ' must match it (under pt-BR, "12,5" reads as 12.5).
                    .PorcImovel_unp = Double.Parse(rsImpProprietario.Fields("PorcImovel_Unp").Value)
                    .CobrarCPMF_unp = 0
                    ' In a .NET custom format, "/" is the culture's date separator, so the stored
                    ' text is, for example, 2024/03/07 only where that separator is a slash.
                    .DataCad_unp = DateTime.Now.ToString("yyyy/MM/dd")
                    .UsrCad_unp = usuarioLogado
                    ' The flag value must convert to Boolean; True is stored as 1 and False as 0,
                    ' and a DBNull value cannot be converted.
                    .ParticipaSecuritizacao_unp = IIf(rsImpProprietario.Fields("ParticipaSecuritizacao_unp").Value, 1, 0)
                    .ParticipaCalcReceita_unp = IIf(rsImpProprietario.Fields("ParticipaCalcReceita_unp").Value, 1, 0)
                    .DataVigencia_unp = DateTime.Now.ToString("yyyy/MM/dd")
                    ' NumSec_unp is optional: a DBNull source value marks the column null rather
                    ' than parsing it.
                    If Not IsDBNull(rsImpProprietario.Fields("NumSec_unp").Value) Then
                        .NumSec_unp = Double.Parse(rsImpProprietario.Fields("NumSec_unp").Value)
                    Else
                        .SetColumnNull(.ColumnNames.NumSec_unp)
                    End If
                    .RateiaBoleto_unp = IIf(rsImpProprietario.Fields("RateiaBoleto_unp").Value, 1, 0)
                    If Not IsDBNull(rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value) Then
                        .EmpresaCalcReceita_unp = rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value
                    Else
                        .SetColumnNull(.ColumnNames.EmpresaCalcReceita_unp)
                    End If
                End With


                ' The key is (CodPes, Empresa, NumPer, Produto). An existing owner is left
                ' untouched, so without the delete pass a re-import never changes its percentage
                ' or flags.
                If unidadeProprietario.LoadByPrimaryKey(CInt(rsImpProprietario.Fields("CodPes_Unp").Value), Empresa, CInt(rsImpProprietario.Fields("NumPer_Unp").Value), Produto) = False Then
                    unidadeProprietario.Insert(unidadeProprietarioInfo)
                End If

                rsImpProprietario.MoveNext()
            End While

            ' Sucesso is only ever set to True in this method, so these messages are always added
            ' once the loop finishes.
            If resultado.Sucesso = True Then
                Call resultado.AddMensagem(" - Proprietário importados com sucesso.")
                Call resultado.AddMensagem("--------------------------------------------------")
            End If

            Return resultado


        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Function
#End Region

#Region "Importar Depositario"

    ''' <summary>
    ''' Writes the depositary rows of rsImpDepositario, each tied to an owner through CodPesUnp_Und,
    ''' using the same rewind, optional delete and insert-if-absent pattern as the owner import.
    ''' </summary>
    Public Function GravarImportDadosDepositario(Empresa As Int32, Produto As Int32, rsImpDepositario As Recordset, EditarDetalhesImoveis As Boolean, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim FiculnfiRepositoryInfo As New UnidadeDetalheInfo
        Dim calculoRescisao As New GerCalculoRescisao
        Dim unidadepers As New UnidadePer
        Dim unidadesDetalheRepositorio As New UnidadeDetalhe
        Dim unidadeDepositarioInfo As New UnidadeDepositarioInfo
        Dim unidadeDepositario As New UnidadeDepositario
        Dim unidadeProprietario As New UnidadeProprietario

        Try
            resultado.Sucesso = True

            If rsImpDepositario.RecordCount > 0 Then
                rsImpDepositario.MoveFirst()
            End If

            ' Deletion is keyed by NumPer_und only, so all depositaries of that personalization
            ' are removed, not just those that reappear in the import.
            If EditarDetalhesImoveis = True Then
                While Not rsImpDepositario.EOF
                    Me.ExcluirDepositariosPorPersonalizacao(Empresa, Produto, rsImpDepositario.Fields("NumPer_und").Value)
                    rsImpDepositario.MoveNext()
                End While
            End If

            If rsImpDepositario.RecordCount > 0 Then
                rsImpDepositario.MoveFirst()
            End If

            While Not rsImpDepositario.EOF

                ' A row is used only if its owner (CodPesUnp_Und, Empresa, NumPer_und, Produto) is
                ' stored; otherwise it is skipped with no message and success is still reported.
                If unidadeProprietario.LoadByPrimaryKey(CInt(rsImpDepositario.Fields("CodPesUnp_Und").Value), Empresa, CInt(rsImpDepositario.Fields("NumPer_und").Value), Produto) = True Then
                    With unidadeDepositarioInfo
                        .Empresa_und = Empresa
                        .Prod_und = Produto
                        .NumPer_und = CInt(rsImpDepositario.Fields("NumPer_und").Value)
                        .CodPesUnp_Und = CInt(rsImpDepositario.Fields("CodPesUnp_Und").Value)
                        .CodPes_und = CInt(rsImpDepositario.Fields("CodPes_und").Value)
                        .PorcDeposito_Und = Double.Parse(rsImpDepositario.Fields("PorcDeposito_Und").Value)
                        .DataCad_und = DateTime.Now.ToString("yyyy/MM/dd")
                        .UsrCad_und = usuarioLogado
                        ' TipoRepasse_und is parsed from the field text as a Double and is subject
                        ' to the same culture rule as the percentages.
                        .TipoRepasse_und = Double.Parse(rsImpDepositario.Fields("TipoRepasse_und").Value)
                        .PagarImpostoRetidoAdmAluguel_und = IIf(rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value, 1, 0)
                    End With

                    ' The five-part key also includes CodPes_und, so one owner can have several
                    ' depositaries; an existing one is not updated.
                    If unidadeDepositario.LoadByPrimaryKey(CInt(rsImpDepositario.Fields("CodPesUnp_Und").Value), CInt(rsImpDepositario.Fields("CodPes_und").Value), Empresa, CInt(rsImpDepositario.Fields("NumPer_und").Value), Produto) = False Then
                        unidadeDepositario.Insert(unidadeDepositarioInfo)
                    End If
                End If
                rsImpDepositario.MoveNext()
            End While

            If resultado.Sucesso = True Then
                Call resultado.AddMensagem(" - Depositários importados com sucesso.")
                Call resultado.AddMensagem("--------------------------------------------------")
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Importar Conta Tributos"

    ''' <summary>
    ''' Imports tax accounts. Each row is matched on inscription, type, unit and product; a new
    ''' account is inserted with the next Num_ct, and an existing one is altered only when
    ''' EditarDetalhesImoveis is true, otherwise skipped. Missing permission stops the import at
    ''' that row.
    ''' </summary>
    Public Function GravarDadosImportadosContaTributo(Empresa As Int32, Produto As Int32, rsImpContaTributo As Recordset, EditarDetalhesImoveis As Boolean, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim calculoRescisao As New GerCalculoRescisao

        Dim contaTributoentitys As New Repositorio.ContaTributoInfo
        Dim contaTributoRepository As New Repositorio.ContaTributo
        Dim permissoes As New GerPermissoes()
        Dim numControls As New GerNumControl
        Dim contaTributoentityscodigos As Integer

        Dim pessoasRepository As New Repositorio.Pessoas
        Dim pessoasComponents As New GerPessoas
        Dim sqlBuilder As New StringBuilder
        Dim contaTributoModel As New Repositorio.ContaTributo
        Dim rsOutputFields As New Recordset

        Try
            resultado.Sucesso = True

            If rsImpContaTributo.RecordCount > 0 Then
                rsImpContaTributo.MoveFirst()
            End If

            While Not rsImpContaTributo.EOF

                ' The lookup result replaces contaTributoRepository, so the Insert or Alter below
                ' runs on the object returned for this row.
                contaTributoRepository = ConsultarContaTributo(rsImpContaTributo.Fields("Inscricao_ct").Value, rsImpContaTributo.Fields("Tipo_ct").Value, rsImpContaTributo.Fields("NumPerUnid_ct").Value,
                                                              Produto)

                ' An empty view means no account exists yet for this inscription, type and unit,
                ' so a new one is inserted.
                If contaTributoRepository.DefaultView.EOF = True Then


                    'BUSCANDO ULTIMO ID DE CADASTRO DO CONTA TRIBUTO PARA INSERIR NO BANCO
                    sqlBuilder.Append("SELECT COALESCE((MAX(Num_ct) + 1 ), 1) AS Maximo ")
                    sqlBuilder.Append("FROM ContaTributo ")
                    ' COALESCE yields 1 on an empty table; with a highest Num_ct of 41, the new
                    ' account gets 42.
                    contaTributoentityscodigos = CInt(contaTributoModel.ExecuteSql(sqlBuilder.ToString()).Fields("Maximo").Value)


                    With contaTributoentitys
                        ' New accounts always start with no attachments.
                        .SetColumnNull(.ColumnNames.Anexos_ct)
                        'FISCONTATRIBUTO
                        .Tipo_ct = rsImpContaTributo.Fields("Tipo_ct").Value
                        .Num_ct = contaTributoentityscodigos
                        .Inscricao_ct = rsImpContaTributo.Fields("Inscricao_ct").Value
                        .Apresentar_ct = rsImpContaTributo.Fields("Apresentar_ct").Value

                        'FICUNIDREGRANATRIBUTO
                        .Empresa_ct = Empresa
                        .ProdUnid_ct = Produto
                        .NumPerUnid_ct = rsImpContaTributo.Fields("NumPerUnid_ct").Value

                        .UsrCad_ct = usuarioLogado
                        .DataCad_ct = DateTime.Now.ToString("yyyy/MM/dd")
                        .RespFixo_ct = rsImpContaTributo.Fields("RespFixo_ct").Value

                        ' Concatenating "" turns a DBNull description into an empty string before
                        ' Trim and ValidaDescricao.
                        .Descr_ct = calculoRescisao.ValidaDescricao(Trim(rsImpContaTributo.Fields("Descr_ct").Value & ""))
                        If IsDBNull(rsImpContaTributo.Fields("Titular").Value) Then
                            .SetColumnNull(.ColumnNames.NomeTitular_ct)
                        Else
                            ' Titular holds a person key; only that person's nome_pes is copied,
                            ' read from the first row of the active-person lookup.
                            pessoasRepository = pessoasComponents.ConsultarPessoasAtivaPorChave(rsImpContaTributo.Fields("Titular").Value)
                            .NomeTitular_ct = pessoasRepository.DefaultView.Fields("nome_pes").Value.ToString()
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("EmpresaBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.EmpresaBanco_ct)
                        Else
                            ' CShort accepts only -32768 to 32767; a larger bank value raises an
                            ' overflow error that aborts the whole import.
                            .EmpresaBanco_ct = CShort(rsImpContaTributo.Fields("EmpresaBanco_ct").Value)
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("NumeroBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.NumeroBanco_ct)
                        Else
                            .NumeroBanco_ct = CShort(rsImpContaTributo.Fields("NumeroBanco_ct").Value)
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("ContaBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.ContaBanco_ct)
                        Else
                            .ContaBanco_ct = rsImpContaTributo.Fields("ContaBanco_ct").Value
                        End If
                    End With


                    ' Permission is checked per row after the entity is filled. On failure the
                    ' method returns at once with Sucesso False and a message, but rows written
                    ' earlier in the loop remain saved.
                    If permissoes.PossuiPermissao(usuarioLogado, "FICONTATRIBUTO", EnumPermissaoUAU.Inclusao) = False Then
                        resultado.Mensagem = String.Concat("O usuário de login [", usuarioLogado, "] não possui permissão para inclusão.")
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    contaTributoRepository.Insert(contaTributoentitys)

                ElseIf EditarDetalhesImoveis = True Then

                    With contaTributoentitys
                        ' Num_ct comes from the stored row, so Alter targets the existing account
                        ' rather than a new number.
                        .Num_ct = contaTributoRepository.DefaultView.Fields("Num_ct").Value
                        .Tipo_ct = rsImpContaTributo.Fields("Tipo_ct").Value
                        .Empresa_ct = Empresa
                        .ProdUnid_ct = Produto
                        .NumPerUnid_ct = rsImpContaTributo.Fields("NumPerUnid_ct").Value
                        .Inscricao_ct = rsImpContaTributo.Fields("Inscricao_ct").Value
                        .Apresentar_ct = rsImpContaTributo.Fields("Apresentar_ct").Value
                        .RespFixo_ct = rsImpContaTributo.Fields("RespFixo_ct").Value
                        .Descr_ct = calculoRescisao.ValidaDescricao(Trim(rsImpContaTributo.Fields("Descr_ct").Value & ""))
                        .UsrCad_ct = usuarioLogado
                        .DataCad_ct = DateTime.Now.ToString("yyyy/MM/dd")
                        If IsDBNull(rsImpContaTributo.Fields("Titular").Value) Then
                            .SetColumnNull(.ColumnNames.NomeTitular_ct)
                        Else
                            pessoasRepository = pessoasComponents.ConsultarPessoasAtivaPorChave(rsImpContaTributo.Fields("Titular").Value)
                            .NomeTitular_ct = pessoasRepository.DefaultView.Fields("nome_pes").Value.ToString()
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("EmpresaBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.EmpresaBanco_ct)
                        Else
                            .EmpresaBanco_ct = CShort(rsImpContaTributo.Fields("EmpresaBanco_ct").Value)
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("NumeroBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.NumeroBanco_ct)
                        Else
                            .NumeroBanco_ct = CShort(rsImpContaTributo.Fields("NumeroBanco_ct").Value)
                        End If

                        If IsDBNull(rsImpContaTributo.Fields("ContaBanco_ct").Value) Then
                            .SetColumnNull(.ColumnNames.ContaBanco_ct)
                        Else
                            .ContaBanco_ct = rsImpContaTributo.Fields("ContaBanco_ct").Value
                        End If
                    End With

                    ' Alteration needs its own permission, separate from inclusion, so a user may
                    ' be able to insert accounts but not update them.
                    If permissoes.PossuiPermissao(usuarioLogado, "FICONTATRIBUTO", EnumPermissaoUAU.Alteracao) = False Then
                        resultado.Mensagem = String.Concat("O usuário de login [", usuarioLogado, "] não possui permissão para alteração.")
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    contaTributoRepository.Alter(contaTributoentitys)

                End If

                rsImpContaTributo.MoveNext()
            End While

            ' This point is reached only when no row failed a permission check, so the success
            ' text is never added after a denial.
            If resultado.Sucesso = True Then
                Call resultado.AddMensagem(" - Dados da conta tributo importados com sucesso.")
                Call resultado.AddMensagem("--------------------------------------------------")
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
