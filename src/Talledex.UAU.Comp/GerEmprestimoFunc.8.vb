' Finds which loans in a loan recordset are still active for a given competence month, and defines
' the enums and small data classes used by the rest of the class. ConsultarEmprestimosAtivos walks
' the caller's recordset row by row. For each loan it calls
' ConsultarParcelasDoEmprestimoNaoPagasDesdeMes and scans the rows that come back. Any loan that
' has at least one row with a positive Valor_MovF is recorded as a text tuple of its keys. Dispose
' follows the usual two-method pattern, backed by the disposedValue flag.
Imports System.Text
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Comp.ConstantesEm
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.ComponentModel
Imports Talledex.UAU.Infra.Extensions
Imports Talledex.UAU.ConParam.GerParam
Imports Talledex.UAU.ConParam.ConPar
Imports Talledex.UAU.Comp.DataUtil
Imports Talledex.UAU.Infra.ErrorInfo
Imports Talledex.UAU.Infra.TratarErro
Imports Talledex.UAU.Framework.CommonServices
Imports UAU.Dal.Contracts

Partial Public Class GerEmprestimoFunc
    Implements IDisposable

    ''' <summary>
    ''' Each member's Description text is the same as its name, with values 0 through 11;
    ''' EnCampoValidadoParcelas below starts at 1 instead.
    ''' </summary>
    Public Enum EnCampoValidado As Integer
        <Description("Funcionario")>
        Funcionario = 0
        <Description("Tipo")>
        Tipo = 1
        <Description("NumContrato")>
        NumContrato = 2
        <Description("InstitFinanceira")>
        InstitFinanceira = 3
        <Description("CodProvDesc")>
        CodProvDesc = 4
        <Description("Valor")>
        Valor = 5
        <Description("ValorCobr")>
        ValorCobr = 6
        <Description("CodProvDescAcresc")>
        CodProvDescAcresc = 7
        <Description("QtdeParc")>
        QtdeParc = 8
        <Description("ValorParc")>
        ValorParc = 9
        <Description("DataInicio")>
        DataInicio = 10
        <Description("DataInicioParc")>
        DataInicioParc = 11
    End Enum

    Public Enum EnCampoValidadoParcelas As Integer
        <Description("dataPagamento")>
        dataPagamento = 1
        <Description("ValorParcela")>
        ValorParcela = 2
        <Description("ValorJuros")>
        ValorJuros = 3
    End Enum

    Public Enum EnTipoEmprestimo As Integer
        <Description("Empresa")>
        Empresa = 0
        <Description("Consignado")>
        Consignado = 1
        <Description("eConsignado")>
        eConsignado = 2
    End Enum

    ''' <summary>
    ''' The C/D of the CredDeb columns, as the remuneration query returns them.
    ''' </summary>
    Private NotInheritable Class EnTipoCredDeb
        Public Const clsCredito As String = "C"
        Public Const clsDebito As String = "D"
    End Class

    Private Class EmprestimoeConsignado
        Public Property NumCapRH As Integer
        Public Property NumMovFunc As Integer
        Public Property ValorParcela As Double
        Public Property ValorOriginalParcela As Double
        Public Property Rubrica As String
        Public Property NumEmprestimo As Integer
        Public Property NumContrato As String
        Public Property DataInicioEmprestimo As Date
    End Class

    Private Class RemuneracaoDisponivel
        Public Property CredDeb As String
        Public Property Valor As Double
        Public Property CodIncINSS As String
        Public Property CodIncIRRF As String
    End Class

    Public Function ConsultarEmprestimosAtivos(repositorio As EmprestimoFunc, competencia As Date) As List(Of ValueTuple(Of String, String, String))
        Dim sqlQuery As StringBuilder
        sqlQuery = New StringBuilder()

        Dim emprestimosAtivos As EmprestimoFunc = Nothing
        Dim listaEmprestimosAtivos As New List(Of ValueTuple(Of String, String, String))

        Try

            ' The loop starts at the recordset's current row, not its first, and returns with it
            ' at EOF, so a caller reusing repositorio must reposition it first.
            While Not CType(repositorio.DefaultView, UAUADODB.RecordsetClass).EOF
                emprestimosAtivos = ConsultarParcelasDoEmprestimoNaoPagasDesdeMes(repositorio.NumCapRH_timo, repositorio.Num_timo, repositorio.CodProvDesc_timo, competencia)

                ' An empty installment result skips the inner scan, so that loan is never listed.
                If emprestimosAtivos.RowCount > 0 Then
                    While Not CType(emprestimosAtivos.DefaultView, UAUADODB.RecordsetClass).EOF
                        If emprestimosAtivos.GetColumn("Valor_MovF") > 0 Then

                            ' The tuple holds NumCapRH, loan number and CodProvDesc as strings;
                            ' CInt rounds the numeric fields first, so a Num_timo of 12.0 becomes
                            ' "12".
                            listaEmprestimosAtivos.Add((CStr(repositorio.NumCapRH_timo), CStr(CInt(repositorio.Num_timo)), CStr(CInt(repositorio.CodProvDesc_timo))))
                            ' Leaving on the first positive row adds each loan at most once,
                            ' however many of its rows qualify.
                            Exit While

                        End If

                        CType(emprestimosAtivos.DefaultView, UAUADODB.RecordsetClass).MoveNext()

                    End While

                End If
                ' Advancing only after the inner scan keeps repositorio's fields pointing at the
                ' loan just queried.
                CType(repositorio.DefaultView, UAUADODB.RecordsetClass).MoveNext()
            End While

            Return listaEmprestimosAtivos

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Nothing is released here; the call only records that disposal happened, and repeated calls
    ''' change nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

End Class
