' Adds nothing to _EquipamentoProtecao; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EquipamentoProtecao
    Inherits _EquipamentoProtecao


End Class
