' Copies conditional discount rows from a history recordset and inserts them again through the
' DescontoCondicionalVinculado DAL. Each row's "_dcvh" columns map one-to-one onto the matching
' "_dcv" properties of a new DescontoCondicionalVinculadoInfo. The caller supplies the open
' recordset, and the method advances it to its end.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace Gerenciadores
Partial Public Class GerDistrato
#Region "Membros Privados"
	''' <summary>
	''' Precondition: the recordset must already be positioned on a row, because the Do body reads
	''' fields before EOF is first tested.
	''' </summary>
	Private Sub RestaurarDescontoCondicionalDoHistorico(ByVal descontoDoHistorico As UAUrecordset)
		Dim descontosDAL As New DescontoCondicionalVinculado
		Dim descontoInfo As New DescontoCondicionalVinculadoInfo
		Try
			Do
				' A fresh info object for each row means a column that is null in this row leaves
				' the property at its default instead of keeping the previous row's value.
				descontoInfo = New DescontoCondicionalVinculadoInfo
				' Each column is copied only when it is not DBNull, converted to the property's
				' type (for example CShort here, CDate for the registration date).
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("Empresa_dcvh").Value) Then descontoInfo.Empresa_dcv = CShort(descontoDoHistorico.Fields("Empresa_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("Obra_dcvh").Value) Then descontoInfo.Obra_dcv = CStr(descontoDoHistorico.Fields("Obra_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("NumVend_dcvh").Value) Then descontoInfo.NumVend_dcv = CInt(descontoDoHistorico.Fields("NumVend_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("NumParc_dcvh").Value) Then descontoInfo.NumParc_dcv = CInt(descontoDoHistorico.Fields("NumParc_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("NumParcGer_dcvh").Value) Then descontoInfo.NumParcGer_dcv = CInt(descontoDoHistorico.Fields("NumParcGer_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("Tipo_dcvh").Value) Then descontoInfo.Tipo_dcv = CStr(descontoDoHistorico.Fields("Tipo_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("TipoValor_dcvh").Value) Then descontoInfo.TipoValor_dcv = CByte(descontoDoHistorico.Fields("TipoValor_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("Valor_dcvh").Value) Then descontoInfo.Valor_dcv = CDbl(descontoDoHistorico.Fields("Valor_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("ReferenciaDataLimite_dcvh").Value) Then descontoInfo.ReferenciaDataLimite_dcv = CByte(descontoDoHistorico.Fields("ReferenciaDataLimite_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("Dia_dcvh").Value) Then descontoInfo.Dia_dcv = CShort(descontoDoHistorico.Fields("Dia_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("UsrCad_dcvh").Value) Then descontoInfo.UsrCad_dcv = CStr(descontoDoHistorico.Fields("UsrCad_dcvh").Value)
				If Not DBNull.Value.Equals(descontoDoHistorico.Fields("DataCad_dcvh").Value) Then descontoInfo.DataCad_dcv = CDate(descontoDoHistorico.Fields("DataCad_dcvh").Value)
				' Rows are inserted one at a time, so if a later insert fails, the rows already
				' inserted are not undone by this method.
				descontosDAL.Insert(descontoInfo)
				descontoDoHistorico.MoveNext()
			Loop Until (descontoDoHistorico.EOF)
		Catch ex As Exception
			' Rethrows the original exception unchanged to the caller.
			Throw
		End Try
	End Sub

#End Region


End Class
End Namespace
