' Exposes the generated _SequenciaParcelaProcesso data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SequenciaParcelaProcesso
    Inherits _SequenciaParcelaProcesso


End Class
