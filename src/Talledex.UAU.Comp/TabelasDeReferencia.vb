' Builds an in-memory reference table of reasons for ending an employment contract as DTOTabela
' rows, with no database access. The single method reads the table-type code once from
' EnumTabelaReferencia and stamps it on every row, so callers can tell these rows from other
' reference tables that share the DTOTabela shape. The rows are added in ascending code order, and
' the list is returned as an IList in that same order. The class is partial, so other reference
' tables may be defined alongside it in other files.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class TabelasDeReferencia
    ''' <summary>
    ''' Returns a new list of 29 rows on each call, so a caller that adds, removes or edits rows
    ''' does not affect the list returned to any other caller. Codigo is a two-digit, zero-padded
    ''' string, so a lookup must compare "01" rather than "1" or the integer 1. The codes are not
    ''' contiguous (for example, 13 is followed by 16), so a code's position in the list cannot be
    ''' derived from its numeric value.
    ''' </summary>
    Public Function MotivosDesligamento() As IList(Of DTOTabela)
        Dim itens As New List(Of DTOTabela)
        ' The table-type code is read once from a fresh EnumTabelaReferencia instance and kept as
        ' Object. It is then converted with CInt for each row, so every row gets the same
        ' TipoTabela. If that value cannot be converted to Integer, the conversion fails on the
        ' first Add and no list is returned. If the value is Nothing, CInt yields 0 for every row.
        Dim tipo As Object = (New EnumTabelaReferencia()).MotivosDesligamento.Codigo
        ' list and itens refer to the same List instance, so the rows added through list are the
        ' ones returned through itens at the end.
        Dim list As List(Of DTOTabela) = itens
        ' Descricao is the short label and Observacao the full wording. For most rows the two
        ' strings are identical, but where the full text is long, Descricao holds an abbreviated
        ' form, as in code 11 and later rows.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "01",
        .Descricao = "Rescisão com justa causa, por iniciativa do empregador",
        .Observacao = "Rescisão com justa causa, por iniciativa do empregador"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "02",
        .Descricao = "Rescisão sem justa causa, por iniciativa do empregador",
        .Observacao = "Rescisão sem justa causa, por iniciativa do empregador"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "03",
        .Descricao = "Rescisão antecipada do contrato a termo por iniciativa do empregador",
        .Observacao = "Rescisão antecipada do contrato a termo por iniciativa do empregador"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "04",
        .Descricao = "Rescisão antecipada do contrato a termo por iniciativa do empregado",
        .Observacao = "Rescisão antecipada do contrato a termo por iniciativa do empregado"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "05",
        .Descricao = "Rescisão por culpa recíproca",
        .Observacao = "Rescisão por culpa recíproca"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "06",
        .Descricao = "Rescisão por término do contrato a termo",
        .Observacao = "Rescisão por término do contrato a termo"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "07",
        .Descricao = "Rescisão do contrato de trabalho por iniciativa do empregado",
        .Observacao = "Rescisão do contrato de trabalho por iniciativa do empregado"
    })
        ' For code 08, the legal article references appear only in Observacao, so a display that
        ' shows only Descricao loses them.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "08",
        .Descricao = "Rescisão do contrato de trabalho por interesse do(a) empregado(a)",
        .Observacao = "Rescisão do contrato de trabalho por interesse do(a) empregado(a), nas hipóteses previstas nos arts. 394 e 483, § 1º da CLT"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "09",
        .Descricao = "Rescisão falecimento do empregador individual ou doméstico (opção do empregado)",
        .Observacao = "Rescisão por falecimento do empregador individual ou empregador doméstico por opção do empregado"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "10",
        .Descricao = "Rescisão por falecimento do empregado",
        .Observacao = "Rescisão por falecimento do empregado"
    })
        ' Codes 11, 12 and 13 share exactly the same Descricao. Only Codigo and Observacao tell
        ' them apart, so a lookup or de-duplication keyed on Descricao would merge the three rows
        ' into one.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "11",
        .Descricao = "Transf. de empregado de empresa/consórcio, assumindo encargos trab. por sucessão",
        .Observacao = "Transferência de empregado para empresa do mesmo grupo empresarial que tenha assumido os encargos trabalhistas, sem que tenha havido rescisão do contrato de trabalho"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "12",
        .Descricao = "Transf. de empregado de empresa/consórcio, assumindo encargos trab. por sucessão",
        .Observacao = "Transferência de empregado da empresa consorciada para o consórcio que tenha assumido os encargos trabalhistas, e vice-versa, sem que tenha havido rescisão do contrato de trabalho"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "13",
        .Descricao = "Transf. de empregado de empresa/consórcio, assumindo encargos trab. por sucessão",
        .Observacao = "Transferência de empregado de empresa ou consórcio, para outra empresa ou consórcio que tenha assumido os encargos trabalhistas por motivo de sucessão (fusão, cisão ou incorporação), sem que tenha havido rescisão do contrato de trabalho"
    })
        ' The numbering jumps from 13 to 16 and later skips further values. A lookup for an
        ' unlisted code such as 14 therefore finds no row rather than a neighbouring one.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "16",
        .Descricao = "Declaração de nulidade do contrato de trabalho",
        .Observacao = "Declaração de nulidade do contrato de trabalho por infringência ao inciso II do art. 37 da Constituição Federal, quando mantido o direito ao salário"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "17",
        .Descricao = "Rescisão Indireta do Contrato de Trabalho",
        .Observacao = "Rescisão Indireta do Contrato de Trabalho"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "26",
        .Descricao = "Rescisão do contrato de trabalho por paralisação temporária ou definitiva",
        .Observacao = "Rescisão do contrato de trabalho por paralisação temporária ou definitiva da empresa, estabelecimento ou parte das atividades motivada por atos de autoridade municipal, estadual ou federal"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "27",
        .Descricao = "Rescisão por motivo de força maior",
        .Observacao = "Rescisão por motivo de força maior"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "30",
        .Descricao = "Mudança de Regime Trabalhista",
        .Observacao = "Mudança de Regime Trabalhista"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "31",
        .Descricao = "Reversão de Reintegração",
        .Observacao = "Reversão de Reintegração"
    })
        ' Code 33 states its legal basis in both Descricao and Observacao, unlike code 08, where
        ' only Observacao carries it.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "33",
        .Descricao = "Rescisão por acordo entre as partes (art. 484-A da CLT)",
        .Observacao = "Rescisão por acordo entre as partes (art. 484-A da CLT)"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "35",
        .Descricao = "Extinção do contrato de trabalho intermitente",
        .Observacao = "Extinção do contrato de trabalho intermitente"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "38",
        .Descricao = "Aposentadoria, exceto por invalidez",
        .Observacao = "Aposentadoria, exceto por invalidez"
    })
        ' From code 41 on, several Descricao values use abbreviations such as "Resc." and "trab.".
        ' Text matching against Descricao has to use these exact abbreviated strings, while the
        ' full wording is available only in Observacao.
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "41",
        .Descricao = "Resc. contrato aprendizagem por desempenho insuficiente/inadaptação do aprendiz",
        .Observacao = "Rescisão do contrato de aprendizagem por desempenho insuficiente ou inadaptação do aprendiz"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "42",
        .Descricao = "Resc. cont. aprendiz. Ausência injustificada à escola gerou perda do ano letivo",
        .Observacao = "Rescisão do contrato de aprendizagem por ausência injustificada do aprendiz à escola que implique perda do ano letivo"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "43",
        .Descricao = "Transferência empregado de empresa considerada inapta por inexistência de fato",
        .Observacao = "Transferência de empregado de empresa considerada inapta por inexistência de fato"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "44",
        .Descricao = "Agrupamento contratual",
        .Observacao = "Agrupamento contratual"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "47",
        .Descricao = "Resc. contrato trab. por encerramento emp., estab. ou supressão parte atividades",
        .Observacao = "Rescisão do contrato de trabalho por encerramento da empresa, de seus estabelecimentos ou supressão de parte de suas atividades"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "48",
        .Descricao = "Falecimento do empregador individual sem continuação da atividade",
        .Observacao = "Falecimento do empregador individual sem continuação da atividade"
    })
        list.Add(New DTOTabela() With {
        .TipoTabela = CInt(tipo),
        .Codigo = "49",
        .Descricao = "Falecimento do empregador doméstico sem continuação da atividade",
        .Observacao = "Falecimento do empregador doméstico sem continuação da atividade"
    })
        ' The returned rows keep their insertion order, which is ascending by code from "01" to
        ' "49", so binding the list directly gives a code-sorted display without any further
        ' sorting.
        Return itens
    End Function
End Class
