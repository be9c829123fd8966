' Declares the repository contract for the PendenciaPassoWorkflowPendRespostas entity: reading it
' as a recordset entity, an IDataReader, a list of Info objects or a single Info by key, plus
' insert, update and delete. Every member is MustOverride, so a concrete repository supplies all
' of the behavior.
Imports System.Data
Imports System.Data.SQLClient
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RepositorioSQL
	Inherits IRepositorio



	Public MustOverride Function getPendenciaPassoWorkflowPendRespostasRecordset() As PendenciaPassoWorkflowPendRespostas

	Public MustOverride Function getPendenciaPassoWorkflowPendRespostasData() As IDataReader

	Public MustOverride Function getPendenciaPassoWorkflowPendRespostasListData() As List(Of PendenciaPassoWorkflowPendRespostasInfo)

	''' <summary>
	''' The seven key values arrive in the same alphabetical order used by LoadByPrimaryKey and by
	''' the entity's delete command.
	''' </summary>
	Public MustOverride Function getPendenciaPassoWorkflowPendRespostasData(NumPasso_ppwpr As short, NumPen_ppwpr As short, NumResp_ppwpr As Integer, NumVtwf_ppwpr As Integer, QdoLPen_ppwpr As DateTime, QuemRPen_ppwpr As String, TipoResp_ppwpr As Byte) As PendenciaPassoWorkflowPendRespostasInfo

	Public MustOverride Sub InsertPendenciaPassoWorkflowPendRespostas(objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)

	Public MustOverride Sub DeletePendenciaPassoWorkflowPendRespostas(objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)


	Public MustOverride Sub DeletePendenciaPassoWorkflowPendRespostas(NumPasso_ppwpr As short, NumPen_ppwpr As short, NumResp_ppwpr As Integer, NumVtwf_ppwpr As Integer, QdoLPen_ppwpr As DateTime, QuemRPen_ppwpr As String, TipoResp_ppwpr As Byte)

	Public MustOverride Sub UpdatePendenciaPassoWorkflowPendRespostas(objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)

End Class
