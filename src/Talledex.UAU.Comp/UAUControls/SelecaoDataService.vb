' Stores and reads per-user settings for the date-selection control: the chosen auto-load mode and
' the lists of default and last-used dates. The auto-load mode is one ConfigUsuarios row keyed by
' setting name and user, written as the enum's number in text and cast back on read. Date lists
' are saved and loaded through the base-class helpers SalvarConfiguracoesUsuario and
' ObtenhaListaConfiguracao, and reads return them comma-joined. Each public data-access method
' writes any exception to the Windows event log under "Sistema UAU" and rethrows it.
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio

Namespace UAUControls
    Partial Public Class SelecaoDataService
        Inherits UAUControlsServiceBase
        Implements IUAUControlsService

        ''' <summary>
        ''' Setting name used both in the saved ConfigUsuariosInfo and as the first key of
        ''' LoadByPrimaryKey, so the save and read paths must share this value to find the same row.
        ''' </summary>
        Private Const CONFIGURACAO_CARREGAMENTO_AUTOMATICO As String = "WCarregarDataAutomatico"
        Private Const SEPARADOR As Char = ","c

        ''' <summary>
        ''' Appends a comma after every item, then trims trailing commas. For example,
        ''' ["01/02","03/04"] becomes "01/02,03/04," and then "01/02,03/04". An empty list gives an
        ''' empty string, and a Nothing list throws in For Each.
        ''' </summary>
        Private Function ConverteListaDatasEmString(listaDeDatas As IList(Of String)) As String
            Dim datas As String = String.Empty

            For Each data As String In listaDeDatas
                datas &= data & SEPARADOR
            Next

            Return datas.TrimEnd(SEPARADOR)

        End Function

        ''' <summary>
        ''' Upsert that keeps a single row per user and setting. The enum's underlying number is
        ''' stored as text, so reading it back needs no name lookup.
        ''' </summary>
        Public Sub SalveConfiguracaoCarregamentoAutomatico(usuario As String, configuracao As EnumUAUControls.CarregamentoAutomatico) Implements IUAUControlsService.SalveConfiguracaoCarregamentoAutomatico
            Dim configUsuarioRep As New ConfigUsuarios()
            Try
                Dim ConfigUsuariosInfoInstance As New ConfigUsuariosInfo(usuario, CONFIGURACAO_CARREGAMENTO_AUTOMATICO, CStr(CInt(configuracao)))
                ' Loading first decides between Alter and Insert, so a second save updates the row
                ' instead of inserting a duplicate key.
                If (configUsuarioRep.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario)) Then
                    configUsuarioRep.Alter(ConfigUsuariosInfoInstance)
                Else
                    configUsuarioRep.Insert(ConfigUsuariosInfoInstance)
                End If
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                ' A bare Throw keeps the original stack trace, so callers still see the failure
                ' after it is logged.
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' The text is passed on unchanged under the SelecaoData control and the Padrao mode.
        ''' ObtenhaPadrao reads from this same slot.
        ''' </summary>
        Public Sub SalvePadrao(dadosPadrao As String, usuario As String) Implements IUAUControlsService.SalvePadrao
            Try
                SalvarConfiguracoesUsuario(usuario,
                                           EnumUAUControls.UserControls.SelecaoData,
                                           EnumUAUControls.CarregamentoAutomatico.Padrao,
                                           dadosPadrao)
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same as SalvePadrao but under the UltimoUtilizado mode, the slot read by
        ''' ObtenhaUltimasUtilizadas.
        ''' </summary>
        Public Sub SalveUltimasUtilizadas(ultimasUtilizadas As String, usuario As String) Implements IUAUControlsService.SalveUltimasUtilizadas
            Try
                SalvarConfiguracoesUsuario(usuario,
                                           EnumUAUControls.UserControls.SelecaoData,
                                           EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado,
                                           ultimasUtilizadas)
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A user with no saved row gets Nenhum, so callers never see a missing value.
        ''' </summary>
        Public Function ObtenhaConfiguracaoCarregamentoAutomatico(usuario As String) As EnumUAUControls.CarregamentoAutomatico Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomatico
            Dim cu As New ConfigUsuarios
            Try
                If (cu.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario)) Then
                    ' CInt throws on non-numeric text, which is then logged and rethrown. A number
                    ' with no matching enum member is returned as an unnamed enum value, not
                    ' rejected.
                    Return CType(CInt(cu.GetInfoData.Valor_cfg), EnumUAUControls.CarregamentoAutomatico)
                Else
                    Return EnumUAUControls.CarregamentoAutomatico.Nenhum
                End If
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The user arrives as Object and is converted with CStr before it reaches the base-class
        ''' lookup.
        ''' </summary>
        Public Function ObtenhaPadrao(usuario As Object) As String Implements IUAUControlsService.ObtenhaPadrao
            Try
                Return ConverteListaDatasEmString(ObtenhaListaConfiguracao(CStr(usuario),
                                                                           EnumUAUControls.UserControls.SelecaoData,
                                                                           EnumUAUControls.CarregamentoAutomatico.Padrao))
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                Throw
            End Try

        End Function

        Public Function ObtenhaUltimasUtilizadas(usuario As Object) As String Implements IUAUControlsService.ObtenhaUltimasUtilizadas
            Try
                Return ConverteListaDatasEmString(ObtenhaListaConfiguracao(CStr(usuario),
                                                                           EnumUAUControls.UserControls.SelecaoData,
                                                                           EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado))
            Catch ex As Exception
                RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Delegates straight to the base-class writer with the same argument order.
        ''' </summary>
        Public Sub GravarLayoutTelaDesktop(altura As Integer, largura As Integer, nomeDoControle As String, nomeDoFormulario As String, usuario As String) Implements IUAUControlsService.GravarLayoutTelaDesktop
            GravaLayoutTelaDesktop(altura, largura, nomeDoControle, nomeDoFormulario, usuario)
        End Sub

        ''' <summary>
        ''' Overloads plus MyBase calls the base method of the same name instead of recursing into
        ''' this one.
        ''' </summary>
        Public Overloads Function ObtenhaLayoutTelaDesktop(nomeDoControle As String, nomeDoFormulario As String, usuario As String) As String Implements IUAUControlsService.ObtenhaLayoutTelaDesktop
            Return MyBase.ObtenhaLayoutTelaDesktop(nomeDoControle, nomeDoFormulario, usuario)
        End Function

        ' A seleção de data monta suas opções a partir de EnumUAUControls.opcaoSelecaoData e não
        ' lista dados do banco: os membros abaixo não têm o que devolver.

        Public Function ObtenhaDados(usuario As String) As Object Implements IUAUControlsService.ObtenhaDados
            Return Nothing
        End Function

        Public Function ObtenhaDados(usuario As String, empresaAtiva As Short) As Object Implements IUAUControlsService.ObtenhaDados
            Return Nothing
        End Function

        Public Function ObtenhaDados(usuario As String, parametros As Object) As Object Implements IUAUControlsService.ObtenhaDados
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns an empty string rather than Nothing, so callers can split or compare it without
        ''' a null check.
        ''' </summary>
        Public Function ObtenhaTodas(usuario As Object) As String Implements IUAUControlsService.ObtenhaTodas
            Return String.Empty
        End Function

        ''' <summary>
        ''' A fixed 0, since this control has no auto-load mode tied to an obra.
        ''' </summary>
        Public Function ObtenhaConfiguracaoCarregamentoAutomaticoObra(usuario As String) As Integer Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomaticoObra
            Return 0
        End Function

    End Class
End Namespace
