' Exposes _VincAdiantMedicao to COM and gives two ways to fill it. loadDefaultView runs any SQL
' the caller supplies through LoadFromSql. ConsultarVincAdiantMedicaoPorMedicao filters on the
' Empresa_AdMed, Contrato_AdMed and CodMed_AdMed columns instead.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VincAdiantMedicao
    Inherits _VincAdiantMedicao
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub ConsultarVincAdiantMedicaoPorMedicao(ByVal empresa As Int16, _
                ByVal contrato As Int32, ByVal medicao As Int32)
        Try
            ' All three Where values must be assigned before Query.Load runs, and "AND" is passed
            ' as its argument. The bare Throw rethrows any error with its original stack.
            Me.Where.Empresa_AdMed.Value = empresa
            Me.Where.Contrato_AdMed.Value = contrato
            Me.Where.CodMed_AdMed.Value = medicao
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
