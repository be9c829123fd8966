' Gathers what is needed to configure a card-style layout view: column and condition lists, a
' Recordset data source, a card style and on/off flags. Callers fill it with AdicionarColunas,
' AdicionarCondicao and ConfigurarStyloCard, then pass it to LayoutViewController. That class
' walks ListaColunas in order against the view's column indexes, so the order in which columns are
' added decides which view column each entry configures.
Imports UAUADODB

Namespace LayoutViewControlUAU
<ComClass()>
Public Class ConfiguraLayoutViewer

    Public Property ListaCondicao As New List(Of Condicoes)
    Public Property ListaColunas As New List(Of Colunas)
    Public Property MyDataSource As New Recordset
    Public Property Card As New Card
    Public Property Filtro As Boolean
    Public Property Edicao As Boolean
    Public Property PainelHeader As Boolean
    Public Property SemLayout As Boolean
    Public Property MensagemCustom As String

    ''' <summary>
    ''' Maps 0–7 to a style name. Any other value, such as 8 or -1, matches no Case and returns the
    ''' empty initial Result.
    ''' </summary>
    Public Function GetStyle(Style As Integer) As String
        Dim Result As String = ""

        Select Case Style
            Case 0
                Result = "Default"
            Case 1
                Result = "Flat"
            Case 2
                Result = "WindowsXP"
            Case 3
                Result = "UltraFlat"
            Case 4
                Result = "Office2003"
            Case 5
                Result = "Style3D"
            Case 6
                Result = "MixedXP"
            Case 7
                Result = "Skin"
        End Select

        Return Result
    End Function

    Public Sub AdicionarCondicao(Field As String, Valor As String, Cor As String)
        Dim oCondicao = New Condicoes(Field, Valor, Cor)
        ListaCondicao.Add(oCondicao)
    End Sub

    Public Sub AdicionarColunas(Field As String, Label As String, Visible As Boolean, Valor As String, Ocultar As Boolean, ToolTip As String, ColunaNumerica As Boolean)
        Dim oColunas = New Colunas(Field, Label, Visible, Valor, Ocultar, ToolTip, ColunaNumerica)
        ListaColunas.Add(oColunas)
    End Sub

    ''' <summary>
    ''' Replaces the Card instance rather than changing the existing one's Style.
    ''' </summary>
    Public Sub ConfigurarStyloCard(Style As Integer)
        Me.Card = New Card(Style)
    End Sub

End Class
End Namespace
