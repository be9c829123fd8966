' Creates or refreshes tax classification and tax situation records through SQL text run by each
' repository's ExecuteSql. ImportarRegistroClassificacao finds the type-5 SituacaoTributaria row
' for a CST code, or creates it through CriarSituacaoTributaria, and then updates or inserts the
' ClassificacaoTributaria row that points at that row's Num_st. CriarSituacaoTributaria takes a
' new number from GerNumControl and picks its description from a fixed table of codes.
' AtualizarSituacaoTributaria rewrites descriptions of existing type-5 rows from the same codes.
' Text parameters are embedded as SQL literals after EscaparAspas doubles their quotes.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerReformaTributaria

    ''' <summary>
    ''' Runs a lookup, then an upsert, with no caller-visible return. Any failure is rethrown with
    ''' the classification code in the message and the original exception kept as InnerException.
    ''' </summary>
    Private Sub ImportarRegistroClassificacao(codigoClassificacao As String, _
                                               cstIbsCbs As String, _
                                               nomeDescricao As String, _
                                               descricaoCompleta As String, _
                                               pRedIBS As Double, _
                                               pRedCBS As Double, _
                                               usrLogin As String, _
                                               oRepo As Global.Talledex.UAU.Repositorio.NotasFiscais)
        Try
            ' Se descricaoCompleta não foi fornecida, usa o nomeDescricao
            If String.IsNullOrEmpty(descricaoCompleta) Then
                ' Nothing or an empty string falls back to the short name, so Descricao_ct is
                ' never written from an empty input when nomeDescricao has text.
                descricaoCompleta = nomeDescricao
            End If

            ' NaN and negatives become 0, for example -5 becomes 0. There is no upper bound here,
            ' so 150 is stored as given.
            If Double.IsNaN(pRedIBS) OrElse pRedIBS < 0 Then pRedIBS = 0
            If Double.IsNaN(pRedCBS) OrElse pRedCBS < 0 Then pRedCBS = 0

            ' Verifica se o CST já existe na SituacaoTributaria
            Dim sql As String = String.Format("SELECT Num_st FROM SituacaoTributaria WHERE Codigo_st = '{0}' AND Tipo_st = 5", EscaparAspas(cstIbsCbs))
            ' Only Tipo_st = 5 rows match, so the same code stored under another type is ignored
            ' and a new type-5 row is created instead.
            Dim rs As Recordset = oRepo.ExecuteSql(sql)

            Dim numST As String
            ' An empty result or a null Num_st both lead to creating a new situation row. Its
            ' number is then used as the foreign value below.
            If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("Num_st").Value) Then
                numST = rs.Fields("Num_st").Value.ToString()
            Else
                ' Cria nova situação tributária
                Dim novoCST As Integer = CriarSituacaoTributaria(cstIbsCbs, usrLogin, oRepo)
                numST = novoCST.ToString()
            End If

            ' Verifica se a classificação já existe
            sql = String.Format("SELECT COUNT(*) as Qtd FROM ClassificacaoTributaria WHERE Codigo_ct = '{0}'", EscaparAspas(codigoClassificacao))
            rs = oRepo.ExecuteSql(sql)

            Dim classExiste As Boolean = False
            If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("Qtd").Value) Then
                ' Any count above zero takes the update path. If several rows share the code, the
                ' UPDATE's WHERE changes all of them.
                classExiste = CInt(rs.Fields("Qtd").Value) > 0
            End If

            ' Monta SQL de inserção/atualização da classificação
            If classExiste Then
                ' Atualiza
                sql = "UPDATE ClassificacaoTributaria SET " & vbCrLf
                ' numST is written unquoted, as a numeric literal.
                sql &= "    NumST_ct = " & numST & "," & vbCrLf
                sql &= "    Descricao_ct = '" & EscaparAspas(descricaoCompleta) & "'," & vbCrLf
                ' ToString uses the current culture, so under a comma-decimal culture 60.5 prints
                ' as "60,5". Replacing the comma yields the SQL literal 60.5.
                sql &= "    PorcentReducaoIBS_ct = " & pRedIBS.ToString().Replace(",", ".") & "," & vbCrLf
                sql &= "    PorcentReducaoCBS_ct = " & pRedCBS.ToString().Replace(",", ".") & "," & vbCrLf
                ' An update overwrites the registration date and user, so they record the latest
                ' import rather than the first insert.
                sql &= "    DataCad_ct = GETDATE()," & vbCrLf
                sql &= "    UsrCad_ct = '" & EscaparAspas(usrLogin) & "'" & vbCrLf
                sql &= "WHERE Codigo_ct = '" & EscaparAspas(codigoClassificacao) & "'"
            Else
                ' Insere
                sql = "INSERT INTO ClassificacaoTributaria (" & vbCrLf
                sql &= "    NumST_ct, Codigo_ct, Descricao_ct, AtInat_ct, UsrCad_ct, DataCad_ct," & vbCrLf
                sql &= "    PorcentReducaoIBS_ct, PorcentReducaoCBS_ct" & vbCrLf
                sql &= ") VALUES (" & vbCrLf
                ' New rows get AtInat_ct = 0, the same value CriarSituacaoTributaria writes to
                ' AtInat_st.
                sql &= "    " & numST & ", '" & EscaparAspas(codigoClassificacao) & "', '" & EscaparAspas(descricaoCompleta) & "', 0, '" & EscaparAspas(usrLogin) & "', GETDATE()," & vbCrLf
                sql &= "    " & pRedIBS.ToString().Replace(",", ".") & ", " & pRedCBS.ToString().Replace(",", ".") & vbCrLf
                sql &= ")"
            End If

            oRepo.ExecuteSql(sql)

        Catch ex As Exception
            ' Wrapping loses the original exception type for callers. The message and inner
            ' exception still carry the details.
            Throw New Exception("Erro ao importar classificação " & codigoClassificacao & ": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reserves the number before inserting, then returns that same number so the caller can link
    ''' the classification to it.
    ''' </summary>
    Private Function CriarSituacaoTributaria(codigoST As String, usrLogin As String, oRepo As Global.Talledex.UAU.Repositorio.NotasFiscais) As Integer
        Dim gerador As New GerNumControl()
        Dim novoNum As Integer = CInt(gerador.GeraNumControl("SituacaoTributaria", 0))

        ' Define descrição baseada no código
        Dim descricao As String = ""
        ' Codes outside this list are stored as "Outros". The list mirrors lstSituacoesTributarias
        ' in AtualizarSituacaoTributaria, so both must change together to keep descriptions
        ' consistent.
        Select Case codigoST
            Case "000" : descricao = "Tributação integral"
            Case "010" : descricao = "Tributação com alíquotas uniformes"
            Case "011" : descricao = "Tributação com alíquotas uniformes reduzidas"
            Case "200" : descricao = "Alíquota reduzida"
            Case "210" : descricao = "Redução de alíquota com redutor de base de cálculo"
            Case "220" : descricao = "Alíquota fixa"
            Case "221" : descricao = "Alíquota fixa proporcional"
            Case "222" : descricao = "Redução de base de cálculo"
            Case "400" : descricao = "Isenção"
            Case "410" : descricao = "Imunidade e não incidência"
            Case "510" : descricao = "Diferimento"
            Case "515" : descricao = "Diferimento com redução de alíquota"
            Case "550" : descricao = "Suspensão"
            Case "620" : descricao = "Tributação monofásica"
            Case "800" : descricao = "Transferência de crédito"
            Case "810" : descricao = "Ajuste de IBS na ZFM"
            Case "811" : descricao = "Ajustes"
            Case "820" : descricao = "Tributação em declaração de regime específico"
            Case "830" : descricao = "Exclusão de base de cálculo"
            Case Else : descricao = "Outros"
        End Select

        Dim sql As String = "INSERT INTO SituacaoTributaria (Tipo_st, Codigo_st, Descricao_st, AtInat_st, UsrCad_st, DataCad_st, Num_st) " & vbCrLf
        ' descricao is concatenated without EscaparAspas, so any literal added to the Select Case
        ' must not contain a single quote.
        sql &= "VALUES (5, '" & EscaparAspas(codigoST) & "', '" & descricao & "', 0, '" & EscaparAspas(usrLogin) & "', GETDATE(), " & novoNum & ")"

        oRepo.ExecuteSql(sql)

        Return novoNum
    End Function

    ''' <summary>
    ''' Nothing or empty input yields "", so callers embed '' rather than NULL. Otherwise each quote
    ''' is doubled, for example d'água becomes d''água.
    ''' </summary>
    Private Function EscaparAspas(texto As String) As String
        If String.IsNullOrEmpty(texto) Then Return ""
        Return texto.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Only updates rows that already exist; missing codes are not inserted here. Each code costs
    ''' one SELECT and, when found, one UPDATE on the same repository.
    ''' </summary>
    Public Sub AtualizarSituacaoTributaria()

        Dim repSituacao As New Global.Talledex.UAU.Repositorio.SituacaoTributaria
        Dim rstSituacao As New UAUADODB.Recordset
        Dim strSql As New System.Text.StringBuilder

        Dim lstSituacoesTributarias As New List(Of KeyValuePair(Of String, String)) From
            {
                New KeyValuePair(Of String, String)("000", "Tributação integral"),
                New KeyValuePair(Of String, String)("010", "Tributação com alíquotas uniformes"),
                New KeyValuePair(Of String, String)("011", "Tributação com alíquotas uniformes reduzidas"),
                New KeyValuePair(Of String, String)("200", "Alíquota reduzida"),
                New KeyValuePair(Of String, String)("210", "Redução de alíquota com redutor de base de cálculo"),
                New KeyValuePair(Of String, String)("220", "Alíquota fixa"),
                New KeyValuePair(Of String, String)("221", "Alíquota fixa proporcional"),
                New KeyValuePair(Of String, String)("222", "Redução de base de cálculo"),
                New KeyValuePair(Of String, String)("400", "Isenção"),
                New KeyValuePair(Of String, String)("410", "Imunidade e não incidência"),
                New KeyValuePair(Of String, String)("510", "Diferimento"),
                New KeyValuePair(Of String, String)("515", "Diferimento com redução de alíquota"),
                New KeyValuePair(Of String, String)("550", "Suspensão"),
                New KeyValuePair(Of String, String)("620", "Tributação monofásica"),
                New KeyValuePair(Of String, String)("800", "Transferência de crédito"),
                New KeyValuePair(Of String, String)("810", "Ajuste de IBS na ZFM"),
                New KeyValuePair(Of String, String)("811", "Ajustes"),
                New KeyValuePair(Of String, String)("820", "Tributação em declaração de regime específico"),
                New KeyValuePair(Of String, String)("830", "Exclusão de base de cálculo")
            }

        Try
            For Each kvp As KeyValuePair(Of String, String) In lstSituacoesTributarias

                ' The builder is reused across statements, so it is cleared before each new query.
                strSql.Clear()
                strSql.Append(String.Format("SELECT Num_st " & _
                                "FROM SituacaoTributaria " & _
                                "WHERE Codigo_st = '{0}' " & _
                                "AND Tipo_st = 5", EscaparAspas(kvp.Key)))

                rstSituacao = repSituacao.ExecuteSql(strSql.ToString)

                ' Only existence matters; Num_st is not read. The UPDATE targets every type-5 row
                ' with that code.
                If Not rstSituacao.EOF Then

                    strSql.Clear()
                    strSql.Append("UPDATE SituacaoTributaria ")
                    ' Keys and values come from the fixed list and are concatenated unescaped, so
                    ' entries added to the list must not contain single quotes.
                    strSql.Append(String.Format("SET Descricao_st = '{0}' ", kvp.Value))
                    strSql.Append(String.Format("WHERE Codigo_st = '{0}' ", kvp.Key))
                    strSql.Append("AND Tipo_st = 5")

                    repSituacao.ExecuteSql(strSql.ToString)

                End If

            Next

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. The loop stops at the first failure,
            ' and updates already executed are not undone by this method.
            Throw
        End Try

    End Sub

End Class
