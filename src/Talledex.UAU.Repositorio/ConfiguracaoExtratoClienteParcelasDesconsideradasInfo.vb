' Pairs a string installment type with a Byte view code, filled by the two-argument constructor or
' by the setters and read back unchanged. ColumnNames lazily creates one column-name object per
' instance and returns that same object on every later call.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' An installment type paired with a view code. TipoPar_cecp stays Nothing until assigned.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfiguracaoExtratoClienteParcelasDesconsideradasInfo
    Inherits Talledex.UAU.DAL.Info

    Private _TipoPar_cecp As String
    ''' <summary>
    ''' A Byte field, so it holds 0 to 255.
    ''' </summary>
    Private _TipoVisao_cecp As Byte


    ''' <summary>
    ''' Leaves TipoVisao_cecp at 0.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Sub New(ByVal TipoPar_cecp As String, ByVal TipoVisao_cecp As Byte)

        ' Assigns through the Overridable properties, so setter overrides in a derived class run
        ' here too.
        Me.TipoPar_cecp = TipoPar_cecp
        Me.TipoVisao_cecp = TipoVisao_cecp

    End Sub


    Public Overridable Property TipoPar_cecp() As String
        Get
            Return _TipoPar_cecp
        End Get

        Set(ByVal Value As String)
            _TipoPar_cecp = Value
        End Set

    End Property


    Public Overridable Property TipoVisao_cecp() As Byte
        Get
            Return _TipoVisao_cecp
        End Get

        Set(ByVal Value As Byte)
            _TipoVisao_cecp = Value
        End Set

    End Property


    ''' <summary>
    ''' Holds Nothing until ColumnNames first runs, and after that holds the cached instance.
    ''' </summary>
    Private _ColumnNames As _ConfiguracaoExtratoClienteParcelasDesconsideradas.ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames

    Public Function ColumnNames() As _ConfiguracaoExtratoClienteParcelasDesconsideradas.ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames

        ' The column-name object is built once, on the first call, and then shared by all callers
        ' of this record.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfiguracaoExtratoClienteParcelasDesconsideradas.ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames
        End If

        Return _ColumnNames

    End Function


End Class
