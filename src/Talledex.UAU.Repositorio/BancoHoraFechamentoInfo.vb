' Holds three _bchf values as auto-properties, and ColumnNames creates and caches one
' _BancoHoraFechamento.BancoHoraFechamentoColumnNames object on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoHoraFechamentoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    Public Sub New(Num_bchf As Integer, Numbh_bchf As Integer, MesFechamento_bchf As Byte)
        Me.Num_bchf = Num_bchf
        Me.Numbh_bchf = Numbh_bchf
        Me.MesFechamento_bchf = MesFechamento_bchf
    End Sub

    Public Overridable Property Num_bchf() As Integer

    Public Overridable Property Numbh_bchf() As Integer

    Public Overridable Property MesFechamento_bchf() As Byte


    Private col As _BancoHoraFechamento.BancoHoraFechamentoColumnNames
    ''' <summary>
    ''' The first call creates the column-names object; later calls return the same cached instance.
    ''' </summary>
    Public Function ColumnNames() As _BancoHoraFechamento.BancoHoraFechamentoColumnNames
        If col Is Nothing Then
            col = New _BancoHoraFechamento.BancoHoraFechamentoColumnNames
        End If
        Return col
    End Function

End Class
