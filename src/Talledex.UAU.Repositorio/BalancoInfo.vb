' Holds one set of _bal values using only auto-properties, so every property reads without error
' as its type default (0, False, Nothing or Date.MinValue) even after the parameterless
' constructor. ColumnNames builds one _Balanco.BalancoColumnNames object on first use and caches
' it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BalancoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies the seven arguments into the matching properties in the order given.
    ''' </summary>
    Public Sub New(NumMsc_bal As Short, Ano_bal As Short, Tipo_bal As Byte, GrupoAtivoPassivo_bal As String, BalancoPersonalizado_bal As Boolean, UsrCad_bal As String, DataCad_bal As Date)
        Me.NumMsc_bal = NumMsc_bal
        Me.Ano_bal = Ano_bal
        Me.Tipo_bal = Tipo_bal
        Me.GrupoAtivoPassivo_bal = GrupoAtivoPassivo_bal
        Me.BalancoPersonalizado_bal = BalancoPersonalizado_bal
        Me.UsrCad_bal = UsrCad_bal
        Me.DataCad_bal = DataCad_bal
    End Sub

    Public Overridable Property NumMsc_bal() As Short

    Public Overridable Property Ano_bal() As Short

    Public Overridable Property Tipo_bal() As Byte

    Public Overridable Property GrupoAtivoPassivo_bal() As String

    Public Overridable Property BalancoPersonalizado_bal() As Boolean

    Public Overridable Property UsrCad_bal() As String

    Public Overridable Property DataCad_bal() As Date
    Private col As _Balanco.BalancoColumnNames
    ''' <summary>
    ''' The first call builds the column-names object; later calls reuse it from col.
    ''' </summary>
    Public Function ColumnNames() As _Balanco.BalancoColumnNames
        If col Is Nothing Then
            col = New _Balanco.BalancoColumnNames
        End If
        Return col
    End Function

End Class
