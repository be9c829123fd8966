' Holds a COM-visible list of Acompanhamento; AdicionarAcompanhamento appends each item as given,
' duplicates included, and rethrows any exception unchanged.
Imports Talledex.UAU.Repositorio

Namespace AcompContrato
    <ComClass()>
    Public Class Acompanhamentos
        Public Property ListaAcomp As New List(Of Acompanhamento)
        Public Sub AdicionarAcompanhamento(acomp As Acompanhamento)
            Try
                ListaAcomp.Add(acomp)
            Catch ex As Exception
                Throw
            End Try
        End Sub
    End Class
End Namespace
