Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace SPED.PisCofins
    '''<summary>
    ''' Utilizada para criar e gerenciar a tabela de saldo das vendas por empresa, obra, venda e parcela - assim como seus
    ''' valores.
    ''' 
    ''' Exemplo de utilização 
    ''' 
    ''' *** INICIO DOS TIPOS DE CÁLCULO ***********************************************************************************
    ''' Dim _GerSaldoDevedorDasVendas As New GerSaldoDevedor(2015, 1)
    ''' _GerSaldoDevedorDasVendas.CriarTabelaDoMesProUAU() 
    ''' 
    ''' ''' [Tipo de cálculo 0- Parc.VCL/VCT/VPR/VBN e PER] '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' Até 15 último dia corrido do mês, até 00:00:00 horas do dia 16
    ''' Para calcular todas as parcelas em VCL até o último dia corrido do mês, buscar o saldo das parcelas entre uma data 
    ''' inicial e final, informar o CalcEnum.TipoCalculo.ValorContabil, e para buscar o valor monetízado até o último dia 
    ''' corrido informar a data final antes de 16 e CalculoValorFuturo = True, pois monetiza em relação ao dia seguinte a data 
    ''' final 
    ''' Exemplo: 
    ''' Para buscar o saldo até 15/01/2015 utilizar a data inicio = 01/12/2014 e data final 15/01/2015 
    ''' 
    ''' A partir do dia 16 até o último dia corrido 
    ''' Para calcular todas as parcelas em VBN/VPR/VCT/PER até o último dia corrido do mês, buscar o saldo das parcelas entre uma 
    ''' data inicial e final, informar o CalcEnum.TipoCalculo.ValorPresente, e para buscar o valor monetízado até o último dia 
    ''' corrido informar a data final a partir de 16 e CalculoValorFuturo = True, pois monetiza em relação ao dia seguinte da data
    ''' final. 
    ''' Exemlpo: 
    ''' Para buscar o saldo presente até 22/01/2015 utilizar a data inicio = 01/12/2014 e data final 22/01/2015    
    ''' 
    ''' *** TIPOS COM CÁLCULO DO ÚLTIMO FOI ATÉ 15 e AGORA O ÚLTIMO DIA DO MÊS É ATÉ 31 ********************************
    ''' 
    ''' Deve ser bloqueada a geração do arquivo SPED de 1 a 15 até as 00:00 hs, ou seja, até a alteração da data de 1 a 16 para 
    ''' pegar o último dia do mês. Por exemplo, para outubo pode ser gerado das 16 à 31 hs de outubro ou de qualquer dia ou hora 
    ''' entre 16 de outubro a 01 de novembro, porém não deve ser gerado caso já tenha sido gerado o arquivo SPED de 01/09 a 30/09. 
    ''' 
    ''' Para quem pegou os 15 dias por causa do S11 - todos eles gera somente depois do dia 16 até as 23:59:59 do último dia do 
    ''' mês. 
    ''' 
    ''' ''' [Tipo de Cálculo 1- VBA - Valor sobre o Habite-se]   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' Para buscar o saldo do VBA gerado entre duas datas - nesse caso as duas datas dentro do mesmo mês porque só temos um valor 
    ''' de VBA gerado em um determinado mês - utilizar como tipo de calculo "ValBaseApuradoCalcEnum.TipoCalculo.ValorBaseCalculado"
    ''' * Monetização não está prevista e não deve ser considerada 
    ''' * Emissão do Habite-se não é bloqueada, porque nesse caso é somente baixa de valores de VGA constituido 
    ''' 
    ''' ''' [Tipo de Cálculo 2- Baixa de VGA sobre Parcela Recebida]  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' * Mesma regra de 1-16 e 16-31, porém não é bloqueada. 
    ''' * O saldo de VGA sai do momento da geração do recebimento, ou entra em uma parcela paga. 
    ''' * Quando a parcela é editada a partir do dia 16, deve ser gerado VGA sobre a alteração.
    ''' 
    ''' ''' [Tipo de Cálculo 3 - Parcelas incluídas na carteira com arquivos SPED fechados]  ''''''''''''''''''''''''''''''''''
    ''' * Para vendas com datas backdate, deve ser bloqueada a inclusão no novo campo N110CmpBasePISCOFGer quando já foi fechado 
    '''   um arquivo SPED; 
    ''' * Caso seja gerada uma parcela com um valor que deveria estar incluído em períodos já declarados (SPED já fechado),
    '''   deve-se gerar uma parcela no N110 com valor no N110CmpBasePISCOFGer;
    ''' * Deve ser apresentada uma mensagem para o usuário conforme Figura 5 (Anexo PDF);
    ''' 
    ''' ''' [Tipo de Cálculo 4 - Fechamento da Venda com valor residual]  '''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' * Sobre o fechamento da venda que é caracterizado quando é informado VencimentoNPE = 19.000.000 (VenctoNPE) ou a  
    '''   Parc.VCL é zerada conforme regra descrita anteriormente; 
    ''' * Deve ser bloqueada a geração do arquivo SPED de 1 a 15 até as 00:00 hs, ou seja, até a alteração da data de 1 a 16 para 
    ''' pegar o último dia do mês.
    ''' 
    ''' *** FIM DOS TIPOS DE CÁLCULO ***************************************************************************************
    ''' 
    ''' 1) Cria uma instância da tabela dinâmica 
    ''' 2) Para cada uma das parcelas é inserido os dados na tabela dinâmica junto com a somatória com os valores da parcela 
    '''    anterior, para no final obter as somatórias dos valores. 
    ''' 
    '''For Each _Venda In _Vendas
    '''    Dim ValorPresente = _ContasReceberCalc.BuscaPVP(_Empresa.ObraAtiva.Selecionado.Codigo, _Venda.NumVend, 0.33)
    '''        .
    '''        .
    '''        .
    '''    For Each _Parcela In _Parcelas
    '''        Dim ObjCalculo As New ContasReceberCalcInfo
    '''        .
    '''        .
    '''        .
    '''        Dim _GerSaldoDevedorDasVendas As New GerSaldoDevedor(2015, 1)
    '''        _GerSaldoDevedorDasVendas.CriarTabelaDoMesProUAU()
    '''        _GerSaldoDevedorDasVendas.InserirParcelaVenda(ObjCalculo, False)
    '''     Next _Parcela 
    ''' Next ...    
    ''' 
    ''' 
    ''' Legenda:
    ''' *********
    ''' - *Mes/Ano: Mês que se deseja obter os dados - qualquer item ENVOLVIDO com o mês selecionado
    ''' </summary> 
    <ComClass()>
    Public Class GerSaldoDevedor
        Implements IDisposable

        ' Prefixo da informação - para cada tamanho usar um prefixo diferente
        ' IMPORTANTE: Este prefixo não pode ser maior do que 20 caracteres 
        Private Const PrefixoTabela As String = "CalculoVendasSPED"
        Private Shared SQLExecutarValue As SqlClientEntity

        ' O mês de calculo
        Private MesAnoCalculoValue As Date
        Private ColunasTabelaValue As GerSaldoDevedor.ContasReceberCalcPisCofinsEstrutura

        'To detect redundant calls
        Private disposedValue As Boolean

        ''' <summary> 
        ''' Construtor sem parâmetros - o ano e mês devem ser informados por CriarInstanciaVB6
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Try
                'Está com .MinValue pois tem que ter algum valor, mas quando a classe for construida a verificação
                'se foi informado o valor ou não será feita sobre o valor .MinValue
                MesAnoCalculoValue = Date.MinValue
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary> 
        ''' Informar ano e mês que serão utilizados para criar o nome da tabela e para indicar o intervalo que 
        ''' será utilizado para consultar os itens da tabela
        ''' </summary>
        Public Sub New(ByVal Ano As Integer, ByVal Mes As Integer)
            MyBase.New()

            Try
                ' Informando o ano e mês de consulta dos itens que serão utilizados
                CriarInstanciaVB6(Ano, Mes)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub CriarInstanciaVB6(Ano As Integer, Mes As Integer)
            ' Only the year and month count, and the day is fixed at 1. A month outside 1 to 12 or
            ' a year outside 1 to 9999 makes the Date constructor throw.
            Try
                ' Informando o ano e mês de consulta dos itens que serão utilizados
                MesAnoCalculoValue = New Date(Ano, Mes, 1)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Protected Shared ReadOnly Property SQLExecutar As SqlClientEntity
            Get
                ' A single SqlClientEntity is shared by every GerSaldoDevedor instance. It is
                ' created on first use and never replaced.
                If SQLExecutarValue Is Nothing Then
                    SQLExecutarValue = New SqlClientEntity
                End If
                Return SQLExecutarValue
            End Get
        End Property

        ''' <summary> 
        ''' Verifica se a tabela foi criada se não sim cria
        ''' Se tabela existir remove os itens para inserir os novos itens
        ''' </summary>
        Public Sub CriarTabelaDoMesProUAU()
            Dim TransMgr As Talledex.UAU.DAL.TransactionMgr = Nothing
            Try
                TransMgr = DAL.TransactionMgr.ThreadTransactionMgr
                ' The truncate or create and the bulk copy run in one transaction.
                ' CriarTabelaDoMes opens its own BeginTransaction on the same thread manager.
                TransMgr.BeginTransaction()

                ' The table is created only when it is missing, and TRUNCATE keeps the existing
                ' layout. A column added to ContasReceberCalcInfo therefore reaches a month's
                ' table only when that table is created again, and until then both inserts name a
                ' column the table lacks.
                If ExisteTabelaDoMes() = True Then
                    ' Remove os itens para inserir os itens solicitados novamente 
                    Dim SQL As New System.Text.StringBuilder
                    SQL.AppendFormat("TRUNCATE TABLE dbo.{0}", NomeTabela)
                    ' TRUNCATE also resets the identity seed, so Chave_crc restarts at 1 for each
                    ' refill. It runs inside the transaction, so a later failure in the copy rolls
                    ' the old rows back.
                    SQLExecutar.ExecuteSql(SQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                Else
                    CriarTabelaDoMes()
                End If

                Dim ColunasChave As String
                Dim ColunasBanco As String
                Dim ValoresTabela As String
                Dim ValoresTotais As String
                Dim SQLInsert As New System.Text.StringBuilder

                ' The key columns serve only as the ORDER BY of the copy; they are not a
                ' constraint on the table.
                ColunasChave = String.Join(",", ColunasTabela.ColunasChavePrimaria())
                ColunasBanco = String.Join(",", ColunasTabela.ColunasTabelaContasReceberCalc())
                ValoresTabela = ColunasBanco
                ColunasBanco &= ", " & ColunasTabela.NomeColunaDataCalculo()
                ColunasBanco &= ", " & ColunasTabela.TipoCalculo_crc
                ColunasBanco &= ", " & ColunasTabela.FechouVenda_crc

                ValoresTotais = ValoresTabela
                ' The calculation date is stamped as today's date without a time part. The same
                ' format is used by InserirParcelaVenda, so all rows written on one day share a
                ' single value.
                ValoresTotais &= String.Format(", '{0}' AS {1}", System.DateTime.Now.ToString("MM/dd/yyyy"), ColunasTabela.NomeColunaDataCalculo())
                ' Rows copied in bulk are marked with calculation type 2 and closed sale = 1.
                ' InserirParcelaVenda writes types 0 or 1 and closed sale = 0, so the type tells
                ' the two sources apart.
                ValoresTotais &= String.Format(", 2 AS {0}, 1 AS {1}", ColunasTabela.TipoCalculo_crc, ColunasTabela.FechouVenda_crc)

                ' The SELECT list (ValoresTotais) must name the same columns in the same order as
                ' the INSERT list (ColunasBanco). Both start from the ContasReceberCalcInfo
                ' property names and then add the date, type and closed-sale columns in that
                ' order. The ORDER BY on the installment key makes SQL Server hand out the
                ' identity values of Chave_crc in key order.
                SQLInsert.AppendFormat("INSERT INTO {0}({1}) " _
                                       & "SELECT {2} FROM ContasReceberCalc ORDER BY {3}",
                                       NomeTabela, ColunasBanco, ValoresTotais, ColunasChave)

                ' Colocado um tempo limite maior pois em alguns casos esta dando erro de timeout
                TransMgr.ExecuteSQLTimeOut = 1800
                SQLExecutar.ExecuteSql(SQLInsert.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                TransMgr.CommitTransaction()
            Catch ex As Exception
                TransMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns True when a table with this month's name is found in INFORMATION_SCHEMA.
        ''' </summary>
        Public Function ExisteTabelaDoMes() As Boolean
            Try
                Dim SQL As New System.Text.StringBuilder
                SQL.AppendFormat("SELECT * FROM INFORMATION_SCHEMA.TABLES " _
                                 & "WITH (NOLOCK) WHERE TABLE_NAME = '{0}'", NomeTabela)

                Dim RS As UAUADODB.Recordset = SQLExecutar.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                Return RS.EOF = False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Cria uma tabela clone da ContasReceberCalc para inserir os itens 
        ''' </summary>
        Public Sub CriarTabelaDoMes()
            Dim TransMgr As Talledex.UAU.DAL.TransactionMgr = Nothing
            Try
                TransMgr = DAL.TransactionMgr.ThreadTransactionMgr
                TransMgr.BeginTransaction()

                Dim SQLCreateTable As New System.Text.StringBuilder
                ' Chave_crc is an identity but is not declared as a primary key. The table
                ' therefore has no clustered index, only the two nonclustered indexes below.
                SQLCreateTable.AppendFormat("CREATE TABLE dbo.{0} ({1})", NomeTabela, ColunasTabela.SintaxeSQLCriacaoColunas)
                SQLExecutar.ExecuteSql(SQLCreateTable.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                ' Dois índices iniciados pelas colunas de empresa e obra 
                Dim SQLIndex1 As New System.Text.StringBuilder
                ' Index names are the table name plus a suffix, for example
                ' CalculoVendasSPED201501_IndexUAU_1. Each month's table gets its own distinct
                ' index names.
                SQLIndex1.AppendFormat("CREATE NONCLUSTERED INDEX {0}_{1} ON dbo.{0} ({2}) " _
                                          & "WITH (SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, " _
                                          & "ONLINE = OFF) ON [PRIMARY]", NomeTabela, "IndexUAU_1", ColunasTabela.IndiceEmpresaObraVendaEValores)
                SQLExecutar.ExecuteSql(SQLIndex1.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                Dim SQLIndex2 As New System.Text.StringBuilder
                SQLIndex2.AppendFormat("CREATE NONCLUSTERED INDEX {0}_{1} ON dbo.{0} ({2}) " _
                                       & "WITH (SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, " _
                                       & "ONLINE = OFF) ON [PRIMARY]", NomeTabela, "IndexUAU_2", ColunasTabela.IndiceEmpresaObraVendaETipoCalculo)
                SQLExecutar.ExecuteSql(SQLIndex2.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                TransMgr.CommitTransaction()
            Catch ex As Exception
                TransMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        Public Function BuscarTabelasCriadas() As UAUADODB.Recordset
            Try
                ' The prefix contains no LIKE wildcard characters, so this matches every table
                ' whose name starts with it.
                Dim SQLTabelas As New System.Text.StringBuilder
                SQLTabelas.AppendFormat("SELECT * FROM sys.tables " _
                                        & "WITH (NOLOCK) WHERE NAME LIKE '{0}%' ORDER BY create_date DESC",
                                        PrefixoTabela)

                Dim RS As UAUADODB.Recordset = SQLExecutar.LoadSqlRecordset(SQLTabelas.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                Return RS
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Remove tabelas que não serão mais utilizadas do banco 
        ''' </summary>
        Public Sub RemoverTabelasAntigas()
            Dim TransMgr As Talledex.UAU.DAL.TransactionMgr = Nothing
            Try

                Dim SQL As New System.Text.StringBuilder
                Dim RS As UAUADODB.Recordset
                Dim QuantidadeMesesManterTabelas As Integer
                Dim SQLComparaData As Integer
                Dim Contador As Integer


                ' The setting counts years of tables to keep, not months. A value that is not an
                ' integer throws a FormatException before any table is touched.
                QuantidadeMesesManterTabelas = Integer.Parse(New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WManterTabelasSPED", "1"))
                ' Zero turns removal off completely.
                If QuantidadeMesesManterTabelas = 0 Then
                    Exit Sub
                End If

                ' Ideia base: 
                ' Remover as tabelas antigas com exceção do período informado 
                ' Por exemplo se o valor configurado for 1, serão mantidos 12 meses de tabelas e removidas as outras 
                ' Calcular quantidade de meses a manter 
                QuantidadeMesesManterTabelas *= 12

                TransMgr = DAL.TransactionMgr.ThreadTransactionMgr
                TransMgr.BeginTransaction()

                ' The order is newest first, and the counter in the loop below depends on it.
                RS = BuscarTabelasCriadas()
                ' The cutoff is the year and month a set number of months back, joined as a yyyyMM
                ' integer. For example, a setting of 1 (12 months) run in month 3 of 2016 gives
                ' 201503.
                SQLComparaData = CInt(System.DateTime.Now.AddMonths(QuantidadeMesesManterTabelas * -1).Year.ToString & System.DateTime.Now.AddMonths(QuantidadeMesesManterTabelas * -1).Month.ToString.PadLeft(2, "0"c))
                Contador = 1
                Do While RS.EOF = False
                    ' A table is dropped only when both conditions hold. It must fall outside the
                    ' newest N tables by creation date, and the yyyyMM read from its name after
                    ' the prefix must be older than the cutoff. The N most recently created tables
                    ' are kept whatever their month.
                    If Contador > QuantidadeMesesManterTabelas AndAlso CInt(RS.Fields("name").Value.ToString.Replace(PrefixoTabela, "")) < SQLComparaData Then
                        SQL = New System.Text.StringBuilder
                        SQL.AppendFormat("DROP TABLE dbo.{0}", RS.Fields("name").Value)
                        SQLExecutar.ExecuteSql(SQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                    End If

                    Contador += 1
                    RS.MoveNext()
                Loop

                TransMgr.CommitTransaction()
            Catch ex As Exception
                TransMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary> 
        ''' Utilizado somente para identificar se são necessários os 15/16
        ''' </summary>
        Public Function ExisteParcelasDoTipoCalculoZeroEUm() As Boolean
            Try

                Dim RS As UAUADODB.Recordset
                Dim SQLFinal As New System.Text.StringBuilder
                Dim SQLCriacao As New System.Text.StringBuilder
                Dim SQLWhereUnion As String = String.Empty

                ' Buscando as parcelas de acordo com o mês 
                RS = BuscarTabelasCriadas()
                ' With no tables the UNION would be empty and the outer SELECT would have nothing
                ' in FROM, so the method returns early.
                If RS.EOF = True Then
                    Return False
                End If

                Do While RS.EOF = False

                    ' Each subquery returns one row for each of types 0 and 1 found in that table,
                    ' so zero, one or two rows. The first pass has no UNION ALL in front because
                    ' the separator is still empty.
                    SQLFinal.AppendFormat("{0} SELECT COUNT(1) AS Existe FROM {1} WHERE {2} IN (0, 1) GROUP BY {2} ",
                                           SQLWhereUnion, RS.Fields("name").Value.ToString, ColunasTabela.TipoCalculo_crc)

                    RS.MoveNext()
                    SQLWhereUnion = "UNION ALL"
                Loop

                ' COUNT(Existe) counts the rows the subqueries returned, not the rows in the
                ' tables. For example, three tables where only one holds types 0 and 1 give 0 + 0
                ' + 2 = 2, which means True.
                SQLCriacao.AppendFormat("SELECT COUNT(Existe) AS Existe FROM ({0}) AS Geral",
                                            SQLFinal.ToString)
                RS = SQLExecutar.LoadSqlRecordset(SQLCriacao.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                Return (RS.EOF = False AndAlso CDbl(RS.Fields("Existe").Value.ToString) > 0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public ReadOnly Property NomeTabela As String
            Get
                ' The table name is the prefix plus yyyyMM. Ano 2015 and Mes 1 give
                ' CalculoVendasSPED201501, which is 23 characters long. Reading it throws when no
                ' month was given.
                Return PrefixoTabela & IDSqlGeral
            End Get
        End Property

        ' Tag utilizado para identificar nos nomes de tabela o prefixo - Usado exclusivamente para o OBJECTCTX da transação 
        ' Não remover - verificar referências dessa rotina no projeto 
        Public ReadOnly Property TagPrefixoTabelaMes As String
            Get
                Return PrefixoTabela
            End Get
        End Property

        Private ReadOnly Property IDSqlGeral As String
            Get
                ' The month is padded to two digits so the suffix is always six digits long.
                ' RemoverTabelasAntigas relies on this when it reads the suffix back as an
                ' integer.
                Return MesAnoCalculo.Year.ToString & MesAnoCalculo.Month.ToString.PadLeft(2, "0"c)
            End Get
        End Property

        ''' <summary>
        ''' An instance built with New() has no month until CriarInstanciaVB6 is called. Until then
        ''' NomeTabela, and with it every table operation, throws here.
        ''' </summary>
        Public ReadOnly Property MesAnoCalculo As Date
            Get

                ' Garante que sempre seja informado o mês e o ano
                If MesAnoCalculoValue = Date.MinValue Then
                    Throw New Exception("Não foi informado o mês e ano de consulta do saldo das vendas - verificar " _
                                        & "a documentação da classe.")
                End If

                Return MesAnoCalculoValue
            End Get
        End Property

        Public ReadOnly Property ColunasTabela As ContasReceberCalcPisCofinsEstrutura
            Get

                ' Mapeamento das colunas da tabela dinamica 
                If ColunasTabelaValue Is Nothing Then
                    ColunasTabelaValue = New GerSaldoDevedor.ContasReceberCalcPisCofinsEstrutura
                End If

                Return ColunasTabelaValue
            End Get
        End Property

        ''' <summary> 
        ''' Insere uma parcela de venda na tabela de cálculo 
        ''' CalculoValorFuturo - Se verdadeiro a parcela é gravada com o tipo de cálculo 1, senão com o tipo de cálculo 0 
        ''' </summary>
        Public Sub InserirParcelaVenda(ByVal Item As ContasReceberCalcInfo, ByVal CalculoValorFuturo As Boolean)
            Try

                Dim ColunasBanco As String
                Dim ColunasValores As System.Text.StringBuilder
                Dim SQLInsert As System.Text.StringBuilder
                Dim _Parameters As _ContasReceberCalc.Parameters
                Dim ParameterLocal As UAUADODB.Parameter
                Dim Parameters As New Collections.Specialized.ListDictionary
                Dim SQLWhereUnion As String = String.Empty
                Dim SQLPropriedade As Reflection.PropertyInfo

                ColunasBanco = String.Join(",", ColunasTabela.ColunasTabelaContasReceberCalc())
                ColunasValores = New System.Text.StringBuilder
                SQLInsert = New System.Text.StringBuilder

                ' Carregando as colunas da tabela de parcelas da venda para inserir os valores da forma correta preenchendo se for
                ' necessário com valores do cálculo
                _Parameters = New _ContasReceberCalc.Parameters
                ' The columns are driven by the column-name properties of the structure class. The
                ' helper functions there are methods, so they are not visited.
                For Each _Propriedade As Reflection.PropertyInfo In GetType(GerSaldoDevedor.ContasReceberCalcPisCofinsEstrutura).GetProperties
                    ParameterLocal = Nothing

                    ' This is a substring test on the comma-joined list of ContasReceberCalcInfo
                    ' names. Names that match no branch below, such as the identity key, are left
                    ' out of the insert.
                    If ColunasBanco.IndexOf(_Propriedade.Name) >= 0 Then

                        ' Informações que serão copiadas da parcela original
                        SQLPropriedade = GetType(_ContasReceberCalc.Parameters).GetProperty(_Propriedade.Name)
                        ' The ADODB parameter object comes from the _ContasReceberCalc.Parameters
                        ' property with the same name as the column. That property has to exist,
                        ' or GetProperty returns Nothing and this line throws.
                        ParameterLocal = SQLPropriedade.GetValue(_Parameters, Nothing)
                        ColunasValores.AppendFormat("{0} {1}", SQLWhereUnion, _Propriedade.Name)
                        SQLInsert.AppendFormat("{0} @{1}", SQLWhereUnion, _Propriedade.Name)

                        ' The value is read from the ContasReceberCalcInfo property with the same
                        ' name, so the column name, the parameter property and the item property
                        ' must all be spelled the same way.
                        SQLPropriedade = Item.GetType().GetProperty(_Propriedade.Name)
                        Parameters.Add(ParameterLocal, SQLPropriedade.GetValue(Item, Nothing))

                    ElseIf _Propriedade.Name = ColunasTabela.NomeColunaDataCalculo Then

                        ParameterLocal = DAL.UAUADODBUtil.CriaADODBAParameter(String.Format("@{0}", _Propriedade.Name), SqlDbType.DateTime, 0)
                        ColunasValores.AppendFormat("{0} {1}", SQLWhereUnion, _Propriedade.Name)
                        SQLInsert.AppendFormat("{0} @{1}", SQLWhereUnion, _Propriedade.Name)
                        ' A DateTime parameter receives the date text, so only the day is stored.
                        Parameters.Add(ParameterLocal, System.DateTime.Now.ToString("MM/dd/yyyy"))

                    ElseIf _Propriedade.Name = ColunasTabela.TipoCalculo_crc Then

                        ParameterLocal = DAL.UAUADODBUtil.CriaADODBAParameter(String.Format("@{0}", _Propriedade.Name), SqlDbType.TinyInt, 3)
                        ColunasValores.AppendFormat("{0} {1}", SQLWhereUnion, _Propriedade.Name)
                        SQLInsert.AppendFormat("{0} @{1}", SQLWhereUnion, _Propriedade.Name)
                        ' The type is 1 when CalculoValorFuturo is set and 0 otherwise. The bulk
                        ' copy uses 2, and ExisteParcelasDoTipoCalculoZeroEUm looks only for 0 and
                        ' 1.
                        Parameters.Add(ParameterLocal, IIf(CalculoValorFuturo = True, 1, 0))

                    ElseIf _Propriedade.Name = ColunasTabela.FechouVenda_crc Then

                        ParameterLocal = DAL.UAUADODBUtil.CriaADODBAParameter(String.Format("@{0}", _Propriedade.Name), SqlDbType.Bit, 0)
                        ColunasValores.AppendFormat("{0} {1}", SQLWhereUnion, _Propriedade.Name)
                        SQLInsert.AppendFormat("{0} @{1}", SQLWhereUnion, _Propriedade.Name)
                        ' Each new row starts as an open sale. AtualizarFlagFinalCalculoVenda
                        ' later sets the flag for the whole sale at once.
                        Parameters.Add(ParameterLocal, False)

                    End If

                    SQLWhereUnion = ","
                Next

                Dim SQLInsertBuilder = New System.Text.StringBuilder
                SQLInsertBuilder.AppendFormat("INSERT INTO {0}({1}) VALUES({2})",
                                              NomeTabela,
                                              ColunasValores.ToString,
                                              SQLInsert.ToString)
                SQLExecutar.ExecuteSql(SQLInsertBuilder.ToString, Parameters, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary> 
        ''' Identifica que foi realizado o calculo para o item que foi solicitado - poderia ter sido uma soma por linha mas 
        ''' como foi feito por select, não pode atualizar as linhas individualmente definindo que o cálculo daquela linha 
        ''' foi feito. Se esse fosse aplicada com muitas linhas pode durar bastante tempo, pois faria um update por cada linha. 
        ''' </summary> 
        Public Sub AtualizarFlagFinalCalculoVenda(ByVal Empresa As Integer,
                                            ByVal Obra As String,
                                            ByVal Venda As Integer)

            Try
                Dim Parameters As Collections.Specialized.ListDictionary
                Dim SQLUpdate As New System.Text.StringBuilder

                ' This marks every row of the sale in the month's table, across all its
                ' installments and calculation types. IndexUAU_2 starts with the same company,
                ' project and sale columns.
                SQLUpdate.AppendFormat("UPDATE {0} SET {1} = 1 " _
                                       & "WHERE {2} = @{2} " _
                                       & "AND {3} = @{3} " _
                                       & "AND {4} = @{4}",
                                       NomeTabela,
                                       ColunasTabela.FechouVenda_crc,
                                       ColunasTabela.Empresa_crc,
                                       ColunasTabela.Obra_crc,
                                       ColunasTabela.NumVend_crc)

                Parameters = New System.Collections.Specialized.ListDictionary
                ' The placeholders are named after the columns and are bound to the shared
                ' _ContasReceberCalc parameter objects for those columns.
                Parameters.Add(_ContasReceberCalc.Parameters.Empresa_crc, Empresa)
                Parameters.Add(_ContasReceberCalc.Parameters.Obra_crc, Obra)
                Parameters.Add(_ContasReceberCalc.Parameters.NumVend_crc, Venda)

                SQLExecutar.ExecuteSql(SQLUpdate.ToString, Parameters, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#Region " IDisposable Support "

        ''' <summary>
        ''' There is nothing to release; the shared SqlClientEntity is left alone because other
        ''' instances use it.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        ''' <summary> 
        ''' Estrutura com o mapeamento das colunas da tabela de cálculo do saldo das vendas, e rotinas para ajudar a criar 
        ''' a tabela física e parametros 
        ''' </summary> 
        <ComClass()>
        Public Class ContasReceberCalcPisCofinsEstrutura
            Implements IDisposable

            'To detect redundant calls
            Private disposedValue As Boolean

            ''' <summary> 
            ''' Retorna as colunas da tabela ContasReceberCalc sem a chave da tabela
            ''' </summary>
            <ComVisible(False)>
            Protected Friend Function ColunasTabelaContasReceberCalc() As String()
                Try
                    Dim ColunasTabelas As String()
                    ' Coleta as colunas que estão em ContasReceberCalcInfo 
                    ColunasTabelas = GetType(ContasReceberCalcInfo).GetProperties.Cast(Of Reflection.PropertyInfo).Select(Function(p) p.Name).ToArray
                    Return ColunasTabelas
                Catch ex As Exception
                    Throw
                End Try
            End Function

            ''' <summary> 
            ''' Retorna as colunas da tabela sem a chave 
            ''' </summary>
            <ComVisible(False)>
            Protected Friend Function ColunasTabelaSemAChave() As String()
                ' Returns every column-name property of this class except Chave_crc.
                Try
                    Dim ColunasTabela As String()
                    ' Coleta todas as colunas desse projeto 
                    ColunasTabela = GetType(ContasReceberCalcPisCofinsEstrutura).GetProperties.Cast(Of Reflection.PropertyInfo).Select(Function(p) p.Name).ToArray

                    ' Removendo a chave primária 
                    ColunasTabela = ColunasTabela.Except(ColunasTabela.Where(Function(a) a = NomeColunaChave)).ToArray
                    Return ColunasTabela
                Catch ex As Exception
                    Throw
                End Try
            End Function


            ''' <summary> 
            ''' Retorna a sintaxe SQL para ser utilizado na criação da tabela 
            ''' </summary>
            <ComVisible(False)>
            Protected Friend Function SintaxeSQLCriacaoColunas() As String
                Try
                    Dim SintaxeSql As New System.Text.StringBuilder

                    ' Criando coluna de chave da tabela - Primeiro item da tabela
                    SintaxeSql.Append("Chave_crc        INT IDENTITY(1, 1), ")
                    ' These four columns sit ahead of the copied ones. Both insert paths supply
                    ' the date, type and closed-sale columns, and the identity key fills itself.
                    SintaxeSql.Append("DataCadastro_crc DATETIME NOT NULL, ")
                    SintaxeSql.Append("TipoCalculo_crc  TINYINT NOT NULL, ")
                    SintaxeSql.Append("FechouVenda_crc  BIT NOT NULL, ")

                    ' obtendo informações sobre as colunas que serão utilizadas para a criação da tabela
                    Dim SqlInfoColunas As New System.Text.StringBuilder
                    Dim ListaColunas As String
                    ' The names are quoted and comma-joined for the IN list. For example, A and B
                    ' become 'A','B'.
                    ListaColunas = String.Join("','", ColunasTabelaContasReceberCalc)
                    ListaColunas = "'" & ListaColunas & "'"

                    SqlInfoColunas.Append("SELECT DISTINCT COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE ")
                    SqlInfoColunas.Append("FROM INFORMATION_SCHEMA.columns WITH (NOLOCK) ")
                    SqlInfoColunas.AppendFormat("WHERE COLUMN_NAME IN ({0}) ", ListaColunas)
                    SqlInfoColunas.Append("AND TABLE_NAME = 'ContasReceberCalc' ")

                    Dim RSInfoColunas As UAUADODB.Recordset
                    ' The columns arrive in the order this query returns them, not in property
                    ' order. That does not matter because both inserts list their columns by name.
                    RSInfoColunas = SQLExecutar.ExecuteSql(SqlInfoColunas.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                    Do While RSInfoColunas.EOF = False
                        If ListaColunas.IndexOf(RSInfoColunas.Fields("COLUMN_NAME").Value) < 0 Then
                            ' coluna pode ter sido removida do banco de dados
                            Throw New Exception("Foi modificado a tabela de calculo ContasReceberCalc, não é possível criar " _
                                                & "a tabela de calculos para as vendas. | UAU.Fiscal - GerSaldoDevedor - SintaxeSQLCriacaoColunas")
                        End If

                        ' Only NUMERIC and VARCHAR keep their size, and VARCHAR also takes the
                        ' database default collation. Every other type is written by name alone.
                        ' Every copied column is NOT NULL.
                        Select Case RSInfoColunas.Fields("DATA_TYPE").Value.ToString.ToUpper()
                            Case "NUMERIC"
                                SintaxeSql.AppendFormat("{0} {1}({2},{3}) NOT NULL",
                                                        RSInfoColunas.Fields("COLUMN_NAME").Value,
                                                        RSInfoColunas.Fields("DATA_TYPE").Value,
                                                        RSInfoColunas.Fields("NUMERIC_PRECISION").Value,
                                                        RSInfoColunas.Fields("NUMERIC_SCALE").Value)
                            Case "VARCHAR"
                                SintaxeSql.AppendFormat("{0} {1}({2}) COLLATE database_default NOT NULL",
                                                        RSInfoColunas.Fields("COLUMN_NAME").Value,
                                                        RSInfoColunas.Fields("DATA_TYPE").Value,
                                                        RSInfoColunas.Fields("CHARACTER_MAXIMUM_LENGTH").Value)
                            Case Else ' "INT", "DATETIME", "BIT"
                                SintaxeSql.AppendFormat("{0} {1} NOT NULL",
                                                        RSInfoColunas.Fields("COLUMN_NAME").Value,
                                                        RSInfoColunas.Fields("DATA_TYPE").Value)
                        End Select

                        RSInfoColunas.MoveNext()
                        If RSInfoColunas.EOF = False Then
                            SintaxeSql.Append(", ")
                        End If
                    Loop

                    ' Criação das colunas da tabela SPED que serão utilizadas para identifcação das parcelas
                    ' Colunas fixas, não havendo leitura por leiaute de banco
                    SintaxeSql.Append(", ValDistDescAntecipAVP_crc NUMERIC(18,2) NULL, ")
                    ' These AVP columns are fixed here and are not read from ContasReceberCalc.
                    ' Three of them are NOT NULL.
                    SintaxeSql.Append("TipoDescontoAVP_crc  INT NOT NULL, ")
                    SintaxeSql.Append("TaxaDescontoAVP_crc  NUMERIC(18,15)  NOT NULL, ")
                    SintaxeSql.Append("DescontoAntecipacaoAteHabiteseAVP_crc BIT NOT NULL ")

                    Return SintaxeSql.ToString
                Catch ex As Exception
                    Throw
                End Try
            End Function

            Public Function NomeColunaChave() As String
                Return "Chave_crc"
            End Function

            ''' <summary>
            ''' The stamp column is DataCadastro_crc. DataCalc_crc is a separate column copied from
            ''' ContasReceberCalc.
            ''' </summary>
            Public Function NomeColunaDataCalculo() As String
                Return "DataCadastro_crc"
            End Function

            Public ReadOnly Property TipoCalculo_crc As String
                Get
                    Return "TipoCalculo_crc"
                End Get
            End Property

            Public ReadOnly Property FechouVenda_crc As String
                Get
                    Return "FechouVenda_crc"
                End Get
            End Property

            ''' <summary> 
            ''' Colunas que serão utilizadas para indicar a chave da venda parcela 
            ''' </summary> 
            Public Function ColunasChavePrimaria() As String()

                ' Company, project, sale, installment, type and generated installment together
                ' identify one installment row.
                Return New String() {Empresa_crc, Obra_crc, NumVend_crc, NumParc_crc, Tipo_crc, NumParcGer_crc}
            End Function

            ''' <summary> 
            ''' Valores considerando a chave e os valores principais
            ''' </summary>
            Protected Friend Function IndiceEmpresaObraVendaEValores() As String
                ' These are the leading columns of IndexUAU_1: the sale key followed by the main
                ' value columns.
                Return Empresa_crc & ", " _
                        & Obra_crc & ", " _
                        & NumVend_crc & ", " _
                        & Tipo_crc & ", " _
                        & ValPrincipal_crc & ", " _
                        & ValJurosComp_crc & ", " _
                        & ValCorrecao_crc & ", " _
                        & ValJuroAtraso_crc & ", " _
                        & ValMultaAtraso_crc & ", " _
                        & ValCorrecaoAtraso_crc & ", " _
                        & ValDescontoCusta_crc & ", " _
                        & ValTaxaBol_crc & ", " _
                        & ValJurosCompAntec_crc & ", " _
                        & ValCorrecaoAntec_crc
            End Function

            ''' <summary>
            ''' Valores considerando a chave e o tipo de cálculo
            ''' </summary>
            Protected Friend Function IndiceEmpresaObraVendaETipoCalculo() As String
                ' These are the leading columns of IndexUAU_2. They match the filter used by
                ' AtualizarFlagFinalCalculoVenda and the type lookups.
                Return Empresa_crc & ", " _
                    & Obra_crc & ", " _
                    & NumVend_crc & ", " _
                    & TipoCalculo_crc & ", " _
                    & FechouVenda_crc
            End Function

            ' Property com o nome das colunas 
            Public ReadOnly Property Empresa_crc As String
                Get
                    Return "Empresa_crc"
                End Get
            End Property

            Public ReadOnly Property Obra_crc As String
                Get
                    Return "Obra_crc"
                End Get
            End Property

            Public ReadOnly Property NumVend_crc As String
                Get
                    Return "NumVend_crc"
                End Get
            End Property

            Public ReadOnly Property NumParc_crc As String
                Get
                    Return "NumParc_crc"
                End Get
            End Property

            Public ReadOnly Property Tipo_crc As String
                Get
                    Return "Tipo_crc"
                End Get
            End Property

            Public ReadOnly Property NumParcGer_crc As String
                Get
                    Return "NumParcGer_crc"
                End Get
            End Property

            Public ReadOnly Property DataCalc_crc As String
                Get
                    Return "DataCalc_crc"
                End Get
            End Property

            Public ReadOnly Property ValParcela_crc As String
                Get
                    Return "ValParcela_crc"
                End Get
            End Property

            Public ReadOnly Property ValPrincipal_crc As String
                Get
                    Return "ValPrincipal_crc"
                End Get
            End Property

            Public ReadOnly Property ValPrincipalPrice_crc As String
                Get
                    Return "ValPrincipalPrice_crc"
                End Get
            End Property

            Public ReadOnly Property ValJurosComp_crc As String
                Get
                    Return "ValJurosComp_crc"
                End Get
            End Property

            Public ReadOnly Property ValJurosCompPrice_crc As String
                Get
                    Return "ValJurosCompPrice_crc"
                End Get
            End Property

            Public ReadOnly Property ValCorrecao_crc As String
                Get
                    Return "ValCorrecao_crc"
                End Get
            End Property

            Public ReadOnly Property ValJuroAtraso_crc As String
                Get
                    Return "ValJuroAtraso_crc"
                End Get
            End Property

            Public ReadOnly Property ValMultaAtraso_crc As String
                Get
                    Return "ValMultaAtraso_crc"
                End Get
            End Property

            Public ReadOnly Property ValCorrecaoAtraso_crc As String
                Get
                    Return "ValCorrecaoAtraso_crc"
                End Get
            End Property

            Public ReadOnly Property ValDescontoCusta_crc As String
                Get
                    Return "ValDescontoCusta_crc"
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_crc As String
                Get
                    Return "ValDescontoImposto_crc"
                End Get
            End Property

            Public ReadOnly Property ValTaxaBol_crc As String
                Get
                    Return "ValTaxaBol_crc"
                End Get
            End Property

            Public ReadOnly Property ValParcelaAntec_crc As String
                Get
                    Return "ValParcelaAntec_crc"
                End Get
            End Property

            Public ReadOnly Property ValJurosCompAntec_crc As String
                Get
                    Return "ValJurosCompAntec_crc"
                End Get
            End Property

            Public ReadOnly Property ValJurosCompPriceAntec_crc As String
                Get
                    Return "ValJurosCompPriceAntec_crc"
                End Get
            End Property

            Public ReadOnly Property ValCorrecaoAntec_crc As String
                Get
                    Return "ValCorrecaoAntec_crc"
                End Get
            End Property

            Public ReadOnly Property DataCadastro_crc As String
                Get
                    Return "DataCadastro_crc"
                End Get
            End Property

            Public ReadOnly Property Chave_crc As String
                Get
                    Return "Chave_crc"
                End Get
            End Property

            Public ReadOnly Property CapJuros_crc As String
                Get
                    Return "CapJuros_crc"
                End Get
            End Property

            Public ReadOnly Property CapCorrecao_crc As String
                Get
                    Return "CapCorrecao_crc"
                End Get
            End Property

            Public ReadOnly Property Cap_crc As String
                Get
                    Return "Cap_crc"
                End Get
            End Property

            ' Colunas da Tabela Sped
            Public ReadOnly Property ValDistDescAntecipAVP_crc As String
                Get
                    Return "ValDistDescAntecipAVP_crc"
                End Get
            End Property

            Public ReadOnly Property TipoDescontoAVP_crc As String
                Get
                    Return "TipoDescontoAVP_crc"
                End Get
            End Property

            Public ReadOnly Property TaxaDescontoAVP_crc As String
                Get
                    Return "TaxaDescontoAVP_crc"
                End Get
            End Property

            Public ReadOnly Property DescontoAntecipacaoAteHabiteseAVP_crc As String
                Get
                    Return "DescontoAntecipacaoAteHabiteseAVP_crc"
                End Get
            End Property

#Region " IDisposable Support "

            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                End If
                Me.disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
    End Class
End Namespace
