' Seeds a catalogue of tax situations, the classification codes under each one, and one
' social-reducer row, by sending literal SQL INSERT statements through a repository object. The
' single method walks ten fixed situation codes in order. For each one it asks a number generator
' for a fresh key, inserts the SituacaoTributaria row with that key in Num_st, and then inserts
' all of that situation's ClassificacaoTributaria rows in one multi-row statement whose NumST_ct
' repeats the same key. Every row is stamped with the escaped login and with the server clock
' through GETDATE(). One key variable is shared by all blocks, so each child insert has to follow
' its own parent's key request and parent insert.
Imports Talledex.UAU.Repositorio

Partial Public Class GerReformaTributaria

    ''' <summary>
    ''' Takes the login to record in every UsrCad_st, UsrCad_ct and UsrCad_rs column and returns
    ''' nothing; its whole effect is the rows it inserts. Nothing here checks for rows that already
    ''' exist, so each call sends the full set of inserts again and requests ten new keys. There is
    ''' no Try block, so an exception from the number generator or from any ExecuteSql call reaches
    ''' the caller, and no statement after the failing one is sent.
    ''' </summary>
    Public Sub InserirClassificacaoTributaria(usrLogin As String)

        ' One repository instance runs every statement in this method. Only its ExecuteSql member
        ' is used, and it is always called with command text and the same trailing arguments.
        Dim R As New Repositorio.NotasFiscais
        ' Reused buffer that holds one statement at a time. Lines written as sSql = " INSERT
        ' replace its contents, while lines written as sSql = sSql & add to it, so every block
        ' that builds by appending must be preceded by a reset to an empty string.
        Dim sSql As String
        ' Key source for the situation rows. GeraNumControl is called with the table name and 0,
        ' once per situation and ten times in all, and each value it returns serves as both the
        ' parent's Num_st and the children's NumST_ct.
        Dim clGerNumControl As New Talledex.UAU.Comp.GerNumControl
        ' Holds the key of the situation currently being built. It is overwritten before each new
        ' parent, so a classification insert has to run after its own parent's key request and
        ' before the next one; otherwise its rows would point at a different situation.
        Dim cNUm_St As Integer

        ' Doubles every single quote so the login can sit inside the '...' literals built below.
        ' For example, a login ab'c becomes ab''c, which SQL Server reads back as ab'c. The escape
        ' is done once and reused by every statement. VB passes usrLogin ByVal by default, so the
        ' caller's variable keeps its original text.
        usrLogin = Replace(usrLogin, "'", "''")

        ' First key request. Whatever value comes back becomes Num_st for situation '000' and
        ' NumST_ct for the eight classifications inserted right after it; if it were 41, each of
        ' those tuples would start (41, .
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)

        ' Every situation insert uses this column list with the literal 5 for Tipo_st and 0 for
        ' AtInat_st. Only Codigo_st, Descricao_st and the key change from block to block.
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        ' The Integer key is appended unquoted as a numeric literal, while the login is wrapped in
        ' quotes. With key 41 and login ab'c, the text ends in 0, 'ab''c', GETDATE(), 41 );.
        ' GETDATE() is evaluated by the server when each statement runs, so DataCad values can
        ' differ slightly between statements.
        sSql = sSql & "VALUES (5, '000', 'Tributação integral', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' The parent row is sent on its own before its classifications, so a situation row with
        ' this key already exists when the child rows that reference it arrive.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        ' The reset is needed because the classification statement is built by appending. Without
        ' it, the situation insert just sent would be sent a second time in front of the children.
        sSql = ""
        ' One INSERT with a multi-row VALUES list. Each tuple line ends in a comma and the last
        ' one in a semicolon, so adding or removing a row means moving that terminator, or the
        ' statement will not parse. SQL Server accepts at most 1000 tuples in one such list.
        sSql = sSql & "INSERT INTO ClassificacaoTributaria " & vbCrLf
        sSql = sSql & "   (NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "VALUES " & vbCrLf
        ' Each tuple repeats the current key, then a six-digit Codigo_ct whose first three digits
        ' match the parent's Codigo_st (000 here), then the description, AtInat_ct 0, the escaped
        ' login and GETDATE().
        sSql = sSql & "   (" & cNUm_St & ", '000001', 'Situações tributadas integralmente pelo IBS e CBS.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000002', 'Exploração de via.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000003', 'Regime automotivo - projetos incentivados.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000004', 'Bares e Restaurantes',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000005', 'Hotelaria, Parques de Diversão e Parques Temáticos',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000006', 'Transporte coletivo de passageiros rodoviário, ferroviário e hidroviário intermunicipais e interestaduais',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ", '000007', 'Agências de Turismo',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' Eighth and last '000' tuple; its semicolon closes the statement.
        sSql = sSql & "   (" & cNUm_St & ", '000008', 'Aquisição de bens materiais de construção aplicados em obras de construção civil.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends all eight '000' classifications in one call. A single INSERT in SQL Server adds
        ' either all of its tuples or none of them.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""

        ' Second key request. From here on cNUm_St belongs to situation '200', and the '000' key
        ' is no longer held anywhere in this method.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)

        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        ' Same shape as the '000' row, with Codigo_st '200'.
        sSql = sSql & "VALUES (5, '200', 'Alíquota zero', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' The '200' parent is inserted before its list of classifications is built.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        ' Here the INSERT and the column list are on one line, unlike the first block; the text
        ' sent is equivalent.
        sSql = sSql & "INSERT INTO ClassificacaoTributaria (NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "VALUES " & vbCrLf
        ' This is the largest block: 46 tuples on this line through the one that ends the
        ' statement, all in one INSERT and well under the 1000-row limit. The long legal
        ' descriptions are single-quoted literals, so any apostrophe added to one would need
        ' doubling, the same way the login is treated.
        sSql = sSql & "   (" & cNUm_St & ",'200001', 'Venda de dispositivos médicos com a especificação das respectivas classificações da NCM/SH previstas no Anexo XII da Lei Complementar nº … , de 2024, observado o art. 139 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200002', 'Venda de dispositivos médicos com a especificação das respectivas classificações da NCM/SH previstas no Anexo IV da Lei Complementar nº … , de 2024, quando adquiridos por órgãos da administração pública direta, autarquias e fundações públicas, observado o art. 139 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200003', 'Situação de emergência de saúde pública reconhecida pelo Poder Legislativo federal, estadual, distrital ou municipal competente, ato conjunto do Ministro da Fazenda e do Comitê Gestor do IBS poderá ser editado, a qualquer momento, para incluir dispositivos não listados no Anexo XII da Lei Complementar nº …, de 2024, limitada a vigência do benefício ao período e à localidade da emergência de saúde pública.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200003', 'Fornecimento dos dispositivos de acessibilidade próprios para pessoas com deficiência relacionados no Anexo XIII da Lei Complementar nº …., de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 140 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200004', 'Fornecimento dos dispositivos de acessibilidade próprios para pessoas com deficiência relacionados no Anexo V da Lei Complementar nº …., de 2024, com a especificação das respectivas classificações da NCM/SH, quando adquiridos por órgãos da administração pública direta, autarquias e fundações públicas, observado o art. 140 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200005', 'Fornecimento dos medicamentos relacionados no Anexo XIV da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 141 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200006', 'Fornecimento dos medicamentos registrados na Anvisa, quando adquiridos por órgãos da administração pública direta, autarquias e fundações públicas, observado o art. 141 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200007', 'Fornecimento das composições para nutrição enteral e parenteral, composições especiais e fórmulas nutricionais destinadas às pessoas com erros inatos do metabolismo relacionadas no Anexo VI desta Lei Complementar, com a especificação das respectivas classificações da NCM/SH, quando adquiridas por órgãos da administração pública direta, autarquias e fundações públicas.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200008', 'Situação de emergência de saúde pública reconhecida pelo Poder Legislativo federal, estadual, distrital ou municipal competente, ato conjunto do Ministro da Fazenda e do Comitê Gestor do IBS poderá ser editado, a qualquer momento, para incluir dispositivos não listados no Anexo XIV da Lei Complementar nº …, de 2024, limitada a vigência do benefício ao período e à localidade da emergência de saúde pública.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200009', 'Fornecimento de tampões higiênicos, absorventes higiênicos internos ou externos, descartáveis ou reutilizáveis, calcinhas absorventes e coletores menstruais, relacionados no código 9619.00.00 da NCM/SH, observado o art. 142 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200010', 'Fornecimento dos produtos hortícolas, frutas e ovos, relacionados no Anexo XV da Lei Complementar nº …. , de 2024, com a especificação das respectivas classificações da NCM/SH e desde que não cozidos, observado o art. 143 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200011', 'Prestação de serviços de pesquisa e desenvolvimento por Instituição Científica, Tecnológica e de Inovação (ICT) sem fins lucrativos para a administração pública direta, autarquias e fundações públicas ou para o contribuinte sujeito ao regime regular do IBS e da CBS, observado o disposto no art. 151 da Lei Complementar nº …, de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200012', 'Venda de automóveis de passageiros de fabricação nacional de, no mínimo, 4 (quatro) portas, inclusive a de acesso ao bagageiro, quando adquiridos por motoristas profissionais que exerçam, comprovadamente, em automóvel de sua propriedade, atividade de condutor autônomo de passageiros, na condição de titular de autorização, permissão ou concessão do poder público, e que destinem o automóvel à utilização na categoria de aluguel (táxi), ou por pessoas com deficiência física, visual, auditiva, deficiência mental severa ou profunda, transtorno do espectro autista, com prejuízos na comunicação social e em padrões restritos ou repetitivos de comportamento de nível moderado ou grave, nos termos da legislação relativa à matéria, observado o disposto no art. 144 da Lei Complementar nº …, de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200013', 'Vendas de produtos destinados à alimentação humana relacionados no Anexo I da Lei Complementar nº…, de 2024,, com a especificação das respectivas classificações da NCM/SH, que compõem a Cesta Básica Nacional de Alimentos, criada nos termos do art. 8º da Emenda Constitucional nº 132, de 20 de dezembro de 2023, observado o art. 120 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' This tuple ends with a comma directly before vbCrLf instead of a comma and a space;
        ' whitespace between tuples does not matter to the parser.
        sSql = sSql & "   (" & cNUm_St & ",'200014', 'Aquisições de máquinas, de aparelhos, de instrumentos, de equipamentos, de matérias-primas, de produtos intermediários e de materiais de embalagem realizadas entre empresas autorizadas a operar em zonas de processamento de exportação, observado o art. 100 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE())," & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200015', 'Operações de resseguro e retrocessão, desde que praticadas entre sociedades seguradoras e resseguradores contribuintes do IBS e da CBS, ficam sujeitas à incidência à alíquota zero, inclusive quando os prêmios de resseguro e retrocessão forem cedidos ao exterior, observado o art. 216 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200016', 'Operação praticada por sociedades cooperativas optantes por regime específico do IBS e CBS, quando o associado destinar bem ou serviço à cooperativa de que participa, e  a cooperativa fornecer bem ou serviço ao associado sujeito ao regime regular do IBS e da CBS, observado o art. 270 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200017', 'Operações relacionadas ao FGTS, considerando aquelas necessárias à aplicação da Lei nº 8.036, de 1990, realizadas pelo Conselho Curador ou Secretaria Executiva do FGTS, observado o art. 204 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200018', 'Serviços de transporte público coletivo de passageiros ferroviário e hidroviário urbanos, semiurbanos e metropolitanos, observado o art. 284 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200019', 'Operação originada fora da Zona Franca de Manaus que destine bem material industrializado de origem nacional a contribuinte estabelecido na Zona Franca de Manaus que seja habilitado nos termos do art. 440 da Lei Complementar nº …, de 2024, e sujeito ao regime regular do IBS e da CBS ou optante pelo regime do Simples Nacional de que trata o art. 12 da Lei Complementar nº 123, de 2006, observado o art. 442 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200020', 'Operação originada fora das Áreas de Livre Comércio que destine bem material industrializado de origem nacional a contribuinte estabelecido nas Áreas de Livre Comércio que seja habilitado nos termos do art. 456 da Lei Complementar nº …, de 2024, e sujeito ao regime regular do IBS e da CBS ou optante pelo regime do Simples Nacional de que trata o art. 12 da Lei Complementar nº 123, de 2006, observado o art. 458 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200021', 'Importador dos serviços financeiros seja contribuinte do IBS e da CBS sujeito ao regime regular e tenha direito de apropriação de créditos desses tributos na aquisição do mesmo serviço financeiro no País, de acordo com o disposto neste Capítulo, será aplicada alíquota zero na importação, e não serão apropriados créditos do IBS e da CBS, observado o art. 225 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200022', 'Importador dos serviços financeiros seja contribuinte que realize as operações de que tratam os incisos I a V do caput do art. 177, será aplicada alíquota zero na importação, sem prejuízo da manutenção do direito de dedução dessas despesas da base de cálculo do IBS e da CBS, segundo o disposto no art. 185 desta Lei Complementar, observado o art. 225 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200023', 'Fornecimento dos serviços de educação relacionados ao Programa Universidade para Todos (Prouni), instituído pela Lei nº 11.096, de 13 de janeiro de 2005.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200024', 'Locação de imóveis localizados nas zonas reabilitadas, pelo prazo de 5 (cinco) anos, contado da data de expedição do habite-se, e relacionados a projetos de reabilitação urbana de zonas históricas e de áreas críticas de recuperação e reconversão urbanística dos Municípios ou do Distrito Federal, a serem delimitadas por lei municipal ou distrital, observado o art. 153 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200025', 'Fornecimento dos serviços de educação relacionados no Anexo II da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da Nomenclatura Brasileira de Serviços, Intangíveis e Outras Operações que Produzam Variações no Patrimônio (NBS), observado o art. 124 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200026', 'Fornecimento dos serviços de saúde humana relacionados no Anexo III da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NBS, observado o art. 125 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200027', 'Venda dos dispositivos médicos relacionados no Anexo IV da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 126 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200028', 'Fornecimento dos dispositivos de acessibilidade próprios para pessoas com deficiência relacionados no Anexo V da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 127 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200029', 'Fornecimento dos medicamentos registrados na Anvisa ou produzidos por farmácias de manipulação, ressalvados os medicamentos sujeitos à alíquota zero de que trata o art. 141 da Lei Complementar nº …, de 2024, observado o art. 128 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200030', 'Fornecimento dos alimentos destinados ao consumo humano relacionados no Anexo VII da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 130 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200031', 'Fornecimento dos produtos de higiene pessoal e limpeza relacionados no Anexo VIII da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH, observado o art. 131 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200032', 'Fornecimento de produtos agropecuários, aquícolas, pesqueiros, florestais e extrativistas vegetais in natura, observado o art. 132 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200033', 'Fornecimento dos insumos agropecuários e aquícolas relacionados no Anexo IX da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NCM/SH e da NBS, observado o art. 133 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200034', 'Fornecimento dos serviços e o licenciamento ou cessão dos direitos relacionados no Anexo X da Lei Complementar nº …, de 2024, com a especificação das respectivas classificações da NBS, quando destinados às seguintes produções nacionais artísticas, culturais, de eventos, jornalísticas e audiovisuais: espetáculos teatrais, circenses e de dança, shows musicais, desfiles carnavalescos ou folclóricos, eventos acadêmicos e científicos, como congressos, conferências e simpósios, feiras de negócios, exposições, feiras e mostras culturais, artísticas e literárias; programas de auditório ou jornalísticos, filmes, documentários, séries, novelas, entrevistas e clipes musicais, observado o art. 134 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200035', 'Fornecimento dos seguintes serviços de comunicação institucional à administração pública direta, autarquias e fundações públicas: serviços direcionados ao planejamento, criação, programação e manutenção de páginas eletrônicas da administração pública, ao monitoramento e gestão de suas redes sociais e à otimização de páginas e canais digitais para mecanismos de buscas e produção de mensagens, infográficos, painéis interativos e conteúdo institucional, serviços de relações com a imprensa, que reúnem estratégias organizacionais para promover e reforçar a comunicação dos órgãos e das entidades contratantes com seus públicos de interesse, por meio da interação com profissionais da imprensa, e serviços de relações públicas, que compreendem o esforço de comunicação planejado, coeso e contínuo que tem por objetivo estabelecer adequada percepção da atuação e dos objetivos institucionais,  a partir do estímulo à compreensão mútua e da manutenção de padrões de relacionamento e fluxos de informação entre os órgãos e as entidades contratantes e seus públicos de interesse, no País e no exterior, observado o art. 135 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200036', 'Operações relacionadas às seguintes atividades desportivas: fornecimento de serviço de educação desportiva, classificado no código 1.2205.12.00 da NBS, e gestão e exploração do desporto por associações e clubes esportivos filiados ao órgão estadual ou federal responsável pela coordenação dos desportos, inclusive por meio de venda de ingressos para eventos desportivos, fornecimento oneroso ou não de bens e serviços, inclusive ingressos, por meio de programas de sócio-torcedor, cessão dos direitos desportivos dos atletas e transferência de atletas para outra entidade desportiva ou seu retorno à atividade em outra entidade desportiva, observado o art. 136 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200037', 'Fornecimento à administração pública direta, autarquias e fundações púbicas dos serviços e dos bens relativos à soberania e à segurança nacional, à segurança da informação e à segurança cibernética relacionados no Anexo XI da Lei Complementar nº…., de 2024, com a especificação das respectivas classificações da NBS e da NCM/SH, observado o art. 137 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200038', 'Operações e prestações de serviços de segurança da informação e segurança cibernética desenvolvidos por sociedade que tenha sócio brasileiro com o mínimo de 20% (vinte por cento) do seu capital social, relacionados no Anexo XI da Lei Complementar nº…., de 2024, com a especificação das respectivas classificações da NBS e da NCM/SH, observado o art. 137 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200039', 'Operações relacionadas a projetos de reabilitação urbana de zonas históricas e de áreas críticas de recuperação e reconversão urbanística dos Municípios ou do Distrito Federal, a serem delimitadas por lei municipal ou distrital, observado o art. 153 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200040', 'Planos de assistência à saúde, observado o art. 230 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200041', 'Operações de locação, cessão onerosa e arrendamento de bens imóveis, observado o art. 257 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200042', 'Operações com bens imóveis, exceto às operações de locação, cessão onerosa e arrendamento de bens imóveis, observado o art. 257 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200043', 'Serviços de transporte coletivo de passageiros aéreo regional, observado o art. 286 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'200044', 'Prestação de serviços das seguintes profissões intelectuais de natureza científica, literária ou artística, submetidas à fiscalização por conselho profissional: administradores, advogados, arquitetos e urbanistas, assistentes sociais, bibliotecários, biólogos, contabilistas, economistas, economistas domésticos, profissionais de educação física, engenheiros e agrônomos, estatísticos, médicos veterinários e zootecnistas, museólogos, químicos, profissionais de relações públicas, técnicos industriais e técnicos agrícolas, observado o art. 122 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' The final '200' tuple ends with a semicolon and no vbCrLf, because nothing is appended
        ' after it before the statement is sent.
        sSql = sSql & "   (" & cNUm_St & ",'200045', 'Planos de assistência à saúde de animais domésticos, observado o art. 236 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE());"

        ' Sends every '200' classification at once, tied to the key taken for '200'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""

        ' Third key, for situation '400'.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        ' Codigo_st '400'; its two classifications follow.
        sSql = sSql & "VALUES (5, '400', 'Isenção', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' The parent is inserted first, in the same order as every other block.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' Appending starts from the empty string set just above, so the '400' parent text is not
        ' repeated.
        sSql = sSql & "INSERT INTO ClassificacaoTributaria (NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf
        ' Two tuples, 400001 and 400002, both tied to the '400' key; the semicolon on the second
        ' one closes the statement.
        sSql = sSql & "      (" & cNUm_St & ",'400001', 'Fornecimento de serviços de transporte público coletivo de passageiros rodoviário e metroviário de caráter urbano, semiurbano e metropolitano, sob regime de autorização, permissão ou concessão pública, observado o art. 152 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'400002', 'Operações relacionadas aos fundos garantidores e executores de políticas públicas, inclusive de habitação, previstos em lei, assim entendidas os serviços prestados ao fundo pelo seu agente operador e por entidade encarregada da sua administração, observado o art. 204 da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends the two '400' classifications.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""

        ' Fourth key, for situation '410'.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        ' Codigo_st '410'; eighteen classifications follow.
        sSql = sSql & "VALUES (5, '410', 'Imunidade e não incidência', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '410', sent before its children as in every block.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' This block opens the INSERT with a leading space and puts the column list on its own
        ' line; SQL Server ignores that whitespace.
        sSql = sSql & " INSERT INTO ClassificacaoTributaria " & vbCrLf
        sSql = sSql & "   (NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & " VALUES " & vbCrLf
        ' Eighteen tuples, 410001 to 410018, all using the '410' key held in cNUm_St.
        sSql = sSql & "   (" & cNUm_St & ",'410001', 'Transferências entre estabelecimentos pertencentes ao mesmo contribuinte',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410002', 'Exportações de bens e serviços, observado o art. 8º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410003', 'Fornecimentos realizados pela União, pelos Estados, pelo Distrito Federal e pelos Municípios, observado o art. 9º e § 1º do art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410004', 'Fornecimentos realizados por entidades religiosas e templos de qualquer culto, inclusive suas organizações assistenciais e beneficentes, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410005', 'Fornecimentos realizados por partidos políticos, inclusive suas fundações, entidades sindicais dos trabalhadores e instituições de educação e de assistência social, sem fins lucrativos, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410006', 'Fornecimentos de livros, jornais, periódicos e do papel destinado a sua impressão, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410007', 'Fornecimentos de fonogramas e videofonogramas musicais produzidos no Brasil contendo obras musicais ou literomusicais de autores brasileiros e/ou obras em geral interpretadas por artistas brasileiros, bem como os suportes materiais ou arquivos digitais que os contenham, salvo na etapa de replicação industrial de mídias ópticas de leitura a laser, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410008', 'Fornecimentos de serviço de comunicação nas modalidades de radiodifusão sonora e de sons e imagens de recepção livre e gratuita, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE())," & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410009', 'Fornecimentos de ouro, quando definido em lei como ativo financeiro ou instrumento cambial, observado o art. 9º da Lei Complementar nº …., de 2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410010', 'Operações já tributadas com pagamento anterior ao fornecimento dos bens e serviços.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410011', 'Doações',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410012', 'Aquisição de bem móvel com crédito presumido sob condição de revenda realizada.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410013', 'Exclusão da gorjeta na base de cálculo no fornecimento de alimentação.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410014', 'Exclusão do valor de intermediação na base de cálculo no fornecimento de alimentação.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410015', 'Fornecimento de produtor rural não contribuinte.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410016', 'Fornecimento por transportador autônomo não contribuinte.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "   (" & cNUm_St & ",'410017', 'Tratado internacional (avaliar eventual isenção heterônoma)',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' The semicolon on the eighteenth tuple closes the statement.
        sSql = sSql & "   (" & cNUm_St & ",'410018', 'Imunidade recíproca (avaliar a extenção em relação 1140 STF)',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends all '410' classifications in one call.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""

        ' Fifth key, for situation '510', which has a single classification.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '510', 'Diferimento', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '510'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        sSql = sSql & " INSERT INTO ClassificacaoTributaria (NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf
        ' A VALUES list with one tuple is still valid; the semicolon follows it directly.
        sSql = sSql & "      (" & cNUm_St & ",'510001', 'Operações, sujeitas a diferimento, com insumos agropecuários e aquícolas destinados a produtor rural contribuinte.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends the single '510' classification.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""

        ' Sixth key, for situation '550'.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '550', 'Suspensão', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '550'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' There is no space between the table name and the column list; SQL Server parses it the
        ' same way.
        sSql = sSql & " INSERT INTO ClassificacaoTributaria(NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf
        ' ChrW(&HA0) puts a Unicode no-break space (U+00A0) between words, so the stored
        ' description has that character instead of an ordinary space at those points. A search
        ' for the same phrase typed with normal spaces would not match it.
        sSql = sSql & "      (" & cNUm_St & ",'550001', 'Exportações de bens materiais, observado o art." & ChrW(&HA0) & "86 da Lei Complementar nº" & ChrW(&HA0) & "…., de" & ChrW(&HA0) & "2024.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550002', 'Regime de Trânsito.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550003', 'Regimes de Depósito.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550004', 'Regimes de Permanência Temporária.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550005', 'Regimes de Aperfeiçoamento.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' The same no-break space appears before the dash here and in the two Reporto and Reidi
        ' tuples below.
        sSql = sSql & "      (" & cNUm_St & ",'550006', 'Regime Aduaneiro Especial Aplicável ao Setor de Petróleo e Gás" & ChrW(&HA0) & "- Repetro.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550007', 'Zona de Processamento de Exportação.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550008', 'Regime Tributário para Incentivo à Modernização e à Ampliação da Estrutura Portuária" & ChrW(&HA0) & "- Reporto.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550009', 'Regime Especial de Incentivos para o Desenvolvimento da Infraestrutura" & ChrW(&HA0) & "- Reidi.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550010', 'Desoneração da aquisição de bens de capital.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'550011', 'Importação de bem material por indústria incentivada para utilização na Zona Franca de Manaus.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        ' Twelfth tuple, 550012, closes the statement.
        sSql = sSql & "      (" & cNUm_St & ",'550012', 'Áreas de livre comércio.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends all twelve '550' classifications.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' Seventh key, for situation '620', which has three classifications.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '620', 'Tributação monofásica', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '620'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        sSql = sSql & " INSERT INTO ClassificacaoTributaria(NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf
        ' Codes 620001 to 620003 are all tied to the '620' key.
        sSql = sSql & "      (" & cNUm_St & ",'620001', 'Tributação monofásica sobre combustíveis.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'620002', 'Tributação monofásica com responsabilidade pela retenção sobre combustíveis.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'620003', 'Tributação monofásica sobre combustíveis cobrada anteriormente.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends the three '620' classifications.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' Eighth key, for situation '800'.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '800', 'Transferência de crédito', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '800'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        sSql = sSql & " INSERT INTO ClassificacaoTributaria(NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & " VALUES " & vbCrLf
        ' Single tuple, 800001, tied to the '800' key.
        sSql = sSql & "   (" & cNUm_St & ",'800001', 'Transferência de crédito do associado, inclusive as cooperativas singulares, para cooperativa de que participa das operações antecedentes às operações em que fornece bens e serviços e os créditos presumidos.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends the one '800' classification.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        ' Ninth key, for situation '810'.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '810', 'Ajustes', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '810'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        sSql = sSql & "INSERT INTO ClassificacaoTributaria(NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "  VALUES " & vbCrLf
        ' Two tuples, 810001 and 810002, under the '810' key.
        sSql = sSql & "      (" & cNUm_St & ",'810001', 'Crédito presumido sobre o valor apurado nos fornecimentos a partir da Zona Franca de Manaus.',0, '" & usrLogin & "', GETDATE()), " & vbCrLf
        sSql = sSql & "      (" & cNUm_St & ",'810002', 'Fusão ou unificação de bens imóveis contíguos com estorno do redutor social.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' Sends the two '810' classifications.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        ' Tenth and last key, for situation '900'. After this block, cNUm_St is not read again.
        cNUm_St = clGerNumControl.GeraNumControl("SituacaoTributaria", 0)
        sSql = " INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        sSql = sSql & "VALUES (5, '900', 'Outros', 0, '" & usrLogin & "', GETDATE(), " & cNUm_St & " );" & vbCrLf

        ' Parent insert for '900'.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        sSql = ""
        sSql = sSql & " INSERT INTO ClassificacaoTributaria(NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf
        ' Single tuple, 900001, the only '900' classification.
        sSql = sSql & "      (" & cNUm_St & ",'900001', 'Outras.',0, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' This is the last catalogue statement. By this point ten situation rows and 94
        ' classification tuples have been sent.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        sSql = ""
        ' This insert does not use cNUm_St or the number generator, so it does not depend on the
        ' catalogue blocks' key order. It still runs only after all of them succeed.
        sSql = sSql & "INSERT INTO RedutorSocial " & vbCrLf
        sSql = sSql & "      (DataInicio_rs, ValorImovelNovo_rs, ValorLoteResidencial_rs, ValorAluguel_rs, UsrCad_rs, DataCad_rs) " & vbCrLf
        sSql = sSql & "   VALUES " & vbCrLf

        ' The literal values map to the columns in order: DataInicio_rs gets the quoted date
        ' string, ValorImovelNovo_rs 1000000.00, ValorLoteResidencial_rs 30000.00, ValorAluguel_rs
        ' 400.00, then the escaped login and GETDATE().
        sSql = sSql & "      ('2026-01-01', 1000000.00,30000.00,400.00, '" & usrLogin & "', GETDATE()); " & vbCrLf

        ' This is the last statement of the method. It is reached only if every catalogue insert
        ' above returned without an exception.
        R.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

    End Sub

End Class
