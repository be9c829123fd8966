' Adds nothing to _CatParteAcidente; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CatParteAcidente
    Inherits _CatParteAcidente


End Class
