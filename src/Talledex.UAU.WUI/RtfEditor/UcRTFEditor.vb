' Wraps a DevExpress RichEditControl in a WinForms UserControl that is hosted as an ActiveX
' control, and exposes its editing, loading, saving, printing and PDF export as simple members.
' Callers usually fill the editor first, through a file, a plain string, or the RTF, text or HTML
' properties. They then append pieces at the end of the document, such as other RTF documents,
' plain text or a signature table. They can also rebuild the header and footer of the first
' section before saving, printing or exporting. Editor and mouse events come back out as
' parameterless events. WndProc, LostFocus and ValidationHandler raise Enter, Leave and Validating
' themselves so that focus and validation still work inside the ActiveX container.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit
Imports DevExpress.Office.Utils
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.Utils.Commands
Imports DevExpress.XtraBars

Namespace RtfEditor

    Partial Public Class UcRTFEditor
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below can bind to ContentChanged and
        ''' ModifiedChanged, which are forwarded as this control's own events.
        ''' </summary>
        Friend WithEvents RTFControl As DevExpress.XtraRichEdit.RichEditControl

        ''' <summary>
        ''' These events carry no arguments, so listeners get no sender or event data and must query
        ''' the control afterwards.
        ''' </summary>
        Public Event DblClick As DblClickEventHandler
        Public Event ModifiedChanged As ModifiedChangedEventHandler
        Public Event Change As ChangeEventHandler

        Private Sub InteropUserControl_Click(sender As System.Object, e As System.EventArgs) Handles MyBase.Click
            RaiseEvent Click()
        End Sub

        Private Sub InteropUserControl_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Me.DoubleClick
            RaiseEvent DblClick()
        End Sub

        ''' <summary>
        ''' Change is raised only while the editor's Modified flag is set, so content changes made
        ''' while Modified is false are not forwarded.
        ''' </summary>
        Private Sub RTFControl_ContentChanged(sender As Object, e As EventArgs) Handles RTFControl.ContentChanged

            If Modified() Then RaiseEvent Change()

        End Sub
        ''' <summary>
        ''' Forwarded each time the editor's Modified flag flips, in either direction.
        ''' </summary>
        Private Sub RTFControl_ModifiedChanged(sender As Object, e As EventArgs) Handles RTFControl.ModifiedChanged

            RaiseEvent ModifiedChanged()

        End Sub

        ''' <summary>
        ''' Passes straight through to the base control's value and keeps no state of its own.
        ''' </summary>
        Property Visible() As Boolean
            Get
                Return MyBase.Visible
            End Get
            Set(ByVal value As Boolean)
                MyBase.Visible = value
            End Set
        End Property

        Property Enabled() As Boolean
            Get
                Return MyBase.Enabled
            End Get
            Set(ByVal value As Boolean)
                MyBase.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Exposed as an Integer colour value, and the helper calls convert between that integer
        ''' and the base ForeColor on each get and set.
        ''' </summary>
        Property ForegroundColor() As Integer
            Get
                Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
            End Get
            Set(ByVal value As Integer)
                MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
            End Set
        End Property

        ''' <summary>
        ''' Same integer round trip as ForegroundColor, applied to the base BackColor.
        ''' </summary>
        Property BackgroundColor() As Integer
            Get
                Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
            End Get
            Set(ByVal value As Integer)
                MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
            End Set
        End Property
        ' Overrides are not visible in the interop layer so we must hide and re-expose them.
        Overrides Property BackgroundImage() As System.Drawing.Image
            Get
                ' The getter always reports no image, whatever was assigned.
                Return Nothing
            End Get
            Set(ByVal value As System.Drawing.Image)
                If (Not (value Is Nothing)) Then
                    MsgBox("Setting the background image of an Interop UserControl is not supported," +
                           " please use a PictureBox instead.", _
                           MsgBoxStyle.Information)
                End If
                ' The base image is cleared on every set, so even a non-null value is dropped
                ' after the message is shown.
                MyBase.BackgroundImage = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Maps directly onto the inner editor's ReadOnly, not onto this UserControl, so the
        ''' container can still take focus while editing is blocked.
        ''' </summary>
        Property DocReadOnly() As Boolean
            Get
                Return RTFControl.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                RTFControl.ReadOnly = value
            End Set
        End Property

        ' Public overloads are not visible in the interop layer so we must re-expose them.
        Overrides Sub Refresh()
            MyBase.Refresh()
        End Sub

        ' Handles the user control losing focus after being clicked or tabbed into, calls to the ActiveX-only 
        ' function HandleFocus, which moves the focus to a control if one of its parent controls has a TabIndex
        ' of -1. In VB6 controls automatically move the focus to the parent but with .NET native controls are
        ' disabled and skipped in the tab order if one of its parent controls has a TabIndex of -1.
        Private Sub UserControl_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
            ActiveXControlHelpers.HandleFocus(Me)
        End Sub

        Public Sub New()
            ' This is the Native Constructor.
            InitializeComponent()
            ' You MUST immediately follow InitializeComponent() with OnCreateControl().
            OnCreateControl()
        End Sub

        <System.Security.Permissions.SecurityPermissionAttribute( _
            System.Security.Permissions.SecurityAction.LinkDemand, _
            Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' These are the standard Win32 message numbers for focus, parent notification, window
            ' destruction and left or right button down.
            Const WM_SETFOCUS As Integer = &H7
            Const WM_PARENTNOTIFY As Integer = &H210
            Const WM_DESTROY As Integer = &H2
            Const WM_LBUTTONDOWN As Integer = &H201
            Const WM_RBUTTONDOWN As Integer = &H204

            ' Enter is raised by hand when the window receives focus, because the host may not
            ' raise it on its own.
            If (m.Msg = WM_SETFOCUS) Then
                OnEnter(New EventArgs())
            ElseIf (m.Msg = WM_PARENTNOTIFY) AndAlso _
                   (m.WParam.ToInt32 = WM_LBUTTONDOWN OrElse m.WParam.ToInt32 = WM_RBUTTONDOWN) Then
                ' A click on a child control arrives as WM_PARENTNOTIFY, and Enter is raised only
                ' if focus is not already inside this control, so it does not fire twice.
                If (Not Me.ContainsFocus) Then
                    OnEnter(New EventArgs())
                End If
            ElseIf (m.Msg = WM_DESTROY) AndAlso Not Me.IsDisposed AndAlso Not Me.Disposing Then
                Me.Dispose()

                GC.Collect()
            End If

            ' The base handler still runs for every message, including the ones handled above.
            MyBase.WndProc(m)
        End Sub


        Private Sub InteropUserControl_ControlAdded(ByVal sender As System.Object, _
                ByVal e As System.Windows.Forms.ControlEventArgs) _
                Handles Me.ControlAdded
            ' Since the UserControl base class handles validation events differently 
            ' than VB6 did, there are certain scenarios in which the VB6-style focus
            ' management will not work properly.  To ensure proper management in the
            ' ActiveX container, handle the Enter and Leave events on the child 
            ' control being added and fire the Validate events.
            ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
        End Sub

        ''' <summary>
        ''' Runs when a child control raises Enter or Leave. It only acts once focus has left this
        ''' control entirely. It then raises Leave and, if CausesValidation is on, Validating. If
        ''' Validating is cancelled and a child is active, focus goes back to that child and
        ''' Validated is skipped.
        ''' </summary>
        Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
            If (Not Me.ContainsFocus) Then
                Me.OnLeave(e)
                If (Me.CausesValidation) Then
                    Dim cev As System.ComponentModel.CancelEventArgs
                    cev = New System.ComponentModel.CancelEventArgs
                    Me.OnValidating(cev)
                    If (cev.Cancel AndAlso Not (Me.ActiveControl Is Nothing)) Then
                        Me.ActiveControl.Focus()
                        Return
                    End If
                    Me.OnValidated(e)
                End If
            End If
        End Sub

        Public Sub SalvarArquivoDOC(ByVal Caminho As String)
            Try
                Dim parts() As String

                ' The format comes only from the text after the last dot. For example,
                ' "contrato.final.docx" gives "DOCX", which is saved as OpenXml, and the match
                ' ignores case because of UCase.
                parts = Split(Caminho, ".")

                ' A path whose extension matches none of the cases, or that has no dot at all,
                ' saves nothing and raises no error.
                Select Case UCase(parts(UBound(parts)))
                    Case "DOC"
                        SalvarArquivo(Caminho, DevExpress.XtraRichEdit.DocumentFormat.Doc)
                    Case "DOCX"
                        SalvarArquivo(Caminho, DevExpress.XtraRichEdit.DocumentFormat.OpenXml)
                    Case "RTF"
                        SalvarArquivo(Caminho, DevExpress.XtraRichEdit.DocumentFormat.Rtf)
                End Select

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub CarregarDocumento(ByVal Caminho As String)
            Try
                ' The format is left for the editor to detect from the file itself.
                RTFControl.LoadDocument(Caminho)
            Catch ex As Exception
                ' Any load failure is turned into a validation exception whose message is a fixed
                ' prefix, a line break and the original message. Only this text is passed on, not
                ' the original exception.
                Throw New ExceptionValidacaoUAU("Não foi possível carregar o documento: " & vbNewLine & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The fixed dispatch id keeps this method's COM identity stable for late-bound callers.
        ''' </summary>
        <DispId(1)>
        Public Sub SalvarArquivo(ByVal Caminho As String, ByVal Formato As DevExpress.XtraRichEdit.DocumentFormat)
            Try
                RTFControl.SaveDocument(Caminho, Formato)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub CarregarStringComoDocumento(ByVal TExto As String)
            ' The text is encoded as UTF-8 with a byte order mark, so accented letters survive.
            ' The text is loaded as plain text, so any RTF markup shows up literally.
            Dim byteArray = System.Text.Encoding.UTF8.GetBytes(ChrW(&HFEFF) & TExto)
            ' The stream wraps the whole byte array from position zero, so the load reads the text
            ' from its start, BOM included.
            Dim stream = New System.IO.MemoryStream(byteArray)
            Me.RTFControl.LoadDocument(stream, DevExpress.XtraRichEdit.DocumentFormat.PlainText)
        End Sub

        Property RTFText() As String
            Get
                Return RTFControl.RtfText
            End Get
            Set(ByVal valor As String)
                ' The existing content is cleared before the new RTF is assigned.
                RTFControl.ResetText()
                RTFControl.RtfText = valor
            End Set
        End Property


        Property Texto() As String
            Get
                Return RTFControl.Text
            End Get
            Set(ByVal valor As String)
                RTFControl.Text = valor
            End Set
        End Property


        Property Html() As String
            Get
                Return RTFControl.HtmlText
            End Get
            Set(ByVal valor As String)
                RTFControl.HtmlText = valor
            End Set
        End Property


        Public Sub AdicionarTextoPosicaoAtual(ByVal TextoAInserir As String)
            ' BeginUpdateDocument gives the sub-document that holds the caret, which may be the
            ' main body or a header or footer. The text is inserted there and the update is then
            ' closed on that same sub-document.
            Dim pos As DocumentPosition = RTFControl.Document.CaretPosition
            Dim rng As SubDocument = pos.BeginUpdateDocument()

            rng.InsertText(pos, TextoAInserir)

            RTFControl.Document.CaretPosition.EndUpdateDocument(rng)
            rng = Nothing
        End Sub

        Public Function Modified() As Boolean
            Return RTFControl.Modified
        End Function

        Public Function AdicionarDocumentoRTF(ByVal TextoRTF As String) As String
            ' A temporary editor is used to append the page break to the incoming RTF without
            ' touching the visible document until the final insert.
            Dim richEdit As RichEditControl = New RichEditControl

            Try
                richEdit.RtfText = TextoRTF
                ' The page break is inserted at the temporary editor's caret, and it becomes part
                ' of the range copied below.
                CType(New InsertPageBreakCommand(richEdit), Command).Execute()

                Dim rng As DocumentRange = CType(richEdit.Document, SubDocument).Range

                ' The temporary document is copied as RTF and inserted at the end of the main
                ' document, so its formatting travels with it.
                CType(RTFControl.Document, SubDocument).InsertRtfText(CType(RTFControl.Document, SubDocument).Range.End, CType(richEdit.Document, SubDocument).GetRtfText(rng))

                ' The return value is the RTF of the whole combined document, not just the part
                ' that was added.
                Dim str As String = RTFControl.RtfText
                Return str

            Catch ex As Exception
                Throw ex
            Finally
                ' The temporary editor is disposed in Finally, so it is released whether the merge
                ' succeeds or fails.
                richEdit.Dispose()
                richEdit = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Works the same way as AdicionarDocumentoRTF, but uses a line break instead of a page
        ''' break, so the appended content can continue on the current page.
        ''' </summary>
        Public Function AdicionarDocumentoRTFMesmaPagina(ByVal TextoRTF As String) As String
            Dim richEdit As RichEditControl = New RichEditControl

            Try
                richEdit.RtfText = TextoRTF
                CType(New InsertLineBreakCommand(richEdit), Command).Execute()

                Dim rng As DocumentRange = CType(richEdit.Document, SubDocument).Range

                CType(RTFControl.Document, SubDocument).InsertRtfText(CType(RTFControl.Document, SubDocument).Range.End, CType(richEdit.Document, SubDocument).GetRtfText(rng))

                Dim str As String = RTFControl.RtfText
                Return str

            Catch ex As Exception
                Throw ex
            Finally
                richEdit.Dispose()
                richEdit = Nothing
            End Try
        End Function

        Public Sub AdicionarTextoNoFinal(ByVal Texto As String)
            ' The text goes in as plain text at the very end of the document body and takes
            ' whatever formatting is in effect there.
            CType(RTFControl.Document, SubDocument).InsertText(CType(RTFControl.Document, SubDocument).Range.End, Texto)
        End Sub

        ''' <summary>
        ''' Rebuilds only the primary header of the first section. The Begin/End update calls must
        ''' stay paired, because each property batch is applied only when its End call runs.
        ''' </summary>
        Public Sub InserirCabecalho(ByVal descEmpresa As String, ByVal cnpjEmpresa As String, ByVal tituloRelat As String, ByVal caixaContabilEstaAberto As Boolean)
            Dim rangeH As SubDocument = Me.RTFControl.Document.Sections(0).BeginUpdateHeader(HeaderFooterType.Primary)
            Try
                ' The header is emptied first, so calling this again replaces the header instead
                ' of adding to it.
                rangeH.Delete(rangeH.Range)
                Dim rngParaP As ParagraphProperties = rangeH.BeginUpdateParagraphs(rangeH.Range)

                rngParaP.Alignment = ParagraphAlignment.Left
                rangeH.EndUpdateParagraphs(rngParaP)

                ' Each line is added at the current end of the header with its own line ending, so
                ' the company, CNPJ and title each end up as a separate paragraph in that order.
                Dim rng As DevExpress.XtraRichEdit.API.Native.DocumentRange = rangeH.InsertText(rangeH.CreatePosition(rangeH.Range.End.ToInt), descEmpresa & vbCrLf)

                rng = rangeH.InsertText(rangeH.CreatePosition(rangeH.Range.End.ToInt), cnpjEmpresa & vbCrLf)

                rng = rangeH.InsertText(rangeH.CreatePosition(rangeH.Range.End.ToInt), tituloRelat & vbCrLf)
                ' Only the range of the title line is centred and made bold. The company and CNPJ
                ' lines keep the left alignment set above.
                rngParaP = rangeH.BeginUpdateParagraphs(rng)
                rngParaP.Alignment = ParagraphAlignment.Center
                Dim rngCP As CharacterProperties = rangeH.BeginUpdateCharacters(rng)
                rngCP.Bold = True
                rangeH.EndUpdateCharacters(rngCP)

                If caixaContabilEstaAberto Then
                    ' The title's paragraph batch has to be closed before the note's batch is
                    ' opened, because rngParaP is reused for the note.
                    rangeH.EndUpdateParagraphs(rngParaP)
                    ' The note is added after the title, right-aligned, in 8-point red text, and
                    ' bold is turned off because it would otherwise carry over from the title.
                    rng = rangeH.InsertText(rangeH.CreatePosition(rangeH.Range.End.ToInt), "*Relatório para simples conferência." & vbCrLf)
                    rngParaP = rangeH.BeginUpdateParagraphs(rng)
                    rngParaP.Alignment = ParagraphAlignment.Right
                    rngCP = rangeH.BeginUpdateCharacters(rng)
                    rngCP.FontSize = 8
                    rngCP.ForeColor = Drawing.Color.Red
                    rngCP.Bold = False
                    rangeH.EndUpdateCharacters(rngCP)
                End If

                ' This closes whichever paragraph batch is still open: the title's when the flag
                ' is false, or the note's when it is true.
                rangeH.EndUpdateParagraphs(rngParaP)

                ' Ending the header update is what commits the edits to the first section's
                ' header.
                Me.RTFControl.Document.Sections(0).EndUpdateHeader(rangeH)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the primary footer of the first section as a one-row, three-column table. It
        ''' has a single top rule and a fixed row height of half an inch.
        ''' </summary>
        Public Sub InserirRodape(ByVal texto As String, ByVal descPagina As String)
            Dim rangeH As SubDocument = Me.RTFControl.Document.Sections(0).BeginUpdateFooter(HeaderFooterType.Primary)
            Try
                rangeH.BeginUpdate()
                ' The old footer content is removed inside its own Begin/EndUpdate pair before the
                ' table is created.
                rangeH.Delete(rangeH.Range)

                rangeH.EndUpdate()

                'tabela
                Dim formFooter As Table = rangeH.Tables.Create(rangeH.Range.End, 1, 3, AutoFitBehaviorType.FixedColumnWidth)
                formFooter.TableLayout = TableLayoutType.Fixed
                formFooter.Borders.Top.LineStyle = TableBorderLineStyle.Single
                formFooter.Borders.Bottom.LineStyle = TableBorderLineStyle.None
                formFooter.Borders.Left.LineStyle = TableBorderLineStyle.None
                formFooter.Borders.Right.LineStyle = TableBorderLineStyle.None
                formFooter.Borders.InsideVerticalBorder.LineStyle = TableBorderLineStyle.None
                formFooter.LeftPadding = Units.InchesToDocumentsF(0.01F)

                formFooter.FirstRow.Height = Units.InchesToDocumentsF(0.5F)
                formFooter.FirstRow.HeightType = HeightType.Exact

                Dim rngParaP As ParagraphProperties = rangeH.BeginUpdateParagraphs(formFooter(0, 0).Range)

                rngParaP.Alignment = ParagraphAlignment.Left
                ' The caller's text goes into the first cell, left-aligned.
                rangeH.InsertText(formFooter(0, 0).Range.Start, texto)
                rangeH.EndUpdateParagraphs(rngParaP)

                rngParaP = rangeH.BeginUpdateParagraphs(formFooter(0, 2).Range)
                rngParaP.Alignment = ParagraphAlignment.Right
                ' A PAGE field is placed at the start of the third cell, and the label is then
                ' inserted at that same start, so it ends up before the number. For example,
                ' "Página" gives "Página: 3" on page three.
                rangeH.Fields.Create(rangeH.CreatePosition(formFooter(0, 2).Range.Start.ToInt()), "PAGE")
                rangeH.InsertText(formFooter(0, 2).Range.Start, descPagina & ": ")
                ' Updating the fields computes the page number, so it shows a value instead of an
                ' empty field.
                rangeH.Fields.Update()
                rangeH.EndUpdateParagraphs(rngParaP)

                ' The first two cells are merged only after the text is in place, so the left text
                ' spans both columns and the page number keeps the third.
                formFooter.MergeCells(formFooter(0, 0), formFooter(0, 1))

                Me.RTFControl.Document.Sections(0).EndUpdateFooter(rangeH)
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Appends a borderless two-column table of signature blocks at the end of the document. It
        ''' is filled from the record set returned for the company.
        ''' </summary>
        Public Sub InserirAssinaturas(ByVal codigoEmpresa As Integer)
            Dim rows As Integer

            Dim repoEmres As Repositorio.Empresas

            Dim gerEmres As New GerEmpresas()
            ' The query runs outside the Try, and any failure there propagates directly to the
            ' caller.
            repoEmres = gerEmres.ConsultarResponsaveisPorAssinarPelaEmpresa(codigoEmpresa)

            Try
                ' The table gets six rows for every two records, plus one extra block. For
                ' example, a RowCount of 2 gives (2 / 2 + 1) * 6 = 12 rows.
                Dim table As Table = Me.RTFControl.Document.Tables.Create(Me.RTFControl.Document.Range.End, CInt(Val(repoEmres.RowCount / 2 + 1) * 6), 2, AutoFitBehaviorType.FixedColumnWidth)
                table.TableLayout = TableLayoutType.Fixed
                table.Borders.Bottom.LineStyle = TableBorderLineStyle.None
                table.Borders.Top.LineStyle = TableBorderLineStyle.None
                table.Borders.Left.LineStyle = TableBorderLineStyle.None
                table.Borders.Right.LineStyle = TableBorderLineStyle.None
                table.Borders.InsideHorizontalBorder.LineStyle = TableBorderLineStyle.None
                table.Borders.InsideVerticalBorder.LineStyle = TableBorderLineStyle.None
                table.LeftPadding = Units.InchesToDocumentsF(0.01F)

                ' Each block takes six rows: two empty spacing rows, then the signature line,
                ' name, role and CPF. Starting at 3 puts the first signature line in row 2.
                rows = 3

                While Not repoEmres.DefaultView.EOF
                    table(rows - 1, 0).WordWrap = True
                    table(rows - 1, 1).WordWrap = True

                    Me.RTFControl.Document.InsertText(table(rows - 1, 0).Range.Start, New String("_"c, 38))
                    Me.RTFControl.Document.InsertText(table(rows, 0).Range.Start, repoEmres.DefaultView.Fields("NomeReponsavel").Value.ToString())
                    Me.RTFControl.Document.InsertText(table(rows + 1, 0).Range.Start, repoEmres.DefaultView.Fields("CargoResponsavel").Value.ToString())
                    Me.RTFControl.Document.InsertText(table(rows + 2, 0).Range.Start, "CPF/CNPJ(MF) N°.: " & repoEmres.DefaultView.Fields("CPFResponsavel").Value.ToString())

                    ' The first block pairs the first responsible person, in the left column, with
                    ' the accountant data from that same record, in the right column.
                    If rows = 3 Then
                        Me.RTFControl.Document.InsertText(table(rows - 1, 1).Range.Start, New String("_"c, 38))
                        Me.RTFControl.Document.InsertText(table(rows, 1).Range.Start, repoEmres.DefaultView.Fields("NomeContador").Value.ToString())
                        Me.RTFControl.Document.InsertText(table(rows + 1, 1).Range.Start, "Contador C.R.C. N°.: " & repoEmres.DefaultView.Fields("CRC").Value.ToString())
                        Me.RTFControl.Document.InsertText(table(rows + 2, 1).Range.Start, "CPF/CNPJ(MF) N°.: " & repoEmres.DefaultView.Fields("CPFContador").Value.ToString())
                    ElseIf repoEmres.MoveNext Then
                        Me.RTFControl.Document.InsertText(table(rows - 1, 1).Range.Start, New String("_"c, 38))
                        Me.RTFControl.Document.InsertText(table(rows, 1).Range.Start, repoEmres.DefaultView.Fields("NomeReponsavel").Value.ToString())
                        Me.RTFControl.Document.InsertText(table(rows + 1, 1).Range.Start, repoEmres.DefaultView.Fields("CargoResponsavel").Value.ToString())
                        Me.RTFControl.Document.InsertText(table(rows + 2, 1).Range.Start, "CPF/CNPJ(MF) N°.: " & repoEmres.DefaultView.Fields("CPFResponsavel").Value.ToString())
                    End If
                    ' This moves to the next six-row block. Together with the MoveNext below, each
                    ' later pass uses up two records.
                    rows = rows + 6

                    repoEmres.MoveNext()
                End While
            Catch ex As Exception
                Throw
            End Try
        End Sub



        Public Sub ImprimirArquivo()
            Try
                ' Opens the editor's own print dialog, and whether anything is printed depends on
                ' the user's choice there.
                RTFControl.ShowPrintDialog()
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub ExportarPDF(ByVal Caminho As String)
            Try
                ' Writes the current document as a PDF file at the given path.
                RTFControl.ExportToPdf(Caminho)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns the PDF as a Byte array typed as Object. The array is a copy made by ToArray, so
        ''' it stays valid after the stream is disposed.
        ''' </summary>
        Public Function ExportarPDFBuffer() As Object
            Dim memoryStream As New System.IO.MemoryStream
            Try
                RTFControl.ExportToPdf(memoryStream)
                Return memoryStream.ToArray()
            Catch ex As Exception
                Throw
            Finally
                If memoryStream IsNot Nothing Then
                    memoryStream.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' This property is write-only: assigning it hands the layout to MontarToolbarLayout, and
        ''' there is no getter to read it back.
        ''' </summary>
        Public WriteOnly Property ToolbarLayout() As LayoutToolbar
            Set(ByVal valor As LayoutToolbar)
                MontarToolbarLayout(valor)
            End Set
        End Property

    End Class

End Namespace
