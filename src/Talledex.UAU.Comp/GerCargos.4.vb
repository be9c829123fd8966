' Fills an economic activity record from the given values and saves it, inserting when the code is
' absent from the supplied list and altering otherwise.
Option Strict On
Option Explicit On

Imports Talledex.UAU.Repositorio

Partial Public Class GerCargos

    Private Sub InserirAlterarAtividadeEconomica(codigo As String, descricao As String, complemento As String, usuario As String, lista As List(Of AtividadeEconomicaInfo))


        Dim rep As New AtividadeEconomica
        Dim info As New AtividadeEconomicaInfo

        Try

            info.Codigo_aec = codigo
            info.Descricao_aec = descricao
            info.UsrCad_aec = usuario
            info.DataCad_aec = DateTime.Now
            ' An empty complement leaves the column null instead of storing an empty string.
            If complemento.Length = 0 Then
                info.SetColumnNull(info.ColumnNames.Complemento_aec)
            Else
                info.Complemento_aec = complemento
            End If


            ' An empty list counts as not found, so the record is inserted; with codigo "01" and a
            ' list holding only "02", it also inserts.
            If If(lista.Count > 0, lista.Where(Function(i) i.Codigo_aec = codigo).ToList.Count = 0, True) Then
                rep.Insert(info)
            Else
                rep.Alter(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
