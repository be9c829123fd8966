' Defines one measured item of a service contract measurement and a COM-exposed list that collects
' such items. Callers add items one at a time through Adicionar, which builds the record from
' loose arguments and keeps only items whose value is positive. .NET callers can also read or
' replace the whole collection through Itens.
Imports System.Runtime.InteropServices

Namespace ContratosServicos.Classes
Public Class DadosItensMedicao

    Public Property empresa As Integer
    Public Property contrato As Integer
    Public Property medicao As Integer
    Public Property itemmedicao As Integer
    Public Property servmedicao As String
    Public Property valoritem As Double
    Public Property valoradiantamento As Double
    Public Property valoracrescimo As Double
    Public Property fornecedormedicao As Integer
    Public Property vinculadocodigoservicofiscal As Boolean
    Public Property valordeducaoiss As Double
    Public Property valordeducaoinss As Double

End Class

''' <summary>
''' ComClass publishes the class to COM so that non-.NET callers can build the list through
''' Adicionar.
''' </summary>
<ComClass()>
Public Class ListaItensMedicao

    '------------------------------------------------------------
    '#VARIÁVEIS DE INSTÂNCIA
    '------------------------------------------------------------

    Private _Lista As New List(Of DadosItensMedicao)
    ''' <summary>
    ''' Hidden from COM because generic List types cannot cross COM interop, so COM callers go
    ''' through Adicionar instead.
    ''' </summary>
    <ComVisible(False)>
    Public Property Itens() As List(Of DadosItensMedicao)
        Get
            Return _Lista
        End Get
        Set(ByVal Value As List(Of DadosItensMedicao))
            ' Replaces the backing list by reference, so later Adicionar calls append to the
            ' caller's list object.
            _Lista = Value
        End Set
    End Property

    '------------------------------------------------------------
    '#MÉTODOS DE INSTÂNCIA
    '------------------------------------------------------------

    Public Sub Adicionar(empresa As Integer,
                         contrato As Integer,
                         medicao As Integer,
                         servMedicao As String,
                         valoritem As Double,
                         valoradiantamento As Double,
                         valoracrescimo As Double,
                         fornecedormedicao As Integer,
                         codigoservicofiscal As Boolean,
                         itemmedicao As Integer,
                         Optional valordeducaoiss As Double = 0,
                         Optional valordeducaoinss As Double = 0)

        Try
            ' Items with a value of zero or less are skipped without error. For example, a
            ' valoritem of 0 adds nothing, while 0.01 adds one record.
            If valoritem > 0 Then
                ' The itemmedicao argument comes after codigoservicofiscal in the argument list,
                ' which differs from the property order. The ISS and INSS deduction values default
                ' to 0 when omitted.
                _Lista.Add(New DadosItensMedicao With {.empresa = empresa,
                                                       .contrato = contrato,
                                                       .medicao = medicao,
                                                       .itemmedicao = itemmedicao,
                                                       .servmedicao = servMedicao,
                                                       .valoritem = valoritem,
                                                       .valoradiantamento = valoradiantamento,
                                                       .valoracrescimo = valoracrescimo,
                                                       .fornecedormedicao = fornecedormedicao,
                                                       .vinculadocodigoservicofiscal = codigoservicofiscal,
                                                       .valordeducaoiss = valordeducaoiss,
                                                       .valordeducaoinss = valordeducaoinss})
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
End Namespace
