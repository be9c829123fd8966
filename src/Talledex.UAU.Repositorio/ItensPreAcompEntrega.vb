' Loads the items for one NumPae_ipae value through the inherited Where and Query objects, in a
' class exposed to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensPreAcompEntrega
    Inherits _ItensPreAcompEntrega


    Public Sub ConsultarItensPreEntrega(ByVal numPreEntrega As Integer)
        Try
            ' Must be set before Query.Load so the load uses this filter.
            Me.Where.NumPae_ipae.Value = numPreEntrega

            MyBase.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
