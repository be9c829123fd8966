<ComClass()>
Public Class DtoDatasValidadeEvento
    Implements IDisposable


    Public Property DataInicioChave As Date = Nothing
    Public Property DataTerminoChave As Date = Nothing

    Public Property DataInicioNova As Date = Nothing
    Public Property DataTerminoNova As Date = Nothing
    ''' <summary>
    ''' Builds four aliased select-list items. The last has no trailing comma, so the block can end
    ''' a select list.
    ''' </summary>
    Public Function DatasParaConsulta() As String
        Dim sb As New Text.StringBuilder
        sb.AppendLine($"{FormatarParaConsulta(DataInicioChave)}  AS iniValidChave,")
        sb.AppendLine($"{FormatarParaConsulta(DataTerminoChave)} AS fimValidChave,")
        sb.AppendLine($"{FormatarParaConsulta(DataInicioNova)}   AS iniValid,")
        sb.AppendLine($"{FormatarParaConsulta(DataTerminoNova)}  AS fimValid")
        Return sb.ToString
    End Function

    Private Function FormatarParaConsulta(ByVal data As Date) As String
        If IsNothing(data) Then
            Return "NULL"
        ElseIf data = Nothing Then
            Return "NULL"
        Else
            ' Quoted day/month/year text. In a .NET custom format, "/" is the current culture's
            ' date separator.
            Return $"'{data:dd/MM/yyyy}'"
        End If
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
