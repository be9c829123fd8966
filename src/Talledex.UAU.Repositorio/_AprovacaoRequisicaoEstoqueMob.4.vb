' Declares a private holder with one UAUADODB.Field property per table column, created once for
' each entity instance.
Imports Microsoft.VisualBasic
Imports System.Data

Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob


    ''' <summary>
    ''' Created with the entity, so the holder is never Nothing, though its Field properties start
    ''' as Nothing.
    ''' </summary>
    Private fields As New MyFields()

	Private Class MyFields
		Property NumAprovReqEst_apRest() As UAUADODB.Field
		Property NumReqEst_apRest() As UAUADODB.Field
		Property EmpresaReqEst_apRest() As UAUADODB.Field
		Property ObraReqEst_apRest() As UAUADODB.Field
		Property ObservacaoReqEst_apRest() As UAUADODB.Field
		Property AprovadaReqEst_apRest() As UAUADODB.Field
		Property QuemAprovouReqEst_apRest() As UAUADODB.Field
		Property DataAprovReqEst_apRest() As UAUADODB.Field
	End Class

End Class
