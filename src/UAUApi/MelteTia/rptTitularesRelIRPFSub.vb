' Reformats each fetched record's cpf_pes value in place with FormataCpfCnpj before the subreport
' prints it, picking the flag from tipo_pes.
Imports UAUApi
Imports System.Resources
Imports DRADEVIO.Comp

Namespace Global.MelteTia
Partial Public Class rptTitularesRelIRPFSub

    Private Sub rptTitularesRelIRPFSub_FetchData(ByVal sender As Object, ByVal eArgs As GrapeCity.ActiveReports.SectionReport.FetchEventArgs) Handles Me.FetchData
        Try

            ' Null or blank values are left as they are, so only non-empty text is formatted.
            If Not IsDBNull(Me.Fields("cpf_pes").Value) AndAlso Not String.IsNullOrWhiteSpace(Me.Fields("cpf_pes").Value.ToString) Then
                ' A tipo_pes of 0 gives flag 1; any other value gives 0.
                Dim tipo_pes As Byte = If(Me.Fields("tipo_pes").Value.Equals(0), 1, 0)

                Me.Fields("cpf_pes").Value = Talledex.UAU.Comp.MetodosGerais.FormataCpfCnpj(Me.Fields("cpf_pes").Value.ToString(), tipo_pes, False)
            End If

        Catch ex As Exception
            ' Rethrows the exception unchanged to the caller.
            Throw
        End Try
    End Sub

End Class
End Namespace
