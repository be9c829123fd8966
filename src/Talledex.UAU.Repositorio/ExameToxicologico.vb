''' <summary>
''' Exposes _ExameToxicologico unchanged to COM clients through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ExameToxicologico
    Inherits _ExameToxicologico

#Region "Constructors"

#End Region

End Class
