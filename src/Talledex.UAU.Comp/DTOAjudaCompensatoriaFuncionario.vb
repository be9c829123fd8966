''' <summary>
''' Pairs an employee record number with its final aid value as a Double.
''' </summary>
Public Class DTOAjudaCompensatoriaFuncionario

    Public Property NumCapRH As Int32
    Public Property ValorAjuda_Final As Double

End Class
