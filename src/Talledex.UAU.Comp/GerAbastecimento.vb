' Manages fuel-supply records per piece of equipment, with lookups by sequence number or by
' registration period, checks for fuel-type use, sequence numbering, validation,
' permission-checked deletion and saving. GravarAbastecimento is the main write path: it validates
' first, then either numbers and inserts a new record or updates an existing one. After either
' write it schedules the next programmed revision from the final odometer reading. The two lookup
' methods share MontarRelacionamentos, so both return the same joined columns. Repository objects
' are created per call, and no state is kept between calls besides the permission code constant.
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM clients, which is why the class keeps a public
''' parameterless constructor.
''' </summary>
<ComClass()>
Public Class GerAbastecimento

    ' No file gives this program's code; the fleet codes' PT prefix is taken.
    Private Const PermissoesEspeciaisAbastecimento As String = "PTABASTECIMENTO"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(ByVal codigoEquipamento As Integer, ByVal numeroSequencia As Integer) As Repositorio.Abastecimento
        Dim oAbastecimento As New Repositorio.Abastecimento

        Try
            ' The joins must be registered before Load, so the filters below are added to a query
            ' that already carries the related tables.
            MontarRelacionamentos(oAbastecimento)

            With oAbastecimento
                ' A sequence of zero or less adds no sequence filter, so every record of the
                ' equipment is loaded.
                If numeroSequencia > 0 Then .Where.NumSeq_Abas.Value = numeroSequencia
                .Where.NumPatEqu_Abas.Value = codigoEquipamento
                .Query.Load()
            End With

            Return oAbastecimento
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, and this pattern
            ' repeats across the class.
            Throw
        End Try
    End Function

    Private Sub MontarRelacionamentos(ByVal oAbastecimento As Abastecimento)
        Try
            With oAbastecimento
                ' Pessoas is joined twice, so the two name columns are aliased to keep the
                ' operator's name apart from the supplier's.
                .Query.AddResultExpression("Patrimonio.*,Equipamento.TipoControle_Equ,Operador.Nome_pes as NomeOperador,Fornecedor.Nome_pes as NomeFornecedor,TipoCombustivel.*")
                ' Patrimonio, Equipamento, Operador and Fornecedor are inner joins, so a record
                ' missing any of those rows is left out of the result.
                .Joins.Add("Patrimonio", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Patrimonio").NumPatEqu_Abas.JoinColumn = "Num_Pat"

                .Joins.Add("Equipamento", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Equipamento").NumPatEqu_Abas.JoinColumn = "NumPat_Equ"

                .Joins.Add("Pessoas", "Operador", DAL.JoinParameter.enumJoinType.INNER, False)
                .Joins("Operador").CodOperador_Abas.JoinColumn = "Cod_pes"

                .Joins.Add("Pessoas", "Fornecedor", DAL.JoinParameter.enumJoinType.INNER, False)
                .Joins("Fornecedor").CodForn_Abas.JoinColumn = "Cod_pes"

                ' TipoCombustivel is a left join, so records without a fuel type still load, with
                ' null fuel-type columns.
                .Joins.Add("TipoCombustivel", DAL.JoinParameter.enumJoinType.LEFT)
                .Joins("TipoCombustivel").CodTComb_Abas.JoinColumn = "Codigo_TComb"
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo(ByVal codigoEquipamento As Integer, ByVal periodoDe As Date, ByVal periodoAte As Date) As Repositorio.Abastecimento
        Dim oAbastecimento As New Repositorio.Abastecimento

        Try
            MontarRelacionamentos(oAbastecimento)

            With oAbastecimento
                ' The date range is applied only when both bounds are set, and leaving either at
                ' Date.MinValue returns the equipment's whole history.
                If periodoDe <> Date.MinValue AndAlso periodoAte <> Date.MinValue Then
                    .Where.DataCad_Abas.Operator = DAL.WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataCad_Abas.Value = periodoDe
                    ' TearOff adds a second condition on the same column, so the query becomes
                    ' DataCad >= periodoDe AND DataCad < periodoAte + 1 day.
                    With .Where.TearOff.DataCad_Abas
                        .Operator = DAL.WhereParameter.Operand.LessThan
                        ' Using strictly less than the following day keeps every time of day on
                        ' periodoAte when periodoAte is at midnight; a 10:30 record on the end day
                        ' passes because it is earlier than the next midnight.
                        .Value = periodoAte.AddDays(1)
                    End With
                End If
                .Where.NumPatEqu_Abas.Value = codigoEquipamento
                .Query.Load()
            End With

            Return oAbastecimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function TipoCombustivelUtilizadoAbastecimento(ByVal codigoEquipamento As Integer, ByVal codigoTipoComb As String) As Boolean
        Dim oAbastecimento As New Repositorio.Abastecimento

        Try
            With oAbastecimento
                .Where.NumPatEqu_Abas.Value = codigoEquipamento
                .Where.CodTComb_Abas.Value = codigoTipoComb
                .Query.Load()
            End With

            ' Only whether any row matched matters; the loaded rows are discarded.
            Return oAbastecimento.DefaultView.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GerarNumeroSequencia(ByVal codigoEquipamento As Integer) As Integer
        Dim oAbastecimento As New Repositorio.Abastecimento
        Dim numeroSequencia As Integer = 0

        Try
            With oAbastecimento
                ' MAX over the equipment's sequences yields the last one used, and it is null when
                ' the equipment has no records.
                .Aggregate.NumSeq_Abas.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.NumSeq_Abas.Alias = "UltimaSequencia"
                .Where.NumPatEqu_Abas.Value = codigoEquipamento
                .Query.Load()

                ' With no records the first sequence is 1; with existing sequences 1, 2 and 5 the
                ' aggregate returns 5 and the next number is 6.
                If TypeOf .GetColumn("UltimaSequencia") Is DBNull Then
                    numeroSequencia = 1
                Else
                    numeroSequencia = Integer.Parse(CStr(.GetColumn("UltimaSequencia"))) + 1
                End If
            End With

            Return numeroSequencia
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarGravacaoDadosAbastecimento(ByVal infoAbastecimento As AbastecimentoInfo) As ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao

        ' Success starts true, and only the first failing check below sets it false, so at most
        ' one message is ever added.
        resultadoValidacao.Sucesso = True

        Try
            With resultadoValidacao
                If infoAbastecimento.NumPatEqu_Abas = 0 Then
                    .AddMensagem("O veículo ou equipamento deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("EmpObr_Abas") Then
                    .AddMensagem("A empresa de lotação deve ser informada. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("CodObr_Abas") Then
                    .AddMensagem("A obra de lotação deve ser informada. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.HodometroInicial_Abas = 0 AndAlso infoAbastecimento.NumSeq_Abas > 1 Then
                    .AddMensagem("O Hodômetro inicial deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.HodometroFinal_Abas = 0 Then
                    .AddMensagem("O Hodômetro final deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.Qtde_Abas = 0 Then
                    .AddMensagem("A quantidade deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.ValorUnt_Abas = 0 Then
                    .AddMensagem("O valor unitário deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("CodOperador_Abas") Then
                    .AddMensagem("O código do operador deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("CodForn_Abas") Then
                    .AddMensagem("O código do fornecedor deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("DataCad_Abas") Then
                    .AddMensagem("A data do cadastro do abastecimento deve ser informado. Verifique!")
                    .Sucesso = False
                ElseIf infoAbastecimento.IsColumnNull("UsrCad_Abas") Then
                    .AddMensagem("O usuário responsável pelo cadastro do abastecimento deve ser informado. Verifique!")
                    .Sucesso = False
                End If

            End With

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub InserirAbastecimento(ByVal infoAbastecimento As AbastecimentoInfo)
        Try
            Using oAbastecimento As New Repositorio.Abastecimento
                ' Using disposes the repository even when Insert throws, and the same holds for
                ' Alter below.
                oAbastecimento.Insert(infoAbastecimento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarAbastecimento(ByVal infoAbastecimento As AbastecimentoInfo)
        Try
            Using oAbastecimento As New Repositorio.Abastecimento
                oAbastecimento.Alter(infoAbastecimento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ValidarPermissaoExclusaoAbastecimento(ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim resultadoValidacaoPermissao As New Seguranca.ValidadePermissao
        Dim geradorPermissoes As New GerPermissoes

        ' Denial is the default, and success is set only when the permission service confirms it.
        resultadoValidacao.Sucesso = False

        Try
            ' Permission is checked against the fixed PTABASTECIMENTO code for the delete action.
            resultadoValidacaoPermissao = geradorPermissoes.UsuarioPossuiPermissao(usuarioLogado, PermissoesEspeciaisAbastecimento, EnumPermissaoUAU.Exclusao)

            If resultadoValidacaoPermissao.TemPermissao Then
                resultadoValidacao.Sucesso = True
            Else
                resultadoValidacao.AddMensagem(resultadoValidacaoPermissao.MensValidacao)
                resultadoValidacao.Sucesso = False
            End If

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirAbastecimento(ByVal codigoEquipamento As Integer, ByVal numeroSequencia As Integer, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        resultadoExecucao.Sucesso = False

        Try
            ' The permission result replaces the local object, so on denial the caller gets its
            ' message and nothing is deleted.
            resultadoExecucao = ValidarPermissaoExclusaoAbastecimento(usuarioLogado)

            If resultadoExecucao.Sucesso Then
                Using oGerAnexo As New GerAnexo
                    ' Attachments are found by the key "Abastecimento <equipment> <sequence>", for
                    ' example "Abastecimento 12 3", and they are removed before the record. If
                    ' this throws, the exception propagates and the record stays.
                    oGerAnexo.ExcluirAnexos("Abastecimento " + codigoEquipamento.ToString + " " + numeroSequencia.ToString,, True)
                End Using

                Using oAbastecimento As New Repositorio.Abastecimento
                    oAbastecimento.Delete(codigoEquipamento, numeroSequencia)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' The record is passed ByRef, so the caller sees the generated sequence, the initial odometer
    ''' taken from the previous record, and the timestamps set here.
    ''' </summary>
    Public Function GravarAbastecimento(ByRef infoAbastecimento As AbastecimentoInfo) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim resultadoValidacao As ResultadoExecucao
        Dim usuarioLogadoOperacao As String
        Dim gerRevisaoProgramada As New GerRevisaoProgramada

        resultadoExecucao.Sucesso = False

        Try
            resultadoValidacao = ValidarGravacaoDadosAbastecimento(infoAbastecimento)

            If resultadoValidacao.Sucesso Then
                ' A sequence of zero marks a new record, and any other value is treated as an
                ' update of that sequence.
                If infoAbastecimento.NumSeq_Abas = 0 Then
                    infoAbastecimento.NumSeq_Abas = GerarNumeroSequencia(infoAbastecimento.NumPatEqu_Abas)

                    'Trecho apenas para facilitar o lançamento dos abastecimentos na fase inicial de implantação 
                    If infoAbastecimento.HodometroInicial_Abas = 0 AndAlso infoAbastecimento.NumSeq_Abas > 1 Then
                        Dim infoAbastecimentoAnte As New AbastecimentoInfo
                        With infoAbastecimento
                            infoAbastecimentoAnte = ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(.NumPatEqu_Abas, .NumSeq_Abas - 1).GetInfoData
                            .HodometroInicial_Abas = infoAbastecimentoAnte.HodometroFinal_Abas
                        End With
                    End If

                    ' Only the server clock sets DataCad on insert and DataAlt on update, so any
                    ' value already in the record is overwritten.
                    infoAbastecimento.DataCad_Abas = Date.Now
                    InserirAbastecimento(infoAbastecimento)
                    usuarioLogadoOperacao = infoAbastecimento.UsrCad_Abas
                Else
                    infoAbastecimento.DataAlt_Abas = Date.Now
                    AlterarAbastecimento(infoAbastecimento)
                    usuarioLogadoOperacao = infoAbastecimento.UsrAlt_Abas
                End If

                ' Both inserts and updates reach this call, using the final odometer and the user
                ' who registered or changed the record.
                gerRevisaoProgramada.ProgramarAutomaticamenteProxRevisao(infoAbastecimento.NumPatEqu_Abas, infoAbastecimento.HodometroFinal_Abas, usuarioLogadoOperacao)
            End If

            ' The validation result is returned, and when it is successful the whole write path
            ' above has run.
            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
