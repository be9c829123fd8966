' Holds five public auto-properties, Empresa, Obra, Processo, Insumo and MesPL, with no validation
' or other behaviour.
Namespace MobileIntegration.Utilitarios

    Public Class SaidaProcessoDTO

        Public Property Empresa As Integer

        Public Property Obra As String

        Public Property Processo As Integer


        Public Property Insumo As String

        Public Property MesPL As Date

    End Class


End Namespace
