''' <summary>
''' Holds fixed lookup tables of codes and checks whether a given code appears in a table entry's
''' allowed-value list. Three private properties build the tables for lotação types, worker
''' categories and FPAS codes. Each one builds its table from scratch on every read and overwrites
''' its backing field, so nothing is cached between calls. Each public function finds one entry by
''' its Codigo with Where/FirstOrDefault, tests membership with Contains, and returns a Boolean.
''' Classificacoes is the shared master list of classification codes, and FiltrarClassificacoes
''' derives reduced arrays from it for some categories.
''' </summary>
Public Class CompatibilidadeDadosESocial

    Private Lotacoes() As String
    ''' <summary>
    ''' Master list of 19 two-character classification codes, which FiltrarClassificacoes subtracts
    ''' from. Every comparison in this class is an exact string match, so the zero padding matters:
    ''' "1" never matches "01".
    ''' </summary>
    Private Classificacoes() As String = {"01", "02", "03", "04", "06", "07", "08", "09", "10", "11", "13", "14", "21", "22", "60", "70",
        "80", "85", "99"}
    ''' <summary>
    ''' Backing fields for the three table properties. Each Get replaces its field with a freshly
    ''' built list, so a field only ever holds the result of the latest read.
    ''' </summary>
    Private _LotacoesCompativeis As List(Of TipoLotacaoDto)
    Private _CategoriasCompativeis As List(Of CategoriaTrabalhadorDto)
    Private _Fpas As List(Of FpasDto)

    ''' <summary>
    ''' Builds the lotação-type table. Each entry pairs a type code with one list of classification
    ''' codes, which TipoLotacaoCompativelClassificao reads through ClassificacaoValida. The list is
    ''' rebuilt on every access, so an edit here takes effect on the next call and there is no cache
    ''' to clear.
    ''' </summary>
    Private ReadOnly Property LotacoesCompativeis() As List(Of TipoLotacaoDto)
        Get
            _LotacoesCompativeis = New List(Of TipoLotacaoDto)
            With _LotacoesCompativeis
                .Add(New TipoLotacaoDto("01", "", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "60", "70", "80",
                                                   "85", "99"}))
                .Add(New TipoLotacaoDto("02", "", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "60", "70", "80",
                                                   "85", "99"}))
                .Add(New TipoLotacaoDto("03", "", {"01", "02", "03", "06", "80", "99"}))
                .Add(New TipoLotacaoDto("04", "", {"01", "02", "03", "06", "70", "80", "99"}))
                .Add(New TipoLotacaoDto("05", "", {"01", "02", "03", "06", "07", "10", "14", "70", "80", "85", "99"}))
                ' Types 06 and 07 accept only 99, 08 only 09 and 09 only 10. For example,
                ' TipoLotacaoCompativelClassificao("08", "09") is True, while ("08", "10") is
                ' False.
                .Add(New TipoLotacaoDto("06", "", {"99"}))
                .Add(New TipoLotacaoDto("07", "", {"99"}))
                .Add(New TipoLotacaoDto("08", "", {"09"}))
                .Add(New TipoLotacaoDto("09", "", {"10"}))
                .Add(New TipoLotacaoDto("10", "", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "70", "80", "85", "99"}))
                .Add(New TipoLotacaoDto("21", "", {"21", "22"}))
                .Add(New TipoLotacaoDto("24", "", {"21", "22"}))
                .Add(New TipoLotacaoDto("90", "", {"01", "02", "03", "06", "07", "09", "10", "11", "13", "14", "60", "70", "80",
                                                   "85", "99"}))
                .Add(New TipoLotacaoDto("91", "", {"01", "02", "03", "06", "07", "09", "10", "11", "13", "14", "60", "70", "80",
                                                   "85", "99"}))
            End With
            Return _LotacoesCompativeis
        End Get
    End Property

    ''' <summary>
    ''' Builds the worker-category table, one entry per category code with four code lists.
    ''' CategoriaCompativelClassficaoLotacao checks these lists through the late-bound members
    ''' ClassificaoValida, TipoLotacaoValida, tipoInscricaoValida and indCooperativaValida. The
    ''' table and both filtered arrays are rebuilt on every read.
    ''' </summary>
    Private ReadOnly Property CategoriasCompativeis() As List(Of CategoriaTrabalhadorDto)
        Get
            _CategoriasCompativeis = New List(Of CategoriaTrabalhadorDto)
            With _CategoriasCompativeis
                ' These are derived subsets of the 19 master codes, both kept in master order.
                ' Removing 04, 21 and 22 leaves 16 codes; removing only 22 leaves 18.
                Dim excecoesValidador As String() = FiltrarClassificacoes({"04", "21", "22"})
                Dim excecoesMilitar As String() = FiltrarClassificacoes({"22"})
                ' Entries given Classificacoes itself accept all 19 master codes. The others list
                ' their accepted codes inline or use one of the two filtered arrays.
                .Add(New CategoriaTrabalhadorDto("101", Classificacoes,
                                                 {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("102", {"21", "22"}, {"01", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("103", excecoesMilitar, {"01", "02", "03", "04", "21", "90", "91"}, {"1", "2"},
                                                 {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("104", {"21", "22"}, {"24"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("105", Classificacoes, {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"},
                                                 {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("106", Classificacoes, {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("107", Classificacoes, {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("108", Classificacoes, {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("111", Classificacoes, {"01", "02", "03", "04", "10", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("201", {"09"}, {"01", "08"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("202", {"21", "22"}, {"01", "09"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("301", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("302", {"13", "80", "85", "99"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("303", {"80", "85"}, {"01", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("304", {"80", "85"}, {"01", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("305", {"13", "80", "85", "99"}, {"01", "90", "91"}, {"1"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("306", {"13", "80", "85", "99"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("307", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("308", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("309", {"21", "80", "85"}, {"01", "02", "21", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("310", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("311", {"80", "85"}, {"01", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("312", {"80", "85"}, {"01", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("313", {"80", "85"}, {"01", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("314", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("401", {"10", "14"}, {"01", "10"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("410", {"13", "80", "85", "99"}, {"01", "10"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("501", {"10", "14"}, {"01", "10"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("701", Classificacoes, {"01", "02", "03", "04", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("711", Classificacoes, {"01", "02", "03", "04", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("712", Classificacoes, {"01", "02", "03", "04", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("721", excecoesValidador, {"01", "02", "90", "91"}, {"1"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("722", excecoesValidador, {"01", "02", "90", "91"}, {"1"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("723", excecoesValidador, {"01", "02", "03", "04", "10", "90", "91"}, {"1", "2"},
                                                 {"0", "1", "2", "3"}))
                ' Categories 731, 734 and 738 differ from the rest in their last list, which holds
                ' only "1" or only "2" instead of "0" to "3".
                .Add(New CategoriaTrabalhadorDto("731", Classificacoes, {"01", "02", "03", "04", "05", "06", "07", "10", "91"}, {"1", "2"}, {"1"}))
                .Add(New CategoriaTrabalhadorDto("734", Classificacoes, {"01", "02", "03", "04", "05", "06", "07", "10", "91"}, {"1", "2"}, {"1"}))
                .Add(New CategoriaTrabalhadorDto("738", Classificacoes, {"01", "91"}, {"1", "2"}, {"2"}))
                .Add(New CategoriaTrabalhadorDto("741", excecoesMilitar, {"01", "02", "03", "04", "10", "21"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("751", excecoesValidador, {"01"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("761", Classificacoes, {"01", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("771", {"85"}, {"01", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("781", {"80", "99"}, {"01", "10", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("901", Classificacoes, {"01", "02", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("902", excecoesMilitar, {"01", "02", "10", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("903", Classificacoes, {"01", "02", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("904", excecoesMilitar, {"01", "10", "21", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
                .Add(New CategoriaTrabalhadorDto("906", {"80", "85"}, {"01", "02", "90", "91"}, {"1", "2"}, {"0", "1", "2", "3"}))
            End With
            Return _CategoriasCompativeis
        End Get
    End Property

    ''' <summary>
    ''' Returns the master codes not present in excecoes, using LINQ Except. The order of
    ''' Classificacoes is kept, duplicates collapse, and matching is ordinal and case-sensitive.
    ''' Codes in excecoes that are absent from the master list have no effect, and an empty array
    ''' returns all 19 codes.
    ''' </summary>
    Private Function FiltrarClassificacoes(ByVal excecoes As String()) As String()
        Return Classificacoes.ToList.Except(excecoes).ToArray
    End Function

    ''' <summary>
    ''' Builds the FPAS table, mapping each FPAS code to the classification codes it allows. Like
    ''' the other tables, it is recreated on each read.
    ''' </summary>
    Private ReadOnly Property Fpas() As List(Of FpasDto)
        Get
            _Fpas = New List(Of FpasDto)
            With _Fpas
                .Add(New FpasDto("507", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "60", "70", "85", "99"}))
                .Add(New FpasDto("515", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "60", "70", "99"}))
                ' FPAS 523 allows only 09, 10, 14 and 99, so a check of "523" with "01" returns
                ' False.
                .Add(New FpasDto("523", {"09", "10", "14", "99"}))
                .Add(New FpasDto("531", {"01", "02", "03", "04", "06", "07", "10", "11", "13", "14", "21", "22", "60", "70", "99"}))
                .Add(New FpasDto("540", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "60", "70", "99"}))
                .Add(New FpasDto("558", {"01", "02", "03", "06", "07", "09", "10", "11", "13", "14", "70", "99"}))
                .Add(New FpasDto("566", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "99"}))
                .Add(New FpasDto("574", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "99"}))
                .Add(New FpasDto("582", {"06", "07", "60", "85", "99"}))
                .Add(New FpasDto("590", {"01", "02", "03", "06", "07", "09", "10", "11", "13", "14", "21", "60", "70", "80", "99"}))
                .Add(New FpasDto("604", {"01", "02", "03", "04", "06", "07", "10", "11", "13", "14", "21", "22", "99"}))
                .Add(New FpasDto("612", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "85", "99"}))
                .Add(New FpasDto("620", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "60", "70", "80", "85",
                                         "99"}))
                .Add(New FpasDto("639", {"80"}))
                .Add(New FpasDto("647", {"11", "99"}))
                .Add(New FpasDto("655", {"01", "02", "03", "11", "13", "70", "99"}))
                .Add(New FpasDto("680", {"01", "02", "03", "09"}))
                .Add(New FpasDto("736", {"01", "02", "03", "06", "07", "10", "11", "13", "14", "99"}))
                .Add(New FpasDto("744", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "22", "60", "70", "80",
                                         "85", "99"}))
                .Add(New FpasDto("779", {"01", "02", "03", "04", "06", "07", "09", "10", "11", "13", "14", "21", "22", "60", "70", "80",
                                         "85", "99"}))
                .Add(New FpasDto("787", {"01", "02", "03", "04", "06", "07", "10", "11", "13", "14", "21", "22", "60", "99"}))
                .Add(New FpasDto("795", {"01", "02", "03", "06", "07", "10", "11", "13", "14", "99"}))
                .Add(New FpasDto("825", {"01", "02", "03", "06", "10", "99"}))
                .Add(New FpasDto("833", {"01", "02", "03", "06", "10", "99"}))
                .Add(New FpasDto("868", {"21", "22"}))
                .Add(New FpasDto("876", {"60", "99"}))
            End With
            Return _Fpas
        End Get
    End Property

    ''' <summary>
    ''' Takes the first lotação entry whose Codigo equals codigoTipoLotacao and reports whether its
    ''' ClassificacaoValida contains the given classification. Both arguments must use the
    ''' zero-padded two-character form found in the table.
    ''' </summary>
    Public Function TipoLotacaoCompativelClassificao(ByVal codigoTipoLotacao As String, ByVal codigoClassificaoTributaria As String) As Boolean
        Return LotacoesCompativeis.Where(Function(c) c.Codigo = codigoTipoLotacao).FirstOrDefault.ClassificacaoValida.Contains(codigoClassificaoTributaria)
    End Function

    ''' <summary>
    ''' Returns True only when each of the matched category's four lists contains its corresponding
    ''' argument; a single miss makes the result False. Because categoria is typed Object, member
    ''' names are resolved at run time, and VB late binding resolves them without regard to case.
    ''' The non-short-circuit And evaluates all four Contains calls even after one has already
    ''' failed.
    ''' </summary>
    Public Function CategoriaCompativelClassficaoLotacao(ByVal codigoCategoria As String, ByVal codigoClassificaoTributaria As String,
                                                         ByVal codigoTipoLotacao As String, ByVal codigoTipoInsc As String,
                                                         ByVal codigoIndCoop As String) As Boolean
        Dim categoria As Object = CategoriasCompativeis.Where(Function(c) c.Codigo = codigoCategoria).FirstOrDefault
        Return categoria.ClassificaoValida.Contains(codigoClassificaoTributaria) _
            And categoria.TipoLotacaoValida.Contains(codigoTipoLotacao) _
            And categoria.tipoInscricaoValida.Contains(codigoTipoInsc) _
            And categoria.indCooperativaValida.Contains(codigoIndCoop)
    End Function

    ''' <summary>
    ''' Returns False when no FPAS entry has the given code, such as "999". Otherwise it tests that
    ''' entry's ClassificacaoValida, so ("639", "80") is True and ("639", "99") is False. The Fpas
    ''' property is read twice here, so the whole table is built twice per call.
    ''' </summary>
    Public Function FpasCompativelClassificacaoTributaria(ByVal codigoFpas As String, codigoClassificaoTributaria As String) As Boolean
        Return If(IsNothing(Fpas.Where(Function(c) c.Codigo = codigoFpas).FirstOrDefault), False,
               Fpas.Where(Function(c) c.Codigo = codigoFpas).FirstOrDefault.ClassificacaoValida.Contains(codigoClassificaoTributaria))
    End Function

End Class
