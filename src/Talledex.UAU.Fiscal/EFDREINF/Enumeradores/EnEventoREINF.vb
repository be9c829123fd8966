' Lists the REINF event codes as enum members numbered from zero in declaration order: R1000 is 0
' and R9015 is 23, and R9005 (22) comes after R9011 (21).
Imports System.Runtime.InteropServices

Namespace EFDREINF.Enumeradores
    ''' <summary>
    ''' Enum com todos eventos REINF
    ''' </summary>
    <ComVisible(False)> _
    Public Enum EnEventoREINF
        R1000
        R1050
        R1070
        R2010
        R2020
        R2030
        R2040
        R2050
        R2060
        R2070
        R2098
        R2099
        R3010
        R4010
        R4020
        R4040
        R4099
        R5001
        R5011
        R9000
        R9001
        R9011
        R9005
        R9015
    End Enum
End Namespace
