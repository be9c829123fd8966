' Reads the registered third-party developers and their API versions. If there are any, it shows
' the acceptance dialog listing them and records the user's choice in StatusAcao. If no rows come
' back, no dialog appears.
Imports Talledex.UAU.Comp


Namespace AtualizacoesUAUWebApi
<ComClass()>
Public Class AtualizarApi
    Implements IDisposable

    Public Enum StatusAtualizacoesApi
        SemAtualizacao
        ConfirmouAtualizacao
        CancelouAtualizacao
    End Enum

    ''' <summary>
    ''' Starts as SemAtualizacao and changes only when the dialog has been shown.
    ''' </summary>
    Dim StatusAcaoValue As StatusAtualizacoesApi = StatusAtualizacoesApi.SemAtualizacao

    Public ReadOnly Property StatusAcao As StatusAtualizacoesApi
        Get
            Return StatusAcaoValue
        End Get
    End Property

    ''' <summary>
    ''' The version is used only in the text of the third paragraph.
    ''' </summary>
    Public Sub ValidarAtualizacao(versaoUAUApi As String)
        Try

            Dim oDados As New Talledex.UAU.Comp.GerDesenvolvedores
            Dim dt As New DataTable
            ' Maps each row's Nome_des and NumVerAPI_des columns to one table line.
            Dim x = (From i In oDados.RetornarVersaoDesenvolvedoresAPI() Select New ParceirosVersao With {.NomeDesenvolvedor = i.Field(Of String)("Nome_des").ToString(), .VersaoDesenvolvedor = i.Field(Of String)("NumVerAPI_des").ToString()}).ToList
            ' With no developers the method returns without resetting the status, so any status
            ' from an earlier call remains.
            If x.Count = 0 Then Exit Sub
            Using Fr = New AtualizacoesUAUApi
            ' The paragraphs are added before the table, so they appear above it.
            Fr.AddParagrafo("A sua empresa utiliza integrações de sistema fornecidas por terceiros.")
            Fr.AddParagrafo("Caso continue, essas integrações podem ser afetadas e ter o funcionamento prejudicado.")
            Fr.AddParagrafo("Antes de confirmar a atualização certifique-se que a integração, módulos UAU, sites integrados com o UAU Web estão preparados para a versão " & versaoUAUApi & " da UAU API.")
            Fr.AddTabela(x, "Terceiros Integrados com o UAU", "Versão UAU API", 406, 160)
            ' Blocks until the form closes, which it allows only after Confirm or Cancel.
            Fr.ShowDialog()
            ' Aceitou is true only if Confirm was pressed.
            If Fr.Aceitou Then
                StatusAcaoValue = StatusAtualizacoesApi.ConfirmouAtualizacao
            Else
                StatusAcaoValue = StatusAtualizacoesApi.CancelouAtualizacao
            End If
            End Using
        Catch ex As Exception
            Throw
        End Try


    End Sub
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released; only the flag is set.
        If Not Me.disposedValue Then
        End If

        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub

End Class
    ''' <summary>
    ''' One table line: a developer name and the API version it is registered for.
    ''' </summary>
    Public Class ParceirosVersao
        Property NomeDesenvolvedor As String
        Property VersaoDesenvolvedor As String
    End Class
End Namespace
