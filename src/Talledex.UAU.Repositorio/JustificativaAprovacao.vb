' Inherits _JustificativaAprovacao unchanged, made COM-visible through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class JustificativaAprovacao
    Inherits _JustificativaAprovacao

End Class
