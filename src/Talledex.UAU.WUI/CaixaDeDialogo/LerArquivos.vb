' Reads a text file line by line into a list kept in memory, then returns lines by zero-based
' index and reports the line count. A missing file, a missing directory or denied access is
' ignored, and the list stays as it was. The list is never cleared, so each call to
' AbrirArquivoTexto appends to what earlier calls read.
Option Explicit On
Imports System.IO

Namespace CaixaDeDialogo
<ComClass()>
Public Class LerArquivos
    Implements IDisposable


    Public Sub New()
        Try
            ConteudoArquivoTexto = New List(Of String)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private oArquivo As StreamReader

    Private ConteudoArquivoTexto As List(Of String)


    ''' <summary>
    ''' Encoder is an encoding name for GetEncoding, and ISO-8859-1 is the default.
    ''' </summary>
    Public Sub AbrirArquivoTexto(ByVal Path As String, Optional ByVal Encoder As String = "ISO-8859-1")

        Try
            oArquivo = New StreamReader(Path, System.Text.Encoding.GetEncoding(Encoder))

            Dim Registro As String

            Registro = oArquivo.ReadLine

            ' ReadLine returns Nothing at end of file. Blank lines come back as "" and are kept.
            While Registro IsNot Nothing
                ConteudoArquivoTexto.Add(Registro)

                Registro = oArquivo.ReadLine()
            End While

        Catch ex As UnauthorizedAccessException
        Catch ex As FileNotFoundException
        Catch ex As DirectoryNotFoundException
        Catch ex As Exception
            Throw
        Finally
            ' The reader is closed whether reading finished or failed. The check covers the case
            ' where the reader was never opened.
            If oArquivo IsNot Nothing Then
                oArquivo.Close()
                oArquivo.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Zero-based, so 0 is the first line. An index past the count throws, and the exception is
    ''' rethrown.
    ''' </summary>
    Public Function RetornaLinhaArquivoTexto(ByVal Posicao As Integer) As String
        Try
            Return ConteudoArquivoTexto.Item(Posicao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public ReadOnly Property RetornaLinhaArquivoTextoQuantidade As Integer
        Get
            Return ConteudoArquivoTexto.Count
        End Get
    End Property


#Region "IDisposable Support"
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
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
