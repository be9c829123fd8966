' Specializes the shared Dicionario for EFD-Reinf. The constructor is private, so instances come
' only from GetInstance, which builds a new one on every call rather than reusing one.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.Item

Namespace EFDREINF.Eventos.Dicionario
    Public Class DicionarioEFDReinf
        Inherits Comp.Utilitarios.Dicionario.Dicionario

        Private Sub New()
            'TagManager
            Dim TagManager As New Talledex.UAU.Comp.Utilitarios.Dicionario.Item.TagManager()

            'Recordmanager
            Dim RecordManager As New RecordManager()

        End Sub

        Public Shared Function GetInstance() As DicionarioEFDReinf
            Return New DicionarioEFDReinf()
        End Function
    End Class

End Namespace
