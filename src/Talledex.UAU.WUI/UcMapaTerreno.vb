<ComClass(UcMapaTerreno.ClassId, UcMapaTerreno.InterfaceId, UcMapaTerreno.EventsId)> _
Partial Public Class UcMapaTerreno
    ' The Interop UserControl lifecycle events (Click, DoubleClick and LostFocus) are not raised automatically.
    ' This is because, in some cases, raising these events automatically can cause similar problems to clicking on 
    ' a button with a modal dialog - the button remains enabled, without focus. If you click again, the event is raised.

#Region "COM Registration"
    ' These GUIDs provide the COM identity for this class and its COM interfaces.

    Public Const ClassId As String = "F13554EC-F505-4B9E-8FC2-D90A616FC206"
    Public Const InterfaceId As String = "FA187A4C-0797-4884-832B-935BFDA75BA1"
    Public Const EventsId As String = "86A71254-0FEE-4549-9DF0-AD7FF6C60C66"

#End Region

    Public Sub New()
        InitializeComponent()
        ' Create-control handling runs straight after the designer setup, inside the constructor.
        OnCreateControl()
    End Sub

#Region "COM-visible Events"
    ' This region is scanned by the InteropFormsRegistration utility.
    ' Any events or methods added outside of this region will not be exposed on the
    ' ActiveX control.

    Public Event Click()
    Public Event DblClick()

    ' We are passing this event on the container user control - we need to manually raise the 
    ' event here
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    ' We are passing this event on the container user control - we need to manually raise the 
    ' event here
    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub

#End Region

#Region "Control Properties"
    ' This region is scanned by the InteropFormsRegistration utility.
    ' Any properties added outside of this region will not be exposed on the
    ' ActiveX control.

#Region "Events and other properties"

    ''' <summary>
    ''' Visible and Enabled are declared again inside this scanned region, so that they are exposed
    ''' on the ActiveX control.
    ''' </summary>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
#End Region

    ' These properties expose the inherited foreground and background color properties as different types (OLE_COLOR) so they can 
    ' be used in pre-.NET VB 6 apps.

    Public Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

#End Region

#Region "Do not add custom code here"
    ' This region contains logic required to correctly run this control in VB6.
    ' Modification of this code may cause your control to operate unpredictably when hosted in VB6.

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Overrides Property BackgroundImage As System.Drawing.Image
        Get
            ' The getter always returns Nothing. The setter always discards the value, so no
            ' background image ever reaches the base control.
            Return Nothing
        End Get
        Set(ByVal value As System.Drawing.Image)
            If Not value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
    System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
       Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
    System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub
#End Region


#Region "Forms Toolkit for .NET Interop Extenders"

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SETFOCUS As Integer = &H7
        Const WM_PARENTNOTIFY As Integer = &H210
        Const WM_DESTROY As Integer = &H2
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_RBUTTONDOWN As Integer = &H204

        ' Every message still goes on to MyBase.WndProc below, including WM_DESTROY after Dispose.
        If m.Msg = WM_SETFOCUS Then
            OnEnter(New EventArgs())
        ElseIf m.Msg = WM_PARENTNOTIFY AndAlso (m.WParam.ToInt32 = WM_LBUTTONDOWN OrElse m.WParam.ToInt32 = WM_RBUTTONDOWN) Then
            If Not ContainsFocus Then
                OnEnter(New EventArgs())
            End If
        ElseIf m.Msg = WM_DESTROY AndAlso Not IsDisposed AndAlso Not Disposing Then
            ' The control is disposed completely before it is removed from the VB6 Form.
            Me.Dispose()
        End If

        MyBase.WndProc(m)
    End Sub

    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' We need to wire up the ValidationHandler to the control added to pick up the validation events
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ' This handler will be called before an Interop Form control tests whether or not to change the
    ' active control. When hosted on an Interop Form, the ValidationHandler is the earliest point
    ' at which a ValidationError can be raised by your control or its children.
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
        If Not ContainsFocus Then
            ' We are losing focus natively (e.g. the user has requested a modal dialog or the parent form), so raise the control's OnLeave event
            OnLeave(e)

            If CausesValidation Then
                ' We cannot raise a CancelEventArgs using the InteropServices, but we can simulate its effect by
                ' calling the OnValidating and OnValidated handlers if appropriate.

                Dim ValidatingEventArguments As New System.ComponentModel.CancelEventArgs()
                OnValidating(ValidatingEventArguments)
                ' A cancelled validation sends focus back to the active child. Validated is raised
                ' only when validation was not cancelled.
                If ValidatingEventArguments.Cancel AndAlso (Not ActiveControl Is Nothing) Then
                    ActiveControl.Focus()
                Else
                    OnValidated(e)
                End If
            End If
        End If
    End Sub

#End Region


    ''' <summary>
    ''' This holds the boundary as entries separated by ";". It is cleaned by ConfirmarCoordenadas
    ''' and sent back to the page by CarregarCoordenadas.
    ''' </summary>
    Private coordenadas As String
    Public Property CoordenadasTerreno As String
        Get
            Return coordenadas
        End Get
        Set(value As String)
            coordenadas = value
        End Set
    End Property

    Private objMapaTerrenoController As Talledex.UAU.WUI.UcMapaControl.MapaTerrenoController

    Private Sub UcMapaTerreno_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The controller exists only after Load. CarregarCoordenadas needs it before that
            ' point.
            objMapaTerrenoController = New UcMapaControl.MapaTerrenoController

            CriarInstanciaHtmlWebBrowser(objMapaTerrenoController.ConstruirMapaTerreno)


        Catch
            Throw
        End Try

    End Sub
    Private Sub CriarInstanciaHtmlWebBrowser(ByVal html As String)

        ' The browser is cleared before the new HTML is set. Document can be Nothing until the
        ' blank page exists, hence the check. DocumentText loads asynchronously, so script calls
        ' made right after it may not find the new page.
        WebBrowser1.Navigate("about:blank")
        If WebBrowser1.Document IsNot Nothing Then
            WebBrowser1.Document.Write(String.Empty)
        End If
        WebBrowser1.DocumentText = html

    End Sub


#Region "Funções Controle UcMapa"

    Public Sub ConfirmarCoordenadas()
        Try

            ' This needs a loaded page that defines GetCoordenadas.
            coordenadas = WebBrowser1.Document.InvokeScript("GetCoordenadas")

            If Not String.IsNullOrEmpty(coordenadas) Then
                ' The last character is dropped. For example, "a;b;" becomes "a;b".
                coordenadas = coordenadas.Substring(0, coordenadas.Length - 1)
                EliminarCoordenadasDuplicadas()
            End If
            ' The control disposes itself, including its browser, after the capture. Coordinates
            ' stay readable through CoordenadasTerreno, but no further script calls can be made on
            ' this instance.
            Me.Dispose()

        Catch
            Throw

        End Try

    End Sub
    Public Sub CarregarCoordenadas()
        Try

            objMapaTerrenoController.Coordenadas = coordenadas

            CriarInstanciaHtmlWebBrowser(objMapaTerrenoController.ConstruirMapaTerreno)

        Catch
            Throw
        End Try

    End Sub
    Public Sub InicializarVariaveisMapa()
        Try
            ' This needs a loaded page that defines InicializarVariaveis.
            WebBrowser1.Document.InvokeScript("InicializarVariaveis")
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Each entry is kept at its last occurrence, using exact string equality. For example,
    ''' "A;B;A;C" becomes "B;A;C". A single entry is returned unchanged.
    ''' </summary>
    Private Sub EliminarCoordenadasDuplicadas()

        Try

            'Verifica se a string de coordenadas está preenchida 
            If Not String.IsNullOrEmpty(coordenadas) Then

                Dim vetorCoordenadas() As String = coordenadas.Split(";")

                Dim numeroLinha, numeroColuna As Integer

                Dim stringCoordenadas As String = ""

                'Percorrer o vetor de coordenadas e verificando se o indice ja existe no vetor
                '(O comparador foi alterado para binário com o intuito de que quando a string
                '"-48.3799638,-34.8163487" fosse comparada com "-48.3799638478,-34.816348781"
                'o resultado gerado fosse FALSE. )

                For numeroLinha = 0 To UBound(vetorCoordenadas) - 1
                    For numeroColuna = numeroLinha + 1 To UBound(vetorCoordenadas)
                        If vetorCoordenadas(numeroLinha) = vetorCoordenadas(numeroColuna) Then Exit For
                    Next
                    'Quando a condição não é encontrada o destino chega aqui 
                    If numeroColuna > UBound(vetorCoordenadas) Then
                        stringCoordenadas = stringCoordenadas & vetorCoordenadas(numeroLinha).ToString & ";"
                    End If
                Next
                ' After the outer loop, numeroLinha equals UBound. The last entry is therefore
                ' always kept, without a trailing ";".
                stringCoordenadas = stringCoordenadas & vetorCoordenadas(numeroLinha).ToString
                coordenadas = stringCoordenadas
            End If

        Catch
            Throw
        End Try

    End Sub

#End Region

End Class
