' Holds one set of _bpe values plus TipoLayout_pbe, filled by assignment or by the seven-argument
' constructor. Only Anexos_bpe is Nullable-backed and throws on read until assigned; the other
' properties are auto-properties. ColumnNames creates and caches one
' _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames object on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoPagamentoEletronicoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    ''' <summary>
    ''' The last parameter and its property use the _pbe suffix, so any lookup by name must use that
    ''' exact spelling.
    ''' </summary>
    Public Sub New(Banco_bpe As Short, Numero_bpe As Integer, Anexos_bpe As Byte, CNAB_bpe As Integer, Descricao_bpe As String, Status_bpe As Boolean, TipoLayout_pbe As Byte)
        Me.Banco_bpe = Banco_bpe
        Me.Numero_bpe = Numero_bpe
        Me.Anexos_bpe = Anexos_bpe
        Me.CNAB_bpe = CNAB_bpe
        Me.Descricao_bpe = Descricao_bpe
        Me.Status_bpe = Status_bpe
        Me.TipoLayout_pbe = TipoLayout_pbe
    End Sub

    Public Overridable Property Banco_bpe() As Short

    Public Overridable Property Numero_bpe() As Integer

    Private _Anexos_bpe As Byte?
    ''' <summary>
    ''' Nullable.Value throws InvalidOperationException when nothing was assigned. After the
    ''' parameterless constructor, this is the only property whose read fails.
    ''' </summary>
    Public Overridable Property Anexos_bpe() As Byte
        Get
            Return _Anexos_bpe.Value
        End Get
        Set(value As Byte)
            _Anexos_bpe = value
        End Set
    End Property

    Public Overridable Property CNAB_bpe() As Integer

    Public Overridable Property Descricao_bpe() As String

    Public Overridable Property Status_bpe() As Boolean

    Public Overridable Property TipoLayout_pbe() As Byte


    Private col As _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames
    ''' <summary>
    ''' Creates the column-names object once and returns the cached instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames
        If col Is Nothing Then
            col = New _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames
        End If
        Return col
    End Function

End Class
