' Builds a fixed reference table of accident-agent entries in memory, each a DTOTabela with a
' shared TipoTabela code, a nine-character Codigo and a Portuguese Descricao. The one function
' creates a new List, reads the table-type code once from a fresh EnumTabelaReferencia, stamps
' that value onto every entry, and appends entries in ascending Codigo order before returning the
' list as IList. No state survives between calls and nothing is read from outside, so each caller
' gets an independent list. Entries fall into runs sharing a code prefix, and many runs are named
' both by an inline heading comment and by a suffix at the end of each Descricao.
Partial Public Class TabelasDeReferencia

#Region " AGENTE CAUSADOR DO ACIDENTE DE TRABALHO - CAT "

    ''' <summary>
    ''' Takes no parameters and does no filtering, so a caller who needs one code or a subset must
    ''' search or filter the returned list. The body only allocates objects and adds them, so it
    ''' never returns Nothing and never returns an empty list. The first element is the "302010200"
    ''' entry and the last is the "355016800" entry, because that is the order of the Add calls.
    ''' </summary>
    Public Function AgentesCausadoresDoAcidenteDeTrabalho() As IList(Of DTOTabela)
        ' A concrete List keeps insertion order under Add. The same instance is returned typed as
        ' IList, so a caller can still add, remove or reorder entries. Those changes affect only
        ' the list from that call, because every call builds a new one.
        Dim lstTabelas As New List(Of DTOTabela)

        ' Read once and reused for every entry, so all DTOTabela values built below carry the same
        ' TipoTabela. Changing which property is read here re-tags the whole table at once. A new
        ' EnumTabelaReferencia is created only to reach this property. The variable's type is
        ' inferred from whatever Codigo returns.
        Dim tipoTabela = New EnumTabelaReferencia().AgenteCausadorCAT.Codigo

        ' Entries are added in strictly ascending Codigo order. Every code is nine digits long, so
        ' text order and numeric order agree, and the returned list is already sorted by code. A
        ' new entry should go at its sorted position to keep that true. Because the order is
        ' strict, no code appears twice. Codes are stored as strings, so no numeric parsing or
        ' overflow is involved.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010200", .Descricao = "Rua e estrada - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010250", .Descricao = "Calçada ou caminho para pedestre - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010300", .Descricao = "Piso de edifício - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010350", .Descricao = "Escada permanente cujos degraus permitem apoio integral do pé, degrau - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010400", .Descricao = "Rampa - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010450", .Descricao = "Passarela ou plataforma permanentes - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010500", .Descricao = "Piso de mina - superfície utilizada para sustentar pessoas"})
        ' In this run the codes step by 50, from "302010200" through "302010650". The run then
        ' jumps to "302010900" for its NIC entry. The codes in between are simply absent, so a
        ' lookup for one of them, for example "302010750", finds nothing in this list.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010550", .Descricao = "Chão - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010600", .Descricao = "Piso de andaime e plataforma desmontável - superfície utilizada para sustentar pessoas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010650", .Descricao = "Piso de veiculo - superfície utilizada para sustentar pessoas"})
        ' Unlike its neighbours, this description lacks the " - superfície utilizada para
        ' sustentar pessoas" suffix. Any grouping that relies on that suffix will leave this entry
        ' out of the group, even though its code sits inside the same "30201" prefix run.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010700", .Descricao = "Telhado"})
        ' Here, as in several later runs, the last entry of a prefix run has a code ending in
        ' "900" and a Descricao ending in ", NIC". Not every run follows this pattern: the
        ' "305068", "354" and "355" entries have no such closing entry.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302010900", .Descricao = "Superfície de sustentação, NIC - superfície utilizada para sustentar pessoas"})

        ' This NIC entry has no siblings under the "302030" prefix and no heading comment. It is
        ' still an ordinary entry, selectable like any other.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302030900", .Descricao = "Escada móvel ou fixada, NIC"})

        'Edifício ou Estrutura
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050100", .Descricao = "Edifício - edifício ou estrutura"})
        ' The " - edifício ou estrutura" suffix repeats the heading comment. A consumer that shows
        ' only Descricao still sees the group this entry belongs to.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050200", .Descricao = "Depósito fixo (tanque, silo, paiol, etc.) - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050300", .Descricao = "Cais, doca - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050400", .Descricao = "Dique, barragem - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050500", .Descricao = "Ponte, viaduto - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050600", .Descricao = "Arquibancada, estádio - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050700", .Descricao = "Andaime, plataforma - edifício ou estrutura"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050800", .Descricao = "Torre, poste - edifício ou estrutura"})
        ' The text of this catch-all excludes floors, supporting surfaces and circulation areas,
        ' which points those cases back to the "30201" run added earlier. No code enforces that
        ' split. It exists only in the description, for whoever picks an entry.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302050900", .Descricao = "Edifício ou estrutura (exceto piso, superfície de sustentação ou área de circulação), NIC"})

        'Escavação, fosso, túnel, Galeria
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302070100", .Descricao = "Escavação (para edifício, estrada, etc.)"})
        ' This run steps by 200 ("302070100", "302070300", "302070500", "302070700") and its
        ' descriptions have no group suffix. A consumer that infers the group from the suffix
        ' cannot do so for these entries.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302070300", .Descricao = "Canal, fosso"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302070500", .Descricao = "Poço, entrada, galeria, etc. de mina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302070700", .Descricao = "Túnel"})
        ' Closes the "30207" run. The next entry, "302090000", is the broad catch-all for every
        ' "302" surface and structure, and it sorts after all the narrower "302" codes.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302070900", .Descricao = "Escavação, fosso, túnel, NIC"})

        'Superfície e Estrutura, NIC
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "302090000", .Descricao = "Superfície e estrutura, NIC"})

        'Ferramenta manual sem força motriz
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010040", .Descricao = "Martelo, malho, marreta - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010080", .Descricao = "Machadinha, enxó - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010120", .Descricao = "Faca, facão - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010160", .Descricao = "Tesoura, tesourão - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010200", .Descricao = "Formão, cinzel - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010240", .Descricao = "Serra, serrote - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010280", .Descricao = "Alicate, torques, tenaz - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010320", .Descricao = "Plaina - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010360", .Descricao = "Lima, grosa - ferramenta manual sem força motriz"})
        ' Tool names recur across groups. "Talhadeira" appears here in the manual-tool run and
        ' again as "303015100" in the powered-tool run. Only Codigo identifies an entry uniquely,
        ' not Descricao.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010400", .Descricao = "Punção, ponteiro, vazador, talhadeira - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010440", .Descricao = "Pua, trado, verruma, máquina de furar manual - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010480", .Descricao = "Chave de parafuso - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010520", .Descricao = "chave de porca ou de abertura regulável, chave de boca - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010560", .Descricao = "Alavanca, pé-de-cabra - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010600", .Descricao = "Corda, cabo, corrente - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010640", .Descricao = "Machado - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010680", .Descricao = "Enxada, enxadão, sacho - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010720", .Descricao = "Pá, cavadeira - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010760", .Descricao = "Picareta - ferramenta manual sem força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010800", .Descricao = "Garfo, ancinho, forcado - ferramenta manual sem força motriz"})
        ' The manual-tool run steps by 40, from "303010040" through "303010800", then ends with
        ' this "900" entry. The next run starts at "303015050", so no code between "303010901" and
        ' "303015049" exists in the list.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303010900", .Descricao = "Ferramenta manual sem força motriz, NIC"})

        'Ferramenta portátil com força motriz ou aquecimento
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015050", .Descricao = "Martelete, socador - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015100", .Descricao = "Talhadeira - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015150", .Descricao = "Cortadeira, guilhotina - ferramenta portátil com força motriz ou aquecimento"})
        ' "Serra" leads three descriptions under three codes: "303010240" for the manual tool,
        ' this one for the portable powered tool, and "303020040" for the machine. A text search
        ' for "Serra" returns all three, and only the suffix or the code tells them apart.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015200", .Descricao = "Serra - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015250", .Descricao = "Punção, ponteiro, vazador - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015300", .Descricao = "Perfuratriz - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015350", .Descricao = "Rebitadeira - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015400", .Descricao = "Máquina de aparafusar - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015450", .Descricao = "Esmeril - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015500", .Descricao = "Politriz, enceradeira - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015550", .Descricao = "Ferro de passar - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015600", .Descricao = "Ferramenta de soldagem - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015650", .Descricao = "Maçarico - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015700", .Descricao = "Ferramenta acionada por explosivo - ferramenta portátil com força motriz ou aquecimento"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015750", .Descricao = "Jato de areia - ferramenta portátil com força motriz ou aquecimento"})
        ' Closes the powered-tool run, which steps by 50 from "303015050" to "303015750" before
        ' jumping to "900".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303015900", .Descricao = "Ferramenta portátil com força motriz ou aquecimento, NIC"})

        'Máquina
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020040", .Descricao = "Serra - máquina"})
        ' The machine run steps by 40, the same spacing as the manual-tool run, starting from
        ' "303020040".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020080", .Descricao = "Tesoura, guilhotina, máquina de cortar - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020120", .Descricao = "Laminadora, calandra - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020160", .Descricao = "Furadeira, broqueadeira, torno, fresa - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020200", .Descricao = "Prensa - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020240", .Descricao = "Plaina, tupia - máquina"})
        ' This entry and several below it in the run ("303020480" to "303020760") state the
        ' machine kind directly instead of ending with " - máquina". They still belong to the
        ' "30302" prefix by code.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020280", .Descricao = "Máquina de fundir, de forjar, de soldar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020320", .Descricao = "Britador, moinho - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020360", .Descricao = "Misturador, batedeira, agitador - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020400", .Descricao = "Peneira mecânica, máquina separadora - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020440", .Descricao = "Politriz, lixadora, esmeril - máquina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020480", .Descricao = "Máquina de terraplenagem e construção de estrada"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020520", .Descricao = "Máquina de mineração e perfuração (de túnel, poço, etc.)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020560", .Descricao = "Máquina agrícola"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020600", .Descricao = "Máquina têxtil"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020640", .Descricao = "Máquina de costurar e de pespontar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020680", .Descricao = "Máquina de imprimir"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020720", .Descricao = "Máquina de escritório"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020760", .Descricao = "Máquina de embalar ou empacotar"})
        ' Closes the machine run. Any machine not covered by a more specific entry maps to this
        ' code.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303020900", .Descricao = "Máquina, NIC"})

        'Transportador
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303025300", .Descricao = "Transportador por gravidade"})
        ' The conveyor run has three entries, "303025300", "303025600" and "303025900", spaced by
        ' 300. Their descriptions have no group suffix.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303025600", .Descricao = "Transportador com força motriz"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303025900", .Descricao = "Transportador, NIC"})

        'Equipamento de Guindar
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030050", .Descricao = "Guindaste - equipamento de guindar"})
        ' The lifting-equipment run steps by 50 from "303030050" through "303030500", then jumps
        ' to its NIC at "303030900".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030100", .Descricao = "Ponte rolante - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030150", .Descricao = "Elevador - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030200", .Descricao = "Elevador de caçamba para mineração - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030250", .Descricao = "Pá mecânica, draga - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030300", .Descricao = "Talha - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030350", .Descricao = "Pau de carga - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030400", .Descricao = "Macaco (mecânico, hidráulico, pneumático) - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030450", .Descricao = "Guincho pneumático - equipamento de guindar"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030500", .Descricao = "Guincho elétrico - equipamento de guindar"})
        ' Closes the lifting run. Equipment listed elsewhere, such as a lift or a crane, keeps its
        ' specific code above. This code is for the remainder.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303030900", .Descricao = "Equipamento de guindar, NIC"})

        'Dispositivo de Transmissão de Energia Mecânica
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035300", .Descricao = "Correia - dispositivo de transmissão de energia mecânica"})
        ' The mechanical-transmission run steps by 100 from "303035300" through "303035700". Its
        ' "Corrente, corda, cabo" entry shares words with the manual-tool entry "303010600", so a
        ' text lookup on those words matches both.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035400", .Descricao = "Corrente, corda, cabo - dispositivo de transmissão de energia mecânica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035500", .Descricao = "Tambor, polia, roldana - dispositivo de transmissão de energia mecânica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035600", .Descricao = "Embreagem de fricção - dispositivo de transmissão de energia mecânica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035700", .Descricao = "Engrenagem - dispositivo de transmissão de energia mecânica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303035900", .Descricao = "Dispositivo de transmissão de energia mecânica, NIC"})

        'Equipamento Elétrico
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040100", .Descricao = "Gerador - equipamento elétrico"})
        ' The electrical run mostly steps by 100, but "303040750" sits between "303040700" and
        ' "303040800". This shows the codes are not evenly spaced and must not be computed from a
        ' position or step.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040200", .Descricao = "Condutor - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040300", .Descricao = "Transformador, conversor - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040400", .Descricao = "Painel de controle, barramento, chave, interruptor, disjuntor, fusível - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040500", .Descricao = "Reostato, dispositivo de partida e aparelho de controle, capacitor, retificador, bateria de acumuladores - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040600", .Descricao = "Motor elétrico - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040700", .Descricao = "Equipamento magnético - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040750", .Descricao = "Equipamento eletrolítico - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040800", .Descricao = "Equipamento de aquecimento elétrico - equipamento elétrico"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303040900", .Descricao = "Equipamento elétrico, NIC"})

        'Motor, Bomba, Turbina
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303045200", .Descricao = "Motor (combustão interna, vapor)"})
        ' The "303045" run uses steps of 200, and its descriptions carry no suffix. The heading
        ' comment is the only local marker of the group.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303045400", .Descricao = "Bomba"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303045600", .Descricao = "Turbina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303045900", .Descricao = "Motor, bomba, turbina, NIC"})

        'Caldeira, Vaso sob Pressão
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303050200", .Descricao = "Caldeira"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303050400", .Descricao = "Vaso sob pressão (para líquido, gás ou vapor)"})
        ' This pressure-tube entry and the ceramic "Tubo, manilha" entry ("305048500") both start
        ' with "Tubo". Only the code separates a pressurised tube from a ceramic pipe.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303050600", .Descricao = "Tubo sob pressão (mangueira ou tubo para liquido, gás ou vapor)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303050900", .Descricao = "Caldeira, vaso sob pressão, NIC"})

        'Equipamento para Trabalho em Ambiente de Pressão Anormal
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303055200", .Descricao = "Caixão pneumático - equipamento para trabalho em ambiente de pressão anormal"})
        ' The abnormal-pressure run ("303055200", "303055400", "303055600", "303055900") overlaps
        ' in subject with the energy entry "354010300", which also names pneumatic caissons and
        ' diving. Both are offered, and choosing between them is left to the user.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303055400", .Descricao = "Escafandro - equipamento para trabalho em ambiente de pressão anormal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303055600", .Descricao = "Equipamento de mergulho - equipamento para trabalho em ambiente de pressão anormal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303055900", .Descricao = "Equipamento para trabalho em ambiente de pressão anormal, NIC"})

        'Equipamento de Aquecimento
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303060000", .Descricao = "Forno, estufa, retorta, aquecedor de ambiente, fogão, etc. (exceto quando a lesão principal for choque elétrico ou eletroplessão) - equipamento de aquecimento"})

        'Equipamento Emissor de Radiação não Ionizante
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303065000", .Descricao = "Equipamento emissor de radiação não ionizante"})
        ' "303065000" is added as a group-level entry before its own children. A caller may select
        ' either the whole group or a specific child. The same happens with "305048000",
        ' "305064000", "354000000" and "355016000" below.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303065300", .Descricao = "Equipamento de iluminação - equipamento emissor de radiação não ionizante"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303065600", .Descricao = "Arco elétrico - equipamento emissor de radiação não ionizante"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303065900", .Descricao = "Equipamento emissor de radiação não ionizante, NIC"})

        ' These two repeat the descriptions of "303065300" and "303065600" without the group
        ' suffix, under the "303066" prefix and with no heading. A text lookup for "Arco elétrico"
        ' matches two entries, while each Codigo still appears once.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303066300", .Descricao = "Equipamento de iluminação"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303066600", .Descricao = "Arco elétrico"})

        'Equipamento ou Substância Emissor de Radiação Ionizante
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303070200", .Descricao = "Equipamento de raios X - equipamento ou substância emissor de radiação ionizante"})
        ' The ionizing-radiation run steps by 200 and ends with its "900" NIC, like the "30305"
        ' pressure-vessel run above.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303070400", .Descricao = "Reator (inclui combustível e resíduo) - equipamento ou substância emissor de radiação ionizante"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303070600", .Descricao = "Fonte de radioisótopo - equipamento ou substância emissor de radiação ionizante"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303070900", .Descricao = "Equipamento ou substância emissor de radiação ionizante, NIC"})

        'Veículo
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075100", .Descricao = "Bicicleta"})
        ' The vehicle run steps by 50 from "303075100" through "303075800", and its descriptions
        ' have no group suffix. "Empilhadeira" and "Trator" live here, not under the lifting or
        ' machine runs.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075150", .Descricao = "Triciclo"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075200", .Descricao = "Motocicleta, motoneta"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075250", .Descricao = "Veículo rodoviário motorizado"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075300", .Descricao = "Veículo sobre trilho"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075350", .Descricao = "Veículo aquático"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075400", .Descricao = "Aeronave"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075450", .Descricao = "Empilhadeira"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075500", .Descricao = "Rebocador mecânico, mula mecânica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075550", .Descricao = "Carro de mão"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075600", .Descricao = "Trator"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075650", .Descricao = "Veículo de terraplenagem"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075700", .Descricao = "Veículo de tração animal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075750", .Descricao = "Veículo deslizante"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075800", .Descricao = "Veículo funicular (tração por cabo)"})
        ' Closes the vehicle run. The later entry "303075650" for earthmoving vehicles and the
        ' machine entry "303020480" for earthmoving machines are separate codes with related
        ' wording.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303075900", .Descricao = "Veículo, NIC"})

        ' Broad catch-all for the whole "303" block. It is placed after every narrower "303" code,
        ' so the list stays in ascending order.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "303090000", .Descricao = "Ferramenta, máquina, equipamento, veículo, NIC"})

        ' With no heading comment, this run opens the "305" block. Its descriptions name
        ' substances without a group suffix, and it steps by 50 until the jump to "305004900".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004100", .Descricao = "Composto metálico (de chumbo, mercúrio, zinco, cadmio, cromo, etc.)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004150", .Descricao = "Composto de arsênio"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004200", .Descricao = "Gás carbônico (dióxido de carbono, CO2)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004250", .Descricao = "Monóxido de carbono (CO)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004300", .Descricao = "Óxidos de Nitrogênio (vapores nitrosos)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004350", .Descricao = "Ácido"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004400", .Descricao = "Álcali"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004450", .Descricao = "Composto de fósforo"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004500", .Descricao = "Dissulfeto de carbono"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004550", .Descricao = "Cianeto ou composto de cianogênio"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004600", .Descricao = "Álcool"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004650", .Descricao = "Tetracloreto de carbono"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004700", .Descricao = "Composto orgânico halogenado (tricloretileno, percloretileno, cloreto de metilo, substâncias refrigerantes)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004750", .Descricao = "Composto aromático (benzol, toluol, xilol, anilina, etc.)"})
        ' Closes the chemical-substance run. "305090000" further down is the wider catch-all that
        ' also covers materials and products.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305004900", .Descricao = "Substância química, NIC"})

        ' Only two entries use the "305008" prefix: this one and its NIC. The description itself
        ' says when water should be chosen. No code here checks that rule, so it binds only
        ' whoever picks the entry.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305008500", .Descricao = "Água (usar quando o estado líquido contribuir preponderantemente para a ocorrência)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305008900", .Descricao = "Líquido, NIC"})

        ' A single entry with no siblings or heading. Its code, "305020000", ends in zeros like
        ' other one-entry groups.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305020000", .Descricao = "Partículas não identificadas"})

        'Produto Animal
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305024100", .Descricao = "Pele, crina, pelo, lã (em bruto) - produto animal"})
        ' The animal-product run steps by 200 from "305024100" and ends with "305024900".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305024300", .Descricao = "Pena - produto animal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305024500", .Descricao = "Couro cru ou curtido - produto animal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305024700", .Descricao = "Osso - produto animal"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305024900", .Descricao = "Produto animal, NIC"})

        'Produto de Madeira
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305028000", .Descricao = "Madeira (toro, madeira serrada, pranchão, poste, barrote, ripa e produto de madeira)"})

        'Produto de Mineração
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305032000", .Descricao = "Produto mineral metálico - produto de mineração em bruto ou beneficiado, como minério e concentrado de minério"})
        ' "305032000" and "305032500" share the "305032" prefix. The metal entry's own text
        ' excludes ore, which the preceding entry covers. The link between them lives only in the
        ' wording.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305032500", .Descricao = "Metal (inclui liga ferrosa e não ferrosa, tubo, placa, perfil, trilho, vergalhão, arame, porca, rebite, prego, etc., metal fundido, lingote e sucata de fundição, exceto minério)"})
        ' Non-metallic mining products take the next prefix, "305036". Nothing here derives a
        ' group from the code; the heading comment is the only grouping marker.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305036000", .Descricao = "Produto mineral não metálico - produto de mineração, escavação, desbarrancamento, etc., como detrito, argila, areia, cascalho, pedra, etc."})

        'Petróleo e Carvão
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040100", .Descricao = "Petróleo bruto, bruto reduzido"})
        ' The petroleum-and-coal run mostly steps by 50, then skips from "305040500" to
        ' "305040600". Codes in that gap, such as "305040550", are not in the list.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040150", .Descricao = "Asfalto, alcatrão, piche"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040200", .Descricao = "Óleo combustível"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040250", .Descricao = "Parafina, óleo lubrificante e de corte, graxas"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040300", .Descricao = "Gasóleo, óleo diesel"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040350", .Descricao = "Querosene"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040400", .Descricao = "Nafta e solvente de nafta (éter de petróleo, álcool mineral, solvente aromático, etc.)"})
        ' The gasoline entry's text points lead-dominated cases to another entry, presumably
        ' "305004100", the metal-compound entry that names lead. That redirection is not enforced
        ' anywhere in code.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040450", .Descricao = "Gasolina (exceto quando a ocorrência for causada preponderantemente por composto de chumbo)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040500", .Descricao = "Hidrocarboneto gasoso (inclui gás liquefeito, gás encanado de nafta, gás natural)"})
        ' Coal, coke and coal gas continue the same "305040" run as the petroleum entries, so a
        ' prefix filter on "305040" returns both fuel kinds together.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040600", .Descricao = "Carvão"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040650", .Descricao = "Coque"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040700", .Descricao = "Gás encanado de carvão"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305040900", .Descricao = "Produto de petróleo e de carvão, NIC"})

        'Vidraria
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305044000", .Descricao = "Vidraria, fibra de vidro, lâmina, etc., exceto frasco, garrafa"})

        'Cerâmica
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048000", .Descricao = "Cerâmica"})
        ' The ceramic children step by 100 from "305048300" to "305048700". The group-level
        ' "305048000" comes before them and the NIC "305048900" after.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048300", .Descricao = "Tijolo e telha - cerâmica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048400", .Descricao = "Louça de mesa e outros utensílios (de porcelana, barro, etc.) - cerâmica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048500", .Descricao = "Tubo, manilha - cerâmica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048600", .Descricao = "Revestimento cerâmico (azulejo, mosaico, etc.) - cerâmica"})
        ' Descriptions are stored exactly as typed, including accents. Matching on Descricao is
        ' exact text comparison, so a search has to use the same spelling.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048700", .Descricao = "Louca sanitária (pia, vaso sanitário, etc.) - cerâmica"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305048900", .Descricao = "Cerâmica, NIC"})

        'Têxteis
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305052000", .Descricao = "Têxteis (inclui fibras animais após o primeiro desengorduramento e limpeza, fibras vegetais e sintéticas (exceto vidro), fio, linha, tecido, passamanaria, feltro e produtos têxteis em geral)"})

        ' Plastic and paper are single entries with no heading comment and no children. Each code
        ' ends in "000".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305056000", .Descricao = "Plástico (inclui pó, folha, trefilado, barra, perfil, etc.; não inclui produto a ser usado na fabricação de plástico)"})

        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305060000", .Descricao = "Papel e pasta para papel"})


        'Produto Alimentício
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064000", .Descricao = "Produto alimentício (inclui carne, leite e derivados, legumes, frutas, cereais e derivados)"})
        ' These food children repeat parts of the group-level text in "305064000". A search on
        ' "leite" matches both the group entry and "305064400".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064300", .Descricao = "Carne e derivados"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064400", .Descricao = "Leite e derivados"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064500", .Descricao = "Legume, verdura e derivados"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064600", .Descricao = "Fruta e derivados"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064700", .Descricao = "Cereal e derivados"})
        ' Closes the food run. Its text notes that animal-origin food is included, which separates
        ' it from the animal-product run "305024".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305064900", .Descricao = "Produto alimentício (inclusive de origem animal), NIC"})

        'Medicamento
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305068300", .Descricao = "Medicamento em geral (exceto produto biológico)"})
        ' The medication run has only "305068300" and "305068600" and no "900" catch-all.
        ' Medication not fitting either has to fall back to a broader NIC such as "305090000".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305068600", .Descricao = "Produto biológico (soro, toxina, antitoxina, vacina, plasma) - medicamento"})

        ' Cleaning products and scrap are one-entry groups with codes ending in "000". They sit
        ' between medication and the "305" catch-all to keep ascending order.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305072000", .Descricao = "Produto de limpeza, sabão, detergente"})

        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305076000", .Descricao = "Sucata, entulho, resíduo"})

        ' Broad catch-all for the whole "305" block. It sorts after every other "305" code.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "305090000", .Descricao = "Substância química, material, produto, NIC"})

        ' The "306" block has four entries spaced by 20000 in the code, with "306090000" as its
        ' NIC. Several descriptions spell out inclusions and exclusions for the user to apply.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "306020000", .Descricao = "Animal vivo"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "306040000", .Descricao = "Vegetal - planta, árvore, em estado natural, não beneficiada (não inclui grão debulhado, fruto colhido, toro mesmo com galho)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "306060000", .Descricao = "Agente infeccioso ou parasitário (inclui bactéria, fungo, organismo parasitário, vírus, etc.; não inclui produto químico, preparado farmacêutico ou alimento)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "306090000", .Descricao = "Ser vivo, NIC"})

        'Mobiliário e Acessórios
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030100", .Descricao = "Cadeira banco - mobiliário e acessórios"})
        ' The first of two table entries: "307030200" excludes what "307030250" covers. Choosing
        ' between them depends on the user reading the exclusion, since both are plain entries.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030200", .Descricao = "Mesa, carteira, exceto mesa elástica desmontável - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030250", .Descricao = "Mesa elástica desmontável - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030300", .Descricao = "Balcão, bancada - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030400", .Descricao = "Arquivo, fichário, estante - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030500", .Descricao = "Tapete, forração de piso, capacho - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030600", .Descricao = "Luminária, globo, lâmpada - mobiliário e acessórios"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307030900", .Descricao = "Mobiliário e acessórios, NIC"})

        'Embalagem
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307040100", .Descricao = "Caixa, engradado, caixote - embalagem, recipiente (vazio ou cheio)"})
        ' The packaging run steps by 200. Bottles sit here, while glassware "305044000" excludes
        ' bottles in its own text. The two are cross-referenced only through wording.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307040300", .Descricao = "Frasco, garrafa - embalagem, recipiente (vazio ou cheio)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307040500", .Descricao = "Barril, barrica, barrilete, tambor - embalagem, recipiente (vazio ou cheio)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307040700", .Descricao = "Tanque, cilindro (transportáveis e não sob pressão) - embalagem, recipiente (vazio ou cheio)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307040900", .Descricao = "Embalagem, recipiente (vazio ou cheio), NIC"})

        ' Only the NIC exists under the "307050" prefix. No more specific clothing entry is
        ' offered.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307050900", .Descricao = "Vestuário, NIC"})

        ' The description says weather and solar-radiation causes belong under this code. That
        ' guidance is text only; nothing maps such causes here automatically.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "307070000", .Descricao = "Área ou ambiente de trabalho (o agente do acidente ocorrido em consequência de fenômeno atmosférico, meteoro, etc., assim como da ação da radiação solar, deverá ser incluído neste item)"})

        ' "309000000" is the global catch-all. "309500000" marks that no agent exists, so a caller
        ' must treat the two as different answers, not as blank and NIC.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "309000000", .Descricao = "Agente do acidente, NIC"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "309500000", .Descricao = "Agente do acidente inexistente"})

        'Energia
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354000000", .Descricao = "Energia"})
        ' The energy group has its group-level code "354000000" first, then children under several
        ' sub-prefixes ("35401", "35402", "35404", "35405"). Not every child ends in "000" or
        ' "900".
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354010300", .Descricao = "Pressão ambiente alta (trabalho em caixão pneumático, mergulho)"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354010600", .Descricao = "Pressão ambiente baixa (ar rarefeito)"})
        ' Noise and fire are one entry each under their own "354" sub-prefix, with no NIC
        ' alongside.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354020000", .Descricao = "Ruído"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354040000", .Descricao = "Fogo, chama, material incandescente ou quente, fumaça"})
        ' Ambient temperature is the only "354050" entry. Its text excludes hot objects, which
        ' "354040000" above covers.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "354050300", .Descricao = "Temperatura ambiente (não inclui a de objeto ou substância quente)"})

        'Aerodispersoides
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "355016000", .Descricao = "Aerodispersoides"})
        ' Like the energy group, this group lists its group-level code "355016000" first and then
        ' two children. It has no NIC, and "355016800" is the last entry in the list.
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "355016600", .Descricao = "Neblina"})
        lstTabelas.Add(New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "355016800", .Descricao = "Gás e vapor"})

        ' The filled list is returned as built, not wrapped read-only and not cached here. The
        ' next call rebuilds every DTOTabela, so entries from two calls are equal in content but
        ' are different objects.
        Return lstTabelas
    End Function

#End Region

End Class
