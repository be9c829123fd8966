' A data object for a record with _aipc fields: three plain auto-properties plus two Int32
' properties backed by nullable fields. The values are filled together by the parameterized
' constructor, or one by one after the parameterless one. ColumnNames returns a column-names
' object from the DAL, created lazily and cached per instance.
Imports Talledex.UAU.DAL
Imports System.Transactions
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoInsumoPisCofinsInfo
    Inherits Info
    Public Overridable Property Num_aipc As Int16
    Public Overridable Property PorcPis_aipc As Double
    Public Overridable Property PorcCofins_aipc As Double
    ''' <summary>
    ''' These nullable backing fields start as Nothing, and only the property setters, which take a
    ''' plain Int32, give them a value.
    ''' </summary>
    Private _NumSTPis_aipc As Int32?
    Private _NumSTCofins_aipc As Int32?
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Num_aipc As Int16, ByVal PorcPis_aipc As Double, ByVal PorcCofins_aipc As Double, ByVal NumSTPis_aipc As Int32, ByVal NumSTCofins_aipc As Int32)
        Me.Num_aipc = Num_aipc
        Me.PorcPis_aipc = PorcPis_aipc
        Me.PorcCofins_aipc = PorcCofins_aipc
        Me.NumSTPis_aipc = NumSTPis_aipc
        Me.NumSTCofins_aipc = NumSTCofins_aipc
    End Sub

    ''' <summary>
    ''' The getter narrows Int32? to Int32, so reading it while the field is still Nothing, as after
    ''' the parameterless constructor, raises InvalidOperationException.
    ''' </summary>
    Public Overridable Property NumSTPis_aipc() As Int32
        Get
            Return _NumSTPis_aipc
        End Get
        Set(ByVal Value As Int32)
            _NumSTPis_aipc = Value
        End Set
    End Property

    Public Overridable Property NumSTCofins_aipc() As Int32
        Get
            Return _NumSTCofins_aipc
        End Get
        Set(ByVal Value As Int32)
            _NumSTCofins_aipc = Value
        End Set
    End Property

    'columnNames
    Private columnNames_AplicacaoInsumoPisCofins As _AplicacaoInsumoPisCofins.AplicacaoInsumoPisCofinsColumnNames
    Public Function ColumnNames() As _AplicacaoInsumoPisCofins.AplicacaoInsumoPisCofinsColumnNames
        If columnNames_AplicacaoInsumoPisCofins Is Nothing Then
            columnNames_AplicacaoInsumoPisCofins = New _AplicacaoInsumoPisCofins.AplicacaoInsumoPisCofinsColumnNames
        End If
        Return columnNames_AplicacaoInsumoPisCofins
    End Function

End Class
