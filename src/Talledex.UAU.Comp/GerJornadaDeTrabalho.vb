Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.ComponentModel
Imports Talledex.UAU.Comp.Seguranca
Imports UAUADODB

<ComClass()> _
Public Class GerJornadaDeTrabalho
   Implements System.IDisposable
#Region "Enumeradores"

    ''' <summary>
    ''' The numeric values are the type codes stored in the TipoJornada columns and listed in the
    ''' filters below. There is no code 8. Code 1 is discontinued and is kept only for journeys
    ''' already saved.
    ''' </summary>
    Public Enum EnJornadaTrabalho
        <Description("Jornada com horário diário e folga fixos")>
        HorarioDiarioFolgaFixos = 1
        <Description("Jornada 12 x 36 (12 horas de trabalho seguidas de 36 horas ininterruptas de descanso)")>
        Jornada12X36 = 2
        <Description("Jornada com horário diário fixo e folga variável")>
        HorarioDiarioFixoFolgaVariavel = 3
        <Description("Jornada com horário diário fixo e folga fixa (no domingo)")>
        HorarioDiarioFixoFolgaFixaDomingo = 4
        <Description("Jornada com horário diário fixo e folga fixa (exceto no domingo)")>
        HorarioDiarioFixoFolgaFixaExcetoDomingo = 5
        <Description("Jornada com horário diário fixo e folga fixa (em outro dia da semana), com folga adicional periódica no domingo")>
        HorarioDiarioFixoFolgaFixaComAdicionalPeriodicaDomingo = 6
        <Description("Turno ininterrupto de revezamento")>
        TurnoIninterruptoRevezamento = 7
        <Description("Demais tipos de jornada")>
        DemaisTiposJornada = 9
    End Enum

    ''' <summary>
    ''' SemanaVariavel and SemanaFixa take the implicit values 0 and 1, which are compared with the
    ''' stored TipoJorna_HorTr, so their order must not change. NaoSelecionado is 99 and cannot
    ''' collide with them.
    ''' </summary>
    Public Enum EnGrupoJornada
        <Description("Jornada de semana variável")> SemanaVariavel
        <Description("Jornada de semana fixa")> SemanaFixa
        NaoSelecionado = 99
    End Enum

    ''' <summary>
    ''' These are codes, not hours, and are emitted as tmpParc by
    ''' ConsultarJornadaTrabalhadorEmpresa. 26 hours has code 3, after the code 2 of 30 hours.
    ''' </summary>
    Public Enum EnTempoParcial
        <Description("Não é contrato em tempo parcial")> ContratoSemTempoParcial = 0
        <Description("Limitado a 25 horas semanais")> Limitado25HorasSemanais = 1
        <Description("Limitado a 30 horas semanais")> Limitado30HorasSemanais = 2
        <Description("Limitado a 26 horas semanais")> Limitado26HorasSemanais = 3
    End Enum

#End Region

    ''' <summary>
    ''' Joins the company and record codes into the eSocial record key built by
    ''' RetornaChaveRegistro.
    ''' </summary>
    Protected Const Separador As String = "|"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Este metodo eh padrao, e deve ser usado sempre que existir um combobox com descricoes vinculado a um campo do banco
    ''' </summary>
    ''' <param name="nomeColuna">nome da coluna do banco de dados onde esta o combo de descricoes</param>
    ''' <returns>object</returns>
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String) As Object

        ' Maps a column name to the enum whose Description attributes fill that column's combo
        ' box; an unmapped column returns an empty string. The returned names must match the enum
        ' names declared in this class.
        Select Case nomeColuna
            Case "TipoJornada_JorTr", "TipoJornada_JorTrEmp", "TipoJornada_HJornTrabEmp"
                Return "EnJornadaTrabalho"
            Case "TipoJorna_HorTr"
                Return "EnGrupoJornada"
            Case "TipoDia_HorSF"
                Return "EnTipoDiaHorario"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Este método deve sempre retornar os tipos de jornada de trabalho que podem ser cadastrados.
    ''' </summary>
    ''' <returns>Recordset</returns>
    Public Function RetornarTiposJornadaValidasParaCadastro() As Recordset
        Dim retorno As New Recordset
        Dim rsRet As Recordset = retorno
        rsRet.Fields.Append("CodigoTipoJornada", DataTypeEnum.adInteger)
        rsRet.Fields.Append("DescricaoTipoJornada", DataTypeEnum.adVarChar, 200)
        rsRet.Open()

        For Each enumerador As Object In [Enum].GetValues(GetType(EnJornadaTrabalho)) ' usado para enumeradores com descricao

            ' Evita que seja possível cadastrar uma nova jornada com o tipo descontinuado
            If enumerador = EnJornadaTrabalho.HorarioDiarioFolgaFixos Then Continue For

            rsRet.AddNew()
            ' For an Int32-based enum, GetHashCode returns the numeric value itself. The code
            ' column therefore gets 2 to 7 and 9, with type 1 skipped above.
            rsRet.Fields("CodigoTipoJornada").Value = enumerador.GetHashCode ' nome do enumerador esta na coluna no codigo
            rsRet.Fields("DescricaoTipoJornada").Value = MetodosGerais.GetEnumDescription(enumerador) ' metodo que traz a descricao do enumerador
        Next
        ' Only the alias is cleared; retorno still refers to the same open recordset, which is
        ' returned.
        rsRet = Nothing
        Return retorno
    End Function

    ''' <summary>
    ''' Este metodo deve retornar a descricao da jornada conforme o passado por parametro, seguindo o enumerador.
    ''' </summary>
    ''' <param name="codigo"></param>
    ''' <returns></returns>
    Public Function RetonarDescricaoTipoJornada(ByVal codigo As Short) As String
        ' Unlike the list for new records, the discontinued type 1 is matched here, so older
        ' journeys still get a description. An unknown code such as 8 returns an empty string.
        For Each enumerador In [Enum].GetValues(GetType(EnJornadaTrabalho)) ' usado para enumeradores com descricao
            If enumerador.GetHashCode = codigo Then
                Return MetodosGerais.GetEnumDescription(enumerador, True) ' metodo que traz a descricao do enumerador
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Este metodo deve retornar um array de strings, com os codigos das opcoes de tipos de jornada validos para cadastro, conforme o grupo de jornada 
    ''' a ser retornado. Aplica-se para semana fixa e para semana variavel.
    ''' </summary>
    ''' <param name="enGrupo"></param>
    ''' <returns></returns>
    Private Function RetornarFiltroTipoSJornadas(ByVal enGrupo As EnGrupoJornada, Optional ByVal desconsiderarTipoDescontinuado As Boolean = False) As String()

        ' Codes are returned as strings, e.g. {"2","3","7","9"} for a variable week. The
        ' discontinued type 1 is added for a fixed week unless desconsiderarTipoDescontinuado is
        ' True. The validation call leaves it in so stored schedules still pass, while the
        ' selection list passes True to hide it.
        Select Case enGrupo
            Case EnGrupoJornada.SemanaVariavel 'Retorna os tipos de jornada de semana variável
                Return New String() {EnJornadaTrabalho.Jornada12X36.GetHashCode,
                                    EnJornadaTrabalho.HorarioDiarioFixoFolgaVariavel.GetHashCode,
                                    EnJornadaTrabalho.TurnoIninterruptoRevezamento.GetHashCode,
                                    EnJornadaTrabalho.DemaisTiposJornada.GetHashCode}

            Case EnGrupoJornada.SemanaFixa 'Retorna os tipos de jornada de semana fixa
                Dim tiposJornadasSemanasFixa As New ArrayList From {
                    EnJornadaTrabalho.HorarioDiarioFixoFolgaFixaDomingo.GetHashCode.ToString,
                    EnJornadaTrabalho.HorarioDiarioFixoFolgaFixaExcetoDomingo.GetHashCode.ToString,
                    EnJornadaTrabalho.HorarioDiarioFixoFolgaFixaComAdicionalPeriodicaDomingo.GetHashCode.ToString
                }

                If Not desconsiderarTipoDescontinuado Then
                    tiposJornadasSemanasFixa.Add(EnJornadaTrabalho.HorarioDiarioFolgaFixos.GetHashCode.ToString)
                End If

                Return CType(tiposJornadasSemanasFixa.ToArray(GetType(String)), String())

            ' Any other group, NaoSelecionado included, gives an empty array, so no journey type
            ' matches.
            Case Else
                Return New String() {}
        End Select
    End Function

    ''' <summary>
    ''' Reliza as alteracos no quadro de horario antes de ser sobrescritas com os novos valores
    ''' </summary>
    ''' <param name="info"></param>
    Private Sub AlterarQuadroHorario(ByVal info As Repositorio.HorarioTrabalhoInfo)
        Try
            'Define o Where pela chave primária que foi passada como parâmetro
            Dim horario As New HorarioTrabalho

            'Efetua a alteração do quadro de horário
            horario.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' User and date are stamped before validation because ValidarDadosJornadaTrabalho checks
    ''' permissions for UsrAlt_JorTr. A failed validation returns before the transaction begins, so
    ''' nothing needs rolling back. Validation also rewrites fields of the info, such as special
    ''' characters and null columns, before it is saved.
    ''' </summary>
    Public Function GravarJornada(ByVal jornada As JornadaTrabalhoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao

        'Create Transaction
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            'Inclui o código do usuário do log
            jornada.UsrAlt_JorTr = strUsuarioLogado
            jornada.DataAlt_JorTr = Date.Now

            Dim resValidacao = ValidarDadosJornadaTrabalho(jornada)

            If (Not resValidacao.Sucesso) Then Return resValidacao


            'Begin Transaction
            transMgr.BeginTransaction()

            ' A number above zero alters an existing journey; zero or below inserts a new one.
            If jornada.NumJorn_JorTr > 0 Then
                'Controla a alteração
                AlterarJornadaDeTrabalho(jornada)
            Else
                'Controla a inclusão
                IncluirJornadaDeTrabalho(jornada)
            End If

            'Commit the transaction (succeeded)
            transMgr.CommitTransaction()

            Return resValidacao

        Catch ex As Exception
            'An error occured - Rollback the transaction
            transMgr.RollbackTransaction()

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Grava o registro de horário de trabalho ( quadro de horário e semana fixa )
    ''' </summary>
    ''' <param name="trabalhoDTO">DTO que reune as informações de horário e semana fixa</param>
    ''' <returns></returns>
    Public Function GravarQuadroHorario(trabalhoDTO As HorarioTrabalhoDTO) As ResultadoExecucao
        Try
            trabalhoDTO.HorarioTrabalho.UsrAlt_HorTr = trabalhoDTO.UsuarioLogado
            trabalhoDTO.HorarioTrabalho.DataAlt_HorTr = Date.Now

            Dim resValidacao = ValidaDadosQuadroHorario(trabalhoDTO)

            If (Not resValidacao.Sucesso) Then Return resValidacao

            With trabalhoDTO

                ' Number zero means a new schedule. After the insert, the number is read back as
                ' the highest Num_HorTr. It must be set before the week rows below, because each
                ' row takes NumHorTr_HorSF from it; the DTO also carries it back to the caller.
                If .HorarioTrabalho.Num_HorTr = 0 Then
                    'Controla a inclusão e atribui o maior número de quadro, para retorná-lo ao form
                    IncluirQuadroHorarioTrabalho(.HorarioTrabalho)

                    'Busca o último número de quadro de horário cadastrado, para retorná-lo ao form
                    .HorarioTrabalho.Num_HorTr = SelecionaUltimoHorarioTrabalho()
                Else

                    'Caso contrario faz a alteracao do quadro de horario
                    AlterarQuadroHorario(.HorarioTrabalho)

                End If

                'Apaga os horário semanais do qaudro de horário
                ExcluirHorarioSemanaFixaPorCodigoQuadro(.HorarioTrabalho.Num_HorTr)

                'Insere os novos horários
                For Each horarioSF In .ListaSemanaFixa
                    ' Week rows are replaced wholesale: every row of the schedule was deleted just
                    ' above and each row in the list is inserted again. An empty list therefore
                    ' leaves the schedule with no week rows.
                    With horarioSF
                        .UsrAlt_HorSF = trabalhoDTO.UsuarioLogado
                        .DataAlt_HorSF = Date.Now
                        ' The schedule number is copied into each row, so rows sent with another
                        ' number, or with zero, still attach to this schedule.
                        .NumHorTr_HorSF = trabalhoDTO.HorarioTrabalho.Num_HorTr
                        InserirHorarioSemanaFixa(horarioSF)
                    End With
                Next


            End With

            Return resValidacao

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Insere registros de semana fixa.
    ''' </summary>
    ''' <param name="info"></param>
    Private Sub InserirHorarioSemanaFixa(ByVal info As HorarioSemanaFixaInfo)
        Try
            Dim horarioSemanaFixa As New HorarioSemanaFixa
            'Efetua a inclusão do horário da semana fixa
            horarioSemanaFixa.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub IncluirJornadaDeTrabalho(ByVal info As JornadaTrabalhoInfo)
        Try
            Using Jornada As New JornadaTrabalho
                'Chama o método Incluir
                Jornada.Insert(info)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarJornadaDeTrabalho(ByVal info As JornadaTrabalhoInfo)

        Try
            Using Jornada As New JornadaTrabalho
                'Define o Where pela chave primária que foi passada como parâmetro
                'Efetua a alteração da Jornada de Trabalho
                Jornada.Alter(info)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub IncluirQuadroHorarioTrabalho(ByVal info As HorarioTrabalhoInfo)

        Try
            Using horario As New HorarioTrabalho
                'Chama o método Incluir
                horario.Insert(info)

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Function BuscaJornadaTrabalho(ByVal blnNovo As Boolean, ByVal buscarTodos As Boolean, Optional ByVal somenteJornada12x36 As Boolean = False) As JornadaTrabalho

        Try
            Dim Jornada As New Repositorio.JornadaTrabalho

            ' blnNovo takes precedence over buscarTodos. The where clause compares the literals
            ' '0' and '1', which never match, so the load returns the column layout with no rows,
            ' ready for a blank form.
            If blnNovo Then

                With Jornada
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                    .Query.Load()
                    Return Jornada
                End With

            ElseIf buscarTodos Then
                Jornada.LoadAll()
                Return Jornada
            Else

                ' Without buscarTodos, the list is split on the 12x36 type: only that type when
                ' somenteJornada12x36 is set, and every other type when it is not.
                With Jornada
                    .Query.AddOrderBy(JornadaTrabalho.ColumnNames.NumJorn_JorTr, WhereParameter.Dir.ASC)
                    'Filtra pelo tipo de jornada 12x36
                    .Where.TipoJornada_JorTr.Value = EnJornadaTrabalho.Jornada12X36
                    .Where.TipoJornada_JorTr.Operator = If(somenteJornada12x36, WhereParameter.Operand.Igual, WhereParameter.Operand.Diferente)
                    .Query.Load()
                    Return Jornada
                End With
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Executa as validacoes sobre o grupo e o tipo de jornada do horario de trabalho.
    ''' </summary>
    ''' <param name="horarioDto"></param>
    ''' <returns></returns>
    Public Function ValidarJornadaTrabalhoGrupoTipoJornada(horarioDto As HorarioTrabalhoDTO) As ResultadoExecucao

        Try

            ' Checks each journey linked to the schedule against the schedule's group. The loop
            ' stops at the first failure, and Mensagem holds only that message. An empty journey
            ' list passes.
            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim tipoJornadaNova As Integer = 0


            For Each jornada In horarioDto.ListaJornadaTrabalho

                'Se a jornada nao se enquadra no grupo 
                If Not RetornarFiltroTipoSJornadas(horarioDto.GrupoJornadaQuadro).Contains(jornada.TipoJornada_JorTr) Then
                    ' The group filter holds codes as strings, so the journey type is compared in
                    ' its string form. A group of NaoSelecionado gives an empty filter, so every
                    ' journey fails here. The discontinued type 1 is still accepted for a fixed
                    ' week, so schedules saved with it keep passing.
                    resultado.Mensagem = $"Tipo de jornada {jornada.TipoJornada_JorTr} é inválida para a '{MetodosGerais.GetEnumDescription(horarioDto.GrupoJornadaQuadro)}'"

                    resultado.Sucesso = False
                End If

                'Caso o tipo de jornada seja diferente para jornada de semana fixa
                If tipoJornadaNova > 0 AndAlso tipoJornadaNova <> jornada.TipoJornada_JorTr AndAlso horarioDto.GrupoJornadaQuadro = EnGrupoJornada.SemanaFixa Then
                    ' On a fixed week every journey must share the type of the first one seen. A
                    ' variable-week schedule may mix any types from its group.
                    resultado.Mensagem = $"Todos os horários de '{MetodosGerais.GetEnumDescription(horarioDto.GrupoJornadaQuadro)}' devem ser vinculados a jornadas do mesmo tipo."
                    resultado.Sucesso = False
                Else
                    tipoJornadaNova = jornada.TipoJornada_JorTr
                End If


                If Not resultado.Sucesso Then Exit For
            Next


            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Nao eh permitido alterar o tipo de jornada se a jornada estiver vinculada a algum quadro de horario ( semana fixa ) cadastrado
    ''' </summary>
    ''' <param name="numJornada">Número da Jornada sendo Alterada</param>
    ''' <param name="tipoJornadaAlterada">Novo Tipo de Jornada</param>
    ''' <param name="codigoEmpresaJornada">Referência da jornada da empresa</param>
    ''' <returns>Resultado de execução com erro se permitir alterar somente jornada idêntica, ou nada se ainda não existir sendo referênciada pela empresa</returns>
    Public Function ValidarAlteracaoTipoJornada(ByVal numJornada As Integer, tipoJornadaAlterada As Short, Optional codigoEmpresaJornada As Integer = 0) As ResultadoExecucao
        Try

            Dim config As New ResultadoExecucao With {.Sucesso = True}
            ' With a company code, the type of the company copy is read; otherwise the type of the
            ' master journey is read. With no stored row there is nothing to compare, so the
            ' change is allowed.
            Dim itensJornada = If(codigoEmpresaJornada <= 0,
                                  BuscarJornadaDeTrabalhoPorChave(numJornada),
                                  BuscarJornadaDeTrabalhoPorChaveEmp(codigoEmpresaJornada,
                                                                     numJornada))

            If itensJornada.RowCount = 0 Then Return config

            Dim nomeColunaJornada = If(codigoEmpresaJornada > 0, "TipoJornada_JorTrEmp", "TipoJornada_JorTr")

            ' A type change is blocked only when the journey number appears in some week row. That
            ' lookup uses the journey number alone, so a company copy is blocked by any schedule
            ' that uses that number.
            If itensJornada.GetColumn(nomeColunaJornada) <> tipoJornadaAlterada AndAlso VerificaJornadaEmQuadroHorario(numJornada) Then
                config.AddMensagem("O tipo da jornada não pode ser alterado, pois a jornada já está vinculada a um quadro de horário. Verifique!")
                config.Sucesso = False
            End If

            Return config

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornarJornadaTrabalhoGrupoTipoJornada(grupoTipoJornada As EnGrupoJornada) As Repositorio.JornadaTrabalho
        Try
            Dim JornadaSemanaVariavelRecordset As New Repositorio.JornadaTrabalho
            With JornadaSemanaVariavelRecordset

                ' Lists journeys whose type belongs to the group, with the discontinued type 1
                ' hidden; the codes are joined with commas for the IN operand.
                .Query.AddOrderBy(JornadaTrabalho.ColumnNames.NumJorn_JorTr, WhereParameter.Dir.ASC)

                'Filtra pelos tipos de jornada do grupo
                .Where.TipoJornada_JorTr.Value = MensagemUtil.RetornarItensVetorSeparador(RetornarFiltroTipoSJornadas(grupoTipoJornada, True), ",", "")
                .Where.TipoJornada_JorTr.Operator = WhereParameter.Operand.In

                .Query.Load()
                Return JornadaSemanaVariavelRecordset

            End With
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Retorna a jornada de trabalho pela chave primaria
    ''' </summary>
    ''' <param name="intCodJornada"></param>
    ''' <returns></returns>
    Public Function BuscarJornadaDeTrabalhoPorChave(ByVal intCodJornada As Integer) As JornadaTrabalho

        Try
            Dim Jornada As New Repositorio.JornadaTrabalho
            Jornada.LoadByPrimaryKey(intCodJornada)

            Return Jornada
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function ConsultaQuadroDeHorario(ByVal blnNovo As Boolean) As HorarioTrabalho
        Try
            Dim Horario As New Repositorio.HorarioTrabalho
            Horario.Query.AddOrderBy(Repositorio.HorarioTrabalho.ColumnNames.Num_HorTr, WhereParameter.Dir.ASC)
            ' Same never-true '0' = '1' clause as in BuscaJornadaTrabalho: with blnNovo the load
            ' returns no rows.
            If blnNovo Then
                Horario.Query.AddWhereParemeter(WhereParameter.Conj.And, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
            End If

            Horario.Query.Load()
            Return Horario
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o quadro de horário pela chave primária
    ''' </summary>
    ''' <param name="intCodQuadroHorario"></param>
    ''' <returns></returns>
    Public Function ConsultaQuadroDeHorarioPorChave(ByVal intCodQuadroHorario As Integer) As HorarioTrabalho

        Try
            Dim Horario As New Repositorio.HorarioTrabalho
            Horario.LoadByPrimaryKey(intCodQuadroHorario)
            Return Horario
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Este metodo retorna os quadros de trabalho pertencentes a uma jornada de semana fixa
    ''' </summary>
    ''' <param name="codigosQuadrosHorario"></param>
    ''' <param name="carregarConsultaVazia"></param>
    ''' <returns></returns>
    Public Function ConsultaQuadroJornadaSemanal(codigosQuadrosHorario As String, Optional ByVal carregarConsultaVazia As Boolean = False) As Recordset

        Try
            Dim semanaFixa As New Repositorio.HorarioSemanaFixa

            Dim SQL As New StringBuilder
            With SQL
                .AppendLine("   SELECT HorarioSemanaFixa.*, JornadaTrabalho.DurIntervaloMin_JorTr, JornadaTrabalho.Desc_JorTr, JornadaTrabalho.EntraJornada_JorTr, JornadaTrabalho.SaidaJornada_JorTr, JornadaTrabalho.InicioIntervalo_JorTr, JornadaTrabalho.TerminoIntervalo_JorTr")
                .AppendLine("     FROM HorarioSemanaFixa")
                ' The LEFT JOIN keeps week rows whose journey is null, such as rest days, with
                ' null journey columns.
                .AppendLine("LEFT JOIN JornadaTrabalho")
                .AppendLine("       ON NumJorn_JorTr = NumJorTr_HorSF ")

                ' carregarConsultaVazia gives the same column set with no rows. Otherwise only
                ' numeric codes reach the IN clause.
                If carregarConsultaVazia Then
                    .AppendLine($"WHERE 0 = 1")
                Else
                    .AppendLine($"WHERE NumHorTr_HorSF IN ({FiltrarListaCodigos(codigosQuadrosHorario)})")
                End If
            End With


            Return semanaFixa.LoadSqlRecordset(SQL.ToString)


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Traz a semana fixa 
    ''' </summary>
    ''' <param name="intQuadroHorario"></param>
    ''' <returns></returns>
    Public Function ConsultarHorarioSemanaFixa(ByVal intQuadroHorario As Integer) As HorarioSemanaFixa
        Dim rs As New HorarioSemanaFixa

        Try
            With rs
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.DurIntervaloHor_JorTr)
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.DescTipoJornada_JorTr)
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.EntraJornada_JorTr)
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.SaidaJornada_JorTr)
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.InicioIntervalo_JorTr)
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.TerminoIntervalo_JorTr)

                ' All week-row columns plus the journey times are returned, and the LEFT join
                ' keeps days with no journey. Rows come ordered by day, from 1 (Monday) to 8
                ' (variable day).
                .Query.AddResultExpression(.QuerySource & ".*")
                .Joins.Add("JornadaTrabalho", JoinParameter.enumJoinType.Left)
                .Joins("JornadaTrabalho").NumJorTr_HorSF.JoinColumn = JornadaTrabalho.ColumnNames.NumJorn_JorTr

                .Where.NumHorTr_HorSF.Value = intQuadroHorario
                .Query.AddOrderBy(HorarioSemanaFixa.ColumnNames.Dia_HorSF, WhereParameter.Dir.ASC)


                .Query.Load()

                Return rs
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    '''     Este método retorna o quadro de horário do funcionário
    ''' </summary>
    ''' <param name="intCodFuncionario">
    '''     Inteiro que define qual funcionario deve ser pesquisado
    ''' </param>
    Public Function ConsultaQuadroHorarioFuncionario(ByVal intCodFuncionario As Integer) As Recordset

        Dim rsFunc As New Repositorio.CapacitacaoRH

        Try

            With rsFunc
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.RegimeJornada_CapRh)
                .Query.AddResultColumn(HorarioTrabalho.ColumnNames.Num_HorTr)
                .Query.AddResultColumn(HorarioTrabalho.ColumnNames.Desc_HorTr)
                ' INNER join: an employee without a schedule gets an empty recordset, not a row
                ' with nulls.
                .Joins.Add("HorarioTrabalho", JoinParameter.enumJoinType.Inner)
                .Joins("HorarioTrabalho").NumHorTr_CapRh.JoinColumn = HorarioTrabalho.ColumnNames.Num_HorTr
                .Where.Num_CapRH.Value = intCodFuncionario
                .Query.Load()
                Return .DefaultView
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    '''     Esta função retorna a lista de todos os horários semanais
    ''' </summary>
    Public Function ListaTodasHorariosSemanais() As Recordset

        Dim rs As Repositorio.HorarioSemanaFixa


        Try
            rs = New Repositorio.HorarioSemanaFixa
            ' Descending by day, so variable-day rows (8) come first and Monday (1) comes last.
            rs.Query.AddOrderBy(HorarioSemanaFixa.ColumnNames.Dia_HorSF, WhereParameter.Dir.DESC)
            rs.Query.Load()
            Return rs.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Esta função retorna o número do último horário de trabalho cadastrado
    ''' </summary>
    Public Function SelecionaUltimoHorarioTrabalho() As Integer
        Dim rsHoras As Repositorio.HorarioTrabalho

        Try
            rsHoras = New Repositorio.HorarioTrabalho
            With rsHoras
                ' Top 1 by descending number gives the highest schedule number;
                ' GravarQuadroHorario takes it as the number just inserted.
                .Query.Top = 1
                .Query.AddResultColumn(Repositorio.HorarioTrabalho.ColumnNames.Num_HorTr)
                .Query.AddOrderBy(HorarioTrabalho.ColumnNames.Num_HorTr, WhereParameter.Dir.DESC)

                .Query.Load()
                Return .DefaultView.Fields(HorarioTrabalho.ColumnNames.Num_HorTr).Value
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Esta função retorna o número da última jornada de trabalho cadastrada
    ''' </summary>
    Public Function SelecionaUltimaJornadaCadastrada() As Integer
        Dim rsHoras As Repositorio.JornadaTrabalho

        Try
            rsHoras = New Repositorio.JornadaTrabalho
            With rsHoras
                ' Highest journey number in the master table, read the same way as the schedule
                ' number.
                .Query.Top = 1
                .Query.AddResultColumn(JornadaTrabalho.ColumnNames.NumJorn_JorTr)
                .Query.AddOrderBy(JornadaTrabalho.ColumnNames.NumJorn_JorTr, WhereParameter.Dir.DESC)

                .Query.Load()
                Return .DefaultView.Fields(JornadaTrabalho.ColumnNames.NumJorn_JorTr).Value
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Este método confirma se algum funcionário possui o quadro de horário informado
    ''' </summary>
    ''' <param name="intCodQuadHorario">
    '''     Inteiro que define qual quadro de horário deve ser pesquisado
    ''' </param>
    Public Function VerificaFuncionarioPossuiQuadroHorario(ByVal intCodQuadHorario As Integer) As Boolean

        Dim rs As Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.CapacitacaoRH
            With rs

                ' Top 1 is enough, because only the existence of a row matters.
                rs.Query.Top = 1
                rs.Query.AddResultColumn(Repositorio.CapacitacaoRH.ColumnNames.NumHorTr_CapRh)
                rs.Query.AddOrderBy(CapacitacaoRH.ColumnNames.NumHorTr_CapRh, WhereParameter.Dir.DESC)

                rs.Where.NumHorTr_CapRh.Value = intCodQuadHorario

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Este método confirma se uma jornada já está utilizada em um quadro de horário
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     Inteiro que define qual jornada será pesquisada
    ''' </param>
    Public Function VerificaJornadaEmQuadroHorario(ByVal intCodJornada As Object) As Boolean

        Dim rs As Repositorio.HorarioSemanaFixa
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.HorarioSemanaFixa
            With rs

                rs.Query.AddResultColumn(Repositorio.HorarioSemanaFixa.ColumnNames.NumJorTr_HorSF)
                rs.Where.NumJorTr_HorSF.Value = intCodJornada

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If


            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificaJornadaEmEmpresas(ByVal intCodJornada As Object) As Boolean

        Dim rs As Repositorio.JornadaTrabalhoEmp
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.JornadaTrabalhoEmp
            With rs

                ' True when at least one company holds a copy of this journey number.
                rs.Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                rs.Where.NumJorn_JorTrEmp.Value = intCodJornada

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If


            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Este método traz a descrição do dia da semana (fixos em uma tabela)
    ''' </summary>
    ''' <param name="diaDaSemana ">
    '''     Byte que define o dia da semana a ser retornado
    ''' </param>
    Public Function RetornaDescricaoDiaSemana(ByVal diaDaSemana As Byte) As String

        ' retorno starts as the string "0" by implicit conversion, so a day outside 1 to 8 returns
        ' "0" rather than an empty string.
        Dim retorno As String = 0


        Try

            Select Case diaDaSemana
                Case 1
                    retorno = "1 - Segunda-Feira"
                Case 2
                    retorno = "2 - Terça-Feira"
                Case 3
                    retorno = "3 - Quarta-Feira"
                Case 4
                    retorno = "4 - Quinta-Feira"
                Case 5
                    retorno = "5 - Sexta-Feira"
                Case 6
                    retorno = "6 - Sábado"
                Case 7
                    retorno = "7 - Domingo"
                Case 8
                    retorno = "8 - Dia variável"
            End Select

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui a jornada de trabalho que foi passada por parâmetro
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que define a jornada de trabalho que será excluída
    ''' </param>
    Public Sub ExcluirJornadaDeTrabalho(ByVal intCodJornada As Integer)

        Try
            'Cria uma instância do objeto que centraliza todas as regras de negócio 
            Dim objJornada_Trabalho As New Repositorio.JornadaTrabalho
            'Faz a exclusão e persiste na base de dados
            objJornada_Trabalho.Delete(intCodJornada)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o quadro de horário que foi passado por parâmetro
    ''' </summary>
    ''' <param name="intCodQuadroHorario">Inteiro com o identificador do quadro a ser excluído</param>
    Public Sub ExcluirQuadroHorario(ByVal intCodQuadroHorario As Integer)
        Try
            'Cria uma instância do objeto que centraliza todas as regras de negócio 
            Dim objQuadroHorario As New Repositorio.HorarioTrabalho
            Dim rsHoraFixa As Repositorio.HorarioSemanaFixa

            ' Week rows are deleted before the header so that no row is left referring to a
            ' removed schedule number.
            rsHoraFixa = ConsultarHorarioSemanaFixa(intCodQuadroHorario)

            With rsHoraFixa

                Do While Not rsHoraFixa.DefaultView.EOF

                    rsHoraFixa.Delete(rsHoraFixa.GetInfoData)

                Loop

            End With


            'Faz a exclusão e persiste na base de dados
            objQuadroHorario.Delete(intCodQuadroHorario)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui a semana fixa do quadro de horario informado
    ''' </summary>
    ''' <param name="intCodQuadroHorario">inteiro que define o quadro do qual serao excluidas as semanas</param>
    Private Sub ExcluirHorarioSemanaFixaPorCodigoQuadro(ByVal intCodQuadroHorario As Integer)
        Try
            Dim objHorarioSemanaFixa = New Repositorio.HorarioSemanaFixa

            ' Deletes every week row of the schedule in one statement; a schedule with none is
            ' left as it is.
            objHorarioSemanaFixa.Where.NumHorTr_HorSF.Value = intCodQuadroHorario

            objHorarioSemanaFixa.Query.DeleteFromQuery()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo responsavel por validar os dados da jornada de trabalho antes que sejam salvas
    ''' Verificar se as mesmas regras que fazem parte da tela, mas nao podem ser colocadas la
    ''' faz parte dessa SP
    ''' </summary>
    ''' <param name="JornadaInfo">informacoes que serao manipuladas</param>
    ''' <returns>Resultado da validacao com erro, caso ocorram problemas durante a manutencao</returns>
    Private Function ValidarDadosJornadaTrabalho(ByVal JornadaInfo As JornadaTrabalhoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim permissao As New GerPermissoes
        Dim possuiPermissao As New ValidadePermissao

        ' Every check runs and adds its message, so the caller gets all problems at once, and a
        ' missing permission does not stop the rest. This method also rewrites fields of the info
        ' before they are saved.
        Try
            resultado.Sucesso = True

            With JornadaInfo

                'Verifica as permissões antes de começar a validação
                If .NumJorn_JorTr > 0 Then
                    possuiPermissao = permissao.UsuarioPossuiPermissao(.UsrAlt_JorTr, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
                Else
                    possuiPermissao = permissao.UsuarioPossuiPermissao(.UsrAlt_JorTr, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
                End If

                If Not possuiPermissao.TemPermissao Then
                    resultado.AddMensagem(possuiPermissao.MensValidacao)
                    resultado.Sucesso = False
                End If


                'Deve ser informada a descrição
                If String.IsNullOrEmpty(.Desc_JorTr) Then
                    resultado.AddMensagem("O campo referente a descrição é de preenchimento obrigatório. Verifique!")
                    resultado.Sucesso = False
                Else
                    'Remove caracteres estranhos da string
                    .Desc_JorTr = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(.Desc_JorTr)
                End If

                'Verifica o preenchimento do tipo de jornada, pois se gerar erro pula para o catch.
                If .IsColumnNull(.ColumnNames.TipoJornada_JorTr) Then

                    resultado.AddMensagem("O campo referente ao tipo da jornada é de preenchimento obrigatório. Verifique!")
                    resultado.Sucesso = False
                Else
                    'Verifica se é 0 não deixa salvar
                    If .TipoJornada_JorTr <= 0 Then
                        resultado.AddMensagem("O campo referente ao tipo da jornada é de preenchimento obrigatório. Verifique!")
                        resultado.Sucesso = False
                    End If

                    ' Only an existing journey has a stored type to compare against.
                    If .NumJorn_JorTr > 0 Then
                        resultado.AddResultado(ValidarAlteracaoTipoJornada(.NumJorn_JorTr, .TipoJornada_JorTr))
                    End If
                End If


                'TIPO DE INTERVALO
                If Not .IsColumnNull(.ColumnNames.TipoIntervalo_JorTr) AndAlso .TipoIntervalo_JorTr > 1 Then

                    'HORARIO DE INICIO E TERMINO SOMENTE PARA INTERVALO EM HORARIO FIXO
                    If Not .IsColumnNull(.ColumnNames.InicioIntervalo_JorTr) AndAlso MetodosGerais.Dbl(.InicioIntervalo_JorTr) > 0 Then
                        resultado.AddMensagem("O campo início do intervalo, somente deve ser informado se o tipo de intervalo da jornada for igual a '1 - Intervalo em horário fixo'. Verifique!")
                        resultado.Sucesso = False
                    End If


                    If Not .IsColumnNull(.ColumnNames.TerminoIntervalo_JorTr) AndAlso MetodosGerais.Dbl(.TerminoIntervalo_JorTr) > 0 Then
                        resultado.AddMensagem("O campo termino do intervalo, somente deve ser informado se o tipo de intervalo da jornada for igual a '1 - Intervalo em horário fixo'. Verifique!")
                        resultado.Sucesso = False
                    End If

                End If


                'Valida o preenchimento das horas da jornada
                If Not MetodosGerais.CampoValido(.EntraJornada_JorTr, Enumeradores.TipoDoCampo.Numerico, 0, True) Then
                    resultado.AddMensagem("O campo referente ao horário de entrada é de preenchimento obrigatório. Verifique!")
                    resultado.Sucesso = False
                End If

                'Valida o preenchimento das horas da jornada
                If Not MetodosGerais.CampoValido(.SaidaJornada_JorTr, Enumeradores.TipoDoCampo.Numerico, 0, True) Then
                    resultado.AddMensagem("O campo referente ao horário de saída é de preenchimento obrigatório. Verifique!")
                    resultado.Sucesso = False
                End If


                'Passa a DescrTipoJornada_JorTr pela função de tratar caracteres especiais
                If Not String.IsNullOrEmpty(.DescTipoJornada_JorTr) Then
                    .DescTipoJornada_JorTr = MetodosGerais.TrocarCaracteresEspeciais(.DescTipoJornada_JorTr)
                End If


                'Caso esteja vazia, será salva com campo NULO, e se não for imprime no relatório.
                If String.IsNullOrEmpty(Trim(.DescTipoJornada_JorTr)) Then
                    .SetColumnNull(.ColumnNames.DescTipoJornada_JorTr)
                End If

                '#3425
                'Salvar o campo null caso o número seja menor ou igual a 0#
                If Not .IsColumnNull(.ColumnNames.VariacaoEntrada_JorTr) AndAlso .VariacaoEntrada_JorTr <= 0 Then
                    .SetColumnNull(.ColumnNames.VariacaoEntrada_JorTr)
                End If

                'Salvar o campo null caso o número seja menor ou igual a 0#
                If Not .IsColumnNull(JornadaTrabalho.ColumnNames.VariacaoSaida_JorTr) AndAlso .VariacaoSaida_JorTr <= 0 Then
                    .SetColumnNull(.ColumnNames.VariacaoSaida_JorTr)
                End If


            End With
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo faz as validacoes referentes ao quadro de horario e cadastro de semana fixa. 
    ''' </summary>
    ''' <param name="QuadroHorario"></param>
    ''' <returns></returns>
    Private Function ValidaDadosQuadroHorario(QuadroHorario As HorarioTrabalhoDTO) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim permissao As New GerPermissoes

        Try
            resultado.Sucesso = True

            With QuadroHorario

                'Verifica as permissões antes de começar a validação
                Dim possuiPermissao As ValidadePermissao
                If .HorarioTrabalho.Num_HorTr = 0 Then
                    possuiPermissao = permissao.UsuarioPossuiPermissao(.UsuarioLogado, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
                Else
                    possuiPermissao = permissao.UsuarioPossuiPermissao(.UsuarioLogado, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
                End If

                ' Unlike the journey validation, a missing permission returns at once without
                ' running the other checks.
                If Not possuiPermissao.TemPermissao Then
                    resultado.AddMensagem(possuiPermissao.MensValidacao)
                    resultado.Sucesso = False
                    Return resultado
                End If


                'Deve ser informada a descrição
                If String.IsNullOrEmpty(Trim(.HorarioTrabalho.Desc_HorTr)) Then
                    resultado.AddMensagem("A descrição do quadro de horário é de preenchimento obrigatório. Verifique!")
                    resultado.Sucesso = False
                Else
                    .HorarioTrabalho.Desc_HorTr = MetodosGerais.TrocarCaracteresEspeciais(.HorarioTrabalho.Desc_HorTr)
                End If


                'Caso esteja vazia, será salva com campo NULO, e se não for imprime no relatório.
                If String.IsNullOrEmpty(Trim(.HorarioTrabalho.DescReduzida_HorTr)) Then
                    .HorarioTrabalho.SetColumnNull(HorarioTrabalho.ColumnNames.DescReduzida_HorTr)
                Else
                    .HorarioTrabalho.DescReduzida_HorTr = MetodosGerais.TrocarCaracteresEspeciais(.HorarioTrabalho.DescReduzida_HorTr)
                End If


                'Caso esteja vazia, será salva com campo NULO, e se não for imprime no relatório.
                If String.IsNullOrEmpty(Trim(.HorarioTrabalho.RegimeRevezamento_HorTr)) Then
                    .HorarioTrabalho.SetColumnNull(HorarioTrabalho.ColumnNames.RegimeRevezamento_HorTr)
                Else
                    .HorarioTrabalho.RegimeRevezamento_HorTr = MetodosGerais.TrocarCaracteresEspeciais(.HorarioTrabalho.RegimeRevezamento_HorTr)
                End If

                If String.IsNullOrEmpty(.HorarioTrabalho.Observacao_HorTr) Then
                    .HorarioTrabalho.SetColumnNull(HorarioTrabalho.ColumnNames.Observacao_HorTr)
                Else
                    .HorarioTrabalho.Observacao_HorTr = MetodosGerais.TrocarCaracteresEspeciais(.HorarioTrabalho.Observacao_HorTr)
                End If

                'Caso esteja valor padrão do dropdown -1
                If .HorarioTrabalho.HorNoturDiaria_HorTr = -1 Then
                    .HorarioTrabalho.SetColumnNull(HorarioTrabalho.ColumnNames.HorNoturDiaria_HorTr)
                End If

                'Validações de regras para os dias de semana
                'Regras na aba Horário semanal.
                'Horários diários variáveis (horário variável diferentes a cada dia)                
                For Each horario In .ListaSemanaFixa

                    ' A group other than these two skips the day checks. It still fails the group
                    ' check at the end for any listed journey, because its filter is empty.
                    Select Case .HorarioTrabalho.TipoJorna_HorTr
                        Case EnGrupoJornada.SemanaVariavel
                            'Para os horários variáveis o dia deve ser 8 e a jornada é obrigatória
                            If horario.Dia_HorSF <> 8 Then
                                resultado.AddMensagem("E necessário informar o dia igual a 8, para jornada de semana variável")
                                resultado.Sucesso = False
                            End If

                            ' A journey number of -1 is treated as none chosen.
                            If horario.NumJorTr_HorSF = -1 Then
                                resultado.AddMensagem("O preenchimento do campo referente a jornada de trabalho é obrigatorio. Verifique!")
                                resultado.Sucesso = False
                            End If

                        Case EnGrupoJornada.SemanaFixa
                            'Se o status do dia for Normal e não possuir uma jornada
                            If horario.TipoDia_HorSF = EnTipoDiaHorario.Normal Then
                                ' On a fixed week only Normal days need a journey.
                                If horario.NumJorTr_HorSF = -1 Then
                                    resultado.AddMensagem("Para o(s) dia(s) da semana com o status 1-Normal, o preenchimento do campo referente a jornada de trabalho é obrigatório. Verifique!")
                                    resultado.Sucesso = False
                                End If
                            Else
                                'Se o status do dia for Compensado ou Descanso não deve permitir vincular a jornada
                                horario.SetColumnNull(HorarioSemanaFixa.ColumnNames.NumJorTr_HorSF)
                            End If

                    End Select

                Next

                'Valida o Grupo de jornada de trabalho. ( semanal variavel / semanal fixa )
                resultado.AddResultado(ValidarJornadaTrabalhoGrupoTipoJornada(QuadroHorario))

            End With

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Métodos do processo Jornada de Trabalho Empresa"

    Private Sub IncluirJornadaDeTrabalhoEmp(ByVal info As Repositorio.JornadaTrabalhoEmpInfo)

        Try
            Using Jornada As New Repositorio.JornadaTrabalhoEmp
                'Chama o método Incluir
                Jornada.Insert(info)

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Public counterpart of AlterarJornadaDeTrabalhoEmp: the row is written as given, with no
    ''' validation here.
    ''' </summary>
    Public Sub AtualizarJornadaDeTrabalhoEmp(info As JornadaTrabalhoEmpInfo)
        Try
            Using Jornada As New Repositorio.JornadaTrabalhoEmp
                'Efetua a alteração da Jornada de Trabalho
                Jornada.Alter(info)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarJornadaDeTrabalhoEmp(ByVal info As Repositorio.JornadaTrabalhoEmpInfo)

        Try
            Using Jornada As New Repositorio.JornadaTrabalhoEmp
                'Define o Where pela chave primária que foi passada como parâmetro
                'Efetua a alteração da Jornada de Trabalho
                Jornada.Alter(info)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Saves one journey copy for one company. Unlike GravarJornada, no transaction is begun here.
    ''' The stored row is read before validation, and that read decides between insert and alter.
    ''' </summary>
    Public Function GravarJornadaEmp(ByVal info As Repositorio.JornadaTrabalhoEmpInfo, blnPodeAlterar As Boolean, strDescEmpresa As String) As ResultadoExecucao

        Dim objJornadaTrabalhoEmp As New Repositorio.JornadaTrabalhoEmp
        Dim objHistoJornadaTrabalhoEmp As New Repositorio.HistoricoJornTrabEmp
        Dim novaJornadaTrabalhoEmp As New Repositorio.JornadaTrabalhoEmpInfo
        Dim RegimeJornadaInfo As Repositorio.HistoricoJornTrabEmpInfo = New Repositorio.HistoricoJornTrabEmpInfo
        Dim MetodoValidaHistorico As New ValidaHistoricoTabelas
        Dim resultado As ResultadoExecucao
        Dim evento As New Repositorio.EventoPendente
        Dim geraHist As Boolean

        Try

            objJornadaTrabalhoEmp = BuscarJornadaDeTrabalhoPorChaveEmp(info.CodEmp_JorTrEmp, info.NumJorn_JorTrEmp)
            novaJornadaTrabalhoEmp = info

            'Realiza as validações necessárias antes de gravar
            resultado = ValidarDadosDaJornada(info, strDescEmpresa)

            If Not resultado.Sucesso Then Return resultado

            ' ValidacaoGeracaoHistorico sets geraHist by reference. When it is false nothing is
            ' written, and the failure is reported as a start date earlier than the company's
            ' eSocial start.
            MetodoValidaHistorico.ValidacaoGeracaoHistorico(novaJornadaTrabalhoEmp.CodEmp_JorTrEmp, novaJornadaTrabalhoEmp.DataInicio_JorTrEmp, geraHist)
            If geraHist Then
                ' No stored row means the journey is new for this company and is inserted. An
                ' existing row is overwritten only when the caller allows it; otherwise the copy
                ' is refused with a message.
                If objJornadaTrabalhoEmp.DefaultView.RecordCount <= 0 Then

                    'Controla a inclusão da jornada na empresa
                    IncluirJornadaDeTrabalhoEmp(novaJornadaTrabalhoEmp)
                Else
                    If blnPodeAlterar = True Then
                        AlterarJornadaDeTrabalhoEmp(novaJornadaTrabalhoEmp)
                    Else
                        resultado.Mensagem = $"A jornada {novaJornadaTrabalhoEmp.NumJorn_JorTrEmp} não será copiada para a empresa: {strDescEmpresa}, pois já existe!"
                        resultado.Sucesso = False
                    End If
                End If
            Else
                resultado.Mensagem = $"A data inicial informada não pode ser menor que a data do inicio do eSocial, empresa: {strDescEmpresa}!"
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The key order is company first, then journey number.
    ''' </summary>
    Public Function ConsultarJornadaEmpresaPorID(ByVal empresa As Integer, ByVal numero As Integer) As JornadaTrabalhoEmp
        Dim JornadaEmp As New JornadaTrabalhoEmp

        JornadaEmp.LoadByPrimaryKey(empresa, numero)

        Return JornadaEmp
    End Function

    ''' <summary>
    '''     Este método realiza validações de dados préviamente a inserção de registros
    ''' </summary>
    Public Function ValidarDadosDaJornada(info As Repositorio.JornadaTrabalhoEmpInfo, strDescEmpresa As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resFuncao As New ResultadoExecucao
        Dim evento As New Repositorio.EventoPendente
        Dim empresa As New Repositorio.EmpRH
        Dim jornadaInfo As Repositorio.JornadaTrabalhoEmpInfo = New Repositorio.JornadaTrabalhoEmpInfo
        Dim DtoValidacaoTabelasESocial As New DTOValidacaoTabelasESocial

        Try

            resultado.Sucesso = True
            empresa.LoadByPrimaryKey(info.CodEmp_JorTrEmp)

            With info

                ' Checks continue after a missing code so that every message is collected; the
                ' lookups below still run with that code.
                If .CodEmp_JorTrEmp <= 0 Then
                    resultado.AddMensagem("O preenchimento do código da empresa e obrigatório.")
                    resultado.Sucesso = False
                End If

                If .NumJorn_JorTrEmp <= 0 Then
                    resultado.AddMensagem("O preenchimento do código da jornada e obrigatório.")
                    resultado.Sucesso = False
                End If

                'verifica se existe um registro anterior.
                jornadaInfo = New Repositorio.JornadaTrabalhoEmpInfo
                ' For an existing number, the stored company row is read so the change check
                ' compares against it. With no number, jornadaInfo stays a fresh, empty info.
                If .NumJorn_JorTrEmp > 0 Then
                    'Traz o registro que existe no banco de dados.
                    jornadaInfo = ConsultarJornadaEmpresaPorID(.CodEmp_JorTrEmp, .NumJorn_JorTrEmp).GetInfoData
                    'Valida se houve mudança no tipo
                    resultado.AddResultado(ValidarAlteracaoTipoJornada(.NumJorn_JorTrEmp, .TipoJornada_JorTrEmp, .CodEmp_JorTrEmp))
                End If

                'Validação da data de inicio
                With info

                    'Validação do eSocial, cria periodo de validade
                    If Not .IsColumnNull(.ColumnNames.DataInicio_JorTrEmp) Then
                        If Not .IsColumnNull(.ColumnNames.DataInicio_JorTrEmp) Then
                            DtoValidacaoTabelasESocial.DataInicio = .DataInicio_JorTrEmp
                        End If
                        If Not .IsColumnNull(.ColumnNames.DataTermino_JorTrEmp) Then
                            DtoValidacaoTabelasESocial.DataFim = .DataTermino_JorTrEmp
                        End If
                        DtoValidacaoTabelasESocial.Empresa = .CodEmp_JorTrEmp

                        'Valida se alterou algum campo que o eSocial valida criando periodo de validade
                        If VerificarSeExisteAlteracaoDeCamposESocial(info, jornadaInfo) Then

                            ' The eSocial record key is the company and the journey joined by the
                            ' separator, so company 5 and journey 12 give "5|12". The
                            ' pending-exclusion check below builds the key the same way, and both
                            ' must stay identical.
                            Dim RegistroHorarioEsocial As String = RetornaChaveRegistro(info.CodEmp_JorTrEmp, info.NumJorn_JorTrEmp)
                            resFuncao = (New GerESocialEventos).PeriodoValidade(DtoValidacaoTabelasESocial, RegistroHorarioEsocial, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1050.Codigo)
                            If resFuncao.Sucesso = False Then
                                resultado.Sucesso = False
                                resultado.AddMensagem(resFuncao.Mensagem)
                                Return resultado
                            End If
                        End If
                    End If

                End With

                'Verifica se a empresa deseja enviar o eSocial
                If Not empresa.IsColumnNull("EnviarESocial_erh") Then
                    ' The event checks apply only when EnviarESocial_erh is set and true; a null
                    ' flag skips them.
                    If empresa.EnviarESocial_erh Then

                        ' The second check looks for a pending action 3, the action
                        ' PreparaHistoricoJornadaEmp handles as exclusion, with the same start
                        ' date and record key. Either check fails the save.
                        If evento.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(info.CodEmp_JorTrEmp, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1050.Codigo, info.NumJorn_JorTrEmp) Then
                            resultado.Mensagem = $"Não foi possivel gravar o registro, pois existe evento aguardando retorno Empresa :{strDescEmpresa}!"
                            resultado.Sucesso = False
                        End If

                        If evento.ExisteEventoPendentePelaAcao(info.CodEmp_JorTrEmp, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1050.Codigo, 3, info.DataInicio_JorTrEmp, RetornaChaveRegistro(info.CodEmp_JorTrEmp, info.NumJorn_JorTrEmp)) Then
                            resultado.Mensagem = $"Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio :{strDescEmpresa}!"
                            resultado.Sucesso = False
                        End If

                    End If
                End If


            End With

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    '''     Este método realiza a busca de uma determinada jornada pela chave primária.
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que defini qual jornada será consultada
    ''' </param>
    Public Function RetornaInfoJornadaTrabalhoEmpresaParaCopia(ByVal intCodJornada As Integer) As Repositorio.JornadaTrabalhoEmpInfo

        Try
            With Me
                'Inicializa as variaveis que manipulam os dados
                Dim info As New Repositorio.JornadaTrabalhoEmpInfo
                ' Builds a company copy from the master journey. The company code, start and end
                ' dates and user are not filled, so the caller sets them before saving. The change
                ' date is taken from the master row, not from the current time.
                Dim rs As New Repositorio.JornadaTrabalhoInfo
                Dim rsJornada As New Repositorio.JornadaTrabalho

                'Consulta pela chave primaria
                rs = DirectCast(.BuscarJornadaDeTrabalhoPorChave(intCodJornada), JornadaTrabalho).GetInfoData

                With info
                    'Preenche as informacoes que podem ser transportadas para a entidade de EMPRESA sem que custe muito TRABALHO.
                    .DataAlt_JorTrEmp = rs.DataAlt_JorTr
                    .NumJorn_JorTrEmp = rs.NumJorn_JorTr

                    If Not rs.IsColumnNull(rs.ColumnNames.DescTipoJornada_JorTr) Then
                        .DescTipoJornada_JorTrEmp = rs.DescTipoJornada_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.DescTipoJornada_JorTrEmp)
                    End If

                    .Desc_JorTrEmp = rs.Desc_JorTr

                    If Not rs.IsColumnNull(rs.ColumnNames.DurIntervaloHor_JorTr) Then
                        .DurIntervaloHor_JorTrEmp = rs.DurIntervaloHor_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.DurIntervaloHor_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.DurIntervaloMin_JorTr) Then
                        .DurIntervaloMin_JorTrEmp = rs.DurIntervaloMin_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.DurIntervaloMin_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.DurJornadaHor_JorTr) Then
                        .DurJornadaHor_JorTrEmp = rs.DurJornadaHor_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.DurJornadaHor_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.DurJornadaMin_JorTr) Then
                        .DurJornadaMin_JorTrEmp = rs.DurJornadaMin_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.DurJornadaMin_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.EntraJornada_JorTr) Then
                        .EntraJornada_JorTrEmp = rs.EntraJornada_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.EntraJornada_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.InicioIntervalo_JorTr) Then
                        .InicioIntervalo_JorTrEmp = rs.InicioIntervalo_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.InicioIntervalo_JorTrEmp)
                    End If

                    .PerHorFlexivel_JorTrEmp = rs.PerHorFlexivel_JorTr

                    If Not rs.IsColumnNull(rs.ColumnNames.SaidaJornada_JorTr) Then
                        .SaidaJornada_JorTrEmp = rs.SaidaJornada_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.SaidaJornada_JorTrEmp)
                    End If

                    If Not rs.IsColumnNull(rs.ColumnNames.TerminoIntervalo_JorTr) Then
                        .TerminoIntervalo_JorTrEmp = rs.TerminoIntervalo_JorTr
                    Else
                        .SetColumnNull(.ColumnNames.TerminoIntervalo_JorTrEmp)
                    End If


                    ' Unlike the fields above, interval type and journey type are left unset,
                    ' rather than set to null, when the master has none; the same applies to the
                    ' two variations below.
                    If Not rs.IsColumnNull(JornadaTrabalho.ColumnNames.TipoIntervalo_JorTr) Then
                        info.TipoIntervalo_JorTrEmp = rs.TipoIntervalo_JorTr
                    End If

                    If Not rs.IsColumnNull(JornadaTrabalho.ColumnNames.TipoJornada_JorTr) Then
                        info.TipoJornada_JorTrEmp = rs.TipoJornada_JorTr
                    End If

                End With


                If Not rs.IsColumnNull(JornadaTrabalho.ColumnNames.VariacaoEntrada_JorTr) Then
                    info.VariacaoEntrada_JorTrEmp = rs.VariacaoEntrada_JorTr
                End If


                If Not rs.IsColumnNull(JornadaTrabalho.ColumnNames.VariacaoSaida_JorTr) Then
                    info.VariacaoSaida_JorTrEmp = rs.VariacaoSaida_JorTr
                End If

                'Retorn a informações
                Return info
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function MontaInfoHistoricoJornadaTrabalhoEmpresa(oJornadaEmp As JornadaTrabalhoEmpInfo) As HistoricoJornTrabEmpInfo
        Try
            ' Copies the company journey into a history info, leaving unset any column that is
            ' null on the source. The history number, event sequence and action are not filled;
            ' callers set the event fields and, for an update, the history number.
            Dim info As New HistoricoJornTrabEmpInfo
            With info
                'Preenche as informacoes que podem ser transportadas sem que custe muito.
                .CodEmp_HJornTrabEmp = oJornadaEmp.CodEmp_JorTrEmp
                .NumJorn_HJornTrabEmp = oJornadaEmp.NumJorn_JorTrEmp
                .Desc_HJornTrabEmp = oJornadaEmp.Desc_JorTrEmp
                .PerHorFlexivel_HJornTrabEmp = oJornadaEmp.PerHorFlexivel_JorTrEmp
                .TipoJornada_HJornTrabEmp = oJornadaEmp.TipoJornada_JorTrEmp
                .UsrAlt_HJornTrabEmp = oJornadaEmp.UsrAlt_JorTrEmp
                .DataAlt_HJornTrabEmp = oJornadaEmp.DataAlt_JorTrEmp


                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DescTipoJornada_JorTrEmp) Then
                    .DescTipoJornada_HJornTrabEmp = oJornadaEmp.DescTipoJornada_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DurIntervaloHor_JorTrEmp) Then
                    .DurIntervaloHor_HJornTrabEmp = oJornadaEmp.DurIntervaloHor_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DurIntervaloMin_JorTrEmp) Then
                    .DurIntervaloMin_HJornTrabEmp = oJornadaEmp.DurIntervaloMin_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DurJornadaHor_JorTrEmp) Then
                    .DurJornadaHor_HJornTrabEmp = oJornadaEmp.DurJornadaHor_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DurJornadaMin_JorTrEmp) Then
                    .DurJornadaMin_HJornTrabEmp = oJornadaEmp.DurJornadaMin_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.EntraJornada_JorTrEmp) Then
                    .EntraJornada_HJornTrabEmp = oJornadaEmp.EntraJornada_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.SaidaJornada_JorTrEmp) Then
                    .SaidaJornada_HJornTrabEmp = oJornadaEmp.SaidaJornada_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.InicioIntervalo_JorTrEmp) Then
                    .InicioIntervalo_HJornTrabEmp = oJornadaEmp.InicioIntervalo_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.TerminoIntervalo_JorTrEmp) Then
                    .TerminoIntervalo_HJornTrabEmp = oJornadaEmp.TerminoIntervalo_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DataInicio_JorTrEmp) Then
                    .DataInicio_HJornTrabEmp = oJornadaEmp.DataInicio_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.DataTermino_JorTrEmp) Then
                    .DataTermino_HJornTrabEmp = oJornadaEmp.DataTermino_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.VariacaoEntrada_JorTrEmp) Then
                    .VariacaoEntrada_HJornTrabEmp = oJornadaEmp.VariacaoEntrada_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.VariacaoSaida_JorTrEmp) Then
                    .VariacaoSaida_HJornTrabEmp = oJornadaEmp.VariacaoSaida_JorTrEmp
                End If

                If Not oJornadaEmp.IsColumnNull(oJornadaEmp.ColumnNames.TipoIntervalo_JorTrEmp) Then
                    .TipoIntervalo_HJornTrabEmp = oJornadaEmp.TipoIntervalo_JorTrEmp
                End If

            End With

            Return info
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function MontaInfoJornadaTrabalhoEmpresaApartirDoHistorico(oHistJornadaEmp As Repositorio.HistoricoJornTrabEmpInfo) As Repositorio.JornadaTrabalhoEmpInfo
        Try
            ' Rebuilds a company journey from a history row. The change date is the current time,
            ' not the date stored in the history.
            Dim info As New Repositorio.JornadaTrabalhoEmpInfo
            Dim objJornadaTrabalho As New Repositorio.JornadaTrabalho
            With info
                'Preenche as informacoes que podem ser transportadas para a entidade de EMPRESA sem que custe muito TRABALHO.
                .CodEmp_JorTrEmp = oHistJornadaEmp.CodEmp_HJornTrabEmp
                .DataAlt_JorTrEmp = Date.Now
                .NumJorn_JorTrEmp = oHistJornadaEmp.NumJorn_HJornTrabEmp
                If Not oHistJornadaEmp.IsColumnNull("DataInicio_HJornTrabEmp") Then
                    .DataInicio_JorTrEmp = oHistJornadaEmp.DataInicio_HJornTrabEmp
                End If
                If Not oHistJornadaEmp.IsColumnNull("DataTermino_HJornTrabEmp") Then
                    .DataTermino_JorTrEmp = oHistJornadaEmp.DataTermino_HJornTrabEmp
                End If
                If Not oHistJornadaEmp.IsColumnNull("VariacaoEntrada_HJornTrabEmp") Then
                    .VariacaoEntrada_JorTrEmp = oHistJornadaEmp.VariacaoEntrada_HJornTrabEmp
                End If
                If Not oHistJornadaEmp.IsColumnNull("VariacaoSaida_HJornTrabEmp") Then
                    .VariacaoSaida_JorTrEmp = oHistJornadaEmp.VariacaoSaida_HJornTrabEmp
                End If
                If Not oHistJornadaEmp.IsColumnNull("TipoIntervalo_HJornTrabEmp") Then
                    .TipoIntervalo_JorTrEmp = oHistJornadaEmp.TipoIntervalo_HJornTrabEmp
                End If
                .DescTipoJornada_JorTrEmp = oHistJornadaEmp.DescTipoJornada_HJornTrabEmp
                .Desc_JorTrEmp = oHistJornadaEmp.Desc_HJornTrabEmp
                .DurIntervaloHor_JorTrEmp = oHistJornadaEmp.DurIntervaloHor_HJornTrabEmp
                .DurIntervaloMin_JorTrEmp = oHistJornadaEmp.DurIntervaloMin_HJornTrabEmp
                .DurJornadaHor_JorTrEmp = oHistJornadaEmp.DurJornadaHor_HJornTrabEmp
                .DurJornadaMin_JorTrEmp = oHistJornadaEmp.DurJornadaMin_HJornTrabEmp
                .EntraJornada_JorTrEmp = oHistJornadaEmp.EntraJornada_HJornTrabEmp
                .InicioIntervalo_JorTrEmp = oHistJornadaEmp.InicioIntervalo_HJornTrabEmp
                .PerHorFlexivel_JorTrEmp = oHistJornadaEmp.PerHorFlexivel_HJornTrabEmp
                .SaidaJornada_JorTrEmp = oHistJornadaEmp.SaidaJornada_HJornTrabEmp
                .TerminoIntervalo_JorTrEmp = oHistJornadaEmp.TerminoIntervalo_HJornTrabEmp
                .TipoJornada_JorTrEmp = oHistJornadaEmp.TipoJornada_HJornTrabEmp
                .UsrAlt_JorTrEmp = oHistJornadaEmp.UsrAlt_HJornTrabEmp
            End With
            Return info
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o historico da jornada
    ''' </summary>
    ''' <param name="info"></param>
    Public Sub AtualizarHistoricoJornadaDeTrabalhoEmp(info As HistoricoJornTrabEmpInfo)
        Try

            AlterarHistoricoJornadaDeTrabalhoEmp(info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método verifica algumas datas necessárias antes da inclusão de um histórico de jornada.
    ''' </summary>
    ''' <param name="info"></param>
    Public Sub VerificaDatasIncluiHistoricoJornadaDeTrabalhoEmp(ByVal info As HistoricoJornTrabEmpInfo)
        ' The previous period is closed before the new history is inserted. Because of this order,
        ' the lookup for the latest history finds the earlier record, not the one being added.
        Try

            'Busca o último histórico para poder alterá-lo.
            AlterarDataTerminoUltimoHistorico(info.NumJorn_HJornTrabEmp, info.CodEmp_HJornTrabEmp, info)
            IncluirHistoricoJornadaDeTrabalhoEmp(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Se já existe um histórico anterior, compara o mês da data de início dele com o mês da data
    ''' inicial informada para o novo histórico. Se forem do mesmo mês não altera o registro
    ''' anterior. Se o novo for maior, ajusta a data de término do anterior.
    ''' </summary>
    ''' <param name="numeroJornada">Identificador de qual jornada vai ser buscado</param>
    ''' <param name="codigoEmpresa">Número de qual empresa</param>
    ''' <param name="infoHistoricoNovo">Objeto que contem o histórico.</param>
    Private Sub AlterarDataTerminoUltimoHistorico(ByVal numeroJornada As Integer, ByVal codigoEmpresa As Integer, infoHistoricoNovo As HistoricoJornTrabEmpInfo)

        ' The latest history by number is taken, rows with action 3 included. Its term is set one
        ' month before the new start on the same day, e.g. a start on day 15 of month 3 closes the
        ' previous period on day 15 of month 2.
        Try
            Dim objHistoJornadaTrabalhoEmp As New HistoricoJornTrabEmp
            Dim ultimoHistoricoJornadaTrabalhoEmpInfo As New HistoricoJornTrabEmpInfo

            'Atenção: Outras validações que tem haver com o histórico estão no formulário pai FormJornadaTrabEmp, 
            'vide método "SalvarAlteracoes", sempre chamando este serviço.

            Dim objJornadaTrabalho As New GerJornadaDeTrabalho
            Dim objEmp As New GerEmpresas


            'Busca no banco do último histórico que for encontrado para efetuar as verificações necessárias.
            ultimoHistoricoJornadaTrabalhoEmpInfo = ConsultarUltimoHistoricoJornadaEmpresa(numeroJornada, codigoEmpresa)

            'Verifica se existe o objeto com informações somente se tiver o registro nele.
            If Not IsNothing(ultimoHistoricoJornadaTrabalhoEmpInfo) Then

                'Corrige o registro do histórico somente se o mês/ano do passado como parâmetro for posterior ao do último histórico.
                If DateDiff(DateInterval.Month, ultimoHistoricoJornadaTrabalhoEmpInfo.DataInicio_HJornTrabEmp, infoHistoricoNovo.DataInicio_HJornTrabEmp) > 0 Then
                    ' Já se existir um regime de trabalho anterior, ARRUMAR o mesmo
                    ' com a data de término um mês antes da nova data de início para não ter choque nas informações
                    ' quando o relatório fizer a leitura das datas.
                    ultimoHistoricoJornadaTrabalhoEmpInfo.DataTermino_HJornTrabEmp = DateAdd(DateInterval.Month, -1, infoHistoricoNovo.DataInicio_HJornTrabEmp)

                    ' Salva o histórico anterior.
                    AlterarHistoricoJornadaDeTrabalhoEmp(ultimoHistoricoJornadaTrabalhoEmpInfo)
                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método Verifica datas necessárias antes da alteração de um histórico de jornada.
    ''' </summary>
    ''' <param name="info"></param>
    Public Sub VerificaDatasAlteraHistoricoJornadaDeTrabalhoEmp(ByVal info As HistoricoJornTrabEmpInfo)
        ' The history is written as given; no dates are adjusted here, unlike the include path,
        ' which first closes the previous period.
        Try
            AlterarHistoricoJornadaDeTrabalhoEmp(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub IncluirHistoricoJornadaDeTrabalhoEmp(ByVal info As HistoricoJornTrabEmpInfo)
        Try
            Using objHistoJornadaTrabalhoEmp As New HistoricoJornTrabEmp
                'Chama o método Incluir
                objHistoJornadaTrabalhoEmp.Insert(info)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarHistoricoJornadaDeTrabalhoEmp(ByVal info As HistoricoJornTrabEmpInfo)

        Try
            Using objHistoJornadaTrabalhoEmp As New HistoricoJornTrabEmp
                'Define o Where pela chave primária que foi passada como parâmetro
                'Efetua a alteração da Jornada de Trabalho
                objHistoJornadaTrabalhoEmp.Alter(info)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Esta função retorna uma lista de uma determinada jornada de trabalho
    Public Function BuscaJornadaTrabalhoEmp(ByVal blnNovo As Boolean) As JornadaTrabalhoEmp

        Try

            Dim Jornada As New Repositorio.JornadaTrabalhoEmp

            With Jornada

                ' INNER join: company copies whose company row is missing are left out. blnNovo
                ' adds the '0' = '1' clause, which gives the column layout with no rows.
                .Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.CodEmp_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.Desc_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TipoJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DescTipoJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.EntraJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.SaidaJornada_JorTrEmp)

                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurJornadaHor_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.VariacaoEntrada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.VariacaoSaida_JorTrEmp)

                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurJornadaMin_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TipoIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.InicioIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TerminoIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurIntervaloHor_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurIntervaloMin_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataAlt_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.UsrAlt_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.PerHorFlexivel_JorTrEmp)

                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataInicio_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataTermino_JorTrEmp)

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").CodEmp_JorTrEmp.JoinColumn = Empresas.ColumnNames.Codigo_emp
                .Query.AddOrderBy(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp, WhereParameter.Dir.ASC)

                If blnNovo Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                End If

                .Query.Load()

            End With

            Return Jornada
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método realiza a busca de uma determinada jornada pela chave primária.
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que defini qual jornada será consultada
    ''' </param>
    Public Function BuscarJornadaDeTrabalhoPorChaveEmp(ByVal intCodEmp As Integer, ByVal intCodJornada As Integer) As JornadaTrabalhoEmp

        Try
            Dim Jornada As New Repositorio.JornadaTrabalhoEmp
            Jornada.LoadByPrimaryKey(intCodEmp, intCodJornada)
            Return Jornada
        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function BuscarJornadaDeTrabalhoPorChaveUsuarioEmpRecordSet(ByVal codigosJornada As String, ByVal codigosEmpresas As String) As Recordset
        Try
            Dim Jornada As New Repositorio.JornadaTrabalhoEmp

            Dim strSQL As New StringBuilder

            ' The LEFT JOIN keeps journey copies whose company row is missing, with null company
            ' columns. Both code lists pass through FiltrarListaCodigos, so non-numeric entries
            ' are dropped.
            strSQL.Append("   SELECT JornadaTrabalhoEmp.*, Empresas.Codigo_emp, Empresas.Desc_emp ")
            strSQL.Append("     FROM JornadaTrabalhoEmp  ")
            strSQL.Append("LEFT JOIN Empresas ON Empresas.Codigo_emp = JornadaTrabalhoEmp.CodEmp_JorTrEmp ")
            strSQL.Append($"   WHERE JornadaTrabalhoEmp.NumJorn_JorTrEmp IN ({FiltrarListaCodigos(codigosJornada)})")
            strSQL.Append($"     AND JornadaTrabalhoEmp.CodEmp_JorTrEmp IN ({FiltrarListaCodigos(codigosEmpresas)})")

            Return Jornada.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function BuscarHistoricoJornadaDeTrabalhoPorChaveUsuarioEmpRecordSet(ByVal codigosJornada As String, ByVal codigosEmpresas As String) As Recordset
        Try
            Dim Jornada As New Repositorio.JornadaTrabalhoEmp

            Dim strSQL As New StringBuilder

            With strSQL
                ' DISTINCT is needed because JornadaTrabalhoEmp is joined on journey number only.
                ' Without it, each history row would repeat once per company holding that journey.
                ' The newest history numbers come first.
                .AppendLine("    SELECT distinct HistoricoJornTrabEmp.*,Empresas.Desc_emp")
                .AppendLine("      FROM JornadaTrabalhoEmp")
                .AppendLine("INNER JOIN HistoricoJornTrabEmp")
                .AppendLine("        ON HistoricoJornTrabEmp.NumJorn_HJornTrabEmp = JornadaTrabalhoEmp.NumJorn_JorTrEmp ")
                .AppendLine("INNER JOIN Empresas")
                .AppendLine("        ON Empresas.Codigo_emp = HistoricoJornTrabEmp.CodEmp_HJornTrabEmp ")
                .AppendLine($"    WHERE HistoricoJornTrabEmp.CodEmp_HJornTrabEmp IN ({FiltrarListaCodigos(codigosEmpresas)})")
                .AppendLine($"      AND HistoricoJornTrabEmp.NumJorn_HJornTrabEmp IN ({FiltrarListaCodigos(codigosJornada)})")
                .AppendLine("  ORDER BY Num_HJornTrabEmp DESC ")
            End With

            Return Jornada.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function BuscarHistoricoJornadaDeTrabalhoPorChaveDataEmpRecordSet(ByVal intCodJornada As Integer, ByVal intEmpresas As Integer, ByVal dtDataInicio As Date, ByVal strDataTermino As String) As Recordset
        Try
            Dim oHistoJornadaTrabalhoEmp As New HistoricoJornTrabEmp
            Dim strSQL As New StringBuilder

            ' Rows with action 3 are skipped. The start date must match exactly. The term is
            ' matched only when strDataTermino is not blank, and among several matches the highest
            ' history number wins.
            strSQL.Append(" SELECT TOP 1 * FROM    ")
            strSQL.Append(" HistoricoJornTrabEmp AS hjte   ")
            strSQL.Append(" WHERE hjte.Acao_HJornTrabEmp <> 3 ")

            strSQL.Append(" AND hjte.CodEmp_HJornTrabEmp = " & intEmpresas)
            strSQL.Append(" AND  hjte.NumJorn_HJornTrabEmp = " & intCodJornada)

            strSQL.Append(" AND  hjte.DataInicio_HJornTrabEmp = " & MetodosGerais.FormatarDataBD(dtDataInicio))
            If Not String.IsNullOrEmpty(Trim(strDataTermino)) Then
                strSQL.Append(" AND hjte.DataTermino_HJornTrabEmp = " & MetodosGerais.FormatarDataBD(CDate(strDataTermino)))
            End If

            'Buscar sempre o maior intervalo de data se existir
            strSQL.Append(" ORDER BY [Num_HJornTrabEmp] DESC  ")

            Return oHistoJornadaTrabalhoEmp.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    '''     Este método realiza a busca de uma determinada jornada pela chave primária.
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que defini qual jornada será consultada
    ''' </param>
    Public Function BuscarJornadaDeTrabalhoPorChaveUsuarioEmp(ByVal intCodJornada As Integer, ByVal strEmpresas As String) As JornadaTrabalhoEmp

        Dim rs As JornadaTrabalhoEmp


        Try
            rs = New Repositorio.JornadaTrabalhoEmp
            With rs
                'Parâmetros utilizados para não carregar as colunas desmarcadas da grid
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataAlt_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataInicio_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DataTermino_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DescTipoJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.Desc_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurIntervaloHor_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurIntervaloMin_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurJornadaHor_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.DurJornadaMin_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.EntraJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.InicioIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.PerHorFlexivel_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.SaidaJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TerminoIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TipoIntervalo_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.TipoJornada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.UsrAlt_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.VariacaoEntrada_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.VariacaoSaida_JorTrEmp)
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.CodEmp_JorTrEmp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)


                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").CodEmp_JorTrEmp.JoinColumn = Empresas.ColumnNames.Codigo_emp

                ' The journey number must match, and the company must be in strEmpresas, a
                ' comma-separated list passed to the IN operand as given.
                .Where.NumJorn_JorTrEmp.Value = intCodJornada

                .Query.AddWhereParemeter(.Where.NumJorn_JorTrEmp)
                .Where.CodEmp_JorTrEmp.Operator = WhereParameter.Operand.In
                .Where.CodEmp_JorTrEmp.Value = strEmpresas

                .Query.Load()

                Return rs

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Este método realiza a busca de um determinado histórico de jornada.
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que defini qual jornada será consultada
    ''' </param>
    Public Function BuscarHistoricoJornadaDeTrabalhoPorChaveUsuarioEmp(ByVal intCodJornada As Integer, ByVal strEmpresas As String, intNumero As Integer) As HistoricoJornTrabEmp

        Dim rs As HistoricoJornTrabEmp

        Try
            rs = New Repositorio.HistoricoJornTrabEmp
            With rs

                'Parâmetros utilizados para não carregar as colunas desmarcadas da grid
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.Num_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DataAlt_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DataInicio_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DataTermino_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DescTipoJornada_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.Desc_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DurIntervaloHor_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DurIntervaloMin_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DurJornadaHor_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.DurJornadaMin_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.EntraJornada_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.InicioIntervalo_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.NumJorn_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.PerHorFlexivel_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.SaidaJornada_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.TerminoIntervalo_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.TipoIntervalo_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.TipoJornada_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.UsrAlt_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.VariacaoEntrada_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.VariacaoSaida_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.CodEmp_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.Acao_HJornTrabEmp)
                .Query.AddResultColumn(HistoricoJornTrabEmp.ColumnNames.CodEvento_HJornTrabEmp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)


                .Joins.Add("Empresas", JoinParameter.enumJoinType.Left)
                .Joins("Empresas").CodEmp_HJornTrabEmp.JoinColumn = Empresas.ColumnNames.Codigo_emp

                ' Also narrowed to a single history number; the company list goes to the IN
                ' operand as given.
                .Where.NumJorn_HJornTrabEmp.Value = intCodJornada

                .Query.AddWhereParemeter(.Where.NumJorn_HJornTrabEmp)
                .Where.Num_HJornTrabEmp.Value = intNumero
                .Query.AddWhereParemeter(.Where.Num_HJornTrabEmp)
                .Where.CodEmp_HJornTrabEmp.Operator = WhereParameter.Operand.In
                .Where.CodEmp_HJornTrabEmp.Value = strEmpresas

                .Query.Load()

                Return rs

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método traz um histórico, verificando se existe algum histórico com a empresa possuindo eventos homologados
    ''' </summary>
    ''' <param name="codigoEmpresa">
    '''     Código da empresa que não possui eventos homologados
    ''' </param>
    Public Function ConsultarHistoricoHomologacaoPorEmpresa(codigoEmpresa As Integer) As HistoricoJornTrabEmp
        Try
            Dim historico As New Repositorio.HistoricoJornTrabEmp
            Dim evento As New Repositorio.EventoPendente

            With historico
                ' Inner join on company and event sequence, so histories with no linked event in
                ' the view are not returned. The environment filter applies to the view's column.
                .Joins.Add("VW_EventosESocial", JoinParameter.enumJoinType.Inner)
                .Joins("VW_EventosESocial").CodEmp_HJornTrabEmp.JoinColumn = "CodEmp_evtp"
                .Joins("VW_EventosESocial").CodEvento_HJornTrabEmp.JoinColumn = "NumSeq_evtp"
                .Where.CodEmp_HJornTrabEmp.Value = codigoEmpresa
                evento.Where.TipoAmbiente_evtp.Value = 2
                .Query.AddWhereParemeter("VW_EventosESocial", evento.Where.TipoAmbiente_evtp)
                .Query.Load()

                Return historico
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método verifica pela chave primária se existe algum registro
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     inteiro que defini qual jornada será utilizada para a verificação
    ''' </param>
    ''' <param name="intCodEmp">
    '''     inteiro que defini a empresa que possui a jornada para a verificação
    ''' </param>
    Public Function VerificaSeExisteJornadaDeTrabalhoPorChaveEmp(ByVal intCodJornada As Integer, ByVal intCodEmp As Integer) As Boolean

        Dim retorno As Boolean
        Dim rs As Repositorio.JornadaTrabalhoEmp

        Try
            rs = New Repositorio.JornadaTrabalhoEmp
            ' LoadByPrimaryKey takes the company first, then the journey, which is the reverse of
            ' this method's parameter order.
            rs.LoadByPrimaryKey(intCodEmp, intCodJornada)
            If Not rs.DefaultView.EOF Then
                retorno = True
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Esta função retorna o número da última jornada de trabalho cadastrada nas empresas
    ''' </summary>
    Public Function SelecionaUltimaJornadaCadastradaEmp() As Integer
        Dim rsHoras As Repositorio.JornadaTrabalhoEmp

        Try
            rsHoras = New Repositorio.JornadaTrabalhoEmp
            With rsHoras
                ' Highest journey number across all companies, not per company.
                .Query.Top = 1
                .Query.AddResultColumn(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                .Query.AddOrderBy(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp, WhereParameter.Dir.DESC)

                .Query.Load()
                Return .DefaultView.Fields(JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp).Value
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método confirma se algum funcionário possui o quadro de horário informado
    ''' </summary>
    ''' <param name="intCodQuadHorario">
    '''     Inteiro que define qual quadro de horário deve ser pesquisado
    ''' </param>
    Public Function VerificaFuncionarioPossuiQuadroHorarioEmp(ByVal intCodQuadHorario As Integer) As Boolean

        Dim rs As Repositorio.CapacitacaoRH
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.CapacitacaoRH
            With rs

                ' Identical to VerificaFuncionarioPossuiQuadroHorario; employees are not filtered
                ' by company.
                rs.Query.Top = 1
                rs.Query.AddResultColumn(Repositorio.CapacitacaoRH.ColumnNames.NumHorTr_CapRh)
                rs.Query.AddOrderBy(CapacitacaoRH.ColumnNames.NumHorTr_CapRh, WhereParameter.Dir.DESC)

                rs.Where.NumHorTr_CapRh.Value = intCodQuadHorario

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método confirma se uma jornada já está utilizada em um quadro de horário
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     Inteiro que define qual jornada será pesquisada
    ''' </param>
    Public Function VerificaJornadaEmQuadroHorarioEmp(ByVal intCodJornada As Object) As Boolean

        Dim rs As Repositorio.HorarioSemanaFixa
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.HorarioSemanaFixa
            With rs

                ' Same check as VerificaJornadaEmQuadroHorario: week rows refer to journeys by
                ' number only, so no company filter applies.
                rs.Query.AddResultColumn(Repositorio.HorarioSemanaFixa.ColumnNames.NumJorTr_HorSF)
                rs.Where.NumJorTr_HorSF.Value = intCodJornada

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Este método confirma se uma jornada já está vinculada a alguma empresa
    ''' </summary>
    ''' <param name="intCodJornada">
    '''     Inteiro que define qual jornada será pesquisada
    ''' </param>
    Public Function VerificaJornadaEmJornadaEmpresa(ByVal intCodJornada As Object) As Boolean

        Dim rs As Repositorio.JornadaTrabalhoEmp
        Dim retorno As Boolean = False

        Try

            rs = New Repositorio.JornadaTrabalhoEmp
            With rs

                ' True when any company holds a copy of the journey; same query as
                ' VerificaJornadaEmEmpresas.
                rs.Query.AddResultColumn(Repositorio.JornadaTrabalhoEmp.ColumnNames.NumJorn_JorTrEmp)
                rs.Where.NumJorn_JorTrEmp.Value = intCodJornada

                rs.Query.Load()

                If Not rs.DefaultView.EOF Then
                    retorno = True
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    'Esta função traz a descrição do dia da semana (fixos em uma tabela)
    Public Function RetornaDescricaoDiaSemanaEmp(ByVal diaDaSemana As Byte) As String

        ' Same mapping as RetornaDescricaoDiaSemana, including "0" for a day outside 1 to 8;
        ' change both together.
        Dim retorno As String = 0

        Try

            Select Case diaDaSemana
                Case 1
                    retorno = "1 - Segunda-Feira"
                Case 2
                    retorno = "2 - Terça-Feira"
                Case 3
                    retorno = "3 - Quarta-Feira"
                Case 4
                    retorno = "4 - Quinta-Feira"
                Case 5
                    retorno = "5 - Sexta-Feira"
                Case 6
                    retorno = "6 - Sábado"
                Case 7
                    retorno = "7 - Domingo"
                Case 8
                    retorno = "8 - Dia variável"
            End Select


            Return retorno

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarUltimoHistoricoJornadaEmpresa(ByVal NumeroJornada As Integer, ByVal CodigoEmpresa As Integer) As Repositorio.HistoricoJornTrabEmpInfo
        Try
            Dim objHistoJornadaTrabalhoEmp As New Repositorio.HistoricoJornTrabEmp

            With objHistoJornadaTrabalhoEmp
                ' Latest by history number, not by start date, and rows with action 3 are
                ' included. Returns Nothing when the journey has no history in that company.
                .Query.Top = 1
                .Query.AddOrderBy(HistoricoJornTrabEmp.ColumnNames.Num_HJornTrabEmp, WhereParameter.Dir.DESC)
                .Where.NumJorn_HJornTrabEmp.Value = NumeroJornada
                .Where.CodEmp_HJornTrabEmp.Value = CodigoEmpresa
                .Query.Load()

                'Caso seja a primeira alteração não terá informações
                'então usa o padrão sempre.
                If objHistoJornadaTrabalhoEmp.RowCount > 0 Then
                    Return .GetInfoData 'carrega a informação
                End If
            End With
            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarUltimoHistoricoJornadaEmpresaSemExcluidos(ByVal NumeroJornada As Integer, ByVal CodigoEmpresa As Integer) As Repositorio.HistoricoJornTrabEmpInfo
        Try
            Dim objHistoJornadaTrabalhoEmp As New Repositorio.HistoricoJornTrabEmp

            With objHistoJornadaTrabalhoEmp
                ' Same lookup as ConsultarUltimoHistoricoJornadaEmpresa, but rows with action 3
                ' are skipped.
                .Query.Top = 1
                .Query.AddOrderBy(HistoricoJornTrabEmp.ColumnNames.Num_HJornTrabEmp, WhereParameter.Dir.DESC)
                .Where.NumJorn_HJornTrabEmp.Value = NumeroJornada
                .Where.CodEmp_HJornTrabEmp.Value = CodigoEmpresa
                .Where.Acao_HJornTrabEmp.Value = 3
                .Where.Acao_HJornTrabEmp.Operator = WhereParameter.Operand.Diferente
                .Query.Load()

                'Caso seja a primeira alteração não terá informações
                'então usa o padrão sempre.
                If objHistoJornadaTrabalhoEmp.RowCount > 0 Then
                    Return .GetInfoData 'carrega a informação
                End If
            End With
            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExisteIntervaloDataeSocial(ByVal intCodJornada As Integer, ByVal intEmpresas As Integer, ByVal dtDataInicio As Date) As Boolean
        Try
            Dim oHistoJornadaTrabalhoEmp As New Repositorio.HistoricoJornTrabEmp
            Dim strSQL As New StringBuilder


            ' True when a history of this journey and company, other than action 3, covers the
            ' date with both ends inclusive. A history with a null term never matches, since a
            ' comparison with NULL is not true.
            strSQL.Append(" SELECT TOP 1 * FROM    ")
            strSQL.Append(" HistoricoJornTrabEmp AS hjte   ")
            strSQL.Append(" WHERE hjte.Acao_HJornTrabEmp <> 3 ")

            strSQL.Append(" AND   hjte.CodEmp_HJornTrabEmp = " & intEmpresas)
            strSQL.Append(" AND   hjte.NumJorn_HJornTrabEmp = " & intCodJornada)
            strSQL.Append(" AND  ( hjte.DataInicio_HJornTrabEmp <=  " & MetodosGerais.FormatarDataBD(dtDataInicio))
            strSQL.Append(" AND   hjte.DataTermino_HJornTrabEmp >= " & MetodosGerais.FormatarDataBD(dtDataInicio) & ")")

            'Buscar sempre o maior intervalo de data se existir
            strSQL.Append(" ORDER BY [Num_HJornTrabEmp] DESC  ")


            oHistoJornadaTrabalhoEmp.loadDefaultView(strSQL.ToString)

            If oHistoJornadaTrabalhoEmp.DefaultView.RecordCount > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarHistoricoJornadaEmpresa(numeroJornada As Integer, codigoEmpresa As Integer, dataInicio As Date, dataTermino As Nullable(Of Date), Optional ignorarExcluidos As Boolean = False) As Repositorio.HistoricoJornTrabEmpInfo

        Try
            Dim historicoJornadaTrabalhoEmp As New Repositorio.HistoricoJornTrabEmp

            With historicoJornadaTrabalhoEmp
                .Query.Top = 1

                .Where.NumJorn_HJornTrabEmp.Value = numeroJornada
                .Where.CodEmp_HJornTrabEmp.Value = codigoEmpresa
                .Where.DataInicio_HJornTrabEmp.Value = dataInicio
                ' A term of Nothing leaves the term unfiltered, so any term matches. With
                ' ignorarExcluidos, rows with action 3 are skipped. Several matches return the
                ' highest history number, and no match returns Nothing.
                If Not IsNothing(dataTermino) Then
                    .Where.DataTermino_HJornTrabEmp.Value = dataTermino
                End If

                If ignorarExcluidos Then
                    .Where.Acao_HJornTrabEmp.Operator = WhereParameter.Operand.Diferente
                    .Where.Acao_HJornTrabEmp.Value = 3
                End If

                .Query.AddOrderBy(HistoricoJornTrabEmp.ColumnNames.Num_HJornTrabEmp, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            If historicoJornadaTrabalhoEmp.RowCount > 0 Then
                Return historicoJornadaTrabalhoEmp.GetInfoData
            End If

        Catch ex As Exception
            Throw
        End Try
        Return Nothing
    End Function

    Public Function PreparaHistoricoJornadaEmp(ByVal eventoConf As Repositorio.EventoConfirmadoInfo, codigo As String, ByVal usuarioLogado As String) As ResultadoExecucao
        ' Actions 3 and 2 look up the history by company, journey and the event's dates, and for
        ' them codigo must hold a numeric journey number for CInt. Any other action copies the
        ' current company journey into a new history. An empty term string means those lookups
        ' match on the start date only.
        Try
            Dim historicoJornadaEmpInfo As New Repositorio.HistoricoJornTrabEmpInfo
            Dim rs As New Recordset
            Dim resultado As New ResultadoExecucao
            Dim dataTerminoEvento As String = ""

            If Not eventoConf.IsColumnNull("DataTermino_evtc") Then
                dataTerminoEvento = eventoConf.DataTermino_evtc
            End If

            'Se o evento for de exclusão valida se o periodo existe
            If eventoConf.AcaoEvento_evtc = 3 Then
                'So exclui se o registro for o mesmo de inicio e fim da validação
                rs = BuscarHistoricoJornadaDeTrabalhoPorChaveDataEmpRecordSet(CInt(codigo), eventoConf.CodEmp_evtc, eventoConf.DataInicio_evtc, dataTerminoEvento)
                resultado = AJustarHistoricoJornadaEmpAposEventoExclusao(rs, eventoConf, usuarioLogado)
            ElseIf eventoConf.AcaoEvento_evtc = 2 Then
                'Caso a alteração seja no evento de inicio deve alterar este registro
                rs = BuscarHistoricoJornadaDeTrabalhoPorChaveDataEmpRecordSet(CInt(codigo), eventoConf.CodEmp_evtc, eventoConf.DataInicio_evtc, dataTerminoEvento)
                resultado = AlterarHistoricoJornadaEmp(rs, eventoConf, usuarioLogado)
            Else
                'Busca a jornada e insere o histórico
                rs = BuscarJornadaDeTrabalhoPorChaveUsuarioEmpRecordSet(codigo, eventoConf.CodEmp_evtc)
                'chama inclusão no historico
                resultado = IncluirHistoricoJornadaEmp(rs, eventoConf, codigo, usuarioLogado)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function IncluirHistoricoJornadaEmp(rs As Recordset, eventoConf As Repositorio.EventoConfirmadoInfo, codigo As String, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim jornadaEmp As New Repositorio.JornadaTrabalhoEmp
            Dim historicoJornadaEmp As New Repositorio.HistoricoJornTrabEmp
            Dim novaJornadaEmp As New Repositorio.JornadaTrabalhoEmpInfo
            Dim historicoJornadaEmpInfo As New Repositorio.HistoricoJornTrabEmpInfo

            resultado.Sucesso = False

            ' Only the first row of rs is used. With no row, the result stays unsuccessful and
            ' nothing is written. The history takes the company journey as stored now, plus the
            ' event's sequence and action.
            If rs.RecordCount > 0 Then
                jornadaEmp = BuscarJornadaDeTrabalhoPorChaveEmp(rs.Fields("CodEmp_JorTrEmp").Value, rs.Fields("NumJorn_JorTrEmp").Value)
                historicoJornadaEmpInfo = MontaInfoHistoricoJornadaTrabalhoEmpresa(jornadaEmp.GetInfoData)

                historicoJornadaEmpInfo.CodEvento_HJornTrabEmp = eventoConf.NumSeq_evtc
                historicoJornadaEmpInfo.Acao_HJornTrabEmp = eventoConf.AcaoEvento_evtc

                VerificaDatasIncluiHistoricoJornadaDeTrabalhoEmp(historicoJornadaEmpInfo)
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function AlterarHistoricoJornadaEmp(rs As Recordset, eventoConf As Repositorio.EventoConfirmadoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim jornadaEmp As New Repositorio.JornadaTrabalhoEmp
            Dim historicoJornadaEmp As New Repositorio.HistoricoJornTrabEmp
            Dim novaJornadaEmp As New Repositorio.JornadaTrabalhoEmpInfo
            Dim historicoJornadaEmpInfo As New Repositorio.HistoricoJornTrabEmpInfo

            resultado.Sucesso = False

            ' The matched history row, found by its Num_HJornTrabEmp, is overwritten with the
            ' company journey as stored now. Its dates come from that journey, not from the event.
            If rs.RecordCount > 0 Then
                jornadaEmp = BuscarJornadaDeTrabalhoPorChaveEmp(rs.Fields("CodEmp_HJornTrabEmp").Value, rs.Fields("NumJorn_HJornTrabEmp").Value)
                historicoJornadaEmpInfo = MontaInfoHistoricoJornadaTrabalhoEmpresa(jornadaEmp.GetInfoData)

                historicoJornadaEmpInfo.Num_HJornTrabEmp = rs.Fields("Num_HJornTrabEmp").Value
                historicoJornadaEmpInfo.CodEvento_HJornTrabEmp = eventoConf.NumSeq_evtc
                historicoJornadaEmpInfo.Acao_HJornTrabEmp = eventoConf.AcaoEvento_evtc

                VerificaDatasAlteraHistoricoJornadaDeTrabalhoEmp(historicoJornadaEmpInfo)
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function AJustarHistoricoJornadaEmpAposEventoExclusao(rs As Recordset, evento As Repositorio.EventoConfirmadoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim historicoJornadaEmp As New Repositorio.HistoricoJornTrabEmp
            Dim novaJornadaEmp As New Repositorio.JornadaTrabalhoEmpInfo
            Dim historicoJornadaEmpInfo As New Repositorio.HistoricoJornTrabEmpInfo
            Dim NumJorTrab As Integer
            Dim dataTerminoEvento As Nullable(Of Date)

            resultado.Sucesso = False

            ' The history is not deleted. It is found again by the event's dates, skipping rows
            ' already at action 3, and marked with the event's sequence and action. Success is
            ' reported whenever rs had a row, even if no history matched.
            If rs.RecordCount > 0 Then

                'Busca a jornada e o histórico correto.
                NumJorTrab = rs.Fields("NumJorn_HJornTrabEmp").Value

                If evento.IsColumnNull("DataTermino_evtc") Then
                    dataTerminoEvento = Nothing
                Else
                    dataTerminoEvento = evento.DataTermino_evtc
                End If

                historicoJornadaEmpInfo = ConsultarHistoricoJornadaEmpresa(NumJorTrab, evento.CodEmp_evtc, evento.DataInicio_evtc, dataTerminoEvento, True)

                If Not IsNothing(historicoJornadaEmpInfo) Then
                    historicoJornadaEmpInfo.CodEvento_HJornTrabEmp = evento.NumSeq_evtc
                    historicoJornadaEmpInfo.Acao_HJornTrabEmp = evento.AcaoEvento_evtc
                    AtualizarHistoricoJornadaDeTrabalhoEmp(historicoJornadaEmpInfo)
                End If

                'Alterar o Resultado Execute para True.
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaChaveRegistro(ByVal CodigoEmpresa As String, ByVal CodigoHorario As String) As String

        ' The company comes first, so company 5 and schedule 12 give "5|12".
        Return CodigoEmpresa & Separador & CodigoHorario

    End Function

    ''' <summary>
    ''' Mantém somente os códigos numéricos de uma lista separada por vírgulas, para uso em cláusulas IN.
    ''' </summary>
    ''' <param name="codigos">lista de códigos separados por vírgula</param>
    ''' <returns>lista de códigos numéricos, ou "0" se não houver nenhum</returns>
    Private Shared Function FiltrarListaCodigos(ByVal codigos As String) As String
        ' Example: "1, 2,x,-3" gives "1,2,-3". Nothing, "" or "a,b" give "0", so an IN clause is
        ' never left empty.
        Dim numeros As New List(Of String)
        If Not String.IsNullOrEmpty(codigos) Then
            For Each item In codigos.Split(","c)
                Dim numero As Long
                If Long.TryParse(item.Trim(), numero) Then numeros.Add(numero.ToString())
            Next
        End If
        Return If(numeros.Count = 0, "0", String.Join(",", numeros))
    End Function

    ''' <summary>
    ''' Esta função serve para validar se existe alguma alteração de valores que o eSocial
    ''' valida para gerar ou alterar o período de validade, tendo sido criados novos campos, gerar aqui um método
    ''' separado para facilitar a manutenção futura. Se acrescentados novos campos ps.
    ''' </summary>
    ''' <param name="infoAtual"></param>
    ''' <param name="infoBD"></param>
    ''' <returns></returns>
    ''' <remarks>Sempre preencher esta rotina para validações eSocial quando alterações vão para o eSocial e tem
    ''' de gerar mudanças nos períodos, pois esta rotina deve gerar somente
    ''' períodos de vigência em acordo com o validador eSocial.</remarks>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(infoAtual As JornadaTrabalhoEmpInfo, infoBD As JornadaTrabalhoEmpInfo) As Boolean
        Try
            ' A field counts as changed when exactly one side is null, or when both are set and
            ' differ. In VB And binds tighter than Or, so each first test reads (current null And
            ' stored set) Or (current set And stored null). The first changed field returns True
            ' at once.
            If infoAtual.IsColumnNull(infoAtual.ColumnNames.NumJorn_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.NumJorn_JorTrEmp)) Or
                (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumJorn_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.NumJorn_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumJorn_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumJorn_JorTrEmp) AndAlso
                    infoAtual.NumJorn_JorTrEmp <> infoBD.NumJorn_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.EntraJornada_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.EntraJornada_JorTrEmp)) Or
                (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.EntraJornada_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.EntraJornada_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.EntraJornada_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.EntraJornada_JorTrEmp) AndAlso
                  infoAtual.EntraJornada_JorTrEmp <> infoBD.EntraJornada_JorTrEmp Then
                    Return True
                End If
            End If
            If infoAtual.IsColumnNull(infoAtual.ColumnNames.SaidaJornada_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.SaidaJornada_JorTrEmp)) Or
               (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.SaidaJornada_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.SaidaJornada_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.SaidaJornada_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.SaidaJornada_JorTrEmp) AndAlso
                 infoAtual.SaidaJornada_JorTrEmp <> infoBD.SaidaJornada_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DurJornadaMin_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.DurJornadaMin_JorTrEmp)) Or
               (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DurJornadaMin_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DurJornadaMin_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DurJornadaMin_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DurJornadaMin_JorTrEmp) AndAlso
                 infoAtual.DurJornadaMin_JorTrEmp <> infoBD.DurJornadaMin_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.PerHorFlexivel_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.PerHorFlexivel_JorTrEmp)) Or
               (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.PerHorFlexivel_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.PerHorFlexivel_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.PerHorFlexivel_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.PerHorFlexivel_JorTrEmp) AndAlso
                 infoAtual.PerHorFlexivel_JorTrEmp <> infoBD.PerHorFlexivel_JorTrEmp Then
                    Return True
                End If
            End If

            ' Interval type is compared only when both sides are set. Going from null to a value,
            ' or back, does not count as a change, unlike the other fields here.
            If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.TipoIntervalo_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.TipoIntervalo_JorTrEmp) AndAlso
              infoAtual.TipoIntervalo_JorTrEmp <> infoBD.TipoIntervalo_JorTrEmp Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DurIntervaloMin_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.DurIntervaloMin_JorTrEmp)) Or
              (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DurIntervaloMin_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DurIntervaloMin_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DurIntervaloMin_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DurIntervaloMin_JorTrEmp) AndAlso
                infoAtual.DurIntervaloMin_JorTrEmp <> infoBD.DurIntervaloMin_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.InicioIntervalo_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.InicioIntervalo_JorTrEmp)) Or
              (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.InicioIntervalo_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.InicioIntervalo_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.InicioIntervalo_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.InicioIntervalo_JorTrEmp) AndAlso
                infoAtual.InicioIntervalo_JorTrEmp <> infoBD.InicioIntervalo_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.TerminoIntervalo_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.TerminoIntervalo_JorTrEmp)) Or
              (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.TerminoIntervalo_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.TerminoIntervalo_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.TerminoIntervalo_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.TerminoIntervalo_JorTrEmp) AndAlso
                  infoAtual.TerminoIntervalo_JorTrEmp <> infoBD.TerminoIntervalo_JorTrEmp Then
                    Return True
                End If
            End If
            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_JorTrEmp)) Or
              (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_JorTrEmp) AndAlso
                 infoAtual.DataInicio_JorTrEmp <> infoBD.DataInicio_JorTrEmp Then
                    Return True
                End If
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_JorTrEmp) And (Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_JorTrEmp)) Or
              (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_JorTrEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_JorTrEmp)) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_JorTrEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_JorTrEmp) AndAlso
                  infoAtual.DataTermino_JorTrEmp <> infoBD.DataTermino_JorTrEmp Then
                    Return True
                End If
            End If

            ' Reaching this point means none of the compared fields differ. Fields not listed
            ' never count: descriptions, journey type, the hour parts of the durations,
            ' VariacaoEntrada and VariacaoSaida. Editing only those opens no new validity period.
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirJornadaDeTrabalhoEmp(ByVal intCodEmpresa As Integer, ByVal intCodJornada As Integer)

        ' Delete takes the company first, then the journey number.
        Try
            'Cria uma instância do objeto que centraliza todas as regras de negócio
            Dim objJornada_TrabalhoEmp As New Repositorio.JornadaTrabalhoEmp

            'Faz a exclusão e persiste na base de dados
            objJornada_TrabalhoEmp.Delete(intCodEmpresa, intCodJornada)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ValidarSeExisteJornadaDeTrabalhoVinculada(empresa As Integer) As ResultadoExecucao
        Try
            Dim RSjornada As New Repositorio.JornadaTrabalhoEmp
            Dim SQL As New Text.StringBuilder
            Dim resultado As New ResultadoExecucao
            Dim numerosJornada As String = ""
            Dim erroMessage As New Text.StringBuilder

            resultado.Sucesso = True
            erroMessage.Clear()
            SQL.Clear()

            With SQL

                .AppendLine("SELECT JornadaTrabalhoEmp.CodEmp_JorTrEmp, JornadaTrabalhoEmp.NumJorn_JorTrEmp ")
                .AppendLine("FROM JornadaTrabalhoEmp")
                ' empresa is an Integer, so only a number is written into the SQL text.
                .AppendLine($"WHERE CodEmp_JorTrEmp = {empresa} ")

                RSjornada.loadDefaultView(SQL.ToString)

                While RSjornada.DefaultView.EOF = False
                    ' Builds a list with a trailing comma, e.g. "3,7,12,", which is cut below to
                    ' "3,7,12". A company with no copies leaves Sucesso True.
                    numerosJornada = numerosJornada & RSjornada.DefaultView.Fields("NumJorn_JorTrEmp").Value & ","
                    RSjornada.DefaultView.MoveNext
                End While

                'Foi encontrado Jornadas na base
                If Not String.IsNullOrEmpty(numerosJornada.ToString) Then

                    'Retirar a última vírgula que não é necessária
                    numerosJornada = numerosJornada.Substring(0, numerosJornada.Length - 1)

                    erroMessage.AppendLine($"Este registro não pode ser excluído, pois a empresa [{empresa}] está vinculada a uma ou mais jornadas de trabalho. Verifique as seguintes jornadas:")
                    erroMessage.AppendLine($"{numerosJornada}")

                    resultado.Sucesso = False
                    resultado.Mensagem = erroMessage.ToString
                End If

                Return resultado

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only a flag is set and nothing is released, so later calls return at once.
        If disposedValue Then Return

        disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region


    ''' <summary>
    ''' Values 1 to 3 are stored in TipoDia_HorSF. On a fixed-week schedule only Normal days keep a
    ''' journey; Descanso and Compensado have it cleared on save.
    ''' </summary>
    Public Enum EnTipoDiaHorario
        <Description("Normal")> Normal = 1
        <Description("Descanso")> Descanso = 2
        <Description("Compensado")> Compensado = 3
    End Enum

    ''' <summary>
    ''' Faz a pesquisa da jornada de trabalho do contrato de trabalho de acordo com a empresa do processo 
    ''' e com base no número de capacitação, considerando a jornada de trabalho presente no quadro de horário
    ''' do contrato e, quando houver, a redução de carga horária do acordo de contrato de trabalho vigente.
    ''' </summary>
    ''' <param name="numeroCapacitacao">numero da capacitacao</param>
    ''' <param name="empresa">codigo da empresa</param>
    ''' <returns></returns>
    Public Function ConsultarJornadaTrabalhadorEmpresa(ByVal numeroCapacitacao As Integer, ByVal empresa As Integer, Optional ByVal dataInicio As Date = Nothing) As JornadaTrabalho
        Try
            Dim SQL As New Text.StringBuilder
            Dim rsJornada = New Repositorio.JornadaTrabalho
            ' Times are compared in minutes, so 22 * 60 = 1320 is 22:00 and 5 * 60 = 300 is 05:00.
            ' A journey entering at minute 1200 and lasting 180 minutes ends at 1380, which is
            ' past 1320, so PossuiHorarioNoturno is 'S'. A journey entering at minute 300 or
            ' earlier is 'S' whatever its length.
            Dim qtdMinutosTurno12x36 As Object = (22 * 60)
            Dim qtdMinutosTurnoNoturno As Object = (5 * 60)

            'Faz a pesquisa da jornada de trabalho do contrato de trabalho com de acordo com a empresa do processo 
            'e com base no número de capacitação
            With SQL

                .AppendLine("SELECT NumHorTr_CapRh, HorarioTrabalho.TipoJorna_HorTr, JornadaTrabalhoEmp.EntraJornada_JorTrEmp, JornadaTrabalhoEmp.SaidaJornada_JorTrEmp")
                .AppendLine("      ,JornadaTrabalhoEmp.InicioIntervalo_JorTrEmp, JornadaTrabalhoEmp.TerminoIntervalo_JorTrEmp, HorarioTrabalho.Observacao_HorTr  ")
                .AppendLine("     ,TipoJornada_JorTrEmp AS tpJornada ")
                .AppendLine("     , Desc_JorTrEmp AS dscJorn")
                .AppendLine("     , HorarioSemanaFixa.NumJorTr_HorSF ")
                .AppendLine("     , HorarioSemanaFixa.Dia_HorSF ")
                .AppendLine("     , CASE ")
                ' Only exactly 25, 30 or 26 weekly hours map to a part-time code; any other value,
                ' such as 24 or 44, falls to 0.
                .AppendLine(String.Format("            WHEN HoraTrabSem_CapRh = 25 THEN {0} ", EnTempoParcial.Limitado25HorasSemanais.GetHashCode))
                .AppendLine(String.Format("            WHEN HoraTrabSem_CapRh = 30 THEN {0} ", EnTempoParcial.Limitado30HorasSemanais.GetHashCode))
                .AppendLine(String.Format("            WHEN HoraTrabSem_CapRh = 26 THEN {0} ", EnTempoParcial.Limitado26HorasSemanais.GetHashCode))
                .AppendLine(String.Format("            ELSE {0} ", EnTempoParcial.ContratoSemTempoParcial.GetHashCode))
                .AppendLine("       END     tmpParc ")
                .AppendLine(", CASE ")
                .AppendLine(String.Format("       WHEN (JornadaTrabalhoEmp.EntraJornada_JorTrEmp + JornadaTrabalhoEmp.DurJornadaMin_JorTrEmp  > {0} ) OR (JornadaTrabalhoEmp.EntraJornada_JorTrEmp  <= {1}) ", qtdMinutosTurno12x36, qtdMinutosTurnoNoturno))
                .AppendLine("        THEN 'S'")
                .AppendLine("        ELSE 'N' ")
                .AppendLine(" END AS PossuiHorarioNoturno")
                ' A date left at its default, DateTime.MinValue for a Date, selects the unreduced
                ' weekly hours. Otherwise the hours are scaled by the reduction percentage only
                ' when two conditions hold: the date lies inside the agreement, and a percentage
                ' is recorded. The agreement ends at the interruption date, else the cancellation
                ' date, else the final date. CONVERT(INT, ...) drops any fraction.
                If IsNothing(dataInicio) OrElse dataInicio = DateTime.MinValue Then
                    .AppendLine("	, HoraTrabSem_CapRh AS qtdHrsSem ")
                Else
                    .AppendLine($"	 ,CASE WHEN {MetodosGerais.FormatarDataBD(dataInicio)} BETWEEN DataInicioAcordo_CapRhACT AND CASE WHEN DataInterrupcao_CapRhACT IS NOT NULL ")
                    .AppendLine("																	THEN  DataInterrupcao_CapRhACT ")
                    .AppendLine("																	ELSE CASE WHEN DataCancelamento_CapRhACT IS NOT NULL ")
                    .AppendLine("																				THEN DataCancelamento_CapRhACT ")
                    .AppendLine("																				ELSE DataFinalAcordo_CapRhACT ")
                    .AppendLine("																				END ")
                    .AppendLine("															  END ")
                    .AppendLine("				AND PorcReducaoCargaHoraria_CapRhACT IS NOT NULL ")
                    .AppendLine("	THEN CONVERT(INT,(HoraTrabSem_CapRh  * (PorcReducaoCargaHoraria_CapRhACT /100))) ELSE HoraTrabSem_CapRh END AS qtdHrsSem ")
                End If
                .AppendLine("FROM   CapacitacaoRH ")
                ' Inner joins mean that an employee without a schedule, a schedule without week
                ' rows, or a journey not copied to the company gives no rows at all. Otherwise one
                ' row comes back per week day of the schedule.
                .AppendLine("       INNER JOIN HorarioTrabalho On Num_HorTr = CapacitacaoRH.NumHorTr_CapRh  ")
                .AppendLine("       INNER JOIN HorarioSemanaFixa On NumHorTr_HorSF = HorarioTrabalho.Num_HorTr  ")
                .AppendLine("       INNER JOIN JornadaTrabalhoEmp On  NumJorn_JorTrEmp = NumJorTr_HorSF ")
                ' The LEFT JOIN keeps employees with no agreement covering the date; their
                ' agreement columns come back NULL, and the CASE above then falls to the plain
                ' weekly hours. The end-date precedence here repeats the one in the CASE, so both
                ' must change together.
                .AppendLine("	    LEFT  JOIN CapRhAcordoContratoTrabalho ON Num_CapRH = NumCapRh_CapRhACT")
                .AppendLine($"	       AND {MetodosGerais.FormatarDataBD(dataInicio)} BETWEEN DataInicioAcordo_CapRhACT")
                .AppendLine("	       AND CASE WHEN DataInterrupcao_CapRhACT IS NOT NULL THEN ")
                .AppendLine("	                     DataInterrupcao_CapRhACT")
                .AppendLine("	           ELSE CASE  ")
                .AppendLine("	                    WHEN DataCancelamento_CapRhACT IS NOT NULL THEN")
                .AppendLine("	                          DataCancelamento_CapRhACT")
                .AppendLine("	                    ELSE")
                .AppendLine("	                          DataFinalAcordo_CapRhACT")
                .AppendLine("	                    END")
                .AppendLine("	           END")
                ' Only week rows that carry a journey are used, so rest and compensated days drop
                ' out, since their journey is cleared on save. The IN subquery resolves the
                ' company to its matrix when EmpresaMatriz_Erh is set, so a branch reads the
                ' journeys stored under its matrix. A company with no EmpRH row matches nothing,
                ' and the query returns no rows.
                .AppendLine(" WHERE HorarioSemanaFixa.NumJorTr_HorSF IS NOT NULL ")
                .AppendLine("       AND CodEmp_JorTrEmp IN ( ")
                .AppendLine("       	SELECT CASE WHEN EmpresaMatriz_Erh IS NULL THEN Codigo_emp ELSE EmpresaMatriz_Erh END [Matriz]   ")
                .AppendLine("             FROM Empresas ")
                .AppendLine("                  INNER JOIN EmpRH ON  EmpRH.Empresa_erh = Empresas.Codigo_emp ")
                .AppendLine($"            WHERE Empresas.Codigo_emp = {empresa} ")
                .AppendLine("           ) ")
                .AppendLine($"AND  CapacitacaoRH.Num_CapRH = {numeroCapacitacao}")

                'Carrega a Recordset pelo método LoadFromSqlRepository
                rsJornada.LoadFromSqlRepository(SQL.ToString)

                Return rsJornada

            End With
        Catch ex As Exception
            Throw ex
        End Try


    End Function
End Class
