Imports System.Runtime.InteropServices

''' <summary>
''' Adds raw SQL loading and a per-measurement lookup to _DescMedicao for COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescMedicao
    Inherits _DescMedicao

    ''' <summary>
    ''' Runs the SQL text as given; the catch only rethrows with the original stack.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta todos os descontos de medição e seus respectivos tipos de medição.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="contrato">Código do contrato.</param>
    ''' <param name="medicao">Código da medição.</param>
    Public Sub ConsultarDescontosPorMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer)
        Try
            ' Company, contract and measurement together select one measurement's discounts.
            Where.Empresa_DescM.Value = empresa
            Where.Contrato_DescM.Value = contrato
            Where.CodMed_DescM.Value = medicao
            ' All three filters are joined with AND, so a row must match every value.
            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
