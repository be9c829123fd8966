' Adds nothing to _TituloDDA; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TituloDDA
    Inherits _TituloDDA

End Class
