Namespace Global.Talledex.UAU.Interfaces.Infra.Configurações_UAU.Chromium

    ''' <summary>
    ''' Handler that the in-app browser calls as it navigates; e carries UrlNavigate, the address
    ''' being opened.
    ''' </summary>
    Public Delegate Sub BrowserEventHandler(sender As Object, e As Object)

    ''' <summary>
    ''' The in-app browser that shows an OAuth sign-in page (acEnviarEmail,
    ''' CustomChromiumCodeReceiver); its implementation comes from FabricaServicos.
    ''' </summary>
    Public Interface IBrowser
        Property Caption As String
        Sub SetSize(width As Integer, height As Integer)
        Sub SetUrl(url As String)
        Sub AddBrowserEvent(handler As BrowserEventHandler)
        ''' <summary>Shows the browser and returns when it is closed.</summary>
        Sub ShowBrowserModal()
        Sub Close()
    End Interface

End Namespace
