' Supplies the employee reference tables as fixed lists of DTOTabela rows, each row pairing a
' string code with a Portuguese description. Every public function follows the same path: create
' an empty list, read the table-type code from a new EnDadosFuncionario property, stamp that code
' on every row, append the rows in ascending numeric code order and return the list. The functions
' read and write no fields, so they can be called in any order. Each call returns a new list that
' the caller may change without affecting later calls. Codes are unique inside each table but
' repeat across tables.
Imports Talledex.UAU.DAL.Infra
Imports Talledex.UAU.Entidades
Imports Talledex.UAU.Pessoal
Imports Talledex.UAU.Infra

Partial Public Class TabelasDeReferencia

#Region "Funcionário"


    ''' <summary>
    ''' Education-level table. Codes run without gaps from "1" to "9" and then jump to "65" and
    ''' "75", so a code is not a count of levels. Because Codigo is a string, sorting rows as text
    ''' would put "65" before "7" ('6' sorts before '7') and "75" after it. Convert to a number
    ''' first if numeric order matters, or keep the insertion order this method already returns.
    ''' </summary>
    Public Function GrauInstrucao() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        ' The table-type code is read from a new EnDadosFuncionario on each call rather than
        ' cached, and every row gets the same value. Codes such as "1" appear in several tables in
        ' this file, so when tables are combined, TipoTabela together with Codigo is what tells a
        ' row apart.
        Dim TipoTabela = New EnDadosFuncionario().GrauInstrucao.Codigo
        ' Rows are added in ascending numeric code order, and the returned list keeps exactly this
        ' order.
        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Analfabeto"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Até 4ª série incompleta do Ensino Fundamental"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "4ª série completa do Ensino Fundamental"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Da 5ª à 8ª série do Ensino Fundamental"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Ensino Fundamental completo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Ensino Médio incompleto"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "Ensino Médio completo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "Educação Superior incompleta."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "9", .Descricao = "Educação Superior completa."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "65", .Descricao = "Mestrado Completo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "75", .Descricao = "Doutorado Completo"})

        End With
        ' Declared as IList, but the object returned is the List built above. Nothing here wraps
        ' it as read-only, so callers can add or remove rows in their own copy.
        Return retorno
    End Function

    ''' <summary>
    ''' Kinship table with codes "1" to "9" and no gaps. Son and daughter, brother and sister, and
    ''' the two grandparents each get their own code rather than a shared code plus a separate sex
    ''' field.
    ''' </summary>
    Public Function GrauParentesco() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        ' Follows the same pattern as the education table, using the GrauParentesco property. A
        ' row here and an education row with the same Codigo differ only by TipoTabela.
        Dim TipoTabela = New EnDadosFuncionario().GrauParentesco.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Cônjuge"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Filho"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "Filha"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Irmão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Irmã"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Pai"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "Mãe"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "Avó"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "9", .Descricao = "Avô"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' Codes are sparse: "1", "2", then the even numbers "4" to "10". A lookup for "3", "5", "7" or
    ''' "9" finds no row in this list, so callers matching stored codes against it must handle the
    ''' no-match case.
    ''' </summary>
    Public Function Raca() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().Raca.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Indígena"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Branca"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Negra"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Amarela"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "Parda"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "10", .Descricao = "Indiferente"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' The only table in this file that starts at "0", and "0" is Ativo. A code that defaults to 0
    ''' therefore matches Ativo rather than nothing. "Ativo" is also the description of "1" in
    ''' SituacaoRAIS, and "Término de Vínculo" is also "31" in TipoOcorrencia. Rows must therefore
    ''' be matched between tables by TipoTabela and Codigo, never by description.
    ''' </summary>
    Public Function SituacaoFunc() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().SituacaoFunc.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "0", .Descricao = "Ativo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Demitido"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Doente"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "Licenciado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Outros"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Em demissão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Em férias"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "Resc.Complementar"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "Término de Vínculo"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' Military-status table with codes "1" to "6" and no gaps. "4" is the second-category
    ''' reservist and "5" the first-category one, so the codes do not rise with the category number
    ''' in the description.
    ''' </summary>
    Public Function SituacaoMilitar() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().SituacaoMilitar.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Não alistado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Alistado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "Dispensado e Liberado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Reservista de 2a."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Reservista de 1a."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Oficial da reserva"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' Work-status table with codes "1" to "7" and no gaps. Here "1" is the active state, while the
    ''' same state is "0" in SituacaoFunc. A value from one table therefore cannot be reused as a
    ''' code in the other without translation.
    ''' </summary>
    Public Function SituacaoRAIS() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().SituacaoRAIS.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Ativo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Licença part.s / remuneração"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "Acidente trabalho"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Serviço militar"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Maternidade"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Doença"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "Empr. sem lei esp"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' The largest table, with codes "1" to "37" and no gaps. Paired events sit on adjacent codes:
    ''' 3/4 transfer origin and destination, 7/8 vacation start and return, 12/13 leave start and
    ''' return, and 15/16 secondment and return. "11" and "30" both describe monthly overtime; only
    ''' "30" is tied to payroll closing.
    ''' </summary>
    Public Function TipoOcorrencia() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().TipoOcorrencia.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "Admissão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "Demissão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "Transferência de Origem"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "Transferência de Destino"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "Falta"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "Atraso"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "Início de Férias"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "Retorno de Férias"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "9", .Descricao = "Advertência"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "10", .Descricao = "Suspensão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "11", .Descricao = "Horas Extras Mensais"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "12", .Descricao = "Inicio de Licença"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "13", .Descricao = "Retorno de Licença"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "14", .Descricao = "Elogio"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "15", .Descricao = "Colocação a disposição de outro órgão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "16", .Descricao = "Retorno de colocação a disposição"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "17", .Descricao = "Mudança de Nome do Empregado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "18", .Descricao = "Mudança de Matrícula"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "19", .Descricao = "Mudança de Data de Nascimento"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "20", .Descricao = "Alteração Salarial"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "21", .Descricao = "Mudança de Função"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "22", .Descricao = "Mudança CTPS"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "23", .Descricao = "Mudança PIS/PASEP"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "24", .Descricao = "Mudança CBO"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "25", .Descricao = "Mudança de Endereço"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "26", .Descricao = "Mudança de Data de Admissão"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "27", .Descricao = "Rescisão Complementar"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "28", .Descricao = "Mudança Férias Efetivadas e Vencidas"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "29", .Descricao = "Mudança de Tipo de Movimentação"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "30", .Descricao = "Horas Extras Mensais - Fechamento Folha"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "31", .Descricao = "Término de Vínculo"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "32", .Descricao = "Atestado Médico"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "33", .Descricao = "Motivo de Estabilidade"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "34", .Descricao = "Mudança de Qtde de dependentes"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "35", .Descricao = "Valor negativo no cálculo do IRRF"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "36", .Descricao = "Geração NIS"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "37", .Descricao = "Importação NIS"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' Termination-type table whose codes are grouped by their tens digit: 10–12 employer side or
    ''' end of contract, 20–21 employee side, 31 transfer, 60–64 death, 70–80 retirement. Because
    ''' there are gaps inside the groups ("13", "61" and "77" are absent), a code within a range is
    ''' not guaranteed to exist. For example, Val(Codigo) &gt;= 70 selects all ten retirement rows
    ''' (70–76, 78–80). Every code has two digits, so a text comparison gives the same result here.
    ''' </summary>
    Public Function TipoRescisao() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().TipoRescisao.Codigo
        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "10", .Descricao = "Rescisão com justa causa, por parte do empregador"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "11", .Descricao = "Rescisão sem justa causa, por parte do empregador"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "12", .Descricao = "Término do contrato de trabalho"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "20", .Descricao = "Rescisão com justa causa, por parte do empregado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "21", .Descricao = "Rescisão sem justa causa, por parte do empregado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "31", .Descricao = "Cessão a outro estabelecimento ou entidade, s/onus"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "60", .Descricao = "Falecimento"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "62", .Descricao = "Falecimento decorrente de acidente de trabalho"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "64", .Descricao = "Falecimento decorrente de doença profissional"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "70", .Descricao = "Aposentadoria, com rescisão contratual"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "71", .Descricao = "Aposentadoria, sem rescisão contratual"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "72", .Descricao = "Aposentadoria por idade"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "73", .Descricao = "Aposentadoria por invalidez (acidente de trabalho)"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "74", .Descricao = "Aposentadoria por invalidez (doença profissional)"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "75", .Descricao = "Aposentadoria compulsoria"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "76", .Descricao = "Aposentadoria por invalidez (outros motivos)"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "78", .Descricao = "Aposentadoria por idade, sem rescisão contratual"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "79", .Descricao = "Aposentadoria especial, com rescisão contratual"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "80", .Descricao = "Aposentadoria especial, sem rescisão contratual"})
        End With
        Return retorno
    End Function

    ''' <summary>
    ''' The method name is plural, but it reads the singular TipoVacina property. Codes "1" to "8"
    ''' have no gaps, and "8" is the catch-all row for other vaccines.
    ''' </summary>
    Public Function TipoVacinas() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().TipoVacina.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "1", .Descricao = "ANTI-PÓLIO"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "2", .Descricao = "D.P.T."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "3", .Descricao = "B.C.G."})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "4", .Descricao = "ANTI-VARIÓLICA"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "5", .Descricao = "ANTI-SARAMPO"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "6", .Descricao = "TOXÔIDE TETÂNICO"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "7", .Descricao = "DUPLA"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "8", .Descricao = "OUTRAS"})
        End With
        Return retorno
    End Function
    ''' <summary>
    ''' Employment-link table, with its type code read from VinculoEmpregaticio. Codes range from
    ''' "10" to "97", mostly in steps of five. Several are split by employer type, legal entity (PJ)
    ''' versus individual (PF): 10/15, 20/25, 60/65 and 70/75. All nineteen codes have two digits,
    ''' so text order and numeric order agree for this table.
    ''' </summary>
    Public Function VinculoTrab() As IList(Of DTOTabela)
        Dim retorno As New List(Of DTOTabela)
        Dim TipoTabela = New EnDadosFuncionario().VinculoEmpregaticio.Codigo

        With retorno
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "10", .Descricao = "CLT - PJ"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "15", .Descricao = "CLT - PF"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "20", .Descricao = "CLT Rural - PJ"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "25", .Descricao = "CLT RuraL - PF"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "30", .Descricao = "Servidor - RJU"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "31", .Descricao = "Serv. reg. geral prev.social"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "35", .Descricao = "Servidor público não efetivado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "40", .Descricao = "Trabalhador avulso"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "50", .Descricao = "Trabalhador temporário"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "55", .Descricao = "Aprendiz contr. regidos CLT"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "60", .Descricao = "Trabalhador urbano vinc. PJ"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "65", .Descricao = "Trab. urbano empregador PF"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "70", .Descricao = "Trab. rural empregador PJ"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "75", .Descricao = "Trab. rural empregador PF"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "80", .Descricao = "Diretor s/vinculo empregatício"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "90", .Descricao = "Contr. trab. prazo determinado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "95", .Descricao = "Contr. trab. tempo determinado"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "96", .Descricao = "Contr. trab. p/determ.,lei Estad"})
            .Add(New DTOTabela With {.TipoTabela = TipoTabela, .Codigo = "97", .Descricao = "Contr. trab. p/determ.,lei Munic"})
        End With
        Return retorno
    End Function

#End Region

End Class
