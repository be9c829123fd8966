' Wraps an AmbienteCalcVendas environment and the RotinasCalcParcela calculator it creates, for
' COM callers. The plan-loading methods go to the environment, and the installment and discount
' calculations go to the calculator. LoadSQL and ExecuteSQL run SQL on a shared connection that is
' opened on first use, on a caller-supplied connection, or on a newly opened one. Dispose closes
' only the shared connection.
Namespace CalculoParcela
<ComClass()>
Public Class AmbienteCalculoParcelas
    Implements IDisposable
    Dim AmbienteValue As Talledex.UAU.CalculoParcelas.AmbienteCalcVendas
    Dim oCalculo As Talledex.UAU.CalculoParcelas.RotinasCalcParcela
    Private _sqlConexaoCompartilhadaCalculo As UAUADODB.Connection

    ''' <summary>
    ''' Lazily opened on first access and reused by later LoadSQL and ExecuteSQL calls that use the
    ''' default shared mode. It stays open until Dispose.
    ''' </summary>
    ReadOnly Property ConexaoSQLCompartilhada() As UAUADODB.Connection
        Get
            If _sqlConexaoCompartilhadaCalculo Is Nothing Then
                _sqlConexaoCompartilhadaCalculo = Talledex.UAU.DAL.UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection(), True, True)
            End If
            Return _sqlConexaoCompartilhadaCalculo
        End Get
    End Property
    Public Sub New()

        Try
            AmbienteValue = New Talledex.UAU.CalculoParcelas.AmbienteCalcVendas()
            ' The calculator comes from this same environment, so the plans loaded through
            ' AmbienteValue are the ones the calculations see.
            oCalculo = AmbienteValue.GetNewRotinasCalculoParcelas()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same as the default constructor, but the environment is built from an existing
    ''' clsGlobaisParcelas instead of new globals.
    ''' </summary>
    Sub New(_globaisGerais As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas)
        Try
            AmbienteValue = New Talledex.UAU.CalculoParcelas.AmbienteCalcVendas(_globaisGerais)
            oCalculo = AmbienteValue.GetNewRotinasCalculoParcelas()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exposes the environment's globals, the same type the second constructor accepts.
    ''' </summary>
    Friend Function GetGlobaisParcelas() As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas
        Return AmbienteValue.GetGlobaisParcelas()
    End Function

    Public Sub CarregarPlanoIndexadorPorModeloDeVenda(NumMven_MvIdx As Integer, Empresa As Short, Obra As String, VendaFake As Integer, DataProposta As Date)
        AmbienteValue.CarregarPlanoIndexadorDeModeloDeVenda(NumMven_MvIdx, Empresa, Obra, VendaFake, DataProposta)

    End Sub

    Public Sub CarregarPlanoIndexadorPorProposta(numeroProposta As Integer)
        AmbienteValue.CarregarPlanoIndexadorDaProposta(numeroProposta)
    End Sub

    ''' <summary>
    ''' Column names default to the _prc/_ven fields. The history column is passed only when
    ''' UsaHistoricoVenda is True; otherwise an empty name goes to the calculator.
    ''' </summary>
    Public Function RetornaCalculoDaParcela(Item As DataRow, DataRecebimento As Date, DataCorrecao As Date, ValorPresente As Boolean, CalculoDetalhado As Boolean, TemIndiceNaData As Boolean, Optional ColunaValorParcela As String = "Valor_prc", Optional ColunaEmpresa As String = "Empresa_ven", Optional ColunaObra As String = "Obra_ven", Optional ColunaVenda As String = "Num_ven", Optional ColunaHistorico As String = "NumHistorico_ven", Optional UsaHistoricoVenda As Boolean = False) As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada
        Try
            Return oCalculo.RetornaValorDaParcela(Item, DataRecebimento, DataCorrecao, ColunaValorParcela, ValorPresente, ColunaEmpresa, ColunaObra, ColunaVenda, IIf(UsaHistoricoVenda, ColunaHistorico, ""), CalculoDetalhado, TemIndiceNaData)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function RetornaCalculoDaParcela(Parcela As Talledex.UAU.CalculoParcelas.RetornaValorParcelaParametros, DataRecebimento As Date, DataCorrecao As Date, ValorPresente As Boolean, CalculoDetalhado As Boolean, TemIndiceNaData As Boolean) As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada

        Try
            ' Same calculation, but every column name, including the history column, comes from
            ' the parameter object with no flag.
            Return oCalculo.RetornaValorDaParcela(Parcela.Row(), DataRecebimento, DataCorrecao, Parcela.CampoValor(), ValorPresente, Parcela.CampoEmpresa(), Parcela.CampoObra(), Parcela.CampoVenda(), Parcela.CampoHistorico(), CalculoDetalhado, TemIndiceNaData)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function RetornaValorPriceRecebido(Item As DataRow, JurosContrato As Boolean) As Talledex.UAU.CalculoParcelas.clsJurosPriceCalc
        Try
            Return oCalculo.CalculoPrincJurosPriceRecebido(Item, JurosContrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function InserirDescontoParcelaMontaVisaoReceberRecebida(vetEmpresas As XArrayObject.XArray, Antecipado As Boolean, ValorParcela As Double, DataCalculo As Date, DataVisao As Date, DataParcela As Date, DataHabitaSe As Date, DataEntrega As Date) As Double
        Try

            Dim JurosPrice As Boolean = False
            Dim DataVisaoMes As New Date(DataVisao.Year, DataVisao.Month, 1) 'Data da visão

            ' A default Date (CDate(Nothing)) means no delivery date. Only the months are
            ' compared. With the view in March, delivery in May goes on to the calculation, but
            ' delivery any day in March or earlier returns 0.
            If DataEntrega = CDate(Nothing) OrElse New Date(DataEntrega.Year, DataEntrega.Month, 1) > DataVisaoMes Then
                JurosPrice = True
            End If

            ' A zero in column 1 of the first company row also means there is no discount.
            If vetEmpresas(0, 1) = 0 OrElse JurosPrice = False Then
                Return 0
            End If


            Dim vetDadosADquirente As New Talledex.UAU.CalculoParcelas.XArrayNet()
            Dim vetDadosParcelas As New Talledex.UAU.CalculoParcelas.XArrayNet()

            ' One parcel row with columns 0 to 5: value, due date, calculation date, result
            ' (starts at 0), company column 0 value, and habite-se date.
            vetDadosParcelas.ReDim(0, 0, 0, 5)
            vetDadosADquirente.ReDim(0, 0, 0, 3)

            vetDadosParcelas(0, 0) = ValorParcela
            vetDadosParcelas(0, 1) = DataParcela
            ' An early payment is calculated on DataCalculo; otherwise the parcel's own due date
            ' is used in both date columns.
            vetDadosParcelas(0, 2) = IIf(Antecipado, DataCalculo, DataParcela)
            vetDadosParcelas(0, 3) = 0  'PMT_VISAO_PRC_j não vai mais!
            vetDadosParcelas(0, 4) = vetEmpresas(0, 0)
            vetDadosParcelas(0, 5) = DataHabitaSe

            ' The acquirer row keeps column 0 at zero and copies columns 1 to 3 of the first
            ' company row.
            vetDadosADquirente(0, 0) = 0
            vetDadosADquirente(0, 1) = vetEmpresas(0, 1)
            vetDadosADquirente(0, 2) = vetEmpresas(0, 2)
            vetDadosADquirente(0, 3) = vetEmpresas(0, 3)

            ' The discount is read back from row 0, column 3 of the returned array, the column set
            ' to 0 above, and converted through Dbl.
            Return Talledex.UAU.Comp.MetodosGerais.Dbl(oCalculo.InserirDescontoParcelaVisao(vetDadosParcelas, 0, 3, -1, 1, 2, 1, 0, 0, 0, False, False, 0, 4, vetDadosADquirente, 5, -1).Value(0, 3))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same rules and parcel layout as InserirDescontoParcelaMontaVisaoReceberRecebida. The
    ''' difference is that xVetEmpresas is passed directly as the acquirer array instead of a copy
    ''' with column 0 zeroed, so its own column 0 also reaches the calculation.
    ''' </summary>
    Public Function InserirDescontoParcelaMontaVisaoReceberRecebidaNet(xVetEmpresas As Talledex.UAU.CalculoParcelas.XArrayNet, Antecipado As Boolean, ValorParcela As Double, DataCalculo As Date, DataVisao As Date, DataParcela As Date, DataHabitaSe As Date, DataEntrega As Date) As Double
        Try

            Dim JurosPrice As Boolean = False
            Dim DataVisaoMes As New Date(DataVisao.Year, DataVisao.Month, 1) 'Data da visão

            If DataEntrega = CDate(Nothing) OrElse New Date(DataEntrega.Year, DataEntrega.Month, 1) > DataVisaoMes Then
                JurosPrice = True
            End If

            If xVetEmpresas(0, 1) = 0 OrElse JurosPrice = False Then
                Return 0
            End If


            Dim vetDadosParcelas As New Talledex.UAU.CalculoParcelas.XArrayNet()

            vetDadosParcelas.ReDim(0, 0, 0, 5)

            vetDadosParcelas(0, 0) = ValorParcela
            vetDadosParcelas(0, 1) = DataParcela
            vetDadosParcelas(0, 2) = IIf(Antecipado, DataCalculo, DataParcela)
            vetDadosParcelas(0, 3) = 0  'PMT_VISAO_PRC_j não vai mais!
            vetDadosParcelas(0, 4) = xVetEmpresas(0, 0)
            vetDadosParcelas(0, 5) = DataHabitaSe

            Return Talledex.UAU.Comp.MetodosGerais.Dbl(oCalculo.InserirDescontoParcelaVisao(vetDadosParcelas, 0, 3, -1, 1, 2, 1, 0, 0, 0, False, False, 0, 4, xVetEmpresas, 5, -1).Value(0, 3))

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Chooses the connection in this order: shared (the default), then the caller's conexao, then
    ''' a newly opened one. A Tempo of zero or less keeps the connection's current command timeout.
    ''' </summary>
    Function LoadSQL(Sintaxe As String, Optional Tempo As Integer = 0, Optional ByVal UsarConexaoCompartilhada As Boolean = True, Optional ByVal conexao As UAUADODB.Connection = Nothing) As UAUADODB.Recordset

        Dim TempoAtual As Integer
        Dim sqlConexao As UAUADODB.Connection = Nothing
        Try

            If UsarConexaoCompartilhada = False Then
                If conexao Is Nothing Then
                    sqlConexao = Talledex.UAU.DAL.UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection(), True, True)
                Else
                    sqlConexao = conexao
                End If
            Else
                sqlConexao = ConexaoSQLCompartilhada
            End If
            ' The old timeout is saved before any change so that Finally can restore it. Without
            ' this, the shared connection would keep a query-specific timeout for later calls.
            TempoAtual = sqlConexao.CommandTimeout
            If Tempo > 0 Then
                sqlConexao.CommandTimeout = Tempo
            End If
            Return sqlConexao.Execute(Sintaxe)

        Catch ex As Exception
            Throw

        Finally
            If Tempo > 0 AndAlso sqlConexao IsNot Nothing Then
                sqlConexao.CommandTimeout = TempoAtual
            End If

        End Try
    End Function


    ''' <summary>
    ''' Uses the same connection choice and timeout handling as LoadSQL. quantidadeAlterada receives
    ''' the affected-record count that Execute reports.
    ''' </summary>
    Sub ExecuteSQL(Sintaxe As String, Optional Tempo As Integer = 0, Optional ByRef quantidadeAlterada As Integer = 0, Optional ByVal UsarConexaoCompartilhada As Boolean = True, Optional ByVal novaConexao As UAUADODB.Connection = Nothing)
        Dim TempoAtual As Integer
        Dim sqlConexao As UAUADODB.Connection = Nothing

        Try
            If UsarConexaoCompartilhada = False Then
                If novaConexao Is Nothing Then
                    sqlConexao = Talledex.UAU.DAL.UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection(), True, True)
                Else
                    sqlConexao = novaConexao
                End If
            Else
                sqlConexao = ConexaoSQLCompartilhada
            End If
            TempoAtual = sqlConexao.CommandTimeout
            If Tempo > 0 Then
                sqlConexao.CommandTimeout = Tempo
            End If
            Dim resultado = sqlConexao.Execute(Sintaxe, quantidadeAlterada)

        Catch ex As Exception
            Throw
        Finally
            If Tempo > 0 AndAlso sqlConexao IsNot Nothing Then
                sqlConexao.CommandTimeout = TempoAtual
            End If
            ' Closes only a connection this call opened itself. The shared connection and a
            ' caller-supplied one stay open.
            If UsarConexaoCompartilhada = False AndAlso novaConexao Is Nothing AndAlso sqlConexao IsNot Nothing Then
                sqlConexao.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Set after the first Dispose, so later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Only the shared connection is released. Because the field is cleared, a later
                ' read of ConexaoSQLCompartilhada would open a new connection.
                If _sqlConexaoCompartilhadaCalculo IsNot Nothing Then
                    _sqlConexaoCompartilhadaCalculo.Close()
                    _sqlConexaoCompartilhadaCalculo = Nothing
                End If
            End If

        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
