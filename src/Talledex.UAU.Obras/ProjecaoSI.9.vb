' Partial class piece that declares a generation-origin enum and a lazy helper that yields a
' string list in consecutive fixed-size chunks.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio

Partial Public Class ProjecaoSI
    Public Enum enumOrigemGeracaoSi
        Geral = 0
        DistrAcrescDesc
    End Enum

    Private Iterator Function ObterBlocosDeObras(lista As List(Of String), tamanho As Integer) As IEnumerable(Of List(Of String))
        ' Example: with 5 items and tamanho 2 this yields [0,1], [2,3] and then [4]; tamanho must
        ' be positive.
        For i As Integer = 0 To lista.Count - 1 Step tamanho
            Yield lista.Skip(i).Take(tamanho).ToList()
        Next
    End Function

End Class
