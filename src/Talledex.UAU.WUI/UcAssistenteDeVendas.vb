' Wraps a DevExpress grid in layout (card) view as a COM-visible user control. It forwards the
' view's clicks, value changes and key presses to the host as events with few or no arguments, and
' exposes card navigation and field read and write methods. A host calls Configurar with a
' ConfiguraLayoutViewer, which is kept in Config; Configurar binds the grid to a DataTable built
' from that object's data source and shapes the fields through LayoutViewController. The
' alignment, styling and empty-view drawing handlers later read that same Config. WndProc and
' ValidationHandler raise Enter, Leave and validation events from window messages and
' child-control notifications.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Layout.Events
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Layout

''' <summary>
''' The three identifiers below give the COM class, interface and event interface that ComClass uses
''' for this control.
''' </summary>
<ComClass(UcAssistenteDeVendas.ClassId, UcAssistenteDeVendas.InterfaceId, UcAssistenteDeVendas.EventsId)>
Public Class UcAssistenteDeVendas

    Public Const ClassId As String = "3A3D5D04-413E-46C5-96E3-4CA0034DB16B"
    Public Const InterfaceId As String = "97517C21-2A75-4DCB-8880-B30F6D7B0356"
    Public Const EventsId As String = "95646519-0B1E-4B0C-9FB1-5545CEC28915"

    ''' <summary>
    ''' Only KeyDown carries data, the key code as an Integer. The other events tell the host only
    ''' that something happened, so the host must query state through methods such as GetValor.
    ''' </summary>
    Public Event Click()
    Public Event DblClick()
    Public Event FieldValueClick()
    Public Event CellValueChanged()
    Public Event KeyDown(ByVal KeyCode As Integer)
    Public Event DoubleClick()

    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LayoutCard.Click
        RaiseEvent Click()
    End Sub

    Private Sub InteropUserControl_FieldValueClick(ByVal sender As Object, ByVal e As FieldValueClickEventArgs) Handles LayoutCard.FieldValueClick
        ' A click on a field named titulo or status is swallowed. The field name is lower-cased
        ' first, so "Status" or "TITULO" are swallowed too; clicks on any other field raise
        ' FieldValueClick.
        Dim ListaColuna As String() = New String() {"titulo", "status"}
        If Not ListaColuna.Contains(e.Column.FieldName.ToLower) Then RaiseEvent FieldValueClick()
    End Sub

    Private Sub InteropUserControl_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles LayoutCard.CellValueChanged
        RaiseEvent CellValueChanged()
    End Sub

    Private Sub InteropUserControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LayoutCard.KeyDown
        RaiseEvent KeyDown(e.KeyCode)
    End Sub

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LayoutCard.DoubleClick
        RaiseEvent DoubleClick()
    End Sub

    ''' <summary>
    ''' Visible and Enabled are redeclared here and simply pass through to the base control.
    ''' </summary>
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
    ''' Translates between the integer OLE colour the host uses and the .NET Color of the base
    ''' ForeColor, in both directions.
    ''' </summary>
    Public Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    Public Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Nothing. Any non-null image only produces a message box, and the
    ''' base image is cleared on every set.
    ''' </summary>
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Image)
            If (Value IsNot Nothing) Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' Runs during COM registration and unregistration of the assembly, delegating the
    ''' control-specific registry work to ComRegistration.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.Runtime.InteropServices.ComRegisterFunction()>
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.Runtime.InteropServices.ComUnregisterFunction()>
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

    Public Sub MoveFirst()
        LayoutCard.MoveFirst()
    End Sub

    Public Sub MoveLast()
        LayoutCard.MoveLast()
    End Sub

    Public Sub MoveNext()
        LayoutCard.MoveNext()
    End Sub

    ''' <summary>
    ''' Returns the view's RowCount, i.e. the number of cards the view currently holds.
    ''' </summary>
    Public Function CardCount() As Integer
        Return LayoutCard.RowCount
    End Function

    Public Function GetFocusedDataSourceRowIndex() As Integer
        Return LayoutCard.GetFocusedDataSourceRowIndex()
    End Function

    Public Function IsFirstRow() As Boolean
        Return LayoutCard.IsFirstRow
    End Function

    Public Function IsLastRow() As Boolean
        Return LayoutCard.IsLastRow
    End Function

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

    ''' <summary>
    ''' Starts as a default instance; Configurar replaces it, and the style, alignment and drawing
    ''' handlers read whichever instance is current.
    ''' </summary>
    Dim Config As New LayoutViewControlUAU.ConfiguraLayoutViewer

    Dim Controler As New LayoutViewControlUAU.LayoutViewController

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        OnCreateControl()
    End Sub


    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SETFOCUS As Integer = &H7
        Const WM_PARENTNOTIFY As Integer = &H210
        Const WM_DESTROY As Integer = &H2
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_RBUTTONDOWN As Integer = &H204

        Try
            ' WM_SETFOCUS raises Enter directly. A left or right button press on a child, reported
            ' through WM_PARENTNOTIFY, raises Enter only when focus is not already inside the
            ' control, so clicking between inner controls does not raise it again. WM_DESTROY
            ' disposes the control unless it is already disposed or disposing.
            If m.Msg = WM_SETFOCUS Then
                OnEnter(New System.EventArgs())
            ElseIf m.Msg = WM_PARENTNOTIFY AndAlso (m.WParam.ToInt32() = WM_LBUTTONDOWN OrElse m.WParam.ToInt32() = WM_RBUTTONDOWN) Then
                If Not Me.ContainsFocus Then OnEnter(New System.EventArgs())
            ElseIf m.Msg = WM_DESTROY Then
                If Not IsDisposed AndAlso Not Disposing Then Dispose()
            End If

            MyBase.WndProc(m)
        Catch objException As Exception
        End Try
    End Sub

    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
        ' Every child added to the control gets ValidationHandler wired to it, so leaving any
        ' child can trigger the Leave and validation sequence below.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' While focus is still somewhere inside this control, nothing is raised. When it has
            ' left, Leave is raised, then Validating if CausesValidation is set. A cancel
            ' refocuses the active child. Without a cancel, or when no child is active, Validated
            ' is raised.
            If Me.ContainsFocus Then Return
            OnLeave(e)
            If Me.CausesValidation Then
                Dim ce As New System.ComponentModel.CancelEventArgs()
                OnValidating(ce)
                If ce.Cancel AndAlso Me.ActiveControl IsNot Nothing Then
                    Me.ActiveControl.Focus()
                Else
                    OnValidated(e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Configurar(ByVal Config As LayoutViewControlUAU.ConfiguraLayoutViewer)
        Try
            ' When SemLayout is set, columns are cleared and the grid is bound before the fields
            ' are set up, so setup works on the columns present after binding. Otherwise fields
            ' are set up first and the data is bound afterwards.
            Me.Config = Config
            LayoutCard.Appearance.Reset()
            LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
            If Config.SemLayout Then LayoutCard.Columns.Clear()
            If Not Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(LayoutCard, Config)
            ' The data source is passed through RetornaDataTable, and the grid is bound to its
            ' result.
            GridControle.DataSource = Comp.MetodosGerais.RetornaDataTable(Config.MyDataSource)
            If Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(LayoutCard, Config)
            Controler.SetLabelValueOcultar(LayoutCard, Config, GridControle.BackColor)
            LayoutCard.OptionsView.ShowCardCaption = Config.PainelHeader
            LayoutCard.OptionsView.ShowFilterPanelMode = -Config.Filtro
            LayoutCard.OptionsMultiRecordMode.StretchCardToViewHeight = True
            LayoutCard.OptionsMultiRecordMode.StretchCardToViewWidth = True
        Catch ex As Exception

        End Try

    End Sub

    Public Function GetValor(ByVal Campo As String) As String
        Try
            ' Read failures yield an empty string, so the host cannot tell a failed read from an
            ' empty value.
            Return Controler.GetValor(LayoutCard, Campo)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Sub SetValor(ByVal Campo As String, ByVal Valor As String)
        Try
            ' Unlike the two getters, a failure here is passed back to the caller.
            Controler.SetValor(LayoutCard, Campo, Valor)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetValorIndice(ByVal Campo As String, ByVal Indice As Integer) As String
        Try
            Return Controler.GetValorIndice(LayoutCard, Campo, Indice)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Sub LayoutCard_RowCellDefaultAlignment(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellAlignmentEventArgs) Handles LayoutCard.RowCellDefaultAlignment
        Try
            ' With SemLayout every cell is right-aligned. Otherwise only cells whose value IsDate
            ' accepts are right-aligned, and all others keep their default alignment.
            If Config.SemLayout Then
                e.HorzAlignment = HorzAlignment.Far
            ElseIf IsDate(e.CellValue) Then
                e.HorzAlignment = HorzAlignment.Far
            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub LayoutCard_CustomFieldValueStyle(sender As Object, e As LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle
        Dim Cor As System.Drawing.Color

        Cor = New System.Drawing.Color

        Dim Condicoes As New LayoutViewControlUAU.Condicoes
        Dim LayoutView As LayoutView

        Try
            LayoutView = sender
            ' Applies only to a column whose FieldName equals the condition's Field and whose Name
            ' is "lvborder" in any case. The cell text is compared with the condition's Valor,
            ' ignoring case. When several conditions match, the last one in ListaCondicao wins.
            For Each Condicoes In Config.ListaCondicao
                If e.Column.FieldName = Condicoes.Field And LCase(e.Column.Name) = "lvborder" Then

                    If UCase(LayoutView.GetRowCellValue(e.RowHandle, e.Column).ToString) = UCase(Condicoes.Valor) Then
                        Try

                            ' Condicoes.Cor is parsed as an HTML colour. If parsing fails, the
                            ' card's background colour is used instead.
                            Cor = System.Drawing.ColorTranslator.FromHtml(Condicoes.Cor)

                        Catch ex As Exception

                            Cor = LayoutView.Appearance.Card.GetBackColor

                        End Try

                        e.Appearance.BackColor = Cor
                        e.Appearance.BackColor2 = Cor
                        ' Background and text get the same colour, so a matching field shows as a
                        ' solid block with no readable text.
                        e.Appearance.ForeColor = Cor

                        e.Appearance.Options.UseBackColor = True
                        e.Appearance.Options.UseFont = True
                        e.Appearance.Options.UseForeColor = True

                    End If

                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LayoutCard_CustomCardStyle(sender As Object, e As LayoutViewCardStyleEventArgs) Handles LayoutCard.CustomCardStyle
        Try

            Dim Cor As System.Drawing.Color

            ' A card whose State equals 263 is painted dark blue, border and fill. Every other
            ' card gets the view's card background colour.
            If e.State = 263 Then

                Cor = Drawing.Color.DarkBlue

                e.Appearance.BorderColor = Cor
                e.Appearance.BackColor = Cor
                e.Appearance.BackColor2 = Cor

                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True

            Else

                Cor = LayoutCard.Appearance.Card.GetBackColor

                e.Appearance.BorderColor = Cor
                e.Appearance.BackColor = Cor
                e.Appearance.BackColor2 = Cor

                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(sender As Object, e As CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground

        Using fnt As Font = New Font("MS Sans Serif", 8, FontStyle.Bold)
        ' The text area is inset 5 pixels from the left and top. Config.MensagemCustom is drawn
        ' there in bold black whenever the view has no cards.
        Dim rect As RectangleF = New RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)

        e.Graphics.DrawString(Config.MensagemCustom, fnt, Brushes.Black, rect)
        End Using

    End Sub

    Private Sub LayoutCard_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText

        If IsNumeric(e.Value) Then
            ' Only numeric values whose text holds a comma after the first character are
            ' reformatted. For example, under a culture that formats 1234.5 as "1234,5" with
            ' currency symbol R$, C2 gives "R$ 1.234,50", and removing "R$" leaves " 1.234,50".
            If e.Value.ToString.IndexOf(",") > 0 Then
                e.DisplayText = String.Format("{0:C2}", e.Value)
                e.DisplayText = e.DisplayText.Replace("R$", "")
            End If
        End If

        If IsDate(e.Value) Then
            ' A Date default value (January 1 of year 1) or December 30 1899, the zero date of OLE
            ' Automation, is shown as blank.
            If e.Value = New Date Or e.Value = New Date(1899, 12, 30) Then
                e.DisplayText = String.Empty
            End If
        End If

    End Sub
End Class
