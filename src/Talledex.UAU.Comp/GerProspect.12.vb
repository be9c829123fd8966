' Gathers the prospect operations for deleting and checking phone numbers, reading the sales
' hierarchy, listing communication channels and publicity vehicles, and checking required fields.
' Each method creates its own repository object, sets result columns, joins and filters on it,
' loads it and returns it, so no state is shared between calls. Phone validation runs in a fixed
' order: ValidarTelefoneProspect pads the number, then checks the in-memory phones of the current
' prospect, then the database, then people through GerPessoas. The validation methods all end in
' ValidarCamposDefinidosComoObrigProspect and collect their messages in ResultadoExecucao objects.
' Every Catch rethrows with a bare Throw, which keeps the original stack trace.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Partial Public Class GerProspect
#Region " Public Sub & Functions "

    ''' <summary>
    ''' Rotina para apagar um telefone de um prospect
    ''' </summary>
    ''' <param name="NumProsp_ptl"></param>
    ''' <param name="Fone_ptl"></param>
    ''' <param name="DDD_ptl"></param>
    ''' <remarks></remarks>
    Public Sub ExcluirProspectTel(ByVal NumProsp_ptl As Integer, ByVal Fone_ptl As String, ByVal DDD_ptl As String)

        Try

            ' Delete takes the arguments in the order DDD, phone, prospect, which is not the order
            ' of this method's parameters, so keep them in this order when editing.
            Dim classe As New ProspectTel
            classe.Delete(DDD_ptl, Fone_ptl, NumProsp_ptl)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Rotina para apagar os telefones de um prospect
    ''' </summary>
    ''' <param name="NumProsp_ptl"></param>
    Public Sub ExcluirProspectTel(ByVal NumProsp_ptl As Integer)

        Try
            Dim sql As String = ""
            Dim classe As New ProspectTel
            ' The integer is concatenated directly into the statement; for prospect 15 the text
            ' ends in "WHERE NumProsp_ptl = 15". A prospect that has no phones matches no rows,
            ' and nothing is deleted.
            sql = "DELETE FROM " & classe.QuerySource & " WHERE NumProsp_ptl = " & NumProsp_ptl
            classe.ExecuteSql(sql)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Rotina que verifica se o telefone já existe em outro prospect.
    ''' </summary>
    ''' <param name="NumProsp_ptl"></param>
    ''' <param name="Fone_ptl"></param>
    ''' <param name="DDD_ptl"></param>
    ''' <param name="Pes_Tel">Código da pessoa que deve ser ignorada na checagem da existência do telefone para não gerar exceção</param>
    ''' <param name="blnValidaPesPros">Se True valida apenas no cadastro de PessoasProspect.
    ''' Se False valida apenas no cadastro de Pessoas</param>
    ''' <returns>True caso o telefone exista em outro prospect</returns>
    ''' <remarks></remarks>
    Public Function ExisteTelefoneProspect(ByVal NumProsp_ptl As Integer, ByVal Fone_ptl As String, ByVal DDD_ptl As String,
                                           Optional Pes_Tel As Int32 = -1,
                                           Optional ByVal blnValidaPesPros As Boolean = False) As Boolean
        Try
            Dim classe As New ProspectTel
            Dim classgerPessoas As GerPessoas = New GerPessoas
            ' The operator code 2 is set on the prospect-number filter in place of the default
            ' comparison, and the value is set separately on the next line.
            classe.Where.NumProsp_ptl.Operator = 2
            classe.Where.NumProsp_ptl.Value = NumProsp_ptl
            ' Before the comparison, the stored column is left-padded with zeros to 4 characters,
            ' so the DDD argument must already be padded the same way. A stored "11" becomes
            ' "0011". In SQL Server a stored value longer than 4 characters gives REPLICATE a
            ' negative count, which yields NULL, and that row never matches.
            classe.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "REPLICATE ( '0', 4 - LEN(DDD_ptl)) + DDD_ptl", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, DDD_ptl)
            ' The phone column is padded the same way to 11 characters; a stored "987654321"
            ' compares as "00987654321".
            classe.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "REPLICATE ( '0', 11 - LEN(Fone_ptl)) + Fone_ptl", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, Fone_ptl)
            classe.Query.Load()
            ' The person lookup runs even when a prospect row was already found; the person Pes_Tel
            ' is left out of it.
            Dim pessoas As Pessoas = classgerPessoas.ConsultarPessoasPorTelefone(Fone_ptl, DDD_ptl, blnValidaPesPros)
            pessoas.Filter = "Cod_pes <> " & Pes_Tel
            ' The result is True when either lookup finds something. A person match alone
            ' therefore also makes the method return True.
            If classe.RowCount > 0 Or pessoas.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tests the phone rows already loaded in oProspTel, with no database access, and moves that
    ''' object's cursor. DDD_ptl and Fone_ptl must arrive padded to 4 and 11 digits, as
    ''' ValidarTelefoneProspect supplies them.
    ''' </summary>
    Public Function ExisteTelefoneProspectAtual(ByVal oProspTel As ProspectTel, ByVal NumProsp_ptl As Int32, ByVal DDD_ptl As String,
                                                ByVal Fone_ptl As String) As Boolean
        Try
            Dim strProspAtual As String = ""

            If oProspTel.DefaultView IsNot Nothing Then
                ' Builds the key, for example "15-0011-00987654321" for prospect 15, DDD 0011 and
                ' phone 00987654321.
                strProspAtual = NumProsp_ptl & "-" & DDD_ptl & "-" & Fone_ptl
                ' BOF and EOF are both true only for an empty view, so MoveFirst is called only
                ' when there is a row to move to.
                If Not (oProspTel.DefaultView.BOF And oProspTel.DefaultView.EOF) Then oProspTel.DefaultView.MoveFirst()

                While Not oProspTel.DefaultView.EOF
                    ' Each row's DDD and phone are parsed as Long and re-padded before comparison,
                    ' so a stored "11" matches "0011". A non-numeric stored value makes Long.Parse
                    ' throw, and the exception is rethrown.
                    If CStr(oProspTel.DefaultView.Fields("NumProsp_ptl").Value & "-" & Long.Parse(CStr(oProspTel.DefaultView.Fields("DDD_ptl").Value)).ToString("0000") & "-" & Long.Parse(CStr(oProspTel.DefaultView.Fields("Fone_ptl").Value)).ToString("00000000000")).Equals(strProspAtual) Then Return True
                    oProspTel.DefaultView.MoveNext()
                End While
            End If
            Return False
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rotina que consulta os telefones de um prospect.
    ''' </summary>
    ''' <param name="NumProsp_ptl"></param>
    ''' <returns>Telefones do prospect</returns>
    ''' <remarks></remarks>
    Public Function ConsultarTelefonePorProspect(ByVal NumProsp_ptl As Integer) As ProspectTel
        Try
            Dim classe As New ProspectTel
            ' Only the prospect-number filter is set, so all columns of every phone of that
            ' prospect are loaded.
            classe.Where.NumProsp_ptl.Value = NumProsp_ptl
            classe.Query.Load()
            Return classe
        Catch Ex As Exception
            Throw
        End Try
    End Function


    ' Repeat of EnumTelefoneProspect in GerProspect.18.vb, numbered as the API's model and client read it.
#If False Then
    ''' <summary>
    ''' Because the block is under #If False it is never compiled, so these members add nothing to
    ''' the class.
    ''' </summary>
    Enum EnumTelefoneProspect
        Nenhum
        ProspectAtual
        OutroProspect
        OutraPessoa
    End Enum
#End If

    ''' <summary>
    ''' Função para Validar Telefone de Prospect
    ''' </summary>
    ''' <param name="NumProsp_ptl"></param>
    ''' <param name="DDD_ptl"></param>
    ''' <param name="Fone_ptl"></param>
    ''' <returns>valor do Enum EnumTelefoneProspect</returns>
    ''' <remarks></remarks>
    Public Function ValidarTelefoneProspect(ByVal NumProsp_ptl As Integer, ByVal DDD_ptl As String, ByVal Fone_ptl As String,
                                            ByVal oProspTel As Repositorio.ProspectTel, Optional ByRef Pes_Tel As Int32 = -1, Optional ByVal blnValidaPesPros As Boolean = False) As EnumTelefoneProspect
        ' The order of the checks decides which enum value wins. A phone already on the current
        ' prospect returns ProspectAtual before the database is ever queried.
        Try
            'Prospect 
            DDD_ptl = Long.Parse(DDD_ptl).ToString("0000")
            Fone_ptl = Long.Parse(Fone_ptl).ToString("00000000000")
            If ExisteTelefoneProspectAtual(oProspTel, NumProsp_ptl, DDD_ptl, Fone_ptl) Then
                Return EnumTelefoneProspect.ProspectAtual
            ElseIf Me.ExisteTelefoneProspect(NumProsp_ptl, Fone_ptl, DDD_ptl, Pes_Tel, False) Then
                Return EnumTelefoneProspect.OutroProspect
            Else
                Dim objPessoa As New GerPessoas
                ' Only this last check uses the caller's blnValidaPesPros, together with the
                ' Diferente comparison type, to report OutraPessoa.
                If objPessoa.ExisteTelefonePessoa(Fone_ptl, DDD_ptl, Pes_Tel, blnValidaPesPros, GerPessoas.EnumTipoComparacao.Diferente) Then
                    Return EnumTelefoneProspect.OutraPessoa
                End If
            End If

            Return EnumTelefoneProspect.Nenhum

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resolves a login to the hierarchy member linked to that user.
    ''' </summary>
    Public Function RetornarCodResponsavel(ByVal strLogin As String) As String
        Try
            Dim collHierarquiaIntegrante As New HierarquiaIntegrante
            collHierarquiaIntegrante.Query.AddResultColumn("CodPes_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("Nome_pes")

            Dim objUsuarios As New Usuarios

            ' The inner joins require the member to exist both as a user and as a person; members
            ' missing from either table drop out.
            collHierarquiaIntegrante.Joins.Add("Usuarios", JoinParameter.enumJoinType.InnerJoin)
            collHierarquiaIntegrante.Joins("Usuarios").CodPes_hqi.JoinColumn = "CodPes_usr"

            collHierarquiaIntegrante.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            collHierarquiaIntegrante.Joins("Pessoas").CodPes_hqi.JoinColumn = "Cod_pes"

            objUsuarios.Where.Login_usr.Value = strLogin

            ' The filter is built on a separate Usuarios object so that it refers to the joined
            ' Login_usr column.
            collHierarquiaIntegrante.Query.AddWhereParemeter(objUsuarios.Where.Login_usr)
            collHierarquiaIntegrante.Query.Load()

            ' When several rows match, the first row of the default view is returned. The value is
            ' converted to String on return, and a login with no match gives "".
            If collHierarquiaIntegrante.RowCount > 0 Then Return collHierarquiaIntegrante.DefaultView.Fields("CodPes_hqi").Value

            Return ""
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' blnSubHierarquia decides which column intCodPes filters: True selects the rows whose
    ''' superior is that person, False selects that person's own rows. Both cases are restricted to
    ''' hierarchy intCodHrq.
    ''' </summary>
    Public Function ConsultarHierarquiaIntegrantePorCodigoPes(ByVal intCodPes As Integer, ByVal blnSubHierarquia As Boolean, ByVal intCodHrq As Integer) As HierarquiaIntegrante
        Try
            Dim collHierarquiaIntegrante As New HierarquiaIntegrante
            collHierarquiaIntegrante.Query.AddResultColumn("CodHrq_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("CodCargo_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("CodPes_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("CodPesSuper_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("Nome_pes")

            collHierarquiaIntegrante.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            collHierarquiaIntegrante.Joins("Pessoas").CodPes_hqi.JoinColumn = "Cod_pes"

            'COM SUB-HIERARQUIA
            If blnSubHierarquia Then
                collHierarquiaIntegrante.Where.CodPesSuper_hqi.Value = intCodPes
                'SEM SUB-HIERARQUIA
            Else
                collHierarquiaIntegrante.Where.CodPes_hqi.Value = intCodPes
            End If

            collHierarquiaIntegrante.Where.CodHrq_hqi.Value = intCodHrq
            ' Grouping on every selected column works as a DISTINCT, so rows that differ only in
            ' columns not selected collapse into one.
            collHierarquiaIntegrante.Query.AddGroupBy("CodHrq_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("CodCargo_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("CodPes_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("CodPesSuper_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("Nome_pes")
            collHierarquiaIntegrante.Query.Load()

            Return collHierarquiaIntegrante
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the hierarchies in which the person is a member.
    ''' </summary>
    Public Function ConsultarHierarquiaPorCodigoPes(ByVal intCodPes As Integer) As Hierarquia
        Try
            Dim collHierarquia As New Hierarquia
            Dim collHierarquiaIntegrante As New HierarquiaIntegrante
            collHierarquia.Query.AddResultColumn("Cod_hrq")
            collHierarquia.Query.AddResultColumn("Descr_hrq")
            ' Adds a display column; hierarchy 3 described as "Vendas" yields "3-Vendas".
            collHierarquia.Query.AddResultExpression("CAST([Cod_hrq] AS VARCHAR) + '-' + [Descr_hrq]", "CodDesc_hrq")

            collHierarquia.Joins.Add("HierarquiaIntegrante", JoinParameter.enumJoinType.InnerJoin)
            collHierarquia.Joins("HierarquiaIntegrante").Cod_hrq.JoinColumn = "CodHrq_hqi"

            collHierarquiaIntegrante.Where.CodPes_hqi.Value = intCodPes

            ' The filter is taken from a HierarquiaIntegrante object so that it applies to the
            ' joined member table, not to Hierarquia.
            collHierarquia.Query.AddWhereParemeter(collHierarquiaIntegrante.Where.CodPes_hqi)

            collHierarquia.Query.Load()

            Return collHierarquia
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the hierarchy code under which the person holds a position that has a commission
    ''' distribution for the given company and project, or 0 when there is none.
    ''' </summary>
    Public Function VerificaVendedorEstruturaComissao(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal intCodPes As Integer) As Integer
        Dim oHierarquiaIntegrante As New HierarquiaIntegrante()
        Dim oComissaoObra As New ComissaoObra()
        Try
            ' Single quotes in strObra are doubled before formatting, so O'Neil becomes O''Neil
            ' inside the literal; the two integers are inserted as numbers.
            Dim sql As String = String.Format("SELECT hi.CodHrq_hqi
                    FROM   HierarquiaIntegrante             AS hi
                           INNER JOIN HierarquiaEstrutura   AS he
                                ON  he.CodHrq_hqe = hi.CodHrq_hqi
                                AND he.CodCargo_hqe = hi.CodCargo_hqi
                           INNER JOIN ComissaoDistribuicao  AS cd
                                ON  cd.CodCargo_cob = he.CodCargo_hqe
                                AND cd.CodHrq_cob = he.CodHrq_hqe
                           INNER JOIN ComissaoObra AS co
			                    ON co.NumCom_cob = cd.NumCom_cob         
                    WHERE co.Obra_cob = '{0}' AND co.Empresa_cob = {1} AND HI.CodPes_hqi = {2} ", Replace(strObra, "'", "''"), intEmpresa, intCodPes)

            oHierarquiaIntegrante.LoadFromSqlRepository(sql)
            ' Only the first row is read, so a person matching several hierarchies gets the first
            ' code the query returns.
            If Not oHierarquiaIntegrante.UAURecordset.EOF() Then
                Return oHierarquiaIntegrante.CodHrq_hqi
            Else
                Return 0
            End If
        Catch Ex As Exception
            Throw
        Finally
            ' The Finally block runs after the Return value has been computed, so both repository
            ' objects are disposed on success and on error.
            If oHierarquiaIntegrante IsNot Nothing Then
                oHierarquiaIntegrante.Dispose()
                oHierarquiaIntegrante = Nothing
            End If
            If oComissaoObra IsNot Nothing Then
                oComissaoObra.Dispose()
                oComissaoObra = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Lists the people at one position of a hierarchy who report to a given superior, sorted by
    ''' name.
    ''' </summary>
    Public Function ConsultarHierarquiaIntegrantePorNivelEstrutura(ByVal intCodHrq As Integer, ByVal strCodCargo As String, ByVal intCodPesSuper_hqi As Integer) As HierarquiaIntegrante
        Try
            Dim collHierarquiaIntegrante As New HierarquiaIntegrante
            collHierarquiaIntegrante.Query.AddResultColumn("CodHrq_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("CodCargo_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("CodPes_hqi")
            collHierarquiaIntegrante.Query.AddResultColumn("Nome_pes")

            collHierarquiaIntegrante.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            collHierarquiaIntegrante.Joins("Pessoas").CodPes_hqi.JoinColumn = "Cod_pes"

            collHierarquiaIntegrante.Where.CodHrq_hqi.Value = intCodHrq
            collHierarquiaIntegrante.Where.CodCargo_hqi.Value = strCodCargo
            collHierarquiaIntegrante.Where.CodPesSuper_hqi.Value = intCodPesSuper_hqi

            ' The same grouping as above removes duplicate rows; Nome_pes is included because it
            ' is also selected and used for sorting.
            collHierarquiaIntegrante.Query.AddGroupBy("CodHrq_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("CodCargo_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("CodPes_hqi")
            collHierarquiaIntegrante.Query.AddGroupBy("Nome_pes")
            collHierarquiaIntegrante.Query.AddOrderBy("Nome_pes", WhereParameter.Dir.ASC)
            collHierarquiaIntegrante.Query.Load()

            Return collHierarquiaIntegrante
        Catch Ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCanalDeComunicacao() As CanalComunicacao
        Try
            Dim collCanal As New CanalComunicacao
            collCanal.Query.AddResultColumn("Num_Ccm")
            collCanal.Query.AddResultColumn("Descr_Ccm")
            ' Only channels whose AtInat_Ccm equals 0 are loaded, and only the code and
            ' description columns.
            collCanal.Where.AtInat_Ccm.Value = 0
            collCanal.Query.Load()

            Return collCanal
        Catch Ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCanalDeComunicacaoPorChave(ByVal codigo As Integer) As CanalComunicacao
        Try
            Dim objCanal As New CanalComunicacao
            ' Loads by primary key; an unknown code returns the object with no rows rather than
            ' Nothing.
            objCanal.LoadByPrimaryKey(codigo)

            Return objCanal
        Catch Ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarVeiculoDeDivulgacao(ByVal EnumAtInat As EnumAtInatDivulg) As Divulgacao
        Try
            Dim collDivulgacao As New Divulgacao
            collDivulgacao.Query.AddResultColumn("Cod_dvg")
            collDivulgacao.Query.AddResultColumn("Descr_dvg")

            ' For any value outside these three cases no filter is set, so every vehicle is
            ' loaded.
            Select Case EnumAtInat
                Case EnumAtInatDivulg.Ativo
                    collDivulgacao.Where.AtInat_dvg.Value = EnumAtInatDivulg.Ativo
                Case EnumAtInatDivulg.Inativo
                    collDivulgacao.Where.AtInat_dvg.Value = EnumAtInatDivulg.Inativo
                Case EnumAtInatDivulg.Todos
                    collDivulgacao.Where.AtInat_dvg.Operator = 12
                    collDivulgacao.Where.AtInat_dvg.Value = 0 & ", " & 1
            End Select

            collDivulgacao.Query.AddOrderBy("Cod_dvg", DAL.WhereParameter.Dir.ASC)
            collDivulgacao.Query.Load()

            Return collDivulgacao
        Catch Ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarVeiculoDeDivulgacaoPorChave(ByVal codigo As Int16) As Divulgacao
        Try
            Dim objDivulgacao As New Divulgacao
            objDivulgacao.LoadByPrimaryKey(codigo)

            Return objDivulgacao
        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rotina que valida os campos definidos como obrigatórios do prospect e, se prospect físico, dos seus dados adicionais
    ''' </summary>
    ''' <param name="CodigoProspect">Código do prospect</param>
    ''' <param name="infoProsp">Objeto que foi utilizado para preencher os dados da tela</param>
    ''' <param name="infoProspFis">Objeto que foi utilizado para preencher os dados da tela</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GerenciarValidacoesCustomizadas(ByVal CodigoProspect As Integer, Optional ByVal infoProsp As ProspectInfo = Nothing, Optional ByVal infoProspFis As ProspectFisInfo = Nothing) As ResultadoExecucao

        ' result begins as successful and is set to failure by any failed check. Messages from
        ' both checks are added, so the caller sees every problem at once.
        Dim result As New ResultadoExecucao
        Dim resultMigrar As New ResultadoExecucao
        result.Sucesso = True
        Try

            If infoProsp Is Nothing Then
                ' When the screen did not supply the data, they are loaded from the database by
                ' code.
                infoProsp = ConsultarProspectPorChave(CodigoProspect).GetInfoData
            End If
            'Validar Prospect

            'VALIDACAO DE CAMPOS OBRIGATORIOS DE PROSPECT
            resultMigrar = ValidarCamposDefinidosComoObrigProspect(infoProsp, 2)
            If Not resultMigrar.Sucesso Then
                result.Sucesso = False
                result.AddMensagem("Dados do prospect" & vbCrLf & resultMigrar.Mensagem)
            End If

            'VALIDACAO DE CAMPOS OBRIGATORIOS DE PROSPECT FIS (Somente se Prospect Fisico)
            If infoProsp IsNot Nothing Then
                ' The additional data are checked only when Tipo_ppt is 0, and they are loaded
                ' only if the caller did not pass them.
                If infoProsp.Tipo_ppt = 0 Then

                    If infoProspFis Is Nothing Then infoProspFis = ConsultarDadosAdicionaisProspect(CodigoProspect).GetInfoData

                    resultMigrar = ValidarCamposDefinidosComoObrigProspectFis(infoProspFis, 2)
                    If Not resultMigrar.Sucesso Then
                        result.Sucesso = False
                        result.AddMensagem("Dados adicionais do prospect" & vbCrLf & resultMigrar.Mensagem)
                    End If

                End If
            End If


        Catch ex As Exception
            Throw
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de verificar se os dependentes preenchidos na aba dependentes podem ter preenchidos
    ''' todos os campos obrigatórios para realizar a migração de prospect para pessoas.
    ''' </summary>
    ''' <param name="codigoProspect"></param>
    ''' <param name="realizandoMigracao">Realizando migração ou não</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ValidarMigracaoDependPesParaProsp(ByVal codigoProspect As Integer, ByVal realizandoMigracao As Boolean) As ResultadoExecucao
        ' Checks the required fields of every dependent that is itself a prospect, so that the
        ' later migration to people does not fail on them. realizandoMigracao is not read.
        Dim infoDepProspects As ProspectDependente
        Dim result As New ResultadoExecucao
        Dim resultMigrarDep As New ResultadoExecucao
        Dim resultAux As New ResultadoExecucao
        Dim pessoas As New GerPessoas
        result.Sucesso = True
        Try

            ''DEPENDENTES
            infoDepProspects = ConsultarDependentesProspect(codigoProspect)

            If infoDepProspects.DefaultView IsNot Nothing Then
                While Not infoDepProspects.DefaultView.EOF

                    ' Dependents with an empty linked prospect number are skipped, and so are
                    ' numbers for which no prospect is found.
                    If Not String.IsNullOrEmpty(infoDepProspects.DefaultView.Fields("NumPptDep_Pdep").Value) Then

                        Dim obdProsp As Prospect = ConsultarProspectPorChave(infoDepProspects.DefaultView.Fields("NumPptDep_Pdep").Value)
                        If obdProsp.RowCount > 0 Then
                            resultMigrarDep = New ResultadoExecucao
                            resultMigrarDep.Sucesso = True
                            ' The introduction naming the dependent is written before validation,
                            ' but it reaches the overall result only when a check fails, together
                            ' with that dependent's errors.
                            resultMigrarDep.AddMensagem("Para realizar a migração " +
                                                        " do prospect dependente '" + obdProsp.GetInfoData.Nome_ppt + "' para pessoas é " +
                                                        "necessário preencher os seguintes campos:" & vbCrLf)

                            resultAux = ValidarCamposDefinidosComoObrigProspect(obdProsp.GetInfoData, 2)
                            If Not resultAux.Sucesso Then
                                resultMigrarDep.Sucesso = False
                                resultMigrarDep.AddMensagem("Dados do(a) dependente" & vbCrLf & resultAux.Mensagem)
                            End If

                            'VALIDACAO DE CAMPOS OBRIGATORIOS DE PROSPECT FIS
                            Dim prospectFis As ProspectFis = ConsultarDadosAdicionaisProspect(infoDepProspects.DefaultView.Fields("NumPptDep_Pdep").Value)
                            resultAux = ValidarCamposDefinidosComoObrigProspectFis(prospectFis.GetInfoData, 2)
                            If Not resultAux.Sucesso Then
                                resultMigrarDep.Sucesso = False
                                resultMigrarDep.AddMensagem("Dados adicionais do(a) dependente" & vbCrLf & resultAux.Mensagem)
                            End If

                            If Not resultMigrarDep.Sucesso Then
                                result.Sucesso = False
                                result.AddMensagem(resultMigrarDep.Mensagem)
                            End If
                        End If
                    End If

                    ' The cursor advances on every pass, including skipped rows, so the loop ends
                    ' at EOF.
                    infoDepProspects.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de validar os campos definidos como obrigatórios do prospect.
    ''' </summary>
    ''' <param name="infoProspect">Object com os dados preenchidos</param>
    ''' <param name="codigoProcesso">Processo no qual será realizada a validação</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ValidarCamposDefinidosComoObrigProspect(ByVal infoProspect As ProspectInfo, ByVal codigoProcesso As Int16) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        result.Sucesso = True

        Try
            Dim objVal As New ValidarEstruturaDados(Of ProspectInfo, ProspectValidacao)
            ' Validation runs only when custom required fields are configured for the "Prospect"
            ' entity. Otherwise result keeps Sucesso = True.
            If objVal.VerificarExistenciaCamposObrigatoriosValidacaoCustomizada("Prospect", 2) Then
                ' The validator writes any failure and its messages directly into result, which is
                ' the object this method returns.
                objVal.ValidarDadosCustomizadoDaEntidade(infoProspect, New ProspectValidacao, codigoProcesso, result)
            End If

        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function

#End Region
End Class
