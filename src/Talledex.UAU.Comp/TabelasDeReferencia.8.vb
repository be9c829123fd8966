' Supplies the street and address type reference table as an in-memory list of DTOTabela rows,
' each pairing a short code with its Portuguese description. TipoLogradouro reads the table's
' identifier from a fresh EnumTabelaReferencia, then builds and appends one object per row in a
' hand-written order and hands the list back. The rows live only inside the method body, so calls
' share no state and callers need no set-up or call order. Lookups against the result have to
' compare whole codes, spaces and hyphen included, because several codes differ only by those
' characters.
Imports System.Security.Cryptography
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.Comp.EnumTabelaReferencia
Imports Talledex.UAU.Comp.ISQL
Imports Talledex.UAU.Infra
Imports UAUDAL = Talledex.UAU.DAL

Partial Public Class TabelasDeReferencia


#Region " TabelasProgama "

    'Tabelas de Referencia -------------| TabelasProgama ----------------------

#Region "Listar Tabelas de Referencia "

#Region "Tabela 032 - TipoLogradouro "


    ''' <summary>
    ''' Builds the fixed table of street and address types as code and description pairs. Each
    ''' call returns a new list of 181 rows, never empty and never Nothing. Nothing is read from
    ''' a database or cached, so changing the table means editing the lines below.
    ''' </summary>
    Public Function TipoLogradouro() As IList(Of DTOTabela)
        ' A new list per call means a caller that sorts, filters or removes items does not
        ' change what the next caller receives.
        Dim lista As New List(Of DTOTabela)
        ' This value is read once and stamped on every row, so all rows share one TipoTabela.
        ' A list that mixes DTOTabela rows from several reference tables can still be split by
        ' table. A new EnumTabelaReferencia is built on every call.
        Dim tipoTabela = New EnumTabelaReferencia().TipoLogradouro.Codigo


        ' One variable is reused, but each line assigns a new DTOTabela before Add. No two
        ' list entries are the same object, so changing one row never changes another.
        Dim pTab As DTOTabela



        ' Rows come back in the order written here, which is close to but not strictly sorted
        ' by code. "A V" comes after "ATL", yet "R I" comes before "RAM", and "V-E" sits
        ' between "VD" and "VER". A caller that needs a defined order has to sort the list
        ' itself.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "A", .Descricao = "Área"} : lista.Add(pTab)
        ' "A", "AC", "ACA" and "ACL" each extend the code before them, so a lookup that tests
        ' StartsWith("A") or StartsWith("AC") returns several rows at once; only an exact match on
        ' Codigo selects a single entry.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AC", .Descricao = "Acesso"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ACA", .Descricao = "Acampamento"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ACL", .Descricao = "Acesso Local"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AD", .Descricao = "Adro"} : lista.Add(pTab)
        ' Every code in the table is upper-case, so under a case-sensitive comparison an input
        ' such as "ae" matches nothing; a caller that takes typed codes has to bring them to upper
        ' case before comparing.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AE", .Descricao = "Área Especial"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AER", .Descricao = "Aeroporto"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AL", .Descricao = "Alameda"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ALD", .Descricao = "Aldeia"} : lista.Add(pTab)
        ' "AMD" and "AME" differ only in the last letter, Direita against Esquerda. "AVM" further
        ' down holds the plain Avenida Marginal, so the two sides and the undirected form are
        ' three separate rows.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AMD", .Descricao = "Avenida Marginal Direita"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AME", .Descricao = "Avenida Marginal Esquerda"} : lista.Add(pTab)
        ' "AN" Anel Viário and "ROA" Rodo Anel both name a ring road under unrelated codes, and
        ' the table keeps them as two distinct kinds.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AN", .Descricao = "Anel Viário"} : lista.Add(pTab)
        ' "ANT" reads Antiga Estrada while "ETA" reads Estrada Antiga. The same words appear in
        ' reverse order under two codes, so a search on description text finds only the row whose
        ' word order it matches.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ANT", .Descricao = "Antiga Estrada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ART", .Descricao = "Artéria"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AT", .Descricao = "Alto"} : lista.Add(pTab)
        ' "ATL" is followed by the spaced code "A V". In an ordinal sort a space (0x20) ranks
        ' below every letter, so sorting the list moves "A V" up to just after "A" and ahead of
        ' "AC".
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ATL", .Descricao = "Atalho"} : lista.Add(pTab)
        ' This code has a space inside it, and trimming the ends leaves it unchanged.
        ' Stripping inner spaces would turn it into "AV", which is already Avenida.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "A V", .Descricao = "Área Verde"} : lista.Add(pTab)
        ' "AV" and "A V" differ only by the space, so any comparison has to keep spaces to
        ' tell Avenida from Área Verde.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AV", .Descricao = "Avenida"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AVC", .Descricao = "Avenida Contorno"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AVM", .Descricao = "Avenida Marginal"} : lista.Add(pTab)
        ' Codes follow no single spelling rule. Avenida Velha is "AVV", Rua Velha is "R V" with a
        ' space, Travessa Velha is "TVV" and Estrada Velha is "ESV", so a code cannot be built
        ' from its description and has to be looked up here.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "AVV", .Descricao = "Avenida Velha"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BAL", .Descricao = "Balneário"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BC", .Descricao = "Beco"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BCO", .Descricao = "Buraco"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BEL", .Descricao = "Belvedere"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BL", .Descricao = "Bloco"} : lista.Add(pTab)
        ' "BLO" stands for Balão, not for a form of Bloco, which is "BL", or Blocos, which is
        ' "BLS". Guessing the meaning from the letters picks the wrong row.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BLO", .Descricao = "Balão"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BLS", .Descricao = "Blocos"} : lista.Add(pTab)
        ' "BLV" Bulevar and "BVD" Boulevard are two rows for two spellings of one word. A search
        ' on either spelling returns only its own row.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BLV", .Descricao = "Bulevar"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BSQ", .Descricao = "Bosque"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BVD", .Descricao = "Boulevard"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "BX", .Descricao = "Baixa"} : lista.Add(pTab)
        ' "C" is one of six single-letter codes, along with A, O, Q, R and V. A field or check
        ' that demands at least two characters would reject all six.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "C", .Descricao = "Cais"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CAL", .Descricao = "Calçada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CAM", .Descricao = "Caminho"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CAN", .Descricao = "Canal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CH", .Descricao = "Chácara"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CHA", .Descricao = "Chapadão"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CIC", .Descricao = "Ciclovia"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CIR", .Descricao = "Circular"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CJ", .Descricao = "Conjunto"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CJM", .Descricao = "Conjunto Mutirão"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CMP", .Descricao = "Complexo Viário"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "COL", .Descricao = "Colônia"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "COM", .Descricao = "Comunidade"} : lista.Add(pTab)
        ' This is the only four-character code; every other code has one to three characters.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "COND", .Descricao = "Condomínio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "COR", .Descricao = "Corredor"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CPO", .Descricao = "Campo"} : lista.Add(pTab)
        ' Many descriptions carry accents and cedillas, such as Córrego here or Calçada above.
        ' Passing them through an encoding that lacks those characters alters the text, and a
        ' description read back then no longer equals the one in this list.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CRG", .Descricao = "Córrego"} : lista.Add(pTab)
        ' "CTN" holds Contorno on its own, while Avenida Contorno is "AVC". A street saved under
        ' one of these codes is not found by filtering on the other.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "CTN", .Descricao = "Contorno"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "DSC", .Descricao = "Descida"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "DSV", .Descricao = "Desvio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "DT", .Descricao = "Distrito"} : lista.Add(pTab)
        ' "EB" Entre Bloco and "EQ" Entre Quadra share their first word but only the letter E of
        ' their codes, so grouping rows by code letters does not group them by description.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EB", .Descricao = "Entre Bloco"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EIM", .Descricao = "Estrada Intermunicipal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ENS", .Descricao = "Enseada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ENT", .Descricao = "Entrada Particular"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EQ", .Descricao = "Entre Quadra"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESC", .Descricao = "Escada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESD", .Descricao = "Escadaria"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESE", .Descricao = "Estrada Estadual"} : lista.Add(pTab)
        ' "ESI" maps to Estrada Vicinal even though its last letter matches no word of that
        ' description. The description has to come from the row, not from reading the code.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESI", .Descricao = "Estrada Vicinal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESL", .Descricao = "Estrada de Ligação"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESM", .Descricao = "Estrada Municipal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESP", .Descricao = "Esplanada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESS", .Descricao = "Estrada de Servidão"} : lista.Add(pTab)
        ' "EST" is the plain Estrada. ESE, ESL, ESM, ESS and ESV are other kinds of road with the
        ' same ES prefix, but ESC, ESD and ESP also start with ES and are Escada, Escadaria and
        ' Esplanada. A prefix therefore does not tell whether a row is a road.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EST", .Descricao = "Estrada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ESV", .Descricao = "Estrada Velha"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETA", .Descricao = "Estrada Antiga"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETC", .Descricao = "Estação"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETD", .Descricao = "Estádio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETN", .Descricao = "Estância"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETP", .Descricao = "Estrada Particular"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ETT", .Descricao = "Estacionamento"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EVA", .Descricao = "Evangélica"} : lista.Add(pTab)
        ' "EVD" Elevada and "VEV" Via Elevado near the end use related words but are separate rows
        ' with unrelated codes.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EVD", .Descricao = "Elevada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "EX", .Descricao = "Eixo Industrial"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FAV", .Descricao = "Favela"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FAZ", .Descricao = "Fazenda"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FER", .Descricao = "Ferrovia"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FNT", .Descricao = "Fonte"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FRA", .Descricao = "Feira"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "FTE", .Descricao = "Forte"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "GAL", .Descricao = "Galeria"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "GJA", .Descricao = "Granja"} : lista.Add(pTab)
        ' "HAB" Núcleo Habitacional sits among the H codes, while "NUC" Núcleo and "NUR" Núcleo
        ' Rural sit under N. The order follows the codes, so a list shown as written is not
        ' alphabetical by Descricao.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "HAB", .Descricao = "Núcleo Habitacional"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "IA", .Descricao = "Ilha"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "IGP", .Descricao = "Igarapé"} : lista.Add(pTab)
        ' "IND" (Indeterminado) and "O" (Outros) are the catch-all rows. No row has an empty
        ' code.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "IND", .Descricao = "Indeterminado"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "IOA", .Descricao = "Ilhota"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "JD", .Descricao = "Jardim"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "JDE", .Descricao = "Jardinete"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LD", .Descricao = "Ladeira"} : lista.Add(pTab)
        ' "LGA" Lagoa and "LGO" Lago differ by one letter, and both are valid rows, so a mistyped
        ' code silently selects the other one instead of failing.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LGA", .Descricao = "Lagoa"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LGO", .Descricao = "Lago"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LOT", .Descricao = "Loteamento"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LRG", .Descricao = "Largo"} : lista.Add(pTab)
        ' "LT" Lote and "LOT" Loteamento take different letters from the same root, so here the
        ' longer code is not the shorter one plus a suffix.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "LT", .Descricao = "Lote"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MER", .Descricao = "Mercado"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MNA", .Descricao = "Marina"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MOD", .Descricao = "Modulo"} : lista.Add(pTab)
        ' "MRG" carries the description Projeção, while Margem is stored under "RPR". The letters
        ' of a code are no reliable hint of its description, so any text shown to a user has to
        ' come from Descricao.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MRG", .Descricao = "Projeção"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MRO", .Descricao = "Morro"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "MTE", .Descricao = "Monte"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "NUC", .Descricao = "Núcleo"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "NUR", .Descricao = "Núcleo Rural"} : lista.Add(pTab)
        ' This is one of the single-character codes. A prefix match on "O" would also hit
        ' "OUT", and "R" or "V" would match many rows, so codes have to be compared whole.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "O", .Descricao = "Outros"} : lista.Add(pTab)
        ' "OUT" is Outeiro, not a short form of Outros, which uses the single letter "O" just
        ' above.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "OUT", .Descricao = "Outeiro"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PAR", .Descricao = "Paralela"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PAS", .Descricao = "Passeio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PAT", .Descricao = "Pátio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PC", .Descricao = "Praça"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PCE", .Descricao = "Praça de Esportes"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PDA", .Descricao = "Parada"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PDO", .Descricao = "Paradouro"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PNT", .Descricao = "Ponta"} : lista.Add(pTab)
        ' "PR" Praia is a prefix of "PRL", "PRM", "PRQ" and "PRR", and the last three are all
        ' parks. Parque itself is "PRQ", not "PR".
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PR", .Descricao = "Praia"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PRL", .Descricao = "Prolongamento"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PRM", .Descricao = "Parque Municipal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PRQ", .Descricao = "Parque"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PRR", .Descricao = "Parque Residencial"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PSA", .Descricao = "Passarela"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PSG", .Descricao = "Passagem"} : lista.Add(pTab)
        ' "PSP" Passagem de Pedestre, "RPE" Rua de Pedestre and "VPE" Via de Pedestre are three
        ' separate rows for pedestrian ways, each tied to its own code.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PSP", .Descricao = "Passagem de Pedestre"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PSS", .Descricao = "Passagem Subterrânea"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PTE", .Descricao = "Ponte"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "PTO", .Descricao = "Porto"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "Q", .Descricao = "Quadra"} : lista.Add(pTab)
        ' "QTA" Quinta and "QTS" Quintas keep singular and plural as two rows, as "BL" and "BLS"
        ' do for Bloco and Blocos.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "QTA", .Descricao = "Quinta"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "QTS", .Descricao = "Quintas"} : lista.Add(pTab)
        ' "R" is followed by four spaced codes, "R I", "R L", "R P" and "R V". They come
        ' before "RAM" because a space sorts below letters in an ordinal comparison.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "R", .Descricao = "Rua"} : lista.Add(pTab)
        ' Stripping the space gives "RI", which no other row uses, but it would no longer
        ' match the stored code.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "R I", .Descricao = "Rua Integração"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "R L", .Descricao = "Rua de Ligação"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "R P", .Descricao = "Rua Particular"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "R V", .Descricao = "Rua Velha"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RAM", .Descricao = "Ramal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RCR", .Descricao = "Recreio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "REC", .Descricao = "Recanto"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RER", .Descricao = "Retiro"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RES", .Descricao = "Residencial"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RET", .Descricao = "Reta"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RLA", .Descricao = "Ruela"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RMP", .Descricao = "Rampa"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ROA", .Descricao = "Rodo Anel"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ROD", .Descricao = "Rodovia"} : lista.Add(pTab)
        ' "ROT" Rotula and "RTT" Rotatória are separate rows with close meanings. Neither code is
        ' an abbreviation of the other.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ROT", .Descricao = "Rotula"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RPE", .Descricao = "Rua de Pedestre"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RPR", .Descricao = "Margem"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RTN", .Descricao = "Retorno"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "RTT", .Descricao = "Rotatória"} : lista.Add(pTab)
        ' "SEG" Segunda Avenida starts its description with Segunda, so a filter on descriptions
        ' that begin with "Avenida" misses this row even though the AV rows share the word.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "SEG", .Descricao = "Segunda Avenida"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "SIT", .Descricao = "Sitio"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "SRV", .Descricao = "Servidão"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ST", .Descricao = "Setor"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "SUB", .Descricao = "Subida"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TCH", .Descricao = "Trincheira"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TER", .Descricao = "Terminal"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TRT", .Descricao = "Trecho"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TRV", .Descricao = "Trevo"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TUN", .Descricao = "Túnel"} : lista.Add(pTab)
        ' "TV" Travessa heads "TVP" and "TVV", while "TRV" Trevo and "TRT" Trecho just above start
        ' with TR and are unrelated to it.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TV", .Descricao = "Travessa"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TVP", .Descricao = "Travessa Particular"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "TVV", .Descricao = "Travessa Velha"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "UNI", .Descricao = "Unidade"} : lista.Add(pTab)
        ' "V" is followed by two spaced codes, "V C" and "V L". The same rule applies: compare
        ' the whole code, including spaces.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "V", .Descricao = "Via"} : lista.Add(pTab)
        ' Stripping the space here gives "VC", which no row uses, so such a lookup finds nothing.
        ' "V L" is different, because without its space it becomes "VL", which is Vila.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "V C", .Descricao = "Via Coletora"} : lista.Add(pTab)
        ' Removing the space would make this "VL", which is already Vila.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "V L", .Descricao = "Via Local"} : lista.Add(pTab)
        ' "VAC" Via de Acesso is a separate row from "AC" Acesso. A search for descriptions that
        ' contain "Acesso" returns three rows: this one, "AC" and "ACL" Acesso Local.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VAC", .Descricao = "Via de Acesso"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VAL", .Descricao = "Vala"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VCO", .Descricao = "Via Costeira"} : lista.Add(pTab)
        ' An ordinal sort places "V-E" after "V L" and before "VAC". The hyphen (0x2D) ranks above
        ' a space (0x20) but below any letter, whereas the written order puts it after "VD".
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VD", .Descricao = "Viaduto"} : lista.Add(pTab)
        ' This is the only code with a hyphen. A check that accepts only letters and spaces
        ' would reject it.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "V-E", .Descricao = "Via Expressa"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VER", .Descricao = "Vereda"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VEV", .Descricao = "Via Elevado"} : lista.Add(pTab)
        ' "VL" must stay distinct from "V L" (Via Local); the two differ only by the inner
        ' space.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VL", .Descricao = "Vila"} : lista.Add(pTab)
        ' "VLA" Viela, "VLE" Vale and "VLT" Via Litorânea all begin with "VL", the code of Vila,
        ' so a prefix test on "VL" returns four rows.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VLA", .Descricao = "Viela"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VLE", .Descricao = "Vale"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VLT", .Descricao = "Via Litorânea"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VPE", .Descricao = "Via de Pedestre"} : lista.Add(pTab)
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "VRT", .Descricao = "Variante"} : lista.Add(pTab)
        ' "ZIG" is the last row appended before the list is returned. No two rows share a code, so
        ' building a dictionary keyed by Codigo from the result, for example with ToDictionary,
        ' raises no duplicate-key error. Any added row has to keep the codes unique for that to
        ' stay true.
        pTab = New DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "ZIG", .Descricao = "Zigue-Zague"} : lista.Add(pTab)
        ' The list is returned through IList but is a plain writable List. A caller can add or
        ' remove rows, which changes only that caller's own copy.
        Return lista
    End Function

#End Region

#End Region

#End Region

End Class
