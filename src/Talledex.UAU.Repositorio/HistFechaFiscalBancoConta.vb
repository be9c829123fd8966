''' <summary>
''' Adds one method to the COM-visible AutoDual _HistFechaFiscalBancoConta wrapper. The method
''' positions on a row, either an existing match or a new one, and copies an info object's fields
''' into it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistFechaFiscalBancoConta
    Inherits _HistFechaFiscalBancoConta

    Public Sub AddInfoHistorico(ByVal objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)
        Try
            ' The loaded rows are searched only when there are some and NumHist_hffbc is nonzero.
            ' A zero key, an empty set or an unmatched key each add a new row, while a matched row
            ' is overwritten in place.
            If Not RowCount = 0 Then
                If objHistFechaFiscalBancoContaInfo.NumHist_hffbc <> 0 Then
                    FindByPrimaryKey(CType(objHistFechaFiscalBancoContaInfo, DAL.Info))
                    If DefaultView.EOF Then
                        AddNew()
                    End If
                Else
                    AddNew()
                End If
            Else
                AddNew()
            End If

            Me.Empresa_hffbc = objHistFechaFiscalBancoContaInfo.Empresa_hffbc
            Me.NumBanco_hffbc = objHistFechaFiscalBancoContaInfo.NumBanco_hffbc
            Me.TipoFef_hffbc = objHistFechaFiscalBancoContaInfo.TipoFef_hffbc
            Me.Data_hffbc = objHistFechaFiscalBancoContaInfo.Data_hffbc
            Me.ContabilSocietario_hffbc = objHistFechaFiscalBancoContaInfo.ContabilSocietario_hffbc

            ' A null UsrCad_hffbc is copied as a column null instead of being read through the
            ' typed property.
            If objHistFechaFiscalBancoContaInfo.IsColumnNull(objHistFechaFiscalBancoContaInfo.ColumnNames.UsrCad_hffbc) Then
                Me.SetColumnNull(objHistFechaFiscalBancoContaInfo.ColumnNames.UsrCad_hffbc)
            Else
                Me.UsrCad_hffbc = objHistFechaFiscalBancoContaInfo.UsrCad_hffbc
            End If

            Me.DataAlt_hffbc = objHistFechaFiscalBancoContaInfo.DataAlt_hffbc
            Me.Status_hffbc = objHistFechaFiscalBancoContaInfo.Status_hffbc
            Me.Conta_hffbc = objHistFechaFiscalBancoContaInfo.Conta_hffbc

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
