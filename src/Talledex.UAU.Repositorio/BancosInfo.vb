' Holds one set of _banco values, filled by assignment or by the six-argument constructor.
' Anexos_banco and PrazoCompRec_banco keep their values in Nullable fields that start empty and
' throw on read until assigned; the other four are auto-properties. ColumnNames creates and caches
' one _Bancos.BancosColumnNames object on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancosInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    Public Sub New(Numero_banco As Short, Nome_banco As String, Obs_banco As String, Digito_banco As String, Anexos_banco As Byte, PrazoCompRec_banco As Byte)
        Me.Numero_banco = Numero_banco
        Me.Nome_banco = Nome_banco
        Me.Obs_banco = Obs_banco
        Me.Digito_banco = Digito_banco
        Me.Anexos_banco = Anexos_banco
        Me.PrazoCompRec_banco = PrazoCompRec_banco
    End Sub

    Public Overridable Property Numero_banco() As Short

    Public Overridable Property Nome_banco() As String

    Public Overridable Property Obs_banco() As String

    Public Overridable Property Digito_banco() As String

    Private _Anexos_banco As Byte?
    ''' <summary>
    ''' Reads throw InvalidOperationException before any assignment; assigning 0 stores a real
    ''' value.
    ''' </summary>
    Public Overridable Property Anexos_banco() As Byte
        Get
            Return _Anexos_banco.Value
        End Get
        Set(value As Byte)
            _Anexos_banco = value
        End Set
    End Property

    Private _PrazoCompRec_banco As Byte?
    ''' <summary>
    ''' Follows the same rule as Anexos_banco: assign before reading, and the Byte setter cannot
    ''' restore the empty state.
    ''' </summary>
    Public Overridable Property PrazoCompRec_banco() As Byte
        Get
            Return _PrazoCompRec_banco.Value
        End Get
        Set(value As Byte)
            _PrazoCompRec_banco = value
        End Set
    End Property


    Private col As _Bancos.BancosColumnNames
    ''' <summary>
    ''' The first call builds the column-names object into col; later calls reuse it.
    ''' </summary>
    Public Function ColumnNames() As _Bancos.BancosColumnNames
        If col Is Nothing Then
            col = New _Bancos.BancosColumnNames
        End If
        Return col
    End Function

End Class
