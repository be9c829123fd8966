' Reads and writes rows of the license-reason table through Repositorio.MotivoLic objects. Queries
' set filters on the collection's Where fields, call Query.Load and return the loaded collection,
' which callers walk with EOF and MoveNext. Writes use a short-lived MotivoLic in a Using block:
' GravandoMotivoLic looks up the key first to choose between insert and alter, and
' ExcluirMotivoLic deletes only after ValidaExclusaoMotivoLic finds no license history, license or
' CAT linked to the reason. A shared EnMotivoAfastamento instance supplies the SEFIP and eSocial
' codes used to build comma-separated code lists and the default rows written by
' GravarMotivoLicApartirMotivoSEFIP.
Imports System
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports System.Linq

''' <summary>
''' Classe responsável pela manipulação da tabela MotivoLic
''' </summary>
<ComClass()>
Public Class GerMotivoLic
    Implements IDisposable
    ''' <summary>
    ''' Created once per instance and read by every SEFIP-related method below, so the code lists
    ''' and default rows all come from the same set of reason definitions.
    ''' </summary>
    Private EnumMotivoAfastamento As EnMotivoAfastamento = New EnMotivoAfastamento()

#Region "Dispose"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        ' The flag is set on every call, and the instance holds no resources of its own, so
        ' calling Dispose again has no further effect.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    '''<summary> Disposes of resources </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Explicit disposal is complete at this point, so the runtime is told to skip finalization
        ' for this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region


#Region "Metodos"

    ''' <summary>
    ''' Retorna todos os motivos de licença
    ''' </summary>
    ''' <returns>Motivos de licença</returns>
    Public Function ConsultarMotivoLic() As MotivoLic

        ' With no Where filter set, Query.Load brings back every row in the table.
        Dim objMotivoLicCollection As New Repositorio.MotivoLic()
        Try
            objMotivoLicCollection.Query.Load()
            Return objMotivoLicCollection
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta Motivo Licença Pela chave primária
    ''' </summary>
    Public Function ConsultarMotivoLicPorChave(ByVal codigo As Integer) As MotivoLic

        Dim objMotivoLicCollection As New Repositorio.MotivoLic()
        Try
            ' Filters on the reason number. GravandoMotivoLic treats EOF on the returned
            ' collection as "no row with this key yet".
            objMotivoLicCollection.Where.NumMot_MotL.Value = codigo
            objMotivoLicCollection.Query.Load()
            Return objMotivoLicCollection
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta Motivo Licença pelo código do motivo de afastamento
    ''' </summary>
    Public Function ConsultarMotivoLicPorMotivoAfastamento(ByVal codigo As String) As MotivoLic

        Dim objMotivoLicCollection As New Repositorio.MotivoLic()
        Try
            ' Filters on CodMotAfast_MotL, the column that PreencherRetornarInfoMotivoLic fills
            ' with the eSocial code, so several rows can match one code.
            objMotivoLicCollection.Where.CodMotAfast_MotL.Value = codigo
            objMotivoLicCollection.Query.Load()
            Return objMotivoLicCollection
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cria o motivo da Licença
    ''' </summary>
    ''' <param name="infoMotivo">Informações do motivo da Licença</param>
    Public Sub InserirMotivoLic(ByVal infoMotivo As MotivoLicInfo)

        Try
            ' Each write builds and disposes its own MotivoLic, so no state carries over between
            ' calls.
            Using objMotivoLic As New MotivoLic()
                objMotivoLic.Insert(infoMotivo)
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Altera o motivo da Licença
    ''' </summary>
    ''' <param name="infoMotivo">Informações do motivo da Licença</param>
    Public Sub AlterarMotivoLic(ByVal infoMotivo As MotivoLicInfo)

        Try
            Using objMotivoLic As New MotivoLic()
                objMotivoLic.Alter(infoMotivo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Exclui Motivo Licença
    ''' </summary>
    ''' <param name="infoMotivo">Informações do motivo da Licença</param>
    Public Function ExcluirMotivoLic(ByVal infoMotivo As MotivoLicInfo) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao

        Try

            resultadoExecucao.Sucesso = True
            ' The object returned by validation replaces the local result, so Sucesso and the
            ' messages come only from ValidaExclusaoMotivoLic. The delete runs only when no linked
            ' record was found.
            resultadoExecucao = ValidaExclusaoMotivoLic(infoMotivo)
            If resultadoExecucao.Sucesso Then
                Using objMotivoLic As New MotivoLic()

                    objMotivoLic.Delete(infoMotivo)
                End Using
            End If

            ' When validation fails, nothing is deleted and the caller receives the accumulated
            ' messages explaining which links block the exclusion.
            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Gravando motivo da Licença
    ''' </summary>
    ''' <param name="infoMotivo">Informações da motivo da Licença</param>
    ''' <returns>Resultado da execução</returns>
    Public Function GravandoMotivoLic(ByRef infoMotivo As MotivoLicInfo) As ResultadoExecucao

        Dim objMotivoLicCollection As New Repositorio.MotivoLic

        Dim resultadoExecucao As New ResultadoExecucao
        Try

            resultadoExecucao.Sucesso = False

            ' Upsert by key. For example, with NumMot_MotL = 5 and no row for 5, EOF is true and
            ' the info is inserted. If a row exists, the same info overwrites it through
            ' AlterarMotivoLic.
            objMotivoLicCollection = ConsultarMotivoLicPorChave(infoMotivo.NumMot_MotL)

            If objMotivoLicCollection.EOF = True Then

                InserirMotivoLic(infoMotivo)

            Else

                AlterarMotivoLic(infoMotivo)
            End If

            ' Reached only when the insert or alter did not throw. Exceptions are rethrown, so a
            ' caller never receives Sucesso = False from this method.
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Valida se pode ser excluido o motivo da Licença
    ''' </summary>
    ''' <param name="intoMotivo">Informaçãoes do Motivo</param>
    ''' <returns>True para validação OK</returns>
    Public Function ValidaExclusaoMotivoLic(ByRef intoMotivo As MotivoLicInfo) As ResultadoExecucao
        Dim objCat As New Repositorio.CAT
        Dim objHist As New Repositorio.HistLicencaFunc
        Dim objLicenca As New Repositorio.LicFunc

        Try
            Dim resultadoExecucao As New ResultadoExecucao

            ' Starts as valid. The three checks below run independently and each one can clear
            ' Sucesso and append a message, so every blocking link is reported in a single pass.
            ' For example, a reason used by one history row and one CAT returns False with two
            ' messages.
            resultadoExecucao.Sucesso = True


            Dim objGerLicFunc As New GerLicFunc

            ' Any history row whose reason matches NumMot_MotL counts as a link that blocks
            ' deletion.
            Dim objHistLicenca As Repositorio.HistLicencaFunc = objGerLicFunc.ConsultarHistLicFuncPorMotivoLic(intoMotivo.NumMot_MotL)

            If objHistLicenca.RowCount > 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Existe vínculo do motivo da licença com um ou mais histórico de licença cadastrado.")
            End If

            ' Current license records are checked separately from the history records, so a reason
            ' referenced only by an active license is still blocked.
            Dim objLicFunc As Repositorio.LicFunc = objGerLicFunc.ConsultarLicFuncPorMotivoLic(intoMotivo.NumMot_MotL)

            If objLicFunc.RowCount > 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Existe vínculo do motivo da licença com uma ou mais licença cadastrada.")
            End If

            Dim objGerCAT As New GerCat

            ' GerCat answers with a Boolean, so no row count is inspected here.
            If objGerCAT.VerificarSeExisteCATPorMotivoLic(intoMotivo.NumMot_MotL) = True Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Existe vínculo do motivo da licença com um ou mais CAT cadastrado.")
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidaLicencaMaternidade(ByVal codigoSEFIP As String) As Boolean

        Try

            ' Maps the SEFIP code to its rule category. The function returns True only when that
            ' category is MATERNIDADE.
            Dim result = EnumMotivoAfastamento.RegraMotivoAfastamentoSEFIP(codigoSEFIP)

            Return result = EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function RetornaLicencasMaternidade() As String

        Try

            ' Collects every SEFIP code classified as MATERNIDADE.
            Dim result = EnumMotivoAfastamento.CodigosMotivosDaSEFIPPorTipo(EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE)

            ' Joins the codes with a bare comma and no spaces. Three codes give three values
            ' separated by two commas, and an empty list gives an empty string.
            Return String.Join(",", result)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function RetornaNumMotivoAfastamentoPorAcidenteTrab() As String
        Try

            ' A fixed list of four work-accident related codes, in this order, separated by commas
            ' with no spaces and no trailing comma.
            Dim result = $"{EnumMotivoAfastamento.AcidenteDoencaTrabalhoSEFIP.Codigo},{EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo},{EnumMotivoAfastamento.AcidenteTrabalhoSEFIP.Codigo},{EnumMotivoAfastamento.AcidenteTrajetoSEFIP.Codigo}"

            Return result

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function RetornaNumMotivoAfastamentoPorDoenca() As String
        Try

            ' Each fragment except the last ends in a comma, so the four disease codes join
            ' without a trailing separator, in the same format as the accident list.
            Dim result = $"{EnumMotivoAfastamento.AcidenteDoencaSEFIP.Codigo}," &
                $"{EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo}," &
                $"{EnumMotivoAfastamento.DoencaTrabalhoSEFIP.Codigo}," &
                $"{EnumMotivoAfastamento.DoencaSEFIP.Codigo}"

            Return result

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function RetornaNumMotivoAfastamentoPorOutrosMotivos(AfastamentosDesconsiderados As String) As String
        Try

            Dim objMotivoLicCollection As New Repositorio.MotivoLic()
            Dim motivos As String = ""
            ' The incoming string is handed to the repository as the NotIn operand, so every
            ' reason whose Num_MotL appears in it is excluded from the load.
            objMotivoLicCollection.Where.Num_MotL.Operator = WhereParameter.Operand.NotIn
            objMotivoLicCollection.Where.Num_MotL.Value = AfastamentosDesconsiderados
            objMotivoLicCollection.Query.Load()
            While Not objMotivoLicCollection.EOF
                ' Uses comma plus space as the separator, unlike the other list methods. For
                ' example, remaining rows 3, 7 and 9 give "3, 7, 9". When no row remains, the
                ' result is an empty string.
                If motivos = "" Then
                    motivos &= objMotivoLicCollection.Num_MotL
                Else
                    motivos &= ", " & objMotivoLicCollection.Num_MotL
                End If
                ' Advancing on every pass is what ends the loop once EOF is reached.
                objMotivoLicCollection.MoveNext()
            End While

            Return motivos

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds a default reason row for a SEFIP code. Each case supplies the eSocial code, the
    ''' description and three flags: thirteenth-salary impact, days covered by the company and
    ''' vacation impact. For example, AcidenteDoencaSEFIP gives 1, 15 and 1. A code that matches no
    ''' case leaves the blank MotivoLicInfo from the line below, and that blank row is still
    ''' written.
    ''' </summary>
    Public Sub GravarMotivoLicApartirMotivoSEFIP(numMotivoSEFIP As Integer, Optional alterando As Boolean = False)
        Dim infoMotivoLic As MotivoLicInfo = New MotivoLicInfo()
        Try
            Select Case numMotivoSEFIP
                Case EnumMotivoAfastamento.AcidenteDoencaSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo, EnumMotivoAfastamento.AcidenteDoencaSEFIP.Descricao, 1,
                15, 1)
                Case EnumMotivoAfastamento.AcidenteDoencaTrabalhoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteDoencaTrabalhoSEFIP.Descricao, 1,
                15, 1)
                Case EnumMotivoAfastamento.ServicoMilitarSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.ServicoMilitarESocial.Codigo, EnumMotivoAfastamento.ServicoMilitarSEFIP.Descricao, 0, 0, 0)
                Case EnumMotivoAfastamento.LicencaMaternidadeSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaMaternidadeESocial.Codigo, EnumMotivoAfastamento.LicencaMaternidadeSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.ExtensaoAtestadoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                "99", EnumMotivoAfastamento.ExtensaoAtestadoSEFIP.Descricao, 0, 0, 0)
                Case EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo, EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Descricao, 1,
                15, 1)
                Case EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo,
                EnumMotivoAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao, 1, 15, 1)
                Case EnumMotivoAfastamento.AcidenteTrabalhoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteTrabalhoSEFIP.Descricao,
                1, 15, 1)
                Case EnumMotivoAfastamento.LicencaMaternidadeProrrogacao60DiasSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaMaternidadeProrrogacao60DiasESocial.Codigo,
                EnumMotivoAfastamento.LicencaMaternidadeProrrogacao60DiasSEFIP.Descricao, 0, 0, 0)
                Case EnumMotivoAfastamento.LicencaMaternidadeAbortoNaoCriminosoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaMaternidadeAbortoNaoCriminosoESocial.Codigo,
                EnumMotivoAfastamento.LicencaMaternidadeAbortoNaoCriminosoSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.AcidenteTrajetoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo, EnumMotivoAfastamento.AcidenteTrajetoSEFIP.Descricao,
                1, 15, 1)
                Case EnumMotivoAfastamento.DoencaTrabalhoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo, EnumMotivoAfastamento.DoencaTrabalhoSEFIP.Descricao, 1, 0, 1)
                Case EnumMotivoAfastamento.LicencaMaternidade180DiasSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaMaternidade180DiasESocial.Codigo,
                EnumMotivoAfastamento.LicencaMaternidade180DiasSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Codigo,
                EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoSEFIP.Descricao, 1, 0, 0)
                Case 37
                    infoMotivoLic = PreencherRetornarInfoMotivoLic("99",
                EnumMotivoAfastamento.SuspensaoTemporariaContratoESocial.Codigo,
                "Suspensão temporária do contrato de trabalho nos termos da MP 936/2020", 0, 0, 0)
                Case EnumMotivoAfastamento.DoencaSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                 EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo, EnumMotivoAfastamento.DoencaSEFIP.Descricao, 1, 15, 1)
                Case EnumMotivoAfastamento.LicencaMaternidadeProrrog60DiasZikaESocial.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
         EnumMotivoAfastamento.LicencaMaternidadeProrrog60DiasZikaESocial.Codigo, EnumMotivoAfastamento.LicencaMaternidadeProrrog60DiasZikaSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.SuspensaoContratoAcaoTrabalhistaESocial.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                 EnumMotivoAfastamento.SuspensaoContratoAcaoTrabalhistaESocial.Codigo, EnumMotivoAfastamento.SuspensaoContratoAcaoTrabalhistaSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.SuspensaoContratoFaltaGraveESocial.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                 EnumMotivoAfastamento.SuspensaoContratoFaltaGraveESocial.Codigo, EnumMotivoAfastamento.SuspensaoContratoFaltaGraveSEFIP.Descricao, 1, 0, 0)
                Case EnumMotivoAfastamento.LicencaMaternidadePaternidadeSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                   EnumMotivoAfastamento.LicencaMaternidadeESocial.Codigo, EnumMotivoAfastamento.LicencaMaternidadePaternidadeSEFIP.Descricao, 0, 1, 0)
                Case EnumMotivoAfastamento.ServicoMilitarObrigatorioSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.ServicoMilitarESocial.Codigo, EnumMotivoAfastamento.ServicoMilitarObrigatorioSEFIP.Descricao, 0, 0, 0)
                Case EnumMotivoAfastamento.LicencaSemRemuneracaoSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                EnumMotivoAfastamento.LicencaNaoRemuneradaESocial.Codigo, EnumMotivoAfastamento.LicencaSemRemuneracaoSEFIP.Descricao, 1, 15, 0)
                Case EnumMotivoAfastamento.LicencaMedicaPrevistaSEFIP.Codigo
                    infoMotivoLic = PreencherRetornarInfoMotivoLic(numMotivoSEFIP,
                "99", EnumMotivoAfastamento.LicencaMedicaPrevistaSEFIP.Descricao, 0, 15, 0)
            End Select

            ' Unlike GravandoMotivoLic, no key lookup is made here, so the caller must know
            ' whether the row already exists and pass alterando to match.
            If Not alterando Then
                InserirMotivoLic(infoMotivoLic)
            Else
                AlterarMotivoLic(infoMotivoLic)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same SEFIP number to both Num_MotL and NumMot_MotL and the eSocial code to
    ''' CodMotAfast_MotL. It stamps the current time and the current UAU user. Every call in this
    ''' class passes all three optional flags, so the defaults 0, 15 and 0 apply only to other
    ''' callers.
    ''' </summary>
    Private Function PreencherRetornarInfoMotivoLic(numMotivoSEFIP As Integer, numMotivoESocial As String, descricaoMotivoSEFIP As String, Optional indImpactoDecTerceiro As Byte = 0, Optional QtdDiasPelaEmpresa As Short = 15, Optional IndImpactoFerias As Short = 0) As MotivoLicInfo
        Dim infoMotivoNew As MotivoLicInfo = New MotivoLicInfo With {
            .Num_MotL = numMotivoSEFIP,
            .Descricao_MotL = descricaoMotivoSEFIP,
            .DecTerc_MotL = indImpactoDecTerceiro,
            .DiasIden_MotL = QtdDiasPelaEmpresa,
            .DescontaFerias_MotL = IndImpactoFerias,
            .NumMot_MotL = numMotivoSEFIP,
            .CodMotAfast_MotL = numMotivoESocial,
            .DataAlt_MotL = DateTime.Now,
            .UsrAlt_MotL = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU}
        ' Anexos_MotL is the only column not filled in above, and it is explicitly set to null on
        ' the new info object.
        infoMotivoNew.SetColumnNull("Anexos_MotL")
        Return infoMotivoNew
    End Function

#End Region

End Class
