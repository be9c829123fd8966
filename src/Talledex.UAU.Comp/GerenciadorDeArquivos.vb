' Exports a recordset to a semicolon-separated text file and opens the newest log files in a
' folder whose names match a system name. The export writes a header of field names, then one line
' per record until EOF. The folder routine lists files with the VB Dir function, filters them by
' name, and passes at most two to OpenFile: the newest without extension and the newest ".txt"
' marked "-X-".
Imports Talledex.UAU.Helpers.Extensoes

<ComClass()> _
Public Class GerenciadorDeArquivos

    Public Function CriarArquivoUsandoRecordSet(ByVal recordSet As UAUADODB.Recordset, ByVal caminhoArquivo As String) As Boolean
        Try


            ' False overwrites any existing file, and Using closes it even if a write throws.
            Using modelArq As New IO.StreamWriter(caminhoArquivo, False)
            Dim qtd As Integer
            qtd = recordSet.Fields.Count
            ' Header row: field names joined by ";" with no trailing separator, so header and data
            ' rows have the same column count.
            For i As Integer = 0 To qtd - 1
                modelArq.Write(recordSet.Fields(i).Name)
                'Espaço na hora de inserir ";"
                If (i < qtd - 1) Then
                    'Não possiblta ausencia de ";"
                    modelArq.Write(";")
                End If
            Next
            modelArq.Write(modelArq.NewLine)

            'Gera os registros
            Do While Not recordSet.EOF()
                For i As Integer = 0 To qtd - 1
                    'Evita que campos nulos causem quebra
                    If Not Convert.IsDBNull(recordSet.Fields(i)) Then
                        ' Semicolons become commas so a value cannot add a column: "A;B" is
                        ' written as "A,B".
                        modelArq.Write(recordSet.Fields(i).Value.ToString().Replace(";", ","))
                    End If
                    'Espaço na hora de inserir ";"
                    If (i < qtd - 1) Then
                        'Não possiblta ausencia de ";"
                        modelArq.Write(";")
                    End If
                Next
                modelArq.Write(modelArq.NewLine)
                ' Reading starts at the current cursor and leaves the recordset at EOF.
                recordSet.MoveNext()
            Loop
            End Using
            CriarArquivoUsandoRecordSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AbrirArquivosMaisRecentes(ByVal [caminho] As String, sistema As String)
        Dim arquivos As List(Of IO.FileInfo)
        Dim strArquivos As List(Of String)
        Dim arquivo As IO.FileInfo
        Try
            ' The trailing backslash makes Dir list the folder's contents instead of matching the
            ' folder name itself.
            If Not System.Text.RegularExpressions.Regex.IsMatch([caminho], "\\$") Then
                [caminho] = [caminho] & "\"
            End If
            arquivos = New List(Of IO.FileInfo)
            strArquivos = New List(Of String)
            'arquivos em um diretório
            Dim filesName As Object
            filesName = FileSystem.Dir([caminho])
            Do While filesName <> ""
                If filesName <> "." And filesName <> ".." And filesName IsNot Nothing Then
                    If Not strArquivos.Contains(filesName) Then
                        strArquivos.Add(filesName)
                    End If
                End If
                ' Dir with no argument continues the search started above and returns "" when no
                ' files remain.
                filesName = FileSystem.Dir()
            Loop

            ' Keeps names that contain the system name, ignoring case, and a hyphen: with sistema
            ' "uau", "UAU-1.txt" passes but "UAU.txt" does not.
            arquivos = (From item In strArquivos
                        Where item.IndexOf([sistema], StringComparison.OrdinalIgnoreCase) > -1 AndAlso item.IndexOf("-") > -1
                        Select New IO.FileInfo(IO.Path.Combine([caminho], item))).ToList

            If arquivos Is Nothing OrElse arquivos.Count < 1 Then
                Throw New Exception("Não possui nenhum arquivo de log para ser aberto.")
            End If
            arquivo = arquivos.Where(Function(x) String.IsNullOrEmpty(x.Extension)).OrderByDescending(Function(x) x.LastWriteTime).FirstOrDefault
            If arquivo IsNot Nothing Then
                arquivo.OpenFile
            End If
            ' The extension is compared in lower case, but "-X-" must match case in the name.
            arquivo = arquivos.Where(Function(x) x.Extension.ToLower = ".txt" AndAlso x.Name.IndexOf("-X-") > -1).OrderByDescending(Function(x) x.LastWriteTime).FirstOrDefault
            If arquivo IsNot Nothing Then
                arquivo.OpenFile
            End If

        Catch
            Throw
        End Try
    End Sub

End Class
