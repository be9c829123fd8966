Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports Talledex.UAU.WUI.LayoutViewControlUAU
Imports DevExpress.XtraLayout

<Global.Microsoft.VisualBasic.ComClass("64588B9E-FBDC-4A8D-BC25-1B77BFB64F20", "7238B180-4D17-4AE9-BC34-AEA887CB9190", "FE343E46-DF2E-4DCA-812E-A512E023D725")>
Partial Public Class UcRenegociacao
    Inherits UserControl

    ''' <summary>
    ''' These three GUIDs must stay identical to the ones in the ComClass attribute above, since
    ''' they identify the class, its interface and its event interface to COM.
    ''' </summary>
    Public Const ClassId As String = "64588B9E-FBDC-4A8D-BC25-1B77BFB64F20"
    Public Const InterfaceId As String = "7238B180-4D17-4AE9-BC34-AEA887CB9190"
    Public Const EventsId As String = "FE343E46-DF2E-4DCA-812E-A512E023D725"

    ''' <summary>
    ''' Starts as a default instance so the style and alignment handlers have something to read
    ''' before Configurar replaces it.
    ''' </summary>
    Private Config As New ConfiguraLayoutViewer
    Private Controler As New LayoutViewController

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.Runtime.InteropServices.ComRegisterFunction()>
    Private Shared Sub Register(ByVal t As Type)
        ' Called during COM registration of the assembly. The helper receives the concrete type
        ' being registered.
        ComRegistration.RegisterControl(t)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.Runtime.InteropServices.ComUnregisterFunction()>
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

#Region "Events"

    Public Event Click()

    Public Event DblClick()

    Private Sub InteropUserControl_Click(sender As Object, e As EventArgs) Handles LayoutCard.Click
        RaiseEvent Click()
    End Sub

    ''' <summary>
    ''' Sends the column's ColumnEditName and the row handle as text, so COM clients receive only
    ''' strings.
    ''' </summary>
    Public Event FieldValueClick(ByVal teste As String, ByVal row As String)

    Private Sub InteropUserControl_FieldValueClick(sender As Object, e As DevExpress.XtraGrid.Views.Layout.Events.FieldValueClickEventArgs) Handles LayoutCard.FieldValueClick
        RaiseEvent FieldValueClick(e.Column.ColumnEditName, e.RowHandle.ToString)

    End Sub

    Public Event CellValueChanged()

    Private Sub InteropUserControl_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles LayoutCard.CellValueChanged
        RaiseEvent CellValueChanged()
    End Sub

    Public Event KeyDown(ByVal KeyCode As Integer)

    Private Sub InteropUserControl_KeyDown(sender As Object, e As KeyEventArgs) Handles LayoutCard.KeyDown
        ' The Keys value is passed as its integer code for COM clients.
        RaiseEvent KeyDown(e.KeyCode)
    End Sub

    Public Event DoubleClick()

    Private Sub InteropUserControl_DoubleClick(sender As Object, e As EventArgs) Handles LayoutCard.DoubleClick
        RaiseEvent DoubleClick()
    End Sub
    Public Event EditarButtonClick()

    Private Sub InteropUserControl_EditarButtonClick(sender As Object, e As EventArgs) Handles btnEditar.Click
        RaiseEvent EditarButtonClick()
    End Sub

#End Region

#Region "Properties"
    Public Overloads Property Visible As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property

    Public Overloads Property Enabled As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Overloads Property ForegroundColor As Integer
        Get
            ' Converts between the .NET Color and the integer OLE color that COM hosts use, in
            ' both directions.
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Overloads Property BackgroundColor As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Overrides Property BackgroundImage As Image
        Get
            ' The getter always reports no image. The setter warns about any non-null value and
            ' keeps the base image cleared.
            Return Nothing
        End Get
        Set(ByVal value As System.Drawing.Image)
            If value IsNot Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

    Public Sub MoveFirst()
        Me.LayoutCard.MoveFirst()
    End Sub

    Public Sub MoveLast()
        Me.LayoutCard.MoveLast()
    End Sub

    Public Sub MoveNext()
        Me.LayoutCard.MoveNext()
    End Sub

    Public Function CardCount() As Integer
        ' Counts the rows visible in the view, not the rows in the underlying DataTable.
        Return Me.LayoutCard.RowCount
    End Function

    Public Function GetFocusedDataSourceRowIndex() As Integer
        Return Me.LayoutCard.GetFocusedDataSourceRowIndex
    End Function

    Public Function IsFirstRow() As Boolean
        Return Me.LayoutCard.IsFirstRow
    End Function

    Public Function IsLastRow() As Boolean
        Return Me.LayoutCard.IsLastRow
    End Function

#End Region

#Region "Interface Methods"
    Private Sub UserControl_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

#End Region

#Region "Pocedures"
    Public Sub New()
        InitializeComponent()
        ' Runs the create-control step right after the designer setup, so it is not left waiting
        ' for a handle from the host.
        Me.OnCreateControl()
    End Sub

    <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Any exception here, including one from the base WndProc, is dropped, so message
        ' processing continues.
        Try
            Select Case m.Msg
                Case &H7 'WM_SETFOCUS 
                    Me.OnEnter(New EventArgs())
                Case &H210 '(WM_PARENTNOTIFY)
                    ' Focus is only faked when a left or middle click lands on a child and focus
                    ' is not already inside the control.
                    If m.WParam.ToInt32() = 513 OrElse m.WParam.ToInt32() = 516 Then 'WM_LBUTTONDOWN '& WM_MBUTTONDOWN
                        If Me.ContainsFocus Then Exit Select
                        Me.OnEnter(New EventArgs())
                    End If
                Case &H2 'WM_DESTROY
                    ' Disposing when the native window is destroyed ties the managed object's
                    ' lifetime to the host's window. The guard stops a second dispose while one is
                    ' already running.
                    If Not Me.IsDisposed AndAlso Not Me.Disposing Then
                        Me.Dispose()
                    End If
            End Select
            MyBase.WndProc(m)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InteropUserControl_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        ' Every child added to the control gets ValidationHandler attached through the helper, so
        ' focus leaving any child can trigger validation.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ''' <summary>
    ''' Ignores the call while focus is still inside the control. Otherwise it raises Leave, then
    ''' runs Validating only when CausesValidation is set. A cancelled validation puts focus back on
    ''' ActiveControl, and Validated is raised only when nothing cancelled it.
    ''' </summary>
    Friend Sub ValidationHandler(sender As Object, e As EventArgs)
        Try
            If ContainsFocus Then
                Exit Sub
            End If
            OnLeave(e)
            If CausesValidation Then
                Dim cancelEventArgs As New System.ComponentModel.CancelEventArgs()
                OnValidating(cancelEventArgs)
                If cancelEventArgs.Cancel AndAlso ActiveControl IsNot Nothing Then
                    ActiveControl.Focus()
                Else
                    OnValidated(e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The parameter shadows the field, so Me.Config is needed to store it. The stored instance is
    ''' what the event handlers below read.
    ''' </summary>
    Public Sub Configurar(ByVal Config As ConfiguraLayoutViewer)
        Try
            Me.Config = Config
            LayoutCard.Appearance.Reset()
            LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
            ' With SemLayout, the columns are emptied and the field setup waits until after the
            ' data is bound. Without it, the setup runs on the existing columns before binding.
            ' Changing this order changes which columns the controller sees.
            If Config.SemLayout Then LayoutCard.Columns.Clear()
            If Not Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(Me.LayoutCard, Config)
            GridControle.DataSource = UAU.Comp.MetodosGerais.RetornaDataTable(Config.MyDataSource)
            If Config.SemLayout Then Controler.SetFieldColunaLayoutViewVertical(Me.LayoutCard, Config)
            ' The grid's back color is passed along, and the controller's hiding work is based on
            ' that color.
            Controler.SetLabelValueOcultar(Me.LayoutCard, Config, Me.GridControle.BackColor)
            LayoutCard.OptionsView.ShowCardCaption = Config.PainelHeader
            LayoutCard.OptionsView.ShowFilterPanelMode = Config.Filtro
            LayoutCard.OptionsMultiRecordMode.StretchCardToViewHeight = True
            LayoutCard.OptionsMultiRecordMode.StretchCardToViewWidth = True

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Funções"

    ''' <summary>
    ''' Função que retorna um valor de um layout no campo
    ''' </summary>
    Public Function GetValor(ByVal Campo As String) As String
        Try
            Return Controler.GetValor(Me.LayoutCard, Campo)
        Catch ex As Exception
            ' A failed lookup comes back as an empty string rather than an error. SetValor, by
            ' contrast, lets exceptions reach the caller.
            Return String.Empty
        End Try

    End Function

    Public Sub SetValor(ByVal Campo As String, ByVal Valor As String)
        Try
            Controler.SetValor(Me.LayoutCard, Campo, Valor)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Função que retorna um valor de um layout no campo pelo indice passado por parametro
    ''' </summary>
    Public Function GetValorIndice(ByVal Campo As String, ByVal Indice As Integer) As String
        Try
            Return Controler.GetValorIndice(Me.LayoutCard, Campo, Indice)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Função que muda o valor das parcelas dos cards da renegociação
    ''' </summary>
    Public Sub MudaValorDoCard(ByVal controle As String, _
    ByVal tipoCard As String, ByVal controleEditar As String, ByVal valorTotalCard As Double)
        Try
            Dim linhaAtual As System.Data.DataRow
            Dim linha As Integer

            ' Focus starts on the first card and is moved once per row, so after the loop it rests
            ' past the last card, not where the user left it.
            Me.LayoutCard.MoveFirst()
            For linha = 0 To Me.LayoutCard.RowCount - 1
                ' Each pass works on the focused card and then moves focus forward, starting from
                ' the first card.
                linhaAtual = Me.LayoutCard.GetFocusedDataRow()

                If linhaAtual(controle) = tipoCard Then
                    ' Each matching card gets the total split evenly over its own installment
                    ' count. For example, valorTotalCard 1200 on a card with QuantidadeParcela 4
                    ' writes 300 into controleEditar. A card whose controle value differs from
                    ' tipoCard is left unchanged.
                    Dim valor As Double = valorTotalCard / linhaAtual("QuantidadeParcela")
                    linhaAtual(controleEditar) = valor
                End If
                Me.LayoutCard.MoveNext()
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub SelecionarCard(ByVal indice As Integer)
        Try
            ' The index is handed to the view's SelectRow as it is.
            Me.LayoutCard.SelectRow(indice)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "LayoutView"
    Private Sub LayoutCard_RowCellDefaultAlignment(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellAlignmentEventArgs) _
    Handles LayoutCard.RowCellDefaultAlignment
        Try
            ' With SemLayout every cell is right-aligned. Otherwise only values that IsDate
            ' accepts are, and the rest keep the view's default alignment.
            If Config.SemLayout Then
                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
            ElseIf IsDate(e.CellValue) Then
                e.HorzAlignment = DevExpress.Utils.HorzAlignment.Far
            End If
        Catch
            'tratamento de erro
        End Try

    End Sub

    Private Sub LayoutCard_CustomFieldValueStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Layout.Events.LayoutViewFieldValueStyleEventArgs) Handles LayoutCard.CustomFieldValueStyle
        Dim corCard As Color = Nothing
        Dim condicao As New Condicoes

        Try

            Dim gridView As DevExpress.XtraGrid.Views.Layout.LayoutView = CType(sender, DevExpress.XtraGrid.Views.Layout.LayoutView)

            For Each condicao In Config.ListaCondicao
                ' Only columns whose Name is "border" in any letter case, and whose FieldName
                ' matches the condition's Field, take part in coloring.
                If e.Column.FieldName = condicao.Field And LCase(e.Column.Name) = "border" Then

                    ' The cell text and the condition value are compared without regard to case.
                    ' When several conditions match, the last one applied wins.
                    If UCase(CType(sender, DevExpress.XtraGrid.Views.Layout.LayoutView).GetRowCellValue(e.RowHandle, e.Column).ToString()) = UCase(condicao.Valor) Then
                        Try
                            ' An unparsable HTML color falls back to the card's current back color
                            ' instead of aborting the style.
                            corCard = ColorTranslator.FromHtml(condicao.Cor)
                        Catch ex As Exception
                            corCard = gridView.Appearance.Card.GetBackColor()
                        End Try
                        e.Appearance.BackColor = corCard
                        e.Appearance.BackColor2 = corCard
                        ' Fore color is set equal to back color, so the field's text takes the
                        ' same color as its fill.
                        e.Appearance.ForeColor = corCard
                        e.Appearance.Options.UseBackColor = True
                        e.Appearance.Options.UseFont = True
                        e.Appearance.Options.UseForeColor = True

                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LayoutCard_CustomCardStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Layout.Events.LayoutViewCardStyleEventArgs) Handles LayoutCard.CustomCardStyle
        Try
            Dim cor As Color
            ' A card whose State equals this fixed value is painted solid dark blue. Every other
            ' card is repainted with the view's card back color, so leftover highlight colors are
            ' reset.
            If e.State = 263 Then
                'foca no card
                cor = Color.DarkBlue
                e.Appearance.BorderColor = cor
                e.Appearance.BackColor = cor
                e.Appearance.BackColor2 = cor
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            Else
                'não focado
                cor = Me.LayoutCard.Appearance.Card.GetBackColor()
                e.Appearance.BorderColor = cor
                e.Appearance.BackColor = cor
                e.Appearance.BackColor2 = cor
                e.Appearance.Options.UseBorderColor = True
                e.Appearance.Options.UseBackColor = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LayoutCard_CustomDrawEmptyForeground(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomDrawEventArgs) Handles LayoutCard.CustomDrawEmptyForeground
        Using Fonte As Font = New Font("MS Sans Serif", 8, FontStyle.Bold)
        ' The text box is inset 5 pixels at the top left, but its right and bottom edges stay on
        ' the original bounds. For example, bounds (0,0,200,100) give (5,5,195,95), which still
        ' ends at x = 200.
        Dim Area As RectangleF = New RectangleF(e.Bounds.Left + 5, e.Bounds.Top + 5, e.Bounds.Width - 5, e.Bounds.Height - 5)
        ' Shows Config.MensagemCustom when the view has no cards. Before Configurar runs, this is
        ' the default config's message.
        e.Graphics.DrawString(Me.Config.MensagemCustom, Fonte, Brushes.Black, Area)
        End Using
    End Sub

    Private Sub LayoutCard_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles LayoutCard.CustomColumnDisplayText
        ' Only numeric values whose text has a comma after the first character are reformatted.
        ' Values without a comma keep the view's default text.
        If IsNumeric(e.Value) Then
            If e.Value.ToString.IndexOf(",") > 0 Then
                ' Formats with the current culture's currency pattern at two decimals, then
                ' removes "R$", leaving just the number and any spacing the pattern adds.
                e.DisplayText = String.Format("{0:C2}", e.Value)
                e.DisplayText = e.DisplayText.Replace("R$", "")
            End If
        End If

    End Sub
#End Region

End Class
