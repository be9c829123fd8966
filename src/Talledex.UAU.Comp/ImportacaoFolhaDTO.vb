' Wraps one fixed-width text line from a payroll import and exposes each column range as a
' read-only string property, sliced with Substring and trimmed. Nothing is parsed or cached, so
' every read slices the current _Linha again. The fields sit end to end with no gaps or overlaps,
' from column 0 up to column 973, each starting exactly where the previous one ends. A caller
' builds the object from a line and then reads fields in any order. Each field fails on its own if
' the line is too short. NomeFuncionario is the only member that reaches other components: it goes
' through GerImportacaoFolha and then GerPessoas.
Imports Talledex.UAU.Comp.GerImportacaoFolha
Imports Talledex.UAU.Comp.GerPessoas
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass lets COM clients call the public members, including the settable _Linha and every field
''' property.
''' </summary>
<ComClass()>
Public Class ImportacaoFolhaDTO

    ''' <summary>
    ''' This is public and writable. Replacing it changes the result of every property at once.
    ''' </summary>
    Public Property _Linha As String
    ''' <summary>
    ''' The length is not checked here. A null or short line fails only when a property is read.
    ''' </summary>
    Public Sub New(linha As String)
        ' The line is stored as given. Characters past column 973 are never read by any property,
        ' so trailing data or a longer record is ignored.
        _Linha = linha
    End Sub
    ''' <summary>
    ''' Substring(start, length) throws ArgumentOutOfRangeException if the line is shorter than
    ''' start + length. A short line therefore fails only on the fields that lie past its end.
    ''' </summary>
    Public ReadOnly Property Tipo As String
        Get
            ' Trim turns an all-blank field into "", so callers see an empty string rather than
            ' spaces.
            Return _Linha.Substring(0, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Empresa As String
        Get
            ' Columns 2 to 6. For example, a line beginning "01  123ABCDE" gives Tipo "01",
            ' Empresa "123" and Obra "ABCDE".
            Return _Linha.Substring(2, 5).Trim
        End Get
    End Property
    Public ReadOnly Property Obra As String
        Get
            ' Columns 7 to 11, directly after Empresa.
            Return _Linha.Substring(7, 5).Trim
        End Get
    End Property
    Public ReadOnly Property CodigoFuncionario As String
        Get
            ' Columns 12 to 17. NomeFuncionario also uses this value as its lookup key, so moving
            ' this slice changes the name that lookup returns.
            Return _Linha.Substring(12, 6).Trim
        End Get
    End Property
    Public ReadOnly Property MatriculaFuncionario As String
        Get
            ' Thirty columns, 18 to 47. It ends right where DataAdmissao starts at 48.
            Return _Linha.Substring(18, 30).Trim
        End Get
    End Property
    ''' <summary>
    ''' This is a ten-character slice, columns 48 to 57. The date text is returned as given, with no
    ''' format check. The same applies to every other date field.
    ''' </summary>
    Public ReadOnly Property DataAdmissao As String
        Get
            Return _Linha.Substring(48, 10).Trim
        End Get
    End Property
    Public ReadOnly Property DataDemissao As String
        Get
            ' Columns 58 to 67. A line with no dismissal date in these columns returns "" once
            ' Trim removes the blanks.
            Return _Linha.Substring(58, 10).Trim
        End Get
    End Property
    Public ReadOnly Property MotivoDemissao As String
        Get
            ' Two columns, 68 and 69. Many of the code fields below are two characters wide and
            ' follow the same pattern.
            Return _Linha.Substring(68, 2).Trim
        End Get
    End Property
    ''' <summary>
    ''' The numeric fields are returned as text. Any implied decimals or sign are left to the
    ''' caller.
    ''' </summary>
    Public ReadOnly Property PorcAdiantamento As String
        Get
            ' Columns 70 to 73. A field holding "0500" comes back as "0500", digits only and
            ' unscaled.
            Return _Linha.Substring(70, 4).Trim
        End Get
    End Property
    Public ReadOnly Property CodigoRAIS As String
        Get
            ' Columns 74 and 75. The three two-character codes that follow occupy 76 to 81.
            Return _Linha.Substring(74, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Categoria As String
        Get
            Return _Linha.Substring(76, 2).Trim
        End Get
    End Property
    Public ReadOnly Property SituacaoFuncionario As String
        Get
            Return _Linha.Substring(78, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Sindicato As String
        Get
            ' Six columns, 80 to 85.
            Return _Linha.Substring(80, 6).Trim
        End Get
    End Property
    Public ReadOnly Property TipoRescisao As String
        Get
            Return _Linha.Substring(86, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Vinculo As String
        Get
            Return _Linha.Substring(88, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Movimentacao As String
        Get
            Return _Linha.Substring(90, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Cargo As String
        Get
            ' Columns 92 to 96. Funcao follows with ten columns, 97 to 106.
            Return _Linha.Substring(92, 5).Trim
        End Get
    End Property
    Public ReadOnly Property Funcao As String
        Get
            Return _Linha.Substring(97, 10).Trim
        End Get
    End Property
    Public ReadOnly Property PisPasep As String
        Get
            ' Twelve columns, 107 to 118. Trim removes only leading and trailing blanks, so any
            ' zeros or punctuation inside the field are kept.
            Return _Linha.Substring(107, 12).Trim
        End Get
    End Property
    Public ReadOnly Property CarteiraTrabalho As String
        Get
            Return _Linha.Substring(119, 8).Trim
        End Get
    End Property
    Public ReadOnly Property SerieCartTrabalho As String
        Get
            Return _Linha.Substring(127, 5).Trim
        End Get
    End Property
    Public ReadOnly Property NacaoCartTrabalho As String
        Get
            ' Five columns, 132 to 136. The two-character UF field follows at 137.
            Return _Linha.Substring(132, 5).Trim
        End Get
    End Property
    Public ReadOnly Property UFCartTrabalho As String
        Get
            Return _Linha.Substring(137, 2).Trim
        End Get
    End Property
    Public ReadOnly Property ContrSindical As String
        Get
            ' Single-column flags begin here at 139, and the four flags take 139 to 142 in order.
            ' A blank column returns "".
            Return _Linha.Substring(139, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ContrSindicalMensal As String
        Get
            Return _Linha.Substring(140, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ContrINSS As String
        Get
            Return _Linha.Substring(141, 1).Trim
        End Get
    End Property
    Public ReadOnly Property OptFGTS As String
        Get
            Return _Linha.Substring(142, 1).Trim
        End Get
    End Property
    Public ReadOnly Property DataOptFGTS As String
        Get
            ' Columns 143 to 152. DataRetFGTS follows immediately at 153 to 162.
            Return _Linha.Substring(143, 10).Trim
        End Get
    End Property
    Public ReadOnly Property DataRetFGTS As String
        Get
            Return _Linha.Substring(153, 10).Trim
        End Get
    End Property
    Public ReadOnly Property TipoSalario As String
        Get
            Return _Linha.Substring(163, 1).Trim
        End Get
    End Property
    Public ReadOnly Property HorasTrabalho As String
        Get
            ' Five columns, 164 to 168.
            Return _Linha.Substring(164, 5).Trim
        End Get
    End Property
    Public ReadOnly Property DataRescisao As String
        Get
            Return _Linha.Substring(169, 10).Trim
        End Get
    End Property
    Public ReadOnly Property AdicAdiantamento As String
        Get
            ' Six columns, 179 to 184.
            Return _Linha.Substring(179, 6).Trim
        End Get
    End Property
    Public ReadOnly Property FeriasVencidas As String
        Get
            Return _Linha.Substring(185, 1).Trim
        End Get
    End Property
    Public ReadOnly Property DependentesIRRF As String
        Get
            Return _Linha.Substring(186, 2).Trim
        End Get
    End Property
    Public ReadOnly Property DepSalFamilia As String
        Get
            Return _Linha.Substring(188, 2).Trim
        End Get
    End Property
    Public ReadOnly Property HoraTrabSemana As String
        Get
            ' Three columns, 190 to 192.
            Return _Linha.Substring(190, 3).Trim
        End Get
    End Property
    Public ReadOnly Property Dependentes As String
        Get
            Return _Linha.Substring(193, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ArredAnterior As String
        Get
            Return _Linha.Substring(194, 5).Trim
        End Get
    End Property
    Public ReadOnly Property CartaoPonto As String
        Get
            Return _Linha.Substring(199, 1).Trim
        End Get
    End Property
    Public ReadOnly Property NumCartaoPonto As String
        Get
            Return _Linha.Substring(200, 5).Trim
        End Get
    End Property
    Public ReadOnly Property PercPensaoAlim As String
        Get
            ' Columns 205 to 208, returned unscaled like the other numeric text.
            Return _Linha.Substring(205, 4).Trim
        End Get
    End Property
    Public ReadOnly Property QtdeFerias As String
        Get
            Return _Linha.Substring(209, 1).Trim
        End Get
    End Property
    Public ReadOnly Property NumCracha As String
        Get
            ' Ten columns, 210 to 219.
            Return _Linha.Substring(210, 10).Trim
        End Get
    End Property
    Public ReadOnly Property DataFerias As String
        Get
            Return _Linha.Substring(220, 10).Trim
        End Get
    End Property
    Public ReadOnly Property ValeRefeicao As String
        Get
            Return _Linha.Substring(230, 1).Trim
        End Get
    End Property
    Public ReadOnly Property DataRetLicenca As String
        Get
            Return _Linha.Substring(231, 10).Trim
        End Get
    End Property
    Public ReadOnly Property SeguroVida As String
        Get
            Return _Linha.Substring(241, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ValeTransporte As String
        Get
            Return _Linha.Substring(242, 1).Trim
        End Get
    End Property
    Public ReadOnly Property LivroRegistro As String
        Get
            ' Columns 243 to 248. FolhaRegistro takes the next four columns, 249 to 252.
            Return _Linha.Substring(243, 6).Trim
        End Get
    End Property
    Public ReadOnly Property FolhaRegistro As String
        Get
            Return _Linha.Substring(249, 4).Trim
        End Get
    End Property
    Public ReadOnly Property DataAfastCorr As String
        Get
            Return _Linha.Substring(253, 10).Trim
        End Get
    End Property
    Public ReadOnly Property MatriculaInss As String
        Get
            ' Twelve columns, 263 to 274.
            Return _Linha.Substring(263, 12).Trim
        End Get
    End Property
    Public ReadOnly Property MotivoAdmissao As String
        Get
            Return _Linha.Substring(275, 1).Trim
        End Get
    End Property
    Public ReadOnly Property DataVencExAdm As String
        Get
            ' Columns 276 to 285. The two two-digit day counts that follow take 286 to 289.
            Return _Linha.Substring(276, 10).Trim
        End Get
    End Property
    Public ReadOnly Property DiasContratoExp As String
        Get
            Return _Linha.Substring(286, 2).Trim
        End Get
    End Property
    Public ReadOnly Property DiasContrExpProrr As String
        Get
            Return _Linha.Substring(288, 2).Trim
        End Get
    End Property
    Public ReadOnly Property Estagiario As String
        Get
            Return _Linha.Substring(290, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ContrConfederativa As String
        Get
            Return _Linha.Substring(291, 1).Trim
        End Get
    End Property
    Public ReadOnly Property ContrAssociativa As String
        Get
            Return _Linha.Substring(292, 1).Trim
        End Get
    End Property
    Public ReadOnly Property PorcPensaoFGTS As String
        Get
            Return _Linha.Substring(293, 4).Trim
        End Get
    End Property
    Public ReadOnly Property TipoContrato As String
        Get
            ' A run of eight single-column codes starts here and fills 297 to 304. Each getter
            ' reads exactly one character.
            Return _Linha.Substring(297, 1).Trim
        End Get
    End Property
    Public ReadOnly Property RegTrabalhista As String
        Get
            Return _Linha.Substring(298, 1).Trim
        End Get
    End Property
    Public ReadOnly Property RegPrevidenciario As String
        Get
            Return _Linha.Substring(299, 1).Trim
        End Get
    End Property
    Public ReadOnly Property TipoAdmissao As String
        Get
            Return _Linha.Substring(300, 1).Trim
        End Get
    End Property
    Public ReadOnly Property IndicativoAdmissao As String
        Get
            Return _Linha.Substring(301, 1).Trim
        End Get
    End Property
    Public ReadOnly Property NaturezaAtividade As String
        Get
            Return _Linha.Substring(302, 1).Trim
        End Get
    End Property
    Public ReadOnly Property IndTrabTemporario As String
        Get
            Return _Linha.Substring(303, 1).Trim
        End Get
    End Property
    Public ReadOnly Property MotivoContratacao As String
        Get
            Return _Linha.Substring(304, 1).Trim
        End Get
    End Property
    Public ReadOnly Property CPFFuncSubstituido As String
        Get
            ' Eleven columns, 305 to 315. The digits are returned exactly as they appear, with no
            ' formatting added or removed.
            Return _Linha.Substring(305, 11).Trim
        End Get
    End Property
    Public ReadOnly Property IndCotaDeficiencia As String
        Get
            Return _Linha.Substring(316, 1).Trim
        End Get
    End Property
    Public ReadOnly Property InstituicaoEnsinoEstagio As String
        Get
            ' Five columns, 317 to 321.
            Return _Linha.Substring(317, 5).Trim
        End Get
    End Property
    Public ReadOnly Property DataTerminoEstagio As String
        Get
            Return _Linha.Substring(322, 10).Trim
        End Get
    End Property
    Public ReadOnly Property NaturezaEstagio As String
        Get
            Return _Linha.Substring(332, 1).Trim
        End Get
    End Property
    Public ReadOnly Property NivelEstagio As String
        Get
            Return _Linha.Substring(333, 1).Trim
        End Get
    End Property
    Public ReadOnly Property AreaAtuacao As String
        Get
            ' Thirty columns, 334 to 363. Trim strips leading spaces too, so any indentation
            ' inside this free text is lost.
            Return _Linha.Substring(334, 30).Trim
        End Get
    End Property
    Public ReadOnly Property NumApoliceSeguro As String
        Get
            ' Thirty columns, 364 to 393.
            Return _Linha.Substring(364, 30).Trim
        End Get
    End Property
    Public ReadOnly Property EmpresaAnterior As String
        Get
            Return _Linha.Substring(394, 5).Trim
        End Get
    End Property
    Public ReadOnly Property ObraAnterior As String
        Get
            Return _Linha.Substring(399, 5).Trim
        End Get
    End Property
    Public ReadOnly Property TipoAdmissaoAnterior As String
        Get
            Return _Linha.Substring(404, 1).Trim
        End Get
    End Property
    Public ReadOnly Property MatriculaAnterior As String
        Get
            ' Thirty columns, 405 to 434, the same width as MatriculaFuncionario.
            Return _Linha.Substring(405, 30).Trim
        End Get
    End Property
    Public ReadOnly Property DataTransferencia As String
        Get
            Return _Linha.Substring(435, 10).Trim
        End Get
    End Property
    ''' <summary>
    ''' A 255-character free-text field, columns 445 to 699. 445 + 255 = 700, which is exactly where
    ''' DataTerminoDoContrato starts.
    ''' </summary>
    Public ReadOnly Property ObservacaoTransferencia As String
        Get
            ' Trim removes the padding, so a short note comes back at its own length. A line that
            ' ends inside this field, for example one of 600 characters, throws here even though
            ' every earlier field reads normally.
            Return _Linha.Substring(445, 255).Trim
        End Get
    End Property
    Public ReadOnly Property DataTerminoDoContrato As String
        Get
            ' Columns 700 to 709. A line of exactly 700 characters reads every field before this
            ' one but fails from here on.
            Return _Linha.Substring(700, 10).Trim
        End Get
    End Property
    Public ReadOnly Property ClausulaAssecuratoria As String
        Get
            ' A single column, 710, between the contract end date and the salary.
            Return _Linha.Substring(710, 1).Trim
        End Get
    End Property
    ''' <summary>
    ''' Seven characters, columns 711 to 717. They are returned unconverted, with no decimal point
    ''' inserted or checked.
    ''' </summary>
    Public ReadOnly Property Salario As String
        Get
            Return _Linha.Substring(711, 7).Trim
        End Get
    End Property
    ''' <summary>
    ''' 718 + 255 = 973, the last column before EnviaMatriculaTSVE.
    ''' </summary>
    Public ReadOnly Property ObjetoDeterminante As String
        Get
            ' A line of exactly 973 characters still reads this field, since 718 + 255 = 973. It
            ' fails only on EnviaMatriculaTSVE.
            Return _Linha.Substring(718, 255).Trim
        End Get
    End Property
    ''' <summary>
    ''' This is the last field. A line must have at least 974 characters (973 + 1) for every
    ''' property to read without an exception.
    ''' </summary>
    Public ReadOnly Property EnviaMatriculaTSVE As String
        Get
            ' For a 973-character line, start 973 plus length 1 is 974, which exceeds 973, so
            ' Substring throws ArgumentOutOfRangeException.
            Return _Linha.Substring(973, 1).Trim
        End Get
    End Property
    ''' <summary>
    ''' Each read does two lookups. First, CodigoFuncionario is mapped through the
    ''' "FuncionarioFolha" de-para entry. Then the mapped value is used as the key into the people
    ''' register. Fresh manager instances are built on every call, so read this once and keep the
    ''' value if it is needed repeatedly.
    ''' </summary>
    Public ReadOnly Property NomeFuncionario As String
        Get
            ' Both managers are local to this getter, so nothing is shared between reads or
            ' between instances of this class.
            Dim _GerPessoas As New GerPessoas
            ' CodigoFuncionario is evaluated as the lookup argument before either query runs, so a
            ' line shorter than 18 characters throws ArgumentOutOfRangeException before either
            ' manager is queried.
            Dim _gerIF As New GerImportacaoFolha
            ' The name comes from the mapped key, not from any column of the line.
            Return _GerPessoas.ConsultarPessoasPorChave(_gerIF.ConsultaDeParaImportaFolha(CodigoFuncionario, "", "FuncionarioFolha").ValorPara_DPImpFol).Nome_pes
        End Get
    End Property
End Class
