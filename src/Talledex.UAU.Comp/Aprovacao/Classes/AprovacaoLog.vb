' Base for the approval log records, holding the work, company and approver fields shared by the
' contract, emission, order item and measurement logs. Its properties are Friend, so only this
' assembly can set them.
Namespace Aprovacao.Classes

    Public Class AprovacaoLog

        Friend Property CodigoObra As String
        Friend Property CodigoEmpresa As Short
        Friend Property CodigoEmpresaObra As String
        Friend Property UsuarioDepAprovacao As String
        Friend Property DepartamentoAprovacao As String
        Friend Property CargoAprovacao As String

        Public Sub New()

            ' Every string field except CodigoEmpresaObra starts as an empty string;
            ' CodigoEmpresaObra stays Nothing until set.
            Me.CodigoObra = ""
            Me.CodigoEmpresa = 0
            Me.UsuarioDepAprovacao = ""
            Me.DepartamentoAprovacao = ""
            Me.CargoAprovacao = ""
        End Sub
    End Class

End Namespace
