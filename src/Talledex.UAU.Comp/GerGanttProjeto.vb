' Holds Gantt rows in memory as DadosGantt objects, looked up by grid row index or by Id, and
' separately records which row indexes were changed. Rows must be added with AdicionaLinhaGantt
' before either update method touches them, because both locate the row with FindIndex and index
' the list with the result. Successors are found by scanning every row's predecessor text for the
' given Id. Changed rows go back to the caller as one semicolon-terminated string.
Option Compare Text
Imports System.Text.RegularExpressions

<ComClass()>
Public Class GerGanttProjeto

#Region "Atributos"
    Private listaDados As New List(Of DadosGantt)
    Private listaLinhasAlteradas As New List(Of Integer)
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Adiciona uma nova linha
    ''' </summary>
    Public Sub AdicionaLinhaGantt(dados As DadosGantt)
        If IsNothing(listaDados) Then listaDados = New List(Of DadosGantt)
        listaDados.Add(dados)
    End Sub

    ''' <summary>
    ''' Sets all editable fields of one row at once, unlike AtualizaLinha, which sets a single field
    ''' chosen by column number.
    ''' </summary>
    Public Sub AtualizaLinhaGeral(RowIndex As Integer, Predecessoras As String, Duracao As Integer, Inicio As String, Fim As String,
                             TipoPred As String, Latencia As Integer, Execucao As Integer)
        Dim idx As Object
        idx = (listaDados.FindIndex(Function(item) item.RowIndex = RowIndex))

            With listaDados(idx)
                .Predecessoras = Predecessoras
                .Duracao = Duracao
                .Inicio = Inicio
                .Fim = Fim
                .Tipo = TipoPred
                .Latencia = Latencia
                .Execucao = Execucao
            End With
    End Sub
    ''' <summary>
    ''' Atualiza uma linha
    ''' </summary>
    Public Sub AtualizaLinha(RowIndex As Integer, Item As Integer, Valor As String)
        Dim idx As Object
        idx = listaDados.FindIndex(Function(x) x.RowIndex = RowIndex)
        With listaDados.Item(idx)
            ' Item is a grid column number. 5, 8, 9, 10, 11, 12 and 14 map to fields; any other
            ' number leaves the row unchanged.
            Select Case Item
                Case 5
                    .Predecessoras = Valor
                Case 8
                    ' A value of "-1" stores duration 0, so "-1" becomes 0 and "4" becomes 4.
                    If CInt(Valor) <> -1 Then
                        .Duracao = Valor
                    Else : .Duracao = 0
                    End If
                Case 9
                    .Inicio = Valor
                Case 10
                    .Fim = Valor
                Case 11
                    .Tipo = Valor
                Case 12
                    ' Latency goes through Double first, so fractional text is accepted and
                    ' rounded by CInt: "2.6" gives 3, and "2.5" gives 2 under round-half-to-even.
                    If CDbl(Valor) <> -1 Then
                        .Latencia = CInt(CDbl(Valor))
                    Else : .Latencia = 0
                    End If
                Case 14
                        .Execucao = Valor
            End Select
        End With
    End Sub

    Public Function RetornaSucessoras(idItem As Integer) As String
        Try
            Dim strIdsPred As String = String.Empty
            For Each linha As DadosGantt In listaDados.FindAll(Function(x) Not String.IsNullOrEmpty(x.Predecessoras))
                ' The lookarounds only match the Id as a whole number. For idItem 3, "12;3FS"
                ' matches but "13;30" does not. Matching rows append their Id, giving for example
                ' "7;9;".
                If Regex.IsMatch(linha.Predecessoras, "(?<!\d)" & idItem.ToString & "(?!\d)") Then strIdsPred &= linha.Id & ";"
            Next
            Return strIdsPred
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub LimparDadosGantt()
        If IsNothing(listaDados) Then Exit Sub
        listaDados.Clear()
    End Sub

    Public Function GetLinha(RowIndex As Integer) As DadosGantt
        Dim linha As DadosGantt
        ' Find returns Nothing when no row has that RowIndex.
        linha = listaDados.Find(Function(item) item.RowIndex = RowIndex)
        Return linha
    End Function

    Public Function GetLinhaPorID(Id As Integer) As DadosGantt
        Return listaDados.Find(Function(item) item.Id = Id)
    End Function

    Public Sub AdicionaAlterados(RowIndex As Integer)
        If IsNothing(listaLinhasAlteradas) Then listaLinhasAlteradas = New List(Of Integer)
        listaLinhasAlteradas.Add(RowIndex)
    End Sub

    Public Sub LimpaListagemAlterados()
        listaLinhasAlteradas.Clear()
    End Sub

    Public Function GetLinhasAlterados() As String
        Dim linhasString As String = String.Empty
        If listaLinhasAlteradas.Count > 0 Then
            ' Distinct removes repeats while keeping first-seen order, so added indexes 4, 2, 4
            ' give "4;2;".
            For Each idx As Integer In listaLinhasAlteradas.Distinct.ToList
                linhasString = linhasString & idx & ";"
            Next
        End If
        Return linhasString
    End Function
#End Region
End Class
''' <summary>
''' One Gantt row. RowIndex is the grid position used for lookups, and Id is the number searched for
''' inside other rows' Predecessoras.
''' </summary>
<ComClass()>
Public Class DadosGantt
    Public Property RowIndex As Integer
    Public Property Chave As String
    Public Property Empresa As Integer
    Public Property Item As String
    Public Property Id As Integer
    Public Property Predecessoras As String
    Public Property Codigo As Integer
    Public Property Descricao As String
    Public Property Duracao As Integer
    Public Property Inicio As String
    Public Property Fim As String
    Public Property Tipo As String
    Public Property Latencia As Integer
    Public Property Responsavel As String
    Public Property Execucao As Double
    Public Property EtapaItem As Integer
    Public Property DataLimite As String
    Public Property InicioHistorico As String
    Public Property FimHistorico As String
    Public Property DiferencaAtualHistorico As Integer
End Class
