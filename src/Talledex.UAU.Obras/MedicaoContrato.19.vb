' Declares the disposal entry point of MedicaoContrato and the helper types it nests: measurement
' statuses, grouped item totals, contract item fields, measured contract values, update modes,
' discount kinds and per-item measurement data. Most of them are plain data holders with no
' behavior.
Imports Talledex.UAU.Repositorio

Partial Public Class MedicaoContrato
    Implements IDisposable

    ''' <summary>
    ''' Calls Dispose(True) and then GC.SuppressFinalize, so a disposed instance is not queued for
    ''' finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Disable Warning IDE1006 ' Estilos de Nomenclatura
#Region "Classes de auxilio"

    ''' <summary>
    ''' Each status has an explicit integer, so reordering the members does not change their values.
    ''' </summary>
    Private Enum EnStatusMedicao
        Aberta = 0
        Aprovada = 1
        Medida = 2
        ProcServGerado = 3
        Reprovada = 4
    End Enum

    ''' <summary>
    ''' Because this is a Structure, a copy read from a collection is independent, and changing its
    ''' totals does not update the stored element.
    ''' </summary>
    Private Structure ItemMedicaoAgrupado
        Public Property tipoServicoMaterial As Integer
        Public Property subtotal As Double
        Public Property total As Double
        Public Property percentual As Double
        Public Property totalComDescontoNormal As Double
    End Structure


#End Region
#Enable Warning IDE1006 ' Estilos de Nomenclatura

    ''' <summary>
    ''' Fields are Dim inside a Structure, so they are public and default to Nothing, 0 or False
    ''' until assigned.
    ''' </summary>
    Structure ItemContrato
#Disable Warning IDE1006 ' Estilos de Nomenclatura
        Dim insumo As String
        Dim item As Integer
        Dim tipoServicoMaterial As Boolean
        Dim reajuste As Double
        Dim subTotal As Double
        'Adicicionar campo a consulta quando for necessário utilizar o valor
        Dim valorDeducaoBaseIss As Double
        Dim valorDeducaoBaseInss As Double
#Enable Warning IDE1006 ' Estilos de Nomenclatura
    End Structure
    Private Class ContratoValorMedido
        Public Property empresa As Integer
        Public Property contrato As Integer
        Public Property valorMedido As Double
        Public Property valorAcrescimo As Double
        Public Property valorAcrescimoMedicao As Double
        Public Property obra As String
    End Class
    Enum TipoAtualizacao
        atualizarValor = 0
        somarValor = 1
        subtrairValor = 2
    End Enum
    Enum TipoAtualizacaoItemMedicao
        AcompExecContrato = 0
        InsercaoItemMedicao = 1
        AtualizacaoItemMedicao = 2
        AtualizacaoValorMedicao = 3
    End Enum

    Private Enum TpDesc
        vincEAdiant = 0
        normal = 1
    End Enum


    Public Class DadosContratoMedicao
        Public Property empresa As Integer
        Public Property obra As String
        Public Property contrato As Integer
        Public Property fornecedor As Integer
        Public Property contratoAtual As Boolean
    End Class

    Public Class ItemMedicao
        ''' <summary>
        ''' Both properties start as new empty instances, so they are never Nothing right after
        ''' construction.
        ''' </summary>
        Public Sub New()
            Me.ItensMedicaoInfo = New ItensMedicaoInfo
            Me.Acompanhamentos = New List(Of Integer)
        End Sub

        Public Property ItensMedicaoInfo As ItensMedicaoInfo
        Public Property Acompanhamentos As List(Of Integer)

    End Class

End Class
