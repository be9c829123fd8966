' When constructed, this pop-up takes a new AtualizacaoVersaoUAU form as its Formulario, with
' Executando set to False.
Imports Talledex.UAU.WUI.AtualizacoesUAUWebApi

Public Class UAUFormPopUpAtualizacaoVersao
    Inherits UAUPopUpEvents
    Sub New()
        Formulario = New AtualizacaoVersaoUAU
        Formulario.Executando = False
    End Sub
End Class
