' Reads structure data and contract-structure data from the database through the Estruturas
' repository and shapes it for the mobile API. The queries return flat rows, and the two tree
' builders link them into parent and child lists. They link level by level, from the deepest level
' up to level 1. The public tree builders first fetch their rows through the private listing
' methods, then link them. Each query opens its own Estruturas instance and disposes it before
' returning, so no state is kept between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Estrutura.DTOs

Namespace IntegracaoMobileAPI.Estrutura
Public Class EstruturaIntegration
    ''' <summary>
    ''' Esta rotina é responsável por retornar uma objeto do tipo List(Of EstruturaDTO)
    ''' </summary>
    Public Function RetornarEstruturas() As List(Of EstruturaDTO)
        Try
            Using esrt As New Estruturas
                ' DISTINCT makes each code and description pair appear once, even though
                ' Estruturas holds one row per structure entry. The instance is disposed as soon
                ' as ToList returns the materialized list.
                Return esrt.ToList(Of EstruturaDTO)("SELECT DISTINCT CodEstru_Est AS Codigo, Descricao_Est AS Descricao FROM Estruturas")
            End Using
        Catch ex As Exception
            Throw ex
        End Try


    End Function
    ''' <summary>
    ''' Está rotina é responsável por retornar uma lista(array) de ItensDaEstrutura, com a sub lista dos filhos.
    ''' </summary>
    ''' <param name="codigo">Código da estrutura</param>
    ''' <returns>Lista de objetos ItemEstruturaDTO</returns>
    Public Function RetornaItensPorEstrutura(ByVal codigo As Integer) As List(Of ItemEstruturaDTO)
        Try
            Dim lista As List(Of ItemEstruturaDTO) = ListarItensDaEstrutura(codigo)
            ' This early return is needed because Max on an empty sequence of Integer throws
            ' InvalidOperationException.
            If lista.Count = 0 Then
                Return lista
            End If

            ' The deepest level present is the starting point of the loop. For example, rows at
            ' levels 1, 2, 2 and 3 give maxNivel = 3.
            Dim maxNivel As Integer = lista.Select(Function(x) x.Nivel).Max
            Dim result As List(Of ItemEstruturaDTO) = New List(Of ItemEstruturaDTO)
            Dim listaAuxiliar As List(Of ItemEstruturaDTO) = New List(Of ItemEstruturaDTO)

            Dim nivelAtual As Integer = maxNivel
            ' Levels are walked from maxNivel down to 1. Rows whose Nivel is below 1 are never
            ' visited, so they appear nowhere in the result.
            While nivelAtual >= 1
                ' FindAll returns a new list, but its elements are the same objects held in lista.
                ' So adding a child to a parent here also updates that parent wherever it is
                ' referenced.
                listaAuxiliar = lista.FindAll(Function(x) x.Nivel = nivelAtual)
                If nivelAtual > 1 Then
                    ' Children of one level are attached in parallel, so siblings enter Filhos in
                    ' no fixed order, regardless of the SQL ORDER BY.
                    Parallel.ForEach(listaAuxiliar, Sub(x)
                                                        ' The parent is the row one level up whose
                                                        ' SequenciaEstrutura equals the child's ChavePai.
                                                        ' For example, a level-3 row is matched only against
                                                        ' level-2 rows.
                                                        Dim indicePai As Integer = lista.FindIndex(Function(i) i.Nivel = (nivelAtual - 1) AndAlso i.SequenciaEstrutura.Equals(x.ChavePai))
                                                        ' Several children of the same parent can run on
                                                        ' different threads, and List.Add is not
                                                        ' thread-safe. Locking on that parent's Filhos list
                                                        ' serializes only the siblings, while different
                                                        ' parents proceed concurrently.
                                                        SyncLock lista(indicePai).Filhos
                                                            lista(indicePai).Filhos.Add(x)
                                                        End SyncLock
                                                    End Sub)
                Else
                    ' Only level-1 rows become roots. Their descendants are already attached
                    ' through Filhos.
                    result.AddRange(listaAuxiliar)
                End If
                nivelAtual -= 1
            End While

            Return result

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function RetonarListagemEstruturaContrato(ByVal empObras As List(Of String), ByVal contratos As List(Of String)) As List(Of EstruturaContratoDTO)
        Try
            ' The pairs are joined with commas and single quotes are doubled, so the text can sit
            ' inside the quoted first argument of fn_ListEmpObr, which is split on ','.
            Dim empresasObras As String = String.Join(",", empObras.ToArray).Replace("'", "''")
            Dim whereContrato As String = ""
            ' A Nothing or empty contract list adds no filter, so every contract of the given
            ' company and work pairs is returned.
            If Not contratos Is Nothing AndAlso contratos.Count > 0 Then
                ' Each entry is compared with the text "empresa|contrato" built from the two
                ' columns. For example, "3|12" matches company 3, contract 12. The clause starts
                ' with AND because it is appended to the ON condition of the last INNER JOIN. On
                ' an inner join this filters rows like a WHERE would.
                whereContrato = $" AND (cast(Empresa_est AS varchar) + '|' + cast(Contrato_est AS varchar)) IN ({String.Join(",", contratos.Select(AddressOf LiteralContrato).ToArray)}) "

            End If
            Dim sql = $"
                        SELECT DISTINCT 
	                           EstruturaContrato.Empresa_est	AS CodigoEmpresa,
                               Empresas.Desc_emp				AS DescricaoEmpresa,
                               Obras.cod_obr                    AS CodigoObra,
                               Obras.descr_obr                  AS DescricaoObra,
                               EstruturaContrato.Contrato_est	AS CodigoContrato,
                               Contratos.Objeto_cont			AS DescricaoContrato,
                               EstruturaContrato.Item_est		AS ItemContrato,
                               EstruturaContrato.Serv_est		AS CodigoServico,
                               ItensContrato.Descr_itens		AS DescricaoItemServico
                        FROM   Contratos
                               INNER JOIN fn_ListEmpObr('{empresasObras}', ',') AS EmpObras
                                    ON  Contratos.Empresa_cont = EmpObras.Empresa
                                    AND Contratos.Obra_cont = EmpObras.obra
                               INNER JOIN Empresas ON Contratos.Empresa_cont = Empresas.Codigo_emp
                               INNER JOIN Obras
                                    ON  Obras.Empresa_obr = Contratos.Empresa_cont
                                    AND Obras.cod_obr = Contratos.Obra_cont
                               INNER JOIN EstruturaContrato ON Contratos.Empresa_cont = EstruturaContrato.Empresa_est AND Contratos.Cod_cont = EstruturaContrato.Contrato_est
	                           INNER JOIN ItensContrato
                                    ON  ItensContrato.Empresa_itens = EstruturaContrato.Empresa_est
                                    AND Contrato_itens = EstruturaContrato.Contrato_est
                                    AND Item_itens = EstruturaContrato.Item_est
                        {whereContrato}
                        ORDER BY
                               EstruturaContrato.Empresa_est,
                               EstruturaContrato.Contrato_est,
                               EstruturaContrato.Item_est"
            ' The column aliases carry the property names of EstruturaContratoDTO, and the list
            ' comes back flat, with no item trees.
            Using obj As New Estruturas
                Return obj.ToList(Of EstruturaContratoDTO)(sql)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaListaEstrutaContratos(ByVal empresa As Integer, ByVal contrato As Integer, ByVal codigoItem As Integer) As List(Of EstruturaContratoDTO)
        Try
            Dim retorno As List(Of EstruturaContratoDTO) = New List(Of EstruturaContratoDTO)
            ' Rows are limited to one company, and optionally to one contract and contract item.
            ' Each row is one structure entry that repeats its contract and service descriptions.
            Dim listaEstrutuContratoDados As List(Of ItemEstrutaContratoDados) = ListarItensContratoEstrutura(empresa, contrato, codigoItem)

            ' Returning here keeps Max further down from running on an empty sequence.
            If listaEstrutuContratoDados.Count = 0 Then
                Return retorno
            End If

            ' Grouping on an anonymous type with Key fields compares the four values, so rows
            ' sharing company, contract, contract item and service collapse into one DTO. The
            ' descriptive fields come from the group's first row. For example, five structure rows
            ' of contract 12, item 1, service 7 yield one EstruturaContratoDTO.
            retorno = listaEstrutuContratoDados.GroupBy(Function(x) New With {Key x.CodigoEmpresa, Key x.CodigoContrato, Key x.ItemContrato, Key x.CodigoServico}).Select(Function(i) New EstruturaContratoDTO() With {.CodigoContrato = i.Key.CodigoContrato,
                                                                                                                                                                                                                                     .CodigoEmpresa = i.Key.CodigoEmpresa,
                                                                                                                                                                                                                                     .CodigoServico = i.Key.CodigoServico,
                                                                                                                                                                                                                                     .ItemContrato = i.Key.ItemContrato,
                                                                                                                                                                                                                                     .DescricaoContrato = i.First.DescricaoContrato,
                                                                                                                                                                                                                                     .DescricaoEmpresa = i.First.DescricaoEmpresa,
                                                                                                                                                                                                                                     .DescricaoItemServico = i.First.DescricaoItemServico,
                                                                                                                                                                                                                                     .CodigoObra = i.First.CodigoObra,
                                                                                                                                                                                                                                     .DescricaoObra = i.First.DescricaoObra}).ToList


            Dim itemEstrutura As List(Of ItemEstruturaContratoDTO)
            ' Each row is copied into a tree node. Nivel and ChavePai are not assigned here, so
            ' the linking below relies on whatever the DTO exposes for them.
            itemEstrutura = listaEstrutuContratoDados.Select(Function(x) New ItemEstruturaContratoDTO With {.CodigoEmpresa = x.CodigoEmpresa,
                                                                                                            .CodigoContrato = x.CodigoContrato,
                                                                                                            .ItemContrato = x.ItemContrato,
                                                                                                            .CodigoServico = x.CodigoServico,
                                                                                                            .CodigoItem = x.CodigoItem,
                                                                                                            .DescricaoItem = x.DescricaoItem,
                                                                                                            .TipoEstrutura = x.TipoEstrutura,
                                                                                                            .Situacao = x.Situacao,
                                                                                                            .SequenciaEstrutura = x.SequenciaEstrutura,
                                                                                                            .CodigoObra = x.CodigoObra}).ToList

            Dim listaAuxiliar As List(Of ItemEstruturaContratoDTO) = New List(Of ItemEstruturaContratoDTO)

            ' itemEstrutura has one node per row, so it is non-empty after the check above.
            Dim maxNivel As Integer = itemEstrutura.Select(Function(x) x.Nivel).Max
            Dim nivelAtual As Integer = maxNivel

            While nivelAtual >= 1
                listaAuxiliar = itemEstrutura.FindAll(Function(x) x.Nivel = nivelAtual)
                If nivelAtual > 1 Then
                    ' Company is not compared in the parent match because the query already fixes
                    ' a single company.
                    Parallel.ForEach(listaAuxiliar, Sub(x)
                                                        ' The parent must also belong to the same
                                                        ' contract and ItemContrato, since the list holds the
                                                        ' trees of several contracts and contract items and
                                                        ' their sequences can overlap.
                                                        Dim indicePai As Integer = itemEstrutura.FindIndex(Function(i) i.Nivel = (nivelAtual - 1) AndAlso i.CodigoContrato = x.CodigoContrato AndAlso i.ItemContrato = x.ItemContrato AndAlso i.SequenciaEstrutura.Equals(x.ChavePai))
                                                        ' The lock is per parent list, for the same reason
                                                        ' as in RetornaItensPorEstrutura: siblings may be
                                                        ' added from different threads.
                                                        SyncLock itemEstrutura(indicePai).Itens
                                                            itemEstrutura(indicePai).Itens.Add(x)
                                                        End SyncLock
                                                    End Sub)
                Else
                    ' At level 1 the roots are distributed to the grouped DTOs by company,
                    ' contract and contract item. Service is not part of this match.
                    retorno.ForEach(Sub(x)
                                        ' For example, a root with company 3, contract 12, item 1
                                        ' goes into every DTO with those three values.
                                        x.Itens = listaAuxiliar.FindAll(Function(i) (i.CodigoEmpresa = x.CodigoEmpresa And i.CodigoContrato = x.CodigoContrato) And i.ItemContrato = x.ItemContrato)
                                    End Sub)

                End If
                nivelAtual -= 1
            End While

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Métodos privados"
    ''' <summary>
    ''' Turns one contract key into a quoted SQL string literal for the IN list of
    ''' RetonarListagemEstruturaContrato.
    ''' </summary>
    Private Shared Function LiteralContrato(ByVal valor As String) As String
        ' Nothing is treated as empty, which yields the literal ''.
        Dim texto As String = If(valor, String.Empty)
        ' One enclosing pair of quotes is removed, so callers may pass the key quoted or bare.
        ' Both "'3|12'" and "3|12" become '3|12'. A single "'" has length 1 and is left as is.
        If texto.Length >= 2 AndAlso texto.StartsWith("'") AndAlso texto.EndsWith("'") Then
            texto = texto.Substring(1, texto.Length - 2)
        End If
        ' Inner quotes are doubled so they stay part of the value. For example, O'B becomes
        ' 'O''B'.
        Return "'" & texto.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Returns the flat rows of one structure, ordered by sequence. The INNER JOIN drops rows whose
    ''' CodItem_Est has no match in ItensDeEstrutura.
    ''' </summary>
    Private Function ListarItensDaEstrutura(ByVal codigo As Integer) As List(Of ItemEstruturaDTO)
        Dim sql = $"
                SELECT Estruturas.CodEstru_Est       AS CodigoEstrutura,
                       Estruturas.Sequencia_Est      AS SequenciaEstrutura,
                       Estruturas.Tipo_Est           AS TipoEstrutura,
                       Estruturas.CodItem_Est        AS CodigoItem,
                       ItensDeEstrutura.Desc_cger    AS DescricaoItem,
                       ItensDeEstrutura.AtInat_cger  AS Situacao
                FROM   Estruturas
                       INNER JOIN ItensDeEstrutura
                            ON  ItensDeEstrutura.Codigo_cger = Estruturas.CodItem_Est
                WHERE  CodEstru_Est = {codigo}
                ORDER BY
                       Estruturas.Sequencia_Est"
        Using obj As New Estruturas
            ' The aliases match the ItemEstruturaDTO properties that RetornaItensPorEstrutura
            ' later links by SequenciaEstrutura.
            Return obj.ToList(Of ItemEstruturaDTO)(sql)
        End Using
    End Function

    ''' <summary>
    ''' The company filter is always applied. The contract and item filters apply only when their
    ''' argument is greater than zero, so zero or a negative value means all.
    ''' </summary>
    Private Function ListarItensContratoEstrutura(ByVal empresa As Integer, ByVal contrato As Integer, ByVal codigoItem As Integer) As List(Of ItemEstrutaContratoDados)
        Try
            Dim clModelo As String = ""
            If contrato > 0 Then
                ' For example, contrato = 12 with codigoItem = 0 adds only "AND Contrato_est = 12"
                ' after the company condition.
                clModelo = "  AND Contrato_est     = " & contrato
            End If

            If codigoItem > 0 Then
                clModelo = clModelo & "  AND Item_est     = " & codigoItem
            End If

            ' The unqualified Empresa_est, Contrato_est and Item_est in the WHERE clause resolve
            ' to EstruturaContrato, the only joined table with those column names. DISTINCT
            ' removes rows duplicated by the joins.
            Dim sql = $"
                        SELECT DISTINCT 
	                           EstruturaContrato.Empresa_est	AS CodigoEmpresa,
                               Empresas.Desc_emp				AS DescricaoEmpresa,
                               Obras.cod_obr                    AS CodigoObra,
                               Obras.descr_obr                  AS DescricaoObra,
                               EstruturaContrato.Contrato_est	AS CodigoContrato,
                               Contratos.Objeto_cont			AS DescricaoContrato,
                               EstruturaContrato.Item_est		AS ItemContrato,
                               EstruturaContrato.Serv_est		AS CodigoServico,
                               ItensContrato.Descr_itens		AS DescricaoItemServico,
                               EstruturaContrato.Sequencia_Est  AS SequenciaEstrutura,
                               EstruturaContrato.Tipo_Est       AS TipoEstrutura,
                               EstruturaContrato.CodItem_Est    AS CodigoItem,
                               ItensDeEstrutura.Desc_cger       AS DescricaoItem,
                               ItensDeEstrutura.AtInat_cger     AS Situacao
                        FROM   EstruturaContrato
                               INNER JOIN ItensDeEstrutura
                                    ON  ItensDeEstrutura.Codigo_cger = EstruturaContrato.CodItem_est
                               INNER JOIN Empresas
                                    ON  EstruturaContrato.Empresa_est = Empresas.Codigo_emp
                               INNER JOIN Contratos
                                    ON  Contratos.Empresa_cont = EstruturaContrato.Empresa_est
                                    AND Contratos.Cod_cont = EstruturaContrato.Contrato_est
                               INNER JOIN Obras
                                    ON  Obras.Empresa_obr = Contratos.Empresa_cont
                                    AND Obras.cod_obr = Contratos.Obra_cont
                               INNER JOIN ItensContrato
                                    ON  ItensContrato.Empresa_itens = EstruturaContrato.Empresa_est
                                    AND Contrato_itens = EstruturaContrato.Contrato_est
                                    AND Item_itens = EstruturaContrato.Item_est
                        WHERE  Empresa_est = {empresa}
                               {clModelo}"

            Using obj As New Estruturas
                ' The rows come back flat, and RetornaListaEstrutaContratos both groups them and
                ' links them into trees.
                Return obj.ToList(Of ItemEstrutaContratoDados)(sql)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
