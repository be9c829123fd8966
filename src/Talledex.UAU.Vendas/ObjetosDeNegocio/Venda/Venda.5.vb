' Writes, deletes and loads a sale together with its dependent records. Salvar builds one SQL
' batch from the sale header and each child collection. It then either runs that batch through the
' Vendas repository or returns it through the ByRef argument, and afterwards saves the comments
' one at a time outside the batch. Excluir asks the same children to delete themselves and then
' removes the header rows. Consultar fills the object from the receivable table, or from the
' received table when the receivable lookup finds nothing.
Imports Talledex.UAU.Vendas.Enumeradores
Imports System.Xml.Serialization
Imports Talledex.UAU.VendasProxy
Imports UAU.Fiscal.Iva.Agent.Services
Imports System.Web.Script.Serialization
Imports Talledex.UAU.RegistroRecebiveis.ServiceInterfaces
Imports Talledex.UAU.Contratos_de_Venda.Repositorio
Imports Ps.Talledex.UAU

Namespace ObjetosDeNegocio.Venda

    Partial Public Class Venda
        Implements IDisposable

        ''' <summary>
        ''' The two flags choose which header tables receive rows and are also passed to the
        ''' clients, items and parameters. When NaoGravarApenasRetornarInsert is True, the batch
        ''' text goes out through SQLInsert and is not executed.
        ''' </summary>
        Public Sub Salvar(ByVal gravarEmVendaReceber As Boolean, ByVal gravarEmVendaRecebida As Boolean, Optional ByRef SQLInsert As String = "", Optional ByVal NaoGravarApenasRetornarInsert As Boolean = False)
            Dim sbInsert As New System.Text.StringBuilder

            Try
                ' The flags are independent. True/True appends both header inserts. False/False
                ' appends no header insert, but the child inserts below are still added.
                If gravarEmVendaReceber Then sbInsert.Append(RetornaInsertAReceber())
                If gravarEmVendaRecebida Then sbInsert.Append(RetornaInsertRecebida())
                ' Only sales of the shopping-rental type contribute the rental record. Other types
                ' skip it even if AluguelShopping is set.
                If Me.TipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping Then sbInsert.Append(Me.AluguelShopping.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))

                For Each ClienteDaVenda As ClienteDaVenda In Clientes
                    sbInsert.Append(ClienteDaVenda.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                For Each ItemDaVenda As ItemDaVenda In Me.Itens
                    sbInsert.Append(ItemDaVenda.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                For Each ParametroDaVenda As ParametrosDaVenda In Me.Parametros
                    sbInsert.Append(ParametroDaVenda.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                For Each SeguroDaVenda As Seguro In Me.Seguros
                    sbInsert.Append(SeguroDaVenda.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                Next

                For Each PlanoIndexador As PlanoIndexadorDaVenda In Me.PlanosIndexadores
                    sbInsert.Append(PlanoIndexador.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                Next

                For Each Parcela As Parcela In Me.Parcelas
                    ' Unlike the other children, installments also receive the main client and the
                    ' current user.
                    sbInsert.Append(Parcela.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero, Me.ClientePrincipal(), Me.Usuario))
                Next

                If Me.Comissoes.Count > 0 Then
                    For Each ControleDeComissaoDaVenda As ControleDeComissaoDaVenda In Me.Comissoes
                        sbInsert.Append(ControleDeComissaoDaVenda.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                    Next
                End If

                If Me.Fiancas.Count > 0 Then
                    For Each Fianca As FiancasDaVenda In Me.Fiancas
                        sbInsert.Append(Fianca.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                    Next
                End If

                If Me.Impostos.Count > 0 Then
                    For Each Imposto As ImpostoDaVenda In Me.Impostos
                        sbInsert.Append(Imposto.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                    Next
                End If

                If Me.VendaVinculada IsNot Nothing Then
                    ' The linked sale is written only when its own key is complete: Empresa > 0, a
                    ' non-empty Obra, and Numero > 0. For example, Empresa 3 with Obra "" is
                    ' skipped. Its insert is keyed by this sale's Empresa, Obra and Numero.
                    If Me.VendaVinculada.Empresa > 0 AndAlso Not [String].IsNullOrEmpty(Me.VendaVinculada.Obra) AndAlso Me.VendaVinculada.Numero > 0 Then
                        sbInsert.Append(Me.VendaVinculada.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                    End If
                End If

                ' These two inserts are appended with no Nothing check, so
                ' FinanciamentoImobiliario and ConfiguracoesRecebiveis must be set before Salvar
                ' is called.
                sbInsert.Append(Me.FinanciamentoImobiliario.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))
                sbInsert.Append(Me.ConfiguracoesRecebiveis.RetornaInsert(Me.Empresa, Me.Obra, Me.Numero))

                ' The repository is created in both modes, and Using disposes it once the batch
                ' has been executed or handed back.
                Using RepositorioVenda As New Repositorio.Vendas
                    If NaoGravarApenasRetornarInsert Then
                        SQLInsert = sbInsert.ToString
                    Else
                        ' Everything collected above goes to the database in a single ExecuteSql
                        ' call, in the order it was appended.
                        RepositorioVenda.ExecuteSql(sbInsert.ToString)
                    End If
                End Using

                If Me.Comentarios.Count > 0 Then
                    Dim iTempSoma As Integer = 1

                    For Each Comentario As ComentarioDaVenda In Me.Comentarios
                        Dim dataComentarioTemp As Date
                        dataComentarioTemp = Comentario.Data
                        ' Each comment's in-memory Data is moved forward one second before saving,
                        ' so 10:00:00 is stored as 10:00:01. A second call to Salvar on the same
                        ' object shifts it again.
                        Comentario.Data = DateAdd(DateInterval.Second, 1, dataComentarioTemp)

                        ' Comments are saved individually with the sale key rather than through
                        ' the shared batch.
                        Comentario.Salvar(Me.Empresa, Me.Obra, Me.Numero)

                        iTempSoma = iTempSoma + 1
                    Next
                End If
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace intact.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The lookup key is passed in the order Empresa, Numero, Obra. When no row matches,
        ''' nothing is deleted and no error is raised.
        ''' </summary>
        Private Sub ExcluirVendaReceber()
            Dim RepositorioVendas As New Repositorio.Vendas
            Dim InfoVendasReceber As New Repositorio.VendasInfo

            If RepositorioVendas.LoadByPrimaryKey(Me.Empresa, Me.Numero, Me.Obra) Then
                InfoVendasReceber = RepositorioVendas.GetInfoData
                RepositorioVendas.Delete(InfoVendasReceber)
            End If
        End Sub

        ''' <summary>
        ''' This mirrors ExcluirVendaReceber against the received-sales table, with the same key
        ''' order and the same no-op when the row is absent.
        ''' </summary>
        Private Sub ExcluirVendaRecebida()
            Dim RepositorioVendasRecebidas As New Repositorio.VendasRecebidas
            Dim InfoVendasRecebida As New Repositorio.VendasRecebidasInfo

            If RepositorioVendasRecebidas.LoadByPrimaryKey(Me.Empresa, Me.Numero, Me.Obra) Then
                InfoVendasRecebida = RepositorioVendasRecebidas.GetInfoData
                RepositorioVendasRecebidas.Delete(InfoVendasRecebida)
            End If
        End Sub

        ''' <summary>
        ''' Children are removed first and the header rows last, through the two private helpers.
        ''' The flags are forwarded to clients, items and parameters, just as in Salvar.
        ''' </summary>
        Public Sub Excluir(ByVal excluirDeVendaReceber As Boolean, ByVal excluirDeVendaRecebida As Boolean)
            Try
                If excluirDeVendaReceber Then
                    ' The rental record is deleted only when both flags are True, and regardless
                    ' of TipoDeVenda.
                    If excluirDeVendaRecebida Then Me.AluguelShopping.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                End If

                For Each Cliente As ClienteDaVenda In Me.Clientes
                    Cliente.Excluir(Me.Empresa, Me.Obra, Me.Numero, excluirDeVendaReceber, excluirDeVendaRecebida)
                Next

                For Each ItemDaVenda As ItemDaVenda In Me.Itens
                    ItemDaVenda.Excluir(Me.Empresa, Me.Obra, Me.Numero, excluirDeVendaReceber, excluirDeVendaRecebida)
                Next

                For Each Parametro As ParametrosDaVenda In Me.Parametros
                    Parametro.Excluir(Me.Empresa, Me.Obra, Me.Numero, excluirDeVendaReceber, excluirDeVendaRecebida)
                Next

                For Each Seguro As Seguro In Me.Seguros
                    Seguro.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each PlanoIndexador As PlanoIndexadorDaVenda In Me.PlanosIndexadores
                    PlanoIndexador.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each Parcela As Parcela In Me.Parcelas
                    Parcela.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each ControleDeComissaoDaVenda As ControleDeComissaoDaVenda In Me.Comissoes
                    ControleDeComissaoDaVenda.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each Fianca As FiancasDaVenda In Me.Fiancas
                    Fianca.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each Imposto As ImpostoDaVenda In Me.Impostos
                    Imposto.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                For Each Comentario As ComentarioDaVenda In Me.Comentarios
                    Comentario.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                Next

                ' Here the linked sale is deleted whenever it is present. Its key is not checked
                ' the way Salvar checks it.
                If Me.VendaVinculada IsNot Nothing Then
                    Me.VendaVinculada.Excluir(Me.Empresa, Me.Obra, Me.Numero)
                End If

                ' Each header row is deleted only if its flag is set, so False/False leaves both
                ' tables untouched after the children are removed.
                If excluirDeVendaReceber Then ExcluirVendaReceber()
                If excluirDeVendaRecebida Then ExcluirVendaRecebida()
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The receivable table takes precedence. If a row exists in both tables, only the
        ''' receivable one is loaded. A False result means Carregar was not called, and the object
        ''' keeps its previous state.
        ''' </summary>
        Public Function Consultar(ByVal empresa As Short, ByVal obra As String, ByVal numero As Int32) As Boolean
            Dim RepositorioVendas As New Repositorio.Vendas
            Dim RepositorioVendasRecebidas As New Repositorio.VendasRecebidas

            Try
                ' The repository expects the key as empresa, numero, obra, which is not the order
                ' this method receives it.
                If RepositorioVendas.LoadByPrimaryKey(empresa, numero, obra) Then
                    Me.Carregar(RepositorioVendas.GetInfoData)
                    Return True
                ElseIf RepositorioVendasRecebidas.LoadByPrimaryKey(empresa, numero, obra) Then
                    Me.Carregar(RepositorioVendasRecebidas.GetInfoData)
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
