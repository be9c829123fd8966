' A user control exposed to COM through ComClass that shows a DevExpress layout view of cards,
' built and coloured from a ConfiguraLayoutViewer. COM registration is handed to ComRegistration,
' and focus and validation are bridged by ActiveXControlHelpers and a custom WndProc. Configurar
' must run before the grid has data: it stores the configuration, has the LayoutViewController
' build the fields, and binds Config.MyDataSource. After that, the draw and style handlers read
' Config and the pressed-button state set by SetBtnClick, and treat row handles 0 and 3
' differently from the other rows.
Imports System.Runtime.InteropServices
Imports DevExpress.XtraGrid.Views.Layout.Events
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout.Utils
Imports System.Drawing
Imports DevExpress.XtraLayout
Imports DevExpress.XtraGrid.Columns
Imports Talledex.UAU.Comp
Imports System.ComponentModel
Imports System.Security.Permissions
Imports Talledex.UAU.WUI.LayoutViewControlUAU.LayoutViewController
Imports Talledex.UAU.WUI.LayoutViewControlUAU
Imports DevExpress.XtraGrid.Views.Layout
<ComClass(UcSaldos.ClassId, UcSaldos.InterfaceId, UcSaldos.EventsId)>
Public Class UcSaldos

    ''' <summary>
    ''' These three GUIDs fix the COM identity of the class, its interface and its event interface,
    ''' so changing any of them gives COM clients a different type.
    ''' </summary>
    Public Const ClassId As String = "52487B4D-1369-433A-8936-AEFE434580A0"

    Public Const InterfaceId As String = "5008EF6D-CFBD-431D-8EBB-2F8B579CF779"

    Public Const EventsId As String = "9AD06CB6-7752-4B9C-9012-C45B02FF246B"

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ' Runs when the assembly is registered for COM, and passes the control type to
        ' ComRegistration.
        ComRegistration.RegisterControl(t)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

#Region " Event wiring "

    Public Event Click()

    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Public Event DblClick()

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DblClick()
    End Sub

    Public Event FieldValueClick(ByVal campo As String, row As Integer)

    ''' <summary>
    ''' Forwards the column's ColumnEditName, not its FieldName, with the row handle; these are the
    ''' same two values SetBtnClick and the button drawing compare against.
    ''' </summary>
    Private Sub InteropUserControl_FieldValueClick(sender As Object, e As FieldValueClickEventArgs) Handles LayoutCard.FieldValueClick
        RaiseEvent FieldValueClick(e.Column.ColumnEditName, e.RowHandle)
    End Sub
    ''' <summary>
    ''' Declaring Visible here puts it among the members ComClass exposes, and it only passes
    ''' through to the base control; Enabled below works the same way.
    ''' </summary>
    Public Property Visible As Boolean
        Set(value As Boolean)
            MyBase.Visible = value
        End Set
        Get
            Return MyBase.Visible
        End Get
    End Property
    Public Property Enabled As Boolean
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
        Get
            Return MyBase.Enabled
        End Get
    End Property

    ''' <summary>
    ''' COM hosts pass colours as OLE colour integers, so both accessors convert through
    ''' ActiveXControlHelpers in each direction.
    ''' </summary>
    Public Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property


    Public Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Nothing and the setter always clears the base image; a non-Nothing
    ''' value also shows an information box.
    ''' </summary>
    Public Overrides Property BackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(value As Image)
            If Not value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

#End Region

    ''' <summary>
    ''' OnCreateControl is raised directly after InitializeComponent, before any host sets
    ''' properties.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.OnCreateControl()
    End Sub


#Region " Redirection Properties, Methods and Events "


    <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)


        ' Message 7 raises Enter. Message 528 raises Enter only when WParam is 513 or 516 and
        ' focus is not already inside the control. Message 2 disposes the control once. The base
        ' WndProc still runs for every message, including after Dispose.
        If (m.Msg = 7) Then


            Me.OnEnter(New EventArgs)


        ElseIf (m.Msg = 528) Then


            If (m.WParam.ToInt32 = 513 OrElse m.WParam.ToInt32 = 516) Then


                If Not Me.ContainsFocus Then

                    Me.OnEnter(New EventArgs)
                End If
            End If


        ElseIf (m.Msg = 2) Then


            If Not Me.IsDisposed AndAlso Not Me.Disposing Then
                Me.Dispose()


            End If
        End If


        MyBase.WndProc(m)


    End Sub


    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Every child added is wired to ValidationHandler, so the child control losing focus
        ' drives this control's Leave and validation events.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf Me.ValidationHandler)
    End Sub

    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This acts only when focus has left the whole control, not just moved between children. A
        ' cancelled Validating sends focus back to the active child. If the Validating is not
        ' cancelled, or there is no active child, Validated is raised.
        If Not Me.ContainsFocus Then
            Me.OnLeave(e)

            If Me.CausesValidation Then
                Dim ev As New CancelEventArgs
                Me.OnValidating(ev)
                If ev.Cancel AndAlso Not Me.ActiveControl Is Nothing Then
                    Me.ActiveControl.Focus()
                Else
                    Me.OnValidated(e)
                End If
            End If


        End If
    End Sub


#End Region

    ''' <summary>
    ''' This starts as a new default instance so the draw handlers have an object to read before
    ''' Configurar replaces it.
    ''' </summary>
    Private Config As New LayoutViewControlUAU.ConfiguraLayoutViewer
    Private Controler As New LayoutViewControlUAU.LayoutViewController
    Public Sub Configurar(Config As LayoutViewControlUAU.ConfiguraLayoutViewer)


        ' Appearance is reset before the controller builds the fields from Config. Label hiding
        ' runs only after binding and uses the grid's back colour. Any exception is rethrown
        ' unchanged.
        Try

            Me.Config = Config
            LayoutCard.Appearance.Reset()
            LayoutCard.Appearance.Card.BackColor = SystemColors.Control
            LayoutCard.Appearance.ViewBackground.BackColor = SystemColors.ButtonFace
            Controler.SetFieldColunaLayoutViewHorizontal(LayoutCard, Config)

            Me.GridControle.DataSource = MetodosGerais.RetornaDataTable(Config.MyDataSource)
            Controler.SetLabelValueOcultar(LayoutCard, Config, Me.GridControle.BackColor)

        Catch ex As Exception

            Throw
        End Try
    End Sub

#Region "Alterar Botão pelo Framework"

    Private btnClickName As String
    Private btnClickRow As Integer
    ''' <summary>
    ''' Marks a button cell as pressed by its ColumnEditName and row handle; the new image appears
    ''' only when that cell is next painted.
    ''' </summary>
    Public Sub SetBtnClick(ByVal columnName As String, rowIndex As Integer)
        btnClickName = columnName
        btnClickRow = rowIndex
    End Sub

    Public Sub ReleaseBtnClick()
        ' An empty name with row -1 is the "nothing pressed" state compared against in
        ' CustomDrawCardFieldValue.
        btnClickName = ""
        btnClickRow = -1
    End Sub

#End Region

#Region "Propriedades do Layout"


    Private Sub LayoutCard_CustomFieldValueStyle(ByVal sender As Object, ByVal e As LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle

        Dim backcolor As Color

        Dim Condicao As New Condicoes

        Try
            ' Because And binds tighter than Or, the RowHandle <> 0 test applies only to
            ' lvborderposdata; lvborderatedata matches on any row. Both sides are always
            ' evaluated.
            For Each Condicao In Config.ListaCondicao

                If e.Column.FieldName = Condicao.Field And (LCase(e.Column.Name) = "lvborderatedata" Or LCase(e.Column.Name) = "lvborderposdata" And e.RowHandle <> 0) Then

                    ' The comparison ignores case. For example, a condition with Valor "ok" and
                    ' Cor "#FF0000" turns a cell holding "OK" red.
                    If UCase(CType(sender, LayoutView).GetRowCellValue(e.RowHandle, e.Column).ToString) = UCase(Condicao.Valor) Then

                        Try
                            backcolor = System.Drawing.ColorTranslator.FromHtml(Condicao.Cor)
                        Catch ex As Exception
                            ' An unparsable Cor falls back to the card's own back colour.
                            backcolor = sender.Appearance.Card.GetBackColor
                        End Try

                        e.Appearance.BackColor = backcolor
                        e.Appearance.BackColor2 = backcolor

                        ' The fore colour equals the back colour, so the text is hidden and only a
                        ' coloured block shows.
                        e.Appearance.ForeColor = backcolor

                        e.Appearance.Options.UseBackColor = True
                        e.Appearance.Options.UseFont = True
                        e.Appearance.Options.UseForeColor = True
                    End If

                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub LayoutCard_RowCellDefaultAlignment(ByVal sender As Object, ByVal e As RowCellAlignmentEventArgs) Handles LayoutCard.RowCellDefaultAlignment
        Try

            ' Numeric cell values are right-aligned; errors are ignored and leave the default
            ' alignment.
            If IsNumeric(e.CellValue) Then

                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LayoutCard_CustomDrawCardFieldCaption(sender As Object, e As RowCellCustomDrawEventArgs) Handles LayoutCard.CustomDrawCardFieldCaption

        Try
            ' Captions are blanked on row 0 for every column but the three named ones, matched
            ' case-sensitively. They are also blanked on row 3 for the two button columns, matched
            ' in lower case.
            If (e.RowHandle = 0 And (e.Column.Name <> "lvTitulo" And e.Column.Name <> "lvSaldoAteData" And e.Column.Name <> "lvBorderAteData")) _
            Or (e.RowHandle = 3 And (LCase(e.Column.Name) = "lvbtnsaldoatedata" Or LCase(e.Column.Name) = "lvbtnsaldoaposdata")) Then
                e.DisplayText = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(ByVal sender As Object, ByVal e As CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground
        ' The font is created and disposed on every paint of the empty view. Config.MensagemCustom
        ' is drawn inset 5 pixels from the top-left.
        Using Font = New Font("MS Sans Serif", 8, FontStyle.Bold)

        Dim bounds = New RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)
        e.Graphics.DrawString(Config.MensagemCustom, Font, Brushes.Black, bounds)
        End Using

    End Sub

    Private Sub LayoutCard_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText

        If IsNumeric(e.Value) Then

            ' Only numeric values whose text has a comma after the first character are
            ' reformatted. For example, 1234,5 under a culture whose currency is R$ becomes "R$
            ' 1.234,50" and then " 1.234,50", keeping the space. Values with no comma in their
            ' text keep their default display.
            If e.Value.ToString.IndexOf(",") > 0 Then

                e.DisplayText = String.Format("{0:C2}", e.Value)

                e.DisplayText = e.DisplayText.Replace("R$", "")
            End If

        End If


    End Sub

    Private Sub LayoutCard_CustomDrawCardFieldValue(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles LayoutCard.CustomDrawCardFieldValue


        ' Button columns on rows other than 0 and 3 are drawn as an image. Image 1 is used for the
        ' cell recorded by SetBtnClick and image 0 for every other cell. Handled suppresses the
        ' default drawing.
        If (e.RowHandle <> 0 And e.RowHandle <> 3) And (LCase(e.Column.Name) = "lvbtnsaldoatedata" Or LCase(e.Column.Name) = "lvbtnsaldoaposdata") Then

            Dim img As Image

            If (btnClickName = e.Column.ColumnEditName And btnClickRow = e.RowHandle) Then

                img = Me.imageCollection1.Images(1)

            Else

                img = Me.imageCollection1.Images(0)

            End If


            e.Graphics.DrawImage(img, New Point(e.Bounds.Location.X, e.Bounds.Location.Y))

            e.Handled = True
        Else

            ' Repeats the caption-blanking rule from CustomDrawCardFieldCaption for the values of
            ' those same cells.
            If (e.RowHandle = 0 And (e.Column.Name <> "lvTitulo" And e.Column.Name <> "lvSaldoAteData" And e.Column.Name <> "lvBorderAteData")) _
            Or (e.RowHandle = 3 And (LCase(e.Column.Name) = "lvbtnsaldoatedata" Or LCase(e.Column.Name) = "lvbtnsaldoaposdata")) Then
                e.DisplayText = ""
            End If


        End If
    End Sub

#End Region

End Class
