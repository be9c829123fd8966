' Tests the fill-up routes of UAUApi through the shared ApiFixture. Each test first writes the
' rows it needs with plain SQL through api.Executar, then calls a route with a JSON body through
' api.Postar, and finally checks either the route's answer or the table read back with SQL. Each
' test keys its rows by its own numbers (1300, 11000, 11001, 18030, 66010, 66020, 29550), so their
' rows stay apart in the one database the fixture holds.
Imports Newtonsoft.Json.Linq

''' <summary>
''' xunit gives every class in the "Api" collection the same ApiFixture and runs the tests of one
''' collection one at a time, so no two tests here write to the database at once.
''' </summary>
<Collection("Api")>
Public Class AbastecimentoTests
    ''' <summary>
    ''' Set by xunit through the constructor; the same fixture is shared by all tests in the
    ''' collection.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An equipment's next fill-up saved without an initial odometer starts from the last one's final odometer.</summary>
    <Fact>
    Public Sub AbastecimentoSemHodometroInicialParteDoFinalDoAnterior()
        ' These are the company, work, operator, supplier, patrimony, equipment and fuel type that
        ' the fill-ups posted below refer to by code.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (1300, 'Treze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1300, 'AB1', 'Patio')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (1300, 'Operador'), (1301, 'Posto')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat) VALUES (1300, 1300, 'AB1')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (1300, 0)")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('T1300', 'Diesel')")
        ' Two fill-ups are posted in turn with no sequence and no initial odometer. The first gets
        ' sequence 1 and final 120, and the second gets sequence 2 and final 300.
        For Each final In {"120", "300"}
            api.Postar("Abastecimento/GravarAbastecimento", "{""info_abastecimento"":{""NumPatEqu_Abas"":1300,""EmpObr_Abas"":1300,""CodObr_Abas"":""AB1""," &
                """HodometroFinal_Abas"":" & final & ",""Qtde_Abas"":40,""ValorUnt_Abas"":6.2,""CodOperador_Abas"":1300,""CodForn_Abas"":1301," &
                """DataCad_Abas"":""2024-03-01"",""DataAlt_Abas"":""2024-03-01"",""UsrCad_Abas"":""ROOT"",""CodTComb_Abas"":""T1300""}}")
        Next

        ' The second fill-up's initial odometer is taken from the first one's final: 120.
        Assert.Equal(120.0, CDbl(api.Executar("SELECT HodometroInicial_Abas FROM Abastecimento WHERE NumPatEqu_Abas = 1300 AND NumSeq_Abas = 2")))
    End Sub

    ''' <summary>Deleting a fill-up removes that sequence of the equipment and leaves its other ones.</summary>
    <Fact>
    Public Sub ExcluirAbastecimentoRemoveSoASequencia()
        api.Permitir("PTABASTECIMENTO")
        ' The rows are inserted directly with sequences 1 and 2, so the delete can be checked
        ' against a known pair.
        api.Executar("INSERT INTO Abastecimento (NumPatEqu_Abas, NumSeq_Abas, Qtde_Abas) VALUES (11000, 1, 10), (11000, 2, 20)")

        Assert.Equal("true", api.Postar("Abastecimento/ExcluirAbastecimento", "{""codigo_equipamento"":11000,""numero_sequencia"":1,""usuario_logado"":""TESTES""}"))

        ' Only sequence 2 is left, so the sum is 2. If neither row had been deleted it would be 3,
        ' and if both had been deleted it would be 0.
        Assert.Equal(2, CInt(api.Executar("SELECT SUM(NumSeq_Abas) FROM Abastecimento WHERE NumPatEqu_Abas = 11000")))
    End Sub

    ''' <summary>An equipment's next starting odometer is its last fill-up's final one, and the fuel types it was filled with are told apart.</summary>
    <Fact>
    Public Sub ProximoHodometroECombustivelUsadoVemDosAbastecimentos()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (11001, 'Operador'), (11002, 'Posto')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat) VALUES (11001, 11, 'AB11')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (11001, 0)")
        ' Both fill-ups use fuel D1101; the highest sequence, 2, has final 300.
        api.Executar("INSERT INTO Abastecimento (NumPatEqu_Abas, NumSeq_Abas, HodometroFinal_Abas, CodTComb_Abas, CodOperador_Abas, CodForn_Abas) VALUES " &
            "(11001, 1, 120, 'D1101', 11001, 11002), (11001, 2, 300, 'D1101', 11001, 11002)")

        ' The answer is parsed with the invariant culture so that its decimal point does not
        ' depend on the machine running the tests. The next start is the final of the last
        ' sequence: 300.
        Assert.Equal(300.0, Double.Parse(api.Postar("Abastecimento/RetornarProximoHodometroInicial", "{""codigo_equipamento"":11001}"), Globalization.CultureInfo.InvariantCulture))
        Assert.Equal("true", api.Postar("Abastecimento/TipoCombustivelUtilizadoAbastecimento", "{""codigo_equipamento"":11001,""codigotipo_comb"":""D1101""}"))
        ' G1101 was never used in a fill-up of this equipment, so the answer is false.
        Assert.Equal("false", api.Postar("Abastecimento/TipoCombustivelUtilizadoAbastecimento", "{""codigo_equipamento"":11001,""codigotipo_comb"":""G1101""}"))
    End Sub

    ''' <summary>
    ''' An equipment's fill-up is read by its sequence with its operator's and supplier's names, and its fill-ups of a period
    ''' are those saved within it, up to the whole of its last day.
    ''' </summary>
    <Fact>
    Public Sub AbastecimentosLidosPelaSequenciaEPeloPeriodo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (18030, 'Operador'), (18031, 'Posto')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat) VALUES (18030, 18030, 'AB180')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (18030, 0)")
        ' The creation dates are Mar 1, Mar 10 at 15:00 and Mar 11, which test the edges of the
        ' period queried below.
        api.Executar("INSERT INTO Abastecimento (NumPatEqu_Abas, NumSeq_Abas, DataCad_Abas, CodOperador_Abas, CodForn_Abas) VALUES " &
            "(18030, 1, '2024-03-01', 18030, 18031), (18030, 2, '2024-03-10 15:00', 18030, 18031), (18030, 3, '2024-03-11', 18030, 18031)")
        ' The helper parses the route's answer as a JSON array, takes the "Abastecimento" list of
        ' its first element and drops that list's first entry. The assertions count only the
        ' entries after it.
        Dim linhas = Function(rota As String, json As String) JArray.Parse(api.Postar("Abastecimento/" & rota, json))(0)("Abastecimento").Skip(1)

        ' Only sequence 2 comes back, with the operator's and supplier's names read from Pessoas
        ' 18030 and 18031.
        Assert.Equal({"2 Operador Posto"}, linhas("ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia", "{""codigo_equipamento"":18030,""numero_sequencia"":2}").
            Select(Function(l) $"{l("NumSeq_Abas")} {l("NomeOperador")} {l("NomeFornecedor")}"))
        ' For the period Mar 1 to Mar 10, sequence 2, saved at 15:00 on the 10th, is included
        ' while sequence 3, saved on the 11th, is not. The numbers are sorted so the route's row
        ' order does not matter.
        Assert.Equal({1, 2}, linhas("ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo", "{""codigo_equipamento"":18030,""periodo_de"":""2024-03-01"",""periodo_ate"":""2024-03-10""}").
            Select(Function(l) CInt(l("NumSeq_Abas"))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' A fill-up past the next revision's odometer programs the revision after the equipment's last concluded one (frequency 5000,
    ''' anticipation 200: the last, concluded at 15000, is due from 19800).
    ''' </summary>
    <Fact>
    Public Sub AbastecimentoProgramaARevisaoSeguinteAUltima()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (66010, 'Operador'), (66011, 'Posto')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I66010', 'Caminhao')")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('T6601', 'Diesel')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat) VALUES (66010, 32763, 'AB660', 'I66010')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (66010, 'Troca de oleo')")
        ' The revision is due every 5000 of odometer, 200 early. A day frequency of 99999 keeps
        ' the date from falling due between Jan 1 and the Jul 1 fill-up.
        api.Executar("INSERT INTO RevisaoPatrimonio (NumPat_RevPat, CodRevGer_RevPat, FreqUtilizacao_RevPat, AntUtilizacao_RevPat, FreqDia_RevPat, AntDia_RevPat, HodoInicial_RevPat, DataInicial_RevPat) VALUES (66010, 66010, 5000, 200, 99999, 0, 0, '2024-01-01')")
        ' There are two programmed revisions with status 4, returned at 10000 and 15000. The later
        ' one is the base for the next.
        api.Executar("INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Status_RevProg, HodometroRetorno_RevProg, ValorPrevisto_RevProg, DataTermino_RevProg) VALUES " &
            "(66010, 66010, 1, 4, 10000, 0, '2024-02-01'), (66010, 66010, 2, 4, 15000, 0, '2024-06-01')")

        ' The final odometer is 19900. The next revision is due from 15000 + 5000 - 200 = 19800,
        ' and 19900 is at or past that, so revision 3 is programmed.
        api.Postar("Abastecimento/GravarAbastecimento", "{""info_abastecimento"":{""NumPatEqu_Abas"":66010,""EmpObr_Abas"":32763,""CodObr_Abas"":""AB660"",""HodometroFinal_Abas"":19900," &
            """Qtde_Abas"":40,""ValorUnt_Abas"":6.2,""CodOperador_Abas"":66010,""CodForn_Abas"":66011,""DataCad_Abas"":""2024-07-01"",""UsrCad_Abas"":""ROOT"",""CodTComb_Abas"":""T6601""}}")

        ' The revision numbers of the equipment are joined with spaces, and the new one, 3, must
        ' follow the existing 1 and 2.
        Assert.Equal("1 2 3", CStr(api.Executar("SELECT GROUP_CONCAT(Num_RevProg, ' ') FROM RevisaoProgramada WHERE NumPat_RevProg = 66010")))
    End Sub

    ''' <summary>A revision counted by odometer alone (no days) is not programmed by a fill-up before its next odometer (10000 + 5000 - 200).</summary>
    <Fact>
    Public Sub RevisaoSemFrequenciaEmDiasNaoEProgramadaAntesDoHodometro()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (66020, 'Operador'), (66021, 'Posto')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I66020', 'Caminhao')")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('T6602', 'Diesel')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat) VALUES (66020, 32763, 'AB662', 'I66020')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (66020, 'Troca de oleo')")
        ' No day frequency or day anticipation is given, so only the odometer can make this
        ' revision due.
        api.Executar("INSERT INTO RevisaoPatrimonio (NumPat_RevPat, CodRevGer_RevPat, FreqUtilizacao_RevPat, AntUtilizacao_RevPat, HodoInicial_RevPat, DataInicial_RevPat) VALUES (66020, 66020, 5000, 200, 0, '2024-01-01')")
        api.Executar("INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Status_RevProg, HodometroRetorno_RevProg, ValorPrevisto_RevProg, DataTermino_RevProg) VALUES (66020, 66020, 1, 4, 10000, 0, '2024-02-01')")

        ' The final odometer is 11000, below 10000 + 5000 - 200 = 14800, so no revision is due.
        api.Postar("Abastecimento/GravarAbastecimento", "{""info_abastecimento"":{""NumPatEqu_Abas"":66020,""EmpObr_Abas"":32763,""CodObr_Abas"":""AB662"",""HodometroFinal_Abas"":11000," &
            """Qtde_Abas"":40,""ValorUnt_Abas"":6.2,""CodOperador_Abas"":66020,""CodForn_Abas"":66021,""DataCad_Abas"":""2024-07-01"",""UsrCad_Abas"":""ROOT"",""CodTComb_Abas"":""T6602""}}")

        ' The count stays at the one concluded revision inserted above.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoProgramada WHERE NumPat_RevProg = 66020")))
    End Sub

    ''' <summary>A fill-up sent again under its sequence is changed in place: its quantity and editor change, its creator and the other fill-up are kept.</summary>
    <Fact>
    Public Sub AbastecimentoAlteradoPelaSequenciaMudaSoEle()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (29550, 'Operador'), (29551, 'Posto')")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('T2955', 'Diesel')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (29550, 0)")
        ' Both rows were created by ROSA with quantities 10 and 20, so any change made by the
        ' update below shows.
        api.Executar("INSERT INTO Abastecimento (NumPatEqu_Abas, NumSeq_Abas, EmpObr_Abas, CodObr_Abas, HodometroInicial_Abas, HodometroFinal_Abas, Qtde_Abas, ValorUnt_Abas, " &
            "CodOperador_Abas, CodForn_Abas, DataCad_Abas, UsrCad_Abas, CodTComb_Abas) VALUES (29550, 1, 29550, 'AB295', 0, 100, 10, 6, 29550, 29551, '2024-03-01', 'ROSA', 'T2955'), " &
            "(29550, 2, 29550, 'AB295', 100, 200, 20, 6, 29550, 29551, '2024-03-02', 'ROSA', 'T2955')")

        ' The body names sequence 1 and changes the quantity to 15, with ANA as the editor. The
        ' route answers "1".
        Assert.Equal("1", api.Postar("Abastecimento/GravarAbastecimento", "{""info_abastecimento"":{""NumPatEqu_Abas"":29550,""NumSeq_Abas"":1,""EmpObr_Abas"":29550,""CodObr_Abas"":""AB295""," &
            """HodometroFinal_Abas"":100,""Qtde_Abas"":15,""ValorUnt_Abas"":6,""CodOperador_Abas"":29550,""CodForn_Abas"":29551," &
            """DataCad_Abas"":""2024-03-01"",""UsrCad_Abas"":""ROSA"",""UsrAlt_Abas"":""ANA"",""CodTComb_Abas"":""T2955""}}"))

        ' The quantity is cast to INT so it reads "15" with no decimals. The expected string shows
        ' the new quantity and editor, while the creator and the creation date stay as they were.
        Assert.Equal("15 ANA ROSA 2024-03-01", api.Executar("SELECT CAST(CAST(Qtde_Abas AS INT) AS VARCHAR) + ' ' + UsrAlt_Abas + ' ' + UsrCad_Abas + ' ' + CONVERT(VARCHAR(10), DataCad_Abas, 120) FROM Abastecimento WHERE NumPatEqu_Abas = 29550 AND NumSeq_Abas = 1"))
        ' Sequence 2 keeps its quantity of 20.
        Assert.Equal(20, CInt(api.Executar("SELECT Qtde_Abas FROM Abastecimento WHERE NumPatEqu_Abas = 29550 AND NumSeq_Abas = 2")))
        ' There are still two rows, so the update changed sequence 1 in place and added no new
        ' sequence.
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Abastecimento WHERE NumPatEqu_Abas = 29550")))
    End Sub
End Class
