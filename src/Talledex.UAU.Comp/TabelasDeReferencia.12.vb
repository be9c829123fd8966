' Builds reference tables as lists of DTOTabela, each entry tagged with one table-type code:
' employee movement, work schedules, eSocial event types and diagnostic procedures. The first
' three lists are assembled in code on every call, taking the table-type code from a new
' EnDadosFuncionario. Event codes and descriptions come from EnumeradorEventosEsocial members.
' ProcedimentosDiagnosticos instead loads rows from TabelasESocial, filtered by a code from
' EnumTabelaReferencia. The methods share no state, so they can be called in any order, and each
' returns a new list.
Imports Talledex.UAU.Repositorio.TipoEvento

Partial Public Class TabelasDeReferencia

    ''' <summary>
    ''' Returns 13 entries whose codes are two-digit strings in ascending but non-contiguous order
    ''' (10, 20, 25, 31 ...). A lookup for an absent code such as 30 finds nothing, and since Codigo
    ''' is text, "10" matches but "010" does not.
    ''' </summary>
    Public Function MovimentacaoFunc() As IList(Of DTOTabela)
        Dim lstTiposEventos As New List(Of DTOTabela)
        ' A throwaway EnDadosFuncionario supplies the table-type code; reading it once means all
        ' 13 entries carry the same value.
        Dim tipoTab = (New EnDadosFuncionario()).Movimentacao.Codigo

        ' Entries are added in the order listed, and that is the order callers iterate; inserting
        ' a new code out of numeric place changes iteration order but not lookups by code.
        With lstTiposEventos
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "10", .Descricao = "1o. emprego"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "20", .Descricao = "Admissão normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "25", .Descricao = "Contrato por prazo determinado"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "31", .Descricao = "Dispensa sem justa causa"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "32", .Descricao = "Dispensa por justa causa"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "35", .Descricao = "Reintegração"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "40", .Descricao = "Desligamento espontâneo"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "43", .Descricao = "Fim Contrato Experiência"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "45", .Descricao = "Fim Contrato"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "50", .Descricao = "Aposentadoria"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "60", .Descricao = "Morte"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "70", .Descricao = "Transferência de entrada"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "80", .Descricao = "Transferência saída"})
        End With

        ' The list is new on each call, so a caller that edits it affects no other call.
        Return lstTiposEventos
    End Function

    ''' <summary>
    ''' Returns 31 schedules, with codes 1 to 18, 20 to 23, 30 to 36, 40 and 41. Descriptions repeat
    ''' ("Horário Normal" alone covers codes 1, 3, 6, 8 and 9) and elsewhere differ only in letter
    ''' case ("Horário normal" for 18, 22, 32), so only Codigo identifies an entry.
    ''' </summary>
    Public Function HorarioTrab() As IList(Of DTOTabela)

        Dim lstTiposEventos As New List(Of DTOTabela)
        ' Same pattern as MovimentacaoFunc, but the table-type code comes from the Horarios
        ' member.
        Dim tipoTab = (New EnDadosFuncionario()).Horarios.Codigo
        With lstTiposEventos
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "1", .Descricao = "Horário Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "2", .Descricao = "Horário Matutino Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "3", .Descricao = "Horário Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "4", .Descricao = "Horário Noturno"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "5", .Descricao = "Horário Matutino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "6", .Descricao = "Horário Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "7", .Descricao = "Horário vespertino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "8", .Descricao = "Horário Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "9", .Descricao = "Horário Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "10", .Descricao = "Horário Matutino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "11", .Descricao = "Horário Noturno"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "12", .Descricao = "Horário Noturno"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "13", .Descricao = "Horário Matutino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "14", .Descricao = "Horário Matutino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "15", .Descricao = "Horário Noturno Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "16", .Descricao = "Horário noturno"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "17", .Descricao = "Horário vespertino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "18", .Descricao = "Horário normal"})
            ' The codes skip from 18 to 20, and later from 23 to 30 and from 36 to 40, so numbers
            ' such as 19 or 25 have no entry.
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "20", .Descricao = "Horário matutino - 8 horas sem intervalo"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "21", .Descricao = "Horário matutino"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "22", .Descricao = "Horário normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "23", .Descricao = "Horário vespertino Normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "30", .Descricao = "Horário noturno"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "31", .Descricao = "Horário matutino - 6 horas"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "32", .Descricao = "Horário normal"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "33", .Descricao = "Horário noturno 3 horas"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "34", .Descricao = "Horário noturno 8 horas"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "35", .Descricao = "Horário normal / 1 hora de almoço"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "36", .Descricao = "Horário normal 30 min mais cedo"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "40", .Descricao = "Horário normal sem intervalo"})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = "41", .Descricao = "Horário matutino 2 Horas"})
        End With

        ' Like MovimentacaoFunc, a fresh list is returned per call.
        Return lstTiposEventos
    End Function

    ''' <summary>
    ''' Returns 34 event-type entries, one per EnumeradorEventosEsocial member listed, in ascending
    ''' event order from S1000 to S5501. Both Codigo and Descricao are read from those members, so
    ''' text changed there changes this table without touching this method.
    ''' </summary>
    Public Function TipoEvento() As IList(Of DTOTabela)
        Dim lstTiposEventos As New List(Of DTOTabela)
        ' The table-type code comes from the TipoEvento member of EnDadosFuncionario, the third
        ' distinct member used in this file.
        Dim tipoTab = (New EnDadosFuncionario()).TipoEvento.Codigo
        With lstTiposEventos
            ' Each entry reads Codigo and Descricao from the same member; pairing one member's
            ' code with another's description here would silently mislabel an event.
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1000.Codigo, .Descricao = EnumeradorEventosEsocial.S1000.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1005.Codigo, .Descricao = EnumeradorEventosEsocial.S1005.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1010.Codigo, .Descricao = EnumeradorEventosEsocial.S1010.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1020.Codigo, .Descricao = EnumeradorEventosEsocial.S1020.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1070.Codigo, .Descricao = EnumeradorEventosEsocial.S1070.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1200.Codigo, .Descricao = EnumeradorEventosEsocial.S1200.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1210.Codigo, .Descricao = EnumeradorEventosEsocial.S1210.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1280.Codigo, .Descricao = EnumeradorEventosEsocial.S1280.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1298.Codigo, .Descricao = EnumeradorEventosEsocial.S1298.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S1299.Codigo, .Descricao = EnumeradorEventosEsocial.S1299.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2190.Codigo, .Descricao = EnumeradorEventosEsocial.S2190.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2200.Codigo, .Descricao = EnumeradorEventosEsocial.S2200.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2205.Codigo, .Descricao = EnumeradorEventosEsocial.S2205.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2206.Codigo, .Descricao = EnumeradorEventosEsocial.S2206.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2210.Codigo, .Descricao = EnumeradorEventosEsocial.S2210.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2220.Codigo, .Descricao = EnumeradorEventosEsocial.S2220.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2230.Codigo, .Descricao = EnumeradorEventosEsocial.S2230.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2240.Codigo, .Descricao = EnumeradorEventosEsocial.S2240.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2298.Codigo, .Descricao = EnumeradorEventosEsocial.S2298.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2299.Codigo, .Descricao = EnumeradorEventosEsocial.S2299.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2300.Codigo, .Descricao = EnumeradorEventosEsocial.S2300.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2306.Codigo, .Descricao = EnumeradorEventosEsocial.S2306.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2399.Codigo, .Descricao = EnumeradorEventosEsocial.S2399.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2500.Codigo, .Descricao = EnumeradorEventosEsocial.S2500.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S2501.Codigo, .Descricao = EnumeradorEventosEsocial.S2501.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S3000.Codigo, .Descricao = EnumeradorEventosEsocial.S3000.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S3500.Codigo, .Descricao = EnumeradorEventosEsocial.S3500.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5001.Codigo, .Descricao = EnumeradorEventosEsocial.S5001.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5002.Codigo, .Descricao = EnumeradorEventosEsocial.S5002.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5003.Codigo, .Descricao = EnumeradorEventosEsocial.S5003.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5011.Codigo, .Descricao = EnumeradorEventosEsocial.S5011.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5012.Codigo, .Descricao = EnumeradorEventosEsocial.S5012.Descricao})
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5013.Codigo, .Descricao = EnumeradorEventosEsocial.S5013.Descricao})
            ' Adding an event to the table means adding its member reference here, since nothing
            ' enumerates the members automatically.
            .Add(New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = EnumeradorEventosEsocial.S5501.Codigo, .Descricao = EnumeradorEventosEsocial.S5501.Descricao})
        End With

        ' As with the other builders, a new list is returned on every call.
        Return lstTiposEventos
    End Function

    ''' <summary>
    ''' Procedimentos diagnósticos: no file holds this table's codes, so the list is the one already
    ''' stored in TabelasESocial for its table type (saving it back changes nothing and marks nothing obsolete).
    ''' </summary>
    Public Function ProcedimentosDiagnosticos() As IList(Of DTOTabela)
        ' Unlike the other builders, the table-type code comes from EnumTabelaReferencia rather
        ' than EnDadosFuncionario.
        Dim tipoTab = New EnumTabelaReferencia().ProcedimentosDiagnosticos.Codigo
        Dim tabela As New TabelasESocial
        ' The filter is set before Query.Load so the load is restricted to this table type's rows;
        ' if none are stored, the result is an empty list.
        tabela.Where.TipoTabela_tes.Value = tipoTab
        tabela.Query.Load()
        ' Each loaded row becomes a DTOTabela that, unlike the code-built lists, also carries
        ' Observacao. TipoTabela is taken from tipoTab rather than from the row, which matches it
        ' because of the filter. The final ToList builds the returned list, so it no longer
        ' depends on the query.
        Return tabela.ToList(Of TabelasESocialInfo)().Select(Function(t) New DTOTabela() With {.TipoTabela = tipoTab, .Codigo = t.Codigo_tes, .Descricao = t.Descricao_tes, .Observacao = t.Observacao_tes}).ToList()
    End Function

End Class
