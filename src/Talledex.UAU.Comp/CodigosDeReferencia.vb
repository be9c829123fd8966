' Builds fixed reference tables of codes and descriptions, one method per table, and returns each
' as a list of DTOTabela rows. Each method asks a fresh EnumCodigoReferencia for its table-type
' code, stamps that one value on every row, and adds rows in a fixed order using literal codes.
' MotivoAfastamento is the exception: it reads each code and description from an
' EnMotivoAfastamento instance. The grouped tables for worker category and for the INSS, IRRF and
' FGTS incidence codes also write a group label into Observacao, by reassigning a local string
' between runs of rows. The methods never call one another and share no fields, so they can be
' called in any order and any number of times.
Option Explicit On

''' <summary>
''' Exposed to COM, so every public method here is callable from COM clients. Every method builds a
''' new list on each call and keeps no state, so a caller that edits a returned list changes nothing
''' for later calls.
''' </summary>
<ComClass()>
Public Class CodigosDeReferencia

    ''' <summary>
    ''' Entries come back in the order they are added here, so reordering the Add calls reorders the
    ''' list callers get.
    ''' </summary>
    Public Function MotivoAfastamento() As IList(Of DTOTabela)
        ' The list starts empty and grows with each Add. Nothing else in the class keeps a
        ' reference to it, so once it is returned the caller holds the only one.
        Dim lista As New List(Of DTOTabela)
        ' Every entry in the list shares this one table-type value, so all rows can be traced to
        ' the same reference table.
        Dim tipoCodigo As Object = New EnumCodigoReferencia().MotivoAfastamento.Codigo
        ' Codes and descriptions here are read from this object instead of being typed in, so
        ' edits to its members change this list without any change to this method.
        Dim motivos = New EnMotivoAfastamento

        ' Inside this With block, .Add resolves to lista.Add. Inside each New DTOTabela With { }
        ' initializer, though, the leading-dot names bind to the new DTOTabela. So .Codigo and
        ' .Descricao set properties on the row, not on lista. Moving a line out of the braces
        ' changes what the dot refers to.
        With lista
            ' Each row must read Codigo and Descricao from the same member. Taking them from two
            ' different members would pair a code with the wrong description, and nothing here
            ' would catch it.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.AcidenteDoencaSEFIP.Codigo, .Descricao = motivos.AcidenteDoencaSEFIP.Descricao})
            ' Nothing checks that codes are distinct. If two members of EnMotivoAfastamento return
            ' the same Codigo, both rows go into the list, and a caller that scans from the start
            ' stops at the earlier Add.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.AcidenteDoencaTrabalhoSEFIP.Codigo, .Descricao = motivos.AcidenteDoencaTrabalhoSEFIP.Descricao})
            ' ServicoMilitarSEFIP here and ServicoMilitarObrigatorioSEFIP further down are
            ' separate members. Each produces its own row, and nothing merges them.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.ServicoMilitarSEFIP.Codigo, .Descricao = motivos.ServicoMilitarSEFIP.Descricao})
            ' Maternity-leave members appear at several points in the list, not side by side. Each
            ' member gives exactly one row, so adding a new variant means adding one more Add call
            ' at the position it should take.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadeSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadeSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.ExtensaoAtestadoSEFIP.Codigo, .Descricao = motivos.ExtensaoAtestadoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo, .Descricao = motivos.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo, .Descricao = motivos.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao})
            ' AcidenteTrabalhoSEFIP, AcidenteTrajetoSEFIP and DoencaTrabalhoSEFIP sit apart from
            ' AcidenteDoencaTrabalhoSEFIP near the top. The list follows the order of these Add
            ' calls, not any grouping by subject.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.AcidenteTrabalhoSEFIP.Codigo, .Descricao = motivos.AcidenteTrabalhoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadeProrrogacao60DiasSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadeProrrogacao60DiasSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadeAbortoNaoCriminosoSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadeAbortoNaoCriminosoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.AcidenteTrajetoSEFIP.Codigo, .Descricao = motivos.AcidenteTrajetoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.DoencaTrabalhoSEFIP.Codigo, .Descricao = motivos.DoencaTrabalhoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidade180DiasSEFIP.Codigo, .Descricao = motivos.LicencaMaternidade180DiasSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadeProrrogAtencipAtestadoSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadeProrrogAtencipAtestadoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.DoencaSEFIP.Codigo, .Descricao = motivos.DoencaSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadePaternidadeSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadePaternidadeSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.ServicoMilitarObrigatorioSEFIP.Codigo, .Descricao = motivos.ServicoMilitarObrigatorioSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaSemRemuneracaoSEFIP.Codigo, .Descricao = motivos.LicencaSemRemuneracaoSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMedicaPrevistaSEFIP.Codigo, .Descricao = motivos.LicencaMedicaPrevistaSEFIP.Descricao})
            ' SemReferenciaParaCodigoSEFIP is added like every other member, with no filtering. It
            ' reaches callers as an ordinary selectable row.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.SemReferenciaParaCodigoSEFIP.Codigo, .Descricao = motivos.SemReferenciaParaCodigoSEFIP.Descricao})
            ' Every property access such as motivos.LicencaMaternidadeProrrog60DiasZikaSEFIP goes
            ' to the single motivos instance created above. No new EnMotivoAfastamento is made per
            ' row.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.LicencaMaternidadeProrrog60DiasZikaSEFIP.Codigo, .Descricao = motivos.LicencaMaternidadeProrrog60DiasZikaSEFIP.Descricao})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.SuspensaoContratoAcaoTrabalhistaSEFIP.Codigo, .Descricao = motivos.SuspensaoContratoAcaoTrabalhistaSEFIP.Descricao})
            ' This is the 23rd and last row. The list is not built by walking the members of
            ' EnMotivoAfastamento, so a new absence reason needs both a member there and an Add
            ' call here.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = motivos.SuspensaoContratoFaltaGraveSEFIP.Codigo, .Descricao = motivos.SuspensaoContratoFaltaGraveSEFIP.Descricao})

        End With

        ' The list always holds exactly the rows added above. No call here can leave it empty or
        ' partly filled, short of an exception.
        Return lista
    End Function

    ''' <summary>
    ''' Five rows, with one-character codes "1" to "5" and no gaps. Observacao is never assigned in
    ''' this method, so each row keeps whatever value DTOTabela gives that property by default.
    ''' </summary>
    Public Function Raca() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        ' The EnumCodigoReferencia instance is created only to read Raca.Codigo and is then
        ' dropped. Because tipoCodigo is declared As Object, the value passes to TipoTabela with
        ' whatever type it has, and all five rows receive it.
        Dim tipoCodigo As Object = New EnumCodigoReferencia().Raca.Codigo

        With lista
            ' Codes are one-character strings, so a lookup must use "1" and not "01".
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "1", .Descricao = "Branca"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "2", .Descricao = "Negra"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "3", .Descricao = "Parda (parda ou declarada como mulata, cabocla, cafuza, mameluca ou mestiça de negro com pessoa de outra cor ou raça)"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "4", .Descricao = "Amarela (de origem japonesa, chinesa, coreana etc)"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "5", .Descricao = "Indígena"})
        End With

        ' The rows are in code order with no gaps, so a row's index is its code minus one. Code
        ' "3", for example, sits at index 2.
        Return lista
    End Function

    ''' <summary>
    ''' Codes are two-character, zero-padded strings from "01" to "12". A lookup with "1" will not
    ''' match "01".
    ''' </summary>
    Public Function GrauInstrucao() As IList(Of DTOTabela)
        ' Twelve rows, one per education level, added in ascending code order. Index n holds the
        ' code for n+1, so index 8 holds "09".
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().GrauInstrucao.Codigo

        With lista
            ' The fixed width keeps string order the same as numeric order, so "09" still sorts
            ' before "10".
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "01", .Descricao = "Analfabeto, inclusive o que, embora tenha recebido instrução, não se alfabetizou"})
            ' Descriptions contain characters such as º and ª. These literals reach callers
            ' exactly as written in the source, so the file has to stay in an encoding that keeps
            ' them.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "02", .Descricao = "Até o 5º ano incompleto do Ensino Fundamental (antiga 4ª série) ou que se tenha alfabetizado sem ter frequentado escola regular"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "03", .Descricao = "5º ano completo do Ensino Fundamental"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "04", .Descricao = "Do 6º ao 9º ano do Ensino Fundamental incompleto (antiga 5ª a 8ª série)"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "05", .Descricao = "Ensino Fundamental Completo"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "06", .Descricao = "Ensino Médio incompleto"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "07", .Descricao = "Ensino Médio completo"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "08", .Descricao = "Educação Superior incompleta"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "09", .Descricao = "Educação Superior completa"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "10", .Descricao = "Pós-Graduação completa"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "11", .Descricao = "Mestrado completo"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "12", .Descricao = "Doutorado completo"})
        End With

        Return lista
    End Function
    Public Function TipoParentesco() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        ' The table type is taken from GrauParentesco, not from a member named after this method.
        Dim tipoCodigo As Object = New EnumCodigoReferencia().GrauParentesco.Codigo

        With lista
            ' Codes use the same two-character, zero-padded form as GrauInstrucao, so "01" matches
            ' here and "1" does not.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "01", .Descricao = "Cônjuge"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "02", .Descricao = "Companheiro(a) com o(a) qual tenha filho ou viva há mais de 5 (cinco) anos ou possua Declaração de União Estável"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "03", .Descricao = "Filho(a) ou enteado(a)"})
            ' The list jumps from "03" to "06" and from "06" to "09". Codes 04, 05, 07 and 08 are
            ' never returned.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "06", .Descricao = "Irmão(ã), neto(a) ou bisneto(a) sem arrimo dos pais, do(a) qual detenha a guarda judicial"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "09", .Descricao = "Pais, avós e bisavós"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "10", .Descricao = "Menor pobre do qual detenha a guarda judicial"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "11", .Descricao = "A pessoa absolutamente incapaz, da qual seja tutor ou curador"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "12", .Descricao = "Ex-cônjuge"})
            ' "99" is the catch-all entry, which stays last.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "99", .Descricao = "Agregado/Outros"})
        End With

        ' Nine rows in all: 01, 02, 03, 06, 09, 10, 11, 12 and 99. Because the codes skip values,
        ' a row's position cannot be worked out from its code. Code "09", for example, sits at
        ' index 4.
        Return lista
    End Function

    ''' <summary>
    ''' Six rows with one-character codes. The codes are strings even though they look numeric, so
    ''' "1" and "01" are different values.
    ''' </summary>
    Public Function TipoReintegracao() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().TipoReintegracao.Codigo

        With lista
            ' No codes from "6" to "8" are added. The catch-all "Outros" uses "9".
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "1", .Descricao = "Reintegração por decisão judicial"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "2", .Descricao = "Reintegração por anistia legal"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "3", .Descricao = "Reversão de servidor público"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "4", .Descricao = "Recondução de servidor público"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "5", .Descricao = "Reinclusão de militar"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9", .Descricao = "Outros"})
        End With

        ' Returns six rows. Code "9" is at index 5, right after "5", because nothing is added
        ' between them.
        Return lista
    End Function

    ''' <summary>
    ''' Seven rows with one-character codes, laid out like TipoReintegracao: a run without gaps
    ''' starting at "1", followed by the catch-all "9". Observacao is not set on any of them.
    ''' </summary>
    Public Function TipoLocalAcidente() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().TipoLocalAcidente.Codigo

        With lista
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "1", .Descricao = "Estabelecimento do empregador no Brasil"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "2", .Descricao = "Estabelecimento do empregador no exterior"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "3", .Descricao = "Estabelecimento de terceiros onde o empregador presta serviços"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "4", .Descricao = "Via pública"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "5", .Descricao = "Área rural"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "6", .Descricao = "Embarcação"})
            ' As in the other short tables here, "9" is the catch-all code. The codes before it
            ' run from 1 to 6 with no gaps.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9", .Descricao = "Outros"})
        End With

        ' Returns seven rows, with code "6" at index 5 and "9" at index 6.
        Return lista
    End Function

    Public Function CategoriaTrabalhador() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        ' Read once. All rows in this method get this same table-type value, and Observacao is the
        ' only field that separates the groups.
        Dim tipoCodigo As Object = New EnumCodigoReferencia().CategoriaTrabalhador.Codigo
        ' Every Observacao in this method is set from this group label. The empty start value is
        ' replaced before the first Add, so no entry ends up with an empty group.
        Dim tipo As String = ""

        ' Each New DTOTabela copies the current value of tipo when it is built. An entry's group
        ' is therefore set by the last assignment above it. Moving an Add across one of these
        ' assignments moves that entry into another group.
        tipo = "Empregado e Trabalhador Temporário"
        ' Unlike the ungrouped tables, every Add in this method sets Observacao. Each row
        ' therefore carries both its code and the label of its group.
        With lista
            ' The first digit of each three-digit code matches its group: 1xx employees, 2xx
            ' avulso, 3xx public agents, 4xx cessão, 5xx segurado especial, 7xx contribuinte
            ' individual, 9xx bolsista. No 6xx or 8xx codes are added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "101", .Descricao = "Empregado - Geral, inclusive o empregado público da administração direta ou indireta contratado pela CLT.", .Observacao = tipo})
            ' The first group runs from 101 to 106 and then jumps to 111. Codes 107 to 110 are
            ' never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "102", .Descricao = "Empregado - Trabalhador Rural por Pequeno Prazo da Lei 11.718/2008", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "103", .Descricao = "Empregado - Aprendiz", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "104", .Descricao = "Empregado - Doméstico", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "105", .Descricao = "Empregado - Contrato a termo firmado nos termos da Lei 9601/98", .Observacao = tipo})
            ' Code 106 is the only row in the first group whose description is not an employee. It
            ' still takes the first label, because that label names temporary workers too.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "106", .Descricao = "Trabalhador temporário - contrato  nos termos da Lei 6019/74", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "111", .Descricao = "Empregado - Contrato de trabalho intermitente", .Observacao = tipo})

            ' From here on, every Add takes "Avulso" until tipo is assigned again.
            tipo = "Avulso"
            ' Worked example: the row for "202" is built after tipo becomes "Avulso" and before it
            ' becomes "Agente Público", so its Observacao is "Avulso".
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "201", .Descricao = "Trabalhador Avulso Portuário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "202", .Descricao = "Trabalhador Avulso Não Portuário", .Observacao = tipo})

            tipo = "Agente Público"
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "301", .Descricao = "Servidor Público Titular de Cargo Efetivo, Magistrado, Ministro de Tribunal de Contas, Conselheiro de Tribunal de Contas e Membro do Ministério Público", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "302", .Descricao = "Servidor Público Ocupante de Cargo exclusivo em comissão", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "303", .Descricao = "Exercente de mandato eletivo", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "304", .Descricao = "Servidor público exercente de mandato eletivo, inclusive com exercício de cargo em comissão", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "305", .Descricao = "Servidor Público indicado para conselho ou órgão deliberativo, na condição de representante do governo, órgão ou entidade da administração pública.", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "306", .Descricao = "Servidor público contratado por tempo determinado, sujeito a regime administrativo especial definido em lei própria", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "307", .Descricao = "Militar", .Observacao = tipo})
            ' Twelve rows take the "Agente Público" label: 301 to 307, then 309 to 313. Code 308
            ' is never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "309", .Descricao = "Agente Público - Outros", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "310", .Descricao = "Servidor público eventual", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "311", .Descricao = "Ministros, juízes, procuradores, promotores ou oficiais de justiça à disposição da Justiça Eleitoral", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "312", .Descricao = "Auxiliar local", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "313", .Descricao = "Servidor público exercente de atividade de instrutoria, capacitação, treinamento, curso ou concurso, ou convocado para pareceres técnicos ou depoimentos", .Observacao = tipo})

            tipo = "Cessão"
            ' Only two codes fall under "Cessão", 401 and 410, with nothing added between them.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "401", .Descricao = "Dirigente sindical - informação prestada pelo sindicato", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "410", .Descricao = "Trabalhador cedido/exercício em outro órgão/juiz auxiliar - Informação prestada pelo cessionário/destino", .Observacao = tipo})

            tipo = "Segurado especial"
            ' Code 501 is the only row under "Segurado especial". Its description starts with the
            ' same words as 401, but the code and group label differ, so Codigo or Observacao
            ' tells the two apart.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "501", .Descricao = "Dirigente sindical - segurado especial", .Observacao = tipo})

            tipo = "Contribuinte Individual"
            ' Fourteen rows take this label, from 701 to 781. Within the group the second digit
            ' marks a sub-kind, going by the descriptions: 71x are autonomous transporters, 72x
            ' are directors and partners, and 73x are cooperative members.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "701", .Descricao = "Contribuinte individual - Autônomo em geral, exceto se enquadrado em uma das demais categorias de contribuinte individual", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "711", .Descricao = "Contribuinte individual - Transportador autônomo de passageiros", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "712", .Descricao = "Contribuinte individual - Transportador autônomo de carga", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "721", .Descricao = "Contribuinte individual - Diretor não empregado, com FGTS", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "722", .Descricao = "Contribuinte individual - Diretor não empregado, sem FGTS", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "723", .Descricao = "Contribuinte individual - Empresários, sócios e membro de conselho de administração ou fiscal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "731", .Descricao = "Contribuinte individual - Cooperado que presta serviços por intermédio de Cooperativa de Trabalho", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "734", .Descricao = "Contribuinte individual - Transportador Cooperado que presta serviços por intermédio de cooperativa de trabalho", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "738", .Descricao = "Contribuinte individual - Cooperado filiado a Cooperativa de Produção", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "741", .Descricao = "Contribuinte individual - Microempreendedor Individual", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "751", .Descricao = "Contribuinte individual - Magistrado classista temporário da Justiça do Trabalho ou da Justiça Eleitoral que seja aposentado de qualquer regime previdenciário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "761", .Descricao = "Contribuinte individual - Associado eleito para direção de Cooperativa, associação ou entidade de classe de qualquer natureza ou finalidade, bem como o síndico ou administrador eleito para exercer atividade de direção condominial, desde que recebam remuneração", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "771", .Descricao = "Contribuinte individual - Membro de conselho tutelar, nos termos da Lei nº 8.069, de 13 de julho de 1990", .Observacao = tipo})
            ' Code 781 is added while tipo is still "Contribuinte Individual", so it lands in that
            ' group even though its description lacks the prefix the other 7xx rows carry.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "781", .Descricao = "Ministro de confissão religiosa congregação ou de ordem religiosa", .Observacao = tipo})

            tipo = "Bolsista"
            ' Five rows take the last label: 901 to 904, then 906. Code 905 is never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "901", .Descricao = "Estagiário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "902", .Descricao = "Médico residente ou residente em área profissional de saúde", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "903", .Descricao = "Bolsista", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "904", .Descricao = "Participante de curso de formação, como etapa de concurso público, sem vínculo de emprego/estatutário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "906", .Descricao = "Beneficiário do Programa Nacional de Prestação de Serviço Civil Voluntário", .Observacao = tipo})
        End With
        ' Returns 43 rows across seven group labels. Every code here has three characters, so
        ' insertion order is also ascending code order, whether the codes are compared as strings
        ' or as numbers.
        Return lista
    End Function

    ''' <summary>
    ''' Codes are two-character strings, and the first digit tracks the group label. For example,
    ''' 11–26 are the contribution base, 31–35 the employee deduction and 91–98 judicial suspension.
    ''' </summary>
    Public Function CodigosDeIncidenciaDoINSS() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        ' All rows of this table share this table-type value from RubricaIncidenciaINSS.
        ' Observacao varies across five labels.
        Dim tipoCodigo As Object = New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
        ' tipo is assigned again before the With block opens, so no row ever carries the empty
        ' start value.
        Dim tipo As String = ""

        ' This first label covers only "00" and "01". It works as a heading for the "not a base"
        ' codes.
        tipo = "Código de incidência tributária da rubrica para a Previdência Social"
        With lista
            ' Both "not a base" rows keep the leading zero, so a lookup with "0" or "1" matches
            ' neither of them.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "00", .Descricao = "Não é base de cálculo", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "01", .Descricao = "Não é base de cálculo em função de acordos internacionais de previdência social", .Observacao = tipo})

            tipo = "Base de cálculo das contribuições sociais - Salário de contribuição"
            ' Descriptions repeat across groups. "Mensal" appears under 11, 31 and 91. Callers
            ' must tell rows apart by Codigo, or by Observacao together with Descricao, and never
            ' by Descricao alone.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "11", .Descricao = "Mensal", .Observacao = tipo})
            ' Within the base group the final digit alternates: odd means monthly and even means
            ' 13th salary. This holds for 11/12, 13/14, 15/16, 21/22 and 25/26.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "12", .Descricao = "13º salário", .Observacao = tipo})
            ' Descriptions in this table write the 13th salary as both "13º" and "13°". A caller
            ' matching on Descricao text would have to accept both forms.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "13", .Descricao = "Exclusiva do empregador - Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "14", .Descricao = "Exclusiva do Empregador - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "15", .Descricao = "Exclusiva do segurado - Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "16", .Descricao = "Exclusiva do segurado - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "21", .Descricao = "Salário-maternidade mensal, pago pelo empregador", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "22", .Descricao = "Salário-maternidade 13º salário, pago pelo empregador", .Observacao = tipo})
            ' Codes 23 and 24 are not added. The maternity-pay rows go 21, 22, 25, 26.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "25", .Descricao = "Salário-maternidade mensal, pago pelo INSS", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "26", .Descricao = "Salário-maternidade 13° salário, pago pelo INSS", .Observacao = tipo})

            tipo = "Contribuição descontada do Segurado sobre salário de contribuição"
            ' Codes 31 and 32 reuse the wording of 11 and 12 exactly. Only the code and the group
            ' label show that these rows are deductions.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "31", .Descricao = "Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "32", .Descricao = "13º salário", .Observacao = tipo})
            ' Code 33 is not added. SEST and SENAT follow straight after 32.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "34", .Descricao = "SEST", .Observacao = tipo})
            ' SEST and SENAT close the deduction group. The next label starts at 51.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "35", .Descricao = "SENAT", .Observacao = tipo})

            tipo = "Outros"
            ' Code 51 is the only row labelled "Outros". Codes 36 to 50 are never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "51", .Descricao = "Salário-família", .Observacao = tipo})

            tipo = "Suspensão de incidência sobre salário de contribuição em decorrência de decisão judicial"
            ' The suspension codes 91 to 94 carry the same subjects as the base codes. For
            ' example, 91 is the suspended form of the monthly base coded 11, and 92 of the 13th
            ' salary coded 12.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "91", .Descricao = "Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "92", .Descricao = "13º salário", .Observacao = tipo})
            ' Codes 93 and 94 name maternity pay without saying who pays it, so they do not split
            ' the way 21, 22, 25 and 26 do.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "93", .Descricao = "Salário-maternidade", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "94", .Descricao = "Salário-maternidade 13º salário", .Observacao = tipo})
            ' Codes 95 to 98 repeat the employer-only subjects under suspension. 95 and 96 follow
            ' the wording of 13 and 14, and 97 and 98 add maternity pay.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "95", .Descricao = "Exclusiva do empregador - Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "96", .Descricao = "Exclusiva do empregador - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "97", .Descricao = "Exclusiva do empregador - Salário-maternidade", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "98", .Descricao = "Exclusiva do empregador - Salário-maternidade 13º salário", .Observacao = tipo})
        End With

        ' Returns 25 rows under five labels. Every code here has two characters, so insertion
        ' order is also ascending code order.
        Return lista
    End Function

    ''' <summary>
    ''' Codes vary from one to four characters, so string order differs from numeric order. As
    ''' strings, "700" sorts between "70" and "71", and "9" sorts after "79". Any sort or range
    ''' check on these codes has to convert them to numbers first.
    ''' </summary>
    Public Function CodigosDeIncidenciaDoIRRF() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
        ' As in the INSS table, tipo is overwritten on the next line, so the empty string never
        ' reaches a row.
        Dim tipo As String = ""

        tipo = "Código de incidência tributária da rubrica para o IRRF"
        With lista
            ' "9" is the only one-character code in this table and the only entry in its group.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9", .Descricao = "Verba transitada pela folha de pagamento de natureza diversa de rendimento ou retenção/isenção/dedução de IR (exemplo: desconto de convênio farmácia, desconto de consignações, etc.)", .Observacao = tipo})

            tipo = "Rendimento tributável (base de cálculo do IR)"
            ' Four taxable-income rows, 11 to 14: monthly pay, 13th salary, holidays and PLR.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "11", .Descricao = "Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "12", .Descricao = "13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "13", .Descricao = "Férias", .Observacao = tipo})
            ' The 1x, 3x and 4x/5x/6x groups share a suffix pattern. A final 1 is monthly, 2 is
            ' 13th salary, 3 is holidays and 4 is PLR, as in 11/31/41/51 against 14/34/54.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "14", .Descricao = "PLR", .Observacao = tipo})

            tipo = "Retenções do IRRF efetuadas sobre"
            ' Codes 31 to 34 reuse the descriptions of 11 to 14 word for word. Only the code and
            ' Observacao show that these rows are withholdings, not taxable income.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "31", .Descricao = "Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "32", .Descricao = "13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "33", .Descricao = "Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "34", .Descricao = "PLR", .Observacao = tipo})

            tipo = "Dedução do rendimento tributável do IRRF"
            ' The deduction group holds 18 rows, from 41 to 68. Codes 44, 45, 49, 50 and 55 to 60
            ' are never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "41", .Descricao = "Previdência Social Oficial - PSO - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "42", .Descricao = "PSO - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "43", .Descricao = "PSO - Férias", .Observacao = tipo})
            ' Here the final digits 6, 7 and 8 mean monthly, 13th salary and holidays. For these
            ' rows the suffix rule of 1, 2 and 3 does not give the period.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "46", .Descricao = "Previdência complementar - Salário mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "47", .Descricao = "Previdência complementar - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "48", .Descricao = "Previdência complementar - Férias", .Observacao = tipo})
            ' Codes 51 to 54 follow the 1-to-4 suffix pattern, so 54 is the PLR variant of
            ' alimony.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "51", .Descricao = "Pensão Alimentícia - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "52", .Descricao = "Pensão Alimentícia - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "53", .Descricao = "Pensão Alimentícia - Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "54", .Descricao = "Pensão Alimentícia - PLR", .Observacao = tipo})
            ' The FAPI rows are 61, 62 and 66, while 63 to 65 belong to the public-servant pension
            ' foundation. FAPI holidays therefore comes after that foundation's rows, not next to
            ' 62.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "61", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "62", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "63", .Descricao = "Fundação de previdência complementar do servidor público - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "64", .Descricao = "Fundação de previdência complementar do servidor público - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "65", .Descricao = "Fundação de previdência complementar do servidor público - Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "66", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - Férias", .Observacao = tipo})
            ' Codes 67 and 68 have no 13th-salary or holiday variants.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "67", .Descricao = "Plano privado coletivo de assistência à saúde", .Observacao = tipo})
            ' "68" has no counterpart with a 90 prefix in the suspended-deduction group further
            ' down, unlike 41–67.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "68", .Descricao = "Desconto simplificado mensal", .Observacao = tipo})

            tipo = "Rendimento não tributável ou isento do IRRF"
            ' This group has 11 rows: 70 to 77, then 700, 701 and 79. Code 78 is never added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "70", .Descricao = "Parcela Isenta 65 anos - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "71", .Descricao = "Parcela Isenta 65 anos - 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "72", .Descricao = "Diárias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "73", .Descricao = "Ajuda de custo", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "74", .Descricao = "Indenização e rescisão de contrato, inclusive a título de PDV e acidentes de trabalho", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "75", .Descricao = "Abono pecuniário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "76", .Descricao = "Rendimento de beneficiário com moléstia grave ou acidente em serviço - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "77", .Descricao = "Rendimento de beneficiário com moléstia grave ou acidente em serviço - 13º salário", .Observacao = tipo})
            ' "700" and "701" are added inside the exempt-income group, between "77" and "79".
            ' List order here does not follow numeric order.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "700", .Descricao = "Auxílio moradia", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "701", .Descricao = "Parte não tributável do valor de serviço de transporte de passageiros ou cargas", .Observacao = tipo})
            ' "79" is added last in its group, after "700" and "701", so it is not in code order.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "79", .Descricao = "Outras isenções (o nome da rubrica deve ser claro para identificação da natureza dos valores)", .Observacao = tipo})

            tipo = "Exigibilidade suspensa - Rendimento tributável (base de cálculo do IR)"
            ' Suspended codes are the base code with 90 in front and the same description. For
            ' example, 9011 matches 11 and 9031 matches 31.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9011", .Descricao = "Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9012", .Descricao = "13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9013", .Descricao = "Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9014", .Descricao = "PLR", .Observacao = tipo})

            tipo = "Exigibilidade suspensa - Retenção do IRRF efetuada sobre"
            ' Codes 9031 to 9034 repeat 31 to 34 with the 90 prefix and identical descriptions.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9031", .Descricao = "Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9032", .Descricao = "13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9033", .Descricao = "Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9034", .Descricao = "PLR", .Observacao = tipo})
            ' tipo is not reassigned before these rows, so the judicial-deposit codes 9831–9834
            ' fall under the "Retenção do IRRF" label.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9831", .Descricao = "Depósito judicial - Mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9832", .Descricao = "Depósito judicial - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9833", .Descricao = "Depósito judicial - Férias", .Observacao = tipo})
            ' Worked example: a caller grouping by Observacao finds eight rows under the
            ' suspended-withholding label, 9031 to 9034 and 9831 to 9834.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9834", .Descricao = "Depósito judicial - PLR", .Observacao = tipo})

            tipo = "Exigibilidade suspensa - Dedução da base de cálculo do IRRF"
            ' This group repeats 41–67 with a 90 prefix: 9041 matches 41 and 9067 matches 67.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9041", .Descricao = "Previdência Social Oficial - PSO - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9042", .Descricao = "PSO - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9043", .Descricao = "PSO - Férias", .Observacao = tipo})
            ' Like their base codes, 9046 to 9048 use the final digits 6, 7 and 8 for monthly,
            ' 13th salary and holidays.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9046", .Descricao = "Previdência complementar - Salário mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9047", .Descricao = "Previdência complementar - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9048", .Descricao = "Previdência complementar - Férias", .Observacao = tipo})
            ' Descriptions in this group write "Pensão alimentícia" with a lower-case a, while 51
            ' to 54 write "Alimentícia". Matching a suspended row to its base by Descricao needs a
            ' case-insensitive compare. The 90 prefix on Codigo gives the match directly.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9051", .Descricao = "Pensão alimentícia - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9052", .Descricao = "Pensão alimentícia - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9053", .Descricao = "Pensão alimentícia - Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9054", .Descricao = "Pensão alimentícia - PLR", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9061", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9062", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9063", .Descricao = "Fundação de previdência complementar do servidor público - Remuneração mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9064", .Descricao = "Fundação de previdência complementar do servidor público - 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9065", .Descricao = "Fundação de previdência complementar do servidor público - Férias", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9066", .Descricao = "Fundo de Aposentadoria Programada Individual - FAPI - Férias", .Observacao = tipo})
            ' Code 9067 ends this group at 17 rows. Removing the 90 prefix from any code in the
            ' group gives a code that exists in the deduction group above.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9067", .Descricao = "Plano privado coletivo de assistência à saúde", .Observacao = tipo})

            tipo = "Compensação judicial"
            ' These two codes have no counterpart in the earlier groups.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9082", .Descricao = "Compensação judicial do ano-calendário", .Observacao = tipo})
            ' Codes 9082 and 9083 are the only ones in the 908x range, and they are the last rows
            ' added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9083", .Descricao = "Compensação judicial de anos anteriores", .Observacao = tipo})
        End With

        ' Returns 69 rows under nine labels, in insertion order, not code order.
        Return lista
    End Function

    Public Function CodigosDeIncidenciaDoFGTS() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
        Dim tipo As String = ""

        ' One label covers every FGTS entry, so Observacao is the same on all rows of this table.
        tipo = "Código de incidência da rubrica para o Fundo de Garantia do Tempo de Serviço - FGTS"
        With lista
            ' Codes are two-character strings. "00" must stay two characters to match.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "00", .Descricao = "Não é base de cálculo do FGTS", .Observacao = tipo})
            ' Codes 11, 12 and 21 are the monthly, 13th-salary and paid-in-lieu notice bases.
            ' These three are the only codes with suspended forms below.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "11", .Descricao = "Base de cálculo do FGTS mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "12", .Descricao = "Base de cálculo do FGTS 13° salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "21", .Descricao = "Base de cálculo do FGTS aviso prévio indenizado", .Observacao = tipo})
            ' Code 31 is neither a base nor a suspended form, and it has no counterpart in the 9x
            ' rows.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "31", .Descricao = "Desconto eConsignado", .Observacao = tipo})
            ' 91–93 are the judicially suspended forms of 11, 12 and 21, in the same order.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "91", .Descricao = "Incidência suspensa em decorrência de decisão judicial - FGTS mensal", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "92", .Descricao = "Incidência suspensa em decorrência de decisão judicial - FGTS 13º salário", .Observacao = tipo})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "93", .Descricao = "Incidência suspensa em decorrência de decisão judicial - FGTS aviso prévio indenizado", .Observacao = tipo})
        End With

        ' Returns eight rows sharing one Observacao. All codes have two characters, so the order
        ' is ascending.
        Return lista
    End Function

    ''' <summary>
    ''' Four rows with one-character codes and no Observacao.
    ''' </summary>
    Public Function MotivoCancelamentoAvisoPrevio() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().MotivoCancelamentoAvisoPrevio.Codigo

        With lista
            ' Codes 1–3 are specific reasons and "9" is the catch-all. Codes 4–8 are not added.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "1", .Descricao = "Reconsideração prevista no artigo 489 da CLT"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "2", .Descricao = "Determinação Judicial"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "3", .Descricao = "Cumprimento de norma legal"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "9", .Descricao = "Outros"})
        End With

        ' Code "9" sits at index 3, straight after "3".
        Return lista
    End Function

    ''' <summary>
    ''' Five rows with one-character codes and no Observacao. The table type is read from
    ''' TipoAvisoPrevio.
    ''' </summary>
    Public Function TiposAvisoPrevio() As IList(Of DTOTabela)
        Dim lista As New List(Of DTOTabela)
        Dim tipoCodigo As Object = New EnumCodigoReferencia().TipoAvisoPrevio.Codigo

        With lista
            ' The returned list has no entry with code "3". The codes run 1, 2, 4, 5, 6.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "1", .Descricao = "Aviso prévio trabalhado dado pelo empregador ao empregado, que optou pela redução de duas horas diárias [caput Do art. 488 da CLT]"})
            ' Going by their descriptions, codes 1 and 2 split the employee's choice under the
            ' same article: 1 cuts two hours per day, and 2 gives calendar days off.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "2", .Descricao = "Aviso prévio trabalhado dado pelo empregador ao empregado, que optou pela redução de dias corridos [parágrafo único Do art. 488 da CLT]"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "4", .Descricao = "Aviso prévio dado pelo empregado (pedido de demissão), não dispensado de seu cumprimento, sob pena de desconto, pelo empregador, dos salários correspondentes ao prazo respectivo (§2º Do art. 487 da CLT)"})
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "5", .Descricao = "Aviso prévio trabalhado dado pelo empregador rural ao empregado, com redução de um dia por semana ( art. 15 da Lei nº 5889/73)"})
            ' The doubled quotes are Visual Basic's escape for one literal quote, so the stored
            ' text reads "caput" with plain quote marks.
            .Add(New DTOTabela With {.TipoTabela = tipoCodigo, .Codigo = "6", .Descricao = "Aviso prévio trabalhado decorrente de acordo entre empregado e empregador (art. 484-A, ""caput"", da CLT)."})
        End With

        ' Code "6" is at index 4, because "3" is absent. A caller must look rows up by Codigo, not
        ' by position.
        Return lista
    End Function
End Class
