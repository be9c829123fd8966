' Builds one multi-row SQL Server INSERT that writes a fixed list of service codes and their
' Portuguese descriptions into TabNBS, then hands the finished text to the repository's ExecuteSql
' to run as a command. InsereTabNBS does this in one pass: it escapes the login once, writes the
' column list, appends one literal tuple per code with the escaped login spliced in, ends the last
' tuple with a semicolon, and executes. No class field is read or written, and nothing comes back
' from the database. The outcome therefore depends only on the login, the rows TabNBS already
' holds and its constraints.
Partial Public Class GerReformaTributaria
    ''' <summary>
    ''' Loads the complete service code list into TabNBS in one database round trip. Nothing here
    ''' reads TabNBS first. Calling this on a table that already holds these codes either adds a
    ''' second copy of every row or fails on the first repeated code, depending on the keys and
    ''' unique constraints TabNBS has. usrLogin is the only input, and it is written into UsrCad_nbs
    ''' of every row.
    ''' </summary>
    Public Sub InsereTabNBS(usrLogin As String)
        ' The repository object is created on every call and is used only for the single
        ' ExecuteSql call at the end. No state is kept between calls, so each call runs the full
        ' load again.
        Dim NotasFiscais As New Global.Talledex.UAU.Repositorio.NotasFiscais
        ' Starts out as Nothing. The first assignment below replaces it with the INSERT header
        ' instead of appending to it, so nothing from the declaration reaches the statement. .NET
        ' strings cannot be changed in place, so every &= that follows copies all the text
        ' gathered so far into a new string. Near the end of the list, a single append copies a
        ' statement that already runs to tens of thousands of characters.
        Dim sSql As String

        ' Doubles each single quote so the login can sit inside the '...' literals built below. A
        ' login a'b becomes a''b in the SQL text and is stored as a'b. The parameter is ByVal, the
        ' VB.NET default, so the caller's variable keeps its original value. If usrLogin is
        ' Nothing, Replace returns Nothing. The & concatenations below then treat it as an empty
        ' string, so UsrCad_nbs receives '' rather than NULL.
        usrLogin = Replace(usrLogin, "'", "''")

        ' All 843 rows go into one INSERT with a single VALUES list. SQL Server accepts at most
        ' 1000 row value expressions in one such list, so this statement can take 157 more tuples
        ' before it must be split into a second INSERT. Because the load is one statement, it
        ' stores either every row or none. A value rejected in any single tuple fails the whole
        ' load.
        sSql = "INSERT INTO TabNBS" & vbNewLine
        ' The column order here fixes the order inside every tuple below: code, description,
        ' status flag, registration date, registering user. Each tuple must supply exactly these
        ' five values. A tuple with four or six values makes SQL Server reject the whole
        ' statement.
        sSql &= "  (Codigo_nbs, Descr_nbs, AtInat_nbs, DataCad_nbs, UsrCad_nbs)" & vbNewLine
        ' GETDATE() is evaluated by SQL Server, so DataCad_nbs holds the database server's local
        ' date and time, not the clock of the machine running this code. AtInat_nbs is the
        ' constant 0 in every tuple. The literals carry no N prefix, so SQL Server reads them as
        ' non-Unicode text in the database's default code page. Accented letters such as ç, ã and
        ' é are kept only if that code page contains them.
        sSql &= " VALUES" & vbNewLine
        ' Every tuple follows the same pattern: the code and the description as quoted literals,
        ' 0, GETDATE(), and the escaped login. Descriptions are inserted as written, with no
        ' escaping step. A new description containing an apostrophe must have it doubled by hand,
        ' the way the login is; none of the existing descriptions contains one. The login is
        ' repeated in all 843 tuples, so a 10-character login adds 8,430 characters to the
        ' statement text. The vbNewLine after each tuple only splits the SQL text into lines, and
        ' SQL Server treats it as whitespace. Codes starting 101 run from here for 67 rows,
        ' covering construction and building work.
        sSql &= "('101011100','Serviços de construção de edificações residenciais de um e dois pavimentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The code is sent as a quoted literal, so SQL Server first receives character data. If
        ' Codigo_nbs is a character column, the digits are stored exactly as written. If it is
        ' numeric, SQL Server converts them implicitly, and a code containing a non-digit would
        ' make that conversion fail, taking the whole INSERT with it.
        sSql &= "('101011200','Serviços de construção de edificações residenciais com mais de dois pavimentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' VB delimits its strings with double quotes, so these single quotes are ordinary
        ' characters and pass into sSql unchanged. There they show SQL Server where the code and
        ' description literals start and stop. A description containing a double quote would have
        ' to be written with it doubled in this source just to compile, yet it would need no
        ' change on the SQL side.
        sSql &= "('101012100','Serviços de construção de edificações industriais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Each tuple line is a complete VB statement, so whole lines can be moved, removed or
        ' inserted and the source still compiles. Whether the SQL parses depends on the comma or
        ' semicolon inside the last string literal, not on anything in the VB layout.
        sSql &= "('101012200','Serviços de construção de edificações comerciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 101012100 and 101012200 differ in the seventh digit, and this row puts 9 in that place
        ' for the remaining cases of the same group, as its description says. The same device
        ' recurs through the list, so in a group like this the 9 slot is already taken by its
        ' catch-all row.
        sSql &= "('101012900','Serviços de construção de edificações não residenciais não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The parentheses belong to the description. Inside a quoted literal SQL Server treats
        ' brackets as text, so they do not open a new value list. The tuple is delimited by the
        ' parentheses outside the quotes.
        sSql &= "('101013000','Serviços de construção de edificações de uso misto (residencial e não residencial)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description holds two commas, yet the tuple still supplies five values, because SQL
        ' Server splits values at commas outside a quoted literal only. A comma can be added to a
        ' description without any other change. A comma moved outside the closing quote would add
        ' a sixth value and fail the statement.
        sSql &= "('101021100','Serviços de construção de autoestradas (exceto autoestradas elevadas), ruas e estradas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The fragment '" & usrLogin & "' opens a SQL quote just before the login and closes it
        ' right after, so a login user1 gives , 'user1'), in the text. Moving either single quote
        ' across the VB concatenation would leave the login unquoted or joined to the closing
        ' parenthesis, and SQL Server would reject the statement.
        sSql &= "('101021200','Serviços de construção de ferrovias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101021300','Serviços de construção de pistas de pouso e decolagem em aeroportos e de infraestrutura aeroportuária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101022000','Serviços de construção de pontes, autoestradas elevadas e túneis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Only single quotes are changed in the login. Leading or trailing spaces and other
        ' characters are written into UsrCad_nbs as given. SQL Server's = comparison ignores
        ' trailing spaces but not leading ones, so a login passed with a leading blank is stored
        ' as a different value.
        sSql &= "('101023100','Serviços de construção de infraestrutura de proteção e acesso aquaviário', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' UsrCad_nbs must be wide enough for the longest login this method receives. A login
        ' longer than the column fails SQL Server's truncation check. Because the same login sits
        ' in every tuple, that one value rejects the entire load.
        sSql &= "('101023200','Serviços de construção de infraestrutura de acostagem aquaviária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101023300','Serviços de construção de infraestrutura terrestre e de obras de engenharia afins nos portos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The 0 is an integer literal. A bit or other numeric AtInat_nbs takes it by implicit
        ' conversion, and a character column would store the text 0. Nothing in the statement
        ' forces a type.
        sSql &= "('101023400','Serviços de construção de barragens', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101023510','Serviços de construção de adutoras em conduto livre', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description ends in two spaces, and they are sent inside the literal, so they reach
        ' the column. SQL Server's = comparison pads the shorter side with spaces, so WHERE
        ' Descr_nbs = 'Serviços de construção de sistemas de irrigação' still finds the row. LEN
        ' ignores the trailing spaces, while DATALENGTH counts them.
        sSql &= "('101023520','Serviços de construção de sistemas de irrigação  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' These two 1010253 codes come before 101023530, so even within the 101 block the list is
        ' not sorted by code. Sorting or regrouping the tuples changes nothing in the stored rows.
        sSql &= "('101025310','Serviços de construção de sistemas de esgotos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' GETDATE() returns datetime, whose fractions of a second are rounded to steps of about 3
        ' milliseconds. A date-typed DataCad_nbs keeps only the day. A datetime2 column receives
        ' the converted datetime value, not a finer reading of the clock.
        sSql &= "('101025320','Serviços de construção de sistemas de estações para elevação, tratamento e purificação de água', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101023530','Serviços de construção relacionada ao controle dos cursos de água, inclusive canalização', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101024110','Serviços de construção de dutos de longo curso para o transporte de petróleo, seus derivados, e gás', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101024120','Serviços de construção de dutos de longo curso para o transporte e escoamento de águas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101024190','Serviços de construção de dutos de longo curso não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101024210','Serviços de construção de linhas de comunicação de longo curso', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101024220','Serviços de construção de linhas de transmissão de alta tensão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101025100','Serviços de construção de dutos locais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101025220','Serviços de construção de linhas locais de transmissão de baixa e média tensão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101025210','Serviços de construção de linhas locais de comunicação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101026100','Serviços de construção de usinas de geração de energia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101027000','Serviços de construção de minas e suas unidades industriais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101028000','Serviços de construção de instalações para recreação e atividades desportivas ao ar livre', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101029000','Serviços de construção de obras de engenharia civil não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' A worked size for this short tuple: the code part with its comma takes 13 characters,
        ' and the quoted description 23. The fixed text from the next comma through the quote
        ' before the login takes 17, the closing '), three, and vbNewLine two, 58 in all. A
        ' 10-character login brings the line to 68 characters of SQL text.
        sSql &= "('101031000','Serviços de demolição', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101032000','Serviços de preparação de terrenos e de canteiros de obras', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101033000','Serviços de escavação e remoção de terra', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101034100','Serviços de perfuração de poços de água', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101034200','Serviços de instalação de sistemas sépticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The hyphen in pré-fabricadas is plain text inside the literal. T-SQL starts a line
        ' comment at two hyphens only outside quotes, so even a doubled hyphen written into a
        ' description would be stored rather than cut off the rest of the statement.
        sSql &= "('101040000','Serviços de montagem e de edificação de construções pré-fabricadas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101051100','Serviços de estaqueamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101051200','Serviços de fundação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101052100','Serviços de construção de estruturas de edificações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101052200','Serviços de construção de estruturas de telhados e coberturas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101053000','Serviços de construção de telhados e coberturas e serviços de impermeabilização', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101054000','Serviços de concretagem', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101055000','Serviços de montagem de estruturas de aço', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101056000','Serviços de alvenaria', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101057000','Serviços de andaimes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101059000','Serviços especializados de construção não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101061100','Serviços de instalação de fiação elétrica e componentes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101061200','Serviços de instalação de alarmes contra incêndio', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101061300','Serviços de instalação de sistemas de alarmes antifurto', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101061400','Serviços de instalação de antenas residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101061900','Serviços de instalação elétrica não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101062100','Serviços de instalação de tubulação para fornecimento de água', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101062200','Serviços de instalação de tubulação para escoamento de água', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101063100','Serviços de instalação de equipamentos de aquecimento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101063200','Serviços de instalação de equipamentos de ventilação e de ar condicionado', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101064000','Serviços de instalação de gás', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101065000','Serviços de instalação de isolamentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101066000','Serviços de instalação de elevadores, esteiras e escadas rolantes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Here the sixth digit separates the installation groups, from 1 in 101061100 and its
        ' siblings up to 6 in 101066000. This row uses 9 in that digit for installation work not
        ' covered by them. Its remaining digits are zeros, as in the other group-level rows.
        sSql &= "('101069000','Serviços de instalação não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101071000','Serviços de vidraçaria', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101072000','Serviços de gesso e de estuque', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101073000','Serviços de pintura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101074000','Serviços de revestimento de pisos e de paredes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101075000','Serviços de carpintaria e de serralharia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('101076000','Serviços de instalação de cercas e grades', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This is the last tuple whose code starts 101, and it still ends in a comma because the
        ' list goes on. Block boundaries exist only in the VB comments. The SQL text runs straight
        ' from this tuple into the next, with only the line break between them.
        sSql &= "('101079000','Serviços de acabamento não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 102 run from here for 5 rows, covering trade and intermediation.
        sSql &= "('102010000','Serviços de intermediação na distribuição de mercadorias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The trailing zeros of 102020000 are part of the value sent. Nothing in this method trims
        ' or pads codes, so a text lookup must use all nine characters, '102020000', not a
        ' shortened form such as '10202'.
        sSql &= "('102020000','Comércio atacadista', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('102030000','Comércio varejista', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('102040000','Serviços de despacho aduaneiro', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('102050000','Serviços de intermediação na comercialização de energia elétrica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 103 run from here for 18 rows, covering meals, drinks and lodging.
        sSql &= "('103011000','Fornecimento de refeições acompanhado de serviços de restaurante', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The parenthesised English term uses only ASCII letters and a hyphen. The code-page
        ' conversion of the literal cannot alter that part, unlike the accented Portuguese words
        ' before it.
        sSql &= "('103012100','Fornecimento de refeições pelo sistema de autosserviço (self-service)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103012200','Fornecimento de comidas rápidas (fast-food)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103012900','Fornecimento de refeições com serviços limitados de restaurante não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103013100','Fornecimento de alimentação para eventos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103013200','Fornecimento de alimentação para operadores de transportes (comissaria ou catering)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103013900','Fornecimento de alimentação, incluindo refeições, sob contrato não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103019000','Fornecimento de alimentação não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103020000','Fornecimento de bebidas em bares, cervejarias e outros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The three descriptions from here share the same text up to their last comma and differ
        ' only in what follows it. A prefix search such as LIKE 'Serviços de hospedagem em
        ' quartos%' returns these three plus 103041000 and 103042000, so telling them apart needs
        ' the code or the full text.
        sSql &= "('103031100','Serviços de hospedagem em quartos ou unidades de hospedagem para visitantes, com serviços diários de faxina', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103031200','Serviços de hospedagem em quartos ou unidades de hospedagem para visitantes, sem serviços diários de faxina', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103031300','Serviços de hospedagem em quartos ou unidades de hospedagem para visitantes, em propriedades partilhadas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103031400','Serviços de hospedagem para visitantes, em quartos de múltipla ocupação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103032000','Serviços de acampamentos turísticos (camping)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 103039000 puts 9 in the sixth digit for the lodging cases beyond 103031100 through
        ' 103032000, which use 1 and 2 there. The next group repeats the pattern, with 103049000
        ' after 103041000 and 103042000.
        sSql &= "('103039000','Serviços de hospedagem para visitantes não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103041000','Serviços de hospedagem em quartos ou unidades de hospedagem para estudantes em residências estudantis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103042000','Serviços de hospedagem em quartos ou unidades de hospedagem para trabalhadores em hotéis ou campos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('103049000','Serviços de hospedagem, exceto para visitantes, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 104 run from here for 68 rows, covering passenger transport and rental of
        ' passenger vehicles with crew. Within this block the tuples are not in code order; for
        ' example, 104031110 sits between 104011111 and 104011119. Nothing in the statement
        ' depends on tuple order, so a new tuple can be placed anywhere before the final one.
        sSql &= "('104011111','Serviços de transporte rodoviário local prestados exclusivamente por meio de ônibus', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031110','Serviços de transporte de passageiros prestados exclusivamente por meio de ônibus', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011119','Serviços de transporte rodoviário local regular de passageiros, exceto em áreas metropolitanas, não classificados em subitens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The space before the closing quote becomes part of the stored description. An SQL =
        ' lookup without the space still matches. Code that reads the value into .NET and compares
        ' it there sees two different strings, because String.Equals does not ignore trailing
        ' spaces.
        sSql &= "('104011120','Serviços de transporte rodoviário local regular de passageiros, em áreas metropolitanas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011610','Serviços de transporte ferroviário local de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011620','Serviços de transporte metroviário (metrô) local de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104013000','Serviços de transporte integrado local de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011300','Serviços de táxi', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011400','Serviços de carro com motorista, exceto táxi', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011210','Serviços de transporte escolar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011220','Serviços de transporte para aeroportos (shuttle)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011290','Serviços especiais de transporte rodoviário local regular de passageiros não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011790','Serviços de transporte terrestre para passeios turísticos (sightseeing), não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011900','Serviços de transporte terrestre local de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' From here the rows come in threes that differ in the fifth digit: 104012110, 104022110
        ' and 104032110 carry 1, 2 and 3 there. Their descriptions read local, no qualifier, and
        ' internacional in the same order. The cruise and catch-all triples below take the same
        ' step.
        sSql &= "('104012110','Serviços de transporte aquaviário local de passageiros, por navegação interior, em embarcações para travessia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022110','Serviços de transporte aquaviário de passageiros, por navegação interior, em embarcações para travessia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032110','Serviços de transporte aquaviário internacional de passageiros, por navegação interior, em embarcações para travessia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104012120','Serviços de transporte aquaviário local de passageiros, por navegação interior, em embarcações para cruzeiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022120','Serviços de transporte aquaviário de passageiros, por navegação interior, em embarcações para cruzeiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032120','Serviços de transporte aquaviário internacional de passageiros, por navegação interior, em embarcações para cruzeiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104012190','Serviços de transporte aquaviário local de passageiros, por navegação interior, não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022190','Serviços de transporte aquaviário nacional, exceto local, de passageiros, por navegação interior, não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032190','Serviços de transporte aquaviário internacional de passageiros, por navegação interior, não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104012900','Serviços de transporte aquaviário local de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104014900','Serviços de transporte aéreo local de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 104019000 closes the local passenger group with 9 in the sixth digit. Further down,
        ' 104029000 and 104039000 do the same for the codes whose fifth digit is 2 and 3. The
        ' three sit among their groups' rows rather than at the end of them.
        sSql &= "('104019000','Serviços de transporte local de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011710','Serviços de transporte rodoviário para passeios turísticos (sightseeing)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011720','Serviços de transporte ferroviário para passeios turísticos (sightseeing)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104012300','Serviços de transporte aquaviário para passeios turísticos (sightseeing)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104014300','Serviços de transporte aéreo para passeios turísticos (sightseeing)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The local and national charter rows are not related by a single digit. 104011510 and
        ' 104021310 differ in the fifth digit, 1 against 2, and also in the seventh, 5 against 3.
        ' The pairing shows in the descriptions only, so the other code cannot be derived from one
        ' of them.
        sSql &= "('104011510','Serviços de fretamento contínuo, local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021310','Serviços de fretamento contínuo, nacional, exceto local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011520','Serviços de fretamento eventual ou turístico, local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104012200','Serviços de transporte aquaviário local de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021320','Serviços de fretamento eventual ou turístico, nacional, exceto local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022300','Serviços de transporte aquaviário nacional, exceto local, de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031200','Serviços de transporte rodoviário internacional de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032400','Serviços de transporte aquaviário internacional de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021110','Serviços de transporte rodoviário nacional, exceto local, prestados exclusivamente por meio de ônibus', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021190','Serviços de transporte rodoviário nacional, exceto local, de passageiros, não classificados em subitens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021400','Serviços de transporte ferroviário nacional, exceto local, de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104021900','Serviços de transporte terrestre nacional, exceto local, de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031900','Serviços de transporte terrestre internacional de passageiros não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032200','Serviços de transporte aquaviário internacional costeiro de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032300','Serviços de transporte aquaviário internacional transoceânico de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022900','Serviços de transporte aquaviário nacional, exceto local, de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104029000','Serviços de transporte nacional, exceto local, de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104022200','Serviços de transporte aquaviário nacional costeiro de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031190','Serviços de transporte rodoviário internacional de passageiros não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031310','Serviços de transporte internacional ferroviário de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104031390','Serviços de transporte internacional de passageiros por veículos sobre trilhos não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104032900','Serviços de transporte aquaviário internacional de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104039000','Serviços de transporte internacional de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104023100','Serviços de transporte aéreo nacional, exceto local, regular de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104033100','Serviços de transporte aéreo internacional regular de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104014200','Serviços de transporte aéreo local de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104023300','Serviços de transporte aéreo nacional, exceto local, de passageiros, por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104033300','Serviços de transporte aéreo internacional de passageiros por fretamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104014100','Serviços de táxi aéreo local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104023200','Serviços de táxi aéreo nacional, exceto local', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104033200','Serviços de táxi aéreo internacional', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104023900','Serviços de transporte aéreo nacional, exceto local, de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104033900','Serviços de transporte aéreo internacional de passageiros, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104011690','Serviços de transporte local de passageiros por veículos sobre trilhos não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104041000','Locação de veículos rodoviários de passageiros com motorista', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104042000','Locação de embarcações de passageiros com tripulação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104043000','Locação de aeronaves de passageiros com tripulação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('104050000','Afretamento de embarcações de passageiros por tempo', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 105 cover freight transport: 83 rows here and 33 more after a single 106
        ' row, 116 in all.
        sSql &= "('105011110','Serviços de transporte rodoviário de cargas sólidas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011120','Serviços de transporte rodoviário de cargas líquidas, ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011130','Serviços de transporte rodoviário de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011410','Serviços de transporte rodoviário de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011210','Serviços de transporte rodoviário de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011220','Serviços de transporte rodoviário de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011310','Serviços de transporte rodoviário de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011320','Serviços de transporte rodoviário de cargas em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011420','Serviços de transporte rodoviário de mudanças domésticas e de mobília e outros objetos de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011430','Serviços de transporte rodoviário de cargas de grande porte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011440','Serviços de transporte rodoviário de veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' GLP is stored in capitals as written. Whether a search for glp finds this row depends on
        ' the collation of Descr_nbs: a case-insensitive collation matches it, a case-sensitive
        ' one does not.
        sSql &= "('105011451','Serviços de transporte rodoviário de combustíveis, lubrificantes e GLP, inclusive apresentados em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011452','Serviços de transporte rodoviário de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 105011451 and 105011452 differ in the ninth digit, 1 and 2. This row uses 9 there for
        ' the dangerous goods they do not cover. The rail, waterway and multimodal blocks below
        ' use the same 1, 2, 9 endings.
        sSql &= "('105011459','Serviços de transporte rodoviário de produtos perigosos não classificados em subitens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011230','Serviços de transporte rodoviário de carga frigorificada ou climatizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011500','Serviços de transporte rodoviário de cargas postais e malotes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105011900','Serviços de transporte rodoviário de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012110','Serviços de transporte ferroviário de cargas sólidas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012120','Serviços de transporte ferroviário de cargas líquidas, ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012130','Serviços de transporte ferroviário de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012410','Serviços de transporte ferroviário de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012210','Serviços de transporte ferroviário de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012220','Serviços de transporte ferroviário de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012500','Serviços de transporte ferroviário de bens e valores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012310','Serviços de transporte ferroviário de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012320','Serviços de transporte ferroviário de cargas em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012421','Serviços de transporte ferroviário de combustíveis, lubrificantes e GLP, inclusive apresentados em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012422','Serviço de transporte ferroviário de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012429','Serviços de transporte ferroviário de produtos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012230','Serviços de transporte ferroviário de carga frigorificada ou climatizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105012900','Serviços de transporte ferroviário de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105013100','Serviços de transporte de petróleo, gás natural e combustível por meio de dutos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105013200','Serviços de transporte de minérios por meio de dutos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105013900','Serviços de transporte de cargas por meio de dutos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The coastal and transoceanic rows alternate in pairs from here, and within a pair only
        ' the sixth digit differs. The coastal description takes 2 there and the transoceanic one
        ' 3, as in 105022110 and 105023110.
        sSql &= "('105022110','Serviços de transporte aquaviário costeiro de cargas sólidas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023110','Serviços de transporte aquaviário transoceânico de cargas sólidas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022120','Serviços de transporte aquaviário costeiro de cargas líquidas ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023120','Serviços de transporte aquaviário transoceânico de cargas líquidas, ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022130','Serviços de transporte aquaviário costeiro de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023130','Serviços de transporte aquaviário transoceânico de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022410','Serviços de transporte aquaviário costeiro de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023410','Serviços de transporte aquaviário transoceânico de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022210','Serviços de transporte aquaviário costeiro de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023210','Serviços de transporte aquaviário transoceânico de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022220','Serviços de transporte aquaviário costeiro de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023220','Serviços de transporte aquaviário transoceânico de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022310','Serviços de transporte aquaviário costeiro de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023310','Serviços de transporte aquaviário transoceânico de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022320','Serviços de transporte aquaviário costeiro de cargas em contêineres não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023320','Serviços de transporte aquaviário transoceânico de cargas em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022420','Serviços de transporte aquaviário costeiro de mudanças domésticas e de mobília e outros objetos de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023420','Serviços de transporte aquaviário transoceânico de mudanças domésticas e de mobília e outros objetos de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022430','Serviços de transporte aquaviário costeiro de cargas de grande porte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023430','Serviços de transporte aquaviário transoceânico de cargas de grande porte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022440','Serviços de transporte aquaviário costeiro de veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023440','Serviços de transporte aquaviário transoceânico de veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022451','Serviços de transporte aquaviário costeiro de combustíveis, lubrificantes e GLP, inclusive apresentado em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023451','Serviços de transporte aquaviário transoceânico de combustíveis, lubrificantes e GLP, inclusive apresentado em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022452','Serviços de transporte aquaviário costeiro de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023452','Serviços de transporte aquaviário transoceânico de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022459','Serviços de transporte aquaviário costeiro de produtos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023459','Serviços de transporte aquaviário transoceânico de produtos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022230','Serviços de transporte aquaviário costeiro de carga frigorificada ou climatizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105022900','Serviços de transportes aquaviário costeiro de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023230','Serviços de transporte aquaviário transoceânico de carga frigorificada ou climatizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105023900','Serviços de transporte aquaviário transoceânico de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The inland-navigation rows that start here put 1 in the same sixth digit, as in
        ' 105021110. Together with the coastal 2 and the transoceanic 3 above, this gives one
        ' waterway code per cargo type and route.
        sSql &= "('105021110','Serviços de transporte aquaviário por navegação interior de cargas sólidas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021120','Serviços de transporte aquaviário por navegação interior de cargas líquidas, ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021130','Serviços de transporte aquaviário por navegação interior de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021410','Serviços de transporte aquaviário por navegação interior de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021210','Serviços de transporte aquaviário por navegação interior de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021220','Serviços de transporte aquaviário por navegação interior de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021310','Serviços de transporte aquaviário por navegação interior de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021320','Serviços de transporte aquaviário por navegação interior de cargas em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021420','Serviços de transporte aquaviário por navegação interior de mudanças domésticas e de mobília e outros objetos de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021430','Serviços de transporte aquaviário por navegação interior de cargas de grande porte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021490','Serviços de transporte aquaviário por navegação interior de cargas especiais não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021440','Serviços de transporte aquaviário por navegação interior de veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021451','Serviços de transporte aquaviário por navegação interior de combustíveis, lubrificantes e GLP, inclusive apresentado em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021452','Serviços de transporte aquaviário por navegação interior de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021459','Serviços de transporte aquaviário por navegação interior de produtos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021230','Serviços de transporte aquaviário por navegação interior de carga frigorificada ou climatizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105021900','Serviços de transporte aquaviário por navegação interior de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This code begins with 106 but sits among the rows whose codes begin with 105. The
        ' position of a tuple has no effect on what is stored. When checking whether a code is
        ' already in the list, search the whole list, not only the block its prefix suggests.
        sSql &= "('106054000','Serviços de navegação de apoio ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032800','Serviços de transporte aéreo de cargas postais, remessas expressas e cargas congêneres', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description holds runs of two and three spaces between words, and they are stored
        ' as written. An = comparison or LIKE pattern written with single spaces does not match
        ' it, because padding is added at the end of a value only, never inside it.
        sSql &= "('105031100','Serviços de  transporte   aéreo   de   cargas   em   contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105031200','Serviços de transporte aéreo de cargas  em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032100','Serviços de transporte aéreo de produtos perigosos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032200','Serviços de transporte aéreo de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032300','Serviços de transporte aéreo de máquinas e veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032400','Serviços de transporte aéreo de perecíveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032500','Serviços de transporte aéreo de cargas frágeis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032600','Serviços de transporte aéreo de cargas controladas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032700','Serviços de transporte aéreo de valores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105032900','Serviços de transporte aéreo de cargas especiais não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105039000','Serviços de transporte aéreo de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Road, rail and pipeline freight share the 10501 prefix and differ in the sixth digit: 1
        ' for road, 2 for rail and 3 for pipelines. The waterway, air and multimodal rows change
        ' the fifth digit instead, to 2, 3 and 4. These multimodal codes therefore begin 10504.
        sSql &= "('105041100','Serviços de transporte multimodal de cargas sólidas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105041200','Serviços de transporte multimodal de cargas líquidas, ou liquefeitas, a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105041300','Serviços de transporte multimodal de cargas gasosas a granel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044100','Serviços de transporte multimodal de cargas vivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105042100','Serviços de transporte multimodal de carga solta, não unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105042200','Serviços de transporte multimodal de carga unitizada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105043100','Serviços de transporte multimodal de cargas em contêineres frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105043200','Serviços de transporte multimodal de cargas em contêineres não frigorificados ou climatizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044200','Serviços de transporte multimodal de mudanças domésticas e de mobília e outros objetos de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044300','Serviços de transporte multimodal de cargas de grande porte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044400','Serviços de transporte multimodal de veículos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044510','Serviços de transporte multimodal de combustíveis, lubrificantes e GLP, inclusive apresentado em botijões metálicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044520','Serviços de transporte multimodal de produtos químicos perigosos, exceto lubrificantes e GLP', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044590','Serviços de transporte multimodal de produtos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105042300','Serviços de transporte multimodal de carga frigorificada ou climatizada ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105044900','Serviços de transporte multimodal de cargas especiais não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105049000','Serviços de transporte multimodal de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105051000','Locação de veículos rodoviários de carga com operador', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105052000','Locação de embarcações de carga com tripulação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105053000','Locação de aeronaves de carga com tripulação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('105060000','Afretamento de embarcações de carga por tempo', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 106 run from here for 33 rows, covering cargo handling, storage and
        ' transport support. With the one 106 row placed among the 105 rows, there are 34 in all.
        sSql &= "('106011000','Serviços de manuseio de contêineres ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Many descriptions in this block end in a single space before the closing quote, while
        ' 106029000, 106049000 and others do not. SQL Server grouping and = comparison treat 'x '
        ' and 'x' as equal. A .NET dictionary keyed on the values read back keeps them apart.
        sSql &= "('106019000','Serviços de manuseio de cargas não classificados em subposições anteriores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106021000','Serviços de armazenagem frigorificada ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106022100','Serviços de armazenagem de petróleo e seus derivados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106022200','Serviços de armazenagem de combustíveis, lubrificantes e GLP, inclusive apresentado em botijões metálicos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106022300','Serviços de armazenagem de produtos químicos perigosos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106022900','Serviços de armazenagem de outros produtos perigosos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106023100','Serviços de armazenagem de granéis sólidos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106023200','Serviços de armazenagem de granéis líquidos ou liquefeitos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106023300','Serviços de armazenagem de granéis gasosos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106029000','Serviços de armazenagem não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106030000','Serviços de apoio ao transporte ferroviário ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106041000','Serviços de estações rodoviárias ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106042100','Serviços de operação de rodovias ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106042200','Serviços de operação de pontes e túneis ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106043000','Serviços de estacionamento ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106044000','Serviços de reboque para veículos particulares e comerciais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106049000','Serviços de apoio ao transporte rodoviário não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106051000','Serviços de operação de portos e canais, exceto manuseio de cargas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106052000','Serviços de praticagem e de atracação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106053000','Serviços de salvamento de embarcações ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106059000','Serviços de apoio ao transporte aquaviário não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106061100','Serviços de operação aeroportuária, exceto manuseio de cargas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106061200','Serviços de controle de tráfego aéreo ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106061900','Serviços de apoio ao transporte aéreo não classificados em suposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106070000','Serviços de agenciamento no transporte de cargas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 106090000, the broadest catch-all of this block, comes before the 10608 multimodal rows
        ' instead of after them. Its 9 is in the fifth digit, one level above the 9 in the sixth
        ' digit of 106089000 further down.
        sSql &= "('106090000','Serviços de apoio aos transportes não classificados em posições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106081000','Serviços de coleta e entrega de cargas no transporte multimodal', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106082000','Serviços de unitização ou desunitização de cargas no transporte multimodal ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106083000','Serviços de movimentação de cargas no transporte multimodal ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106084000','Serviços de consolidação ou desconsolidação documental de cargas no transporte multimodal ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('106089000','Serviços de apoio ao transporte multimodal de cargas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 106062000 is listed after the multimodal rows, apart from 106061100, 106061200 and
        ' 106061900 above. A reader scanning for the 10606 air-support codes finds three of them
        ' there and the fourth here.
        sSql &= "('106062000','Serviços de apoio ao transporte aeroespacial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 107 run from here for 3 rows, covering postal and delivery services.
        sSql &= "('107010000','Serviços postais e de telegrama', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('107020000','Serviços de coleta, transporte, remessa ou entrega de documentos ou encomendas, exceto remessas expressas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('107030000','Serviços de remessas expressas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 108 run from here for 6 rows, covering distribution of electricity, gas
        ' and water.
        sSql &= "('108011000','Serviços de transmissão de eletricidade', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('108012000','Serviços de distribuição de eletricidade', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 108030000 sits between the electricity rows and the three 10802 water rows that follow.
        ' Its fifth digit is 3 against their 2, and the stored set does not change with the order
        ' of these lines.
        sSql &= "('108030000','Serviços de distribuição de gás canalizado', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('108021000','Serviços de distribuição de água por meio de tubulações, exceto vapor de água e água quente', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('108022000','Serviços de distribuição de vapor de água, água quente e ar condicionado por meio de tubulações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('108023000','Serviços de distribuição de água, exceto por meio de tubulações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 109 run from here for 86 rows, covering financial, insurance and related
        ' services. Three more 109 rows appear after the 123 block.
        sSql &= "('109011000','Serviços de banco central', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109012100','Serviços de depósito para pessoas jurídicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109012200','Serviços de depósito para pessoas físicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109012900','Serviços de depósito para outros depositantes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013100','Serviços de financiamentos imobiliários residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013200','Serviços de financiamentos imobiliários não residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013300','Serviços de empréstimos e financiamentos pessoais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013400','Serviços de empréstimos e financiamentos comerciais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013500','Serviços de empréstimos e financiamentos industriais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013600','Serviços de empréstimos e financiamentos agropecuários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109013900','Serviços de concessão de crédito não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109014000','Serviços de cartão de crédito ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The financial lease rows from here are numbered in their last two digits. 109015111 to
        ' 109015117 carry 1 in the eighth digit and 1 to 7 in the ninth. 109015121 to 109015125
        ' carry 2 and 1 to 5, and 109015129 uses 9 for the rest of that subgroup.
        sSql &= "('109015111','Arrendamento mercantil financeiro de veículos rodoviários automotores para o transporte de passageiros ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015112','Arrendamento mercantil financeiro de veículos rodoviários automotores para o transporte de mercadorias ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015113','Arrendamento mercantil financeiro de veículos e equipamentos ferroviários ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015114','Arrendamento mercantil financeiro de outros equipamentos de transporte terrestre, inclusive de veículos de uso misto ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015115','Arrendamento mercantil financeiro de navios e outras embarcações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015116','Arrendamento mercantil financeiro de aeronaves', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015117','Arrendamento mercantil financeiro de contêineres ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015121','Arrendamento mercantil financeiro de máquinas e equipamentos agrícolas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015122','Arrendamento mercantil financeiro de máquinas e equipamentos de construção ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015123','Arrendamento mercantil financeiro de máquinas e equipamentos para escritórios, exceto computadores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015124','Arrendamento mercantil financeiro de computadores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015125','Arrendamento mercantil financeiro de equipamentos de telecomunicação ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015129','Arrendamento mercantil financeiro de outras máquinas e equipamentos não classificado em subposições anteriores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015210','Arrendamento mercantil financeiro de televisão e outros eletroeletrônicos domésticos, bem como seus acessórios ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015220','Arrendamento mercantil financeiro de mídias gravadas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015230','Arrendamento mercantil financeiro de móveis e eletrodomésticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015240','Arrendamento mercantil financeiro de equipamentos para diversão e lazer ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015250','Arrendamento mercantil financeiro de artigos de cama, mesa e banho', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109015290','Arrendamento mercantil financeiro de outras mercadorias não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 109019000 puts 9 in the sixth digit after the 10901 groups running from 109011000 to
        ' 109015290, so it gathers the 10901 cases its description marks as not classified there.
        ' Its three commas stay inside the literal and add no values.
        sSql &= "('109019000','Serviços financeiros, exceto bancos de investimento, serviços de seguros e previdência complementar, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109021000','Serviços de valoração de ativos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109022000','Serviços de subscrição de valores mobiliários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Two spaces end this description. Nothing in this method trims values, so the spaces are
        ' stored, counted by DATALENGTH and returned with the value when it is read back.
        sSql &= "('109023000','Serviços de fusões e aquisições  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109024000','Serviços de capital de risco e finanças corporativas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109029000','Serviços de banco de investimento não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109031100','Serviços de seguro de vida', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109031200','Serviços de previdência complementar aberta', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109031300','Serviços de previdência complementar fechada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109032100','Serviços de seguro de saúde', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109032200','Serviços de seguro de acidentes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033100','Serviços de seguro de veículos rodoviários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033200','Serviços de seguro de veículos e equipamentos para transporte ferroviário, aquaviário e aéreo ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033300','Serviços de seguro de cargas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033400','Serviços de seguro de outras propriedades', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033500','Serviços de seguro por responsabilidade civil', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033600','Serviços de seguro de crédito e de caução', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033700','Serviços de seguro de viagem ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033800','Serviços de seguro rural', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109033900','Serviços de outros seguros, excluídos os serviços de resseguro, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109041000','Serviços de resseguro de vida ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109042100','Serviços de resseguro saúde', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109042200','Serviços de resseguro de acidentes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The reinsurance rows mirror the insurance rows above and differ in the fifth digit.
        ' 109033100 and 109043100 both cover road vehicles, with 3 for insurance and 4 for
        ' reinsurance. This reinsurance description also carries a trailing space that its
        ' insurance twin does not.
        sSql &= "('109043100','Serviços de resseguro de veículos rodoviários ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043200','Serviços de resseguro de veículos e equipamentos para transporte ferroviário, aquaviário e aéreo ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043300','Serviços de resseguro de cargas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043400','Serviços de resseguro de outras propriedades', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043500','Serviços de resseguro de responsabilidade civil', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043600','Serviços de resseguro de crédito e caução ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043700','Serviços de resseguro rural', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109043900','Serviços de outros resseguros não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109051100','Serviços de corretagem de títulos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109051200','Serviços de corretagem de derivativos e commodities', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109051300','Serviços de compensação de transações financeiras, inclusive com ativos financeiros (clearinghouse)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109052100','Serviços de gestão e administração de carteiras de ativos, exceto fundos de pensão ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109053000','Serviços de guarda e custódia ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109054000','Serviços relacionados à administração de mercados financeiros ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109055000','Serviços de consultoria financeira ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109056000','Serviços de câmbio ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109057000','Serviços de classificação de risco (rating)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109058000','Serviços fiduciários ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109052200','Serviços de administração fundos de investimento e fundos de pensão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109052300','Serviços de gestão e administração de trust', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109059000','Serviços auxiliares aos serviços financeiros não classificados em subposições anteriores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109061100','Serviços de agenciamento e corretagem de seguros, resseguros e previdência complementar, exceto de seguros saúde', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109061200','Serviços de corretagem de seguros saúde ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109062000','Serviços de perícia e avaliação de seguros e resseguros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109063000','Serviços atuariais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109064000','Serviços de gestão de fundos de previdência complementar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109069000','Serviços auxiliares a seguros, resseguros e previdência complementar não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109070000','Serviços de seguro de recebíveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109080000','Fomento comercial (factoring)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109091000','Serviços de holding de patrimônio de empresas subsidiárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109092000','Serviços de holding de valores mobiliários e outros ativos financeiros e fundos e entidades financeiras similares', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109110000','Serviços financeiros e serviços relacionados não classificados em posições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 110 run from here for 11 rows, covering real estate services and property
        ' rental.
        sSql &= "('110011100','Serviços de administração e locação de imóveis residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This is one of the longest descriptions in the list, about 200 characters. Descr_nbs
        ' must hold at least that many. If the column is narrower, SQL Server's default truncation
        ' check rejects the value, and with it the entire INSERT.
        sSql &= "('110011210','Serviços de administração e locação, sublocação, arrendamento, direito de passagem ou permissão de uso, compartilhado ou não, de ferrovia, rodovia, postes, cabos, dutos e condutos de qualquer natureza', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 110011290 puts 9 in the eighth digit after 110011210, the only other 1100112 code here.
        ' By its description, it takes the non-residential properties that row leaves out.
        sSql &= "('110011290','Serviços de administração e locação de outros imóveis não residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110012100','Serviços de intermediação na compra e venda de imóveis residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110012200','Serviços de intermediação na compra e venda de imóveis não residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110013000','Serviços de avaliação de imóveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110014000','Serviços de consultoria imobiliária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110015000','Serviços de assessoria de gestão condominial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110019000','Serviços imobiliários não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110021000','Locação de imóveis residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('110022000','Locação de imóveis não residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 111 run from here for 70 rows, covering operating leases and the
        ' licensing or temporary assignment of rights.
        sSql &= "('111011100','Arrendamento mercantil operacional ou locação de veículos rodoviários automotores para o transporte de até oito passageiros, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011200','Arrendamento mercantil operacional ou locação de veículos rodoviários automotores para o transporte de cargas, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011300','Arrendamento mercantil operacional ou locação de veículos e equipamentos de transporte ferroviário, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011400','Arrendamento mercantil operacional ou locação de outros equipamentos de transporte terrestre, inclusive de veículos de uso misto, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011500','Arrendamento mercantil operacional ou locação de navios e outras embarcações, sem tripulação ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011600','Arrendamento mercantil operacional ou locação de aeronaves, sem tripulação ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111011700','Arrendamento mercantil operacional ou locação de contêineres ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111012000','Arrendamento mercantil operacional ou locação de máquinas e equipamentos agrícolas, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111013000','Arrendamento mercantil operacional ou locação de máquinas e equipamentos de construção, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111014000','Arrendamento mercantil operacional ou locação de máquinas e equipamentos para escritórios, exceto computadores, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111015000','Arrendamento mercantil operacional ou locação de computadores, sem operador', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111016000','Arrendamento mercantil operacional ou locação de equipamentos de telecomunicação, sem operador ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 111019000 closes the 11101 lease rows with 9 in the sixth digit. Its siblings run from 1
        ' in 111011100 to 6 in 111016000. Rows such as 111029000 below repeat the pattern for the
        ' 11102 goods.
        sSql &= "('111019000','Arrendamento mercantil operacional ou locação de máquinas e equipamentos, sem operador, não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111021000','Arrendamento mercantil operacional ou locação de televisão e outros eletroeletrônicos, bem como seus acessórios ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111022000','Arrendamento mercantil operacional ou locação de mídias gravadas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111023000','Arrendamento mercantil operacional ou locação de móveis e eletrodomésticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111024000','Arrendamento mercantil operacional ou locação de equipamentos para diversão e lazer ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111025000','Arrendamento mercantil operacional ou locação de artigos de cama, mesa e banho', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111026000','Arrendamento mercantil operacional ou locação de roupas e calçados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111029000','Arrendamento mercantil operacional ou locação de outras mercadorias não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111031000','Licenciamento de direitos de obras literárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111032100','Licenciamento de direitos de produção, distribuição ou comercialização de programas de computador (software)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111032200','Licenciamento de direitos de uso de programas de computador (software)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111032900','Licenciamento de direitos sobre programas de computador (software) e bancos de dados não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033100','Licenciamento de direitos de autor de obras cinematográficas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033200','Licenciamento de direitos de autor de obras jornalísticas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033300','Licenciamento de direitos de autor de obras publicitárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033400','Licenciamento de direitos conexos de artistas intérpretes ou executantes em obras audiovisuais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033500','Licenciamento de direitos conexos de produtores de obras audiovisuais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033610','Licenciamento de direitos de obras audiovisuais sobre transmissões de eventos esportivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033620','Licenciamento de direitos de obras audiovisuais sobre transmissões de programas televisivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033690','Licenciamento de direitos de obras audiovisuais sobre outras transmissões televisivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111033900','Licenciamento de direitos de obras audiovisuais não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111034100','Licenciamento de direitos de autor de obras musicais ou literomusicais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111034200','Licenciamento de direitos conexos de artistas intérpretes ou executantes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111034300','Licenciamento de direitos conexos de produtores de fonogramas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111035000','Licenciamento de direitos relacionados à radiodifusão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111039000','Licenciamento de direitos de autor e de direitos conexos não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' The temporary assignment rows from here mirror the licensing rows above and differ in
        ' the fifth digit. 111031000 and 111061000 both cover literary works, with 3 for licensing
        ' and 6 for temporary assignment.
        sSql &= "('111061000','Cessão temporária de direitos de obras literárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111062000','Cessão temporária de direitos sobre programas de computador (software)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063100','Cessão temporária de direitos de autor de obras cinematográficas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063200','Cessão temporária de direitos de autor de obras jornalísticas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063300','Cessão temporária de direitos de autor de obras publicitárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063400','Cessão temporária de direitos conexos de artistas intérpretes ou executantes em obras audiovisuais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063500','Cessão temporária de direitos conexos de produtores de obras audiovisuais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063610','Cessão temporária de direitos de obras audiovisuais sobre transmissões de eventos esportivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063620','Cessão temporária de direitos de obras audiovisuais sobre transmissões de programas televisivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063690','Cessão temporária de direitos de obras audiovisuais sobre outras transmissões televisivas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111063900','Cessão temporária de direitos de obras audiovisuais não classificada em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111064100','Cessão temporária de direitos de autor de obras musicais e literomusicais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111064200','Cessão temporária de direitos conexos de artistas intérpretes ou executantes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111064300','Cessão temporária de direitos conexos de produtores de fonogramas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111065000','Cessão temporária de direitos relacionados à radiodifusão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111069000','Cessão temporária de direitos de autor e de direitos conexos não classificada em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111041000','Licenciamento de direitos sobre patentes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111042000','Licenciamento de direitos sobre marcas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111043000','Licenciamento de direitos sobre desenho industrial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111049000','Licenciamento de direitos sobre a propriedade industrial não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111051000','Licenciamento de direitos sobre cultivares', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111052000','Licenciamento de direitos sobre topografias de circuitos integrados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111053000','Licenciamento de direitos relativos à informação não divulgada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111059000','Licenciamento de outros direitos não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 111057000 follows 111059000, the catch-all of the 11105 rows, instead of preceding it.
        ' 111054100 through 111056000 come after the 111100000 row. The 11105 codes therefore sit
        ' in two runs separated by that row.
        sSql &= "('111057000','Licenciamento de direitos sobre informações relativas à experiência adquirida no setor industrial, comercial ou científico (know-how)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Franquia is one of the shortest descriptions in the list: eight letters with no accent,
        ' so the code page cannot change it. 111100000 has 10 in its fourth and fifth digits,
        ' where the other 111 codes here have 01 to 06.
        sSql &= "('111100000','Franquia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111054100','Exploração de recursos vegetais, inclusive florestais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111054200','Exploração de recursos minerais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111055100','Licenciamento de direitos sobre conhecimento tradicional associado a recursos genéticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111055900','Licenciamento de direitos sobre conhecimento tradicional não classificado em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('111056000','Licenciamento de direitos relativos ao acesso a recursos genéticos, exceto os decorrentes do conhecimento tradicional', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 111032300 belongs by its code with 111032100, 111032200 and 111032900 among the software
        ' licensing rows far above, yet it is the last 111 row here. Nothing in the statement
        ' links it to them; the grouping exists only in the codes.
        sSql &= "('111032300','Licenciamento de direitos sobre bancos de dados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 112 run from here for 18 rows, covering research and development.
        sSql &= "('112011100','Serviços de pesquisa e desenvolvimento em ciências físicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112011200','Serviços de pesquisa e desenvolvimento em química e biologia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112011900','Serviços de pesquisa e desenvolvimento em ciências não classificadas em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112012000','Serviços de pesquisa e desenvolvimento em biotecnologia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112013100','Serviços de pesquisa e desenvolvimento em Tecnologia da Informação e Comunicação (TIC)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112013200','Serviços de pesquisa e desenvolvimento em nanotecnologia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112013300','Serviços de pesquisa e desenvolvimento em engenharia e tecnologia nucleares', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112013400','Serviços de pesquisa e desenvolvimento em engenharia e tecnologia em micro-ondas de potência', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112013900','Serviços de pesquisa e desenvolvimento em engenharia e tecnologia não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112014000','Serviços de pesquisa e desenvolvimento em ciências médicas, odontológicas e farmacêuticas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112015000','Serviços de pesquisa e desenvolvimento em ciências agrárias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112019000','Serviços de pesquisa e desenvolvimento em ciências, engenharia e tecnologia não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112021000','Serviços de pesquisa e desenvolvimento em psicologia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112022000','Serviços de pesquisa e desenvolvimento em ciências econômicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112023000','Serviços de pesquisa e desenvolvimento em direito', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112029000','Serviços de pesquisa e desenvolvimento em ciências sociais e humanidades não classificadas em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112024000','Serviços de pesquisa e desenvolvimento em línguas e literatura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('112030000','Serviços de pesquisa e desenvolvimento interdisciplinar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 113 run from here for 13 rows, covering legal, auditing, accounting and
        ' notarial services.
        sSql &= "('113011000','Serviços de representação e consultoria jurídica criminal', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113012000','Serviços de representação e consultoria jurídica em outras áreas do direito, exceto consultoria tributária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113013000','Serviços de documentação e certificação, exceto os serviços notariais e de registro', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113014000','Serviços de arbitragem, conciliação e mediação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113019000','Serviços jurídicos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113021100','Serviços de auditoria contábil', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113021900','Serviços de auditoria não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113022100','Serviços de contabilidade', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113022200','Serviços de escrituração mercantil', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113022300','Serviços de folha de pagamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113031000','Serviços de consultoria tributária para pessoas jurídicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113032000','Serviços de consultoria tributária para pessoas físicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('113040000','Serviços notariais e de registro', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 114 run from here for 98 rows, covering professional, technical and
        ' management services. Two more 114 rows sit inside the 123 block, for 100 in all.
        sSql &= "('114011100','Serviços de consultoria em gestão estratégica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011200','Serviços de consultoria em gestão financeira ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011300','Serviços de consultoria em gestão de recursos humanos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011400','Serviços de consultoria em gestão de marketing ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Several 114 descriptions, this one included, contain a doubled space between two words.
        ' The space is stored as written, so matching the single-spaced phrase by = or LIKE fails
        ' for these rows while it succeeds for their neighbours.
        sSql &= "('114011500','Serviços de consultoria  em gestão operacional', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011600','Serviços de consultoria em gestão energética', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011700','Serviços de consultoria  em gestão de cadeia logística', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114012100','Serviços  de gestão em processos de negócios ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114011900','Serviços de consultoria em gestão empresarial não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114012900','Serviços de gestão não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114013200','Serviços de relações públicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114013100','Serviços de assessoria de imprensa', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114013900','Serviços de assessoria empresarial não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114021100','Serviços de consultoria em arquitetura ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114021200','Serviços de arquitetura para projetos de construções residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114021300','Serviços de arquitetura para projetos de construções não residenciais  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114021400','Serviços de arquitetura para restauração de prédios históricos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114021500','Serviços de arquitetura relativos ao acompanhamento e fiscalização da execução de projetos arquitetônicos e urbanísticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114022100','Serviços de planejamento urbano ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114022200','Serviços de planejamento de áreas rurais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114023100','Serviços de consultoria em paisagismo', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114023200','Serviços de paisagismo, exceto consultoria', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114029000','Serviços de arquitetura, de planejamento urbano e de áreas rurais e de paisagismo não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114031000','Serviços de consultoria  em engenharia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032110','Serviços de engenharia  para projetos de construção residencial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032120','Serviços de engenharia  para projetos de construção não residencial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032211','Serviços de engenharia para projetos de exploração de minerais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032221','Serviços de engenharia para projetos de veículos terrestres', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032290','Serviços de engenharia para outros projetos industriais e de fabricação, exceto para projetos de energia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032300','Serviços de engenharia para projetos de infraestrutura de transportes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032212','Serviços de engenharia para projetos de exploração de petróleo e gás', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032213','Serviços de engenharia para projetos de refino de petróleo e petroquímica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032214','Serviços de engenharia para projetos de unidades de produção de biocombustíveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032400','Serviços de engenharia para projetos de energia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032500','Serviços de engenharia para projetos de telecomunicações, radiodifusão e televisão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032600','Serviços de engenharia para projetos de gerenciamento de resíduos (perigosos e não perigosos)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032700','Serviços de engenharia para projetos de distribuição de água e rede de esgoto', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032223','Serviços de engenharia para projetos de veículos aéreos e aeroespaciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032222','Serviços de engenharia para projetos de embarcações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114032900','Serviços de engenharia  para outros projetos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114033000','Serviços de gerenciamento de projetos de construção ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114039000','Serviços de engenharia não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114041100','Serviços de consultoria geológica e geofísica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114041200','Serviços geofísicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114041300','Serviços geoquímicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114041400','Serviços de informações para avaliação e exploração de recursos naturais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114041900','Serviços geológicos, geofísicos e outros de prospecção não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114042100','Serviços topográficos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114042200','Serviços cartográficos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114043000','Serviços meteorológicos e de previsão do tempo', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114044100','Serviços de análise e de exames técnicos sobre pureza e composição ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114044200','Serviços de análise e de exames técnicos de propriedades físicas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114044300','Serviços de análise e de exames técnicos de sistemas elétricos e mecânicos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114044400','Serviços de inspeção técnica de veículos de transporte rodoviário', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114044900','Serviços de análise e de exames técnicos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114051100','Serviços hospitalares, com ou sem internação, para animais domésticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 114059000, the veterinary catch-all with 9 in the sixth digit, is the second veterinary
        ' row. Siblings with 2, 3, 4, 5 and 6 in that digit, such as 114052100 and 114056000,
        ' follow it.
        sSql &= "('114059000','Serviços veterinários não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114052100','Serviços hospitalares, com ou sem internação, para animais de corte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114053000','Serviços funerários, de cremação e de embalsamamento de animais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114054000','Serviços de bancos de órgãos, sangue, sêmen, tecidos, óvulos e outros materiais biológicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114051200','Serviços de atendimento, assistência ou tratamento para animais domésticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114052200','Serviços de atendimento, assistência ou tratamento para animais de corte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114055000','Planos de atendimento e assistência médico-veterinária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114056000','Serviços de guarda,  adestramento, embelezamento e alojamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114061100','Serviços de campanhas publicitárias ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114061200','Serviços de marketing direto e mala direta', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114061900','Serviços de propaganda não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114062000','Aquisição ou venda de espaço ou tempo para propaganda, sob comissão ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114063100','Venda de espaço para propaganda em mídia impressa, exceto sob comissão ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114063200','Venda de tempo para propaganda em rádio e televisão, exceto sob comissão ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114063300','Venda de espaço para propaganda na rede mundial de computadores, exceto sob comissão ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114063400','Venda de espaço para propaganda em mídia exterior, exceto sob comissão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114063900','Venda de espaço ou tempo para propaganda, exceto sob comissão, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114070000','Pesquisas de mercado e serviços de pesquisa de opinião pública', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081100','Serviços fotográficos de retratos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081200','Serviços fotográficos e videográficos para propaganda', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081300','Serviços fotográficos e videográficos de eventos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081400','Serviços fotográficos especiais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081500','Serviços de restauração e retoque de fotografias ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114081900','Serviços fotográficos e videográficos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114082000','Serviços de processamento de fotografias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114091100','Serviços de design de interiores para espaços comerciais e públicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114091200','Serviços de design de interiores para espaços residenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 114099000, the catch-all of the 11409 design rows, comes before 114092400 and the other
        ' 11409 rows listed after it. Its text also holds a doubled space before design.
        sSql &= "('114099000','Serviços especializados de  design não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092400','Serviços de desenho industrial de mobiliários e itens de decoração', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092500','Serviços de desenho industrial de utensílios e equipamentos eletrodomésticos e eletroeletrônicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092900','Serviços de desenho industrial não classificados em subposições anteriores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114093000','Serviços de design de marcas, imagens, objetos gráficos e digitais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092100','Serviços de desenho industrial de embalagens, expositores de loja e objetos promocionais para comunicação e vendas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092200','Serviços de desenho industrial de produtos, utensílios, equipamentos, vestuário, calçados, ornamentos, joias e objetos pessoais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114092300','Serviços de  desenho industrial de máquinas, equipamentos, acessórios e objetos de uso industrial de qualquer natureza', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114101000','Serviços de consultoria ambiental', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114109000','Serviços de consultoria técnica e científica não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 114150000, with 15 in its fourth and fifth digits, closes the 114 groups as a whole. It
        ' is listed before 114110000 through 114140000, whose values are lower.
        sSql &= "('114150000','Serviços profissionais, técnicos e gerenciais não classificados em posições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114110000','Serviços de tradução e de intérpretes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114120000','Serviços para registros de marcas comerciais e de franquias empresariais, exceto as licenças de uso de direito', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114130000','Serviços de prospecção de clientes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114140000','Serviços de prospecção de fornecedores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 115 run from here for 24 rows, covering information technology services.
        ' No code in the list begins with 116; the next block starts with 117.
        sSql &= "('115011000','Serviços de consultoria em tecnologia da informação (TI) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115012000','Serviços de segurança em tecnologia da informação (TI) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115013000','Serviços de " & usrLogin & " em tecnologia da informação (TI) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115021000','Serviços de projeto, desenvolvimento e instalação de aplicativos e programas não personalizados (não customizados) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115022000','Serviços de projeto e desenvolvimento, adaptação e instalação de aplicativos personalizados (customizados) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115023000','Serviços de projeto e desenvolvimento de estruturas e conteúdo de páginas eletrônicas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115024000','Serviços de projeto e desenvolvimento de estruturas e conteúdo de bancos de dados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115025000','Serviços de integração de sistemas em tecnologia da informação (TI) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115029000','Serviços de projeto e desenvolvimento de aplicativos e programas em tecnologia da informação (TI) não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115030000','Serviços de projeto e desenvolvimento de redes em tecnologia da informação (TI) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115040000','Serviços de projeto e desenvolvimento de topografias de circuitos integrados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115050000','Serviços de projeto de circuitos integrados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115061000','Serviços de hospedagem de sítios eletrônicos na rede mundial de computadores ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115062100','Serviços de hospedagem de aplicativos e programas software como serviço (SaaS)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115062200','Serviços de fornecimento de infraestrutura como serviço (IaaS)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115062300','Serviços de fornecimento de plataformas como serviço (PaaS)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115062900','Serviços de hospedagem de aplicativos e programas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115069000','Serviços de hospedagem e de disponibilização de infraestrutura em tecnologia da informação (TI) não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115071000','Serviços de gerenciamento de redes em tecnologia da informação (TI)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115072000','Serviços de gerenciamento de sistemas computacionais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115079000','Serviços de gerenciamento de infraestrutura em tecnologia da informação (TI) não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115080000','Serviços de manutenção de aplicativos e programas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('115090000','Serviços de processamento de dados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 115100000 ends the 115 rows. Its fourth and fifth digits, 10, come after the 01 to 09 of
        ' the other 115 codes, and its description uses the same not-classified wording as the
        ' other catch-all rows.
        sSql &= "('115100000','Serviços de tecnologia da informação (TI) não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 117 run from here for 36 rows, covering telecommunications, on-line
        ' content, libraries and broadcasting.
        sSql &= "('117012100','Serviços de chamadas de telecomunicações fixas comutadas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117012900','Serviços de telecomunicações fixas não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117011100','Serviços de interconexão pelo uso da rede fixa', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117013100','Serviços de voz nas telecomunicações móveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117013200','Serviços de texto nas telecomunicações móveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117013300','Serviços de transmissão de dados nas telecomunicações móveis, exceto serviços de texto', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117011200','Serviços de interconexão pelo uso de rede móvel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117013400','Serviços de telecomunicações móveis para usuários visitantes (roaming)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117019000','Serviços de telecomunicações, exceto pela rede mundial de computadores, não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117014000','Serviços de redes privadas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117015100','Serviços de transmissão de dados local, nacional ou internacional', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117015200','Serviços de exploração de linha dedicada local, nacional ou internacional', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117062200','Serviços de distribuição de pacotes básicos de progamação de televisão por assinatura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117062300','Serviços de distribuição de pacotes de programação adicional de televisão por assinatura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117062400','Serviços de distribuição de programas de televisão por assinatura, na modalidade pague por exibição(pay-per-view)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117011900','Serviços de operadoras não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117021000','Serviços de fornecimento de infraestrutura de acesso (backbone) à rede mundial de computadores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117022100','Serviços de acesso à rede mundial de computadores por banda estreita', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117022200','Serviços de acesso à rede mundial de computadores por banda larga', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117029000','Serviços de telecomunicações pela rede mundial de computadores não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117031000','Serviços de oferta de livros, jornais, periódicos, diretórios e malas diretas de acesso imediato (on-line)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117032100','Serviços de oferta de áudio para download', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117032200','Serviços de oferta de áudio de conteúdo contínuo (streaming)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117033100','Serviços de oferta de arquivos contendo filmes e vídeos para download', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117033200','Serviços de oferta de filmes e vídeos de conteúdo contínuo (streaming)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117039100','Serviços de oferta de jogos de acesso imediato (on-line) ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117039200','Serviços de oferta de conteúdo de portais de busca na rede mundial de computadores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117039900','Serviços de oferta de outros conteúdos de acesso imediato (on-line) não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117041000','Serviços de agências de notícias para jornais e periódicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117042000','Serviços de agências de notícias para mídia audiovisual', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117051000','Serviços de biblioteca', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117052000','Serviços de arquivo', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 117062100 opens a run of 11706 codes, although 117062200, 117062300 and 117062400 appear
        ' much earlier among the fixed and mobile telecom rows. The 11706 codes are therefore
        ' split between two places in the text.
        sSql &= "('117062100','Serviços de transmissão de sinais, sons e imagens de rádio e televisão, aberta ou por assinatura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117061100','Serviços de programação dos canais de rádio', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117061200','Serviços de programação dos canais de televisão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('117069000','Serviços de difusão, programação e distribuição de programas de rádio e televisão não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 118 run from here. This block holds 47 rows with that prefix plus one 125
        ' row, covering staffing, security, cleaning, travel and office support.
        sSql &= "('118011100','Serviço de recrutamento e seleção de profissionais executivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118011200','Serviço de recrutamento e seleção de profissionais, exceto executivos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118012100','Serviços de fornecimento de mão de obra terceirizada, exceto temporária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118012200','Serviços de fornecimento de mão de obra temporária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118012900','Serviços de fornecimento de mão de obra não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118021000','Serviços de investigação ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118022000','Serviços de consultoria em segurança ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118023000','Serviços de sistemas de segurança ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118024000','Serviços de carro-forte', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118025000','Serviços de guarda e escolta armada ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118029000','Serviços de segurança não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118032100','Serviços de desinfecção e extermínio de pragas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' A worked length for this row: Serviços gerais de limpeza has 26 characters, so
        ' LEN(Descr_nbs) returns 26. With a varchar column in a single-byte code page, DATALENGTH
        ' returns 28, the extra 2 being the two trailing spaces.
        sSql &= "('118031000','Serviços gerais de limpeza  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118032200','Serviços de limpeza de janelas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118032900','Serviços especializados de limpeza não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118051100','Serviços de reservas para transporte aéreo de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118051200','Serviços de reservas para transporte ferroviário de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118051300','Serviços de reservas para transporte rodoviário de passageiros', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118051400','Serviços de reservas de carros de aluguel', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118051900','Serviços de reservas para transporte de passageiros não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118052100','Serviços de reservas de hospedagem, exceto em unidades compartilhadas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118052200','Serviços de reservas e intercâmbio de unidades compartilhadas (time-share)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118052300','Serviços de reservas em cruzeiros ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118052400','Serviços de reservas de pacotes turísticos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118053100','Serviços de reservas para centros de convenções, auditórios e salas de exposições', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118054000','Serviços de operadoras de turismo ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118055000','Serviços de guias turísticos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118056100','Serviços de promoção turística ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118056200','Serviços de informação a visitantes ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118061000','Serviços de informação cadastral e análise de crédito', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118062000','Serviços de cobrança ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118063100','Serviços de call center ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118063900','Serviços de apoio às atividades empresariais por meio de telefone não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118064000','Serviços combinados de escritório e apoio administrativo ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118065100','Serviços de fotocópias e outros serviços de reprodução de documentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118065200','Serviços de execução e envio de mala direta e de elaboração de listas de endereços ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118065300','Serviços de preparação de documentos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118065900','Serviços especializados de apoio a escritório não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118066100','Serviços de assistência e organização de convenções ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118066200','Serviços de assistência e organização de feiras de negócios', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118066300','Serviços de assistência e organização de exposições e outros eventos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118067000','Serviços de jardinagem  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118069000','Serviços de apoio não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118068100','Serviços de agenciamento de modelos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This is the only code in the list that begins with 125, and it sits among the 118 rows.
        ' Its position affects nothing stored, but it will not be found by looking for a 125
        ' block.
        sSql &= "('125059000','Serviços desportivos e recreacionais desportivos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118040000','Serviços de acondicionamento e empacotamento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 118068200 and 118068300 continue the agency rows begun with 118068100 above. The 125 row
        ' and 118040000 separate them from it.
        sSql &= "('118068200','Serviços de agenciamento de artistas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('118068300','Serviços de agenciamento de atletas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 119 run from here for 13 rows, covering support to farming, mining and
        ' utility distribution.
        sSql &= "('119011000','Serviços de apoio à agricultura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119012000','Serviços de apoio à pecuária', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119013000','Serviços de apoio à produção florestal (silvicultura)', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119014000','Serviços de apoio à pesca', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119015000','Serviços de apoio à aquicultura', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119021000','Serviços de apoio à extração de petróleo e gás', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119029000','Serviços de apoio à mineração não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119031100','Serviços de apoio à transmissão de eletricidade', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119031200','Serviços de apoio à distribuição de eletricidade', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119032000','Serviços de apoio à distribuição de gás por meio de tubulações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119033000','Serviços de apoio à distribuição de água por meio de tubulações, exceto vapor de água e água quente', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119035000','Serviços de apoio à distribuição de água, exceto por meio de tubulações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('119034000','Serviços de apoio à distribuição de vapor de água, água quente e ar condicionado por meio de tubulações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 120 run from here for 35 rows, covering maintenance, repair and
        ' installation of equipment and goods.
        sSql &= "('120011000','Serviços de manutenção e reparação de produtos metálicos, exceto maquinários e equipamentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120012000','Serviços de manutenção e reparação de computadores e seus periféricos e de maquinário para escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013110','Serviços de manutenção e reparação de veículos rodoviários motorizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013120','Serviços de manutenção e reparação de veículos rodoviários não motorizados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013500','Serviços de manutenção e reparação de veículos militares', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013420','Serviços de manutenção e reparação de motores, turborreatores e turbopropulsores aeronáuticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013430','Serviços de manutenção e reparação  de foguetes e equipamentos aeroespaciais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013410','Serviços de manutenção e reparação de aeronaves, exceto de motores, turborreatores e turbopropulsores aeronáuticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013300','Serviços de manutenção e reparação de veículos aquaviários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013200','Serviços de manutenção e reparação de veículos sobre trilhos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120013900','Serviços de manutenção e reparação de maquinários e equipamentos de transporte não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120014000','Serviços de manutenção e reparação de plataformas, inclusive navios-plataforma, para extração de petróleo e gás', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description writes eletro-eletrônicos with a hyphen. 109015210, 111021000 and
        ' 114092500 spell the word without one, so a text search for either spelling finds only
        ' one set of these rows.
        sSql &= "('120018100','Serviços de manutenção e reparação de aparelhos eletro-eletrônicos domésticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120017000','Serviços de manutenção e reparação de equipamentos e aparelhos de telecomunicações', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120018200','Serviços de manutenção e reparação de instrumentos e equipamentos médico-hospitalares, odontológicos, óticos e de precisão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120018300','Serviços de manutenção e reparação de equipamentos militares', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120015000','Serviços de manutenção e reparação de maquinários e equipamentos de uso industrial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120016000','Serviços de manutenção e reparação de maquinários e equipamentos de uso comercial', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120018900','Serviços de manutenção e reparação de outros maquinários e equipamentos  não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120021000','Serviços de manutenção e reparação de produtos de couro, calçados, malas e bolsas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120022000','Serviços de manutenção e reparação de relógios e joias', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120023000','Serviços de manutenção e reparação de móveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120024000','Serviços de manutenção de roupas e outros produtos têxteis ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120029000','Serviços de manutenção e reparação de outros bens de consumo não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120031000','Serviços de instalação de produtos metálicos, exceto maquinário e equipamentos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032110','Serviços de montagem sob encomenda de turbinas industriais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 120032110 and 120032190 differ in the eighth digit, and 9 again marks the not-classified
        ' case. 120032610 and 120032690 below follow the same pairing.
        sSql &= "('120032190','Serviços de instalação de maquinários, aparelhos e equipamentos industriais não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032200','Serviços de instalação de computadores e seus periféricos e maquinário de escritório', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032300','Serviços de instalação de equipamentos e aparelhos de comunicação, incluindo de rádio e de televisão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032400','Serviços de instalação de maquinários, equipamentos, instrumentos e aparelhos médico-hospitalares, óticos e de precisão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032510','Serviços de instalação de sensores e sistemas de armas', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032520','Serviços de instalação de maquinários, aparelhos e equipamentos de emprego militar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032610','Serviços de montagem sob encomenda de motores, turborreatores e turbopropulsores aeronáuticos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032690','Serviços de instalação de maquinários e equipamentos de transporte  não classificados em itens anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('120032900','Serviços de instalação de maquinários, aparelhos e equipamentos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 121 run from here for 5 rows, covering publishing and printing.
        sSql &= "('121011000','Serviços de editoração', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('121012100','Serviços de impressão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('121012200','Serviços relacionados à impressão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('121012300','Serviços de reprodução de mídia gravada', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('121013000','Serviços de publicação ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 122 run from here for 18 rows, covering education.
        sSql &= "('122011100','Serviços de creche ou de entidade equivalente', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122011200','Serviços de pré-escola', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122011900','Serviços de educação infantil não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122012000','Serviços de ensino fundamental', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122013000','Serviços de ensino médio', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122020000','Serviços de educação técnica de nível médio', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122031000','Serviços de ensino fundamental de jovens e adultos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122032000','Serviços de ensino médio de jovens e adultos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122041000','Serviços educacionais de graduação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122042000','Serviços educacionais de pós-graduação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122043000','Serviços educacionais de extensão', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122044000','Serviços educacionais de cursos sequenciais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122051100','Serviços de educação com enfoque cultural ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122051200','Serviços de educação desportiva e recreacional ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122051300','Serviços de educação em línguas estrangeiras e de sinais', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122051400','Serviços de palestras e conferências', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 122051900 puts 9 in the seventh digit after 122051100 to 122051400, which use 1 to 4
        ' there. By its description, it collects the education services those four leave out.
        sSql &= "('122051900','Serviços de educação, inclusive treinamento não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('122052000','Serviços de apoio aos serviços educacionais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 123 run from here. This block holds 27 rows with that prefix, covering
        ' health and social assistance, and has two 114 rows in the middle of it.
        sSql &= "('123011100','Serviços cirúrgicos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123011200','Serviços ginecológicos e obstétricos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123011300','Serviços psiquiátricos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123011900','Serviços hospitalares não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123011500','Serviços de atendimento de urgência ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019600','Serviços de ambulância ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123011400','Serviços prestados em Unidades de Terapia Intensiva', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123012100','Serviços de clínica médica ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123012200','Serviços médicos especializados ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123012300','Serviços odontológicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019100','Serviços de enfermagem ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019200','Serviços de fisioterapia ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019300','Serviços laboratoriais ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019400','Serviços de diagnóstico por imagem', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019500','Serviços de bancos de material biológico humano ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123019800','Serviços de psicologia', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description starts with Outros, not Serviços. Rows such as Comércio varejista,
        ' Franquia and the Arrendamento and Locação rows also start with other words. A prefix
        ' search on Serviços therefore misses part of the list.
        sSql &= "('123019900','Outros serviços de saúde humana não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' These two codes begin with 114 although they sit among the 123 health rows. They count
        ' toward the 114 total of 100 rows, not the 123 total.
        sSql &= "('114011800','Serviços de consultoria em gestão hospitalar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('114012200','Serviços de gestão hospitalar', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123021000','Serviços de cuidado em saúde em unidades de acolhimento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123022100','Serviços de assistência a idosos em unidades de acolhimento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123022200','Serviços de assistência a crianças e adolescentes com deficiência em unidades de acolhimento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123022300','Serviços de assistência a adultos com deficiência em unidades de acolhimento', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123042000','Serviços de orientação e aconselhamento relacionados a crianças e adolescentes', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123049000','Serviços de assistência social sem acomodação não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123030000','Serviços de assistência social com acomodação', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123041100','Serviços de reabilitação vocacional para pessoas com deficiência', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123041200','Serviços de reabilitação vocacional para desempregados', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('123041900','Serviço de reabilitação vocacional não classificados nas subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' These three codes begin with 109 although they follow the 123 rows. Together with the 86
        ' rows in the main 109 block, they make 89 rows with that prefix.
        sSql &= "('109101000','Serviços de planos privados de assistência à saúde', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109102000','Serviços de corretagem de planos privados de assistência à saúde', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('109109000','Serviços de planos privados de assistência à saúde e serviços relacionados não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' Codes starting 124 run from here to the end of the list, 19 rows covering water
        ' treatment, sewage and waste. Summing every block gives 67 + 5 + 18 + 68 + 116 + 34 + 3 +
        ' 6 + 89 + 11 + 70 + 18 + 13 + 100 + 24 + 36 + 47 + 1 + 13 + 35 + 5 + 18 + 27 + 19 = 843
        ' rows, the count the 1000-row limit applies to.
        sSql &= "('124010000','Serviços de tratamento de água ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124021000','Serviços de esgoto e tratamento de esgotos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124022000','Serviços de esvaziamento e limpeza de fossas sépticas ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This description contains a doubled space before resíduos, which is stored as written. A
        ' lookup on the single-spaced wording does not match it, even though the SQL = comparison
        ' ignores the trailing spaces of other rows in this block.
        sSql &= "('124031200','Serviços de coleta de resíduos perigosos industriais, exceto  resíduos de serviços de saúde e outros resíduos biológicos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124031900','Serviços de coleta de outros resíduos perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124031100','Serviços de coleta de resíduos de serviços de saúde e outros resíduos biológicos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124033100','Serviços de coleta de resíduos gerais de origem doméstica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124033200','Serviços de coleta de resíduos gerais, exceto de origem doméstica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124032100','Serviços de coleta de resíduos recicláveis, não perigosos, de origem doméstica  ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124032200','Serviços de coleta de resíduos recicláveis, não perigosos, exceto de origem doméstica', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124041100','Serviços de triagem, preparação, consolidação e estocagem de resíduos perigosos ', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124042100','Serviços de tratamento de resíduos perigosos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124042200','Serviços de eliminação de resíduos perigosos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124041900','Serviços de triagem, preparação, consolidação e estocagem de resíduos não perigosos, exceto os recicláveis', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124043100','Serviços de tratamento e eliminação de resíduos não perigosos em aterros sanitários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124043200','Serviços de tratamento e eliminação de resíduos não perigosos em  aterros, exceto os sanitários', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        sSql &= "('124043300','Serviços de incineração de resíduos não perigosos', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' 124043900 is the not-classified row for the 12404 waste treatment codes, and the final
        ' tuple, 124041300, follows it. The last row is placed by the terminator it carries, not
        ' by its code, which sorts below several rows listed before it.
        sSql &= "('124043900','Serviços de tratamento e eliminação de resíduos não perigosos não classificados em subposições anteriores', 0, GETDATE(), '" & usrLogin & "')," & vbNewLine
        ' This is the only tuple that ends with ");" instead of "),". To append a row after it,
        ' change this terminator to a comma and end the new last tuple with the semicolon. A comma
        ' left before the semicolon, or a missing comma between tuples, is a syntax error, and SQL
        ' Server then stores none of the rows.
        sSql &= "('124041300','Serviços de triagem, preparação, consolidação e estocagem de resíduos recicláveis não perigosos', 0, GETDATE(), '" & usrLogin & "');" & vbNewLine

        ' Nothing is passed for parameters because every value is already written into the SQL
        ' text. adCmdText makes ADO run that text as a command rather than treat it as a table or
        ' procedure name. No handler surrounds this call, so any database error reaches the caller
        ' of InsereTabNBS. Since the load is a single INSERT, such an error leaves no part of it
        ' stored.
        NotasFiscais.ExecuteSql(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
    End Sub

End Class
