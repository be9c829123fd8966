''' <summary>
''' Declares two separate interfaces with identical members for a progress pop-up: start and finish,
''' a progress maximum, adding progress and messages, a write-only caption, a running flag, a
''' display format, and showing it modal or modeless. FormatPopUpEvents lists the three formats
''' either interface can be given.
''' </summary>
Public Interface IUAUFormPopUpEvents

    Sub Start()
    Sub SetProgressoMax(ByVal value As Integer)
    Sub AddProgresso(ByVal value As Integer)
    Sub AddMensagem(ByVal texto As String)
    Sub Finish()

    WriteOnly Property Caption As String

    Property Executando As Boolean
    Property FormatoPopUp As FormatPopUpEvents
    Sub Show(formModal As Boolean)
End Interface

Public Interface ICodigoServicoMunicipioEvents

    Sub Start()
    Sub SetProgressoMax(ByVal value As Integer)
    Sub AddProgresso(ByVal value As Integer)
    Sub AddMensagem(ByVal texto As String)
    Sub Finish()

    WriteOnly Property Caption As String

    Property Executando As Boolean
    Property FormatoPopUp As FormatPopUpEvents
    Sub Show(formModal As Boolean)
End Interface


Public Enum FormatPopUpEvents
    InformacaoDeExecucao
    DetalhamentoExecucao
    EscritaComListagem
End Enum
