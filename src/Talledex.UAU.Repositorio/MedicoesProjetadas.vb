Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes members to COM; member changes alter the interface clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MedicoesProjetadas
    Inherits _MedicoesProjetadas
End Class
