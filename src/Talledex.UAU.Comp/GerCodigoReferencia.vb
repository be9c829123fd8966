Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


''' <summary>
''' COM-visible. The code list is loaded lazily on first lookup, and saving through this instance
''' does not reset that cached list.
''' </summary>
<ComClass()>
Public Class GerCodigoReferencia

#Region "Atributos"
    Private codigoReferencia As New TabCodigoESocialInfo
    Private repCodigo As New TabCodigoESocial
    Private _ListaDtoTabela As List(Of DTOTabela)
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Cria lista dos codigos existentes.
    ''' </summary>
    Private ReadOnly Property ListaDtoTabela() As List(Of DTOTabela)
        Get
            ' The cache is reloaded when it is empty as well as when it is Nothing, so an empty
            ' table is queried again on every access.
            If IsNothing(_ListaDtoTabela) OrElse _ListaDtoTabela.Count = 0 Then CarregarCodigosReferencia()
            Return _ListaDtoTabela
        End Get
    End Property
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Grava a tabela do codigo de referencia
    ''' </summary>
    Function GravarTabelaDeCodigo(ListaCodigos As IList(Of DTOTabela), Usuario As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim falhou As Boolean = False
        Try
            ' A blank user is recorded as "Suporte" in UsrAlt_tces.
            If String.IsNullOrEmpty(Usuario) Then Usuario = "Suporte"
            For Each cod As DTOTabela In ListaCodigos
                'Valida o código
                Dim resItem As ResultadoExecucao = cod.RegistroValido()
                If Not falhou Then
                    res = resItem
                    falhou = Not resItem.Sucesso
                End If
                If resItem.Sucesso Then
                    'Nova instancia
                    codigoReferencia = New TabCodigoESocialInfo
                    'Preenche os campos
                    With codigoReferencia
                        .CodESocial_tces = cod.Codigo
                        .Descricao_tces = cod.Descricao
                        .Tipo_tces = cod.TipoTabela
                        .DataAlt_tces = System.DateTime.Now
                        .UsrAlt_tces = Usuario
                        .Observacao_tces = cod.Observacao
                        ' An empty observation is written as NULL, not as an empty string.
                        If String.IsNullOrEmpty(.Observacao_tces) Then .SetColumnNull(.ColumnNames.Observacao_tces)
                    End With 'codigoReferencia
                    'Caso tenha deixado o código já cadastrado não cadastra novamente
                    If RegistroEstaCadastrado(codigoReferencia) Then
                        'Chama o alterar do DAL
                        repCodigo.Alter(codigoReferencia)
                    Else
                        'Chama o inserir do DAL
                        repCodigo.Insert(codigoReferencia)
                    End If
                End If
            Next
            'Exclui rubricas obsoletas
            ExcluirCodigoObsoleto(ListaCodigos, Usuario)
            ' By this point ExcluirCodigoObsoleto has already deleted every stored code of this
            ' type that is absent from ListaCodigos.
            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o registro já foi cadastrado para adicionar a chave conforme o banco
    ''' </summary>
    Private Function RegistroEstaCadastrado(ByRef info As TabCodigoESocialInfo) As Boolean
        Dim facade As New TabCodigoESocial
        Try
            With facade
                .Where.Tipo_tces.Value = info.Tipo_tces
                .Where.CodESocial_tces.Operator = WhereParameter.Operand.igual
                .Where.CodESocial_tces.Value = info.CodESocial_tces
                ' The "AND" argument makes a row match only when both type and code are equal.
                .Query.Load("AND")

                If .RowCount > 0 Then
                    info.Num_tces = .GetInfoData.Num_tces
                    Return True
                End If

                Return False
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exluir codigos cadastrados que não estão na lista atual
    ''' OBS: Digitem aviso de que rubricas vinculadas seão apagadas
    ''' </summary>
    Public Sub ExcluirCodigoObsoleto(lista As List(Of DTOTabela), usuario As String)
        'SQL
        Dim sql As String
        Dim listaCodigos As New List(Of String)
        Dim listaCodigoInfo As New List(Of TabCodigoESocialInfo)
        Dim facade As New TabCodigoESocial
        Dim tipoReferencia As New EnumTabelaReferencia
        Dim strGEM As String
        Dim tipo As Integer
        Try
            ' Only the first item's TipoTabela is used, so every item is assumed to share it and
            ' only that type is pruned.
            tipo = lista.FirstOrDefault.TipoTabela
            ' Single quotes are doubled so each code fits inside a SQL literal; a Nothing code
            ' becomes an empty string. For example, O'1 becomes O''1.
            listaCodigos = lista.Select(Function(item) If(item.Codigo, String.Empty).Replace("'", "''")).ToList
            ' The outer quotes in the query complete the list, so A, B and C give 'A','B','C'.
            strGEM = String.Join("','", listaCodigos.ToArray)
            'sql do select
            sql = String.Format("SELECT * FROM TabCodigoESocial WHERE Tipo_tces = {0} AND CodESocial_tces NOT IN ('{1}')",
                                tipo, strGEM)
            'Executa sql
            listaCodigoInfo = facade.ToList(Of TabCodigoESocialInfo)(sql)
            'Caso exista codigos desatualizados, não atendendo a lista atual
            If listaCodigoInfo.Count > 0 Then
                For Each codigo As TabCodigoESocialInfo In listaCodigoInfo
                    ' Rows are deleted one at a time by their Num_tces key.
                    facade.Delete(codigo.Num_tces)
                Next codigo
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega a lista contendo todos os codigos existentes na tabela
    ''' </summary>
    Private Sub CarregarCodigosReferencia()
        ' The list is replaced rather than appended to, so reloading never duplicates entries.
        _ListaDtoTabela = New List(Of DTOTabela)
        Dim facade As TabCodigoESocial = New GerTabelasESocial().ConsultarTabCodigoESocial
        If facade.RowCount = 0 Then Exit Sub
        While Not facade.DefaultView.EOF
            _ListaDtoTabela.Add(New DTOTabela With {.TipoTabela = facade.Tipo_tces,
                                                    .Codigo = facade.CodESocial_tces,
                                                    .Descricao = facade.Descricao_tces})
            facade.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Retornar o nome no Código.
    ''' </summary>
    Public Function RetornaDescricaoCodigoReferencia(tipo As Integer, codigo As String,
                                                     Optional contatenarComCodigo As Boolean = True) As String
        ' The first entry matching both type and code is used.
        Dim idx = ListaDtoTabela.FindIndex(Function(t) t.TipoTabela = tipo AndAlso t.Codigo = codigo)
        ' An unknown type or code yields an empty string, not an error.
        If idx < 0 Then Return String.Empty

        ' For example, code 1000 with description Salário gives "1000 - Salário".
        Return If(contatenarComCodigo,
                  $"{ListaDtoTabela(idx).Codigo} - {ListaDtoTabela(idx).Descricao}",
                  ListaDtoTabela(idx).Descricao)
    End Function

    ''' <summary>
    ''' Retorna os códigos de referência encontrados
    ''' </summary>
    Public Function RetornaCodigosReferencia(
                    predicado As System.Predicate(Of DTOTabela)) _
                    As IEnumerable(Of DTOTabela)

        ' FindAll returns a new list, so callers cannot alter the cache through it.
        Return ListaDtoTabela.FindAll(predicado)
    End Function
#End Region

End Class
