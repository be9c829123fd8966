' Factory that turns an approval-type code, given as a string, into the matching pending-approval
' handler behind the IGerTipoAprovacao interface.
Imports Talledex.UAU.Comp.Aprovacao.Classes
Imports Talledex.UAU.Comp.Aprovacao.Interfaces
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores

Namespace Aprovacao.Classes

    <Runtime.InteropServices.ComVisible(False)>
    Public Class AprovacoesServicos

        Public Shared Function CriarInstanciaAprovacaoPendente(tipoAprovacao As String) As IGerTipoAprovacao

            Try

                ' Each string code is compared numerically with the integer cases, so the text "3"
                ' selects the simulation handler.
                Select Case tipoAprovacao
                    Case 0

                        Return New Classes.AprovacaoPendenteContrato

                    Case 1, 6

                        ' Codes 1 and 6 share one class, which receives the code to tell them
                        ' apart.
                        Return New Classes.AprovacaoPendentePedido(tipoAprovacao)

                    Case 2
                        Return New Classes.AprovacaoPendenteMedicao
                    Case 3
                        Return New Classes.AprovacaoPendenteSimulacao
                    Case 4
                        Return New Classes.AprovacaoPendentePainel
                    Case 9
                        Return New Classes.AprovacaoPendenteEmissao
                    ' Codes 5, 7 and 8, and any other unmapped code, yield Nothing, so callers
                    ' must check the result.
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
