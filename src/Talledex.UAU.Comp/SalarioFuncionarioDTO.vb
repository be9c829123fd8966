''' <summary>
''' Holds one employee's final salary and final hours worked, keyed by NumCapRH.
''' </summary>
Public Class SalarioFuncionarioDTO
    Public Property NumCapRH As Integer
    Public Property Salario_Final As Double
    Public Property HorasTrab_Final As Double


End Class
