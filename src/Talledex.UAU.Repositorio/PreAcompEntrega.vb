' Loads PreAcompEntrega rows in one of three ways. Where filters can select a single process by
' company, obra and process number. A composite key can be matched against a caller-supplied list
' of quoted literals to cover many processes. Arbitrary SQL can also be run. The first two ways
' can keep only rows with Status_pae = 0, and every way fills the object's own rows through the
' inherited loaders.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Text.RegularExpressions

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PreAcompEntrega
    Inherits _PreAcompEntrega

#Region "Métodos"
    Public Sub ConsultarPreEntregaPorProcesso(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Integer, ByVal somentePendentes As Boolean)
        Try
            Where.Empresa_pae.Value = empresa
            Where.Obra_pae.Value = obra
            Where.NumProc_pae.Value = processo

            If somentePendentes Then
                ' Status is filtered only on request; otherwise rows of every status are returned.
                Where.Status_pae.Value = 0
            End If

            Me.Query.Load()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarPreEntregaPorProcessos(ByVal chaveProcessos As String, ByVal somentePendentes As Boolean)
        Try
            ' The list must be one or more single-quoted literals, each optionally N-prefixed and
            ' separated by commas, with embedded quotes doubled, such as '1|OB01|5', N'2|A''B|7'.
            ' Nothing or any other shape raises ArgumentException before SQL is built, because the
            ' list is pasted into the statement text.
            If chaveProcessos Is Nothing OrElse Not Regex.IsMatch(chaveProcessos, "^\s*N?'(?:[^']|'')*'(?:\s*,\s*N?'(?:[^']|'')*')*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Lista de chaves de processos inválida.", "chaveProcessos")
            End If

            Dim sql As New StringBuilder()
            ' Each row's key is Empresa_pae, Obra_pae and NumProc_pae joined by "|", so company 1,
            ' obra OB01, process 5 matches the literal '1|OB01|5'.
            sql.Append(String.Format("SELECT *
                          FROM PreAcompEntrega
                         WHERE CAST(Empresa_pae AS VARCHAR) + '|' + Obra_pae + '|' + CAST(NumProc_pae AS VARCHAR) IN ({0})", chaveProcessos))

            If somentePendentes Then
                ' Appended after the IN list, so it narrows the same WHERE clause.
                sql.AppendLine(" AND Status_pae = 0 ")
            End If

            Me.LoadFromSql(sql.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Load By"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

End Class
