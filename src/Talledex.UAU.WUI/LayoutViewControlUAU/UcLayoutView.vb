' A COM-visible Windows Forms control that shows a DevExpress LayoutView, LayoutCard, inside
' GridControle for hosts that use it as an ActiveX control. The host first calls Configurar with a
' ConfiguraLayoutViewer. Configurar stores it in Config, binds the data and hands field setup to
' the LayoutViewController in Controler. After that the host moves through the cards or reads
' values with GetValor and GetValorIndice. The view's styling and drawing handlers read Config and
' row values on every paint. View events are re-raised as COM events, and WndProc with
' ValidationHandler turns native focus messages into Enter, Leave and validation events.
Option Explicit On
Imports Talledex.UAU.Comp
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Layout
Imports System.Windows
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.InteropFormTools
Imports Talledex.UAU.WUI.LayoutViewControlUAU

Namespace LayoutViewControlUAU
<ComClass(UcLayoutView.ClassId, UcLayoutView.InterfaceId, UcLayoutView.EventsId)>
Public Class UcLayoutView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These three GUIDs feed the ComClass attribute and fix the control's COM identity, so
    ''' changing any of them breaks hosts that registered the old identity.
    ''' </summary>
    Public Const ClassId As String = "FF38A3DA-DA07-4CB0-8FA6-81D457011E19"
    Public Const InterfaceId As String = "2D145CD0-E788-4AE4-9F56-2B9E9B00516A"
    Public Const EventsId As String = "F25AE95D-7D31-434C-A098-48CEDB462797"

#Region "COMINTEROP registration methods."

    ''' <summary>
    ''' Called by regasm to register the ActiveX control.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    ''' <summary>
    ''' Called by regasm to unregister the ActiveX control.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

#End Region


#Region "Event wireup."

    ''' <summary>
    ''' A Click event.
    ''' </summary>
    Public Event Click()

    ''' <summary>
    ''' A DblClick (double-click) event.
    ''' </summary>
    Public Event DblClick()

    ''' <summary>
    ''' Called when [click].
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Click()
    End Sub

    ''' <summary>
    ''' A FieldValueClick event.
    ''' </summary>
    Public Event FieldValueClick()

    ''' <summary>
    ''' Forwarded with no arguments, so COM handlers learn which field or card was clicked only by
    ''' querying the control afterwards.
    ''' </summary>
    Private Sub InteropUserControl_FieldValueClick(sender As Object, e As DevExpress.XtraGrid.Views.Layout.Events.FieldValueClickEventArgs) Handles LayoutCard.FieldValueClick
        RaiseEvent FieldValueClick()
    End Sub

    ''' <summary>
    ''' A KeyDown event.
    ''' </summary>
    Public Event KeyDown(KeyCode As Integer)

    Private Sub InteropUserControl_KeyDown(sender As Object, e As KeyEventArgs) Handles LayoutCard.KeyDown
        ' KeyCode passes the Keys value of the key as a plain Integer that COM clients can
        ' receive.
        RaiseEvent KeyDown(e.KeyCode)
    End Sub

    ''' <summary>
    ''' A DoubleClick event.
    ''' </summary>
    Public Event DoubleClick()

    Private Sub InteropUserControl_DoubleClick(sender As Object, e As EventArgs) Handles LayoutCard.DoubleClick
        RaiseEvent DoubleClick()
    End Sub

#End Region

#Region "Mirror or override base public properties/methods."

    ''' <summary>
    ''' One of the Interop classes, <seealso cref="T:ColorTranslator"/> or
    ''' <seealso cref="T:ActiveXHelper"/> may be used to convert between a VB or C#
    ''' <seealso cref="T:System.Drawing.Color"/>, and the OLE integer values
    ''' used to represent color in COM, as shown in this example:
    ''' </summary>
    ''' <example>
    ''' <![CDATA[
    ''' Me.ForeColor = ColorTranslator.ToOle(7)
    ''' ]]>
    ''' </example>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            MyBase.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Visible and Enabled are redeclared with Shadows so they become members of this class and
    ''' appear in the interface ComClass generates; both simply pass through to the base control.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' COM hosts pass colors as OLE integers, so each get and set converts between that integer and
    ''' a System.Drawing.Color through ActiveXControlHelpers.
    ''' </summary>
    Public Shadows Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Shadows Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    ''' <summary>
    ''' Background images are refused: the getter always returns Nothing, and the setter shows a
    ''' message for any non-null value and then clears the base image either way.
    ''' </summary>
    Public Overrides Property BackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(value As Image)
            If (value IsNot Nothing) Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If

            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Redraws the component
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

#End Region

#Region "Private Member Declarations."
    ''' <summary>
    ''' Config starts as a default instance, so handlers that fire before Configurar read default
    ''' settings; Configurar replaces it with the caller's object.
    ''' </summary>
    Private Config As New ConfiguraLayoutViewer
    Private Controler As New LayoutViewController
#End Region

#Region "Métodos Especificos Control LayoutView"
    ''' <summary>
    ''' The navigation and query methods here are thin wrappers that act on LayoutCard directly,
    ''' with no exception handling of their own.
    ''' </summary>
    Public Sub MoveFirst()
        LayoutCard.MoveFirst()
    End Sub

    Public Sub MoveLast()
        LayoutCard.MoveLast()
    End Sub

    Public Function CardCount() As Integer
        Return LayoutCard.RowCount
    End Function

    ''' <summary>
    ''' Returns the focused card's index in the bound data, which is not the same as its row handle
    ''' in the view.
    ''' </summary>
    Public Function GetFocusedDataSourceRowIndex() As Integer
        Return LayoutCard.GetFocusedDataSourceRowIndex
    End Function

    Public Function IsFirstRow() As Boolean
        Return LayoutCard.IsFirstRow
    End Function

    Public Function IsLastRow() As Boolean
        Return LayoutCard.IsLastRow
    End Function

#End Region

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' The shared helper does the ActiveX-specific focus handling when this control loses
        ' focus.
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

#Region "Constructors/Destructors."

    ''' <summary>
    ''' Initializes the <see cref="T:UcLayoutView"/> class.
    ''' </summary>
    Public Sub New()
        ' OnCreateControl is called here, right after the designer's InitializeComponent, instead
        ' of waiting for the framework to create the control.
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Call OnCreateControl()
    End Sub

#End Region

#Region "Overridden base methods."
    ''' <summary>
    ''' Processes Windows messages.
    ''' </summary>
    ''' <param name="m">The Windows <see cref="T:Message"/> to process.</param>
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Const WM_SETFOCUS As Integer = &H7
        Const WM_PARENTNOTIFY As Integer = &H210
        Const WM_DESTROY As Integer = &H2
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_RBUTTONDOWN As Integer = &H204
        Try
            ' WM_SETFOCUS raises Enter directly because a COM host may not drive the usual managed
            ' focus sequence.
            If m.Msg = WM_SETFOCUS Then
                Me.OnEnter(New EventArgs)
            ElseIf ((m.Msg = WM_PARENTNOTIFY) AndAlso (((m.WParam.ToInt32 = WM_LBUTTONDOWN) OrElse (m.WParam.ToInt32 = WM_RBUTTONDOWN)))) Then
                ' A mouse click on a child reaches the parent as WM_PARENTNOTIFY, and Enter is
                ' raised only when focus is not already inside the control, so it does not fire
                ' twice.
                If Not Me.ContainsFocus Then
                    Me.OnEnter(New EventArgs)
                End If
            ElseIf ((m.Msg = WM_DESTROY) AndAlso ((Not Me.IsDisposed) AndAlso (Not Me.Disposing))) Then
                MyBase.Dispose()
            End If
            ' Every message still reaches the base WndProc, but any exception from the branches
            ' above skips it, because the empty Catch absorbs the exception.
            MyBase.WndProc(m)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Called when [control added].
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="T:ControlEventArgs"/> instance containing the event data.</param>
    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Each child control added here gets ValidationHandler wired in, so focus leaving any
        ' child can run the control-level Leave and validation sequence.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ''' <summary>
    ''' Supports translation of the focus events into the correct Validating,
    ''' Validated, LostFocus and Leave events.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An <see cref="T:EventArgs"/> that contains the event data.</param>
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' If focus moved to another child of this control, the control as a whole has not lost
            ' focus and nothing is raised.
            If Me.ContainsFocus Then
                Exit Try
            End If
            Me.OnLeave(e)
            If Me.CausesValidation Then
                Dim args As New CancelEventArgs
                Me.OnValidating(args)
                ' A cancelled Validating puts focus back on the active child. If there is no
                ' active child, Validated is raised even though validation was cancelled.
                If args.Cancel AndAlso Me.ActiveControl IsNot Nothing Then
                    Me.ActiveControl.Focus()
                Else
                    Me.OnValidated(e)
                End If
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Métodos Publicos Controle"
    Public Sub Configurar(Config As ConfiguraLayoutViewer)
        Try
            ' Storing the config first matters, because the alignment, style and empty-view
            ' handlers read Config as soon as data binding triggers a repaint.
            Me.Config = Config

            LayoutCard.Appearance.Reset()
            LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
            ' With SemLayout the columns are cleared and field setup waits until after the data
            ' source is bound, so it works on the columns present after binding. Without
            ' SemLayout, setup runs on the existing columns before binding.
            If Config.SemLayout Then
                LayoutCard.Columns.Clear()
            End If
            If Not Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(LayoutCard, Config)

            ' The data goes through RetornaDataTable before it is bound, so the grid sees whatever
            ' that conversion returns, not Config.MyDataSource itself.
            GridControle.DataSource = RetornaDataTable(Config.MyDataSource)

            If Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(LayoutCard, Config)

            Controler.SetLabelValueOcultar(LayoutCard, Config, GridControle.BackColor)
            LayoutCard.OptionsView.ShowCardCaption = Config.PainelHeader

            ' The filter panel is either always shown or never shown, and the same Filtro flag is
            ' passed on to the controller's column setup.
            LayoutCard.OptionsView.ShowFilterPanelMode = IIf(Config.Filtro, ShowFilterPanelMode.ShowAlways, ShowFilterPanelMode.Never)
            Controler.ConfigurarColunas(Config.Filtro, LayoutCard)

            LayoutCard.OptionsMultiRecordMode.StretchCardToViewHeight = True
            LayoutCard.OptionsMultiRecordMode.StretchCardToViewWidth = True
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Any exception from the controller lookup gives String.Empty, so callers cannot tell a failed
    ''' lookup from a truly empty value.
    ''' </summary>
    Public Function GetValor(Campo As String) As String
        Dim Valor As String
        Try
            Valor = Controler.GetValor(LayoutCard, Campo)
        Catch
            Valor = String.Empty
        End Try
        Return Valor
    End Function
    Public Function GetValorIndice(Campo As String, Indice As Integer) As String
        Dim Valor As String
        Try
            Valor = Controler.GetValorIndice(LayoutCard, Campo, Indice)
        Catch
            Valor = String.Empty
        End Try
        Return Valor
    End Function
#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' With SemLayout every cell value is right-aligned. Otherwise only values that IsDate accepts
    ''' are moved to the right, and everything else keeps its default alignment.
    ''' </summary>
    Private Sub LayoutCard_RowCellDefaultAlignment(sender As Object, e As RowCellAlignmentEventArgs) Handles LayoutCard.RowCellDefaultAlignment
        Try
            If Config.SemLayout Then
                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
                Exit Sub
            End If

            If IsDate(e.CellValue) Then e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
        Catch
        End Try
    End Sub

    Private Sub LayoutCard_CustomFieldValueStyle(sender As Object, e As Events.LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle
        Dim CorEdicao As Color = New Color
        Dim Condicao As New Condicoes
        Dim oLayout As LayoutView

        Try
            oLayout = CType(sender, LayoutView)

            ' Every condition in ListaCondicao is checked, so when several match the same cell the
            ' last one wins. Only columns named lvborder (any case) whose FieldName equals the
            ' condition's Field take part.
            For Each Condicao In Config.ListaCondicao
                If e.Column.FieldName = Condicao.Field And LCase(e.Column.Name) = "lvborder" Then
                    ' The cell text and the condition's Valor are compared without regard to case.
                    ' A Nothing cell value makes ToString throw, and the outer Catch then ends the
                    ' loop for that cell.
                    If UCase(CType(sender, LayoutView).GetRowCellValue(e.RowHandle, e.Column).ToString()) = UCase(Condicao.Valor) Then
                        Try
                            ' The condition's color is parsed as an HTML color string, and if
                            ' parsing fails the card's own back color is used.
                            CorEdicao = ColorTranslator.FromHtml(Condicao.Cor)
                        Catch
                            CorEdicao = oLayout.Appearance.Card.GetBackColor
                        End Try

                        ' Back color, second back color and fore color are all set to the same
                        ' value, so the field draws as a solid block with its text hidden.
                        e.Appearance.BackColor = CorEdicao
                        e.Appearance.BackColor2 = CorEdicao
                        e.Appearance.ForeColor = CorEdicao
                        e.Appearance.Options.UseBackColor = True
                        e.Appearance.Options.UseFont = True
                        e.Appearance.Options.UseForeColor = True
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub LayoutCard_CustomCardStyle(sender As Object, e As Events.LayoutViewCardStyleEventArgs) Handles LayoutCard.CustomCardStyle
        Try
            Dim Regiao As Color
            ' When the card state, cast to Integer, equals 263 the whole card turns dark blue.
            ' Every other state resets the border and background to the view's card back color.
            If CInt(e.State) = 263 Then
                Regiao = System.Drawing.Color.DarkBlue
                e.Appearance.BorderColor = Regiao
                e.Appearance.BackColor = Regiao
                e.Appearance.BackColor2 = Regiao
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            Else
                Regiao = LayoutCard.Appearance.Card.GetBackColor
                e.Appearance.BorderColor = Regiao
                e.Appearance.BackColor = Regiao
                e.Appearance.BackColor2 = Regiao
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            End If
        Catch
        End Try
    End Sub

    Private Sub LayoutCard_CustomDrawCardFieldCaption(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles LayoutCard.CustomDrawCardFieldCaption
        If LCase(e.Column.Name) = "lvimagem" Then
            ' A DBNull StatusAprovacao_sap counts as 0. Status 1 draws the first image, 2 draws
            ' the second, and any other value draws nothing.
            Dim ValorStatus As Object = LayoutCard.GetRowCellValue(e.RowHandle, "StatusAprovacao_sap")
            Dim Status As Double = If(IsDBNull(ValorStatus), 0, Convert.ToDouble(ValorStatus))
            Dim Reta As New Point(e.Bounds.Location.X, e.Bounds.Location.Y)

            If Status = 1 Then e.Graphics.DrawImage(Me.imageCollection1.Images(0), Reta) 'Aprovado
            If Status = 2 Then e.Graphics.DrawImage(Me.imageCollection1.Images(1), Reta) 'Reprovado
            ' The caption is marked handled whether or not an image was drawn, so the default
            ' caption text never appears for lvimagem.
            e.Handled = True
        End If

        If e.Column.FieldName = "NumIdentificadorSolicitante" Then
            Dim ValorOrigem As Object = LayoutCard.GetRowCellValue(e.RowHandle, "Origem_sap")
            ' The caption text follows Origem_sap: 14 shows "Nr. contrato", 15 shows
            ' "Processo/Parcela:", and any other value, DBNull included, shows "Nr. cotação:".
            Select Case If(IsDBNull(ValorOrigem), 0, Convert.ToInt32(ValorOrigem))
                'Aprovação de contrato
                Case 14
                    e.Appearance.DrawString(e.Cache, "Nr. contrato", e.Bounds)
                Case 15
                    e.Appearance.DrawString(e.Cache, "Processo/Parcela:", e.Bounds)
                Case Else
                    e.Appearance.DrawString(e.Cache, "Nr. cotação:", e.Bounds)
            End Select
            e.Handled = True

        End If
    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground
        ' When the view has no cards, Config.MensagemCustom is drawn in bold, 5 pixels in from the
        ' top-left corner of the view area.
        Using font As New Font("MS Sans Serif", 8.0F, FontStyle.Bold)
        Dim rect As RectangleF = New RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)
        ' Imprime a mensagem.
        e.Graphics.DrawString(Config.MensagemCustom, font, System.Drawing.Brushes.Black, rect)
        End Using
    End Sub

    Private Sub LayoutCard_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText
        ' Only numeric values whose text has a comma after the first character are reformatted as
        ' two-decimal currency. Under a culture whose currency symbol is R$, 1234.5 becomes "R$
        ' 1.234,50" and then " 1.234,50" once the symbol is removed.
        If IsNumeric(e.Value) Then
            If e.Value.ToString.IndexOf(",") > 0 Then
                e.DisplayText = String.Format("{0:C2}", e.Value)
                e.DisplayText = e.DisplayText.Replace("R$", "")
            End If
        End If
    End Sub

#End Region
End Class
End Namespace
