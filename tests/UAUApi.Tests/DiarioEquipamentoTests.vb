Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DiarioEquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An equipment (asset codigo of the company and work given) and its operator, a person of the same code.</summary>
    Private Sub Equipamento(codigo As Integer, empresa As Integer, obra As String)
        api.Executar($"INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES ({codigo}, 'Operador')")
        api.Executar($"INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat) VALUES ({codigo}, {empresa}, '{obra}')")
        api.Executar($"INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES ({codigo}, 0)")
    End Sub

    ''' <summary>An equipment's diary entries of a period are those that left within it, up to the whole of its last day and not the next.</summary>
    <Fact>
    Public Sub DiarioDoPeriodoTrazAsSaidasDentroDele()
        Equipamento(1400, 1400, "DE1")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(1400, 1, '2024-02-28 08:00', 1400), (1400, 2, '2024-03-01 08:00', 1400), (1400, 3, '2024-03-31 17:00', 1400), (1400, 4, '2024-04-02 08:00', 1400), (1400, 5, '2024-04-01', 1400)")

        Dim linhas = JArray.Parse(api.Postar("DiarioEquipamento/ConsultarDadosPorCodigoEPeriodo", "{""codigo"":1400,""periodo_de"":""2024-03-01"",""periodo_ate"":""2024-03-31"",""operador"":-1}"))(0)("DiarioEquipamento").Skip(1)
        Assert.Equal({2, 3}, linhas.Select(Function(l) CInt(l("NumSeq_DiaEqu"))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' A new diary entry is saved under the equipment's next sequence; the next sequence and starting reading then
    ''' follow it, and deleting it removes it.
    ''' </summary>
    <Fact>
    Public Sub DiarioEGravadoSugereOProximoEEExcluido()
        api.Permitir("PTAPONTAMENTODIARIO")
        Equipamento(11000, 11, "DE11")

        Dim sequencia = api.Postar("DiarioEquipamento/GravarDados", "{""usuario_logado"":""TESTES"",""info_dados"":{""NumPatEqu_DiaEqu"":11000," &
            """DataSaida_DiaEqu"":""2024-03-01T08:00:00"",""HorimetroSaida_DiaEqu"":100,""DataRetorno_DiaEqu"":""2024-03-01T17:00:00"",""HorimetroRetorno_DiaEqu"":150," &
            """Origem_DiaEqu"":""Patio"",""Destino_DiaEqu"":""Obra"",""DescServ_DiaEqu"":""Terraplenagem"",""CodOperador_DiaEqu"":11000," &
            """EmpObrLotacao_DiaEqu"":11,""CodObrLotacao_DiaEqu"":""DE11"",""DataAlt_DiaEqu"":""2024-03-01""}}")

        Assert.Equal("1", sequencia)
        Assert.Equal("Terraplenagem", CStr(api.Executar("SELECT DescServ_DiaEqu FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 11000 AND NumSeq_DiaEqu = 1")))
        Assert.Equal("2", api.Postar("DiarioEquipamento/GerarProximoCodigo", "{""codigo"":11000}"))
        Assert.Equal("150.0", api.Postar("DiarioEquipamento/GerarProximoHodometroInicial", "{""codigo"":11000,""usuario_logado"":""TESTES""}"))

        Assert.Equal("true", api.Postar("DiarioEquipamento/ExcluirDados", "{""codigo"":11000,""numero_sequencia"":1,""usuario_logado"":""TESTES""}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 11000")))
    End Sub

    ''' <summary>An entry altered to leave below the previous entry's arrival reading is not saved; at or above it, it is.</summary>
    <Fact>
    Public Sub SaidaAbaixoDaChegadaAnteriorNaoEGravada()
        api.Permitir("PTAPONTAMENTODIARIO")
        Equipamento(11510, 11, "DE115")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, HorimetroSaida_DiaEqu, DataRetorno_DiaEqu, HorimetroRetorno_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(11510, 1, '2024-03-01 08:00', 100, '2024-03-01 17:00', 150, 11510), (11510, 2, '2024-03-02 08:00', 160, '2024-03-02 17:00', 200, 11510)")
        Dim alterar = Sub(saida As Integer) api.Postar("DiarioEquipamento/GravarDados", "{""usuario_logado"":""TESTES"",""info_dados"":{""NumPatEqu_DiaEqu"":11510,""NumSeq_DiaEqu"":2," &
            """DataSaida_DiaEqu"":""2024-03-02T08:00:00"",""HorimetroSaida_DiaEqu"":" & saida & ",""DataRetorno_DiaEqu"":""2024-03-02T17:00:00"",""HorimetroRetorno_DiaEqu"":200," &
            """Origem_DiaEqu"":""Patio"",""Destino_DiaEqu"":""Obra"",""DescServ_DiaEqu"":""Terraplenagem"",""CodOperador_DiaEqu"":11510," &
            """EmpObrLotacao_DiaEqu"":11,""CodObrLotacao_DiaEqu"":""DE115"",""UsrCad_DiaEqu"":""ANA"",""DataCad_DiaEqu"":""2024-03-02""}}")
        Dim saidaGravada = Function() CInt(api.Executar("SELECT HorimetroSaida_DiaEqu FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 11510 AND NumSeq_DiaEqu = 2"))

        alterar(120)
        Assert.Equal(160, saidaGravada())
        alterar(155)
        Assert.Equal(155, saidaGravada())
    End Sub

    ''' <summary>An equipment's diary entry is read by its sequence with its operator's name, and all its entries with sequence 0.</summary>
    <Fact>
    Public Sub DiarioLidoPelaSequenciaOuTodos()
        Equipamento(18020, 18020, "DE180")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, CodOperador_DiaEqu) VALUES (18020, 1, '2024-03-01 08:00', 18020), (18020, 2, '2024-03-02 08:00', 18020)")
        Dim linhas = Function(sequencia As Integer) JArray.Parse(api.Postar("DiarioEquipamento/ConsultarDadosPorCodigoESequencia", "{""codigo"":18020,""numero_sequencia"":" & sequencia & "}"))(0)("DiarioEquipamento").Skip(1)

        Assert.Equal({"2 Operador"}, linhas(2).Select(Function(l) $"{l("NumSeq_DiaEqu")} {l("NomeOperador")}"))
        Assert.Equal(2, linhas(0).Count())
    End Sub

    ''' <summary>
    ''' An entry is valid when complete, and not when it leaves after it arrives; an arrival reading equal to the departure
    ''' one is not below it and passes, one below it does not.
    ''' </summary>
    <Fact>
    Public Sub DiarioValidoSoComSaidaAntesDaChegada()
        api.Permitir("PTAPONTAMENTODIARIO")
        Dim valido = Function(retorno As String, chegada As Integer) api.Postar("DiarioEquipamento/ValidarGravacaoDados", "{""usuario_logado"":""TESTES"",""inclusao"":true,""info_dados"":{""NumPatEqu_DiaEqu"":18021," &
            """DataSaida_DiaEqu"":""2024-03-01T08:00:00"",""HorimetroSaida_DiaEqu"":100,""DataRetorno_DiaEqu"":""" & retorno & """,""HorimetroRetorno_DiaEqu"":" & chegada & "," &
            """Origem_DiaEqu"":""Patio"",""DescServ_DiaEqu"":""Terraplenagem"",""CodOperador_DiaEqu"":18021,""EmpObrLotacao_DiaEqu"":18021,""CodObrLotacao_DiaEqu"":""DE180""}}")

        Assert.Equal({"true", "false"}, {valido("2024-03-01T17:00:00", 150), valido("2024-02-29T17:00:00", 150)})
        Assert.Equal({"true", "false"}, {valido("2024-03-01T17:00:00", 100), valido("2024-03-01T17:00:00", 99)})
    End Sub

    ''' <summary>A new entry may not leave below the arrival reading of the equipment's last entry (not its first).</summary>
    <Fact>
    Public Sub NovaSaidaAbaixoDaChegadaDaUltimaNaoEGravada()
        api.Permitir("PTAPONTAMENTODIARIO")
        Equipamento(66000, 32762, "DE660")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, HorimetroSaida_DiaEqu, DataRetorno_DiaEqu, HorimetroRetorno_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(66000, 1, '2024-03-01 08:00', 100, '2024-03-01 17:00', 150, 66000), (66000, 2, '2024-03-02 08:00', 160, '2024-03-02 17:00', 200, 66000)")

        Dim sequencia = api.Postar("DiarioEquipamento/GravarDados", "{""usuario_logado"":""TESTES"",""info_dados"":{""NumPatEqu_DiaEqu"":66000,""DataSaida_DiaEqu"":""2024-03-03T08:00:00"",""HorimetroSaida_DiaEqu"":170," &
            """Origem_DiaEqu"":""Patio"",""DescServ_DiaEqu"":""Terraplenagem"",""CodOperador_DiaEqu"":66000,""EmpObrLotacao_DiaEqu"":32762,""CodObrLotacao_DiaEqu"":""DE660""}}")

        Assert.Equal("0", sequencia)
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 66000")))
    End Sub

    ''' <summary>The equipment's first entry, which has no previous one, is altered though it leaves below its own arrival.</summary>
    <Fact>
    Public Sub PrimeiraEntradaAlteradaSemAnterior()
        api.Permitir("PTAPONTAMENTODIARIO")
        Equipamento(55400, 32756, "DE554")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, HorimetroSaida_DiaEqu, DataRetorno_DiaEqu, HorimetroRetorno_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(55400, 1, '2024-03-01 08:00', 100, '2024-03-01 17:00', 150, 55400)")

        api.Postar("DiarioEquipamento/GravarDados", "{""usuario_logado"":""TESTES"",""info_dados"":{""NumPatEqu_DiaEqu"":55400,""NumSeq_DiaEqu"":1,""DataSaida_DiaEqu"":""2024-03-01T08:00:00""," &
            """HorimetroSaida_DiaEqu"":100,""DataRetorno_DiaEqu"":""2024-03-01T17:00:00"",""HorimetroRetorno_DiaEqu"":150,""Origem_DiaEqu"":""Patio"",""DescServ_DiaEqu"":""Revisado""," &
            """CodOperador_DiaEqu"":55400,""EmpObrLotacao_DiaEqu"":32756,""CodObrLotacao_DiaEqu"":""DE554"",""UsrCad_DiaEqu"":""ANA"",""DataCad_DiaEqu"":""2024-03-01""}}")
        Assert.Equal("Revisado", CStr(api.Executar("SELECT DescServ_DiaEqu FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 55400")))
    End Sub

    ''' <summary>An entry altered with its arrival taken off (no later entry stands on it) is saved without an arrival.</summary>
    <Fact>
    Public Sub ChegadaRetiradaDaEntradaSemPosteriorEGravada()
        api.Permitir("PTAPONTAMENTODIARIO")
        Equipamento(44110, 4411, "DE441")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, HorimetroSaida_DiaEqu, DataRetorno_DiaEqu, HorimetroRetorno_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(44110, 1, '2024-03-01 08:00', 100, '2024-03-01 17:00', 150, 44110)")

        api.Postar("DiarioEquipamento/GravarDados", "{""usuario_logado"":""TESTES"",""info_dados"":{""NumPatEqu_DiaEqu"":44110,""NumSeq_DiaEqu"":1,""DataSaida_DiaEqu"":""2024-03-01T08:00:00""," &
            """HorimetroSaida_DiaEqu"":100,""Origem_DiaEqu"":""Patio"",""DescServ_DiaEqu"":""Ainda na obra"",""CodOperador_DiaEqu"":44110,""EmpObrLotacao_DiaEqu"":4411," &
            """CodObrLotacao_DiaEqu"":""DE441"",""UsrCad_DiaEqu"":""ANA"",""DataCad_DiaEqu"":""2024-03-01""}}")
        Assert.Equal("Ainda na obra 0", CStr(api.Executar("SELECT DescServ_DiaEqu + ' ' + CAST(COUNT(HorimetroRetorno_DiaEqu) + COUNT(DataRetorno_DiaEqu) AS VARCHAR) FROM DiarioEquipamento WHERE NumPatEqu_DiaEqu = 44110 GROUP BY DescServ_DiaEqu")))
    End Sub
End Class
