' Supplies the payroll item nature reference table as DTOTabela rows, each holding a TipoTabela
' tag, a four-digit Codigo, a short Descricao and a longer Portuguese Observacao. The rows are
' grouped by code range: 1xxx earnings and benefits, 2xxx to 4xxx other payments, 5xxx thirteenth
' salary and advances, 6xxx termination amounts, 70xx pensions, 92xx deductions and 99xx totals
' and informative values. Many notes refer to other rows, pairing an earning with its later
' discount or splitting one payment by who pays, by a threshold or by nature. An edit to one row
' often means checking its partner as well. Nothing is kept between calls, so calls can be made in
' any order.
Partial Public Class TabelasDeReferencia

    ''' <summary>
    ''' Builds the whole natureza de rubrica table on every call from the literals below, in the
    ''' order they are added. Every row carries the same TipoTabela, and Codigo values are
    ''' four-digit text in ascending order. There is no lookup and no error path, so the result is
    ''' never empty, and a code not listed here is simply absent from it.
    ''' </summary>
    Public Function NaturezaRubricas() As IList(Of DTOTabela)
        ' A new List is created per call, so a caller that adds, removes or sorts rows changes
        ' only its own copy, and the next call starts again from the full table. The cost is that
        ' every row object is allocated again on each call.
        Dim tabela = New List(Of DTOTabela)
        ' This value is read once, before any row is built, and shared by all of them. Every row
        ' of this table therefore carries one TipoTabela value, which is what tells these rows
        ' apart from rows of other reference tables when lists are combined. Changing it here
        ' retags the whole table.
        Dim tipoDeTabela = New EnumTabelaReferencia().NaturezaRubrica.Codigo

        ' All codes have four digits, so ordering them as text gives the same order as ordering
        ' them as numbers; "1099" sorts before "1201" either way. A new code must also have four
        ' digits, or the two orders diverge: "950" sorts after "9299" as text but before it as a
        ' number.
        tabela.Add(
                   New DTOTabela() With {
                        .TipoTabela = tipoDeTabela,
                        .Codigo = "1000",
                        .Descricao = "Salário, vencimento, soldo",
                        .Observacao = "Corresponde ao salário básico contratual do empregado contratado de acordo com a CLT e o vencimento mensal do servidor público e do militar"
                       }
                   )
        ' The codes are not consecutive. 1002 is skipped between 1001 and 1003, and larger jumps
        ' follow, such as 1024 to 1040 and 1099 to 1201. Rows must be found by exact Codigo, never
        ' by position in the list or by an offset from the first code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1001",
                       .Descricao = "Subsídio",
                       .Observacao = "Corresponde à remuneração paga na forma de subsídio"
                      }
                  )
        ' A normal hour worth 20.00 yields at least 30.00 per overtime hour, which is 20.00 plus
        ' the 50% minimum in the note. Overtime first sent to the hour bank and later paid because
        ' it was never compensated belongs to 1004 instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1003",
                       .Descricao = "Horas extraordinárias",
                       .Observacao = "Valor correspondente a hora extraordinária de trabalho, acrescido de percentual de no mínimo 50%"
                      }
                  )
        ' This code takes overtime that was first sent to the hour bank and paid because it was
        ' never compensated. Overtime paid directly goes to 1003, so the origin of the hours
        ' decides the code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1004",
                       .Descricao = "Horas extraordinárias - Banco de horas",
                       .Observacao = "Valor correspondente a pagamento das horas extraordinárias, inicialmente destinadas para o banco de horas e que não foram compensadas"
                      }
                  )
        ' The note limits this row to athletes and ties it to the spectacle. Athlete prizes and
        ' luvas have their own code, 1007, so arena money and prize money are never merged under
        ' one code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1005",
                       .Descricao = "Direito de arena",
                       .Observacao = "Valores relativos a direito de arena decorrente do espetáculo, devidos ao atleta"
                      }
                  )
        ' Intrajornada and interjornada breaks that were not granted share this one code, and
        ' nothing in the row records which kind applied. Anything that needs the split has to
        ' carry it outside this table.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1006",
                       .Descricao = "Intervalos intra e inter jornadas não concedidos",
                       .Observacao = "Valores relativos a intervalos não concedidos de intrajornada ou interjornada"
                      }
                  )
        ' Like 1005, this row applies only to athletes. General performance prizes paid by the
        ' employer belong to 2501, whose note requires performance above what is ordinarily
        ' expected.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1007",
                       .Descricao = "Luvas e premiações",
                       .Observacao = "Valores correspondentes a prêmios e luvas, devidos ao atleta"
                      }
                  )
        ' Only the part above the official salário-família amount belongs here, while the official
        ' amount itself goes to 1409. If the legal amount were 50.00 and 80.00 were paid, 50.00
        ' would go to 1409 and 30.00 to 1009.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1009",
                       .Descricao = "Salário-família - Complemento",
                       .Observacao = "Valor excedente ao do fixado pela previdência social para o salário-família"
                      }
                  )
        ' This is the general row for pay in goods or services. Clothing and equipment that amount
        ' to salary in kind have a narrower row, 2903, which fits that case more closely.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1010",
                       .Descricao = "Salário in natura - Pagos em bens ou serviços",
                       .Observacao = "Salário in natura, também conhecido por salário utilidade, correspondente a remunerações pagas em bens ou serviços"
                      }
                  )
        ' The note fixes no rate, only that the value is a percentage of the normal hour. With an
        ' assumed rate of one third on a normal hour worth 30.00, each on-call hour gives 10.00.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1011",
                       .Descricao = "Sobreaviso e prontidão",
                       .Observacao = "Valor correspondente a um percentual da hora normal de trabalho"
                      }
                  )
        ' The note lists three separate cases, a), b) and c), and one code covers all of them.
        ' Which case applied cannot be recovered from the code alone.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1012",
                       .Descricao = "Descanso semanal remunerado - DSR e feriado",
                       .Observacao = "Valores correspondentes a DSR e feriado: a) devidos a trabalhadores cuja remuneração não inclua o pagamento do descanso semanal remunerado (horistas, diaristas, semanalistas etc.); b) incidentes sobre parcelas salariais de natureza variável, tais como tarefa, horas extras, adicional noturno, produção, comissão etc.; c) devidos a trabalhadores que prestaram serviços nos dias de repouso semanal e feriado"
                      }
                  )

        ' Vacation pay advanced here, third included, is later offset by 9221 for remuneration and
        ' 9226 for the abono, according to their notes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1015",
                       .Descricao = "Adiantamento de férias",
                       .Observacao = "Valor correspondente ao pagamento do adiantamento da remuneração de férias, inclusive do terço constitucional"
                      }
                  )
        ' 1016 carries the vacation remuneration and 1017 the constitutional third on it. Both
        ' notes also cover the monthly payment to avulso and intermittent workers, so those
        ' payments are split across the same two codes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1016",
                       .Descricao = "Férias",
                       .Observacao = "Valor correspondente à remuneração devida na época da concessão das férias. Inclui também pagamento mensal ao trabalhador avulso e intermitente."
                      }
                  )

        ' The third is computed on the remuneration carried under 1016. Vacation remuneration of
        ' 3,000.00 under 1016 gives 1,000.00 here, reported as a separate row rather than added
        ' into 1016.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1017",
                       .Descricao = "Terço constitucional de férias",
                       .Observacao = "Valor correspondente ao terço constitucional relativo à remuneração de férias. Inclui também pagamento mensal ao trabalhador avulso e intermitente."
                      }
                  )
        ' The 20-day line decides the coding. An abono worth 25 days of salary is reported under
        ' 1018, with its third reported separately under 1019. An abono worth 15 days goes
        ' entirely under 1022, third included. The threshold wording appears in 1018, 1019 and
        ' 1022, so a change to it must be made in all three.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1018",
                       .Descricao = "Férias - Abono ou gratificação de férias superior a 20 dias",
                       .Observacao = "Remuneração a título de abono de férias, desde que excedente a 20 (vinte) dias do salário e concedido em virtude de cláusula contratual, do regulamento da empresa, de convenção ou acordo coletivo, como por exemplo, o art. 144 da CLT"
                      }
                  )
        ' This is the third on an abono reported under 1018. An abono of 2,400.00 under 1018 gives
        ' 800.00 here, again as its own row, unlike the 1022 case below.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1019",
                       .Descricao = "Terço constitucional de férias - Abono ou gratificação de férias superior a 20 dias",
                       .Observacao = "Terço constitucional de férias incidente sobre remuneração a título de abono de férias, desde que excedente a 20 (vinte) dias do salário e concedido em virtude de cláusula contratual, do regulamento da empresa, de convenção ou acordo coletivo, como por exemplo, o art. 144 da CLT"
                      }
                  )
        ' The note puts the third inside this same amount, so nothing goes to 1019 for it. An
        ' abono of 1,500.00 with a third of 500.00 is reported here as a single 2,000.00.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1022",
                       .Descricao = "Férias - Abono ou gratificação de férias não excedente a 20 dias",
                       .Observacao = "Remuneração a título de abono de férias, incluído o terço constitucional de férias, desde que não excedente a 20 (vinte) dias do salário e concedido em virtude de cláusula contratual, do regulamento da empresa, de convenção ou acordo coletivo, como por exemplo o art. 144 da CLT"
                      }
                  )
        ' The constitutional addition on vacation days converted into money is carried in this
        ' code, not in 1017.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1023",
                       .Descricao = "Férias - Abono pecuniário",
                       .Observacao = "Valor correspondente a conversão em dinheiro de parte dos dias de férias a que o trabalhador adquiriu direito, inclusive o adicional constitucional"
                      }
                  )
        ' This covers doubled vacation while the contract is still running; the same situation at
        ' termination is 6004. Both include the constitutional addition.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1024",
                       .Descricao = "Férias - Dobro na vigência do contrato",
                       .Observacao = "Valor correspondente a remuneração a que faz jus na época da concessão das férias, concedidas após o prazo de concessão, inclusive o adicional constitucional"
                      }
                  )
        ' Licença-prêmio actually taken as leave goes here. When it is converted into money
        ' instead, 1041 applies, so the row depends on whether the leave was enjoyed or paid out.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1040",
                       .Descricao = "Licença-prêmio",
                       .Observacao = "Valor relativo a licença-prêmio, em decorrência de afastamento do trabalho"
                      }
                  )
        ' Pairs with 1040. The same entitlement is reported here only when it is turned into
        ' money, and the two rows should not both carry the same leave period.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1041",
                       .Descricao = "Licença-prêmio indenizada",
                       .Observacao = "Valor correspondente à conversão em dinheiro da licença-prêmio"
                      }
                  )
        ' Only absence without loss of pay fits here. Absences that reduce pay are discounts,
        ' reported under 9207, 9208 or 9209 instead of as an earning in this row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1050",
                       .Descricao = "Remuneração de dias de afastamento",
                       .Observacao = "Remuneração de dias nos quais o trabalhador esteja afastado do trabalho sem prejuízo de sua remuneração"
                      }
                  )
        ' The note covers pay arising from exercising an option to buy company shares. Other
        ' share-related amounts are not listed, so they would fall to the 1099 fallback.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1080",
                       .Descricao = "Stock option",
                       .Observacao = "Remuneração pelo exercício de opção de compra de ações da empresa"
                      }
                  )
        ' This is the fallback for salary items. 1299, 1629, 1899, 6129, 9299 and 9989 play the
        ' same role for their ranges. Each should be used only when no specific row in its range
        ' fits, as their notes say.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1099",
                       .Descricao = "Outras verbas salariais",
                       .Observacao = "Outras verbas salariais/remuneratórias não previstas nos demais itens."
                      }
                  )

        ' Opens the additions range, 1201 to 1299. The codes inside it skip values such as 1218 to
        ' 1224 and 1226 to 1229, so a code in that gap is simply absent from the list.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1201",
                       .Descricao = "Adicional de função / cargo confiança",
                       .Observacao = "Adicional ou gratificação concedida em virtude de cargo ou função de confiança"
                      }
                  )
        ' Insalubridade, periculosidade under 1203 and penosidade under 1214 are three separate
        ' rows. Each hazard addition keeps its own code, so they are reported apart rather than
        ' summed into one row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1202",
                       .Descricao = "Adicional de insalubridade",
                       .Observacao = "Adicional por serviços em condições de insalubridade"
                      }
                  )
        ' Kept apart from 1202 by its own code. Dangerous conditions and unhealthy conditions are
        ' distinguished only by which of the two rows an amount is placed in.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1203",
                       .Descricao = "Adicional de periculosidade",
                       .Observacao = "Adicional por serviços em condições perigosas"
                      }
                  )
        ' The note limits this addition to the time the transfer lasts. A one-off cost payment for
        ' the move goes to 1602, so recurring and single payments use different codes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1204",
                       .Descricao = "Adicional de transferência",
                       .Observacao = "Adicional em razão de transferência de trabalhador, enquanto durar a transferência"
                      }
                  )
        ' Night work addition. Its DSR reflex is not carried here; the 1012 note, case b, lists
        ' night addition among the variable parcels whose DSR goes to that code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1205",
                       .Descricao = "Adicional noturno",
                       .Observacao = "Adicional por trabalho em horário noturno"
                      }
                  )
        ' The note names anuênio and quinquênio as examples, so the length of the period behind
        ' the addition does not change the code. Both are reported here.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1206",
                       .Descricao = "Adicional por tempo de serviço",
                       .Observacao = "Adicional em virtude do tempo de serviço (anuênio, quinquênio, etc.)"
                      }
                  )
        ' The note describes the usual base as a percentage of the worker's total sales. A 3% rate
        ' on sales of 50,000.00 gives 1,500.00 under this code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1207",
                       .Descricao = "Comissões, porcentagens, produção",
                       .Observacao = "Valor correspondente a contraprestação de serviço, normalmente baseada em um percentual sobre as vendas totais desse trabalhador"
                      }
                  )
        ' 1208 applies when suppliers or customers pay the worker directly, and 1209 when the
        ' amount passes through the employer. The payer decides the code, not the kind of tip.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1208",
                       .Descricao = "Gueltas ou gorjetas - Repassadas por fornecedores ou clientes",
                       .Observacao = "Valores pagos diretamente por fornecedores a trabalhador a título de incentivos de vendas (gueltas) ou por clientes a título de recompensa por bons serviços prestados (gorjetas)"
                      }
                  )
        ' Pairs with 1208. Here the tips or incentives pass through the employer before reaching
        ' the worker, which is the only thing separating the two rows.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1209",
                       .Descricao = "Gueltas ou gorjetas - Repassadas pelo empregador",
                       .Observacao = "Valores pagos relativos a gueltas ou gorjetas, por meio de repasse ao empregador"
                      }
                  )
        ' 1210 requires a collective agreement or convention. The same kind of bonus without one
        ' falls to 1211.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1210",
                       .Descricao = "Gratificação por acordo ou convenção coletiva",
                       .Observacao = "Verba estabelecida em acordo ou convenção coletiva de trabalho"
                      }
                  )
        ' Covers bonuses agreed between the parties or granted freely, such as productivity or
        ' attendance. Once a collective instrument sets the bonus, 1210 applies instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1211",
                       .Descricao = "Gratificações",
                       .Observacao = "Verba não estabelecida em acordo ou convenção coletiva, mas paga para o empregado em decorrência de ajuste entre as partes ou por liberalidade do empregador, como por exemplo produtividade, assiduidade, etc."
                      }
                  )
        ' 1212 and 1213 both apply only to public bodies. Parcels inherent to the effective post
        ' go to 1212; parcels that depend on performance evaluation or other conditions go to
        ' 1213.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1212",
                       .Descricao = "Gratificações ou outras verbas de natureza permanente",
                       .Observacao = "Órgão público - Parcelas remuneratórias reconhecidamente inerentes às funções do cargo efetivo, cujo valor integra a remuneração do cargo efetivo"
                      }
                  )
        ' Pairs with 1212. Both rows start their note with the public body marker, so neither fits
        ' a private employer.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1213",
                       .Descricao = "Gratificações ou outras verbas de natureza transitória",
                       .Observacao = "Órgão público - Parcelas remuneratórias vinculadas à atividade cujo recebimento dependa de avaliação de desempenho ou determinadas condições"
                      }
                  )
        ' The note requires effort, attention or vigilance above the common level. Hazard types
        ' already covered by 1202 and 1203 keep their own codes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1214",
                       .Descricao = "Adicional de penosidade",
                       .Observacao = "Adicional pela realização de atividade árdua que exija do trabalhador esforço, atenção ou vigilância acima do comum"
                      }
                  )
        ' The note restricts this addition to teachers of the first to fourth grades. Teachers
        ' outside that span have no row of their own here and would fall to 1299.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1215",
                       .Descricao = "Adicional de unidocência",
                       .Observacao = "Adicional de unidocência para professores de 1ª a 4ª série"
                      }
                  )
        ' Limited by the note to work in a cross-border locality. Remote sites in general have
        ' 1410, which covers transport, housing and food rather than an addition.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1216",
                       .Descricao = "Adicional de localidade",
                       .Observacao = "Adicional pela realização de atividade em localidade transfronteiriça"
                      }
                  )
        ' Covers pay for activity in a course or public contest. Its note marks it as
        ' remunerative, which separates it from the reimbursement rows in the 16xx range.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1217",
                       .Descricao = "Gratificação de curso/concurso",
                       .Observacao = "Verba de natureza remuneratória por atividade exercida em curso/concurso"
                      }
                  )
        ' Covers the risk of handling cash, to offset discounts or differences. Actual discounts
        ' for damage caused by the worker are a different row, 9270.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1225",
                       .Descricao = "Quebra de caixa",
                       .Observacao = "Valor destinado a cobrir os riscos assumidos por quem trabalha com manuseio de valores, para compensar eventuais descontos ou diferenças de numerários"
                      }
                  )
        ' Paid to a worker away from the job for union activity. The union contributions
        ' discounted from pay are the separate 9230 to 9233 rows.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1230",
                       .Descricao = "Remuneração do dirigente sindical",
                       .Observacao = "Remuneração paga ao trabalhador afastado, durante o exercício da atividade sindical"
                      }
                  )
        ' Fallback for the 12xx additions. Any addition matched by a row from 1201 to 1230 should
        ' be reported there and not here.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1299",
                       .Descricao = "Outros adicionais",
                       .Observacao = "Valores relativos a outros adicionais não previstos nos demais itens"
                      }
                  )
        ' Profit or results sharing has this single code. Performance prizes granted freely by the
        ' employer use 2501, so the legal basis of the payment picks the row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1300",
                       .Descricao = "PLR - Participação em Lucros ou Resultados",
                       .Observacao = "Valor correspondente a participação em lucros ou resultados da empresa, de acordo com lei específica"
                      }
                  )
        ' The note also includes paid recess, so recess money for an intern stays in this row
        ' rather than moving to a vacation code such as 1016.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1350",
                       .Descricao = "Bolsa de estudo - Estagiário",
                       .Observacao = "Valor devido ao estagiário em atividades práticas de complementação do currículo escolar, inclusive os valores pagos a título de recesso remunerado - Lei 11.788/2008"
                      }
                  )
        ' Resident doctors have this dedicated row. The general study or research grant, 1352,
        ' excludes them in its note, so the two never overlap.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1351",
                       .Descricao = "Bolsa de estudo - Médico residente",
                       .Observacao = "Bolsa de estudo ao médico residente"
                      }
                  )
        ' This code excludes interns and resident doctors, who have 1350 and 1351 respectively.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1352",
                       .Descricao = "Bolsa de estudo ou pesquisa",
                       .Observacao = "Remuneração a professores, pesquisadores e demais profissionais com a finalidade de estudos ou pesquisa, exceto pagamentos a estagiário e médico-residente"
                      }
                  )

        ' General abono, granted freely or by agreement or norm. PIS/PASEP, legal abonos and the
        ' permanence abono have 1402, 1403 and 1412, and vacation abonos use 1018 or 1022.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1401",
                       .Descricao = "Abono",
                       .Observacao = "Qualquer abono concedido de forma espontânea ou em virtude de acordo ou convenção coletiva, norma, etc."
                      }
                  )
        ' Covers both the abono and the yield of PIS/PASEP when passed on by the employer or
        ' public body. Both kinds of amount share this single code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1402",
                       .Descricao = "Abono PIS/PASEP",
                       .Observacao = "Abono e/ou rendimento do PIS/PASEP repassado pelo empregador ou órgão público"
                      }
                  )
        ' Covers occasional gains and abonos that a law expressly separates from salary. That
        ' legal separation is what moves an abono from 1401 to this row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1403",
                       .Descricao = "Abono legal",
                       .Observacao = "As importâncias recebidas a título de ganhos eventuais e os abonos expressamente desvinculados do salário, por força da lei"
                      }
                  )
        ' The note sets two limits. The reimbursement is capped at the lowest monthly contribution
        ' salary, and the child must be at most 6 years old unless a collective agreement allows
        ' more. 1406 repeats the same age rule.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1404",
                       .Descricao = "Auxílio babá",
                       .Observacao = "Valor relativo a reembolso de despesas com babá, limitado ao menor salário de contribuição mensal e condicionado à comprovação do registro na carteira de trabalho e previdência social da empregada, do pagamento da remuneração e do recolhimento da contribuição previdenciária, pago em conformidade com a legislação trabalhista, observado o limite máximo de 6 (seis) anos de idade da criança (caso haja previsão em acordo coletivo da categoria, este limite de idade poderá ser maior)"
                      }
                  )

        ' Covers assistance paid in money directly to the worker, including reimbursed expenses.
        ' Assistance given through the company's own or contracted service is the informative
        ' 9911, and worker discounts are 9219 or 9912.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1405",
                       .Descricao = "Assistência médica",
                       .Observacao = "Valor pago diretamente ao trabalhador a título de assistência médica ou odontológica, inclusive o reembolso de despesas com medicamentos, óculos, aparelhos ortopédicos, despesas médico- hospitalares e outras similares"
                      }
                  )
        ' Requires the expenses to be proven. The same six-year limit, raisable by collective
        ' agreement, appears in 1404, so a change to the rule in one note belongs in both.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1406",
                       .Descricao = "Auxílio-creche",
                       .Observacao = "O reembolso creche pago em conformidade com a legislação trabalhista, observado o limite máximo de 6 (seis) anos de idade da criança, quando devidamente comprovadas as despesas realizadas. Caso haja previsão em acordo coletivo da categoria, este limite de idade poderá ser maior."
                      }
                  )
        ' The cap is the larger of two values: 5% of the insured's remuneration, or 1.5 times the
        ' minimum monthly contribution salary. With remuneration of 10,000.00, the first value is
        ' 500.00. If 1.5 times the minimum were higher than that, the higher value would be the
        ' cap instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1407",
                       .Descricao = "Auxílio-educação",
                       .Observacao = "Valor relativo a plano educacional, ou bolsa de estudo, que vise à educação básica de trabalhadores e seus dependentes e, desde que vinculada às atividades desenvolvidas pela empresa, à educação profissional e tecnológica de trabalhadores, nos termos da Lei nº 9.394, de 20 de dezembro de 1996, e: 1) não seja utilizado em substituição de parcela salarial; 2) o valor mensal do plano educacional ou bolsa de estudo, considerado individualmente, não ultrapasse 5% (cinco por cento) da remuneração do segurado a que se destina ou o valor correspondente a uma vez e meia o valor do limite mínimo mensal do salário de contribuição, o que for maior"
                      }
                  )
        ' Holds the official salário-família amount. Any part above it goes to 1009, so one
        ' payment may be split across the two codes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1409",
                       .Descricao = "Salário-família",
                       .Observacao = "Valor do salário-família, conforme definição legal aplicável"
                      }
                  )
        ' Transport, housing and food for work far from home, on a building site or where the
        ' activity requires travel and stay. A cross-border addition is 1216 instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1410",
                       .Descricao = "Auxílio - Locais de difícil acesso",
                       .Observacao = "Valor correspondente a transporte, habitação e alimentação fornecido ao trabalhador contratado para prestar serviço em localidade distante da sua residência, em canteiro de obras ou local que, por força da atividade, exija deslocamento e estada"
                      }
                  )
        ' The note limits this row to the birth of a child of a public servant, as provided by
        ' law. Private-sector payments for a birth are not covered by it.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1411",
                       .Descricao = "Auxílio-natalidade",
                       .Observacao = "Valor relativo ao nascimento do filho de servidor público, previsto em lei"
                      }
                  )
        ' The permanence abono for public servants. It is kept apart from 1401, the general abono,
        ' by its own code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1412",
                       .Descricao = "Abono permanência",
                       .Observacao = "Valor relativo ao abono de permanência, de acordo com a CF/1988"
                      }
                  )

        ' Monthly cost help paid to aircrew under the cited law. Other cost help uses 1602 for a
        ' single transfer payment or 1603 in general.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1601",
                       .Descricao = "Ajuda de custo - Aeronauta",
                       .Observacao = "Adicional mensal recebidos pelo aeronauta, nos termos da Lei 5.929/1973"
                      }
                  )
        ' A single payment for the change of workplace. The monthly addition during a transfer is
        ' 1204, so one move can give rise to rows under both codes.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1602",
                       .Descricao = "Ajuda de custo de transferência",
                       .Observacao = "Ajuda de custo em parcela única, em razão de transferência de local de trabalho"
                      }
                  )
        ' General cost help, used when neither 1601 for aircrew nor 1602 for transfer applies.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1603",
                       .Descricao = "Ajuda de custo",
                       .Observacao = "Ajuda de custo paga ao trabalhador"
                      }
                  )
        ' This row pairs with 6119, which covers dismissal during the job-guarantee period of the
        ' same programme.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1619",
                       .Descricao = "Ajuda compensatória - Programa Emergencial de Manutenção do Emprego e da Renda",
                       .Observacao = "Ajuda compensatória paga pelo empregador ao empregado durante período de suspensão do contrato de trabalho ou redução proporcional de salário e jornada"
                      }
                  )

        ' Reimbursement for using the worker's own vehicle. Travel expenses other than vehicle
        ' costs go to 1621, whose note excludes vehicles.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1620",
                       .Descricao = "Ressarcimento de despesas pelo uso de veículo próprio",
                       .Observacao = "Ressarcimento de despesas ao trabalhador, pela utilização de veículo de sua propriedade"
                      }
                  )
        ' Covers trip expenses paid out of the worker's own money, except vehicle costs, which
        ' belong to 1620. Daily travel allowances are a separate row, 1650.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1621",
                       .Descricao = "Ressarcimento de despesas de viagem, exceto despesas com veículos",
                       .Observacao = "Ressarcimento de despesas pagas com recursos do trabalhador em viagens a trabalho"
                      }
                  )
        ' This row reverses 9205: the provision discounted on a vacation receipt under 9205 is
        ' paid back here. The two notes use the same wording for the provision, and they should
        ' stay aligned if either is edited.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1623",
                       .Descricao = "Ressarcimento de provisão",
                       .Observacao = "Ressarcimento de desconto efetuado em recibos de férias relativo a provisão de contribuição previdenciária"
                      }
                  )
        ' Fallback for the 16xx reimbursements. Expenses matched by 1620, 1621 or 1623 should stay
        ' in those rows.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1629",
                       .Descricao = "Ressarcimento de outras despesas",
                       .Observacao = "Ressarcimento de outras despesas pagas pelo trabalhador, não previstas nos demais itens"
                      }
                  )
        ' Daily allowances for travel. They differ from 1621, which reimburses expenses the worker
        ' actually paid, rather than a set amount per day.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1650",
                       .Descricao = "Diárias de viagem",
                       .Observacao = "Diárias de viagem ao trabalhador"
                      }
                  )
        ' The same benefit is split by nature: 1799 for amounts that are indemnity by force of
        ' law, and 1800 for salarial amounts. 1810 and 1811 make the same split for transport.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1799",
                       .Descricao = "Alimentação concedida em pecúnia com caráter indenizatório",
                       .Observacao = "Auxílio-alimentação ou alimentação concedida sob a forma de pecúnia com natureza indenizatória por força de lei"
                      }
                  )
        ' Salarial counterpart of 1799. The discount of money food benefits in either row is 9240,
        ' which does not split by nature.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1800",
                       .Descricao = "Alimentação concedida em pecúnia com caráter salarial",
                       .Observacao = "Alimentação concedida sob a forma de pecúnia com natureza salarial."
                      }
                  )
        ' Food allowance for maritime workers. It has its own code apart from the general food
        ' rows 1799 to 1809.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1802",
                       .Descricao = "Etapas (marítimos)",
                       .Observacao = "Auxílio-alimentação ao trabalhador marítimo"
                      }
                  )
        ' Housing allowance. Housing given to workers at distant or remote sites is included in
        ' 1410 together with transport and food.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1805",
                       .Descricao = "Moradia",
                       .Observacao = "Auxílio-moradia"
                      }
                  )
        ' The PAT rows come in pairs. 1806 and 1807 cover ticket or card, and 1808 and 1809 cover
        ' basket or meal; in each pair the odd code means not linked to PAT. The worker's share of
        ' each is discounted under 9241 to 9244 in the same order, so a change to one side of a
        ' pair should be matched on the other.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1806",
                       .Descricao = "Alimentação em ticket ou cartão, vinculada ao PAT",
                       .Observacao = "Alimentação concedida sob a forma de ticket ou cartão, por empresa vinculada ao Programa de Alimentação do Trabalhador - PAT"
                      }
                  )
        ' Not linked to PAT, paired with 1806. The worker's share of this benefit is discounted
        ' under 9242.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1807",
                       .Descricao = "Alimentação em ticket ou cartão, não vinculada ao PAT",
                       .Observacao = "Alimentação concedida sob a forma de ticket ou cartão, por empresa não vinculada ao PAT"
                      }
                  )
        ' Basket or meal linked to PAT. The worker's share of this benefit is discounted under
        ' 9243.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1808",
                       .Descricao = "Cesta básica ou refeição, vinculada ao PAT",
                       .Observacao = "Alimentação concedida sob a forma de cesta básica ou refeição, por empresa vinculada ao PAT"
                      }
                  )
        ' Basket or meal not linked to PAT, paired with 1808. The worker's share is discounted
        ' under 9244.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1809",
                       .Descricao = "Cesta básica ou refeição, não vinculada ao PAT",
                       .Observacao = "Alimentação concedida sob a forma de cesta básica ou refeição, por empresa não vinculada ao PAT"
                      }
                  )
        ' Transport benefit with indemnity nature by force of law. The worker's share of its cost,
        ' or the excess received, is discounted under 9216.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1810",
                       .Descricao = "Vale-transporte ou auxílio-transporte com caráter indenizatório",
                       .Observacao = "Vale-transporte ou auxílio-transporte com natureza indenizatória por força de lei."
                      }
                  )
        ' Salarial transport help, also covering fuel help, paid in money or in other form. The
        ' indemnity version is 1810, so nature decides between them.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1811",
                       .Descricao = "Auxílio-transporte ou auxílio-combustível com caráter salarial",
                       .Observacao = "Auxílio-transporte, pago em pecúnia ou de outra forma, com natureza salarial"
                      }
                  )
        ' Fallback for the benefit rows from 1401 to 1811. A benefit matched by a specific row
        ' there should use that row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1899",
                       .Descricao = "Outros auxílios",
                       .Observacao = "Valores relativos a outros auxílios não previstos nos demais itens"
                      }
                  )
        ' Interest and monetary correction for late payment of amounts owed for a job, post or
        ' function. The late-payment fine on termination is separate, 6106.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "1901",
                       .Descricao = "Juros e/ou atualização monetária",
                       .Observacao = "Juros e/ou atualização monetária devidos pelo atraso no pagamento de valores por exercício de emprego, cargo ou função"
                      }
                  )
        ' The note requires a prize for performance above what is ordinarily expected and allows
        ' payment in goods, services or money. Athlete prizes use 1007.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2501",
                       .Descricao = "Prêmios",
                       .Observacao = "Liberalidades concedidas pelo empregador em forma de bens, serviços ou valor em dinheiro a empregado ou a grupo de empregados, em razão de desempenho superior ao ordinariamente esperado no exercício de suas atividades"
                      }
                  )
        ' Covers participation in scientific, intellectual or artistic production. It has nothing
        ' to do with 1080, which covers share options.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2510",
                       .Descricao = "Direitos autorais e intelectuais",
                       .Observacao = "Valor correspondente a participação em produção científica, intelectual ou artística"
                      }
                  )
        ' Paid to a worker already dismissed, during quarantine, valued as if the worker were
        ' still in service.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2801",
                       .Descricao = "Quarentena remunerada",
                       .Observacao = "Valor equivalente a remuneração se em exercício estivesse, devida ao trabalhador desligado, em período de quarentena"
                      }
                  )
        ' The loan is an earning when paid out and recovered later as a discount. A loan of
        ' 1,200.00 made by the employer and recovered in six instalments gives six discounts of
        ' 200.00 under 9255.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2901",
                       .Descricao = "Empréstimos",
                       .Observacao = "Empréstimos ao trabalhador para posterior desconto"
                      }
                  )
        ' Clothing and equipment belong here only when they amount to salary in kind. The note
        ' makes that condition part of the code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2903",
                       .Descricao = "Vestuário e equipamentos",
                       .Observacao = "Valor correspondente a vestuários, equipamentos e outros acessórios quando esses se constituírem em salário utilidade"
                      }
                  )
        ' One code covers both sides of a shortfall: the amount credited in the month when
        ' discounts exceed earnings, and the matching discount in the following month or months.
        ' For example, earnings of 1,000.00 against discounts of 1,200.00 give 200.00 under 2930
        ' that month, recovered under 2930 later.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2930",
                       .Descricao = "Insuficiência de saldo",
                       .Observacao = "Valor lançado em folha de pagamento para cobertura de excesso de descontos em relação a vencimentos, tanto o valor do vencimento no mês em que houver a insuficiência de saldo, como o respectivo desconto no(s) mês(es) posteriores"
                      }
                  )
        ' The note caps the amount at 99 cents, so 0.99 fits here and 1.00 does not.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "2999",
                       .Descricao = "Arredondamentos",
                       .Observacao = "Valor lançado em folha de pagamento, não superior a 99 centavos, relativo a arrendamentos"
                      }
                  )

        ' 35xx rows are payments outside an employment contract. 3505 is the exception: it covers
        ' directors who are employees under CLT, and it is kept apart from 3506 for directors who
        ' are not.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3501",
                       .Descricao = "Remuneração por prestação de serviços",
                       .Observacao = "Remuneração (inclusive adiantamentos) a contribuintes individuais, inclusive honorários, em trabalhos de natureza eventual e sem vínculo trabalhista"
                      }
                  )
        ' Descricao here and in 3506 differ only by the word "não", so a lookup or display by
        ' description must compare the full text to tell these two rows apart.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3505",
                       .Descricao = "Retiradas (pró-labore) de diretores empregados",
                       .Observacao = "Pró-labore ou retirada (remuneração) a diretores empregados (CLT)"
                      }
                  )
        ' Directors not employed under CLT. They fit the 35xx range of payments outside an
        ' employment contract, while employed directors use 3505.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3506",
                       .Descricao = "Retiradas (pró-labore) de diretores não empregados",
                       .Observacao = "Pró-labore ou retirada (remuneração) a diretores não empregados"
                      }
                  )
        ' Owners and partners have their own row, apart from the directors in 3505 and 3506.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3508",
                       .Descricao = "Retiradas (pró-labore) de proprietários ou sócios",
                       .Observacao = "Pró-labore ou retirada (remuneração) a proprietários ou sócios da empresa"
                      }
                  )
        ' Fees to council members. Per-meeting attendance pay is the separate jeton row, 3510.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3509",
                       .Descricao = "Honorários a conselheiros",
                       .Observacao = "Valor correspondente a honorários pagos a membros de conselho"
                      }
                  )
        ' Paid for attending sessions or meetings. Standing council fees belong to 3509.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3510",
                       .Descricao = "Gratificação (jeton)",
                       .Observacao = "Valor correspondente a gratificação (jeton) por comparecimento a sessões ou reuniões"
                      }
                  )
        ' The note covers pay for the work of an electoral judge only.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3511",
                       .Descricao = "Gratificação eleitoral",
                       .Observacao = "Valor correspondente ao exercício da atividade pelo juiz eleitoral"
                      }
                  )
        ' Covers pay to members of a work cooperative. It stays in the 35xx range of payments
        ' outside an employment contract.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3520",
                       .Descricao = "Remuneração de cooperado",
                       .Observacao = "Remuneração a cooperado vinculado a cooperativa de trabalho"
                      }
                  )
        ' Payments to ministers of religion that do not depend on the nature or quantity of the
        ' work done.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "3525",
                       .Descricao = "Côngruas, prebendas e afins",
                       .Observacao = "Valores pagos a ministros de confissão religiosa e que independem de natureza e da quantidade do trabalho executado"
                      }
                  )
        ' A complement paid by the employer while the worker is away for accident or illness. The
        ' benefit itself paid by an RPPS is 9933.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "4010",
                       .Descricao = "Complementação salarial de auxílio-doença",
                       .Observacao = "Complementação salarial de auxílio-doença ao trabalhador afastado por acidente de trabalho ou por doença"
                      }
                  )
        ' The amount is the gap between the minimum wage and the post's pay. With an assumed
        ' minimum of 1,400.00 and a post paying 1,300.00, the row carries 100.00.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "4011",
                       .Descricao = "Complemento de salário-mínimo - RPPS",
                       .Observacao = "Valor correspondente à diferença entre o salário-mínimo e o valor do vencimento do cargo efetivo pago a servidor público vinculado a Regime Próprio de Previdência Social - RPPS"
                      }
                  )
        ' 4050 and 4051 apply when the employer or public body pays the maternity amounts. When
        ' Previdência Social pays them, 9930 and 9931 apply instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "4050",
                       .Descricao = "Salário-maternidade",
                       .Observacao = "Remuneração mensal da trabalhadora empregada durante a licença maternidade, quando paga pelo contratante ou órgão público"
                      }
                  )
        ' The 13th paid by the employer during maternity leave. When Previdência Social pays it,
        ' 9931 applies.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "4051",
                       .Descricao = "Salário-maternidade - 13° salário",
                       .Observacao = "Valor correspondente ao 13° salário pago pelo contratante ou órgão público, no período de licença maternidade"
                      }
                  )

        ' This code excludes the first instalment, which goes to 5504, and the 13th paid on
        ' termination, which goes to 6001 or 6002. It also receives the monthly 13th paid to
        ' avulso and intermittent workers.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "5001",
                       .Descricao = "13º salário",
                       .Observacao = "Valor relativo ao 13° salário de trabalhador, inclusive as médias de 13° salário (horas extras, adicional noturno, etc.), exceto se relativo à primeira parcela ou se pago em rescisão contratual – nessa opção deve ser classificado também o valor pago mensalmente ao trabalhador avulso e ao empregado com contrato de trabalho intermitente, a título de 13° salário"
                      }
                  )
        ' Only differences missed in the closing 13th payroll belong here; the main 13th amount
        ' stays in 5001.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "5005",
                       .Descricao = "13° salário complementar",
                       .Observacao = "Valor do 13° salário complementar relativo a diferenças apuradas não consideradas na folha de fechamento do 13° salário"
                      }
                  )

        ' Covers advances and partial payroll payments. Their later discount uses 9200, except the
        ' 13th advance, which is 5504 and later 9214.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "5501",
                       .Descricao = "Adiantamento de salário",
                       .Observacao = "Valor relativo a adiantamento, antecipação ou pagamento parcial de folha de salários"
                      }
                  )
        ' The 13th advance paid here is later discounted under 9214, and not under 9200, which
        ' excludes it explicitly.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "5504",
                       .Descricao = "13º salário - Adiantamento",
                       .Observacao = "Valor relativo a adiantamento do 13° salário"
                      }
                  )
        ' Advances of benefits that the official social security will pay. The amount is owed by
        ' social security rather than being salary, so it is kept apart from 5501.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "5510",
                       .Descricao = "Adiantamento de benefícios previdenciários",
                       .Observacao = "Valor relativo a adiantamento de benefícios a serem pagos pela Previdência Social Oficial"
                      }
                  )

        ' Only the days worked in the month of termination belong here. Other termination amounts,
        ' such as the proportional 13th or vacation, each use their own 60xx code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6000",
                       .Descricao = "Saldo de salários na rescisão contratual",
                       .Observacao = "Valor correspondente aos dias trabalhados no mês da rescisão contratual"
                      }
                  )
        ' 6001 takes the 13th on indemnified notice, and 6002 takes the proportional 13th except
        ' that part. The two therefore never share an amount.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6001",
                       .Descricao = "13º salário relativo ao aviso prévio indenizado",
                       .Observacao = "Valor correspondente ao 13° salário incidente sobre o aviso prévio indenizado"
                      }
                  )
        ' The proportional 13th at termination, minus the part on indemnified notice. If the full
        ' proportional 13th is 1,500.00 and 250.00 of it falls on indemnified notice, 1,250.00
        ' goes here and 250.00 goes to 6001.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6002",
                       .Descricao = "13° salário proporcional na rescisão",
                       .Observacao = "Valor correspondente ao 13° salário proporcional pago na rescisão do contrato de trabalho, exceto o pago sobre o aviso-prévio indenizado"
                      }
                  )
        ' The number of notice days follows the employee's length of service, and each day is
        ' valued at the highest remuneration.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6003",
                       .Descricao = "Indenização compensatória do aviso prévio",
                       .Observacao = "Valor da maior remuneração do trabalhador, correspondente ao número de dias relativo ao aviso prévio, calculado de acordo com o tempo de serviço do empregado"
                      }
                  )
        ' Vacation not granted within the legal period, at termination, with the constitutional
        ' addition. While the contract runs, 1024 covers the same situation.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6004",
                       .Descricao = "Férias - Dobro na rescisão",
                       .Observacao = "Valor correspondente a remuneração a que faz jus a época da rescisão contratual, correspondente a férias não concedidas no prazo legal, inclusive o adicional constitucional"
                      }
                  )
        ' The count is 1/12 per month worked, and a fraction above 14 days counts as a full month,
        ' including the projected indemnified notice. Five months and 15 days give 6/12, while
        ' five months and 14 days give 5/12. With remuneration of 2,400.00, 6/12 gives 1,200.00,
        ' and the constitutional addition is included in the same code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6006",
                       .Descricao = "Férias proporcionais",
                       .Observacao = "Valor correspondente a 1/12 avos da remuneração a que faz jus a época da rescisão contratual, fração superior a 14 dias por mês de trabalho e a projeção do aviso prévio indenizado, inclusive o adicional constitucional"
                      }
                  )
        ' Expired vacation still inside the concession period goes here. Once the period is missed
        ' at termination, the doubled value under 6004 applies instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6007",
                       .Descricao = "Férias vencidas na rescisão",
                       .Observacao = "Valor correspondente a remuneração a que faz jus a época da rescisão contratual, correspondente a férias vencidas, mas dentro do prazo concessivo, inclusive o adicional constitucional"
                      }
                  )

        ' The description names both 20 and 40 percent, and the rate is not part of the code. One
        ' code therefore carries either rate.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6101",
                       .Descricao = "Indenização compensatória - Multa rescisória 20 ou 40% (CF/88)",
                       .Observacao = "Valor correspondente à indenização por demissão sem justa causa, por culpa recíproca ou força maior (ambas reconhecidas pela Justiça do Trabalho) ou por acordo entre empregado e empregador, quando da rescisão do contrato de trabalho; ou correspondente à antecipação da multa rescisória do FGTS paga ao empregado com contrato Verde e Amarelo"
                      }
                  )
        ' Applies only to dismissal without cause within the thirty days before the base date. A
        ' dismissal outside that window does not fit this row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6102",
                       .Descricao = "Indenização do art. 9º da Lei 7.238/1984",
                       .Observacao = "Valor correspondente a indenização quando a dispensa ocorrer sem justa causa dentro dos trinta dias que antecedem a data base"
                      }
                  )
        ' The same 1/12 rule applies as in 6006, with a fraction above 14 days counted as a month.
        ' For a safrista on 1,800.00 a month with 3 months and 20 days of service, that is 4/12,
        ' or 600.00.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6103",
                       .Descricao = "Indenização do art. 14 da Lei 5.889/1973",
                       .Observacao = "Valor correspondente a indenização do tempo de serviço ao safrista, importância correspondente a 1/12 (um doze avos) do salário mensal, por mês de serviço ou fração superior a 14 (quatorze) dias"
                      }
                  )
        ' The amount is half of what would have been owed up to the agreed end of a fixed-term
        ' contract. With 4 months left at 3,000.00, the amount is half of 12,000.00, which is
        ' 6,000.00. When the employee ends the contract early, 6904 applies instead, and it is a
        ' deduction rather than an earning.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6104",
                       .Descricao = "Indenização do art. 479 da CLT",
                       .Observacao = "Valor correspondente a metade da remuneração devida ate o termino do contrato a prazo determinado em caso de rescisão antecipada"
                      }
                  )
        ' Incentive paid in a voluntary dismissal programme. It is kept apart from 6101, the
        ' dismissal fine.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6105",
                       .Descricao = "Indenização recebida a título de incentivo a demissão",
                       .Observacao = "Valor correspondente a incentivo a demissão em Programas de Demissão Voluntária - PDV"
                      }
                  )
        ' The fine for late payment of termination amounts. Interest and correction for late pay
        ' in general is 1901.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6106",
                       .Descricao = "Multa do art. 477 da CLT",
                       .Observacao = "Valor devido ao trabalhador por atraso no pagamento de rescisão do contrato de trabalho (art. 477 da CLT, § 8º)"
                      }
                  )
        ' Dismissal during a legal stability period or one granted by collective agreement or
        ' convention. The programme-specific guarantee period uses 6119 instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6107",
                       .Descricao = "Indenização por quebra de estabilidade",
                       .Observacao = "Valor correspondente a indenização por desligamento durante período de estabilidade legal, ou estabilidade derivada de acordo ou convenção coletiva de trabalho"
                      }
                  )
        ' Waiting time of a professional driver. It sits among the termination indemnities by code
        ' even though its note does not mention termination.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6108",
                       .Descricao = "Tempo de espera do motorista profissional",
                       .Observacao = "Valor correspondente ao tempo de espera do motorista profissional"
                      }
                  )
        ' Only dismissal without cause during the temporary job guarantee of the programme fits
        ' here. Other stability breaches go to 6107.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6119",
                       .Descricao = "Indenização rescisória - Programa Emergencial de Manutenção do Emprego e da Renda",
                       .Observacao = "Indenização pela dispensa sem justa causa que ocorrer durante o período de garantia provisória no emprego de que trata o Programa Emergencial de Manutenção do Emprego e da Renda"
                      }
                  )

        ' Fallback for indemnities and fines from law or collective instruments not matched by
        ' 6101 to 6119.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6129",
                       .Descricao = "Outras verbas não remuneratórias (indenizatórias ou multas)",
                       .Observacao = "Parcelas indenizatórias ou outras multas previstas em leis ou instrumentos coletivos, exceto as previstas nos demais itens."
                      }
                  )
        ' 69xx rows are deductions inside the termination range, even though the earnings from
        ' 6000 on share the leading 6. The first digit alone therefore does not separate earnings
        ' from deductions; the row itself does.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6901",
                       .Descricao = "Desconto do aviso prévio",
                       .Observacao = "Valor descontado do trabalhador que tenha pedido demissão e não cumpriu aviso prévio, total ou parcialmente"
                      }
                  )
        ' A deduction from the employee, not an earning. When the employer ends a fixed-term
        ' contract early, the half-remuneration row 6104 applies instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "6904",
                       .Descricao = "Multa prevista no art. 480 da CLT",
                       .Observacao = "Valor descontado do empregado pela rescisão antecipada, por iniciativa do empregado, do contrato de trabalho a termo"
                      }
                  )

        ' 70xx rows hold retirement and pension payments to public servants, military personnel
        ' and their beneficiaries. 7008 is the complement tied to RGPS instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7001",
                       .Descricao = "Proventos",
                       .Observacao = "Valor dos proventos de Aposentadoria a servidor público"
                      }
                  )
        ' Death pension to the beneficiary of a civil servant. The military counterpart is 7005,
        ' so the branch of the deceased picks the row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7002",
                       .Descricao = "Proventos - Pensão por morte Civil",
                       .Observacao = "Valor dos proventos por morte a beneficiário de servidor público"
                      }
                  )
        ' Proventos of military personnel in paid reserve. Retired military personnel use 7004, so
        ' reserve and reform are never mixed.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7003",
                       .Descricao = "Proventos - Reserva",
                       .Observacao = "Valor dos proventos a militar da reserva remunerada"
                      }
                  )
        ' Proventos of reformed military personnel, distinct from 7003 for the reserve.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7004",
                       .Descricao = "Proventos - Reforma",
                       .Observacao = "Valor dos proventos a militar reformado"
                      }
                  )
        ' Pension to a beneficiary of military personnel, the military counterpart of 7002.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7005",
                       .Descricao = "Pensão Militar",
                       .Observacao = "Valor da pensão a beneficiário de militar"
                      }
                  )
        ' The note limits this row to low-income public servants.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7006",
                       .Descricao = "Auxílio-reclusão",
                       .Observacao = "Valor de auxílio-reclusão para o servidor público de baixa renda"
                      }
                  )
        ' Special pensions other than death pensions. Death pensions use 7002 or 7005.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7007",
                       .Descricao = "Pensões especiais",
                       .Observacao = "Valor das pensões de caráter especial diferentes de pensão por morte"
                      }
                  )
        ' Complement of retirement or pension tied to RGPS. It stands apart from the other 70xx
        ' rows, which concern public servants and military personnel.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "7008",
                       .Descricao = "Complementação de aposentadoria/ pensão",
                       .Observacao = "Valor relativo à complementação de aposentadoria/pensão vinculada ao Regime Geral de Previdência Social - RGPS"
                      }
                  )

        ' This code excludes the first instalment of the 13th, whose advance is discounted under
        ' 9214 instead.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9200",
                       .Descricao = "Desconto de adiantamentos",
                       .Observacao = "Valor relativo a descontos a título de adiantamentos em geral, como de salários e outros, exceto a 1ª parcela do 13° salário"
                      }
                  )
        ' Contribution to social security. The military counterpart is 9202, and the vacation
        ' provision discount is 9205.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9201",
                       .Descricao = "Contribuição previdenciária",
                       .Observacao = "Desconto a título de contribuição previdenciária"
                      }
                  )
        ' Discount for the social security of military personnel and their dependants, used
        ' instead of 9201 for them.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9202",
                       .Descricao = "Contribuição militar",
                       .Observacao = "Desconto relativo à seguridade do militar e seus dependentes"
                      }
                  )
        ' Income tax withheld at source. 9222 excludes it in its note, so income tax never belongs
        ' there.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9203",
                       .Descricao = "Imposto de Renda Retido na Fonte",
                       .Observacao = "Desconto a título de Imposto de Renda Retido na Fonte - IRRF"
                      }
                  )
        ' Used only on vacation receipts. The later refund of this provision is the earning 1623.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9205",
                       .Descricao = "Provisão de contribuição previdenciária",
                       .Observacao = "Desconto efetuado em recibos de férias relativo a provisão de contribuição previdenciária"
                      }
                  )
        ' 9207 covers absence for the whole day. 9208 covers partial absence, such as a late start
        ' or an early leave.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9207",
                       .Descricao = "Faltas",
                       .Observacao = "Desconto decorrente de ausência de trabalho durante todo o dia em razão de, por exemplo, falta injustificada, suspensão disciplinar, greve"
                      }
                  )
        ' Late start and early leave are the partial absences here, unlike the full-day absences
        ' of 9207.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9208",
                       .Descricao = "Atrasos",
                       .Observacao = "Desconto decorrente de ausência de trabalho em razão de, por exemplo, atrasos no início da jornada de trabalho ou de saída antecipada do trabalhador"
                      }
                  )

        ' 9209 covers what 9207 and 9208 cover separately, and 9210 does the same for DSR against
        ' 9211 and 9212. Because the notes overlap, a given absence discount fits either the
        ' combined code or the split ones. Reporting it under both would count it twice.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9209",
                       .Descricao = "Faltas ou atrasos",
                       .Observacao = "Desconto correspondente a faltas, atrasos no início da jornada de trabalho ou à saída antecipada do trabalhador"
                      }
                  )
        ' DSR on absences and lateness together. When the split rows 9211 and 9212 are used, this
        ' row carries nothing for the same discount.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9210",
                       .Descricao = "DSR s/faltas e atrasos",
                       .Observacao = "Desconto correspondente ao Descanso Semanal Remunerado - DSR, calculado sobre faltas e atrasos do trabalhador"
                      }
                  )
        ' DSR on absences only. It pairs with 9212 and is an alternative to 9210.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9211",
                       .Descricao = "DSR sobre faltas",
                       .Observacao = "Desconto correspondente ao Descanso Semanal Remunerado - DSR, calculado sobre faltas do trabalhador"
                      }
                  )
        ' DSR on lateness only. It pairs with 9211 and is an alternative to 9210.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9212",
                       .Descricao = "DSR sobre atrasos",
                       .Observacao = "Desconto correspondente ao Descanso Semanal Remunerado - DSR, calculado sobre atrasos do trabalhador"
                      }
                  )
        ' The note covers alimony on monthly salary, 13th, PLR and vacation. Other court-ordered
        ' retentions go to 9218, which excludes alimony.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9213",
                       .Descricao = "Pensão alimentícia",
                       .Observacao = "Desconto correspondente a pensão alimentícia sobre o salário mensal, 13° salário, PLR e férias"
                      }
                  )
        ' Discount of the 13th advance paid under 5504. 9200 excludes the first instalment of the
        ' 13th, so this is the only discount row for it.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9214",
                       .Descricao = "13° salário - Desconto de adiantamento",
                       .Observacao = "Desconto de antecipação do 13° salário"
                      }
                  )
        ' Covers the worker's share of transport cost or a benefit granted above the due value.
        ' The benefit itself is 1810 or 1811.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9216",
                       .Descricao = "Desconto de vale-transporte",
                       .Observacao = "Desconto do vale-transporte referente a participação do trabalhador no custo ou em virtude de concessão do benefício em valor maior"
                      }
                  )
        ' Contributions to other entities and funds, owed by some categories of individual
        ' contributors. 9222 excludes these, so they stay here.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9217",
                       .Descricao = "Contribuição a Outras Entidades e Fundos",
                       .Observacao = "Desconto relativo a contribuições destinadas a outras entidades e fundos (Terceiros), como por exemplo, Sest, Senat, etc., devidas por algumas categorias de contribuintes individuais"
                      }
                  )
        ' Court-ordered retentions other than alimony, which goes to 9213. Court-ordered lawyer
        ' fees have their own row, 9293.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9218",
                       .Descricao = "Retenções judiciais",
                       .Observacao = "Desconto relativo a retenções de verbas devidas a trabalhadores por ordem judicial, exceto pensão alimentícia"
                      }
                  )
        ' The worker's share in a collective corporate plan. Any other plan type goes to 9912,
        ' whose note names this code.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9219",
                       .Descricao = "Desconto de assistência médica ou odontológica - Plano coletivo empresarial",
                       .Observacao = "Desconto referente à participação do trabalhador no custo de assistência médica ou odontológica de plano coletivo empresarial."
                      }
                  )
        ' Offsets vacation days of the current month paid in the previous month, or a vacation
        ' advance under 1015. The abono part uses 9226.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9221",
                       .Descricao = "Desconto de férias",
                       .Observacao = "Valor correspondente a remuneração (dias) de férias do mês corrente pago no mês anterior ou adiantamento de férias"
                      }
                  )
        ' Other taxes, fees and contributions, excluding income tax 9203, social security 9201 and
        ' the third-party contributions 9217.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9222",
                       .Descricao = "Desconto de outros impostos e contribuições",
                       .Observacao = "Desconto de outros impostos, taxas e contribuições, exceto Imposto de Renda Retido na Fonte, contribuição previdenciária e contribuições destinadas a outras entidades e fundos (Terceiros)"
                      }
                  )
        ' This Observacao is word for word the same as the one for 9250. Also, the Descricao of
        ' 1405 and 9911 differ only in letter case. Neither text field is a unique key, so only
        ' Codigo identifies a row, and a case-insensitive lookup by Descricao would match two
        ' rows.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9223",
                       .Descricao = "Previdência complementar - Parte do empregado",
                       .Observacao = "Desconto referente a participação do trabalhador no custo ou em virtude de concessão do benefício em valor maior"
                      }
                  )
        ' The worker's share in an individual programmed retirement fund, distinct from the
        ' supplementary pension plans of 9223 and 9225.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9224",
                       .Descricao = "FAPI - Parte do empregado",
                       .Observacao = "Desconto referente a participação do trabalhador no custo de Fundo de Aposentadoria Programada Individual - FAPI, ou em virtude de concessão do benefício em valor maior"
                      }
                  )
        ' Supplementary pension for public servants. Employees use 9223 for the same kind of
        ' discount.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9225",
                       .Descricao = "Previdência complementar - Parte do servidor",
                       .Observacao = "Desconto referente a participação do trabalhador no custeio de Plano de Previdência Complementar do Servidor Público"
                      }
                  )
        ' Offsets the vacation abono paid in the previous month or advanced. The remuneration part
        ' is 9221.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9226",
                       .Descricao = "Desconto de férias - Abono",
                       .Observacao = "Desconto correspondente ao abono de férias pago no mês anterior ou adiantamento de férias"
                      }
                  )
        ' The note ties this contribution to one day of work. A day's pay of 100.00 gives a
        ' discount of 100.00.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9230",
                       .Descricao = "Contribuição sindical laboral",
                       .Observacao = "Valor correspondente ao desconto da contribuição laboral correspondente a um dia de trabalho a título de contribuição sindical"
                      }
                  )
        ' Monthly membership fee of the union, one of four union rows, 9230 to 9233, each with its
        ' own purpose.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9231",
                       .Descricao = "Contribuição sindical - Associativa",
                       .Observacao = "Valor correspondente ao desconto referente a mensalidade sindical do trabalhador"
                      }
                  )
        ' Contribution to fund the union's assistance activities, kept apart from the membership
        ' fee in 9231.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9232",
                       .Descricao = "Contribuição sindical - Assistencial",
                       .Observacao = "Valor correspondente ao desconto da contribuição destinada ao custeio das atividades assistenciais do sindicato"
                      }
                  )
        ' Contribution to fund the confederative system, the last of the union rows.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9233",
                       .Descricao = "Contribuição sindical - Confederativa",
                       .Observacao = "Valor correspondente ao desconto da contribuição destinada ao custeio do sistema confederativo"
                      }
                  )
        ' Discount for food given in money, used for both 1799 and 1800 because it does not split
        ' by nature.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9240",
                       .Descricao = "Alimentação concedida em pecúnia - Desconto",
                       .Observacao = "Desconto referente à alimentação concedida sob a forma de pecúnia"
                      }
                  )
        ' The worker's share for ticket or card food linked to PAT, matching 1806.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9241",
                       .Descricao = "Alimentação em ticket ou cartão, vinculada ao PAT - Desconto",
                       .Observacao = "Desconto referente à participação do trabalhador no custo de alimentação concedida sob a forma de ticket ou cartão, por empresa vinculada ao Programa de Alimentação do Trabalhador - PAT"
                      }
                  )
        ' Not linked to PAT, matching 1807.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9242",
                       .Descricao = "Alimentação em ticket ou cartão, não vinculada ao PAT - Desconto",
                       .Observacao = "Desconto referente à participação do trabalhador no custo de alimentação concedida sob a forma de ticket ou cartão, por empresa não vinculada ao PAT"
                      }
                  )
        ' Basket or meal linked to PAT, matching 1808.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9243",
                       .Descricao = "Cesta básica ou refeição, vinculada ao PAT - Desconto",
                       .Observacao = "Desconto referente à participação do trabalhador no custo de alimentação concedida sob a forma de cesta básica ou refeição, por empresa vinculada ao PAT"
                      }
                  )
        ' Basket or meal not linked to PAT, matching 1809.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9244",
                       .Descricao = "Cesta básica ou refeição, não vinculada ao PAT - Desconto",
                       .Observacao = "Desconto referente à participação do trabalhador no custo de alimentação concedida sob a forma de cesta básica ou refeição, por empresa não vinculada ao PAT"
                      }
                  )
        ' The worker's share of life insurance. The premium the company pays as a benefit is the
        ' informative 9910.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9250",
                       .Descricao = "Seguro de vida - Desconto",
                       .Observacao = "Desconto referente a participação do trabalhador no custo ou em virtude de concessão do benefício em valor maior"
                      }
                  )
        ' 9253 is for eConsignado loans collected through the FGTS guide, 9254 for other consigned
        ' loans passed to a financial institution, and 9255 for the employer's own loans. The loan
        ' itself, when paid out, is 2901.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9253",
                       .Descricao = "Empréstimos eConsignado - Desconto",
                       .Observacao = "Desconto de trabalhadores a título de empréstimos na modalidade eConsignado para repasse à instituição financeira consignatária recolhido em guia do FGTS conforme legislação específica"
                      }
                  )
        ' Consigned loans passed to a financial institution other than through the FGTS guide,
        ' which is 9253.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9254",
                       .Descricao = "Empréstimos consignados - Desconto",
                       .Observacao = "Desconto de trabalhadores a título de empréstimos consignados, para repasse a instituição financeira consignatária"
                      }
                  )
        ' Loans made by the employer, recovering what was paid out under 2901.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9255",
                       .Descricao = "Empréstimos do empregador - Desconto",
                       .Observacao = "Desconto de trabalhadores a título de empréstimos efetuados pelo empregador ao trabalhador"
                      }
                  )
        ' Purchases from partner companies with no immediate payment, later discounted from
        ' payroll, such as pharmacies or supermarkets.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9258",
                       .Descricao = "Convênios",
                       .Observacao = "Desconto relativos a convênios diversos com empresas para fornecimento de produtos ou serviços ao empregado, sem pagamento imediato, mas com posterior desconto em folha de pagamento como farmácias, supermercados, etc."
                      }
                  )
        ' Amortisation of FIES student financing, passed on to the consignee institution.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9260",
                       .Descricao = "FIES - Desconto",
                       .Observacao = "Desconto referente à amortização de financiamento do Fundo de Financiamento Estudantil (FIES), para repasse à instituição consignatária"
                      }
                  )
        ' Damage caused by the worker. Cash differences covered in advance belong to the earning
        ' 1225.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9270",
                       .Descricao = "Danos e prejuízos causados pelo trabalhador",
                       .Observacao = "Desconto do trabalhador para reparar danos e prejuízos por ele causados"
                      }
                  )
        ' The part above the constitutional pay ceiling. With an assumed ceiling of 40,000.00 and
        ' total pay of 45,000.00, 5,000.00 is deducted here.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9291",
                       .Descricao = "Abate-teto",
                       .Observacao = "Valor deduzido da remuneração total do segurado que supere o teto remuneratório constitucional"
                      }
                  )
        ' Repayment to the public treasury or a penalty, deducted from pay.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9292",
                       .Descricao = "Ressarcimento ao erário",
                       .Observacao = "Valor deduzido da remuneração para pagamento de ressarcimento ou de penalidade"
                      }
                  )
        ' Court-ordered fees for a lawyer or law office, kept apart from the general court
        ' retentions in 9218.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9293",
                       .Descricao = "Honorários advocatícios",
                       .Observacao = "Valor descontado do trabalhador por determinação judicial a ser pago ao advogado/escritório de advocacia"
                      }
                  )
        ' Deduction from the pay of the person who leaves the pension, under the cited
        ' constitutional amendment.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9294",
                       .Descricao = "Redutor EC 41/03",
                       .Observacao = "Valor descontado da remuneração do instituidor da pensão (Emenda Constitucional 41/2003)"
                      }
                  )
        ' Fallback for the 92xx deductions. A discount matched by any specific 92xx row should use
        ' that row.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9299",
                       .Descricao = "Outros descontos",
                       .Observacao = "Outros descontos não previstos nos demais itens"
                      }
                  )

        ' From here on the rows hold totals and informative values. The notes of 9905, 9911 and
        ' 9939 state that they are neither earnings nor deductions, and 9901 to 9904 are totals of
        ' bases built from other items. Adding these amounts to pay totals would count values
        ' twice.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9901",
                       .Descricao = "Base de cálculo da contribuição previdenciária",
                       .Observacao = "Valor total da base de cálculo da contribuição previdenciária"
                      }
                  )
        ' Monthly FGTS base total. The termination base is 9904.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9902",
                       .Descricao = "Total da base de cálculo do FGTS",
                       .Observacao = "Valor total da base de cálculo do FGTS"
                      }
                  )
        ' Income tax base total. The exempt portion for taxpayers aged 65 or over is the separate
        ' row 9938.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9903",
                       .Descricao = "Total da base de cálculo do IRRF",
                       .Observacao = "Valor total da base de cálculo do Imposto de Renda Retido na Fonte"
                      }
                  )
        ' The FGTS base for termination is kept apart from the monthly base in 9902.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9904",
                       .Descricao = "Total da base de cálculo do FGTS rescisório",
                       .Observacao = "Valor total da base de cálculo do FGTS rescisório"
                      }
                  )
        ' The pay the worker would have received while away for compulsory military service,
        ' recorded as information only.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9905",
                       .Descricao = "Serviço militar",
                       .Observacao = "Valor não relativo a vencimento ou desconto, relativo à remuneração a que teria direito, se em atividade, o trabalhador afastado do trabalho para prestação do serviço militar obrigatório"
                      }
                  )
        ' Pay received abroad by an expatriate, on which social security, income tax or FGTS
        ' applies.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9906",
                       .Descricao = "Remuneração no exterior",
                       .Observacao = "Remuneração recebida no exterior por trabalhador expatriado sobre a qual incida contribuição previdenciária e/ou IRRF e/ou FGTS"
                      }
                  )
        ' The total covers the normal, supplementary and contribution-top-up parts of the
        ' employer's RPPS contribution together.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9907",
                       .Descricao = "Total da contribuição da previdenciária patronal - RPPS",
                       .Observacao = "Valor total da contribuição previdenciária patronal para o RPPS (normal, suplementar e aportes)"
                      }
                  )
        ' FGTS deposit value, which is distinct from the base totals in 9902 and 9904.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9908",
                       .Descricao = "FGTS - Depósito",
                       .Observacao = "Valor do depósito do FGTS"
                      }
                  )
        ' Group life premium paid to an insurer as a worker benefit. The worker's share discount
        ' is 9250.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9910",
                       .Descricao = "Seguros",
                       .Observacao = "Valor relativo a prêmio de seguro de vida em grupo pago a empresa de seguros como benefício do trabalhador"
                      }
                  )
        ' Assistance given through the company's own or contracted service, recorded as
        ' information only. Money paid directly to the worker is 1405.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9911",
                       .Descricao = "Assistência Médica",
                       .Observacao = "Valor não relativo a vencimento ou desconto, relativo à assistência prestada por serviço médico ou odontológico, próprio da empresa ou por ela conveniado, como benefício ao trabalhador"
                      }
                  )
        ' This note names code 9219 inside its text. Renumbering or rewording 9219 means editing
        ' this Observacao as well, or the two rows stop agreeing. 9219 covers collective corporate
        ' plans and 9912 covers every other kind of plan, so one discount fits only one of them.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9912",
                       .Descricao = "Desconto de assistência médica ou odontológica - Plano diferente de coletivo empresarial",
                       .Observacao = "Desconto referente aos custos de assistência médica ou odontológica, quando não se tratar de plano de saúde coletivo empresarial (código [9219])"
                      }
                  )
        ' These two codes mirror 4050 and 4051 and are chosen by who pays. Only one pair should
        ' carry a given month of maternity pay.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9930",
                       .Descricao = "Salário-maternidade pago pela Previdência Social",
                       .Observacao = "Valor correspondente à remuneração mensal do(a) trabalhador(a) durante a licença maternidade, quando paga pela Previdência Social (RGPS ou pela Unidade Gestora do RPPS)"
                      }
                  )
        ' The 13th during maternity leave paid by Previdência Social, matching 4051 for the
        ' employer case.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9931",
                       .Descricao = "Salário-maternidade pago pela Previdência Social - 13° salário",
                       .Observacao = "Valor correspondente ao 13° salário do(a) trabalhador(a) durante a licença maternidade, quando pago pela Previdência Social (RGPS ou pela Unidade Gestora do RPPS)"
                      }
                  )
        ' 9932 records the FGTS base during leave caused by a work accident, while 9933 records a
        ' benefit paid by the RPPS.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9932",
                       .Descricao = "Auxílio-doença acidentário",
                       .Observacao = "Valor relativo a base de cálculo do FGTS referente a afastamento decorrente de acidente de trabalho"
                      }
                  )
        ' A benefit paid by an RPPS. The employer's complement of sickness pay is 4010.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9933",
                       .Descricao = "Auxílio-doença",
                       .Observacao = "Valor de benefício previdenciário pago por Regime Próprio de Previdência Social"
                      }
                  )
        ' Only the exempt portion is reported here, and only for taxpayers aged 65 or more. At 64
        ' this code does not apply.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9938",
                       .Descricao = "Isenção IRRF - 65 anos",
                       .Observacao = "Valor da parcela isenta dos rendimentos de aposentadoria e pensão, transferência para a reserva remunerada ou reforma, pagos por órgão público de previdência oficial ou por entidade de previdência complementar, no caso de contribuinte com idade igual ou superior a 65 anos"
                      }
                  )
        ' Amounts that are neither earnings nor deductions but count in the FGTS, social security
        ' or income tax base.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9939",
                       .Descricao = "Outros valores tributáveis",
                       .Observacao = "Valor não relativo a vencimento ou desconto mas considerado como base de cálculo do FGTS, e/ou da contribuição previdenciária e/ou do Imposto de Renda Retido na Fonte inclusive suas deduções e isenções"
                      }
                  )

        ' Fallback for informative values and the last row added. A new code above 9989 goes after
        ' this row to keep the ascending order.
        tabela.Add(
                  New DTOTabela() With {
                       .TipoTabela = tipoDeTabela,
                       .Codigo = "9989",
                       .Descricao = "Outros valores informativos",
                       .Observacao = "Outros valores informativos, que não sejam vencimentos nem descontos"
                      }
                  )
        ' The returned List is typed as IList, so callers can change it. Because it is built per
        ' call, those changes stay with that caller, and row order matches the order of the Add
        ' calls above.
        Return tabela
    End Function

End Class
