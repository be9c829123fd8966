' Hosts a Windows Forms user control as a COM/ActiveX control. Registration hooks pass to
' ComRegistration, click events are re-raised as parameterless COM events, and the color
' properties convert between OLE integer colors and .NET colors through ActiveXControlHelpers.
' Focus and validation are emulated by hand: WndProc raises Enter when the control gets focus or a
' child is clicked. Each child added is wired to ValidationHandler, which raises Leave, Validating
' and Validated once focus has left the control. A WM_DESTROY message disposes the control.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace ChartControlUAU
''' <summary>
''' The three GUID constants fix the COM identities of the class, its interface and its event
''' interface, so COM clients refer to the control by these values.
''' </summary>
<ComClass(UcImagemGrafico.ClassId, UcImagemGrafico.InterfaceId, UcImagemGrafico.EventsId)> _
Public Class UcImagemGrafico
    Public Const ClassId As String = "EA44AF8F-CB04-4151-81C9-E9ED68A43D20"
    Public Const InterfaceId As String = "1D7C18B9-09F7-4FE4-A1DE-00C7676340E3"
    Public Const EventsId As String = "83ABA0C3-5565-4542-9F82-38310F633D5E"
    Public Event Click()
    Public Event DblClick()

#Region "UserControl Wrappers"

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub

    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get

        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get

        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is an OLE color integer because COM hosts cannot pass System.Drawing.Color; the
    ''' getter and setter convert in opposite directions.
    ''' </summary>
    Public Shadows Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get

        Set(ByVal Value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    Public Shadows Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get

        Set(ByVal Value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    Public Overrides Property BackgroundImage() As Image
        Get
            ' The getter always returns Nothing, and the setter always clears the base image,
            ' showing the message box only when a non-null image was passed.
            Return Nothing
        End Get

        Set(ByVal Value As Image)
            If Value IsNot Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub


    Private Sub UserControl_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        OnCreateControl()
    End Sub

    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' These are the standard Win32 message numbers, for example 528 is 0x210 for
        ' WM_PARENTNOTIFY and 513 is 0x201 for WM_LBUTTONDOWN.
        Const WM_DESTROY As Integer = 2
        Const WM_SETFOCUS As Integer = 7
        Const WM_PARENTNOTIFY As Integer = 528
        Const WM_LBUTTONDOWN As Int32 = 513
        Const WM_RBUTTONDOWN As Int32 = 516

        Select Case m.Msg
            Case WM_SETFOCUS
                OnEnter(New System.EventArgs())

            ' A mouse press on a child window raises Enter only when focus is not already inside
            ' this control, so Enter is not repeated for clicks among its own children.
            Case WM_PARENTNOTIFY
                Select Case m.WParam.ToInt32()
                    Case WM_LBUTTONDOWN, WM_RBUTTONDOWN
                        If ContainsFocus = False Then
                            OnEnter(New System.EventArgs())
                        End If
                End Select

            Case WM_DESTROY
                ' The guard stops Dispose from being called again while the control is already
                ' disposed or disposing.
                If Not IsDisposed AndAlso Not Disposing Then
                    Me.Dispose()
                End If
        End Select

        ' Every message, including the ones handled above, still reaches the base window
        ' procedure.
        MyBase.WndProc(m)
    End Sub

    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
        ' Each child added directly to this control is passed to WireUpHandlers, with
        ' ValidationHandler as the callback.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ''' <summary>
    ''' Does nothing while focus is still inside the control. If a Validating handler cancels and a
    ''' child is active, focus goes back to that child and Validated is skipped.
    ''' </summary>
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
        If ContainsFocus = False Then
            OnLeave(e)
            If Me.CausesValidation Then
                Dim args As System.ComponentModel.CancelEventArgs = New System.ComponentModel.CancelEventArgs()
                OnValidating(args)
                If args.Cancel AndAlso Me.ActiveControl IsNot Nothing Then
                    Me.ActiveControl.Focus()
                    Return
                End If
                OnValidated(e)
            End If
        End If
    End Sub

#End Region
End Class
End Namespace
