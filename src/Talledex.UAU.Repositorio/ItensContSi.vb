''' <summary>
''' Publishes _ItensContSi to COM and loads contract items into this object, either from raw SQL or
''' by filtering the inherited Where on Empresa_ItSi, Contrato_ItSi and Item_ItSi. Nothing is
''' returned, so callers read the rows from this object afterwards.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContSi
    Inherits _ItensContSi

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarItensContSIPorItemDeContrato(empresa As Int16, contrato As Int32, item As Int32, utilizarTemporaria As Boolean)
        Try
            If utilizarTemporaria Then
                ' The # name refers to a session-local temporary table, so the caller must already
                ' have created it in the same session. For example, empresa 1, contrato 20 and
                ' item 3 give "... Empresa_itsi = 1 AND Contrato_itsi = 20 AND Item_itsi = 3".
                Me.loadDefaultView(String.Format("SELECT * FROM #itenscontsi WHERE Empresa_itsi = {0} AND Contrato_itsi = {1} AND Item_itsi = {2}",
                                                 empresa, contrato, item))
            Else
                ' This branch reads the regular table through the generated filters instead of SQL
                ' text.
                Me.Where.Empresa_ItSi.Value = empresa
                Me.Where.Contrato_ItSi.Value = contrato
                Me.Where.Item_ItSi.Value = item

                Me.Query.Load("AND")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarItensContSIPorContrato(empresa As Int16, contrato As Int32)
        Try
            Me.Where.Empresa_ItSi.Value = empresa
            Me.Where.Contrato_ItSi.Value = contrato
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
