Imports ExcelInterop = Microsoft.Office.Interop.Excel
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports UAUADODB

Namespace Utilitarios.Excel
''' <summary>
''' The Interop members need Excel installed and drive an Excel process. The EPPlus members
''' (DataSetToExcel, the "SemDependencia" variants, CriarArquivoExcelXLSxPorConsulta) build the file
''' without Excel.
''' </summary>
Public Class ArquivoExcel

    Private aplicacao As ExcelInterop.Application
    Private arquivo As ExcelInterop.Workbook
    Private diretorio As String
    Private nomeArquivo As String
    Public planilhas As List(Of Planilha)

#Region "Construtores"

    ' Construtor com parâmetros
    Public Sub New(ByVal diretorio As String, ByVal nomeArquivo As String)
        ' Only this constructor starts Excel and creates planilhas. After the parameterless one,
        ' AdicionarPlanilha and Salvar meet Nothing fields.
        aplicacao = New ExcelInterop.Application
        planilhas = New List(Of Planilha)
        Me.diretorio = diretorio
        Me.nomeArquivo = nomeArquivo

        ConfigurarArquivo()
    End Sub

    ' Construtor sem parâmetro
    Public Sub New()
        ' Construtor sem parâmetros (opcional, se necessário)
    End Sub

#End Region

#Region "Private"

    Private Sub ConfigurarArquivo()
        Try
            arquivo = aplicacao.Workbooks.Add()

            ' Without this, deleting sheets and saving could stop on confirmation dialogs.
            aplicacao.DisplayAlerts = False
            aplicacao.Visible = False

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CriarPlanilhas()
        Try
            planilhas.ForEach(AddressOf CriarPlanilha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CriarPlanilha(planilha As Planilha)
        Dim plan As ExcelInterop.Worksheet
        Dim contadorColuna As Integer = 1
        Dim contadorLinha As Integer = 1
        Dim linhaInicialDados As Integer = 1

        Try
            ' New sheets go after the last existing one, so Excel's default sheets stay at the
            ' front where RemoverPlanilhasExcedentes deletes them.
            plan = arquivo.Worksheets.Add(After:=arquivo.Worksheets(arquivo.Worksheets.Count))
            plan.Name = planilha.Nome

            For Each coluna In planilha.Colunas
                plan.Cells(1, contadorColuna).Value = coluna.Descricao
                contadorColuna = contadorColuna + 1
            Next

            ' The data start row moves to 2 only when a header row was written.
            If Not planilha.Colunas Is Nothing AndAlso planilha.Colunas.Count > 0 Then
                linhaInicialDados += 1
            End If

            If Not planilha.Dados Is Nothing AndAlso planilha.Dados.RecordCount > 0 Then
                ' contadorLinha is never incremented, so data always starts in column A.
                plan.Range(plan.Cells(linhaInicialDados, contadorLinha), plan.Cells(linhaInicialDados, contadorLinha)).CopyFromRecordset(planilha.Dados)
            End If

            plan.Cells.Font.Name = "Arial"
            plan.Cells.Font.Size = 10
            plan.Cells.WrapText = False

            ' The text format is applied after the data copy. Values already copied keep the type
            ' Excel gave them.
            plan.Cells.NumberFormat = "@"

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Tendo em vista que em certos ambientes com configurações regionais incorretas, a formatação de uma data no padrão MM/dd/yyyy na adição de planilhas é interpretado erroneamente como sendo que o usuário os meses do dia,
    ''' colocando dados como "29/12/2018" sendo interpretados como "Quaerta-fira"
    ''' Para se certificar que isso não irá acontecer, é possível fazer validações por código e definir manualmente qual o formato de saída
    ''' Este método não será usado para formatar o valor de um Enumerado, que deve ser trabalhado individualmente como string e nao sera formatado por aqui
    ''' </summary>
    ''' <param name="valor">Valor original que será avaliado se precisa ser modificado</param>
    ''' <param name="tipo">Tipo do valor enviado para conversão</param>
    ''' <remarks>
    ''' Tendo em vista que em certos ambientes com configurações regionais incorretas, a formatação de uma data no padrão MM/dd/yyyy na adição de planilhas é interpretado erroneamente como sendo que o usuário os meses do dia,
    ''' colocando dados como "29/12/2018" sendo interpretados como "Quaerta-fira"
    ''' Para se certificar que isso não irá acontecer, é possível fazer validações por código e definir manualmente qual o formato de saída
    ''' Este método não será usado para formatar o valor de um Enumerado, que deve ser trabalhado individualmente como string e nao sera formatado por aqui
    ''' </remarks>
    Private Function TratarValores(ByVal valor As Object, ByVal tipo As Type) As Object
        Try

            ' The word check runs before the type check, so the text "true", "falso" and similar
            ' become 1 or 0 whatever the column type. valor must not be Nothing because ToString
            ' is called first.
            If valor.ToString.ToUpper.Equals("FALSE") OrElse valor.ToString.ToUpper.Equals("FALSO") Then
                Return 0
            ElseIf valor.ToString.ToUpper.Equals("TRUE") OrElse valor.ToString.ToUpper.Equals("VERDADEIRO") Then
                Return 1
            Else
                If tipo Is GetType(DateTime) Then
                    Dim data As DateTime = CDate(valor)
                    ' Milliseconds are not checked, so a time with only milliseconds gets the
                    ' date-only format. Example: 2018-12-29 00:00 gives "29/12/2018", and
                    ' 2018-12-29 14:05:00 gives "29/12/2018 14:05:00".
                    If data.Hour > 0 OrElse data.Minute > 0 OrElse data.Second > 0 Then
                        Return Format(data, "dd/MM/yyyy HH:mm:ss")
                    Else
                        Return Format(data, "dd/MM/yyyy")
                    End If
                Else
                    Return valor
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub RemoverPlanilhasExcedentes()
        Try

            ' Excel requires at least one sheet, so the loop stops at one. For example, one
            ' default sheet plus two created, with planilhas.Count = 2, deletes one.
            While arquivo.Worksheets.Count > planilhas.Count AndAlso arquivo.Worksheets.Count > 1
                CType(arquivo.Worksheets(1), ExcelInterop.Worksheet).Delete()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub GerarArquivo()
        Try
            ' Sheets are created before the extras are deleted, so the default sheets are never
            ' the only ones left.
            CriarPlanilhas()

            RemoverPlanilhasExcedentes()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Public"

    Public Sub AdicionarPlanilha(planilha As Planilha)
        Try
            planilhas.Add(planilha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Salvar() As Boolean
        Try
            GerarArquivo()

            ' ActiveCell.Worksheet follows the active sheet, so sheet 1 is activated before
            ' saving.
            CType(arquivo.Worksheets(1), ExcelInterop.Worksheet).Activate()
            ' The path is joined with exactly one backslash, so "C:\Saida\" and "a.xls" give
            ' "C:\Saida\a.xls".
            aplicacao.ActiveCell.Worksheet.SaveAs(Me.diretorio.TrimEnd(New Char() {"\"c}) & "\" & Me.nomeArquivo)
            aplicacao.Quit()
            ' aplicacao is cleared after Quit, so the same instance cannot save a second time.
            aplicacao = Nothing

            Return True
        Catch ex As Exception
            If aplicacao IsNot Nothing Then
                EncerrarExcel(aplicacao)
                aplicacao = Nothing
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lê o conteúdo de uma planilha Microsoft Excel
    ''' </summary>
    Public Function LerArquivoExcel(ByVal Path As String, Optional indexPlan As Integer = 1) As DataTable
        Dim oApp As ExcelInterop.Application = Nothing
        Dim oBooks As ExcelInterop.Workbooks
        Dim oBook As ExcelInterop.Workbook = Nothing
        oApp = New ExcelInterop.Application()

        Try
            oBooks = oApp.Workbooks

            oBook = oBooks.Open(Path)

            Dim plan As ExcelInterop.Worksheet
            Dim linha As Integer
            Dim colunas As Integer
            plan = oBook.Worksheets(indexPlan)
            linha = plan.UsedRange.Rows.Count
            colunas = plan.UsedRange.Columns.Count
            Dim dt As New DataTable
            Dim x As String
            Dim linhaInicial As Integer = 1
            Dim colunasLidas As New List(Of Integer)
            For c As Integer = 1 To colunas
                x = plan.Cells(1, c).Text
                ' A header text that already exists is not added again, and the data loop reads
                ' only the sheet columns kept in colunasLidas.
                If dt.Columns.IndexOf(x) = -1 Then
                    dt.Columns.Add(x)
                    colunasLidas.Add(c)
                    ' Data starts at row 2 as soon as any header column was created. With no
                    ' columns, the loop would start at row 1.
                    linhaInicial = 2
                End If
            Next

            For l As Integer = linhaInicial To linha

                Dim dr As DataRow = dt.NewRow
                ' Each table column is filled from the sheet column its header came from.
                For coluna As Integer = 0 To colunasLidas.Count - 1
                    dr(coluna) = plan.Cells(l, colunasLidas(coluna)).Text
                Next

                dt.Rows.Add(dr)

            Next
            ' The Excel process started above is killed rather than quit. The workbook is never
            ' saved.
            GetExcelProcess(oApp).Kill()

            oBook = Nothing
            oApp = Nothing


            Return dt
        Catch
            If oBook IsNot Nothing Then
                oBook.Close()
                oBook = Nothing

            End If

            If oApp IsNot Nothing Then
                GetExcelProcess(oApp).Kill()
                oApp = Nothing
            End If

            Throw

        End Try
    End Function
    ''' <summary>
    ''' Lê o conteúdo de uma planilha Microsoft Excel passando o caminho do arquivo, arquivo, comparando a primeira linha do arquivo não ser vazio "AVIA041 - Lançar ocorrências das cobranças registradas"
    ''' </summary>
    Public Function LerArquivoExcel_2(ByVal ExcelFile As String) As DataTable
        Dim oApp As New ExcelInterop.Application
        Try
            Dim oSheet As ExcelInterop.Worksheet = Nothing
            oApp.Visible = False
            oApp.ScreenUpdating = False
            oApp.DisplayAlerts = False

            Dim oBook As ExcelInterop.Workbook = oApp.Workbooks.Open(ExcelFile)

            oSheet = oBook.Worksheets(1)
            'Pegando a última linha da coluna A que está preenchida
            Dim ultimaLinha As ExcelInterop.Range = oSheet.Cells.SpecialCells(ExcelInterop.XlCellType.xlCellTypeLastCell)
            ' Only columns A to Z are read, so at most 26 columns; a header in AA or beyond is
            ' ignored.
            Dim ultimaColuna As String = "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z"

            Dim dt As New DataTable, nomeColuna As String
            For Each letraColuna As String In ultimaColuna.Split(","c)

                ' Headers are read from column A rightward and stop at the first empty or blank
                ' cell. Columns after a gap are dropped.
                If oSheet.Range(letraColuna & "1").Value Is Nothing OrElse oSheet.Range(letraColuna & "1").Value.ToString.Trim.Equals("") Then
                    Exit For
                Else
                    ' Header text is used as the column name untrimmed. A repeated header makes
                    ' DataColumnCollection.Add throw DuplicateNameException.
                    dt.Columns.Add(New DataColumn(oSheet.Range(letraColuna & "1").Value.ToString))
                End If

            Next

            If dt.Columns.Count = 0 Then
                Throw New Exception("Não existem colunas no arquivo!")
            End If

            ' Every row up to the last used row is added, including blank ones.
            For linha As Integer = 2 To ultimaLinha.Row
                Dim dr As DataRow = dt.NewRow

                Dim idColuna As Integer = 0
                ' Each data row checks row 1 again to find the stop column, which keeps idColuna
                ' aligned with dt's columns.
                For Each letraColuna As String In ultimaColuna.Split(","c)
                    'verifica se acabou o head
                    If oSheet.Range(letraColuna & "1").Value Is Nothing OrElse oSheet.Range(letraColuna & "1").Value.ToString.Trim.Equals("") Then
                        Exit For

                        'Testa se o valor da célula é nulo, se for é substituido por "" para uso de métodos qu necessitam do valor da célula no Dt
                    Else

                        If oSheet.Range(letraColuna & linha).Value Is Nothing Then
                            dr.Item(idColuna) = ""
                        Else
                            ' Value, not the displayed text, is converted. Date cells come back as
                            ' DateTime and are formatted by the current culture.
                            Dim valorCelula As String = oSheet.Range(letraColuna & linha).Value.ToString
                            ' Line breaks are removed, not replaced, so "a" + CRLF + "b" becomes
                            ' "ab". CRLF is handled first so the pair goes as one. A non-breaking
                            ' space (code 160) becomes an ordinary space.
                            valorCelula = valorCelula.Replace(vbCrLf, "")
                            valorCelula = valorCelula.Replace(vbCr, "")
                            valorCelula = valorCelula.Replace(vbLf, "")
                            valorCelula = valorCelula.Replace(ChrW(160), " ")

                            dr.Item(idColuna) = valorCelula
                        End If

                    End If
                    idColuna += 1
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        Catch
            Throw
        Finally
            GetExcelProcess(oApp).Kill()
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma lista com os nomes das planilhas em um arquivo Excel.
    ''' </summary>
    ''' <param name="ExcelFile">O caminho completo do arquivo Excel.</param>
    ''' <returns>Uma lista de strings contendo os nomes das planilhas.</returns>
    Public Function RetornarNomesPlanilhaExcel(ByVal ExcelFile As String) As List(Of String)
        Dim oApp As ExcelInterop.Application = Nothing
        Dim oSheet As ExcelInterop.Worksheet = Nothing
        Dim nomesPlanilhas As New List(Of String)()

        Try
            oApp = New ExcelInterop.Application()
            oApp.Visible = False
            oApp.ScreenUpdating = False
            oApp.DisplayAlerts = False

            Dim oBook As ExcelInterop.Workbook = oApp.Workbooks.Open(ExcelFile)

            ' The Worksheets collection leaves chart sheets out, so their names are not listed.
            For Each sheet In oBook.Worksheets
                oSheet = CType(sheet, ExcelInterop.Worksheet)
                nomesPlanilhas.Add(oSheet.Name)
            Next

            ' The process is killed without closing the workbook, so nothing is saved.
            GetExcelProcess(oApp).Kill()
            oApp = Nothing
            oBook = Nothing

            Return nomesPlanilhas
        Catch ex As Exception
            If oApp IsNot Nothing Then GetExcelProcess(oApp).Kill()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Application exposes no process id, so the id is taken from the process that owns its main
    ''' window.
    ''' </summary>
    Public Shared Function GetExcelProcess(excelApp As ExcelInterop.Application) As Process
        Dim id As Integer
        GetWindowThreadProcessId(excelApp.Hwnd, id)
        Return Process.GetProcessById(id)
    End Function

    Public Function GerarModeloExcel(ByVal caminho As String, dados As Dictionary(Of String, String())) As ResultadoExecucao
        Dim oApp As ExcelInterop.Application = Nothing
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim colunasAtual As Integer = 1

            resultadoExecucao = ValidarInstalacaoExcel()

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            oApp = New ExcelInterop.Application
            Dim oWkb As ExcelInterop.Workbook
            Dim oSheet As ExcelInterop.Worksheet

            Dim value As Object = System.Reflection.Missing.Value

            resultadoExecucao.Sucesso = True

            oWkb = oApp.Workbooks.Add(value)
            oSheet = CType(oWkb.Sheets(1), ExcelInterop.Worksheet)

            'Montando as colunas e seus respectivos comentários
            For Each item As KeyValuePair(Of String, String()) In dados
                oSheet.Cells(1, colunasAtual) = item.Key

                ' item.Value(0) is a column letter, so "C" & 1 gives "C1". Value(1) is the width
                ' and Value(2) the comment text. Since the header text is written by position, the
                ' letter should match that position.
                With oSheet.Range(item.Value(0) & 1)
                    ' Excel raises an error when a cell already has a comment, so each letter must
                    ' appear once.
                    .AddComment(item.Value(2)) ' adiciona o texto do comentário 
                    .ColumnWidth = item.Value(1)
                    .Font.Bold = True
                    .Cells.NumberFormat = "@"
                End With

                colunasAtual += 1
            Next

            'Salvar e exibir 

            Dim fileExists As Boolean
            Try ' se arquivo existir checa se está aberto
                ' FileShare.None fails whenever any other process holds the file, for example
                ' Excel having it open. Any failure, including missing permission, is treated as
                ' the file being open.
                If System.IO.File.Exists(caminho) Then System.IO.File.Open(caminho, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            Catch
                fileExists = True
            End Try

            If Not fileExists Then
                Try
                    oWkb.SaveAs(caminho, ExcelInterop.XlFileFormat.xlWorkbookNormal, , , , False, ExcelInterop.XlSaveAsAccessMode.xlNoChange, , , , , )
                    oWkb.Close(True)

                    oApp.Quit()

                    Me.releaseObject(oSheet)
                    Me.releaseObject(oWkb)
                    Me.releaseObject(oApp)
                Catch
                    ' A save or close failure becomes Sucesso False with no message.
                    resultadoExecucao.Sucesso = False
                    EncerrarExcel(oApp)
                End Try
            Else ' caso esteja aberto
                resultadoExecucao.Mensagem = "O arquivo excel está aberto, feche-o por favor e prossiga com a operação."
                resultadoExecucao.Sucesso = False
                EncerrarExcel(oApp)
            End If
            Return resultadoExecucao

        Catch ex As Exception
            If oApp IsNot Nothing Then EncerrarExcel(oApp)
            Throw
        End Try
    End Function

    Public Function GerarModeloExcel(ByVal caminho As String, ByVal planilha As Planilha) As ResultadoExecucao
        Dim oApp As ExcelInterop.Application = Nothing
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim colunasAtual As Integer = 1

            resultadoExecucao = ValidarInstalacaoExcel()

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            resultadoExecucao.Sucesso = True

            oApp = New ExcelInterop.Application
            Dim oWkb As ExcelInterop.Workbook
            Dim oSheet As ExcelInterop.Worksheet

            Dim value As Object = System.Reflection.Missing.Value

            oWkb = oApp.Workbooks.Add(value)
            oSheet = CType(oWkb.Sheets(1), ExcelInterop.Worksheet)

            'Montando as colunas e seus respectivos comentários
            For Each item As Coluna In planilha.Colunas
                oSheet.Cells(1, colunasAtual) = item.Descricao

                With oSheet.Range(item.fxl & 1)
                    .Cells.AddComment(item.Comentario) ' adiciona o texto do comentário 
                    .Cells.ColumnWidth = item.Width
                    .Cells.Font.Bold = True
                    .Cells.NumberFormat = "@"
                End With
                colunasAtual += 1
            Next

            ' AutoFit runs after the widths above, so it can replace item.Width on columns that
            ' have content.
            oSheet.Columns.AutoFit()
            oSheet.Columns.Activate()
            oSheet.Visible = ExcelInterop.XlSheetVisibility.xlSheetVisible

            'Salvar e exibir 

            Dim fileExists As Boolean
            Try ' se arquivo existir checa se está aberto
                If System.IO.File.Exists(caminho) Then System.IO.File.Open(caminho, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            Catch
                fileExists = True
            End Try

            If Not fileExists Then
                Try
                    oWkb.SaveAs(caminho, ExcelInterop.XlFileFormat.xlWorkbookNormal, , , , False, ExcelInterop.XlSaveAsAccessMode.xlNoChange, , , , , )
                    oWkb.Close(True)

                    oApp.Quit()

                    Me.releaseObject(oSheet)
                    Me.releaseObject(oWkb)
                    Me.releaseObject(oApp)
                Catch
                    resultadoExecucao.Sucesso = False
                    EncerrarExcel(oApp)
                End Try
            Else ' caso esteja aberto
                resultadoExecucao.Mensagem = "O arquivo excel está aberto, feche-o por favor e prossiga com a operação."
                resultadoExecucao.Sucesso = False
                EncerrarExcel(oApp)
            End If
            Return resultadoExecucao

        Catch ex As Exception
            If oApp IsNot Nothing Then EncerrarExcel(oApp)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera uma planilha de Excel com o formato padrão forcaado com um Recordset. Esta é a versao 2 do GerarModeloExcel, gera planilha com formatacao padrao para coluna de data
    ''' </summary>
    ''' <param name="caminho">Diretório onde a planilha será gerada.</param>
    ''' <param name="planilha">Objeto com as informações sobre a planilha</param>
    ''' <param name="rsDados">Caso queira incluir alguma informação na planilha de acordo com a estrutura que está se gerando</param>
    ''' <returns>Retorno do processamento. Sucesso / Fracasso</returns>
    Public Function GerarModeloExcel(ByVal caminho As String, ByVal planilha As Planilha, Optional ByVal rsDados As Recordset = Nothing) As ResultadoExecucao
        Dim oApp As ExcelInterop.Application = Nothing
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim colunasAtual As Integer = 1

            resultadoExecucao = ValidarInstalacaoExcel()

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            oApp = New ExcelInterop.Application
            Dim oWkb As ExcelInterop.Workbook
            Dim oSheet As ExcelInterop.Worksheet

            Dim value As Object = System.Reflection.Missing.Value

            resultadoExecucao.Sucesso = True

            oWkb = oApp.Workbooks.Add(value)
            oSheet = CType(oWkb.Sheets(1), ExcelInterop.Worksheet)

            'Montando as colunas e seus respectivos comentários
            For Each item As Coluna In planilha.Colunas
                oSheet.Cells(1, colunasAtual) = item.Descricao

                With oSheet.Range(item.fxl & 1)
                    .Cells.AddComment(item.Comentario) ' adiciona o texto do comentário 
                    .Cells.Comment.Shape.TextFrame.AutoMargins = True
                    .Cells.ColumnWidth = item.Width
                    .Cells.Font.Bold = True
                    .Cells.NumberFormat = "@"
                    oSheet.Columns.NumberFormat = "@"
                End With

                colunasAtual += 1
            Next
            'jogando os dados do recordset se o mesmo nao esta vazio 
            If Not IsNothing(rsDados) AndAlso rsDados.State = 1 Then
                ' Fields are written in the recordset's order starting at A2, not matched to
                ' planilha.Colunas.
                oSheet.Range(oSheet.Cells(2, 1), oSheet.Cells(2, 1)).CopyFromRecordset(rsDados)
            End If

            oSheet.Columns.AutoFit()
            oSheet.Columns.Activate()
            oSheet.Visible = ExcelInterop.XlSheetVisibility.xlSheetVisible

            'Salvar e exibir 

            Dim fileExists As Boolean
            Try ' se arquivo existir checa se está aberto
                If System.IO.File.Exists(caminho) Then System.IO.File.Open(caminho, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            Catch
                fileExists = True
            End Try

            If Not fileExists Then
                Try
                    oWkb.SaveAs(caminho, ExcelInterop.XlFileFormat.xlWorkbookNormal, , , , False, ExcelInterop.XlSaveAsAccessMode.xlNoChange, , , , , )
                    oWkb.Close(True)

                    oApp.Quit()

                    Me.releaseObject(oSheet)
                    Me.releaseObject(oWkb)
                    Me.releaseObject(oApp)
                Catch
                    resultadoExecucao.Sucesso = False
                    EncerrarExcel(oApp)
                End Try
            Else ' caso esteja aberto
                resultadoExecucao.Mensagem = "O arquivo excel está aberto, feche-o por favor e prossiga com a operação."
                resultadoExecucao.Sucesso = False
                EncerrarExcel(oApp)
            End If
            Return resultadoExecucao

        Catch ex As Exception
            If oApp IsNot Nothing Then EncerrarExcel(oApp)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Suporta a geração da exportação de uma planilha ou multiplas planilhas quando fornecidas
    ''' </summary>
    ''' <param name="caminho">Caminho onde o arquivo será salvo, apontamento de um Path do sistema</param>
    ''' <param name="planilhas">Planilha a ser exportada com seu cabeçalho</param>
    ''' <returns>Se retorno da execução foi com sucesso ou não e caso tenha sido com erro alguma mensagem sobre ele</returns>
    ''' <remarks>Para métodos que recebam apenas uma planilha, utilizar esta sobrecarga encapsulando a planilha em um Array
    ''' <example>GerarModeloExcel("C:\teste.xls", {estruturaPlanilha})</example></remarks>
    Public Function GerarModeloExcel(ByVal caminho As String, planilhas As List(Of Planilha)) As ResultadoExecucao
        Dim oApp As ExcelInterop.Application = Nothing
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim colunasAtual As Integer = 1

            resultadoExecucao = ValidarInstalacaoExcel()

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            oApp = New ExcelInterop.Application

            resultadoExecucao.Sucesso = True

            Dim value As Object = System.Reflection.Missing.Value

            Dim oWkb As ExcelInterop.Workbook
            Dim oSheet As ExcelInterop.Worksheet
            Dim oColuna As ExcelInterop.Range
            Dim contador As Integer = 1

            oWkb = oApp.Workbooks.Add(value)

            For Each planilha As Planilha In planilhas

                ' The first planilha reuses the workbook's last existing sheet instead of adding
                ' one. Any default sheets before it stay in the file.
                If contador > 1 Then 'para nao repetir a aba
                    oWkb.Sheets.Add(After:=oWkb.Sheets(oWkb.Sheets.Count))
                End If

                oSheet = CType(oWkb.Sheets(oWkb.Sheets.Count), ExcelInterop.Worksheet)

                ' Excel rejects duplicate sheet names, so each planilha.Nome must be unique within
                ' the list.
                oSheet.Name = planilha.Nome

                colunasAtual = 1

                'Montando as colunas e seus respectivos comentários
                For Each coluna As Coluna In planilha.Colunas
                    oSheet.Cells(1, colunasAtual) = coluna.Descricao

                    oColuna = oSheet.Range(coluna.fxl & 1)

                    If Not coluna.Comentario.Trim = "" Then 'para nao adicionar espaco vazio se não há texto no comentário.
                        oColuna.Cells.AddComment(coluna.Comentario) ' adiciona o texto do comentário 
                    End If

                    oColuna.Cells.ColumnWidth = coluna.Width
                    oColuna.Cells.Font.Bold = True
                    oColuna.Cells.NumberFormat = "@"
                    oSheet.Columns.NumberFormat = "@"
                    colunasAtual = colunasAtual + 1
                Next
                oSheet.Columns.AutoFit()
                oSheet.Visible = ExcelInterop.XlSheetVisibility.xlSheetVisible

                contador += 1
            Next

            'selecionando a A1 de cada planilha
            For index = oWkb.Sheets.Count To 1 Step -1
                oSheet = CType(oWkb.Sheets(index), ExcelInterop.Worksheet)
                oSheet.Select()
                oSheet.Range("A1").Select()
            Next index

            'Salvar e exibir 
            Dim fileExists As Boolean
            Try ' se arquivo existir checa se está aberto
                If System.IO.File.Exists(caminho) Then System.IO.File.Open(caminho, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            Catch
                fileExists = True
            End Try

            If Not fileExists Then
                Try
                    oWkb.SaveAs(caminho, ExcelInterop.XlFileFormat.xlWorkbookNormal, , , , False, ExcelInterop.XlSaveAsAccessMode.xlNoChange, , , , , )
                    For index = 1 To oWkb.Sheets.Count
                        releaseObject(oWkb.Sheets(index))
                    Next index

                    oWkb.Close(True)

                    oApp.Quit()

                    Me.releaseObject(oWkb)
                    Me.releaseObject(oApp)
                Catch
                    resultadoExecucao.Sucesso = False
                    EncerrarExcel(oApp)
                End Try
            Else ' caso esteja aberto
                resultadoExecucao.Mensagem = "O arquivo excel está aberto, feche-o por favor e prossiga com a operação."
                resultadoExecucao.Sucesso = False
                EncerrarExcel(oApp)
            End If
            Return resultadoExecucao

        Catch ex As Exception
            If oApp IsNot Nothing Then EncerrarExcel(oApp)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera a exportação de uma planilha Excel sem dependência do Excel ser instalado na máquina tanto do servidor quanto cliente desde a versão UAU 9.3.7.2
    ''' </summary>
    ''' <param name="nomesTabelas">Nomes das tabelas onde o cabeçalho está separado por ITEM e as tabelas separadas pelo caracter PIPE "|". Se for apenas uma tabela não usar o caracter PIPE "|".
    ''' Caso você queira quebrar a linha passe o caracter de controle "<br>"</param>
    ''' <param name="nomesColunas">Nomes das colunas onde o cabeçalho está separado por , e cada tabela é separada pelo caracter PIPE "|". Se for apenas uma tabela não usar o caracter PIPE "|".
    ''' Caso você queira quebrar a linha passe o caracter de controle "<br>"</param>
    ''' <param name="listRsDados">(OPCIONAL) Informe os recordsets que irão gerar os dados da planilha de acordo com o cabeçalho informado.</param>
    ''' <param name="comentarios">(OPCIONAL) Informe uma lista com todos os comentários, caso queira preencher o cabeçalho com comentários. Ex: Cabeçalho:Nome,Endereço -> Comentários:Comentário1,Comentário2</param>
    ''' <param name="colorBackground">(OPCIONAL) Informe uma cor padrão para as colunas em formato RGB. Ex: (1,2,3,4). A primeira coluna considera a quantidade de colunas reais da planilha. Caso queira apenas definir o background de uma coluna passe o valor nothing ex: (1,nothing,3,4).</param>
    ''' <param name="colunasDatas">(OPCIONAL) Informe as colunas que possuem o formato de EXCEL referente a uma data. Ex: Colunas coluna X com o tipo data então E:42424, onde a coluna refere-se ao caracter de Coluna, que é sequencial
    ''' para cada tabela de banco informado no nome das tabelas. E é o identificar numérico de uma data Excel. Ex: 42424</param>
    ''' <returns>Array de Byte referente ao arquivo gerado.</returns>
    Public Function GerarModeloSemDepencendiaExcelGetAsByteArray(ByVal nomesTabelas As String, ByVal nomesColunas As String, ByVal comentarios As List(Of String), Optional ByVal listRsDados As List(Of Recordset) = Nothing, Optional ByVal colorBackground As List(Of String) = Nothing, Optional ByVal colunasDatas As Dictionary(Of Integer, Integer) = Nothing, Optional colunasCalculadas As List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)) = Nothing) As Byte()
        Try
            Dim planilhas As New List(Of Planilha)
            Dim tabelaPai As DataTable
            Dim listaTabelas As List(Of String)
            Dim listaColunas As List(Of String)
            Dim idxTabela As Integer
            Dim ds As New DataSet

            'Fazendo um Split com PIPE para retornar cada uma das tabelas.
            listaTabelas = nomesColunas.Split("|"c).ToList

            For Each tabela In listaTabelas

                'Fazendo o Split com virgula para pegar as colunas de cada tabela.
                listaColunas = tabela.Split(","c).ToList

                tabelaPai = New DataTable
                ' nomesTabelas needs at least as many "|" parts as nomesColunas, otherwise the
                ' index is out of range. Example: "Clientes|Itens" with "Nome,Cidade|Codigo,Valor"
                ' gives two tables of two columns each.
                tabelaPai.TableName = nomesTabelas.Split("|"c)(idxTabela).Trim

                For Each coluna In listaColunas
                    ' Repeated column names within one group make Columns.Add throw.
                    tabelaPai.Columns.Add(coluna.Trim)
                Next

                ds.Tables.Add(tabelaPai)

                idxTabela += 1
            Next

            ' alterarNome is False here, so the given table names become the sheet names.
            Return DataSetToExcelGetAsByteArray(ds, listRsDados, comentarios, False, colorBackground, colunasDatas, colunasCalculadas)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera a exportação com a formatação de uma planilha Excel excel sem dependência do Excel ser instalado na máquina tanto do servidor quanto cliente desde a versão UAU 9.3.7.2
    ''' </summary>
    ''' <param name="dataSet">Dataset onde cada tabela representa uma aba da planilha gerada, sendo as colunas uma coluna da mesma.</param>
    ''' <param name="listRsDados">(OPCIONAL) Informe os recordsets que irão gerar os dados da planilha de acordo com o cabeçalho informado.</param>
    ''' <param name="coresBackground">(OPCIONAL) Informe uma cor padrão para as colunas em formato RGB. Ex: (1,2,3,4). A primeira coluna considera a quantidade de colunas reais da planilha. Caso queira apenas definir o background de uma coluna passe o valor nothing ex: (1,nothing,3,4).</param>
    ''' <param name="comentarios">(OPCIONAL) Informe uma lista com todos os comentários, caso queira preencher o cabeçalho com comentários. Ex: Cabeçalho:Nome,Endereço -> Comentários:Comentário1,Comentário2</param>
    ''' <param name="colunasDatas">(OPCIONAL) Informe as colunas que possuem o formato de EXCEL referente a uma data. Ex: Colunas coluna X com o tipo data então E:42424, onde a coluna refere-se ao caracter de Coluna, que é sequencial
    ''' para cada tabela de banco informado no nome das tabelas. E é o identificar numérico de uma data Excel. Ex: 42424</param>
    ''' <returns>Array de Byte (EpPlus.ExcelPackage) referente ao arquivo gerado para fácil manpilação.</returns>
    Public Function DataSetToExcelGetAsByteArray(ByVal dataSet As DataSet, Optional ByVal listRsDados As List(Of Recordset) = Nothing, Optional ByVal comentarios As List(Of String) = Nothing, Optional ByVal alterarNome As Boolean = True, Optional ByVal coresBackground As List(Of String) = Nothing, Optional ByVal colunasDatas As Dictionary(Of Integer, Integer) = Nothing, Optional colunasCalculadas As List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)) = Nothing) As Byte()
        Try
            Dim ex As New ExcelPackage()
            Dim planilha As ExcelWorksheet
            Dim contador As Integer = 0
            Dim contadorComentario As Object = 1
            Dim cores As String()
            Dim j As Object
            Dim listDs As New List(Of DataSet)
            Dim rsDadosExcel As Recordset
            Dim qtdRegDadosExcel As Integer

            'Recordsets que irão gerar os dados para jogar nas tabelas informadas.
            If Not IsNothing(listRsDados) Then
                For Each rsDados In listRsDados
                    If rsDados.State = 1 Then
                        ' An ADO clone has its own current-record pointer, so working on it does
                        ' not move rsDados.
                        rsDadosExcel = rsDados.Clone()
                        ' Only the count of the last open recordset survives this loop, and that
                        ' count drives formula rows on every sheet.
                        qtdRegDadosExcel = rsDados.RecordCount
                        listDs.Add(MetodosGerais.ConverterRecordSetToDataSet(rsDadosExcel))
                    End If
                Next
            End If

            For Each tabela As DataTable In dataSet.Tables
                If alterarNome Then
                    ' This renames the caller's DataTable objects, not only the sheets.
                    tabela.TableName = "Planilha" & contador + 1
                End If

                planilha = ex.Workbook.Worksheets.Add(tabela.TableName)

                ' Only open recordsets are added to listDs. A closed one therefore shifts every
                ' later recordset one sheet earlier.
                If listDs.Count > 0 AndAlso listDs.Count > contador AndAlso listDs(contador).Tables.Count > 0 Then
                    ' This load and the one on the next line both start at A1 with headers, and
                    ' their order matters. The recordset's rows are written first. The structural
                    ' table then overwrites row 1 with its own column names. When that table has
                    ' no rows, rows 2 and down keep the recordset data.
                    planilha.Cells("A1").LoadFromDataTable(listDs.Item(contador).Tables(0), True)
                End If

                planilha.Cells("A1").LoadFromDataTable(tabela, True)

                ' contadorComentario is not reset per sheet, so the comment list is consumed
                ' across sheets in order. For example, if sheet 1 has 3 columns it uses comments
                ' 0–2, and sheet 2 starts at comment 3.
                If Not IsNothing(comentarios) Then
                    j = 1
                    While contadorComentario <= comentarios.Count
                        planilha.Cells(1, j).AddComment(comentarios(contadorComentario - 1), "REF")
                        If Not IsNothing(coresBackground) Then
                            ' coresBackground is indexed in step with comentarios, so it needs at
                            ' least as many entries as there are comments. Each entry is
                            ' "A,R,G,B", for example "255,200,230,255", and the alpha channel
                            ' comes first.
                            cores = Split(coresBackground.Item(contadorComentario - 1), ",")
                            ' Fill and borders cover rows 1 to 1000 whatever the data length.
                            planilha.Cells(1, j, 1000, j).Style.Fill.PatternType = ExcelFillStyle.Solid
                            planilha.Cells(1, j, 1000, j).Style.Fill.BackgroundColor.SetColor(CInt(cores(0)), CInt(cores(1)), CInt(cores(2)), CInt(cores(3)))

                            planilha.Cells(1, j, 1000, j).Style.Border.Top.Style = ExcelBorderStyle.Thin
                            planilha.Cells(1, j, 1000, j).Style.Border.Left.Style = ExcelBorderStyle.Thin
                            planilha.Cells(1, j, 1000, j).Style.Border.Right.Style = ExcelBorderStyle.Thin
                            planilha.Cells(1, j, 1000, j).Style.Border.Bottom.Style = ExcelBorderStyle.Thin

                            cores = {"255", "208", "206", "206"}
                            planilha.Cells(1, j, 1000, j).Style.Border.Top.Color.SetColor(cores(0), cores(1), cores(2), cores(3))
                            planilha.Cells(1, j, 1000, j).Style.Border.Left.Color.SetColor(cores(0), cores(1), cores(2), cores(3))
                            planilha.Cells(1, j, 1000, j).Style.Border.Right.Color.SetColor(cores(0), cores(1), cores(2), cores(3))
                            planilha.Cells(1, j, 1000, j).Style.Border.Bottom.Color.SetColor(cores(0), cores(1), cores(2), cores(3))
                        End If

                        contadorComentario += 1
                        j += 1

                        ' The loop also ends when comments run out before the sheet's columns do.
                        If j > tabela.Columns.Count Then
                            Exit While
                        End If
                    End While
                End If

                planilha.Cells("1:1").Style.Font.Bold = True

                'Seta o formato inicial como string para não ficar doido, e cada coluna especifica a sua máscara, o qual a própria máscara já seta.
                planilha.Cells("1:1").Style.Numberformat.Format = "@"
                planilha.Cells.Style.Numberformat.Format = "@"

                ' Values are compared with the zero-based sheet index contador. On a matching
                ' sheet, every key is formatted as a date column, using 1-based column numbers and
                ' the current culture's short date pattern.
                If Not IsNothing(colunasDatas) AndAlso colunasDatas.ContainsValue(contador) Then
                    For Each colunaData As KeyValuePair(Of Integer, Integer) In colunasDatas
                        planilha.Column(colunaData.Key).Style.Numberformat.Format = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                    Next
                End If

                ' Item1 is compared, ignoring case, with the sheet's TableName. When alterarNome
                ' is True that name is already "PlanilhaN". Item2.Item1 is the format string,
                ' Item2.Item2 holds the column numbers for it, and Item3 is the 1-based target
                ' column.
                If Not colunasCalculadas Is Nothing Then
                    'Planilha atual pegando as colunas calculadas e passando como uma lista de Item1(Formula),Item2.Item1(Nome Planilha),Item2.Item2(Lista com as cols do Item1),Item3(Posição da coluna que irá aparecer o resultado enviado qtd de colunas-1)
                    Dim colunas = (From f In colunasCalculadas Where f.Item1.Equals(tabela.TableName, StringComparison.OrdinalIgnoreCase) Select New Tuple(Of String, List(Of Integer), Integer)(f.Item2.Item1, f.Item2.Item2, f.Item3)).ToList
                    If colunas.Count > 0 Then
                        AplicarFormulasGenericas(planilha, qtdRegDadosExcel, colunas)
                    End If
                End If

                planilha.Cells.AutoFitColumns()
                contador += 1
            Next

            ' The package is returned as bytes and nothing is written to disk.
            Return ex.GetAsByteArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Aplica as fórmulas em um EXCEL
    ''' </summary>
    ''' <param name="rowsCount">Quantidade de Rows (Linhas)</param>
    ''' <param name="formulas">Lista de Formulas no formato Tupla [Item1 -> Fórmula, Item2 -> Lista de Colunas aplicadas na fórmula, Item3 -> Posição onde será escrito a formule]</param>
    Private Sub AplicarFormulasGenericas(ByVal workSheet As ExcelWorksheet, ByVal rowsCount As Integer, ByVal formulas As List(Of Tuple(Of String, List(Of Integer), Integer)))
        ' Data starts in row 2, so the last data row is the record count plus one. The minimum of
        ' 2 makes sure row 2 still gets formulas when there are no records. Example: 3 records
        ' means rows 2 to 4.
        rowsCount += 1
        If rowsCount < 2 Then rowsCount = 2
        For i = 2 To rowsCount
            For Each formula In formulas
                ' Each listed column number becomes that column's address in the same row. For
                ' example, format "{0}*{1}" with columns [2,3] in row 4 gives "=B4*C4". The format
                ' needs no more placeholders than listed columns, otherwise String.Format throws.
                Dim letras = formula.Item2.Select(Function(c) workSheet.Cells(i, c).Address).ToArray()
                Dim formulaFinal = String.Format(formula.Item1, letras)
                workSheet.Cells(i, formula.Item3).Formula = "=" & formulaFinal
            Next
        Next
    End Sub

    ''' <summary>
    ''' ReleaseComObject decrements the wrapper's reference count. obj is ByVal, so setting it to
    ''' Nothing clears only this copy, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' A full garbage collection runs on every call.
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Quits Excel without asking to save open workbooks, ignoring a failed Quit, and releases
    ''' the COM object.
    ''' </summary>
    Private Sub EncerrarExcel(ByVal oApp As ExcelInterop.Application)
        Try
            oApp.DisplayAlerts = False
            oApp.Quit()
        Catch
        End Try
        releaseObject(oApp)
    End Sub

#Region "Criação"

    ''' <summary>
    ''' Gera uma Plainilha preenchida com as informações passadas no RS.
    ''' As mesmas serão alocadas na planilha, começando sempre na aba "Sheet1" e nas células A1,B1...x1.
    ''' 
    ''' </summary>
    ''' <param name="listaCampos">String separada por ; ( Ex. Bem Ocorrencia;Coluna 1;coluna2;coluna 3) </param>
    ''' <param name="rsDadosPlanilha">RecordSet com as informações que serão gravadas nas Colunas</param>
    ''' <returns>
    ''' ResultadoExecucao
    ''' </returns>
    Public Function GerarPlanilhaExcelPreenchida(ByVal listaCampos As String, ByVal rsDadosPlanilha As Recordset, Optional ByVal caminho As String = "") As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao

            Dim campos() As String

            Dim i As Integer = 0

            resultado = ValidarInstalacaoExcel()

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Sucesso ends True even when RecordCount is 0 and nothing is generated. ADO reports
            ' -1 when the cursor cannot count, which also skips generation.
            resultado.Sucesso = False

            If rsDadosPlanilha.RecordCount > 0 Then

                ' cria uma instância do Excel
                aplicacao = New ExcelInterop.Application

                ' preenche as informações no Excel 
                Dim Planilha As ExcelInterop.Worksheet
                ' This local arquivo hides the field of the same name.
                Dim arquivo As ExcelInterop.Workbook
                'criando o arquivo
                arquivo = aplicacao.Application.Workbooks.Add(Type.Missing)

                ' seleciona a aba 1 do arquivo
                Planilha = CType(arquivo.Sheets(1), ExcelInterop.Worksheet)
                Planilha.Activate()

                'Adicionando os cabeçalhos da planilha
                campos = Split(listaCampos, ";")

                For i = 0 To UBound(campos)
                    Planilha.Columns.NumberFormat = "@"
                    Planilha.Cells(1, i + 1) = campos(i)
                Next i

                'Dados do cabeçalho para baixo
                Planilha.Range(Planilha.Cells(2, 1), Planilha.Cells(2, 1)).CopyFromRecordset(rsDadosPlanilha)


                'selecionando toda a área e definindo o tamanho conforme o conteúdo
                aplicacao.Columns.AutoFit()

                If Not String.IsNullOrEmpty(caminho) Then
                    arquivo.SaveAs(caminho, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing,
                                        ExcelInterop.XlSaveAsAccessMode.xlNoChange, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                    ' fecha o arquivo, mantendo a aplicação aberta
                    arquivo.Close(True, Type.Missing, Type.Missing)

                    releaseObject(Planilha)
                    releaseObject(arquivo)
                    aplicacao.Quit()
                Else
                    aplicacao.Visible = True
                End If

                aplicacao = Nothing
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            If aplicacao IsNot Nothing Then EncerrarExcel(aplicacao)
            aplicacao = Nothing

            Throw
        End Try
    End Function

    Public Function ValidarInstalacaoExcel() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        'Verificação se o Excel está instalado corretamente na máquina
        Try
            ' When the key is missing, the method returns with the message set and Sucesso left at
            ' its default.
            If Not VerificarSeExcelEstahInstalado() Then
                resultado.Mensagem = "O Excel não está devidamente instalado nesta estação de trabalho, verifique."
                Return resultado
            Else
                resultado.Sucesso = resultado.Mensagem.Trim = ""
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que verifica qual versão do Excel está instalada na máquina atrav?de própriedades do Windows. A funçãoabaixo checa se existe uma chave "excel.applicati" no registro do Windows.
    ''' </summary>
    Public Function VerificarSeExcelEstahInstalado() As Boolean
        Try

            ' This checks only that the Excel.Application ProgID is registered under
            ' HKEY_CLASSES_ROOT; no version is checked.
            Return Not Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("excel.application") Is Nothing

        Catch
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Cria um arquivo em extensão xlsx conforme a consultado no banco de dados
    ''' </summary>
    ''' <param name="consultaSQL">Consulta SQL que será buscada no banco</param>
    ''' <param name="caminhoArquivo">Path onde será gerado o arquivo</param>
    Public Sub CriarArquivoExcelXLSxPorConsulta(ByVal consultaSQL As String, ByVal caminhoArquivo As String, Optional formatarData As Boolean = False)

        Dim objRelExcel As New RelatorioExcel

        Dim fileInfo = New System.IO.FileInfo(caminhoArquivo)

        ' ExcelPackage loads the file if it already exists. Adding a worksheet whose name is
        ' already there then throws, so repeating the same query to the same path fails.
        Dim excelPackage = New ExcelPackage(fileInfo)
        Dim table = objRelExcel.RetornarDataSetConsulta(consultaSQL).Tables(0)

        Dim listaColunas As List(Of DataColumn)

        Try
            Dim worksheet = excelPackage.Workbook.Worksheets.Add(table.TableName)
            worksheet.Cells("A1").LoadFromDataTable(table, True)

            'Seta o formato inicial como string para não ficar doido, e cada coluna especifica a sua máscara, o qual a própria máscara já seta.
            worksheet.Cells.Style.Numberformat.Format = "@"
            ' The whole sheet is set to text first, then DateTime columns get "dd/mm/yyyy" while
            ' their header cell goes back to text.
            If formatarData Then
                listaColunas = table.Columns.Cast(Of DataColumn).ToList
                For i As Integer = 0 To listaColunas.Count - 1
                    If listaColunas(i).DataType.Name = "DateTime" Then
                        worksheet.Column(i + 1).Style.Numberformat.Format = "dd/mm/yyyy"
                        worksheet.Cells(1, i + 1).Style.Numberformat.Format = "@"
                    End If
                Next
            End If
            worksheet.Cells.AutoFitColumns()

            excelPackage.Save()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Valida se todos os itens de um item são vazio
    ''' </summary>
    Public Function LinhaVaziaExcel(ByVal dados As Fields) As Boolean
        Try

            Dim qtdVazia As Integer

            For i As Integer = 0 To dados.Count - 1
                ' Appending "" turns Null or Nothing values into "". A Fields collection with no
                ' fields counts as empty and returns True.
                If Trim(dados(i).Value & "") = "" Then qtdVazia += 1
            Next

            Return qtdVazia = dados.Count

        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Valida se as colunas do arquivo são as mesmas do modelo de referencia
    ''' </summary>
    ''' <param name="dados">Dados com as colunas do arquivo</param>
    ''' <param name="colunas">Colunas ideais para referencia</param>
    ''' <returns>Detalhes da validação</returns>
    Public Function ValidarColunas(dados As Recordset, colunas As List(Of String), Optional retornarSoColunasQueFaltam As Boolean = False) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim indexColuna As Integer

        Try

            'Reduzindo as colunas
            For i As Integer = 0 To dados.Fields.Count - 1
                Dim Coluna = dados.Fields(i).Name
                ' The comparison is exact and case-sensitive. Each field removes only the first
                ' match, and extra fields in dados are ignored.
                indexColuna = colunas.FindIndex(Function(x) x = Coluna)
                ' Entries are removed from the caller's list, so colunas holds only the missing
                ' names afterwards.
                If indexColuna > -1 Then colunas.RemoveAt(indexColuna)
            Next

            'Se sobrou coluna é por que o arquivo não tem todas as colunas
            If colunas.Count > 0 Then
                'Caso seja para retornar todas as colunas que faltam da planilha
                If retornarSoColunasQueFaltam Then
                    ' In this mode the message is just the comma-separated missing names. Sucesso
                    ' stays at its default.
                    result.AddMensagem($"{String.Join(", ", colunas.ToArray)}")
                Else
                    result.AddMensagem($"As colunas do arquivo não estão definidas conforme o modelo esperado. Está faltando as colunas: {String.Join(", ", colunas.ToArray)}" & vbCrLf)
                End If
                Return result
            Else
                'Tudo OK!
                result.Sucesso = True
                Return result
            End If

        Catch
            Throw
        End Try

    End Function

#End Region

#Region "Scritpo Assinatura Eletronica"

    ''' <summary>
    ''' Gera a exportação de uma planilha Excel sem dependência do Excel ser instalado na máquina, montando o cabeçalho de cada tabela e salvando o arquivo no caminho informado.
    ''' </summary>
    ''' <param name="caminho">Caminho onde o arquivo será salvo.</param>
    ''' <param name="nomesTabelas">Nomes das tabelas separados pelo caracter PIPE "|".</param>
    ''' <param name="cabecalho">Nomes das colunas separados por , e cada tabela separada pelo caracter PIPE "|".</param>
    ''' <returns>Se retorno da execução foi com sucesso ou não e caso tenha sido com erro alguma mensagem sobre ele</returns>
    Public Function GerarModeloSemDependenciaExcel(ByVal caminho As String, ByVal nomesTabelas As String, ByVal cabecalho As String, ByVal comentarios As List(Of String), Optional ByVal rsDados As Recordset = Nothing, Optional ByVal corZebrado As Integer() = Nothing, Optional estilosCabecalho As Dictionary(Of Integer, Tuple(Of Integer(), Integer(), Boolean, Integer, Integer, Boolean, Double)) = Nothing, Optional estilosColunas As Dictionary(Of Integer, Tuple(Of Boolean, String, Integer, Boolean)) = Nothing, Optional colunasParaRemover As String() = Nothing, Optional colunasCalculadas As List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)) = Nothing) As ResultadoExecucao
        Dim novoArquivo As New ArquivoExcel
        Dim planilhas As New List(Of Planilha)
        Dim listaTabelas As List(Of String)
        Dim listaColunas As List(Of String)
        Dim idxTabela As Integer
        Dim ds As New DataSet
        Dim tabelaPai As DataTable
        Try
            'Fazendo um Split com PIPE para retornar cada uma das tabelas.
            listaTabelas = cabecalho.Split("|"c).ToList

            For Each tabela In listaTabelas

                'Fazendo o Split com virgula para pegar as colunas de cada tabela.
                listaColunas = tabela.Split(","c).ToList

                tabelaPai = New DataTable
                tabelaPai.TableName = nomesTabelas.Split("|"c)(idxTabela).Trim

                For Each coluna In listaColunas
                    ' Empty names between commas are skipped here, unlike the byte-array version.
                    If Not String.IsNullOrEmpty(coluna) Then
                        tabelaPai.Columns.Add(coluna.Trim)
                    End If
                Next

                ds.Tables.Add(tabelaPai)

                idxTabela += 1
            Next

            Return DataSetToExcel(ds, caminho, rsDados, comentarios, False, corZebrado, estilosCabecalho, estilosColunas, colunasParaRemover, colunasCalculadas)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera a exportação com a formatação de uma planilha Excel excel sem dependência do Excel ser instalado na máquina tanto do servidor quanto cliente.
    ''' </summary>
    ''' <param name="dataSet">Dataset onde cada tabela representa uma aba da planilha gerada, sendo as colunas uma coluna da mesma.</param>
    ''' <param name="rsDados">(OPCIONAL) Informe o recordset que irá gerar os dados da planilha de acordo com o cabeçalho informado.</param>
    ''' <param name="comentarios">(OPCIONAL) Informe uma lista com todos os comentários, caso queira preencher o cabeçalho com comentários. Ex: Cabeçalho:Nome,Endereço -> Comentários:Comentário1,Comentário2</param>
    ''' <param name="colunasCalculadas">(OPCIONAL) Informe Funções no nível de planilha, ex: SOMA(LetraDeColunaNumeroDeLinha:LetraDeColunaNumeroDeLinha)</param>
    ''' <returns>Se retorno da execução foi com sucesso ou não e caso tenha sido com erro alguma mensagem sobre ele</returns>
    Public Function DataSetToExcel(ByVal dataSet As DataSet, ByVal filePath As String, Optional ByVal rsDados As Recordset = Nothing, Optional ByVal comentarios As List(Of String) = Nothing, Optional ByVal alterarNome As Boolean = True, Optional ByVal corZebrado As Integer() = Nothing, Optional estilosCabecalho As Dictionary(Of Integer, Tuple(Of Integer(), Integer(), Boolean, Integer, Integer, Boolean, Double)) = Nothing, Optional estilosColunas As Dictionary(Of Integer, Tuple(Of Boolean, String, Integer, Boolean)) = Nothing, Optional colunasParaRemover As String() = Nothing, Optional colunasCalculadas As List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)) = Nothing) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim package = New ExcelPackage
        Dim planilha As ExcelWorksheet
        ' Numbering starts at 1 here, giving Planilha1, Planilha2 and so on, the same names as the
        ' byte-array version.
        Dim contador As Integer = 1
        Dim contadorComentario As Object = 1
        Dim rowsCount As Integer
        Dim dsDados As New DataSet
        Dim isOpen As Boolean
        Try

            resultadoExecucao.Sucesso = True

            'Abortar ao arquivo estar aberto
            Try
                If System.IO.File.Exists(filePath) Then System.IO.File.Open(filePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            Catch
                isOpen = True
            End Try

            If Not isOpen Then
                Try
                    Dim rsDadosExcel As Recordset
                    If Not rsDados Is Nothing AndAlso rsDados.State = 1 Then
                        rsDadosExcel = rsDados.Clone()
                        rowsCount = rsDados.RecordCount
                    Else
                        rsDadosExcel = Nothing
                    End If

                    For Each tabela As DataTable In dataSet.Tables

                        If alterarNome Then tabela.TableName = "Planilha" & contador

                        planilha = package.Workbook.Worksheets.Add(tabela.TableName)

                        If Not rsDadosExcel Is Nothing AndAlso rsDadosExcel.State = 1 Then
                            ' The recordset clone is converted once for every sheet in the loop.
                            dsDados = MetodosGerais.ConverterRecordSetToDataSet(rsDadosExcel)

                            If Not colunasParaRemover Is Nothing Then
                                'Caso tenha coluna para remover do recordset carregado anteriormente
                                RemoverColunas(dsDados, colunasParaRemover)
                            End If
                            ' The header comes from tabela and the recordset rows go in from A2
                            ' without a header. The rows are placed by column order, not by name,
                            ' so removed columns must already be gone to keep them aligned.
                            planilha.Cells("A1").LoadFromDataTable(tabela, True)
                            planilha.Cells("A2").LoadFromDataTable(dsDados.Tables(0), False)
                        Else
                            planilha.Cells("A1").LoadFromDataTable(tabela, True)
                        End If


                        If Not comentarios Is Nothing Then
                            Dim j As Object = 1
                            ' As in the byte-array version, contadorComentario carries over
                            ' between sheets, so comments continue where the previous sheet
                            ' stopped.
                            While contadorComentario <= comentarios.Count
                                planilha.Cells(1, j).AddComment(comentarios(contadorComentario - 1), "REF") ' adiciona o texto do comentário 
                                contadorComentario += 1
                                j += 1
                                If j > tabela.Columns.Count Then
                                    Exit While
                                End If
                            End While
                        End If

                        planilha.Cells("1:1").Style.Font.Bold = True

                        'Seta o formato inicial como string para não ficar doido, e cada coluna especifica a sua máscara, o qual a própria máscara já seta.
                        planilha.Cells("1:1").Style.Numberformat.Format = "@"
                        planilha.Cells.Style.Numberformat.Format = "@"

                        ' Setando style default AutoFit em todas as colunas
                        planilha.Cells.AutoFitColumns()
                        contador += 1

                        'Caso estilosColunas esteja preenchido, entao caminho para aplicar estilo de coluna(AutoFit, fontsize e NumberFormat)
                        If estilosColunas IsNot Nothing Then
                            AplicarEstiloColunas(planilha, estilosColunas)
                        End If

                        'Caso Cor Zebrado estiver preenchido, entao aplicando a logica de pintar uma linha sim outra nao
                        If corZebrado IsNot Nothing Then
                            AplicarZebrado(planilha, corZebrado)
                        End If

                        'Caso estilosCabecalho esteja preenchido, entao entra na validaçao de aplicar o Style para cada coluna do cabeçalho
                        If estilosCabecalho IsNot Nothing Then
                            AplicarEstiloCabecalho(planilha, estilosCabecalho)
                        End If

                        If colunasCalculadas IsNot Nothing AndAlso colunasCalculadas.Count > 0 Then
                            'Planilha atual pegando as colunas calculadas e passando como uma lista de Item1(Formula),Item2.Item1(Nome Planilha),Item2.Item2(Lista com as cols do Item1),Item3(Posição da coluna que irá aparecer o resultado enviado qtd de colunas-1)
                            Dim colunas = (From f In colunasCalculadas Where f.Item1.Equals(tabela.TableName, StringComparison.OrdinalIgnoreCase) Select New Tuple(Of String, List(Of Integer), Integer)(f.Item2.Item1, f.Item2.Item2, f.Item3)).ToList
                            If colunas.count <> 0 Then
                                ' rowsCount stays 0 when no open recordset was given, so formulas
                                ' go into row 2 only.
                                AplicarFormulasGenericas(planilha, rowsCount, colunas)
                            End If
                        End If
                    Next

                    'Salvar e exibir 
                    package.SaveAs(New System.IO.FileInfo(filePath))
                Catch
                    ' Any failure while building or saving ends up as Sucesso False with no
                    ' message.
                    resultadoExecucao.Sucesso = False
                End Try
            Else
                resultadoExecucao.Mensagem = "O arquivo Excel está aberto. Feche-o por favor e prossiga com a operação."
                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AplicarZebrado(ByRef workSheet As ExcelWorksheet, corFundo As Integer())
        Dim linhaPar As Boolean = True

        ' corFundo must hold exactly four values, alpha first, otherwise no row is painted.
        If Not corFundo Is Nothing AndAlso corFundo.Length = 4 Then
            For linha As Integer = 2 To workSheet.Dimension.End.Row
                ' Stripes start at row 2 and paint rows 2, 4, 6 and so on. They run through the
                ' last used column.
                Dim range As ExcelRange = workSheet.Cells(linha, 1, linha, workSheet.Dimension.End.Column)
                If linhaPar Then
                    range.Style.Fill.PatternType = ExcelFillStyle.Solid
                    range.Style.Fill.BackgroundColor.SetColor(corFundo(0), corFundo(1), corFundo(2), corFundo(3))
                End If
                linhaPar = Not linhaPar
            Next
        End If
    End Sub

    Public Sub AplicarEstiloColunas(ByRef workSheet As ExcelWorksheet, estilosColunas As Dictionary(Of Integer, Tuple(Of Boolean, String, Integer, Boolean)))
        For Each colunaData As KeyValuePair(Of Integer, Tuple(Of Boolean, String, Integer, Boolean)) In estilosColunas
            'Objeto auxiliar para atribuir as informações reduzindo codigo
            Dim idxColuna As Integer = colunaData.Key
            Dim autoFit As Boolean = colunaData.Value.Item1 'autoFit
            Dim numberFormat As String = colunaData.Value.Item2 'numberFormat
            Dim fontSize As Integer = colunaData.Value.Item3 'fontSize
            Dim isBold As Boolean = colunaData.Value.Item4 'isBold

            If autoFit Then
                workSheet.Column(idxColuna).AutoFit()
            End If

            If Not String.IsNullOrEmpty(numberFormat) Then
                workSheet.Column(idxColuna).Style.Numberformat.Format = numberFormat
            End If

            ' Font size and bold are always applied and cover the header row too.
            workSheet.Column(idxColuna).Style.Font.Size = fontSize
            workSheet.Column(idxColuna).Style.Font.Bold = isBold
        Next
    End Sub

    Public Sub AplicarEstiloCabecalho(ByRef workSheet As ExcelWorksheet, estilosCelula As Dictionary(Of Integer, Tuple(Of Integer(), Integer(), Boolean, Integer, Integer, Boolean, Double)))
        For Each kvpEstilosCelula As KeyValuePair(Of Integer, Tuple(Of Integer(), Integer(), Boolean, Integer, Integer, Boolean, Double)) In estilosCelula
            Dim idxColuna As Integer = kvpEstilosCelula.Key
            Dim backgroundCor As Integer() = kvpEstilosCelula.Value.Item1
            Dim fontCor As Integer() = kvpEstilosCelula.Value.Item2
            Dim wrapText As Boolean = kvpEstilosCelula.Value.Item3
            ' Item4 is converted straight to the ExcelHorizontalAlignment enum, so it must be one
            ' of that enum's values.
            Dim horizontalAlignment As ExcelHorizontalAlignment = kvpEstilosCelula.Value.Item4
            Dim fontSize As Integer = kvpEstilosCelula.Value.Item5
            Dim fontBold As Boolean = kvpEstilosCelula.Value.Item6
            Dim altura As Double = kvpEstilosCelula.Value.Item7

            'Verifica se as cores informadas são realmente cores
            If backgroundCor.Length = 4 AndAlso fontCor.Length = 4 Then
                ' Definir o fundo da célula com a cor
                Dim cabecalho As ExcelRange = workSheet.Cells(1, idxColuna)
                cabecalho.Style.Fill.PatternType = ExcelFillStyle.Solid
                cabecalho.Style.Fill.BackgroundColor.SetColor(backgroundCor(0), backgroundCor(1), backgroundCor(2), backgroundCor(3))

                'Definir a cor da Fonte
                cabecalho.Style.Font.Color.SetColor(fontCor(0), fontCor(1), fontCor(2), fontCor(3))

                'Modificando o wrapText
                cabecalho.Style.WrapText = wrapText

                'Modificando o horizontalAlignment
                cabecalho.Style.HorizontalAlignment = horizontalAlignment

                'Modificando o fontSize
                cabecalho.Style.Font.Size = fontSize

                'Passando o bold
                cabecalho.Style.Font.Bold = fontBold

                'Alterando a altura da linha
                workSheet.Row(cabecalho.Start.Row).Height = altura
            End If
        Next
    End Sub

    Public Sub RemoverColunas(ByRef dataset As DataSet, colunasParaRemover As String())
        For Each table As DataTable In dataset.Tables
            For Each coluna As String In colunasParaRemover
                ' Names not present in a table are ignored.
                If table.Columns.Contains(coluna) Then
                    table.Columns.Remove(coluna)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Verifica se um RecordSet é compatível com uma estrutura de arquivo Excel.
    ''' </summary>
    ''' <param name="nomesColunas">Lista de Nomes das colunas no formato "COL1,COL,2"</param>
    ''' <param name="recordset">Meta Recordset</param>
    ''' <returns>Retorna se há compatibilidade ou o motivo de não haver.</returns>
    ''' <remarks>Nenhuma verificação de TIPO de dados será efetuada</remarks>
    ''' <exception cref="ArgumentException">recordset nódo pode ser nulo</exception>
    Public Function VerificarColunas(nomesColunas As String, recordset As Recordset) As ResultadoExecucao
        Dim colunas = nomesColunas.Split(","c)
        ' The counts are checked first, then names by position. The first mismatch is returned.
        Dim numColunas = colunas.Length
        Dim numFields = recordset.Fields.Count

        'Inicia retorno como uma falha generica
        Dim result As New ResultadoExecucao
        result.Sucesso = False

        'Verifica a quantidade de colunas
        If (numColunas <> numFields) Then
            result.Mensagem = $"Na planilha importada, a quantidade de colunas não coincide com o esperado. Esperado: {numColunas}, Encontrado: {numFields}."
            Return result
        End If

        'Comparar o nome de cada coluna
        Dim campoEsperado As String
        Dim campoEncontrado As String
        For i As Integer = 0 To numColunas - 1
            ' Names are trimmed and upper-cased, so " nome" matches "NOME". Order still has to
            ' match exactly.
            campoEsperado = UCase(colunas(i).Trim)
            campoEncontrado = UCase(recordset.Fields.Item(i).Name.Trim)
            If Not campoEsperado.Equals(campoEncontrado) Then
                result.Mensagem = $"Na planilha importada, o nome da coluna na posição {i + 1} não coincide com o esperado. Esperado: '{campoEsperado}', Encontrado: '{campoEncontrado}'."
                Return result
            End If
        Next

        'Tudo ok!
        result.Sucesso = True
        Return result
    End Function

    ''' <summary>
    ''' The return value is the thread id and is discarded. The process id comes back through
    ''' lpdwProcessId.
    ''' </summary>
    Private Declare Function GetWindowThreadProcessId Lib "user32.dll" (
        ByVal hWnd As Integer,
        ByRef lpdwProcessId As Integer) As Integer

#End Region

End Class
End Namespace
