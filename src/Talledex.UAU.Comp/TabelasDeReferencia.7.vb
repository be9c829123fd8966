' Builds two fixed reference tables as in-memory lists of DTOTabela rows: one of injury natures
' and one of benefit cessation reasons. Each function follows the same pattern. It reads a
' table-type code from a fresh EnumTabelaReferencia, stamps that code on every row as TipoTabela,
' then appends code and description pairs in a set order. No state is shared between calls or
' between the two functions, so they can be called in any order and each call yields a new,
' independent list.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio

Partial Public Class TabelasDeReferencia

    ''' <summary>
    ''' Returns 29 rows whose nine-digit codes are strings; a caller looking up a row must match
    ''' Codigo as text, since the codes are never parsed to numbers here.
    ''' </summary>
    Public Function NaturezaLesao() As IList(Of DTOTabela)

        Dim lista As New List(Of DTOTabela)
        ' The table-type code is read once and reused for every row, so all 29 entries share one
        ' TipoTabela value; changing which member is read here retags the whole table.
        Dim tipoTabela = New EnumTabelaReferencia().NaturezaLesao.Codigo

        ' Entries are added in the order they should appear and the list keeps that order; within
        ' it the codes rise steadily, for example 702000000, then 702005000, then 702010000.
        With lista
            ' The 702-prefixed codes, from 702000000 "Lesão imediata" through 702090000 "Lesão
            ' imediata, NIC", form the first group. The gaps between codes vary: 702035000 to
            ' 702040000 is 5000, while 702040000 to 702042000 is 2000. A neighbouring code
            ' therefore cannot be inferred by a fixed step.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702000000" _
                                          , .Descricao = "Lesão imediata"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702005000" _
                                          , .Descricao = "Escoriação, abrasão (ferimento superficial)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702010000" _
                                          , .Descricao = "Corte, laceração, ferida contusa, punctura (ferida aberta)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702015000" _
                                          , .Descricao = "Contusão, esmagamento (superfície cutânea intacta)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702020000" _
                                          , .Descricao = "Distensão, torção"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702025000" _
                                          , .Descricao = "Inflamação de articulação, tendão ou músculo (inclui sinovite, tenossionovite, etc.; não" & _
                                                         " inclui distensão, torção ou suas consequências)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702030000" _
                                          , .Descricao = "Luxação"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702035000" _
                                          , .Descricao = "Fratura"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702040000" _
                                          , .Descricao = "Queimadura ou escaldadura - efeito de temperatura elevada ou efeito do contato com substân" & _
                                                         "cia quente (inclui queimadura por eletricidade, mas não inclui choque elétrico; n" & _
                                                         "ão inclui queimadura por substância química, efeito de radiação, queimadura de s" & _
                                                         "ol, incapacidade sistêmica como intermação, queimadura por atrito, etc.)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702042000" _
                                          , .Descricao = "Queimadura química (lesão de tecido provocada pela ação corrosiva de produto químico, suas emanações, etc.)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702045000" _
                                          , .Descricao = "Efeito de radiação (imediato) - queimadura de sol e toda forma de lesão de tecido, osso ou " & _
                                                         "fluido orgânico, por exposição à radiação"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702048000" _
                                          , .Descricao = "Congelamento, geladura e outros efeitos da exposição à baixa temperatura"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702050000" _
                                          , .Descricao = "Asfixia, estrangulamento, afogamento"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702055000" _
                                          , .Descricao = "Intermação, insolação, cãibra, exaustão e outros efeitos da temperatura ambiente elevada (n" & _
                                                         "ão inclui queimadura de sol ou outros efeitos de radiação)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702060000" _
                                          , .Descricao = "Choque elétrico e eletroplessão (eletrocussão)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702065000" _
                                          , .Descricao = "Hérnia de qualquer natureza, ruptura"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702070000" _
                                          , .Descricao = "Amputação ou enucleação"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702075000" _
                                          , .Descricao = "Perda ou diminuição de sentido (audição, visão, olfato, paladar e tato, desde que não seja " & _
                                                         "sequela de outra lesão)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702080000" _
                                          , .Descricao = "Concussão cerebral"})
            ' This catch-all closes the 702 group; its code 702090000 sits above 702080000, so
            ' sorting by Codigo still places it last among the 702 rows.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "702090000" _
                                          , .Descricao = "Lesão imediata, NIC"})
            ' The 704 group starts here at 704020000 and ends with its own catch-all 704090000
            ' "Doença, NIC". Entries such as 704060000 and 704070000 echo 702075000 and 702045000,
            ' differing only in words like "mediatas" or "mediato". Matching a row should
            ' therefore rely on Codigo rather than description text.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704020000" _
                                          , .Descricao = "Doença contagiosa ou infecciosa (tuberculose, brucelose, etc.)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704030000" _
                                          , .Descricao = "Pneumoconiose (silicose, asbestose, etc.)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704040000" _
                                          , .Descricao = "Dermatose (erupção, inflamação da pele, inclusive furúnculo, etc.) - geralmente provocada " & _
                                                         "pelo contato direto com substâncias ou agentes sensibilizantes ou irritantes, tais" & _
                                                         " como medicamentos, óleos, agentes biológicos, plantas, madeiras ou metais (não i" & _
                                                         "nclui lesão provocada pela ação corrosiva de produtos químicos, queimadura por c" & _
                                                         "ontato com substâncias quentes, efeito de exposição à radiação, efeito de exposi" & _
                                                         "ção a baixas temperaturas ou inflamação ou irritação causada por fricção ou impac" & _
                                                         "to)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704050000" _
                                          , .Descricao = "Envenenamento sistêmico - condição mórbida sistêmica provocada por inalação, ingestão ou ab" & _
                                                         "sorção cutânea de substância tóxica, que afete o metabolismo, o funcionamento do" & _
                                                         " sistema nervoso, do aparelho circulatório, do aparelho digestivo, do aparelho re" & _
                                                         "spiratório, dos órgãos de excreção, do sistema musculoesquelético, etc. (inclui a" & _
                                                         "ção de produto químico, medicamento, metal ou peçonha; não inclui efeito de radia" & _
                                                         "ção, pneumoconiose, efeito corrosivo de produto químico, irritação cutânea, septicemia" & _
                                                         " ou caso de ferida infectada)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704060000" _
                                          , .Descricao = "Perda ou diminuição mediatas de sentido (audição, visão, olfato, paladar e tato, desde que " & _
                                                         "não seja sequela de outra lesão)"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704070000" _
                                          , .Descricao = "Efeito de radiação (mediato) - queimadura do sol e toda forma de lesão de tecido, osso, ou " & _
                                                         "fluido orgânico por exposição à radiação."})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "704090000" _
                                          , .Descricao = "Doença, NIC"})
            ' The last two rows use the 706 prefix, and 706090000 is the final entry, so the list
            ' still ends on its highest code.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "706050000" _
                                          , .Descricao = "Lesões múltiplas"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "706090000" _
                                          , .Descricao = "Outras lesões, NIC"})
        End With

        ' A new List is built on every call, so a caller that adds or removes rows through the
        ' returned IList changes only its own list, never what later calls return.
        Return lista

    End Function

    ''' <summary>
    ''' Returns 11 cessation-reason rows with two-digit string codes "01" to "11", each tagged with
    ''' the CessacaoBeneficio table type.
    ''' </summary>
    Public Function CessacaoBeneficio() As IList(Of DTOTabela)

        Dim lista As New List(Of DTOTabela)
        ' Same pattern as NaturezaLesao: one table-type code, read once per call, goes on every
        ' row of this list.
        Dim tipoTabela = New EnumTabelaReferencia().CessacaoBeneficio.Codigo

        With lista
            ' The leading zero is part of the code, so "01" and "1" are different strings. As text
            ' these codes still sort in numeric order because every one has exactly two digits.
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "01", .Descricao = "Óbito"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "02", .Descricao = "Reversão"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "03", .Descricao = "Por decisão judicial"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "04", .Descricao = "Cassação"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "05", .Descricao = "Término do prazo do benefício"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "06", .Descricao = "Extinção de Quota"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "07", .Descricao = "Não homologado pelo Tribunal de Contas"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "08", .Descricao = "Renúncia Expressa"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "09", .Descricao = "Transferência de órgão administrador"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "10", .Descricao = "Mudança de CPF do beneficiário"})
            .Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "11", .Descricao = "Não recadastramento"})
        End With

        ' As in NaturezaLesao, the list is freshly built per call and nothing is cached between
        ' calls.
        Return lista
    End Function

End Class
