' Pairs a Short company code with its description, exposed through IEmpresasGissOnlineDTO.
Imports Talledex.UAU.NotasFiscais.Interfaces.GissOnline
Namespace Classes
    Public Class EmpresasGissOnlineInfo : Implements IEmpresasGissOnlineDTO

        Public Property Codigo_emp() As Short Implements IEmpresasGissOnlineDTO.Codigo_emp
        Public Property Desc_emp() As String Implements IEmpresasGissOnlineDTO.Desc_emp

    End Class
End Namespace
