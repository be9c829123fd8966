Option Compare Text

''' <summary>
''' Loading steps of ConfiguracaoParcelasReceberRecebida: the work table (NomeTabelaCriada, with the
''' columns of RetornaSintaxCriacaoTabela) and the stack of sale keys that the query service turns
''' into tables of instalments.
''' </summary>
Partial Public Class ConfiguracaoParcelasReceberRecebida

    Public Overrides Sub MontaTabelaTemporaria()
        _sintaxCriacaoTabela = RetornaSintaxCriacaoTabela()
        _conexaoCompartilhada.Execute(String.Format("CREATE TABLE dbo.{0}({1})", NomeTabelaCriada, _sintaxCriacaoTabela))
    End Sub

    ''' <summary>
    ''' Reads the sales that the query of MontaConsultaPreencherTabelaTemp returns, stacks them in
    ''' keys of _QuantidadeVendasPorThread sales ("empresa-obra/venda,…", as fn_ListEmpObrNum reads
    ''' them) and starts the service that queries each key on its own task.
    ''' </summary>
    Public Overrides Sub CarregaTabelaTemporaria()
        If String.IsNullOrEmpty(_sintaxCriacaoTabela) Then _sintaxCriacaoTabela = RetornaSintaxCriacaoTabela()

        Dim parcelas As DataTable = _conexaoCompartilhada.RetornaDataTableFromSQL(MontaConsultaPreencherTabelaTemp())
        Dim vendas As List(Of String) = (From linha In parcelas.AsEnumerable
                                         Select String.Format("{0}-{1}/{2}", linha("Empresa_ven"), linha("Obra_ven"), linha("Num_ven"))).Distinct.ToList
        Dim porChave As Integer = Math.Max(1, _QuantidadeVendasPorThread)

        For inicio As Integer = 0 To vendas.Count - 1 Step porChave
            Dim item As New VendasASeremProcessadas With {
                .ChaveVendasEmProcessamento = String.Join(",", vendas.Skip(inicio).Take(porChave))
            }
            SyncLock _vendasRestantes
                _vendasRestantes(item.ChaveVendasEmProcessamento) = item
            End SyncLock
            SyncLock _vendasASeremProcessadas
                _vendasASeremProcessadas.Push(item)
            End SyncLock
        Next
        AddFeedbackParaSuporte(String.Format("{0} vendas em {1} chaves", vendas.Count, _vendasASeremProcessadas.Count))

        If _threadServico Is Nothing Then
            _threadServico = New Threading.Thread(AddressOf ExecutaServicoConsulta) With {.IsBackground = True}
            _threadServico.Start()
        End If
    End Sub

    Public Overrides Function BuscarParcelasDaVenda() As String
        Return BuscarParcelasDaVenda(True)
    End Function

    ''' <summary>
    ''' Instalments still to calculate (StatusCalculoParcela_prc = 0) of the given table, the work
    ''' table when none is given. marcarEmCalculo claims up to QuantidadeParcelasBuscar of them
    ''' (status 1) as it returns them; otherwise all are returned in sale and instalment order.
    ''' </summary>
    Public Overloads Function BuscarParcelasDaVenda(marcarEmCalculo As Boolean, Optional tabela As String = "") As String
        Dim sql As New Text.StringBuilder
        If String.IsNullOrEmpty(tabela) Then tabela = NomeTabelaCriada

        If marcarEmCalculo Then
            sql.AppendFormat("UPDATE TOP({0}) {1} SET {2} = 1 OUTPUT INSERTED.* WHERE {2} = 0", QuantidadeParcelasBuscar, tabela, CHAVEPARCELA)
        Else
            sql.AppendFormat("SELECT * FROM {0} WHERE {1} = 0 ", tabela, CHAVEPARCELA)
            sql.Append("ORDER BY Empresa_ven, Obra_Ven, Num_Ven, Tipo_Prc, NumParc_prc, NumParcGer_prc")
        End If
        Return sql.ToString
    End Function

    Public Overrides Function QuantidadeParcelasNaoCalculadas() As Integer
        Return Math.Max(0, _QuantidadeTotalParcelas - _QuantidadeTotalParcelasCalculadas)
    End Function

    Public Overrides Sub ExcluirParcelasTemporariasJaCalculadas()
        _conexaoCompartilhada.Execute(String.Format("DELETE FROM {0} WHERE {1} = 1", NomeTabelaCriada, CHAVEPARCELA))
    End Sub

End Class
