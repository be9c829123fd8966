' Shows a countdown alert form to a COM caller and can shut down the whole process after it
' closes. The shutdown method and MostrarAlerta store their arguments in fields, then mostrarTela
' starts a new thread that runs Mostra. Mostra shows the form as a dialog on that thread and reads
' the stored fields after it closes. If the alert type calls for it, Mostra releases the license,
' closes the databases and kills the current process. MostarAlertaModalTime instead blocks the
' caller and never reaches the shutdown code.
Namespace AlertaComTimer

<ComClass()> _
Public Class AlertaComTimer
    ''' <summary>
    ''' A new form instance is created for each call on this object.
    ''' </summary>
    Private _frmAlerta As frmAlertaComTimer
    Private _MensagemDeAlerta As String
    Private _tipo As TipoDeAlerta
    Private _strUsuario As String
    Private _strNomeComputador As String
    Private _strProcessoId As String
    Private _strUsuarioAd As String
    Private _modulo As String


    <Runtime.InteropServices.ComVisible(True)> Public Sub MostrarAlertaFechamentoSistema(ByVal MensagemDeAlerta As String, ByVal TempoDeEspera As Integer, ByVal RotuloBotao As String, ByVal TipoAlerta As TipoDeAlerta, ByVal Usuario As String, ByVal NomeComputador As String, ByVal ProcessoId As String, ByVal Modulo As String, ByVal UsuarioAD As String, ByVal EnderecoMac As String, ByVal SessionID As String)
        _MensagemDeAlerta = MensagemDeAlerta
        _modulo = Modulo
        _strUsuario = Usuario
        _strNomeComputador = NomeComputador
        _strProcessoId = ProcessoId
        _strUsuarioAd = UsuarioAD

        ' Any type other than the two shutdown kinds is stored as FinalizacaoOpcional. For
        ' example, MostraMensagem passed in here still becomes an optional shutdown.
        If TipoAlerta <> TipoDeAlerta.FinalizacaoOpcional And TipoAlerta <> TipoDeAlerta.FinalizacaoCompulsoria Then
            _tipo = TipoDeAlerta.FinalizacaoOpcional
        Else
            _tipo = TipoAlerta
        End If

        _frmAlerta = New frmAlertaComTimer
        _frmAlerta.Mensagem = MensagemDeAlerta
        _frmAlerta.Tempo = TempoDeEspera
        _frmAlerta.botaoRotulo = RotuloBotao

        mostrarTela()
    End Sub
    ''' <summary>
    ''' Shows the dialog on the calling thread, so the call returns only when the form closes. _tipo
    ''' is set here, but Mostra does not run on this path.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(True)> Public Sub MostarAlertaModalTime(ByVal MensagemDeAlerta As String, ByVal TempoDeEspera As Integer, ByVal RotuloBotao As String)
        _tipo = TipoDeAlerta.MostraMensagem
        _frmAlerta = New frmAlertaComTimer
        _frmAlerta.Mensagem = MensagemDeAlerta
        _frmAlerta.Tempo = TempoDeEspera
        _frmAlerta.botaoRotulo = RotuloBotao

        _frmAlerta.TopMost = False
        _frmAlerta.StartPosition = FormStartPosition.CenterScreen
        _frmAlerta.ShowDialog()
    End Sub
    ''' <summary>
    ''' Goes through the worker thread like the shutdown method. Because _tipo is MostraMensagem,
    ''' Mostra skips the shutdown branch.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(True)> Public Sub MostrarAlerta(ByVal MensagemDeAlerta As String, ByVal TempoDeEspera As Integer, ByVal RotuloBotao As String)
        _tipo = TipoDeAlerta.MostraMensagem
        _frmAlerta = New frmAlertaComTimer
        _frmAlerta.Mensagem = MensagemDeAlerta
        _frmAlerta.Tempo = TempoDeEspera
        _frmAlerta.botaoRotulo = RotuloBotao

        mostrarTela()
    End Sub

    <Runtime.InteropServices.ComVisible(False)> Private Sub mostrarTela()
        ' A new Thread is a foreground thread by default, so the process stays alive until Mostra
        ' finishes. The COM call returns without waiting for the user.
        Dim T As New System.Threading.Thread(AddressOf Mostra)
        _frmAlerta.TopMost = True
        T.Start()

    End Sub

    <Runtime.InteropServices.ComVisible(False)> Private Sub Mostra()
        Dim _controleDeLicenca As Talledex.UAU.Comp.GerLicencasUau = Nothing
        Dim _sessao As Talledex.UAU.Comp.Session = Nothing
        Dim GerEventos As Talledex.UAU.Comp.GerEventos = Nothing
        Dim gerConfiguracoes As New Talledex.UAU.Comp.GerConfiguracoesUAU

        ' These configuration values are read before the dialog opens and are passed to
        ' LiberarLicenca later.
        Dim SID As Object = gerConfiguracoes.RetornaSID
        Dim CodEmpresa As Object = gerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
        Dim Path As Object = gerConfiguracoes.ObterPath

        ' After the dialog returns, the shutdown runs whenever _tipo is FinalizacaoCompulsoria.
        ' For FinalizacaoOpcional it runs only when the form's Resultado is 0.
        _frmAlerta.ShowDialog()

        'codigo de fechamento de sessão
        If _tipo = TipoDeAlerta.FinalizacaoCompulsoria Or (_tipo = TipoDeAlerta.FinalizacaoOpcional And _frmAlerta.Resultado = 0) Then
            Try
                _controleDeLicenca = New Talledex.UAU.Comp.GerLicencasUau
                ' Frees the license using the session data stored by
                ' MostrarAlertaFechamentoSistema together with the configuration values read
                ' above.
                _controleDeLicenca.LiberarLicenca(_strUsuario, _strUsuarioAd, SID, _strNomeComputador, CodEmpresa, _strProcessoId, Path)

                GerEventos = New Talledex.UAU.Comp.GerEventos

                Dim descricaoEvento As String = "O módulo """ & _modulo.Trim & """ do Usuário """ & _strUsuario.Trim & """ no computador """ & _strNomeComputador.Trim & """, foi fechado automaticamente. O motivo do fechamento, conforme informado ao usuário foi:" & vbCrLf & """" & _MensagemDeAlerta & """"""

                Dim EventoInfo As New Talledex.UAU.Repositorio.EventosInfo

                _sessao = New Talledex.UAU.Comp.Session
                ' Databases are closed before the Finally block ends the process.
                _sessao.FecharBancosDeDados()

            Finally
                ' Because this sits in Finally, the process is killed even when releasing the
                ' license or closing the databases throws.
                System.Diagnostics.Process.GetCurrentProcess.Kill()

                If _controleDeLicenca IsNot Nothing Then
                    _controleDeLicenca = Nothing
                End If


                If _sessao IsNot Nothing Then
                    _sessao = Nothing
                End If

                If GerEventos IsNot Nothing Then
                    GerEventos = Nothing
                End If


            End Try
        End If
    End Sub


End Class
End Namespace
