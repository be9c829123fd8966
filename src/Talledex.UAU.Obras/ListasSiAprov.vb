''' <summary>
''' G1G2_ins of the input: 1 is an input controlled by quantity, 2 a service controlled by verba.
''' </summary>
Public Enum ListaG1G2
    Insumo = 1
    Servico = 2
End Enum

''' <summary>
''' Status_vo of the month (Volta): 0 is an open month.
''' </summary>
Public Enum VinculoSIProcessoStatus As Byte
    Aberto = 0
End Enum
