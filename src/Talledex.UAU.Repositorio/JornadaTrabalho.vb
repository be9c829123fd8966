' Adds nothing to _JornadaTrabalho except an AutoDual COM class interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class JornadaTrabalho
    Inherits _JornadaTrabalho

End Class
