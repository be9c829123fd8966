' Fills the national service-tax code table with a fixed list of six-digit codes and their
' descriptions. It escapes the caller's login, builds a single multi-row INSERT that repeats that
' login on every row, and hands the text to the repository's ExecuteSql. The ListDictionary type
' imported here is used only to declare the parameter argument, which stays Nothing because every
' value is already inside the SQL text. The method keeps no state and relies on no earlier call,
' but each run adds the whole list again.
Imports System.Collections.Specialized

Partial Public Class GerReformaTributaria

  ''' <summary>
  ''' Loads the whole national service-tax code list into TabCodigoTributacaoNacional in one
  ''' INSERT statement. Every row is stamped with the server's current date and the given login.
  ''' The method does not check for rows that are already there. Running it again inserts the
  ''' whole list a second time, or fails as a whole if the table rejects a repeated code. A single
  ''' SQL Server statement either commits all its rows or none, so a failure never leaves part of
  ''' the list behind.
  ''' </summary>
  Public Sub InsereTabTribNac(ByVal usrLogin As String)
    ' This repository is only used at the end, as the object that runs the SQL text. Nothing
    ' else is read from it or set on it.
    Dim notasFiscais As New Repositorio.NotasFiscais
    ' Holds the complete statement. It is assigned once, in the single expression below, and is
    ' never changed before it is executed. Every row gives its values in the same order as the
    ' column list: code, description, the constant 0, the server date and the escaped login. The
    ' codes are quoted literals, so the leading zero in a code such as '010101' is part of the
    ' text that is sent.
    Dim strSQL As String
    ' The login is placed inside single-quoted SQL literals on every row, so each single quote
    ' in it is doubled first. A login of a'b becomes a''b, and the literal 'a''b' is stored as
    ' a'b. This has to happen before the statement is built. The concatenation below copies the
    ' value as it is at that moment, so escaping it later would not change the SQL.
    usrLogin = Replace(usrLogin, "'", "''")
    ' Every row ends with a closing parenthesis and a comma, except the last one ('990101'), which
    ' has no comma. A row added after it needs a comma on the row before it, or the statement will
    ' not parse. The descriptions sit inside single-quoted literals and currently contain no
    ' apostrophes. Any apostrophe added to a description must be doubled, as is done for the
    ' login. The text of '110501' ends with a space before its closing quote, so that space is
    ' stored with it. SQL Server accepts at most 1000 rows in one VALUES list, and this list is
    ' below that. The vbCrLf breaks only lay out the text, since SQL ignores line breaks between
    ' rows.
    strSQL = "INSERT INTO TabCodigoTributacaoNacional" & vbCrLf &
             "  (Codigo_tctn, Descr_tctn, AtInat_tctn, DataCad_tctn, UsrCad_tctn)" & vbCrLf &
             " VALUES" & vbCrLf &
             "('010101','Análise e desenvolvimento de sistemas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010201','Programação.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010301','Processamento de dados, textos, imagens, vídeos, páginas eletrônicas, aplicativos e sistemas de informação, entre outros formatos, e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010302','Armazenamento ou hospedagem de dados, textos, imagens, vídeos, páginas eletrônicas, aplicativos e sistemas de informação, entre outros formatos, e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010401','Elaboração de programas de computadores, inclusive de jogos eletrônicos, independentemente da arquitetura construtiva da máquina em que o programa será executado, incluindo tablets, smartphones e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010501','Licenciamento ou cessão de direito de uso de programas de computação.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010601','Assessoria e consultoria em informática.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010701','Suporte técnico em informática, inclusive instalação, configuração e manutenção de programas de computação e bancos de dados.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010801','Planejamento, confecção, manutenção e atualização de páginas eletrônicas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010901','Disponibilização, sem cessão definitiva, de conteúdos de áudio por meio da internet (exceto a distribuição de conteúdos pelas prestadoras de Serviço de Acesso Condicionado, de que trata a Lei nº 12.485, de 12 de setembro de 2011, sujeita ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('010902','Disponibilização, sem cessão definitiva, de conteúdos de vídeo, imagem e texto por meio da internet, respeitada a imunidade de livros, jornais e periódicos (exceto a distribuição de conteúdos pelas prestadoras de Serviço de Acesso Condicionado, de que trata a Lei nº 12.485, de 12 de setembro de 2011, sujeita ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('020101','Serviços de pesquisas e desenvolvimento de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030201','Cessão de direito de uso de marcas e de sinais de propaganda.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030301','Exploração de salões de festas, centro de convenções, stands e congêneres, para realização de eventos ou negócios de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030302','Exploração de escritórios virtuais e congêneres, para realização de eventos ou negócios de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030303','Exploração de quadras esportivas, estádios, ginásios, canchas e congêneres, para realização de eventos ou negócios de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030304','Exploração de auditórios, casas de espetáculos e congêneres, para realização de eventos ou negócios de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030305','Exploração de parques de diversões e congêneres, para realização de eventos ou negócios de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030401','Locação, sublocação, arrendamento, direito de passagem ou permissão de uso, compartilhado ou não, de ferrovia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030402','Locação, sublocação, arrendamento, direito de passagem ou permissão de uso, compartilhado ou não, de rodovia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030403','Locação, sublocação, arrendamento, direito de passagem ou permissão de uso, compartilhado ou não, de postes, cabos, dutos e condutos de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('030501','Cessão de andaimes, palcos, coberturas e outras estruturas de uso temporário.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040101','Medicina.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040102','Biomedicina.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040201','Análises clínicas e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040202','Patologia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040203','Eletricidade médica (eletroestimulação de nervos e musculos, cardioversão, etc) e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040204','Radioterapia, quimioterapia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040205','Ultra-sonografia, ressonância magnética, radiologia, tomografia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040301','Hospitais e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040302','Laboratórios e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040303','Clínicas, sanatórios, manicômios, casas de saúde, prontos-socorros, ambulatórios e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040401','Instrumentação cirúrgica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040501','Acupuntura.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040601','Enfermagem, inclusive serviços auxiliares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040701','Serviços farmacêuticos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040801','Terapia ocupacional.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040802','Fisioterapia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040803','Fonoaudiologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('040901','Terapias de qualquer espécie destinadas ao tratamento físico, orgânico e mental.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041001','Nutrição.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041101','Obstetrícia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041201','Odontologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041301','Ortóptica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041401','Próteses sob encomenda.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041501','Psicanálise.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041601','Psicologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041701','Casas de repouso e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041702','Casas de recuperação e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041703','Creches e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041704','Asilos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041801','Inseminação artificial, fertilização in vitro e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('041901','Bancos de sangue, leite, pele, olhos, óvulos, sêmen e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('042001','Coleta de sangue, leite, tecidos, sêmen, órgãos e materiais biológicos de qualquer espécie.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('042101','Unidade de atendimento, assistência ou tratamento móvel e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('042201','Planos de medicina de grupo ou individual e convênios para prestação de assistência médica, hospitalar, odontológica e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('042301','Outros planos de saúde que se cumpram através de serviços de terceiros contratados, credenciados, cooperados ou apenas pagos pelo operador do plano mediante indicação do beneficiário.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050101','Medicina veterinária', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050102','Zootecnia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050201','Hospitais e congêneres, na área veterinária.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050202','Clínicas, ambulatórios, prontos-socorros e congêneres, na área veterinária.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050301','Laboratórios de análise na área veterinária.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050401','Inseminação artificial, fertilização in vitro e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050501','Bancos de sangue e de órgãos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050601','Coleta de sangue, leite, tecidos, sêmen, órgãos e materiais biológicos de qualquer espécie.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050701','Unidade de atendimento, assistência ou tratamento móvel e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050801','Guarda, tratamento, amestramento, embelezamento, alojamento e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('050901','Planos de atendimento e assistência médico-veterinária.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060101','Barbearia, cabeleireiros, manicuros, pedicuros e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060201','Esteticistas, tratamento de pele, depilação e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060301','Banhos, duchas, sauna, massagens e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060401','Ginástica, dança, esportes, natação, artes marciais e demais atividades físicas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060501','Centros de emagrecimento, spa e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('060601','Aplicação de tatuagens, piercings e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070101','Engenharia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070102','Agronomia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070103','Agrimensura e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070104','Arquitetura, urbanismo e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070105','Geologia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070106','Paisagismo e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070201','Execução, por administração, de obras de construção civil, hidráulica ou elétrica e de outras obras semelhantes, inclusive sondagem, perfuração de poços, escavação, drenagem e irrigação, terraplanagem, pavimentação, concretagem e a instalação e montagem de produtos, peças e equipamentos (exceto o fornecimento de mercadorias produzidas pelo prestador de serviços fora do local da prestação dos serviços, que fica sujeito ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070202','Execução, por empreitada ou subempreitada, de obras de construção civil, hidráulica ou elétrica e de outras obras semelhantes, inclusive sondagem, perfuração de poços, escavação, drenagem e irrigação, terraplanagem, pavimentação, concretagem e a instalação e montagem de produtos, peças e equipamentos (exceto o fornecimento de mercadorias produzidas pelo prestador de serviços fora do local da prestação dos serviços, que fica sujeito ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070301','Elaboração de planos diretores, estudos de viabilidade, estudos organizacionais e outros, relacionados com obras e serviços de engenharia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070302','Elaboração de anteprojetos, projetos básicos e projetos executivos para trabalhos de engenharia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070401','Demolição.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070501','Reparação, conservação e reforma de edifícios e congêneres (exceto o fornecimento de mercadorias produzidas pelo prestador dos serviços, fora do local da prestação dos serviços, que fica sujeito ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070502','Reparação, conservação e reforma de estradas, pontes, portos e congêneres (exceto o fornecimento de mercadorias produzidas pelo prestador dos serviços, fora do local da prestação dos serviços, que fica sujeito ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070601','Colocação e instalação de tapetes, carpetes, cortinas e congêneres, com material fornecido pelo tomador do serviço.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070602','Colocação e instalação de assoalhos, revestimentos de parede, vidros, divisórias, placas de gesso e congêneres, com material fornecido pelo tomador do serviço.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070701','Recuperação, raspagem, polimento e lustração de pisos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070801','Calafetação.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070901','Varrição, coleta e remoção de lixo, rejeitos e outros resíduos quaisquer.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('070902','Incineração, tratamento, reciclagem, separação e destinação final de lixo, rejeitos e outros resíduos quaisquer.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071001','Limpeza, manutenção e conservação de vias e logradouros públicos, parques, jardins e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071002','Limpeza, manutenção e conservação de imóveis, chaminés, piscinas e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071101','Decoração.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071102','Jardinagem, inclusive corte e poda de árvores.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071201','Controle e tratamento de efluentes de qualquer natureza e de agentes físicos, químicos e biológicos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071301','Dedetização, desinfecção, desinsetização, imunização, higienização, desratização, pulverização e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071601','Florestamento, reflorestamento, semeadura, adubação, reparação de solo, plantio, silagem, colheita, corte e descascamento de árvores, silvicultura, exploração florestal e dos serviços congêneres indissociáveis da formação, manutenção e colheita de florestas, para quaisquer fins e por quaisquer meios.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071701','Escoramento, contenção de encostas e serviços congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071801','Limpeza e dragagem de rios, portos, canais, baías, lagos, lagoas, represas, açudes e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('071901','Acompanhamento e fiscalização da execução de obras de engenharia, arquitetura e urbanismo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('072001','Aerofotogrametria (inclusive interpretação), cartografia, mapeamento e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('072002','Levantamentos batimétricos, geográficos, geodésicos, geológicos, geofísicos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('072003','Levantamentos topográficos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('072101','Pesquisa, perfuração, cimentação, mergulho, perfilagem, concretação, testemunhagem, pescaria, estimulação e outros serviços relacionados com a exploração e explotação de petróleo, gás natural e de outros recursos minerais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('072201','Nucleação e bombardeamento de nuvens e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('080101','Ensino regular pré-escolar, fundamental e médio.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('080102','Ensino regular superior.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('080201','Instrução, treinamento, orientação pedagógica e educacional, avaliação de conhecimentos de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090101','Hospedagem em hotéis, hotelaria marítima e congêneres (o valor da alimentação e gorjeta, quando incluído no preço da diária, fica sujeito ao Imposto Sobre Serviços).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090102','Hospedagem em pensões, albergues, pousadas, hospedarias, ocupação por temporada com fornecimento de serviços e congêneres (o valor da alimentação e gorjeta, quando incluído no preço da diária, fica sujeito ao Imposto Sobre Serviços).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090103','Hospedagem em motéis e congêneres (o valor da alimentação e gorjeta, quando incluído no preço da diária, fica sujeito ao Imposto Sobre Serviços).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090104','Hospedagem em apart-service condominiais, flat, apart-hotéis, hotéis residência, residence-service, suite service e congêneres (o valor da alimentação e gorjeta, quando incluído no preço da diária, fica sujeito ao Imposto Sobre Serviços).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090201','Agenciamento e intermediação de programas de turismo, passeios, viagens, excursões, hospedagens e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090202','Organização, promoção e execução de programas de turismo, passeios, viagens, excursões, hospedagens e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('090301','Guias de turismo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100101','Agenciamento, corretagem ou intermediação de câmbio.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100102','Agenciamento, corretagem ou intermediação de seguros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100103','Agenciamento, corretagem ou intermediação de cartões de crédito.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100104','Agenciamento, corretagem ou intermediação de planos de saúde.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100105','Agenciamento, corretagem ou intermediação de planos de previdência privada.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100201','Agenciamento, corretagem ou intermediação de títulos em geral e valores mobiliários.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100202','Agenciamento, corretagem ou intermediação de contratos quaisquer.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100301','Agenciamento, corretagem ou intermediação de direitos de propriedade industrial, artística ou literária.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100401','Agenciamento, corretagem ou intermediação de contratos de arrendamento mercantil (leasing).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100402','Agenciamento, corretagem ou intermediação de contratos de franquia (franchising).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100403','Agenciamento, corretagem ou intermediação de faturização (factoring).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100501','Agenciamento, corretagem ou intermediação de bens móveis ou imóveis, não abrangidos em outros itens ou subitens, por quaisquer meios.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100502','Agenciamento, corretagem ou intermediação de bens móveis ou imóveis realizados no âmbito de Bolsas de Mercadorias e Futuros, por quaisquer meios.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100601','Agenciamento marítimo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100701','Agenciamento de notícias.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100801','Agenciamento de publicidade e propaganda, inclusive o agenciamento de veiculação por quaisquer meios.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('100901','Representação de qualquer natureza, inclusive comercial.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('101001','Distribuição de bens de terceiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110101','Guarda e estacionamento de veículos terrestres automotores.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110102','Guarda e estacionamento de aeronaves e de embarcações.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110201','Vigilância, segurança ou monitoramento de bens, pessoas e semoventes.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110301','Escolta, inclusive de veículos e cargas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110401','Armazenamento, depósito, guarda de bens de qualquer espécie.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110402','Carga, descarga, arrumação de bens de qualquer espécie.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('110501','Serviços relacionados ao monitoramento e rastreamento a distância, em qualquer via ou local, de veículos, cargas, pessoas e semoventes em circulação ou movimento, realizados por meio de telefonia móvel, transmissão de satélites, rádio ou qualquer outro meio, inclusive pelas empresas de Tecnologia da Informação Veicular, independentemente de o prestador de serviços ser proprietário ou não da infraestrutura de telecomunicações que utiliza. ', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120101','Espetáculos teatrais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120201','Exibições cinematográficas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120301','Espetáculos circenses.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120401','Programas de auditório.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120501','Parques de diversões, centros de lazer e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120601','Boates, taxi-dancing e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120701','Shows, ballet, danças, desfiles, bailes, óperas, concertos, recitais, festivais e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120801','Feiras, exposições, congressos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120901','Bilhares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120902','Boliches.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('120903','Diversões eletrônicas ou não.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121001','Corridas e competições de animais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121101','Competições esportivas ou de destreza física ou intelectual, com ou sem a participação do espectador.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121201','Execução de música.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121301','Produção, mediante ou sem encomenda prévia, de eventos, espetáculos, entrevistas, shows, ballet, danças, desfiles, bailes, teatros, óperas, concertos, recitais, festivais e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121401','Fornecimento de música para ambientes fechados ou não, mediante transmissão por qualquer processo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121501','Desfiles de blocos carnavalescos ou folclóricos, trios elétricos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121601','Exibição de filmes, entrevistas, musicais, espetáculos, shows, concertos, desfiles, óperas, competições esportivas, de destreza intelectual ou congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('121701','Recreação e animação, inclusive em festas e eventos de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('130201','Fonografia ou gravação de sons, inclusive trucagem, dublagem, mixagem e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('130301','Fotografia e cinematografia, inclusive revelação, ampliação, cópia, reprodução, trucagem e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('130401','Reprografia, microfilmagem e digitalização.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('130501','Composição gráfica, inclusive confecção de impressos gráficos, fotocomposição, clicheria, zincografia, litografia e fotolitografia, exceto se destinados a posterior operação de comercialização ou industrialização, ainda que incorporados, de qualquer forma, a outra mercadoria que deva ser objeto de posterior circulação, tais como bulas, rótulos, etiquetas, caixas, cartuchos, embalagens e manuais técnicos e de instrução, quando ficarão sujeitos ao ICMS.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140101','Lubrificação, limpeza, lustração, revisão, carga e recarga, conserto, restauração, blindagem, manutenção e conservação de máquinas, veículos, aparelhos, equipamentos, motores, elevadores ou de qualquer objeto (exceto peças e partes empregadas, que ficam sujeitas ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140201','Assistência técnica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140301','Recondicionamento de motores (exceto peças e partes empregadas, que ficam sujeitas ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140401','Recauchutagem ou regeneração de pneus.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140501','Restauração, recondicionamento, acondicionamento, pintura, beneficiamento, lavagem, secagem, tingimento, galvanoplastia, anodização, corte, recorte, plastificação, costura, acabamento, polimento e congêneres de objetos quaisquer.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140601','Instalação e montagem de aparelhos, máquinas e equipamentos, inclusive montagem industrial, prestados ao usuário final, exclusivamente com material por ele fornecido.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140701','Colocação de molduras e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140801','Encadernação, gravação e douração de livros, revistas e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('140901','Alfaiataria e costura, quando o material for fornecido pelo usuário final, exceto aviamento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141001','Tinturaria e lavanderia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141101','Tapeçaria e reforma de estofamentos em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141201','Funilaria e lanternagem.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141301','Carpintaria.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141302','Serralheria.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141401','Guincho intramunicipal.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('141402','Guindaste e içamento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150101','Administração de fundos quaisquer e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150102','Administração de consórcio e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150103','Administração de cartão de crédito ou débito e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150104','Administração de carteira de clientes e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150105','Administração de cheques pré-datados e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150201','Abertura de conta-corrente no País, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150202','Abertura de conta-corrente no exterior, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150203','Abertura de conta de investimentos e aplicação no País, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150204','Abertura de conta de investimentos e aplicação no exterior, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150205','Abertura de caderneta de poupança no País, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150206','Abertura de caderneta de poupança no exterior, bem como a manutenção da referida conta ativa e inativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150207','Abertura de contas em geral no País, não abrangida em outro subitem, bem como a manutenção das referidas contas ativas e inativas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150208','Abertura de contas em geral no exterior, não abrangida em outro subitem, bem como a manutenção das referidas contas ativas e inativas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150301','Locação de cofres particulares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150302','Manutenção de cofres particulares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150303','Locação de terminais eletrônicos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150304','Manutenção de terminais eletrônicos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150305','Locação de terminais de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150306','Manutenção de terminais de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150307','Locação de bens e equipamentos em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150308','Manutenção de bens e equipamentos em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150401','Fornecimento ou emissão de atestados em geral, inclusive atestado de idoneidade, atestado de capacidade financeira e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150501','Cadastro, elaboração de ficha cadastral, renovação cadastral e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150502','Inclusão no Cadastro de Emitentes de Cheques sem Fundos - CCF.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150503','Exclusão no Cadastro de Emitentes de Cheques sem Fundos - CCF.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150504','Inclusão em quaisquer outros bancos cadastrais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150505','Exclusão em quaisquer outros bancos cadastrais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150601','Emissão, reemissão e fornecimento de avisos, comprovantes e documentos em geral', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150602','Abono de firmas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150603','Coleta e entrega de documentos, bens e valores.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150604','Comunicação com outra agência ou com a administração central.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150605','Licenciamento eletrônico de veículos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150606','Transferência de veículos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150607','Agenciamento fiduciário ou depositário.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150608','Devolução de bens em custódia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150701','Acesso, movimentação, atendimento e consulta a contas em geral, por qualquer meio ou processo, inclusive por telefone, fac-símile, internet e telex.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150702','Acesso a terminais de atendimento, inclusive vinte e quatro horas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150703','Acesso a outro banco e à rede compartilhada.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150704','Fornecimento de saldo, extrato e demais informações relativas a contas em geral, por qualquer meio ou processo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150801','Emissão, reemissão, alteração, cessão, substituição, cancelamento e registro de contrato de crédito.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150802','Estudo, análise e avaliação de operações de crédito.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150803','Emissão, concessão, alteração ou contratação de aval, fiança, anuência e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150804','Serviços relativos à abertura de crédito, para quaisquer fins.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('150901','Arrendamento mercantil (leasing) de quaisquer bens, inclusive cessão de direitos e obrigações, substituição de garantia, alteração, cancelamento e registro de contrato, e demais serviços relacionados ao arrendamento mercantil (leasing).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151001','Serviços relacionados a cobranças em geral, de títulos quaisquer, de contas ou carnês, de câmbio, de tributos e por conta de terceiros, inclusive os efetuados por meio eletrônico, automático ou por máquinas de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151002','Serviços relacionados a recebimentos em geral, de títulos quaisquer, de contas ou carnês, de câmbio, de tributos e por conta de terceiros, inclusive os efetuados por meio eletrônico, automático ou por máquinas de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151003','Serviços relacionados a pagamentos em geral, de títulos quaisquer, de contas ou carnês, de câmbio, de tributos e por conta de terceiros, inclusive os efetuados por meio eletrônico, automático ou por máquinas de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151004','Serviços relacionados a fornecimento de posição de cobrança, recebimento ou pagamento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151005','Serviços relacionados a emissão de carnês, fichas de compensação, impressos e documentos em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151101','Devolução de títulos, protesto de títulos, sustação de protesto, manutenção de títulos, reapresentação de títulos, e demais serviços a eles relacionados.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151201','Custódia em geral, inclusive de títulos e valores mobiliários.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151301','Serviços relacionados a operações de câmbio em geral, edição, alteração, prorrogação, cancelamento e baixa de contrato de câmbio.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151302','Serviços relacionados a emissão de registro de exportação ou de crédito.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151303','Serviços relacionados a cobrança ou depósito no exterior.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151304','Serviços relacionados a emissão, fornecimento e cancelamento de cheques de viagem.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151305','Serviços relacionados a fornecimento, transferência, cancelamento e demais serviços relativos a carta de crédito de importação, exportação e garantias recebidas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151306','Serviços relacionados a envio e recebimento de mensagens em geral relacionadas a operações de câmbio.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151401','Fornecimento, emissão, reemissão de cartão magnético, cartão de crédito, cartão de débito, cartão salário e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151402','Renovação de cartão magnético, cartão de crédito, cartão de débito, cartão salário e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151403','Manutenção de cartão magnético, cartão de crédito, cartão de débito, cartão salário e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151501','Compensação de cheques e títulos quaisquer.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151502','Serviços relacionados a depósito, inclusive depósito identificado, a saque de contas quaisquer, por qualquer meio ou processo, inclusive em terminais eletrônicos e de atendimento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151601','Emissão, reemissão, liquidação, alteração, cancelamento e baixa de ordens de pagamento, ordens de crédito e similares, por qualquer meio ou processo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151602','Serviços relacionados à transferência de valores, dados, fundos, pagamentos e similares, inclusive entre contas em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151701','Emissão e fornecimento de cheques quaisquer, avulso ou por talão.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151702','Devolução de cheques quaisquer, avulso ou por talão.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151703','Sustação, cancelamento e oposição de cheques quaisquer, avulso ou por talão.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151801','Serviços relacionados a crédito imobiliário, de avaliação e vistoria de imóvel ou obra.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151802','Serviços relacionados a crédito imobiliário, de análise técnica e jurídica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151803','Serviços relacionados a crédito imobiliário, de emissão, reemissão, alteração, transferência e renegociação de contrato.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151804','Serviços relacionados a crédito imobiliário, de emissão e reemissão do termo de quitação.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('151805','Demais serviços relacionados a crédito imobiliário.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('160101','Serviços de transporte coletivo municipal rodoviário de passageiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('160102','Serviços de transporte coletivo municipal metroviário de passageiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('160103','Serviços de transporte coletivo municipal ferroviário de passageiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('160104','Serviços de transporte coletivo municipal aquaviário de passageiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('160201','Outros serviços de transporte de natureza municipal.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170101','Assessoria ou consultoria de qualquer natureza, não contida em outros itens desta lista.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170102','Análise, exame, pesquisa, coleta, compilação e fornecimento de dados e informações de qualquer natureza, inclusive cadastro e similares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170201','Datilografia, digitação, estenografia e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170202','Expediente, secretaria em geral, apoio e infra-estrutura administrativa e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170203','Resposta audível e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170204','Redação, edição, revisão e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170205','Interpretação, tradução e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170301','Planejamento, coordenação, programação ou organização técnica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170302','Planejamento, coordenação, programação ou organização financeira.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170303','Planejamento, coordenação, programação ou organização administrativa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170401','Recrutamento, agenciamento, seleção e colocação de mão-de-obra.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170501','Fornecimento de mão-de-obra, mesmo em caráter temporário, inclusive de empregados ou trabalhadores, avulsos ou temporários, contratados pelo prestador de serviço.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170601','Propaganda e publicidade, inclusive promoção de vendas, planejamento de campanhas ou sistemas de publicidade, elaboração de desenhos, textos e demais materiais publicitários.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170801','Franquia (franchising).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('170901','Perícias, laudos, exames técnicos e análises técnicas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171001','Planejamento, organização e administração de feiras, exposições, e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171002','Planejamento, organização e administração de congressos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171101','Organização de festas e recepções.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171102','Bufê (exceto o fornecimento de alimentação e bebidas, que fica sujeito ao ICMS).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171201','Administração em geral, inclusive de bens e negócios de terceiros.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171301','Leilão e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171401','Advocacia', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171501','Arbitragem de qualquer espécie, inclusive jurídica.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171601','Auditoria.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171701','Análise de Organização e Métodos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171801','Atuária e cálculos técnicos de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('171901','Contabilidade, inclusive serviços técnicos e auxiliares.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172001','Consultoria e assessoria econômica ou financeira.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172101','Estatística.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172201','Cobrança em geral.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172301','Assessoria, análise, avaliação, atendimento, consulta, cadastro, seleção, gerenciamento de informações, administração de contas a receber ou a pagar e em geral, relacionados a operações de faturização (factoring).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172401','Apresentação de palestras, conferências, seminários e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('172501','Inserção de textos, desenhos e outros materiais de propaganda e publicidade, em qualquer meio (exceto em livros, jornais, periódicos e nas modalidades de serviços de radiodifusão sonora e de sons e imagens de recepção livre e gratuita).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('180101','Serviços de regulação de sinistros vinculados a contratos de seguros e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('180102','Serviços de inspeção e avaliação de riscos para cobertura de contratos de seguros e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('180103','Serviços de prevenção e gerência de riscos seguráveis e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('190101','Serviços de distribuição e venda de bilhetes e demais produtos de loteria, cartões, pules ou cupons de apostas, sorteios, prêmios, inclusive os decorrentes de títulos de capitalização e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('190102','Serviços de distribuição e venda de bingos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('200101','Serviços portuários, ferroportuários, utilização de porto, movimentação de passageiros, reboque de embarcações, rebocador escoteiro, atracação, desatracação, serviços de praticagem, capatazia, armazenagem de qualquer natureza, serviços acessórios, movimentação de mercadorias, serviços de apoio marítimo, de movimentação ao largo, serviços de armadores, estiva, conferência, logística e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('200201','Serviços aeroportuários, utilização de aeroporto, movimentação de passageiros, armazenagem de qualquer natureza, capatazia, movimentação de aeronaves, serviços de apoio aeroportuários, serviços acessórios, movimentação de mercadorias, logística e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('200301','Serviços de terminais rodoviários, ferroviários, metroviários, movimentação de passageiros, mercadorias, inclusive suas operações, logística e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('210101','Serviços de registros públicos, cartorários e notariais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('220101','Serviços de exploração de rodovia mediante cobrança de preço ou pedágio dos usuários, envolvendo execução de serviços de conservação, manutenção, melhoramentos para adequação de capacidade e segurança de trânsito, operação, monitoração, assistência aos usuários e outros serviços definidos em contratos, atos de concessão ou de permissão ou em normas oficiais.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('230101','Serviços de programação e comunicação visual e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('230102','Serviços de desenho industrial e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('240101','Serviços de chaveiros, confecção de carimbos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('240102','Serviços de placas, sinalização visual, banners, adesivos e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250101','Funerais, inclusive fornecimento de caixão, urna ou esquifes; aluguel de capela; transporte do corpo cadavérico; fornecimento de flores, coroas e outros paramentos; desembaraço de certidão de óbito; fornecimento de véu, essa e outros adornos; embalsamento, embelezamento, conservação ou restauração de cadáveres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250201','Translado intramunicipal de corpos e partes de corpos cadavéricos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250202','Cremação de corpos e partes de corpos cadavéricos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250301','Planos ou convênio funerários.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250401','Manutenção e conservação de jazigos e cemitérios.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('250501','Cessão de uso de espaços em cemitérios para sepultamento.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('260101','Serviços de coleta, remessa ou entrega de correspondências, documentos, objetos, bens ou valores, inclusive pelos correios e suas agências franqueadas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('260102','Serviços de courrier e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('270101','Serviços de assistência social.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('280101','Serviços de avaliação de bens e serviços de qualquer natureza.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('290101','Serviços de biblioteconomia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('300101','Serviços de biologia e biotecnologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('300102','Serviços de química.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('310101','Serviços técnicos em edificações e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('310102','Serviços técnicos em eletrônica, eletrotécnica e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('310103','Serviços técnicos em mecânica e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('310104','Serviços técnicos em telecomunicações e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('320101','Serviços de desenhos técnicos.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('330101','Serviços de desembaraço aduaneiro, comissários, despachantes e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('340101','Serviços de investigações particulares, detetives e congêneres.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('350101','Serviços de reportagem e jornalismo.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('350102','Serviços de assessoria de imprensa.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('350103','Serviços de relações públicas.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('360101','Serviços de meteorologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('370101','Serviços de artistas, atletas, modelos e manequins.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('380101','Serviços de museologia.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('390101','Serviços de ourivesaria e lapidação (quando o material for fornecido pelo tomador do serviço).', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('400101','Obras de arte sob encomenda.', 0, GETDATE(), '" & usrLogin & "')," & vbCrLf &
             "('990101','Serviços sem a incidência de ISSQN e ICMS', 0, GETDATE(), '" & usrLogin & "')" & vbCrLf

    ' All values are written directly into the SQL text, so no parameter list is passed.
    Dim parametros As ListDictionary = Nothing
    ' The affected-row count starts at 0 and is handed to ExecuteSql with the statement. This
    ' method does not read it afterward.
    Dim registrosAfetados As Integer = 0
    ' adCmdText tells ADO that strSQL is literal SQL, not the name of a stored procedure or
    ' table. The cast requires the repository to derive from DAL.BusinessEntity; otherwise
    ' DirectCast throws InvalidCastException before anything runs. There is no error handling
    ' here, so any failure from the database, such as a rejected row or an invalid literal,
    ' reaches the caller. Because the statement is atomic, in that case no rows from the list
    ' are inserted.
    DirectCast(notasFiscais, DAL.BusinessEntity).ExecuteSql(strSQL, parametros, UAUADODB.CommandTypeEnum.adCmdText, registrosAfetados)

  End Sub

End Class
