' Collects hour-bank entities in memory and saves them in one batch. Callers add items with
' AdicionarListaBancoDeHoras, or replace the whole list through listaBancoDeHoras, and then call
' GravarImportacaoBancoHoras. That call hands the list to
' GerBancoHoras.GravarLancamentoBancoHorasFuncionario. The list is not emptied after saving, so
' LimparListaBancoHoras must be called before the object is reused, or earlier items are sent
' again.
Namespace Folha.BancoHoras
<ComClass()>
Public Class ImportacaoBancoDeHora

#Region "ATRIBUTOS PRIVADOS"
    Private _listaBancoDeHoras As New List(Of EntidadeBancoDeHora)

#End Region

#Region "PROPRIEDADES PUBLICAS"

    Public Property listaBancoDeHoras As List(Of EntidadeBancoDeHora)
        Get
            Return _listaBancoDeHoras
        End Get
        Set(ByVal value As List(Of EntidadeBancoDeHora))
            _listaBancoDeHoras = value
        End Set
    End Property
#End Region
    Public Sub AdicionarListaBancoDeHoras(ByVal oBancoDeHoras As EntidadeBancoDeHora)
        Try
            _listaBancoDeHoras.Add(oBancoDeHoras)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function CountListaBancoHoras() As Integer
        Try
            Return _listaBancoDeHoras.Count
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub LimparListaBancoHoras()
        Try
            _listaBancoDeHoras.Clear()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function GravarImportacaoBancoHoras() As ResultadoExecucao
        Dim resultadoImportacao As New ResultadoExecucao
        Dim geradorBH As New GerBancoHoras

        Try
            resultadoImportacao.Sucesso = True
            ' An empty list returns Sucesso = False with a message and skips the gateway;
            ' otherwise the gateway's result replaces this preset one entirely.
            If Me.CountListaBancoHoras = 0 Then
                resultadoImportacao.Sucesso = False
                resultadoImportacao.Mensagem = "Não existe banco de horas para importar."
                Return resultadoImportacao
            End If

            resultadoImportacao = geradorBH.GravarLancamentoBancoHorasFuncionario(_listaBancoDeHoras)

            Return resultadoImportacao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
End Namespace
