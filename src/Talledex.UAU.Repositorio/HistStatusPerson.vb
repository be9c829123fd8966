''' <summary>
''' COM-visible AutoDual wrapper over _HistStatusPerson adding public read-only strings
''' Identificador_unid, Descricao_psc and Desc_emp.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistStatusPerson
    Inherits _HistStatusPerson

    Public ReadOnly Identificador_unid As String
    Public ReadOnly Descricao_psc As String
    Public ReadOnly Desc_emp As String

End Class
