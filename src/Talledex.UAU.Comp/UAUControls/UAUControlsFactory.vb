' Maps a user-control enum value to a new service instance behind IUAUControlsService and exposes
' that mapping to COM through the ComClass attribute.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.UAUControls

Namespace UAUControls
    <ComClass()>
    Public Class UAUControlsFactory

        Public Function Crie(componente As EnumUAUControls.UserControls) As IUAUControlsService
            Try
                ' Each call builds a fresh service, so two calls for the same control share no
                ' instance state.
                Select Case componente
                    Case EnumUAUControls.UserControls.SelecaoEmpresaObra
                        Return New SelecaoEmpresaObraService
                    Case EnumUAUControls.UserControls.SelecaoBancoConta
                        Return New SelecaoBancoContaService
                    Case EnumUAUControls.UserControls.SelecaoData
                        Return New SelecaoDataService
                    ' Unmapped enum values yield Nothing, so callers must test the result before
                    ' using it.
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
