' Adds a nested three-value statusEstoque enum to the partial GerEstoque class.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerEstoque
    Implements IDisposable


    'TA 19834/13 - 03/10/2013
    Public Enum statusEstoque
        ''' <summary>
        ''' Explicit numbers keep each member's value fixed even if the members are reordered.
        ''' </summary>
        acompanhado = 0
        naoAcompanhado = 1
        ambos = 2
    End Enum

End Class
