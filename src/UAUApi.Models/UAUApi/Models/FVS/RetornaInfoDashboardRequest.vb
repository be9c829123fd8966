' Carries the filters for a dashboard query: a list of company/work strings, contracts, user,
' status and a date range, with each contract pairing a company and a contract code into a quoted
' key.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.FVS

    Public Class RetornaInfoDashboardRequest

        Public Property EmpresasObras As List(Of String)
        Public Property Contratos As List(Of Contrato)
        Public Property Usuario As String
        Public Property Status As String
        ''' <summary>
        ''' Being value types, unset dates stay DateTime.MinValue rather than Nothing.
        ''' </summary>
        Public Property DtInicio As DateTime
        Public Property DtFim As DateTime

    End Class

    Public Class Contrato

        Public Property Empresa As String
        Public Property CodContrato As String
        ''' <summary>
        ''' Rebuilt from both properties on every read, so it always matches their current values.
        ''' </summary>
        Public ReadOnly Property Identificador() As String
            Get
                ' The single quotes are part of the result: Empresa "1" and CodContrato "25" give
                ' '1|25'.
                Return String.Format("'{0}|{1}'", Me.Empresa, CodContrato)
            End Get
        End Property

    End Class

End Namespace
