' Adds key-based load and delete to _VendaDescontoImposto. LoadByConstraint creates a separate
' instance, sets its Where to all eight key values and loads it, leaving the instance it is called
' on untouched. DeleteByConstraint runs that lookup first and then passes the loaded instance's
' GetInfoData to this instance's Delete, so the delete acts on whatever the lookup found.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDescontoImposto
    Inherits _VendaDescontoImposto

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Overloads adds this signature alongside any inherited members of the same name. The lookup
    ''' must come before Delete, because Delete receives data taken from the freshly loaded instance
    ''' rather than from Me.
    ''' </summary>
    Public Overloads Sub DeleteByConstraint(CodDescCon As String, Empresa As Short, NumParcGer As Integer, NumParc As Integer, NumVend As Integer, Obra As String, TipoParc As String, TipoImposto As Byte)
        Try
            Dim objVendaDescontoImposto As New VendaDescontoImposto
            objVendaDescontoImposto = Me.LoadByConstraint(CodDescCon, Empresa, NumParcGer, NumParc, NumVend, Obra, TipoParc, TipoImposto)
            Me.Delete(objVendaDescontoImposto.GetInfoData)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The eight arguments map one-to-one onto the _vdi key columns. Each one is assigned to its
    ''' Where field, so a caller must supply every value.
    ''' </summary>
    Public Overloads Function LoadByConstraint(CodDescCon As String, Empresa As Short, NumParcGer As Integer, NumParc As Integer, NumVend As Integer, Obra As String, TipoParc As String, TipoImposto As Byte) As VendaDescontoImposto
        Try
            Dim objVendaDescontoImposto As New VendaDescontoImposto
            With objVendaDescontoImposto.Where
                .CodDescCon_vdi.Value = CodDescCon
                .Empresa_vdi.Value = Empresa
                .NumParcGer_vdi.Value = NumParcGer
                .NumParc_vdi.Value = NumParc
                .NumVend_vdi.Value = NumVend
                .Obra_vdi.Value = Obra
                .TipoParc_vdi.Value = TipoParc
                .TipoImposto_vdi.Value = TipoImposto
            End With
            ' The "AND" argument joins the eight Where values, so a row must match all of them,
            ' not any single one.
            objVendaDescontoImposto.Query.Load("AND")

            Return objVendaDescontoImposto
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
