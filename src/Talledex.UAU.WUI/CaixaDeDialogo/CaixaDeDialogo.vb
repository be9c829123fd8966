#Region "HEADER"

'------------------------------------------------------------------------------------------------------'
'	Projeto	            : UAU.WUI
'
'   Classe responsável para utilizar as janelas que solicita o caminho
'   de importação e exportação de arquivos. Será convertido em DLL COMVISIBLE.
'
'------------------------------------------------------------------------------------------------------'

#End Region

#Region "Imports"

Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Text

#End Region

Namespace CaixaDeDialogo
''' <summary>
''' Wraps one open-file, one save-file and one folder dialog, each kept for the object's lifetime,
''' in a COM-visible class so a COM caller can choose files or folders and then read or write them.
''' Title, filter, initial folder and similar settings go into write-only properties first and reach
''' a file dialog only when a selection function shows it. Each selection function returns True only
''' for OK or Yes. The read-only properties then query those same dialog objects, so they reflect
''' the most recent choice. The remaining methods write text or bytes, move files and check paths
''' and write access.
''' </summary>
<Global.Microsoft.VisualBasic.ComClass()> Public Class CaixaDeDialogo

    ''' <summary>
    ''' These values are only stored here; a file dialog receives them when a selection function
    ''' shows it, so they must be set before that call.
    ''' </summary>
    Dim TituloDialogoValue As String = String.Empty
    Dim TipoArquivoValue As String = String.Empty
    Dim MultiSelectValue As Boolean = True
    Dim DiretorioInicialValue As String = String.Empty
	Dim NomeArquivoValue As String = String.Empty
    ''' <summary>
    ''' SelecionaArquivos and SelecionarPastaEmRede share this dialog, so options one of them sets,
    ''' such as CheckFileExists, ValidateNames and FileName, stay in force for the other, and the
    ''' properties that read opfile report whichever ran last.
    ''' </summary>
    Dim opfile As New OpenFileDialog
    Dim svfile As New SaveFileDialog
    Dim selFolder As New FolderBrowserDialog
    Dim ValidarNomeSalvarArquivoValue As Boolean = False

#Region "Properties"

    ReadOnly Property QuantidadeSelecao() As Integer
        Get
            Return opfile.FileNames.Length
        End Get
    End Property

    ReadOnly Property CaminhoSelecao() As String
        Get
            ' Takes the directory of the first chosen file; after SelecionarPastaEmRede this is
            ' the folder the user navigated to. An empty FileName makes the FileInfo constructor
            ' throw.
            Dim objInfo As New FileInfo( _
                opfile.FileName)
            Return objInfo.DirectoryName
        End Get
    End Property

    ReadOnly Property ArquivosSelecionados() As String()
        Get
            Return opfile.FileNames
        End Get
    End Property

    ReadOnly Property RetornaConteudoDosArquivosString() As String
        Get
            Dim Retorno As String = ""
            Dim objInfo As FileInfo

            ' Concatenates each selected file that still exists, in selection order and with no
            ' separator, so files holding "ab" and "cd" give "abcd"; missing files are skipped
            ' without notice. OpenText reads as UTF-8.
            For Each i As String In opfile.FileNames
                If (File.Exists(i)) Then
                    objInfo = New FileInfo(i)
                    Using sr As StreamReader = objInfo.OpenText
                        Retorno = Retorno + sr.ReadToEnd
                    End Using
                End If
            Next
            Return Retorno

        End Get
    End Property

    ReadOnly Property ArquivosSalvos() As String()
        Get
            Return svfile.FileNames
        End Get
    End Property

	''' <summary>
	'''   Valida os nomes do arquivos salvos;
	'''</summary>
    Function NomesArquivosSalvosWin32Validos() As Boolean
        ' Only the property read matters: False means reading the save dialog's FileNames raised
        ' an exception.
        Try
            Dim t As String() = svfile.FileNames
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

	''' <summary>
	'''   Retorna apenas o nome do arquivo salvo sem o caminho deste;
	'''</summary>
    ReadOnly Property ArquivoSalvosNome() As String()
        Get

            Dim Retorno As New List(Of String)
            Dim item() As String

            ' Keeps the text after the last backslash, so "C:\dados\saida.txt" gives "saida.txt";
            ' a name without a backslash is returned whole.
            For Each i As String In svfile.FileNames
                item = i.Split("\")
                If item.Length > 0 Then
                    Retorno.Add(item(item.Length - 1))
                Else
                    Retorno.Add("")
                End If
            Next

            Return Retorno.ToArray

        End Get
    End Property

	''' <summary>
	'''   Valida os nomes do arquivos salvos;
	'''</summary>
    Public Property ValidarNomeSalvarArquivo() As Boolean
        Get
            Return ValidarNomeSalvarArquivoValue
        End Get
        Set(ByVal value As Boolean)
            ValidarNomeSalvarArquivoValue = value
        End Set
    End Property

	''' <summary>
	'''   Retorna apenas o nome dos arquivos selecionados sem o caminho destes;
	'''</summary>
    ReadOnly Property ArquivosSelecionadosNome() As String()
        Get
            Dim Retorno As New List(Of String)
            Dim item() As String

            For Each i As String In opfile.FileNames
                item = i.Split("\")
                If item.Length > 0 Then
                    Retorno.Add(item(item.Length - 1))
                Else
                    Retorno.Add("")
                End If
            Next

            Return Retorno.ToArray

        End Get
    End Property

	''' <summary>
	'''   Retorna o caminho do arquivos salvos, removendo o nome dele;
	'''</summary>
    ReadOnly Property ArquivoSalvosCaminho() As String
        Get

            Dim Retorno As String = String.Empty
            Dim item() As String

            ' Uses only the first saved file name; with no name chosen the result is empty.
            If (String.IsNullOrEmpty(svfile.FileName)) Then Return String.Empty

            item = svfile.FileName.Split("\")

            ' Rejoins every segment except the last, each followed by a backslash, so
            ' "C:\dados\saida.txt" gives "C:\dados\" with the trailing separator; a name without a
            ' backslash gives an empty string.
            For i As Integer = 0 To item.Length - 2

                Retorno = Retorno + item(i) + "\"

            Next

            Return Retorno

        End Get
    End Property

    WriteOnly Property TituloDialogo() As String
        Set(ByVal Value As String)
            TituloDialogoValue = Value
        End Set
    End Property

    WriteOnly Property TipoArquivo() As String
        Set(ByVal Value As String)
            TipoArquivoValue = Value
        End Set
    End Property

    WriteOnly Property MultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            MultiSelectValue = Value
        End Set
    End Property

    WriteOnly Property DiretorioInicial() As String
        Set(ByVal Value As String)
            DiretorioInicialValue = Value
        End Set
    End Property

	''' <summary>
	'''   Seta o nome do arquivo que será salvo no momento de salvar.
	'''</summary>
	WriteOnly Property NomeArquivo() As String
        Set(ByVal Value As String)
			NomeArquivoValue = Value
		End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Title, filter and multiselect are reapplied on every call, but InitialDirectory only when
    ''' one was given, so an empty DiretorioInicial keeps whatever folder the dialog last used.
    ''' </summary>
    Function SelecionaArquivos() As Boolean

        opfile.Title = TituloDialogoValue
        opfile.Filter = TipoArquivoValue
        opfile.Multiselect = MultiSelectValue

        If Not (DiretorioInicialValue = String.Empty) Then
            opfile.InitialDirectory = DiretorioInicialValue
        End If

        Dim DialogResult As DialogResult = opfile.ShowDialog

        Select Case DialogResult
            Case DialogResult.OK, DialogResult.Yes
                Return True
            Case Else
                Return False
        End Select

    End Function

    Function SelecionarSalvarArquivo() As Boolean

        If Not (DiretorioInicialValue = String.Empty) Then
            svfile.InitialDirectory = DiretorioInicialValue
        End If

        svfile.Title = TituloDialogoValue
        svfile.Filter = TipoArquivoValue
        ' The chosen path is read back through ArquivosSalvos, ArquivoSalvosNome or
        ' ArquivoSalvosCaminho.
        svfile.FileName = NomeArquivoValue
        svfile.ValidateNames = ValidarNomeSalvarArquivoValue
        Dim DialogResult As DialogResult = svfile.ShowDialog

        Select Case DialogResult
            Case DialogResult.OK, DialogResult.Yes
                Return True
            Case Else
                Return False
        End Select

    End Function

	Sub SalvarArquivo(ByVal path As String, ByVal conteudo As String, Optional ByVal EncodeArquivo As String = "ISO-8859-1")

		Dim Qualificador As System.Text.Encoding

		' Matches UTF8, UTF7, UTF32, UNICODE and DEFAULT regardless of case; any other name,
		' including the default ISO-8859-1, goes to Encoding.GetEncoding, which throws for names
		' it does not know. The False passed to StreamWriter overwrites the file instead of
		' appending.
		Select Case EncodeArquivo.ToUpper
			Case "UTF8"
				Qualificador = System.Text.Encoding.UTF8
			Case "UTF7"
				Qualificador = System.Text.Encoding.UTF7
			Case "UTF32"
				Qualificador = System.Text.Encoding.UTF32
			Case "UNICODE"
                Qualificador = System.Text.Encoding.Unicode
			Case "DEFAULT"
                Qualificador = System.Text.Encoding.Default
			Case Else
				Qualificador = System.Text.Encoding.GetEncoding(EncodeArquivo)
		End Select
		Using sw As New StreamWriter(path, False, Qualificador)
			sw.Write(conteudo)
		End Using

	End Sub

    Public Sub SalvarArquivoByte(ByVal Buffer As Object, ByVal NomeArquivo As String)

        Try
            ' Buffer is typed Object so late-bound callers can pass a byte array, which is
            ' converted to Byte() here; an existing file is replaced because append is False.
            My.Computer.FileSystem.WriteAllBytes(NomeArquivo, Buffer, False)
        Catch ex As Exception
            Throw
        End Try

	End Sub

	''' <summary>
	'''   Abre uma caixa de dialogo para o usuário selecionar a pasta;
	'''</summary>
    Function SelecionarPasta() As Boolean

        ' Only the root and the new-folder button are set, so title, filter and initial folder do
        ' not affect this dialog. The choice is read through CaminhoPastaSelecionada and used by
        ' SalvarArquivoPastaSelecionada.
        selFolder.RootFolder = Environment.SpecialFolder.Desktop
        selFolder.ShowNewFolderButton = True

        Dim DialogResult As DialogResult = selFolder.ShowDialog

        Select Case DialogResult
            Case DialogResult.OK, DialogResult.Yes
                Return True
            Case Else
                Return False
        End Select

    End Function

    Function SelecionarPastaEmRede() As Boolean

        opfile.Title = TituloDialogoValue
        opfile.Filter = TipoArquivoValue
        opfile.Multiselect = MultiSelectValue
        ' Turning off the existence and name checks and filling the name field with fixed text
        ' lets the user confirm while only a folder is in view; CaminhoSelecao then yields that
        ' folder.
        opfile.CheckFileExists = False
        opfile.ValidateNames = False
        opfile.FileName = "Selecionar pasta"

        If Not (DiretorioInicialValue = String.Empty) Then
            opfile.InitialDirectory = DiretorioInicialValue
        End If

        Dim DialogResult As DialogResult = opfile.ShowDialog

        Select Case DialogResult
            Case DialogResult.OK, DialogResult.Yes
                Return True
            Case Else
                Return False
        End Select

    End Function

	''' <summary>
	'''   Salva o arquivo com a pasta selecionada;
	'''   Utiliza o conteudo, a pasta selecionada, o nome do arquivo e o encode file;
	'''</summary>
    Sub SalvarArquivoPastaSelecionada(ByVal conteudo As String, ByVal NomeArquivo As String, Optional ByVal EncodeArquivo As String = "ISO-8859-1")

        Try

            ' Needs a prior SelecionarPasta; an empty or missing SelectedPath ends here with an
            ' exception.
            If Not (Directory.Exists(selFolder.SelectedPath)) Then
                Throw New Exception("Não foi selecionado nenhuma pasta para ser efetuado a gravação do arquivo.")
            End If

            ' Plain concatenation: "C:\saida" and "a.txt" give "C:\saida\a.txt".
            NomeArquivo = selFolder.SelectedPath & "\" & NomeArquivo
            SalvarArquivo(NomeArquivo, conteudo, EncodeArquivo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

	''' <summary>
	'''   Retorna a pasta que foi selecionada pelo usuário.
	'''</summary>
    ReadOnly Property CaminhoPastaSelecionada As String
        Get
            Return selFolder.SelectedPath
        End Get
    End Property

    Function ArquivoExiste(ByVal NomeECaminho As String) As Boolean

        Return System.IO.File.Exists(NomeECaminho)

    End Function

    Function PastaExiste(ByVal Pasta As String) As Boolean

        Dim InfoPasta As System.IO.DirectoryInfo = New DirectoryInfo(Pasta)

        Return InfoPasta.Exists

    End Function

	''' <summary> 
	''' Verifica se existe permissão de escrita na pasta. Retorna False caso não exista. 
	''' </summary> 
	''' <param name="Caminho">Diretório a ser testado</param> 
	Public Function TestaPermissaoEscritaNaPasta(ByVal Caminho As String) As Boolean

		If [String].IsNullOrEmpty(Caminho) OrElse Not Directory.Exists(Caminho) Then
			Return False
		End If

		Try
			' Writing a randomly named file proves write access, and DeleteOnClose removes it when
			' the Using block closes it; any exception, not only a denied access, returns False.
			Using fs As FileStream = File.Create(Path.Combine(Caminho, Path.GetRandomFileName()), 1, FileOptions.DeleteOnClose)
			End Using

			Return True
		Catch generatedExceptionName As Exception
			Return False
		End Try

    End Function

    ''' <summary> 
    ''' Move o arquivo da pasta de origem para a pasta de destino, sobrescrevendo o existente. 
    ''' </summary> 
    ''' <param name="Origem">Pasta de origem do arquivo</param> 
    Public Sub MoverArquivo(ByVal Origem As String, ByVal Arquivo As String, ByVal Destino As String)

        Dim pathArquivoOri As String = My.Computer.FileSystem.CombinePath(Origem, Arquivo)
        Dim pathArquivoDest As String = My.Computer.FileSystem.CombinePath(Destino, Arquivo)

        Try

            ' A read-only destination is made writable so the overwriting move can replace it; if
            ' clearing the flag fails, MoveFile raises its own error instead.
            If (My.Computer.FileSystem.FileExists(pathArquivoDest)) Then
                If My.Computer.FileSystem.GetFileInfo(pathArquivoDest).IsReadOnly = True Then
                    Try
                        My.Computer.FileSystem.GetFileInfo(pathArquivoDest).IsReadOnly = False
                    Catch ex As Exception
                        'não pega o erro
                    End Try
                End If
            End If

            My.Computer.FileSystem.MoveFile(My.Computer.FileSystem.CombinePath(Origem, Arquivo), My.Computer.FileSystem.CombinePath(Destino, Arquivo), True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class

End Namespace
