' Builds fixed reference tables as lists of DTOTabela rows. Each row is stamped with the numeric
' code of its table type, so rows from different tables can still be told apart when they are
' mixed. Every method starts from a new list, reads its table-type code from a fresh
' EnumTabelaReferencia, appends the rows in a set order and returns the list. The absence-reason
' rows take their codes and descriptions from the properties of an EnMotivoAfastamento instance,
' while the training and harmful-agent rows are string literals written here. No state is kept
' between calls, so the methods can be called in any order and any number of times.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio.Dto

Partial Public Class TabelasDeReferencia

    ''' <summary>
    ''' Returns the 30 absence-reason rows in the order they are added below. The list is rebuilt on
    ''' each call, so a caller that sorts, filters or adds to the result does not change what the
    ''' next call returns. Each row's Codigo and Descricao are copied from one EnMotivoAfastamento
    ''' property, so editing a code or text there changes this table without touching this method.
    ''' </summary>
    Public Function MotivoAfastamento() As IList(Of DTOTabela)

        ' A new list is made on every call and handed to the caller as IList, so the caller owns
        ' it and may change it freely.
        Dim motivos As New List(Of DTOTabela)()
        ' One instance serves all rows; each Add below reads a Codigo and Descricao pair from a
        ' different property of it, so both values of a row always come from the same property.
        Dim afastamento = New EnMotivoAfastamento()

        ' The same table-type code is stored on every row of this table. CInt in each Add converts
        ' it to Integer for TipoTabela. If Codigo held a non-numeric string or a value outside the
        ' Integer range, CInt would throw at run time and no list would be returned.
        Dim tipo = New EnumTabelaReferencia().MotivosAfastamento.Codigo

        ' The order of these Add calls is the order callers receive. To add a reason, add the
        ' property on EnMotivoAfastamento and one Add line here, and keep TipoTabela set from tipo
        ' so the row is recognised as part of this table.
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.AcidenteDoencaTrabalhoESocial.Codigo, .Descricao = afastamento.AcidenteDoencaTrabalhoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.AcidenteDoencaESocial.Codigo, .Descricao = afastamento.AcidenteDoencaESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaServidorPublicoSemRemuneracaoESocial.Codigo, .Descricao = afastamento.LicencaServidorPublicoSemRemuneracaoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.AposentadoriaInvalidezESocial.Codigo, .Descricao = afastamento.AposentadoriaInvalidezESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaAcompanhamentoESocial.Codigo, .Descricao = afastamento.LicencaAcompanhamentoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaServidorPublicoComRemuneracaoESocial.Codigo, .Descricao = afastamento.LicencaServidorPublicoComRemuneracaoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.CarcereESocial.Codigo, .Descricao = afastamento.CarcereESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.CargoEletivoCeletistaESocial.Codigo, .Descricao = afastamento.CargoEletivoCeletistaESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.CargoEletivoServidorPublicoESocial.Codigo, .Descricao = afastamento.CargoEletivoServidorPublicoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.FeriasESocial.Codigo, .Descricao = afastamento.FeriasESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaRemuneradaESocial.Codigo, .Descricao = afastamento.LicencaRemuneradaESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeProrrogacao60DiasESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeProrrogacao60DiasESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeAbortoNaoCriminosoESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeAbortoNaoCriminosoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeDecorreteAdocaoESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeDecorreteAdocaoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaNaoRemuneradaESocial.Codigo, .Descricao = afastamento.LicencaNaoRemuneradaESocial.Descricao})
        ' Nothing here checks for repeated codes. If two properties returned the same Codigo, both
        ' rows would appear, and a lookup by code would find whichever row the caller's search
        ' reaches first.
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.MandatoEleitoralESocial.Codigo, .Descricao = afastamento.MandatoEleitoralESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.MandatoSindicalESocial.Codigo, .Descricao = afastamento.MandatoSindicalESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.MulherVitimaViolenciaESocial.Codigo, .Descricao = afastamento.MulherVitimaViolenciaESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.SuspensaoContratoESocial.Codigo, .Descricao = afastamento.SuspensaoContratoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.ServicoMilitarESocial.Codigo, .Descricao = afastamento.ServicoMilitarESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.ServidorPublicoEmDisponibilidadeESocial.Codigo, .Descricao = afastamento.ServidorPublicoEmDisponibilidadeESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.InatividadeTrabalhadorAvulsoESocial.Codigo, .Descricao = afastamento.InatividadeTrabalhadorAvulsoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.AfastamentoTemporarioCargoComissionadoESocial.Codigo, .Descricao = afastamento.AfastamentoTemporarioCargoComissionadoESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.SuspensaoContratoArt17MP1116ESocial.Codigo, .Descricao = afastamento.SuspensaoContratoArt17MP1116ESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.SuspensaoContratoArt19MP1116ESocial.Codigo, .Descricao = afastamento.SuspensaoContratoArt19MP1116ESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.LicencaMaternidadeProrrog60DiasZikaESocial.Codigo, .Descricao = afastamento.LicencaMaternidadeProrrog60DiasZikaESocial.Descricao})
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.SuspensaoContratoAcaoTrabalhistaESocial.Codigo, .Descricao = afastamento.SuspensaoContratoAcaoTrabalhistaESocial.Descricao})
        ' This is the last absence row. Any property getter that throws in this sequence stops the
        ' method, and the caller gets the exception instead of a shorter list.
        motivos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = afastamento.SuspensaoContratoFaltaGraveESocial.Codigo, .Descricao = afastamento.SuspensaoContratoFaltaGraveESocial.Descricao})

        ' Every Add above is unconditional, so a completed call always returns exactly 30 rows.
        Return motivos

    End Function

    ''' <summary>
    ''' Returns a two-row training table, built fresh on each call. Unlike MotivoAfastamento, the
    ''' codes and descriptions are literals in this method, so they change only by editing this
    ''' code.
    ''' </summary>
    Public Function TreinamentosCapacitacao() As IList(Of DTOTabela)

        Dim treinamentos As New List(Of DTOTabela)()
        ' The table-type code is read from a new EnumTabelaReferencia, as in the other methods.
        ' This value is what separates these rows from other tables' rows when lists are combined.
        Dim tipo = New EnumTabelaReferencia().TreinamentosCapacitacao.Codigo

        ' Codigo is kept as a string, so a caller comparing it with a number must convert it
        ' first. As strings, "1006" sorts before "1207", which matches the order of the Add calls.
        treinamentos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "1006", .Descricao = "Autorização para trabalhar em instalações elétricas"})
        ' Both rows get the same TipoTabela, because tipo is read once before either Add.
        treinamentos.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "1207", .Descricao = "Operação e realização de intervenções em máquinas"})

        Return treinamentos

    End Function

    ''' <summary>
    ''' Returns the 91 harmful-agent and activity rows, built fresh on each call from string
    ''' literals and added in ascending code order.
    ''' </summary>
    Public Function AgentesNocivosEAtividades() As IList(Of DTOTabela)

        Dim agentes As New List(Of DTOTabela)()
        ' The table-type code for this table is applied to all 91 rows through CInt, with the same
        ' run-time conversion rule as in MotivoAfastamento.
        Dim tipo = New EnumTabelaReferencia().AgentesNocivosEAtividades.Codigo

        ' Codes follow a dotted pattern of two digits, two digits and three digits with zero
        ' padding, so string order matches numeric order. For example, "01.19.009" sorts below
        ' "01.19.010" because at the first differing character '0' is less than '1'.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.01.001", .Descricao = "Arsênio e seus compostos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.02.001", .Descricao = "Asbestos (ou amianto)"})
        ' The first two groups, here 01.03, are shared by several rows, such as 01.03.001 and
        ' 01.03.002, so only the full string identifies a single row.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.03.001", .Descricao = "Benzeno e seus compostos tóxicos (exceto os abaixo especificados, que constam expressamente no Anexo IV do Decreto 3.048/1999)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.03.002", .Descricao = "Estireno (vinilbenzeno)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.04.001", .Descricao = "Berílio e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.05.001", .Descricao = "Bromo e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.06.001", .Descricao = "Cádmio e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.07.001", .Descricao = "Carvão mineral e seus derivados"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.08.001", .Descricao = "Chumbo e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.001", .Descricao = "Cloro e seus compostos tóxicos (exceto os abaixo especificados, que constam expressamente no Anexo IV do Decreto 3.048/1999)"})
        ' Descriptions can contain characters outside ASCII, such as the registered sign and the
        ' typographic apostrophe here, so any output encoding must carry them intact.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.002", .Descricao = "Metileno-ortocloroanilina, MOCA® (4,4’-metileno-bis-(2-cloroanilina), MBOCA®)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.003", .Descricao = "Bis (cloro metil) éter, clorometileter, (éter bis (clorometílico) ou éter metílico de clorometila), bisclorometil"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.004", .Descricao = "Biscloroetileter (éter dicloroetílico)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.005", .Descricao = "Clorambucil (cloroambucil)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.09.006", .Descricao = "Cloropreno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.10.001", .Descricao = "Cromo e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.11.001", .Descricao = "Dissulfeto de carbono"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.12.001", .Descricao = "Fósforo e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.13.001", .Descricao = "Iodo"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.14.001", .Descricao = "Manganês e seus compostos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.15.001", .Descricao = "Mercúrio e seus compostos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.16.001", .Descricao = "Níquel e seus compostos tóxicos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.17.001", .Descricao = "Petróleo, xisto betuminoso, gás natural e seus derivados"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.18.001", .Descricao = "Sílica livre"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.001", .Descricao = "Butadieno-estireno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.002", .Descricao = "Acrilonitrila"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.003", .Descricao = "1-3-butadieno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.004", .Descricao = "Mercaptanos (tióis)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.005", .Descricao = "n-hexano"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.006", .Descricao = "Diisocianato de tolueno (TDI)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.007", .Descricao = "Aminas aromáticas"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.008", .Descricao = "Aminobifenila (4-aminodifenil)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.009", .Descricao = "Auramina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.010", .Descricao = "Azatioprina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.011", .Descricao = "1-4-butanodiol"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.012", .Descricao = "Dimetanosulfonato (MIRELAN)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.013", .Descricao = "Ciclofosfamida"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.014", .Descricao = "Dietiletil-bestrol"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.015", .Descricao = "Acronitrila"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.016", .Descricao = "Nitronaftilamina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.017", .Descricao = "4-dimetil-aminoazobenzeno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.018", .Descricao = "Benzopireno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.019", .Descricao = "Beta-pbiscloromeropiolactona (beta-propiolactona)"})
        ' The third group within 01.19 is not contiguous: no row has 01.19.020, 01.19.024 or
        ' 01.19.037. Code must therefore find rows by their full Codigo rather than by position or
        ' by counting up from 001.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.021", .Descricao = "Dianizidina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.022", .Descricao = "Dietilsulfato"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.023", .Descricao = "Dimetilsulfato"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.025", .Descricao = "Etilenotiureia"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.026", .Descricao = "Fenacetina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.027", .Descricao = "Iodeto de metila"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.028", .Descricao = "Etilnitrosureia"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.029", .Descricao = "Nitrosamina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.030", .Descricao = "Ortotoluidina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.031", .Descricao = "Oximetalona (oxime-talona)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.032", .Descricao = "Procarbazina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.033", .Descricao = "Propanosultona"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.034", .Descricao = "Óxido de etileno"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.035", .Descricao = "Estilbenzeno (etilbenzeno)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.036", .Descricao = "Creosoto"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.038", .Descricao = "Benzidina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.039", .Descricao = "Betanaftilamina"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.040", .Descricao = "1-cloro-2,4-nitrodifenil"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "01.19.041", .Descricao = "3-poxipro-pano"})
        ' From here the first group changes to 02. Rows with the same leading five characters form
        ' one block, so a prefix such as "02.01" selects all 18 rows from 02.01.001 to 02.01.018.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.001", .Descricao = "Ruído"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.002", .Descricao = "Vibrações localizadas (mão-braço)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.003", .Descricao = "Vibração de corpo inteiro (aceleração resultante de exposição normalizada - aren)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.004", .Descricao = "Vibração de corpo inteiro (Valor da Dose de Vibração Resultante - VDVR)"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.005", .Descricao = "Trabalhos com perfuratrizes e marteletes pneumáticos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.006", .Descricao = "Radiações ionizantes"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.007", .Descricao = "Extração e beneficiamento de minerais radioativos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.008", .Descricao = "Atividades em minerações com exposição ao radônio"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.009", .Descricao = "Realização de manutenção e supervisão em unidades de extração, tratamento e beneficiamento de minerais radioativos com exposição às radiações ionizantes"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.010", .Descricao = "Operações com reatores nucleares ou com fontes radioativas"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.011", .Descricao = "Trabalhos realizados com exposição aos raios Alfa, Beta, Gama e X, aos nêutrons e às substâncias radioativas para fins industriais, terapêuticos e diagnósticos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.012", .Descricao = "Fabricação e manipulação de produtos radioativos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.013", .Descricao = "Pesquisas e estudos com radiações ionizantes em laboratórios"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.014", .Descricao = "Trabalhos com exposição ao calor acima dos limites de tolerância estabelecidos na NR-15, da Portaria 3.214/1978"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.015", .Descricao = "Pressão atmosférica anormal"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.016", .Descricao = "Trabalhos em caixões ou câmaras hiperbáricas"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.017", .Descricao = "Trabalhos em tubulões ou túneis sob ar comprimido"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "02.01.018", .Descricao = "Operações de mergulho com o uso de escafandros ou outros equipamentos"})
        ' The 03 block holds seven rows, 03.01.001 to 03.01.007, all sharing the prefix "03.01".
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.001", .Descricao = "Trabalhos em estabelecimentos de saúde com contato com pacientes portadores de doenças infectocontagiosas ou com manuseio de materiais contaminados"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.002", .Descricao = "Trabalhos com animais infectados para tratamento ou para o preparo de soro, vacinas e outros produtos"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.003", .Descricao = "Trabalhos em laboratórios de autópsia, de anatomia e anátomo-histologia"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.004", .Descricao = "Trabalho de exumação de corpos e manipulação de resíduos de animais deteriorados"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.005", .Descricao = "Trabalhos em galerias, fossas e tranques de esgoto"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.006", .Descricao = "Esvaziamento de biodigestores"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "03.01.007", .Descricao = "Coleta e industrialização do lixo"})
        ' The 04 block has only two rows; like the others, it appears in ascending order, so the
        ' list stays sorted without a separate sort step.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "04.01.001", .Descricao = "Mineração subterrânea cujas atividades sejam exercidas afastadas das frentes de produção"})
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "04.01.002", .Descricao = "Trabalhos em atividades permanentes no subsolo de minerações subterrâneas em frente de produção"})
        ' This row stands alone under the 05 prefix. Its description is longer than most, so any
        ' display with a fixed width should allow for long texts.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "05.01.001", .Descricao = "Agentes nocivos não constantes no Anexo IV do Decreto 3.048/1999 e incluídos por força de decisão judicial ou administrativa"})
        ' This row has the highest code and so always comes last. Its description marks the
        ' absence of an agent, yet it is returned with the others, so a caller that wants only
        ' agent rows must drop it by its code.
        agentes.Add(New DTOTabela With {.TipoTabela = CInt(tipo), .Codigo = "09.01.001", .Descricao = "Ausência de agente nocivo ou de atividades previstas no Anexo IV do Decreto 3.048/1999"})

        ' No entry above is conditional, so every completed call returns the same 91 rows in the
        ' same order.
        Return agentes

    End Function

End Class
