' Adds nothing to _CatAgenteCausaAcid; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CatAgenteCausaAcid
    Inherits _CatAgenteCausaAcid


End Class
