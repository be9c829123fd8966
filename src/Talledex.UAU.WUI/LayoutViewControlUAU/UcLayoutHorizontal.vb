' A COM-visible WinForms user control that lets a VB6 host show a DevExpress layout view
' (LayoutCard inside GridControle). Configurar stores a ConfiguraLayoutViewer, lets
' LayoutViewController build the card fields, binds the data source as a DataTable and then hides
' label values. The LayoutCard event handlers later read the stored Config (ListaCondicao,
' MensagemCustom) to colour cells, draw status images, format numbers and paint the empty-view
' message. Clicks, double-clicks, field-value clicks and justification-button clicks are forwarded
' to the host as parameterless events or GetJustificativa. WndProc and ValidationHandler raise the
' Enter, Leave and validation events the host would otherwise miss.
Imports DevExpress.XtraGrid.Views.Layout.Events
Imports DevExpress.XtraGrid.Views.Base
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraLayout
Imports DevExpress.Utils


Namespace LayoutViewControlUAU
''' <summary>
''' The three GUID constants below give the class, its interface and its event interface their COM
''' identities.
''' </summary>
<ComClass(UcLayoutHorizontal.ClassId, UcLayoutHorizontal.InterfaceId, UcLayoutHorizontal.EventsId)> _
Public Class UcLayoutHorizontal

#Region "VB6 Interop Code"
    ''' <summary>
    ''' COM clients bind to these GUIDs, so changing any of them turns the control into a different
    ''' COM class.
    ''' </summary>
    Public Const ClassId As String = "a6722a5a-665d-4893-818e-32bb65c6e8a7"
    Public Const InterfaceId As String = "c2bc07b1-e1d3-46c4-be80-81a509a166c0"
    Public Const EventsId As String = "11a87d45-7ea9-43ed-8338-cbbdb3989bb9"

    ''' <summary>
    ''' Called during COM registration and unregistration; both delegate the registry work to
    ''' ComRegistration.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub
#End Region

#Region "Declaraçoes"
    ''' <summary>
    ''' Config is replaced by Configurar and read by the style, draw and display-text handlers;
    ''' Controler does the field setup and value lookups on LayoutCard.
    ''' </summary>
    Private Config As New ConfiguraLayoutViewer
    Private Controler As New LayoutViewController
#End Region


#Region "Evento Click"
    Event Click()
    Private Sub InteropUserControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub
#End Region


#Region "Evento DblClick"
    Event DblClick()
    Private Sub InteropUserControl_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DblClick()
    End Sub
#End Region


#Region "Evento LvFieldeValueClick"
    Event FieldValueClick()
    ''' <summary>
    ''' The DevExpress event arguments are dropped, so the host learns only that a field value was
    ''' clicked, not which one.
    ''' </summary>
    Private Sub InteropUserControl_FieldValueClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Layout.Events.FieldValueClickEventArgs) Handles LayoutCard.FieldValueClick
        RaiseEvent FieldValueClick()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Visible and Enabled only pass through to the base properties; declaring them here puts them
    ''' on this class's COM interface.
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Colours cross the COM boundary as Integer OLE colour values and are converted to and from
    ''' ForeColor and BackColor.
    ''' </summary>
    Public Property ForegroundColor() As Integer
        Get
            Return GetOleColorFromColor(Me.ForeColor)
        End Get
        Set(ByVal Value As Integer)
            Me.ForeColor = GetColorFromOleColor(Value)
        End Set
    End Property

    Public Property BackgroundColor() As Integer
        Get
            Return GetOleColorFromColor(Me.BackColor)
        End Get
        Set(ByVal Value As Integer)
            Me.BackColor = GetColorFromOleColor(Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Nothing and the setter always clears the base image; a non-null
    ''' value also shows a message box.
    ''' </summary>
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Image)
            If Not Value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    Private Sub UserControl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        HandleFocus(Me)
    End Sub


    ' Methods 
    Public Sub New()
        ' OnCreateControl is called directly, after InitializeComponent has created LayoutCard and
        ' GridControle.
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OnCreateControl()

    End Sub

#End Region

#Region "Eventos ValidationHandler e ControlAdded"
    <System.Security.Permissions.SecurityPermissionAttribute(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_PARENTNOTIFY carries the child's mouse message in WParam: &H201 and &H204 are left
        ' and right button down, so a click into a child while focus is outside the control raises
        ' Enter.
        If m.Msg = &H7 Then
            ' CAPTURE WM_SETFOCUS FOR .NET FRAMEWORK BUG 
            OnEnter(New EventArgs())
        ElseIf m.Msg = &H210 Then
            ' CAPTURE WM_PARENTNOTIFY
            If (m.WParam.ToInt32 = &H201 OrElse m.WParam.ToInt32 = &H204) AndAlso Not Me.ContainsFocus Then OnEnter(New EventArgs())
        ElseIf m.Msg = &H2 Then
            ' CAPTURE WM_DESTROY MESSAGE TO CALL DISPOSE
            If Not Me.IsDisposed AndAlso Not Me.Disposing Then Me.Dispose()
        End If
        ' The base handler runs for every message, including WM_DESTROY after Dispose has been
        ' called.
        Call MyBase.WndProc(m)
    End Sub

    ' Event Handlers 
    ' This event handler ensures that the top level UserControl will handle the 
    ' ValidationHandler for all its child controls. 
    Private Sub InteropUserControl_ControlAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        WireUpHandlers(e.Control, AddressOf Me.ValidationHandler)
    End Sub

    Friend Sub ValidationHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This method takes the place of the Leave/Validating/Validated events that 
        ' we lose by hosting System.Windows.Forms.Control-based control within another 
        ' control. 

        ' This hander manages firing these events correctly when the focus shifts 
        ' from one control to another within your UserControl. Also, in the event 
        ' that a contained control fires the Leave event when focus is really just 
        ' shifting to another control within your UserControl, this function suppresses 
        ' the event. 

        If Not Me.ContainsFocus Then

            ' Leave is raised only once focus has left the whole UserControl, not when it moves
            ' between its children.
            Me.OnLeave(e)

            If Me.CausesValidation Then

                Dim ev As New System.ComponentModel.CancelEventArgs
                Me.OnValidating(ev)

                ' When validation is cancelled but no child is active, control falls through to
                ' OnValidated.
                If ev.Cancel AndAlso Not Me.ActiveControl Is Nothing Then
                    ' Cancel the event and send the focus back to the last 
                    ' control to fail validation. 
                    Me.ActiveControl.Focus()
                Else
                    Me.OnValidated(e)
                End If
            End If
        End If
    End Sub
#End Region

#Region "Metodo Configurar"
    ''' <summary>
    ''' The order matters: fields are set up on LayoutCard before data is bound, and
    ''' SetLabelValueOcultar runs after binding using the grid's BackColor. Any exception is
    ''' rethrown unchanged to the host.
    ''' </summary>
    Public Sub Configurar(ByVal Config As ConfiguraLayoutViewer)
        Try
            Me.Config = Config
            Me.LayoutCard.Appearance.Reset()
            Me.LayoutCard.Appearance.Card.BackColor = SystemColors.Control
            Controler.SetFieldColunaLayoutViewHorizontal(Me.LayoutCard, Config)
            Me.GridControle.DataSource = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(Config.MyDataSource)
            Controler.SetLabelValueOcultar(Me.LayoutCard, Config, Me.GridControle.BackColor)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "LayoutCardHorizontal - Lista de métodos"
    Public Sub AlterarValorCardHorizontal(ByVal NomeField As String, ByVal Valor As String)
        Try
            Controler.AlterarValorCardHorizontal(Me.LayoutCard, NomeField, Valor)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every exception is swallowed here and in GetValorIndice, so an empty string cannot tell a
    ''' missing field from an empty value.
    ''' </summary>
    Public Function GetValor(ByVal Campo As String) As String
        Try
            Return Controler.GetValor(Me.LayoutCard, Campo)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function GetValorIndice(ByVal Campo As String, ByVal Indice As Integer) As String
        Try
            Return Controler.GetValorIndice(Me.LayoutCard, Campo, Indice)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
#End Region
#Region "Eventos Customizar Layout View"
    ''' <summary>
    ''' Only columns named "lvborder" (case-insensitive) whose FieldName matches a condition's Field
    ''' are styled. The cell text is compared to Valor without regard to case. Back, gradient and
    ''' fore colours all get the same colour, so the text blends into its background. When several
    ''' conditions match, the last one in ListaCondicao wins. For example, Cor "#FF0000" paints the
    ''' cell red, while an unparsable Cor falls back to the card's back colour.
    ''' </summary>
    Private Sub LayoutCard_CustomFieldValueStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Layout.Events.LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle
        Dim Linha As New Condicoes
        Dim aux_Cor As New Color
        Try
            For Each Linha In Config.ListaCondicao
                If e.Column.FieldName = Linha.Field And LCase(e.Column.Name) = "lvborder" Then
                    If UCase(DirectCast(sender, DevExpress.XtraGrid.Views.Layout.LayoutView).GetRowCellValue(e.RowHandle, e.Column).ToString) = UCase(Linha.Valor) Then
                        Try

                            aux_Cor = System.Drawing.ColorTranslator.FromHtml(Linha.Cor)
                        Catch ex As Exception
                            aux_Cor = DirectCast(sender, DevExpress.XtraGrid.Views.Layout.LayoutView).Appearance.Card.GetBackColor
                        End Try
                        e.Appearance.BackColor = aux_Cor
                        e.Appearance.BackColor2 = aux_Cor
                        e.Appearance.ForeColor = aux_Cor
                        e.Appearance.Options.UseBackColor = True
                        e.Appearance.Options.UseFont = True
                        e.Appearance.Options.UseForeColor = True
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub LayoutCard_RowCellDefaultAlignment(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellAlignmentEventArgs) Handles LayoutCard.RowCellDefaultAlignment
        Try
            ' The two checks are independent and culture-dependent: a value that is numeric or a
            ' date in the current culture is right-aligned.
            If IsNumeric(e.CellValue) Then e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
            If IsDate(e.CellValue) Then e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The card minimum size is 3 pixels smaller than the control in each direction while the grid
    ''' fills it; for example, a 200x100 control gives a 197x97 card minimum.
    ''' </summary>
    Private Sub UcLayoutHorizontal_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim Tamanho_Minimo As New Size
        Tamanho_Minimo.Height = Me.Height - 3
        Tamanho_Minimo.Width = Me.Width - 3
        Me.GridControle.Height = Me.Height
        Me.GridControle.Width = Me.Width
        Me.LayoutCard.CardMinSize = Tamanho_Minimo
    End Sub

    Private Sub LayoutCard_CustomDrawCardFieldCaption(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles LayoutCard.CustomDrawCardFieldCaption
        If LCase(e.Column.Name) = "lvimagem" Then
            Dim cellValue As Object = DirectCast(Me.LayoutCard, DevExpress.XtraGrid.Views.Base.ColumnView).GetRowCellValue(e.RowHandle, e.Column.FieldName)
            Dim myValue As Double = If(IsDBNull(cellValue), 0, System.Convert.ToDouble(cellValue))
            Dim locImagem As New Point(e.Bounds.Location.X, e.Bounds.Location.Y)
            If myValue = 1.0 Then
                e.Graphics.DrawImage(imageCollection1.Images(0), locImagem)
            End If
            If myValue = 2.0 Then
                e.Graphics.DrawImage(imageCollection1.Images(1), locImagem)
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground
        Try
            Using aux_font As New Font("MS Sans Serif", 8, FontStyle.Bold)
            ' The rectangle starts 5 pixels in from the left and top and is 5 pixels smaller in
            ' each direction, so its right and bottom edges stay on the view's edges.
            Dim aux_rectangulo As New RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)

            e.Graphics.DrawString(Config.MensagemCustom, aux_font, Brushes.Black, aux_rectangulo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub LayoutCard_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText
        Try
            ' Only numeric values whose current-culture text has a comma after the first character
            ' are reformatted as currency with the "R$" symbol removed. For example, under pt-BR,
            ' 1234.5 gives "1234,5", which becomes "R$ 1.234,50" and then 1.234,50 with the
            ' culture's spacing left in place. Under a culture that uses a dot as the decimal
            ' separator, the text has no comma, so it is left alone.
            If IsNumeric(e.Value) Then
                If e.Value.ToString.IndexOf(",") > 0 Then
                    e.DisplayText = String.Format("{0:C2}", e.Value)
                    e.DisplayText = e.DisplayText.Replace("R$", "")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Evento Click em Justificativa"

    ''' <summary>
    ''' Raised with the focused card's justification text when the repository button is clicked.
    ''' </summary>
    Public Event GetJustificativa(ByVal value As String)
    Private Sub RepositoryItemButtonEdit1_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit1.Click

        Dim ValorJust As String = String.Empty
        Try
            ' Reads the focused card's row of the bound DataTable. The DataSource must be a
            ' DataTable with a "Justificativa_sap" column, or the exception reaches the caller.
            ' An empty value raises no event.
            ValorJust = Me.LayoutCard.GetDataRow(Me.LayoutCard.FocusedRowHandle)("Justificativa_sap").ToString
            If ValorJust <> String.Empty Then
                RaiseEvent GetJustificativa(ValorJust)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

End Class
End Namespace
