' Gives derived control services protected helpers that persist per-user settings through the
' repository classes. It handles integer values keyed by configuration name and user, and lists of
' strings keyed by user, control and loading flag. It also handles desktop window dimensions keyed
' by control, form and user. Each helper creates its own repository or manager object per call, so
' nothing is shared between calls. The saving helpers look for an existing row first and update
' it, otherwise insert, so repeated saves for one key change that row instead of adding another.
Imports Talledex.UAU.Repositorio
Namespace UAUControls
    Public Class UAUControlsServiceBase

        Protected Function ObtenhaConfiguracaoComponente(chaveConfiguracao As String, usuario As String) As Integer
            Dim configUsuarios As New Talledex.UAU.Repositorio.ConfigUsuarios
            Try
                If configUsuarios.LoadByPrimaryKey(chaveConfiguracao, usuario) Then
                    ' Values are stored as text (see SalveConfiguracaoComponente) and converted
                    ' back here; a stored value that is not numeric makes CInt throw.
                    Return CInt(configUsuarios.GetInfoData.Valor_cfg)
                End If
                ' A missing row reads as 0, so callers cannot tell an unset value from a saved 0.
                Return 0
            Catch ex As Exception
                Throw
            End Try
        End Function

        Protected Sub SalveConfiguracaoComponente(chaveConfiguracao As String, usuario As String, configuracao As Integer)
            Dim configUsuarios As New Talledex.UAU.Repositorio.ConfigUsuarios
            Try
                ' The same info object serves both the update and the insert branch; the integer
                ' is kept as text, for example 5 becomes "5".
                Dim configuracaoInfo As New Talledex.UAU.Repositorio.ConfigUsuariosInfo(usuario, chaveConfiguracao, CStr(configuracao))
                If configUsuarios.LoadByPrimaryKey(chaveConfiguracao, usuario) Then
                    configUsuarios.Alter(configuracaoInfo)
                Else
                    configUsuarios.Insert(configuracaoInfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Protected Sub SalvarConfiguracoesUsuario(usuario As String, userControl As EnumUAUControls.UserControls, flagPadrao As EnumUAUControls.CarregamentoAutomatico, valores As String)
            Dim configuracao As New ConfigPadroesUsuario()

            Try

                configuracao.Where.LoginUsr_cfg.Value = usuario
                configuracao.Where.UserControl_cfg.Value = userControl
                configuracao.Where.FlagPadrao_cfg.Value = flagPadrao
                ' Load("AND") combines the three Where filters, so only rows matching user,
                ' control and flag all together are loaded.
                configuracao.Query.Load("AND")

                If configuracao.DefaultView.RecordCount > 0 Then
                    ' The update targets the Id_cfg of the current loaded row, so if several rows
                    ' match, only that one changes; single quotes are doubled so a value like a'b
                    ' is written as a''b inside the SQL literal.
                    Dim qrySql As String = String.Format("UPDATE ConfigPadroesUsuario SET Valor_cfg = '{0}' WHERE Id_cfg = {1}", Replace(valores, "'", "''"), configuracao.GetInfoData.Id_cfg)
                    configuracao.ExecuteSql(qrySql)
                Else
                    ' Id 0 is passed for the new row, and both enums are narrowed with CByte,
                    ' which throws OverflowException for values above 255.
                    Dim configuracaoUsuario As New ConfigPadroesUsuarioInfo(0, usuario, CByte(userControl), CByte(flagPadrao), valores)
                    configuracao.Insert(configuracaoUsuario)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Protected Function ObtenhaListaConfiguracao(usuario As String, userControl As EnumUAUControls.UserControls, flagPadrao As EnumUAUControls.CarregamentoAutomatico) As List(Of String)

            Dim configuracao As New ConfigPadroesUsuario()
            Dim listaConfiguracao As New List(Of String)
            Try

                configuracao.Where.LoginUsr_cfg.Value = usuario
                configuracao.Where.UserControl_cfg.Value = userControl
                configuracao.Where.FlagPadrao_cfg.Value = flagPadrao
                configuracao.Query.Load("AND")

                ' Walks every row that matched the filters, so the list is empty when there are
                ' none.
                Do While Not configuracao.DefaultView.EOF
                    listaConfiguracao.Add(configuracao.GetInfoData.Valor_cfg)
                    configuracao.DefaultView.MoveNext()
                Loop

                Return listaConfiguracao

            Catch ex As Exception
                Throw
            End Try
        End Function

        Protected Sub GravaLayoutTelaDesktop(altura As Integer, largura As Integer, nomeDoControle As String, nomeDoFormulario As String, usuario As String)
            Dim layout As New LayoutTelaDesktopInfo
            Dim gerLayoutTela As New GerLayoutTelaDesktop
            layout.Altura_ltd = altura
            layout.Largura_ltd = largura
            layout.Controle_ltd = nomeDoControle
            layout.FormularioPai_ltd = nomeDoFormulario
            ' The parent form and the form both get the same name; ObtenhaLayoutTelaDesktop fills
            ' them the same way, so its lookup finds what is written here.
            layout.Formulario_ltd = nomeDoFormulario
            layout.Usuario_ltd = usuario

            gerLayoutTela.GravarLayoutTelaDesktop(layout)

        End Sub

        Protected Function ObtenhaLayoutTelaDesktop(nomeDoControle As String, nomeDoFormulario As String, usuario As String) As String
            Dim Info As New LayoutTelaDesktopInfo
            Dim Gerencial As New GerLayoutTelaDesktop
            Dim layoutTela As New Talledex.UAU.Repositorio.LayoutTelaDesktop
            Dim re As String = ""

            Info.Controle_ltd = nomeDoControle
            Info.Formulario_ltd = nomeDoFormulario
            Info.FormularioPai_ltd = nomeDoFormulario
            Info.Usuario_ltd = usuario

            layoutTela = Gerencial.ConsultarLayoutTelaDesktopPorChave(Info)
            If layoutTela.RowCount > 0 Then
                ' Height and width are joined with a semicolon, for example 600 and 800 give
                ' "600;800"; with no matching row the result stays an empty string.
                re = CStr(layoutTela.Altura_ltd) & ";" & CStr(layoutTela.Largura_ltd)
            End If
            Return re
        End Function
    End Class
End Namespace
