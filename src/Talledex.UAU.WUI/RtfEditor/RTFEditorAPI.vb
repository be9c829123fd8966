' Wraps a DevExpress RichEditControl that is never shown, exposing it to COM so callers can load,
' search, edit and read rich-text documents. The constructor creates the control and caches its
' Document in documento, and every public member works through that Document. SelecionarProximo
' and SelecionarProximoRegExp store their match in the private SelecaoAtual range.
' RetornaSelecaoAtual and REplaceSelecaoAtual read that range, so a successful search must come
' before them. ReplaceTextoPorDocRTF and AdicionarDocumentoRTF each use a temporary second
' instance to turn RTF into the control's own form before inserting it. After ReleaseResorces or
' Dispose, documento is Nothing and no member that touches it can be used.
Imports Talledex.UAU.WUI.Utilitarios
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraGrid
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace RtfEditor
''' <summary>
''' ComClass makes the public members callable from COM clients, while the two private helpers below
''' are marked ComVisible(False).
''' </summary>
<ComClass()>
Public Class RTFEditorAPI
	Implements IDisposable

	''' <summary>
	''' The instance owns this control: it is created in New and disposed by ReleaseResorces or
	''' Dispose(True).
	''' </summary>
	Private RTFControle As RichEditControl
	''' <summary>
	''' Cached reference to RTFControle.Document, used by every member, and set to Nothing when
	''' resources are released.
	''' </summary>
	Private documento As Document

	''' <summary>
	''' Unlike the RTFText property, the result comes from SaveDocument writing into a MemoryStream,
	''' and those bytes are then decoded as ASCII.
	''' </summary>
	Public Function GETRTFSaveDocument() As String

		Dim [Structure] As New System.IO.MemoryStream

        documento.SaveDocument([Structure], DocumentFormat.Rtf)

        Return System.Text.Encoding.ASCII.GetString([Structure].ToArray)

	End Function

	''' <summary>
	''' Setting this, Text or HTML replaces the whole document content in that format, and getting
	''' it serialises the whole document.
	''' </summary>
	Public Property RTFText() As String
		Get
			Return documento.RtfText
		End Get
		Set(value As String)
			documento.RtfText = value
		End Set
	End Property

	Public Property Text() As String
		Get
			Return documento.Text
		End Get
		Set(value As String)
			documento.Text = value
		End Set
	End Property

	Public Property HTML() As String
		Get
			Return documento.HtmlText
		End Get
		Set(value As String)
			documento.HtmlText = value
		End Set
	End Property


	''' <summary>
	''' Each call compiles the pattern and starts a new search over the document. On a hit it stores
	''' the match in SelecaoAtual and returns its start offset; with no match it returns -1 and
	''' leaves the selection unchanged.
	''' </summary>
	Public Function SelecionarProximoRegExp(PadraoDeStringAProcurar As String) As Integer
		Dim regx As New System.Text.RegularExpressions.Regex(PadraoDeStringAProcurar)

		Dim Res As ISearchResult = CType(documento, SubDocument).StartSearch(regx)
		Res.FindNext()

		If Res.CurrentResult Is Nothing Then Return -1

		SelecaoAtual = Res.CurrentResult
		Return Res.CurrentResult.Start.ToInt
	End Function

	Public Function SelecionarProximo(TextoAProcurar As String) As Integer

        ' The search runs Backward, so the first FindNext hit is the occurrence nearest the end of
        ' the document.
        Dim Res As ISearchResult = CType(documento, SubDocument).StartSearch(TextoAProcurar, SearchOptions.None, SearchDirection.Backward)
        Res.FindNext()

        If Res.CurrentResult Is Nothing Then Return -1

		SelecaoAtual = Res.CurrentResult
		Return Res.CurrentResult.Start.ToInt
	End Function

	''' <summary>
	''' posicao is a character offset into the main document, turned into a DocumentPosition before
	''' the caret is moved there.
	''' </summary>
	Public Sub PocisionarCursor(posicao As Integer)
        Dim Position As DocumentPosition = CType(documento, SubDocument).CreatePosition(posicao)
		documento.CaretPosition = Position
	End Sub

    ''' <summary>
    ''' Returns the RTF of the whole range right after loading, so the caller gets the control's
    ''' re-serialised version of TextoRTF rather than the input text.
    ''' </summary>
    Public Function SetRTFTextRetornandoBlocoRTF(TextoRTF As String) As String
		documento.RtfText = TextoRTF

		Return RetornaRTFIntervalo(CType(documento, SubDocument).Range)

	End Function

	''' <summary>
	''' Builds a range of Tamanho characters starting at offset inicio and passes it to the private
	''' overload.
	''' </summary>
	Public Function RetornaRTFIntervalo(inicio As Integer, Tamanho As Integer) As String
		Dim Range As DocumentRange = CType(documento, SubDocument).CreateRange(inicio, Tamanho)

		Return RetornaRTFIntervalo(Range)
	End Function

    ''' <summary>
    ''' Plain text of the last match or of the empty range left by REplaceSelecaoAtual; SelecaoAtual
    ''' stays Nothing until one of those has run.
    ''' </summary>
    Public Function RetornaSelecaoAtual() As String
        Return CType(documento, SubDocument).GetText(SelecaoAtual)
	End Function

	''' <summary>
	''' Deletes the selected range and inserts the RTF at its start inside a
	''' BeginUpdateDocument/EndUpdateDocument pair, so both changes form one update.
	''' </summary>
	Public Sub REplaceSelecaoAtual(TExtoRTF As String)
		Dim SessionUndo As SubDocument = SelecaoAtual.BeginUpdateDocument()
		SessionUndo.Delete(SelecaoAtual)

		' InsertRtfText returns the range of the inserted content, which EndUpdateDocument and the
		' collapse step below rely on.
		SelecaoAtual = SessionUndo.InsertRtfText(SelecaoAtual.Start, TExtoRTF)
		SelecaoAtual.EndUpdateDocument(SessionUndo)

        ' Collapses the selection to an empty range at the end of the inserted text, so another
        ' replace inserts after it instead of overwriting it.
        SelecaoAtual = CType(documento, SubDocument).CreateRange(SelecaoAtual.End, 0)
    End Sub

    ''' <summary>
    ''' State shared by the search, read and replace methods; it is kept private so COM clients only
    ''' see offsets and text.
    ''' </summary>
    <ComVisible(False)>
    Private Property SelecaoAtual As DocumentRange

    <ComVisible(False)>
    Private Function RetornaRTFIntervalo(Range As DocumentRange) As String
        Return CType(documento, SubDocument).GetRtfText(Range)
    End Function

	''' <summary>
	''' Does the same release as Dispose(True) and sets disposedValue, so a later Dispose call skips
	''' the release.
	''' </summary>
	Public Sub ReleaseResorces()
        documento = Nothing
        RTFControle.Dispose()
        RTFControle = Nothing
        Me.disposedValue = True

    End Sub

	''' <summary>
	''' A Nothing replacement becomes an empty string, so matches are deleted. With
	''' UsarRegularExpression the search text is compiled as a regex; otherwise it is matched as
	''' plain text.
	''' </summary>
	Public Sub ReplaceALL(TextoProcurar As String, TextoSubstituir As String, Optional UsarRegularExpression As Boolean = False)
		If TextoSubstituir Is Nothing Then TextoSubstituir = String.Empty
		If UsarRegularExpression Then
			Dim regx As New System.Text.RegularExpressions.Regex(TextoProcurar)
			CType(documento, SubDocument).ReplaceAll(regx, TextoSubstituir)
		Else
            CType(documento, SubDocument).ReplaceAll(TextoProcurar, TextoSubstituir, SearchOptions.None)
        End If
	End Sub

    'Passa-se o texto a ser procurado e o documento rtf
    'se inserirTextoProcurar for true então podemos inserir mais texto além do rtf do documento
    'passar Vbcrlf no textoProcurar
    Public Sub ReplaceTextoPorDocRTF(textoProcurar As String, docRtf As String, inserirTextoProcurar As Boolean)
        Try
            Dim SessionUndo As SubDocument
            ' Round-trips docRtf through a temporary instance, so rtfDados is the control's own
            ' RTF for that content rather than the caller's raw string.
            Dim r As New RTFEditorAPI
            Dim rtfDados As String
            r.RTFText = docRtf
            rtfDados = r.RTFText
            ' Drops the last "\par" (4 characters), so the inserted block does not add a paragraph
            ' break at each match. For example, "...abc\par}" becomes "...abc}".
            Dim indexParNoFinal As Integer = rtfDados.LastIndexOf("\par")
            If indexParNoFinal <> -1 Then
                rtfDados = rtfDados.Remove(indexParNoFinal, 4)
            End If

            ' With an empty or Nothing textoProcurar nothing is replaced, but the temporary
            ' instance is still disposed.
            If Not String.IsNullOrEmpty(textoProcurar) Then

                'Ele achou a char(string(1, 13)igual, mas não encontrou o RichText equivalente.
                Dim Arr As DocumentRange() = CType(Me.documento, SubDocument).FindAll(textoProcurar, SearchOptions.None,
                                                                                      CType(documento, SubDocument).Range)

                ' For each match, the text is deleted and the RTF block is inserted at the match
                ' start inside one update session.
                For I = 0 To Arr.Length - 1
                    'Ele acha sim!! Mas como vamos substituir isso por um RichText, deve-se substituir o caracter nessa posição
                    SessionUndo = Arr(I).BeginUpdateDocument()

                    SessionUndo.Delete(Arr(I))
                    SessionUndo.InsertRtfText(Arr(I).Start, rtfDados)

                    ' When inserirTextoProcurar is set, a space and the search text are also
                    ' inserted at the match start, so the searched text is not lost.
                    If (inserirTextoProcurar) Then
                        SessionUndo.InsertText(Arr(I).Start, " " & textoProcurar)
                    End If

                    Arr(I).EndUpdateDocument(SessionUndo)
                Next

            End If
            r.Dispose()
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Appends a line break and then a table at the end of the document. The table has an exact
	''' 0.5-inch header row with centred white Courier New text on dark cyan, and the titles written
	''' into row 0. A bookmark named Identificacao plus the table's index marks the first cell; for
	''' example, prefix "TAB" on the third table gives "TAB2". A second titled row is then inserted
	''' below the header. Titulos.ItemCount must not exceed QtdeColunas, because titles are written
	''' by column index.
	''' </summary>
	Public Sub CriarTabela(QtdeLinha As Short, QtdeColunas As Short, Identificacao As String, Titulos As Vb6MultiValores)

		Dim Linha As Integer
        CType(documento, SubDocument).BeginUpdate()

        CType(documento, SubDocument).InsertText(CType(documento, SubDocument).Range.End, ControlChars.CrLf)

		Dim Tabela As Table
		Tabela = CType(documento, SubDocument).Tables.Create(CType(documento, SubDocument).Range.End, QtdeLinha, QtdeColunas, AutoFitBehaviorType.AutoFitToWindow)
		Tabela.TableLayout = TableLayoutType.Autofit

		Tabela.Borders.InsideHorizontalBorder.LineColor = Color.Black
		Tabela.Borders.InsideVerticalBorder.LineColor = Color.Black


		Tabela.Borders.InsideHorizontalBorder.LineThickness = 0.5F
		Tabela.Borders.InsideHorizontalBorder.LineStyle = TableBorderLineStyle.Single

		Tabela.Borders.InsideVerticalBorder.LineThickness = 0.5F
		Tabela.Borders.InsideVerticalBorder.LineStyle = TableBorderLineStyle.Single

		Tabela.LeftPadding = DevExpress.Office.Utils.Units.InchesToDocumentsF(0.01F)

		Tabela.FirstRow.Height = DevExpress.Office.Utils.Units.InchesToDocumentsF(0.5F)
		Tabela.FirstRow.HeightType = HeightType.Exact

		Dim ParPros As ParagraphProperties
        ParPros = CType(documento, SubDocument).BeginUpdateParagraphs(Tabela.FirstRow.Range)
		ParPros.Alignment = ParagraphAlignment.Center

        CType(documento, SubDocument).EndUpdateParagraphs(ParPros)

		Dim Chars As CharacterProperties = CType(documento, SubDocument).BeginUpdateCharacters(Tabela.FirstRow.Range)
		Chars.FontName = "Courier New"
		Chars.ForeColor = Color.White

        CType(documento, SubDocument).EndUpdateCharacters(Chars)

		For Linha = 0 To Tabela.FirstRow.Cells.Count - 1
			Tabela.FirstRow.Cells(Linha).BackgroundColor = Color.DarkCyan
			Tabela.FirstRow.Cells(Linha).VerticalAlignment = TableCellVerticalAlignment.Center
		Next


		For Linha = 0 To Titulos.ItemCount - 1
            CType(documento, SubDocument).InsertText((Tabela(0, Linha)).Range.Start, Titulos.RetornaItem(Linha).ToString())
		Next


		' Marcando o Offset final do Paragrafo.
        CType(documento, SubDocument).Bookmarks.Create(Tabela.FirstRow.FirstCell.Range.Start, (Tabela.FirstRow.FirstCell.Range.Length - 1), Identificacao & CType(documento, SubDocument).Tables.IndexOf(Tabela))

        'Inserindo linha vazia e deixando quebrada, em BY, a tela em font diferente, conforme solicitado.
		Tabela.Rows.InsertAfter(0)
        ' The row inserted after row 0 becomes row 1, so the table ends with QtdeLinha + 1 rows;
        ' this row gets black text on white and the same titles.
        Chars = CType(documento, SubDocument).BeginUpdateCharacters(Tabela.Rows(1).Range)
		Chars.FontName = "Courier New"
		Chars.ForeColor = Color.Black

        CType(documento, SubDocument).EndUpdateCharacters(Chars)

		For Linha = 0 To Tabela.Rows(1).Cells.Count - 1
			Tabela.Rows(1).Cells(Linha).BackgroundColor = Color.White
			Tabela.Rows(1).Cells(Linha).VerticalAlignment = TableCellVerticalAlignment.Center
		Next

		For Linha = 0 To Titulos.ItemCount - 1
            CType(documento, SubDocument).InsertText(Tabela(1, Linha).Range.Start, Titulos.RetornaItem(Linha).ToString())
		Next

        CType(documento, SubDocument).EndUpdate()

    End Sub

    ''' <summary>
    ''' Looks up bookmark names made the way CriarTabela makes them, from prefix &amp; 0 through
    ''' prefix &amp; Tables.Count, and returns each name that exists. With 3 tables and prefix "TAB"
    ''' it checks TAB0 through TAB3.
    ''' </summary>
    Public Function RetornaTodasTabelas(identificadorTabela As String) As Vb6MultiValores
        Dim multiValores As New Vb6MultiValores
        Dim totalTabelas As Integer = CType(documento, SubDocument).Tables.Count

        For I As Integer = 0 To totalTabelas

            Dim vlTabela = CType(documento, SubDocument).Bookmarks(identificadorTabela & CStr(I))
            If Not IsNothing(vlTabela) Then
                multiValores.AdicionarValor(identificadorTabela & CStr(I))
			End If

		Next

		Return multiValores
    End Function

    Public Function RetornaDadosDeUmaLinha(identificadorTabela As String, LinhaRetornar As Integer) As Vb6MultiValores
        Dim multiValores As New Vb6MultiValores
        ' The table is found from the cell that contains the bookmark's end, which lies inside the
        ' first cell because CriarTabela makes the bookmark one character shorter than that cell.
        Dim tabelaDados As Table = CType(documento, SubDocument).Tables.GetTableCell(CType(documento, SubDocument).Bookmarks(identificadorTabela).Range.End).Table
        Dim totalCol As Integer
		Dim objRange As DocumentRange


		' The text of each cell in row LinhaRetornar is returned in column order, with the count
		' taken from that row's own cells.
		totalCol = CType(tabelaDados.Rows(LinhaRetornar).Cells, ICollection).Count - 1
		For I As Integer = 0 To totalCol
			objRange = tabelaDados.Rows(LinhaRetornar).Cells(I).Range
            multiValores.AdicionarValor(CType(documento, SubDocument).GetText(objRange))
        Next

        Return multiValores
    End Function

    ''' <summary>
    ''' Overwrites cells row by row from LinhaComecar, left to right, with trimmed values taken in
    ''' order through contador. When values remain after the last existing row is filled, a row is
    ''' appended and totalLinha grows, so the loop goes on. For example, with 3 columns, 2 rows,
    ''' LinhaComecar 1 and 6 values, row 1 takes items 0-2, row 2 is added and takes items 3-5, and
    ''' then the loop ends.
    ''' </summary>
    Public Sub InserirDadosTabela(identificadorTabela As String, LinhaComecar As Integer, dadosInsirer As Vb6MultiValores)
        Dim tabelaDados As Table = CType(documento, SubDocument).Tables.GetTableCell(CType(documento, SubDocument).Bookmarks(identificadorTabela).Range.End).Table
        Dim totalCol As Integer = CInt((CType(tabelaDados.Rows(LinhaComecar).Cells, ICollection)).Count - 1)
        Dim totalLinha As Integer = CInt((CType(tabelaDados.Rows, ICollection)).Count - 1)
		Dim contador As Integer

        CType(documento, SubDocument).BeginUpdate()

        Dim j As Integer = LinhaComecar
        While j <= totalLinha
            For i As Integer = 0 To totalCol
                CType(documento, SubDocument).Delete(tabelaDados(j, i).Range)
                CType(documento, SubDocument).InsertText(tabelaDados(j, i).Range.Start, Trim(dadosInsirer.RetornaItem(contador).ToString()))
                contador += 1
            Next

            'cria um nova linha conforme for incluindo o texto para evitar corromper linha
            If contador < dadosInsirer.ItemCount And j >= CType(tabelaDados.Rows, ICollection).Count - 1 Then
                tabelaDados.Rows.InsertAfter(j)
                totalLinha += 1
            End If

            j += 1
        End While

        CType(documento, SubDocument).EndUpdate()

    End Sub

    ''' <summary>
    ''' The extension must match one of the three cases exactly, dot and lowercase included; any
    ''' other value leaves the document unchanged.
    ''' </summary>
    Public Sub CarregaDocumento(streamDoc As System.IO.Stream, extensao As String)
        Select Case extensao
            Case ".doc"
                documento.LoadDocument(streamDoc, DocumentFormat.Doc)
            Case ".docx"
                documento.LoadDocument(streamDoc, DocumentFormat.OpenXml)
            Case ".rtf"
                documento.LoadDocument(streamDoc, DocumentFormat.Rtf)
        End Select
    End Sub

    ''' <summary>
    ''' Loads TextoRTF into a temporary instance and runs a page-break command on its control. It
    ''' then appends that document's full RTF to the end of this one and returns this document's
    ''' whole RTF. The Finally block disposes the temporary instance even on error.
    ''' </summary>
    Public Function AdicionarDocumentoRTF(TextoRTF As String) As String
        Dim rtfAdd As New RTFEditorAPI
        Try
            rtfAdd.RTFText = TextoRTF

            Dim quebraComando As New Commands.InsertPageBreakCommand(rtfAdd.RTFControle)
            quebraComando.Execute()

            '-Adiciona documento completo
            Dim rangeOrigem As DocumentRange = CType(rtfAdd.documento, SubDocument).Range
            CType(documento, SubDocument).InsertRtfText(CType(documento, SubDocument).Range.End, CType(rtfAdd.documento, SubDocument).GetRtfText(rangeOrigem))

            Return documento.RtfText

        Catch ex As Exception
            Throw ex
        Finally
            rtfAdd.Dispose()
            rtfAdd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Releases the control only when disposing is True and it has not been released already; the
    ''' flag is set afterwards in either case.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

                documento = Nothing
                RTFControle.Dispose()
                RTFControle = Nothing

            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose()
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Also set by ReleaseResorces, so the two release paths exclude each other.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Private Sub Dispose_IDisposable_Dispose() Implements System.IDisposable.Dispose
        ' The interface implementation forwards to the public Dispose, so COM and .NET callers
        ' share one release path.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' No matching EndUpdate or ResumeLayout is called in this class, so the control stays
    ''' suspended for the instance's lifetime while all work goes through the Document API.
    ''' </summary>
    Public Sub New()
        RTFControle = New RichEditControl()
        Me.RTFControle.SuspendLayout()

        documento = RTFControle.Document
        RTFControle.BeginUpdate()

    End Sub

End Class
End Namespace
