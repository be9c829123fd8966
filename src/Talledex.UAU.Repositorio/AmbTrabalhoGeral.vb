' Adds nothing to _AmbTrabalhoGeral; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AmbTrabalhoGeral
    Inherits _AmbTrabalhoGeral


End Class
