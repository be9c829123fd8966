' Publishes _JustificativaItensCot to COM via AutoDual with no added members.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class JustificativaItensCot
    Inherits _JustificativaItensCot

End Class
