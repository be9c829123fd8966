' Reads and writes rows of the national tax code table through a TabCodigoTributacaoNacional
' repository object: lookup by key, listing by status, insert-or-update, and delete. Each method
' creates its own repository instance, so calls share no state, and every caught exception is
' rethrown unchanged.
Imports Talledex.UAU.Repositorio
<ComClass()>
Public Class GerTabTribNac

    Public Function BuscarTabTribNacPorCodigo(ByVal Codigo As String) As TabCodigoTributacaoNacional
        Dim TabTribNac As New TabCodigoTributacaoNacional
        Try
            TabTribNac.LoadByPrimaryKey(Codigo)

            Return TabTribNac
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarTribNacPorStatus(ByVal Status As Byte) As TabCodigoTributacaoNacional
        Dim TabTribNac As New TabCodigoTributacaoNacional
        Try

            ' Status 2 adds no filter, so every row is loaded; any other value, such as 0 or 1,
            ' filters on AtInat_tctn equal to it as a literal rather than a parameter.
            If Status <> 2 Then
                TabTribNac.Where.AtInat_tctn.UseParameter = False
                TabTribNac.Where.AtInat_tctn.Value = Status
            End If
            TabTribNac.Query.Load("AND")

            Return TabTribNac
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarDados(infoTribNac As TabCodigoTributacaoNacionalInfo)
        Dim TabTribNac As New TabCodigoTributacaoNacional
        Try

            TabTribNac.LoadByPrimaryKey(infoTribNac.Codigo_tctn)
            ' An empty view after the key lookup means no row has that code, so the record is
            ' inserted; otherwise the existing row is altered.
            If TabTribNac.DefaultView.EOF Then
                TabTribNac.Insert(infoTribNac)
            Else
                TabTribNac.Alter(infoTribNac)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirCodigoServico(codigoTctn As String) As String

        Dim Msg As String = String.Empty
        Dim sb As New Text.StringBuilder
        Dim TabTribNac As New TabCodigoTributacaoNacional
        Try

            ' The delete runs only while the message builder is empty, and the method returns that
            ' builder's text.
            If sb.Length = 0 Then TabTribNac.Delete(codigoTctn)

            Return sb.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
