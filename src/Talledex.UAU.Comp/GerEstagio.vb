''' <summary>
''' Codes of the internship (estágio) data of an employee.
''' </summary>
Public Class GerEstagio

    ''' <summary>natEstagio_CapRhEst: 1 (set) for a paid, non-compulsory internship.</summary>
    Public Enum enumNatureza
        Remunerado = 1
    End Enum

End Class
