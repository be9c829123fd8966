' Checks and saves data tied to a prospect: neighbourhood interests, documents, the history of the
' person responsible for the prospect, and phone numbers. The two Valida functions return an empty
' string when everything passes, or the message for the first rule broken, so callers must treat
' any non-empty result as a rejection. Changes of responsible follow one path:
' GerenciarGravacaoProspectHistoricoRespons compares the old and new responsible and ends the open
' history rows. DefinirResponsavel then updates CodPesRespons_ppt and adds new open rows through
' InserirProspectHistoricoRespons, which numbers each row. When the general setting
' WResponsaveisDiferentes reads "Não", the spouse's prospect is updated and logged along with the
' prospect. Every Catch rethrows with a bare Throw, so errors reach the caller with their original
' stack.
Partial Public Class GerProspect


#Region " GerVProspect"
    ''' <summary>
    ''' Walks the recordset row by row and stops at the first broken rule. A city with no
    ''' neighbourhood may appear only once, and never next to rows of that same city with a
    ''' neighbourhood, in either order. Each city and neighbourhood pair may appear only once, and
    ''' each must exist in the locality tables. If the argument is Nothing, the result is an empty
    ''' string.
    ''' </summary>
    Public Function ValidaGravacaoDadosProspectInteresseBairros(prospectInteresseBairros As Talledex.UAU.Repositorio.ProspectInteresseBairro) As String

        Dim strRetorno As String = String.Empty
        Dim glVLocalidade As New Talledex.UAU.Comp.GerLocalidade
        Dim oProspectInteresseBairro As Talledex.UAU.Repositorio.ProspectInteresseBairro
        ' list_cidade collects every city code seen, whether or not its row has a neighbourhood;
        ' list_cidade_bairro collects "city|neighbourhood" keys, so 10 with 5 becomes "10|5".
        Dim list_cidade As List(Of String) = New List(Of String)
        Dim list_cidade_bairro As List(Of String) = New List(Of String)

        Try
            'Valida a Interesse Bairro

            If Not IsNothing(prospectInteresseBairros) Then
                oProspectInteresseBairro = New Talledex.UAU.Repositorio.ProspectInteresseBairro()

                With prospectInteresseBairros

                    ' Rewinds the caller's recordset. On success the cursor is left at EOF, and on
                    ' failure it is left on the row that failed.
                    .DefaultView.MoveFirst()

                    While Not .DefaultView.EOF

                        If IsDBNull(.DefaultView.Fields("NumBrr_pib").Value) = True Then

                            ' Any earlier row for this city, with or without a neighbourhood,
                            ' blocks a city-only row. Example: rows (10,5) then (10,null) fail
                            ' here on the second row.
                            If list_cidade.Contains(.DefaultView.Fields("NumCid_pib").Value, StringComparer.CurrentCultureIgnoreCase) = True Then
                                strRetorno = "A cidade [" & .DefaultView.Fields("NumCid_pib").Value & "] do interesse está sem bairro. Assim, não pode estar duplicada."
                                Return strRetorno
                            Else
                                list_cidade.Add(.DefaultView.Fields("NumCid_pib").Value)
                            End If

                            ' Inside this With, .DefaultView means the city lookup result, which
                            ' is why the message below reads the city from
                            ' prospectInteresseBairros by name.
                            With glVLocalidade.ConsultarCidadeChave(.DefaultView.Fields("NumCid_pib").Value)
                                If .DefaultView.RecordCount < 1 Then
                                    strRetorno = "A cidade [" & prospectInteresseBairros.DefaultView.Fields("NumCid_pib").Value & "] do interesse não está cadastrada."
                                    Return strRetorno
                                End If
                            End With

                        ElseIf list_cidade_bairro.Contains(.DefaultView.Fields("NumCid_pib").Value & "|" & .DefaultView.Fields("NumBrr_pib").Value) = True Then
                            strRetorno = "O bairro [" & .DefaultView.Fields("NumBrr_pib").Value & "] da cidade [" & .DefaultView.Fields("NumCid_pib").Value & "] do interesse está duplicado."
                            Return strRetorno
                        Else

                            ' The city was seen but never with a neighbourhood, so an earlier
                            ' city-only row exists. Example: rows (10,null) then (10,5): "10|5" is
                            ' new, list_cidade holds 10, and no key starts with "10|", so the row
                            ' is rejected.
                            If list_cidade.Contains(.DefaultView.Fields("NumCid_pib").Value) = True AndAlso Not list_cidade_bairro.Exists(Function(c) c.StartsWith(prospectInteresseBairros.DefaultView.Fields("NumCid_pib").Value & "|")) Then
                                strRetorno = "A cidade [" & .DefaultView.Fields("NumCid_pib").Value & "] do interesse está sem bairro. Assim, não pode estar duplicada."
                                Return strRetorno
                            End If


                            ' Both lists are updated before the neighbourhood lookup, so a later
                            ' row that conflicts with this one is caught even though this row has
                            ' not yet been confirmed as registered.
                            list_cidade_bairro.Add(.DefaultView.Fields("NumCid_pib").Value & "|" & .DefaultView.Fields("NumBrr_pib").Value)

                            list_cidade.Add(.DefaultView.Fields("NumCid_pib").Value)

                            ' As with the city lookup, the inner .DefaultView belongs to the
                            ' neighbourhood result, so the message reads the codes from the input
                            ' recordset by name.
                            With glVLocalidade.ConsultarBairroPorCidade(.DefaultView.Fields("NumCid_pib").Value, .DefaultView.Fields("NumBrr_pib").Value)
                                If .DefaultView.RecordCount < 1 Then
                                    strRetorno = "O bairro [" & prospectInteresseBairros.DefaultView.Fields("NumBrr_pib").Value & "] da cidade [" & prospectInteresseBairros.DefaultView.Fields("NumCid_pib").Value & "] do interesse não está cadastrado."
                                    Return strRetorno
                                End If
                            End With
                        End If

                        ' The cursor only advances when the row passed every check; each failing
                        ' branch returns first.
                        .DefaultView.MoveNext()
                    End While
                End With

            End If


            Return strRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks every document in list order and returns the first failure as a message. The nation
    ''' and UF are checked only when both are filled in on the document. The user is checked for
    ''' every document.
    ''' </summary>
    Public Function ValidaGravacaoDadosDocumentosProspect(listaProspectDocumentos As List(Of Talledex.UAU.Repositorio.ProspectDocInfo)) As String
        Dim strRetorno As String = String.Empty
        Dim glVLocalidade As New Talledex.UAU.Comp.GerLocalidade
        Dim glVUsuario As New Talledex.UAU.Comp.GerUsuarios

        Dim oNacaoInfo As New Talledex.UAU.Repositorio.Nacao
        Dim oUfInfo As New Talledex.UAU.Repositorio.CadastroUF
        Dim oUsuarioInfo As New Talledex.UAU.Repositorio.Usuarios

        Try

            For Each itemDocumentos In listaProspectDocumentos
                'Validando a Nação 
                If itemDocumentos.UfDoc_ppd <> Nothing And itemDocumentos.CodNacao_ppd <> Nothing Then

                    ' Both lookups run before either result is checked, so when both are missing
                    ' the nation message is the one returned.
                    oNacaoInfo = glVLocalidade.ConsultarNacaoPorChave(itemDocumentos.CodNacao_ppd)
                    oUfInfo = glVLocalidade.ConsultarUFPorNacao(itemDocumentos.UfDoc_ppd.ToString, itemDocumentos.CodNacao_ppd.ToString)


                    If oNacaoInfo.RowCount = 0 Then
                        strRetorno = "Nação " & itemDocumentos.CodNacao_ppd & " não está cadastrada no UAU."
                        Return strRetorno
                    End If

                    If oUfInfo.RowCount = 0 Then
                        strRetorno = "A UF " & itemDocumentos.UfDoc_ppd & " não está cadastrada para a nação " & itemDocumentos.CodNacao_ppd & "."
                        Return strRetorno
                    End If
                End If

                'Validando o Usuário
                If itemDocumentos.UsrAlt_ppd <> Nothing Then
                    ' When UsrAlt_ppd is not filled in, no lookup runs, and the check below reads
                    ' whatever oUsuarioInfo holds: the previous document's lookup, or the object
                    ' created at the start for the first document.
                    oUsuarioInfo = glVUsuario.ConsultarUsuarioPorChave(itemDocumentos.UsrAlt_ppd)
                End If

                If oUsuarioInfo.RowCount = 0 Then
                    strRetorno = "O usuário " & itemDocumentos.UsrAlt_ppd & " não está cadastrado no UAU."
                    Return strRetorno
                End If

            Next

            Return strRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets Info.Num_phr before inserting, so the caller's object carries the assigned number
    ''' afterwards. Reading the maximum and inserting are two separate database calls.
    ''' </summary>
    Public Sub InserirProspectHistoricoRespons(Info As Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo)

        Try
            'Calculandoo Numeral do Histórico de Responsáveis
            Dim glVProspectHistoricoRespons As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
            With glVProspectHistoricoRespons
                ' The number is the prospect's highest Num_phr plus one, as the key is the prospect
                ' and the number. For example, 41 gives 42, and a prospect with no rows gets 1.
                .Aggregate.Num_phr.Function = Talledex.UAU.DAL.AggregateParameter.Func.Max
                .Aggregate.Num_phr.Alias = "MaxProspHistResp"
                .Where.NumProsp_phr.Value = Info.NumProsp_phr
                .Query.Load("AND")

                'Caso não venha nada Já define como um
                If .IsColumnNull("MaxProspHistResp") Then
                    Info.Num_phr = 1
                Else
                    Info.Num_phr = .DefaultView.Fields("MaxProspHistResp").Value + 1
                End If
            End With

            ' A separate repository instance does the insert, so the aggregate query state set up
            ' above does not carry over into it.
            Dim objhistorico As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
            objhistorico.Insert(Info)
        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Saves changes to an existing history row. The callers in this class fill NumProsp_phr and
    ''' Num_phr first, either from GetInfoData or by copying the recordset fields.
    ''' </summary>
    Public Sub AlterarProspectHistoricoRespons(Info As Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo)

        Try

            Dim objhistorico As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
            objhistorico.Alter(Info)

        Catch ex As Exception

            Throw

        End Try


    End Sub
    ''' <summary>
    ''' For each prospect in the recordset, ends one open history row held by responsavelAntigo,
    ''' stamped with the logged-in user and a fixed note. It then makes responsavelNovo the
    ''' responsible through DefinirResponsavel.
    ''' </summary>
    Public Sub AlterarPessoaResponsavelProspect(responsavelAntigo As Integer, responsavelNovo As Integer, prospects As Talledex.UAU.Repositorio.Prospect, usuarioLogado As String)

        Try
            With prospects
                .DefaultView.MoveFirst()
                Do While Not .DefaultView.EOF
                    Dim oProspectInfo As Talledex.UAU.Repositorio.ProspectInfo = .GetInfoData
                    'Primeiro busca o Último histórico de responsável


                    Dim prospectHistoricoResponsavel As Talledex.UAU.Repositorio.ProspectHistoricoRespons = ConsultarHistoricoResponsPorProspect(oProspectInfo.Num_ppt, responsavelAntigo)

                    'Caso tenha, alterar a data fim para encerrar, pois será Alterar o responsável
                    ' Agora deve encerrar as datas dos responsáveis anteriores
                    If Not CType(prospectHistoricoResponsavel.DefaultView, UAUADODB.Recordset).EOF Then

                        Dim oResponsavel As Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo = prospectHistoricoResponsavel.GetInfoData()
                        ' Date.Today is formatted day-first and parsed back by CDate under the
                        ' current culture. This keeps only the date part, but it depends on the
                        ' culture reading "dd/MM/yyyy" correctly.
                        oResponsavel.DataFim_phr = CDate(Date.Today.ToString("dd/MM/yyyy"))
                        oResponsavel.Obs_phr = "Mudou o responsável na Estrutura de comissão"
                        oResponsavel.UsrCad_phr = usuarioLogado

                        AlterarProspectHistoricoRespons(oResponsavel)
                    End If

                    'Alterar Responsável
                    DefinirResponsavel(responsavelNovo, oProspectInfo.Num_ppt, usuarioLogado)
                    ' DefinirResponsavel above runs with its defaults, so when the spouse setting
                    ' applies, the spouse's prospect is also updated and both get a new history
                    ' row.
                    .MoveNext()

                Loop
            End With


        Catch ex As Exception

            Throw

        End Try


    End Sub
    ''' <summary>
    ''' Removes every responsible-history row of the prospect, open and closed alike. The key is an
    ''' Integer, so the text joined into the SQL is always a number.
    ''' </summary>
    Public Sub ExcluirProspectHistoricoRespons(Num_ppt As Integer)
        Dim strSQL As String = ""
        Try
            Dim glVProspectHistoricoRespons As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
            strSQL = "DELETE FROM " & glVProspectHistoricoRespons.QuerySource
            strSQL = strSQL + " WHERE NumProsp_phr = " & Num_ppt.ToString()
            glVProspectHistoricoRespons.ExecuteSql(strSQL)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' oProspInfo carries the new responsible and oProspect the stored one, and a null column
    ''' counts as 0 on both sides. When the two match, nothing is written. Otherwise the newest open
    ''' row of the old responsible is ended, then the spouse's open row is ended when the setting
    ''' applies, and finally DefinirResponsavel records the new responsible.
    ''' </summary>
    Public Sub GerenciarGravacaoProspectHistoricoRespons(oProspInfo As Talledex.UAU.Repositorio.ProspectInfo, oProspect As Talledex.UAU.Repositorio.Prospect, ByVal strUserCad As String)
        Dim intCodResp As Integer
        Dim intCodRespAnterior As Integer
        Dim historicoRespAnterior As Talledex.UAU.Repositorio.ProspectHistoricoRespons
        Dim oHistoricoRespons As Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo
        Dim oGerconfiguracoesUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
        Dim objTmp As Talledex.UAU.Repositorio.Prospect

        Dim NumProspectConjuge As Integer = -1
        Dim CodPesResponsConjuge As Integer


        Try
            'Preenchendo o a pessoa responsável
            If oProspInfo.IsColumnNull(oProspInfo.ColumnNames.CodPesRespons_ppt) Then
                ' 0 means "no responsible", the same value DefinirResponsavel turns into NULL.
                intCodResp = 0
            Else
                intCodResp = oProspInfo.CodPesRespons_ppt
            End If


            'preenchendo codigo do responsável anterior 
            If oProspect.IsColumnNull(CType(oProspect, Repositorio._Prospect).ColumnNamesCOM.CodPesRespons_ppt()) Then
                intCodRespAnterior = 0
            Else
                intCodRespAnterior = CType(oProspect, Repositorio._Prospect).CodPesRespons_ppt()

            End If


            'Não houve mudança de responsável franqueado e sai da rotina
            If intCodRespAnterior = intCodResp Then
                Return
            End If

            'Preenchendo o Historico do Reponsável Anterior
            If intCodRespAnterior <> 0 Then

                'Encerra o Histórico Anterior
                historicoRespAnterior = New Talledex.UAU.Repositorio.ProspectHistoricoRespons
                ' With TOP1 and the descending Num_phr order, only the most recent open row of the
                ' old responsible is returned.
                historicoRespAnterior = ConsultarHistoricoResponsPorProspect(oProspInfo.Num_ppt, intCodRespAnterior, True)

                If Not CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).EOF Then
                    oHistoricoRespons = New Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo

                    oHistoricoRespons.NumProsp_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("NumProsp_phr").Value
                    oHistoricoRespons.Num_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("Num_phr").Value
                    oHistoricoRespons.CodPesRespons_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("CodPesRespons_phr").Value
                    oHistoricoRespons.DataCad_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("DataCad_phr").Value
                    oHistoricoRespons.DataFim_phr = CDate(Date.Today.ToString("dd/MM/yyyy"))
                    oHistoricoRespons.Obs_phr = "Alterado na tela de manutenção de prospect"
                    ' The row keeps its original registering user, while
                    ' AlterarPessoaResponsavelProspect instead stamps the logged-in user.
                    oHistoricoRespons.UsrCad_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("UsrCad_phr").Value

                    AlterarProspectHistoricoRespons(oHistoricoRespons)

                End If

            End If

            If oGerconfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WResponsaveisDiferentes", "-1") = "Não" Then
                'busca o prospeto do cônjuge
                objTmp = ConsultarConjugeProspect(oProspInfo.Num_ppt)

                If objTmp.RowCount > 0 Then
                    NumProspectConjuge = CType(objTmp, Repositorio._Prospect).Num_ppt
                    ' A spouse with no responsible gets -1, which makes the check below skip the
                    ' spouse's history.
                    CodPesResponsConjuge = IIf(CType(objTmp, Repositorio._Prospect).IsColumnNull("CodPesRespons_ppt"), -1, CType(objTmp, Repositorio._Prospect).CodPesRespons_ppt)
                End If

            End If


            ' Both values must be set: NumProspectConjuge stays -1 when the setting does not apply
            ' or no spouse prospect exists.
            If NumProspectConjuge > -1 And CodPesResponsConjuge > -1 Then
                'Inativa o histórico anterior do Cônjuge
                historicoRespAnterior = ConsultarHistoricoResponsPorProspect(NumProspectConjuge, CodPesResponsConjuge, True)

                If historicoRespAnterior.RowCount > 0 Then
                    oHistoricoRespons = New Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo

                    oHistoricoRespons.NumProsp_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("NumProsp_phr").Value
                    oHistoricoRespons.Num_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("Num_phr").Value
                    oHistoricoRespons.CodPesRespons_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("CodPesRespons_phr").Value
                    oHistoricoRespons.DataCad_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("DataCad_phr").Value
                    oHistoricoRespons.DataFim_phr = CDate(Date.Today.ToString("dd/MM/yyyy"))
                    oHistoricoRespons.Obs_phr = "Alterado na tela de manutenção de prospect, pois o cônjuge teve o responsável alterado."
                    oHistoricoRespons.UsrCad_phr = CType(historicoRespAnterior.DefaultView, UAUADODB.Recordset).Fields("UsrCad_phr").Value

                    ' The spouse's row is ended whichever responsible it held, since the query
                    ' uses the spouse's own current responsible.
                    AlterarProspectHistoricoRespons(oHistoricoRespons)
                End If

            End If

            'Definindo o responsável atual
            DefinirResponsavel(intCodResp, oProspInfo.Num_ppt, UCase(strUserCad))


        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Chooses which prospects get a new history row in DefinirResponsavel. The UPDATE there always
    ''' covers the prospect and, when found, the spouse, whatever value is chosen.
    ''' </summary>
    Public Enum GerarHistPara As Integer
        Prospect = 1
        Conjuge = 2
        Todos = 3
    End Enum
    ''' <summary>
    ''' Writes the responsible to the prospect, and to its spouse when the setting reads "Não". For
    ''' a non-zero responsible it can also open new history rows, which is the default.
    ''' </summary>
    Public Sub DefinirResponsavel(intCodResp As Integer, intNumProsp As Integer,
                                  strUserCad As String, Optional blnGerarHistorico As Boolean = True,
                                  Optional GerarHistoricoPara As GerarHistPara = GerarHistPara.Todos)
        Dim oProspect As New Repositorio.Prospect
        Dim strSQL As String = ""
        Dim oHistoricoRespons As Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo
        Dim oGerconfiguracoesUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
        Dim objTmp As Talledex.UAU.Repositorio.Prospect
        ' Holds the comma-separated key list for the IN clause, starting with the prospect alone.
        Dim strNumProspUpdate As String = intNumProsp
        Dim NumCodRespConjuge As Integer = -1

        Try

            If oGerconfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WResponsaveisDiferentes", "-1") = "Não" Then
                'busca o prospeto do cônjuge
                objTmp = ConsultarConjugeProspect(intNumProsp)

                If objTmp.RowCount > 0 Then
                    strNumProspUpdate = intNumProsp & "," & CType(objTmp, Repositorio._Prospect).Num_ppt
                    ' Despite its name, NumCodRespConjuge holds the spouse's prospect number, and
                    ' -1 means no spouse.
                    NumCodRespConjuge = CType(objTmp, Repositorio._Prospect).Num_ppt
                End If

            End If


            ' Clearing the responsible writes NULL and opens no history row, whatever
            ' blnGerarHistorico says.
            If intCodResp = 0 Then    ' 0 para "Não há responsável"
                strSQL = "UPDATE " & oProspect.QuerySource & " SET CodPesRespons_ppt = NULL WHERE Num_ppt in (" & strNumProspUpdate & ")"
                oProspect.ExecuteSql(strSQL)
            Else
                ' Example: prospect 7, spouse prospect 9, responsible 12 gives "UPDATE … SET
                ' CodPesRespons_ppt = 12 WHERE Num_ppt in (7,9)".
                strSQL = "UPDATE " & oProspect.QuerySource & " SET CodPesRespons_ppt = " & intCodResp & " WHERE Num_ppt in (" & strNumProspUpdate & ")"
                oProspect.ExecuteSql(strSQL)

                If blnGerarHistorico = True Then

                    oHistoricoRespons = New Talledex.UAU.Repositorio.ProspectHistoricoResponsInfo
                    Dim glvProspectHistoricoRespons As New Talledex.UAU.Repositorio.ProspectHistoricoRespons

                    'Adicionando o histórico sem finalizar
                    With oHistoricoRespons
                        .CodPesRespons_phr = intCodResp
                        ' The start date keeps the time of day, while end dates elsewhere in this
                        ' class are date-only.
                        .DataCad_phr = Date.Now
                        ' A null DataFim_phr marks the row as open.
                        ' ConsultarHistoricoResponsPorProspect filters on exactly this.
                        .SetColumnNull(.ColumnNames.DataFim_phr)
                        .Obs_phr = ""
                        .UsrCad_phr = strUserCad

                        Select Case GerarHistoricoPara
                            Case GerarHistPara.Prospect
                                .NumProsp_phr = intNumProsp
                                ' The same Info object is reused for the spouse row. Each insert
                                ' recomputes Num_phr within its own prospect.
                                InserirProspectHistoricoRespons(oHistoricoRespons)
                            Case GerarHistPara.Conjuge
                                ' With Conjuge and no spouse found, no history row is written at
                                ' all.
                                If NumCodRespConjuge > -1 Then
                                    .NumProsp_phr = NumCodRespConjuge
                                    InserirProspectHistoricoRespons(oHistoricoRespons)
                                End If


                            Case GerarHistPara.Todos
                                .NumProsp_phr = intNumProsp
                                InserirProspectHistoricoRespons(oHistoricoRespons)
                                If NumCodRespConjuge > -1 Then
                                    .NumProsp_phr = NumCodRespConjuge
                                    InserirProspectHistoricoRespons(oHistoricoRespons)
                                End If

                        End Select

                    End With


                End If

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Returns the open rows (null DataFim_phr) of one prospect held by one responsible, newest
    ''' Num_phr first. blnTOP1 limits the result to that newest row.
    ''' </summary>
    Public Function ConsultarHistoricoResponsPorProspect(NumProsp_phr As Integer, CodPesRespons_phr As Integer, Optional ByVal blnTOP1 As Boolean = False) As Talledex.UAU.Repositorio.ProspectHistoricoRespons

        Dim objProspectHistoricoRespons As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
        Try

            If blnTOP1 = True Then
                objProspectHistoricoRespons.Query.Top = 1
            End If


            objProspectHistoricoRespons.Where.NumProsp_phr.Value = NumProsp_phr
            objProspectHistoricoRespons.Where.DataFim_phr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.IsNull
            objProspectHistoricoRespons.Where.CodPesRespons_phr.Value = CodPesRespons_phr
            objProspectHistoricoRespons.Query.AddOrderBy("Num_phr", Talledex.UAU.DAL.WhereParameter.Dir.DESC)
            objProspectHistoricoRespons.Query.Load()

            Return objProspectHistoricoRespons

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads every history row of the prospect, open and closed, with the responsible's Nome_pes
    ''' from Pessoas. The left outer join keeps rows whose CodPesRespons_phr matches no person.
    ''' </summary>
    Public Function ConsultarHistoricoResponsavelProspect(codProspect As Integer) As Talledex.UAU.Repositorio.ProspectHistoricoRespons
        Try
            Using probj As New Talledex.UAU.Repositorio.ProspectHistoricoRespons
                probj.Where.NumProsp_phr.Value = codProspect
                probj.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
                probj.Joins("Pessoas").CodPesRespons_phr.JoinColumn = "Cod_pes"
                probj.Joins("Pessoas").AddResultColumn("Nome_pes")
                probj.Query.Load()

                Return probj
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region " GerProspectTel"

    ''' <summary>
    ''' Inserts a phone row by passing Info straight to a new ProspectTel repository, with no
    ''' validation.
    ''' </summary>
    Public Sub InserirProspectTel(Info As Talledex.UAU.Repositorio.ProspectTelInfo)

        Try
            Dim objProspectTel = New Talledex.UAU.Repositorio.ProspectTel
            objProspectTel.Insert(Info)

        Catch ex As Exception

            Throw

        End Try


    End Sub
    ''' <summary>
    ''' Updates a phone row by passing Info straight to a new ProspectTel repository.
    ''' </summary>
    Public Sub AlterarProspectTel(Info As Talledex.UAU.Repositorio.ProspectTelInfo)

        Try
            Dim objProspectTel = New Talledex.UAU.Repositorio.ProspectTel
            objProspectTel.Alter(Info)

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

End Class
