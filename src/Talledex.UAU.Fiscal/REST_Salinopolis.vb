Public Class REST_Salinopolis
    Inherits Comp.EstruturaBase
    Public Property Lancamentos As List(Of RegD)
    Public Property Fechamento As RegF
    Public Property mesAnoReferencia As String

    Public Sub New()
        ' Inicializações que envolvem outras classes ou dependências
        Lancamentos = New List(Of RegD)       ' Inicia a lista
        Fechamento = New RegF()   ' Inicia o RegF, caso necessário
    End Sub
    ' Propriedade para persistir a lista de REGD
    Public Property ListaRegD As List(Of RegD)

    ' Método para adicionar um registro REGD à lista
    Public Sub AdicionarRegD(registro As RegD)
        ' Nothing is ignored. ListaRegD is created on the first add and is separate from
        ' Lancamentos, which this method never touches.
        If registro IsNot Nothing Then
            If ListaRegD Is Nothing Then
                ListaRegD = New List(Of RegD)
            End If
            ListaRegD.Add(registro)
        End If
    End Sub

    ' Estrutura criada para criar o nome do arquivo de acordo com a competencia impacta na integração
    Public Overrides ReadOnly Property getNomeArquivo() As String
        Get
            ' mesAnoReferencia must parse with CDate under the current culture, or this throws.
            ' Month 3 puts "03" in the name, followed by the four-digit year.
            Return "REST_Salinopolis_" & Month(CDate(mesAnoReferencia)).ToString("00") & Year(CDate(mesAnoReferencia)).ToString("0000") & ".txt"
        End Get
    End Property


End Class
