' Declares the IDisposable part of GerObras and two nested enums whose explicit integer values fix
' their stored numbers.
Partial Public Class GerObras
    Implements IDisposable

    Public Enum EnumStatusObra
        Andamento = 0
        Paralizada = 1
        TerminoFisico = 2
        TerminoFinanceiro = 3
    End Enum

    Public Enum EnumTipoBuscaEndereco
        tipoObra = 0
        tipoEmpresa = 1
        ''' <summary>
        ''' Numbering skips 2, so integers stored or compared for these members must be 3 and 4.
        ''' </summary>
        tipoEmpresaPagadora = 3
        tipoEmpresaFaturada = 4
    End Enum

End Class
