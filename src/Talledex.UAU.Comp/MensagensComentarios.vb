''' <summary>
''' Provides GetCaptionFormat, the shared fixed-width helper that both comment builders in this
''' document use to align labels and values, inside a COM-visible disposable class.
''' </summary>
<ComClass()>
Public Class MensagensComentarios
    Implements IDisposable

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Public Sub New(ByVal bytOpcao As TiposComentarios _
                        , ByVal strDesc As String _
                        , ByVal bytOpcaoDesc As Byte _
                        , ByVal strOpcaoAnt As String _
                        , ByVal strOpcaoNova As String _
                        , ByVal intEspacoIn As Integer _
                        , ByVal intEspaco As Integer _
                        , Optional ByVal blnParamAnt As Boolean = True)
    End Sub

    <Obsolete("Não utilizar no .NET existe para manter compatibilidade com o VB6")>
    Public Sub New()
    End Sub

    Public Sub InicializarVB6(ByVal bytOpcao As TiposComentarios _
                        , ByVal strDesc As String _
                        , ByVal bytOpcaoDesc As Byte _
                        , ByVal strOpcaoAnt As String _
                        , ByVal strOpcaoNova As String _
                        , ByVal intEspacoIn As Integer _
                        , ByVal intEspaco As Integer _
                        , Optional ByVal blnParamAnt As Boolean = True)
    End Sub

    Public Shared Function GetCaptionFormat(ByVal label As String, ByVal Espacos As Integer) As String

        'PARA FORMATAR O TAMANHO DE UMA DADA LABEL
        'LIMITA O TAMANHO DE UMA LABEL BASEADO NO TAMANHO PASSSADO NO PARAMETRO

        label = LSet(label, Espacos)

        Return label

    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' The flag is set on every call, so calling Dispose again changes nothing further.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

End Class
