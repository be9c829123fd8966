' Windows Forms user control exposed to COM that shows a bound data source as cards in a
' DevExpress LayoutView, LayoutCard, hosted in GridControle. The host calls Configurar with a
' ConfiguraLayoutViewer; it is kept in the Config field and read later by the card-style,
' alignment, empty-view and field-style handlers, so their output follows the last configuration
' applied. Field values are read and written by field name through a shared LayoutViewController,
' and the Move methods change the focused card. WndProc and ValidationHandler raise Enter, Leave
' and validation events themselves, and the grid events are re-raised as events with simple
' signatures.
Imports System
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views

<ComClass(UcResumoCampanha.ClassId, UcResumoCampanha.InterfaceId, UcResumoCampanha.EventsId)> _
  Partial Public Class UcResumoCampanha
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fixed COM identity passed to the ComClass attribute; changing any of these values gives the
    ''' control a different COM registration.
    ''' </summary>
    Public Const ClassId As String = "25FEA217-28FE-49B3-91E8-E273AC486F39"
    Public Const InterfaceId As String = "F1255E25-FC88-4931-B9D4-36D0C48271E1"
    Public Const EventsId As String = "C8E4E344-C477-4153-AA9C-36CE94E965CA"

#Region "Component COM registration helpers."
    <EditorBrowsable(EditorBrowsableState.Never), _
     ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), _
     ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub
#End Region

#Region "ClickEvents"
    ''' <summary>
    ''' Each grid or control event is redeclared with Shadows and re-raised with a parameterless
    ''' delegate, or an Integer key code for KeyDown, so a COM host can handle it without .NET event
    ''' argument types.
    ''' </summary>
    Public Delegate Sub ClickEventHandler()
    Public Shadows Event Click As ClickEventHandler
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Click()
    End Sub

    Public Delegate Sub DblClickEventHandler()
    Public Shadows Event DblClick As DblClickEventHandler

    Public Delegate Sub FieldValueClickEventHandler()
    Public Shadows Event FieldValueClick As FieldValueClickEventHandler
    Private Sub InteropUserControl_FieldValueClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Layout.Events.FieldValueClickEventArgs)
        RaiseEvent FieldValueClick()
    End Sub

    Public Delegate Sub CellValueChangedEventHandler()
    Public Shadows Event CellValueChanged As CellValueChangedEventHandler
    Private Sub InteropUserControl_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs)
        RaiseEvent CellValueChanged()
    End Sub

    Public Delegate Sub KeyDownEventHandler(ByVal KeyCode As Integer)
    Public Shadows Event KeyDown As KeyDownEventHandler
    Private Sub InteropUserControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        RaiseEvent KeyDown(e.KeyCode)
    End Sub


#End Region


    Public Delegate Sub DoubleClickEventHandler()
    Public Shadows Event DoubleClick As DoubleClickEventHandler

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent DoubleClick()
    End Sub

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

    ''' <summary>
    ''' Exposes ForeColor as an OLE color integer, converting in both directions through
    ''' ActiveXControlHelpers.
    ''' </summary>
    Public Shadows Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Shadows Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    ''' <summary>
    ''' Always reads as Nothing, and the setter always clears the base image; a non-empty value only
    ''' produces the informational message.
    ''' </summary>
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Drawing.Image)
            If Not (value Is Nothing) Then 'must be a better way to identify empty images
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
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
    ''' RowCount of the layout view, which counts the cards the view currently shows.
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

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

    ''' <summary>
    ''' OnCreateControl is called directly after InitializeComponent.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        OnCreateControl()
    End Sub

    <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            ' &H7 is WM_SETFOCUS, so Enter is raised whenever the control window takes focus.
            If m.Msg = &H7 Then
                Me.OnEnter(New EventArgs())
            ElseIf m.Msg = &H210 AndAlso (m.WParam.ToInt32 = &H201 OrElse m.WParam.ToInt32 = &H204) Then
                If Not (Me.ContainsFocus) Then Me.OnEnter(New EventArgs())
            ElseIf m.Msg = &H2 AndAlso Not IsDisposed AndAlso Not Disposing Then
                MyBase.Dispose()
            End If
            MyBase.WndProc(m)
        Catch ex As Exception
            ' ignore any exception raised if the base implementation throws an exception
        End Try
    End Sub

    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ControlEventArgs) Handles MyBase.ControlAdded
        ' Every child control added is wired to ValidationHandler, so focus leaving any child can
        ' end in Leave and validation for the whole control.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ''' <summary>
    ''' Does nothing while focus is still inside the control. Once it has left, raises Leave and, if
    ''' CausesValidation is set, Validating; a cancel puts focus back on the active child, otherwise
    ''' Validated follows.
    ''' </summary>
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
        Try
          If Me.ContainsFocus Then Exit Sub

          Me.OnLeave(e)
          If Me.CausesValidation Then
                Dim args As New CancelEventArgs
                Me.OnValidating(args)
                If args.Cancel AndAlso Not Me.ActiveControl Is Nothing Then
                    Me.ActiveControl.Focus()
                Else
                    Me.OnValidated(e)
                End If
            End If
        Catch ex As Exception
            ' ignore exceptions raised by base methods
        End Try
    End Sub

    ''' <summary>
    ''' Created up front so the event handlers can read Config before Configurar has run.
    ''' </summary>
    Dim Config As New LayoutViewControlUAU.ConfiguraLayoutViewer
    Dim Controler As New LayoutViewControlUAU.LayoutViewController
    Public Sub Configurar(ByVal Config As LayoutViewControlUAU.ConfiguraLayoutViewer)
        ' Any exception ends configuration. Steps that already ran stay applied, and the
        ' exception reaches the host.
        Try
            ' Stored first, because binding the data source below can already raise the style and
            ' alignment handlers that read this field.
            Me.Config = Config

            ' After the reset the card background is Control, and CustomCardStyle copies this
            ' colour to every card whose state value is not 263.
            LayoutCard.Appearance.Reset()
            LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control

            ' With SemLayout the columns are cleared and fields are set up after binding; without
            ' it fields are set up before binding. Moving these steps changes which columns the
            ' view has when the data arrives.
            If Config.SemLayout Then
                LayoutCard.Columns.Clear()
            End If

            If Not Config.SemLayout Then
                Controler.SetFieldColunaLayoutViewVertical(Me.LayoutCard, Config)
            End If
            Me.GridControle.DataSource = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(Config.MyDataSource)

            If Config.SemLayout Then
                Controler.SetFieldColunaLayoutViewVertical(Me.LayoutCard, Config)
            End If

            Controler.SetLabelValueOcultar(Me.LayoutCard, Config, GridControle.BackColor)

            LayoutCard.OptionsView.ShowCardCaption = Config.PainelHeader


            LayoutCard.OptionsView.ShowFilterPanelMode = Config.Filtro
            Controler.ConfigurarColunas(Config.Filtro, Config.Filtro, Me.LayoutCard)

            Me.LayoutCard.OptionsMultiRecordMode.StretchCardToViewHeight = True
            Me.LayoutCard.OptionsMultiRecordMode.StretchCardToViewWidth = True
            Me.BackgroundImageLayout = ImageLayout.None

        Catch ex As Exception
            '  pass exceptions raised by base methods to the host
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Any failure in the controller gives an empty string, so an empty result can mean a missing
    ''' field as well as an empty value.
    ''' </summary>
    Public Function GetValor(ByVal Campo As String) As String
        Try
            Return Controler.GetValor(LayoutCard, Campo)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetValor, errors are rethrown to the caller.
    ''' </summary>
    Public Sub SetValor(ByVal Campo As String, ByVal Valor As String)
        Try
            Controler.SetValor(LayoutCard, Campo, Valor)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the field value for the given index, with the same empty-string result on any error
    ''' as GetValor.
    ''' </summary>
    Public Function GetValorIndice(ByVal Campo As String, Indice As Integer) As String
        Try
            Return Controler.GetValorIndice(LayoutCard, Campo, Indice)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

#Region "Evento"
    Private Sub LayoutCard_CustomCardStyle(sender As Object, e As DevExpress.XtraGrid.Views.Layout.Events.LayoutViewCardStyleEventArgs) Handles LayoutCard.CustomCardStyle
        Try
            Dim background As Color
            ' A card whose state converts to 263 is painted dark blue on border and both back
            ' colours; every other card uses the card back colour from Configurar.
            If CInt(e.State) = 263 Then
                background = Color.DarkBlue
                e.Appearance.BorderColor = background
                e.Appearance.BackColor = background
                e.Appearance.BackColor2 = background
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            Else
                Dim GridBackColor = LayoutCard.Appearance.Card.GetBackColor()
                e.Appearance.BorderColor = GridBackColor
                e.Appearance.BackColor = GridBackColor
                e.Appearance.BackColor2 = GridBackColor
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground
        Using fnt As New Font("MS Sans Serif", 8, FontStyle.Bold)
        ' Text is inset 5 pixels at left and top, while width and height shrink by only 5, so for
        ' bounds (0,0,200,100) the box is (5,5,195,95) and still ends at the original right and
        ' bottom edges.
        Dim rect As New System.Drawing.RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)

        ' Drawn when the view has no cards, using the message from the current Config.
        e.Graphics.DrawString(Config.MensagemCustom, fnt, Brushes.Black, rect)
        End Using
    End Sub

    Private Sub LayoutCard_RowCellDefaultAlignment(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellAlignmentEventArgs) Handles LayoutCard.RowCellDefaultAlignment
        Try

            ' With SemLayout every cell is right-aligned; otherwise only values that IsDate
            ' accepts are, and other cells keep the default alignment.
            If Config.SemLayout Then
                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
            ElseIf IsDate(e.CellValue) Then
                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LayoutCard_CustomFieldValueStyle(sender As Object, e As DevExpress.XtraGrid.Views.Layout.Events.LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle
        Dim background As Color = New Color()
        Dim Condicao As New LayoutViewControlUAU.Condicoes

        Try
            Dim gridView As DevExpress.XtraGrid.Views.Layout.LayoutView = CType(sender, DevExpress.XtraGrid.Views.Layout.LayoutView)

            ' Only columns named lvborder, in any letter case, are styled. The cell value and
            ' Condicao.Valor are compared ignoring case, and when several conditions match, the
            ' last one's colour wins.
            For Each Condicao In Config.ListaCondicao


                If e.Column.FieldName = Condicao.Field And LCase(e.Column.Name) = "lvborder" _
                    AndAlso UCase(gridView.GetRowCellValue(e.RowHandle, e.Column).ToString) = UCase(Condicao.Valor) Then

                    Try
                        ' Cor is read as an HTML colour such as "#FF0000" or "Red"; if it cannot
                        ' be parsed, the card back colour is used instead.
                        background = System.Drawing.ColorTranslator.FromHtml(Condicao.Cor)
                    Catch ex As Exception
                        background = gridView.Appearance.Card.GetBackColor()
                    End Try

                    e.Appearance.BackColor = background
                    e.Appearance.BackColor2 = background
                    ' The fore colour matches the back colour, so the field shows as a solid block
                    ' with its text hidden.
                    e.Appearance.ForeColor = background
                    e.Appearance.Options.UseBackColor = True
                    e.Appearance.Options.UseFont = True
                    e.Appearance.Options.UseForeColor = True
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LayoutCard_CustomFilterDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText
        Try
            ' Applies only to numeric values whose text has a comma after the first character.
            ' They are formatted as currency with two decimals under the current culture, and any
            ' "R$" symbol is removed. Under pt-BR, 1234,5 becomes "R$ 1.234,50" and then "
            ' 1.234,50", keeping the space.
            If IsNumeric(e.Value) AndAlso e.Value.ToString.IndexOf(",") > 0 Then
                e.DisplayText = String.Format("{0:C2}", e.Value)
                e.DisplayText = e.DisplayText.Replace("R$", "")
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
