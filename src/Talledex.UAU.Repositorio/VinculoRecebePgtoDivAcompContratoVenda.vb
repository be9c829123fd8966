' Makes _VinculoRecebePgtoDivAcompContratoVenda reachable by COM clients through an automatic dual
' class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoRecebePgtoDivAcompContratoVenda
    Inherits _VinculoRecebePgtoDivAcompContratoVenda
End Class
