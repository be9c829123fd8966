''' <summary>
''' Answers the proposal and boleto prompts of IBoletoUAU without any user interaction. Confirma
''' answers from OpcaoConfirmar, MyInput returns an empty string, and the printing members do
''' nothing. MostraFormEvento builds up a chain of ExceptionValidacaoUAU objects. ExisteEvento
''' reports whether any event arrived, and Eventos flattens the chain into one newline-separated
''' text. Set OpcaoConfirmar before the calling code asks for confirmation, and read the two event
''' properties after it finishes.
''' </summary>
Public Class BoletoFunctions
    Implements ParcelasTempProxy.IBoletoUAU

    Property OpcaoConfirmar As Boolean


    Public Function Confirma(strMsg As String, Optional lngBotaoDef As Integer = 0, Optional ByRef blnButonCancel As Boolean = False) As Short Implements ParcelasTempProxy.IBoletoUAU.Confirma
        ' Returns -1 (the numeric value of True as a Short) when OpcaoConfirmar is set, otherwise
        ' 0. The message and default button are ignored, and the ByRef cancel flag is left
        ' unchanged.
        Return If(OpcaoConfirmar = True, -1, 0)
    End Function

    Public Function ImpressaoBoletoBancario(VetEmpBcoConta As ParcelasTempProxy.XArray, bytBoletoCarne As Byte, blnBolSacadoDet As Boolean, blnImpressoraLaser As Boolean, blnCarneTresVias As Boolean, blnEnviaEmail As Boolean) As Boolean Implements ParcelasTempProxy.IBoletoUAU.ImpressaoBoletoBancario
        ' Reports success without printing or sending anything.
        Return True
    End Function

    Public Sub ImprimeBloquetos(EnuFormulario As ParcelasTempProxy.FormularioBoleto, VetParametros As ParcelasTempProxy.XArray, vetDadosClientes As ParcelasTempProxy.XArray, lngPosVetCliente As Integer, strVencimento As String, dblValorDoc As Double, strNumDocumento As String, VetInst As ParcelasTempProxy.XArray) Implements ParcelasTempProxy.IBoletoUAU.ImprimeBloquetos

    End Sub

    Public Sub MostraFormEvento(strEvento As String, Optional strFonte As String = Nothing, Optional blnLocked As Boolean = False) Implements ParcelasTempProxy.IBoletoUAU.MostraFormEvento
        ' The first event starts a new chain. Each later event is built around the current chain,
        ' passed as the second constructor argument with INFO severity, and becomes the new head.
        If EventosValue Is Nothing Then
            EventosValue = New Talledex.UAU.Comp.ExceptionValidacaoUAU(strEvento)
        Else
            EventosValue = New Talledex.UAU.Comp.ExceptionValidacaoUAU(strEvento, EventosValue, Talledex.UAU.Comp.EnumErrosUAU.INFO)
        End If
        ' The flag is never reset, so once any event arrives ExisteEvento stays True for the life
        ' of the instance.
        ExisteEventoValue = True
    End Sub

    Public Function MyInput(ByRef strMsg As String, ByRef strTitulo As String,
                             ByRef intTipo As Short, Optional ByRef blnValidarNumero As Boolean = False,
                             Optional ByRef bytCons As Byte = Byte.MinValue,
                             Optional ByRef strSegRetorno As String = Nothing,
                             Optional intColRetorno As Short = 1,
                             Optional strValorPadrao As String = "",
                             Optional ByRef blnvisualizaCmdOk As Boolean = False,
                             Optional ByVal MaxLenTextBox As Short = 0) As String Implements ParcelasTempProxy.IBoletoUAU.MyInput

        ' Every prompt gets an empty answer, whatever default value or options are passed.
        Return ""
    End Function

    Private Sub IBoletoUAU_MostraFormEvento(strEvento As String, Optional strFonte As String = Nothing, Optional blnLocked As Boolean = False)
        ' Forwards to the public implementation with the same arguments.
        MostraFormEvento(strEvento, strFonte, blnLocked)
    End Sub

    Private Function IBoletoUAU_MyInput(ByRef strMsg As String, ByRef strTitulo As String,
                             ByRef intTipo As Short, Optional ByRef blnValidarNumero As Boolean = False,
                             Optional ByRef bytCons As Byte = Byte.MinValue,
                             Optional ByRef strSegRetorno As String = Nothing,
                             Optional intColRetorno As Short = 1,
                             Optional strValorPadrao As String = "",
                             Optional ByRef blnvisualizaCmdOk As Boolean = False,
                             Optional ByVal MaxLenTextBox As Short = 0) As Object
        ' Forwards every argument, including the ByRef ones, to the public MyInput and returns its
        ' string as Object.
        Return MyInput(strMsg, strTitulo, intTipo, blnValidarNumero, bytCons, strSegRetorno, intColRetorno, strValorPadrao, blnvisualizaCmdOk, MaxLenTextBox)
    End Function

    Private Function IBoletoUAU_Confirma(strMsg As String, Optional lngBotaoDef As Integer = 0, Optional ByRef blnButonCancel As Boolean = False) As Object
        ' Forwards to Confirma and returns its -1/0 Short as Object.
        Return Confirma(strMsg, lngBotaoDef, blnButonCancel)
    End Function

    Private Function IBoletoUAU_Confirma1(strMsg As String, Optional lngBotaoDef As Integer = 0, Optional ByRef blnButonCancel As Boolean = False) As Object
        Return Confirma(strMsg, lngBotaoDef, blnButonCancel)
    End Function

    ''' <summary>
    ''' Backing fields for ExisteEvento and Eventos. They are written only by MostraFormEvento.
    ''' </summary>
    Private ExisteEventoValue As Boolean = False
    Private EventosValue As Talledex.UAU.Comp.ExceptionValidacaoUAU = Nothing
    Public ReadOnly Property ExisteEvento As Boolean
        Get
            Return ExisteEventoValue
        End Get
    End Property
    Public ReadOnly Property Eventos As String
        Get
            ' Starts from the newest object's message and appends the message of each
            ' InnerException on its own line until the chain ends.
            Try
                Dim MensagemDeErro As Talledex.UAU.Comp.ExceptionValidacaoUAU = EventosValue
                Dim MensagemcompleraDeErro As String = ""
                MensagemcompleraDeErro = MensagemDeErro.Message

                Do While (MensagemDeErro.InnerException IsNot Nothing)
                    MensagemDeErro = MensagemDeErro.InnerException
                    MensagemcompleraDeErro = MensagemcompleraDeErro & vbNewLine & MensagemDeErro.Message
                Loop
                Return MensagemcompleraDeErro
            Catch ex As Exception
                ' When no event was recorded, reading Message on Nothing throws, and this returns
                ' an empty string. Any other failure falls back to the head message alone.
                Return If(EventosValue IsNot Nothing, EventosValue.Message, "")
            End Try
        End Get
    End Property
End Class
