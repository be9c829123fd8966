' Builds fixed reference tables as lists of DTOTabela entries, each holding a table type, a code
' and a description. Each of the three public functions follows the same path: it reads the table
' type once from a fresh EnumTabelaReferencia instance and stamps it on every entry, adds
' hard-coded entries in ascending code order, and returns the list. No field or shared state is
' involved, so the functions can be called in any order and any number of times. Each call returns
' newly created entries in a new list.
Partial Public Class TabelasDeReferencia

    ''' <summary>
    ''' Returns the tax classification table as 18 entries, from code "01" to "99", all sharing the
    ''' ClassificacaoTributaria type code.
    ''' </summary>
    Public Function ClassificacoesTributaria() As IList(Of DTOTabela)
        Dim listaClassificacoes As List(Of DTOTabela) = New List(Of DTOTabela)
        ' The table type is read once into a local and reused for every entry, so each entry in
        ' this list carries the same TipoTabela value. Changing it here changes it for the whole
        ' table.
        Dim tipoTabela = New EnumTabelaReferencia().ClassificacaoTributaria.Codigo
        With listaClassificacoes
            ' Codes are two-character strings with leading zeros, not numbers. A lookup by Codigo
            ' has to compare against "01"; the integer 1 or the string "1" would not match.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "01", .Descricao = "Empresa enquadrada no regime de tributação Simples Nacional com tributação previdenciária substituída"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "02", .Descricao = "Empresa enquadrada no regime de tributação Simples Nacional com tributação previdenciária não substituída"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "03", .Descricao = "Empresa enquadrada no regime de tributação Simples Nacional com tributação previdenciária substituída e não substituída"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "04", .Descricao = "MEI - Micro Empreendedor Individual"})
            ' The codes are not contiguous: after "04" the next entry is "06", and "05", "08",
            ' "12" and others are absent. Only the codes written here exist in the returned list.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "06", .Descricao = "Agroindústria"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "07", .Descricao = "Produtor Rural Pessoa Jurídica"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "09", .Descricao = "Órgão Gestor de Mão de Obra"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "10", .Descricao = "Entidade Sindical a que se refere a Lei 12.023/2009"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "11", .Descricao = "Associação Desportiva que mantém Clube de Futebol Profissional"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "13", .Descricao = "Banco, caixa econômica, sociedade de crédito, financiamento e investimento e demais empresas relacionadas no parágrafo 1º do art. 22 da Lei 8.212./91"})
            ' This description points to code [10], which is the entry added three lines above. If
            ' code "10" is renumbered or removed, this text would no longer match the list.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "14", .Descricao = "Sindicatos em geral, exceto aquele classificado no código [10]"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "21", .Descricao = "Pessoa Física, exceto Segurado Especial"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "22", .Descricao = "Segurado Especial, inclusive quando for empregador doméstico"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "60", .Descricao = "Missão Diplomática ou Repartição Consular de carreira estrangeira"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "70", .Descricao = "Empresa de que trata o Decreto 5.436/2005"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "80", .Descricao = "Entidade Beneficente de Assistência Social isenta de contribuições sociais"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "85", .Descricao = "Administração Direta da União, Estados, Distrito Federal e Municípíos; Autarquias e Fundações Públicas"})
            ' "99" is the last and highest code, so the list stays in ascending string order. A
            ' new entry should go in its sorted position if callers rely on that order.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "99", .Descricao = "Pessoas Jurídicas em Geral"})

        End With
        ' The concrete List is returned through the IList interface. It is built fresh on each
        ' call, so a caller that adds or removes items only changes its own copy.
        Return listaClassificacoes
    End Function

    ''' <summary>
    ''' Returns the lotação type table as 14 entries, from "01" to "91", using the same build
    ''' pattern as ClassificacoesTributaria but with a different table type.
    ''' </summary>
    Public Function TiposLotacoesTributarias() As IList(Of DTOTabela)
        Dim listaTiposLotacoes As List(Of DTOTabela) = New List(Of DTOTabela)
        ' A different EnumTabelaReferencia member is read here. That keeps these codes apart from
        ' the classification codes even where the strings are equal; for example, both tables
        ' contain "01" and "10".
        Dim tipoTabela = New EnumTabelaReferencia().TipoLotacao.Codigo
        With listaTiposLotacoes
            ' This description names options 02, 03 to 09, and 10. Each of those codes is added in
            ' the lines that follow, so the text and the list must be kept in step when codes
            ' change.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "01", .Descricao = "Classificação da atividade econômica exercida pela Pessoa Jurídica para fins de atribuição de código FPAS, inclusive obras de construção civil própria, exceto: a) empreitada parcial ou sub-empreitada de obra de construção civil (utilizar opção 02); b) prestação de serviços em instalações de terceiros (utilizar opções 03 a 09); c) Embarcação inscrita no Registro Especial Brasileiro - REB (utilizar opção 10)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "02", .Descricao = "Obra de construção civil - Empreitada parcial ou subempreitada"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "03", .Descricao = "Pessoa Física tomadora de serviços prestados mediante cessão de mão de obra, exceto contratante de cooperativa"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "04", .Descricao = "Pessoa Jurídica tomadora de serviços prestados mediante cessão de mão de obra, exceto contratante de cooperativa, nos termos da Lei 8.212/1991"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "05", .Descricao = "Pessoa Jurídica tomadora de serviços prestados por cooperados por intermédio de cooperativa de trabalho, exceto aqueles prestados a entidade beneficente/isenta"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "06", .Descricao = "Entidade beneficente/isenta tomadora de serviços prestados por cooperados por intermédio de cooperativa de trabalho"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "07", .Descricao = "Pessoa Física tomadora de serviços prestados por cooperados por intermédio de cooperativa de trabalho"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "08", .Descricao = "Operador portuário tomador de serviços de trabalhadores avulsos"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "09", .Descricao = "Contratante de trabalhadores avulsos não portuários por intermédio de sindicato"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "10", .Descricao = "Embarcação inscrita no Registro Especial Brasileiro - REB"})
            ' The codes jump from "10" to "21", then to "24", "90" and "91". Values in between,
            ' such as "11" or "22", are not in this table.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "21", .Descricao = "Classificação da atividade econômica ou obra própria de construção civil da Pessoa Física"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "24", .Descricao = "Empregador doméstico"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "90", .Descricao = "Atividades desenvolvidas no exterior por trabalhador vinculado ao Regime Geral de Previdência Social (expatriados)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "91", .Descricao = "Atividades desenvolvidas por trabalhador estrangeiro vinculado a Regime de Previdência Social no exterior"})

        End With
        ' Returns a new list each call. The entries are in insertion order, which is ascending by
        ' code.
        Return listaTiposLotacoes
    End Function

    ''' <summary>
    ''' Returns the table of body parts affected as 45 entries keyed by nine-character numeric
    ''' strings, all sharing the ParteCorpoAtingidaCAT type code.
    ''' </summary>
    Public Function PartesDoCorpoAtingida() As IList(Of DTOTabela)
        Dim partesCorpo As List(Of DTOTabela) = New List(Of DTOTabela)
        ' The table type comes from the ParteCorpoAtingidaCAT member and is applied to every entry
        ' below.
        Dim tipoTabela = New EnumTabelaReferencia().ParteCorpoAtingidaCAT.Codigo
        With partesCorpo
            ' Every code here has exactly nine digits. Because the length is fixed, ordinal string
            ' order equals numeric order, and the entries are added in that ascending order from
            ' "753030000" to "759000000".
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753030000", .Descricao = "Crânio (inclusive encéfalo)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753050000", .Descricao = "Ouvido (externo, médio, interno, audição e equilíbrio)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753070100", .Descricao = "Olho (inclusive nervo ótico e visão)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753070300", .Descricao = "Nariz (inclusive fossas nasais, seios da face e olfato)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753070500", .Descricao = "Boca (inclusive lábios, dentes, língua, garganta e paladar)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753070700", .Descricao = "Mandíbula (inclusive queixo)"})
            ' Entries with "partes múltiplas" in the description come after the individual parts
            ' of the same group. Here "753070800" follows the face entries "753070100" to
            ' "753070700".
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753070800", .Descricao = "Face, partes múltiplas (qualquer combinação das partes acima)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753080000", .Descricao = "Cabeça, partes múltiplas (qualquer combinação das partes acima)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753090000", .Descricao = "Cabeça, NIC"})
            ' The code jumps from the "7530…" range to "7535…". The next group sits at a higher
            ' prefix, and each new entry has to keep the nine-digit width to preserve sort order.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753510000", .Descricao = "Braço (entre o punho e o ombro)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "753510200", .Descricao = "Braço (acima do cotovelo)"})
            ' "754000000" falls between the arm entries above and the elbow entry "755010400"
            ' below. Its position follows code order, not the grouping suggested by the
            ' descriptions.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "754000000", .Descricao = "Pescoço"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755010400", .Descricao = "Cotovelo"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755010600", .Descricao = "Antebraço (entre o punho e o cotovelo)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755030000", .Descricao = "Punho"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755050000", .Descricao = "Mão (exceto punho ou dedos)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755070000", .Descricao = "Dedo"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755080000", .Descricao = "Membros superiores, partes múltiplas (qualquer combinação das partes acima)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "755090000", .Descricao = "Membros superiores, NIC"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756020000", .Descricao = "Ombro"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756030000", .Descricao = "Tórax (inclusive órgãos internos)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756040000", .Descricao = "Dorso (inclusive músculos dorsais, coluna e medula espinhal)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756050000", .Descricao = "Abdome (inclusive órgãos internos)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756060000", .Descricao = "Quadris (inclusive pélvis, órgãos pélvicos e nádegas)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756070000", .Descricao = "Tronco, partes múltiplas (qualquer combinação das partes acima)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "756090000", .Descricao = "Tronco, NIC"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757010000", .Descricao = "Perna (entre o tornozelo e a pélvis)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757010200", .Descricao = "Coxa"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757010400", .Descricao = "Joelho"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757010600", .Descricao = "Perna (do tornozelo, exclusive, ao joelho, exclusive)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757030000", .Descricao = "Articulação do tornozelo"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757050000", .Descricao = "Pé (exceto artelhos)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757070000", .Descricao = "Artelho"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757080000", .Descricao = "Membros inferiores, partes múltiplas (qualquer combinação das partes acima)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "757090000", .Descricao = "Membros inferiores, NIC"})
            ' This entry, "758000000", begins the final range. The description text itself states
            ' the rule for using it: more than one important body part is affected.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758000000", .Descricao = "Partes múltiplas. (aplica-se quando mais de uma parte importante do corpo for afetada, como, por exemplo, um braço e uma perna)"})
            ' This is the longest description in the table. It is kept as one string literal, so
            ' its application rules, including the exclusion for systemic injury caused by
            ' external injury, travel with the entry.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758500000", .Descricao = "Sistemas e aparelhos (aplica-se quando o funcionamento de todo um sistema ou aparelho do corpo humano for afetado, sem lesão específica de qualquer outra parte, como no caso do envenenamento, ação corrosiva que afete órgãos internos, lesão dos centros nervosos, etc.; não se aplica quando a lesão sistêmica for provocada por lesão externa, como lesão dorsal que afete nervos da medula espinhal)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758520000", .Descricao = "Aparelho circulatório"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758530000", .Descricao = "Aparelho respiratório"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758540000", .Descricao = "Sistema nervoso"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758550000", .Descricao = "Aparelho digestivo"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758560000", .Descricao = "Aparelho gênito-urinário"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758570000", .Descricao = "Sistema musculoesquelético"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "758590000", .Descricao = "Sistemas e aparelhos, NIC"})
            ' "759000000" is the highest code and closes the list. Any later addition with a
            ' larger nine-digit code would go after it.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "759000000", .Descricao = "Localização da lesão, NIC"})
        End With
        ' The locally built list is returned. Its 45 entries are newly created on each call, so
        ' callers cannot alter the table seen by other callers.
        Return partesCorpo
    End Function

End Class
