' Returns active fiscal service codes and active CAP records as DTO lists, each query selecting
' columns under DTO JSON names and filtering on the active status flag.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp

Public Class GerDadosBasicosFiscal
    Public Function ConsultarCodigosServicoFiscalAtivos() As List(Of CodigoServicoFiscalDTO)
        Try
            Dim oCodigoServicoFiscal As New Repositorio.CodigoServicoFiscal()
            ' The second argument names each column with the DTO's JSON name; only the number and
            ' description columns are selected.
            oCodigoServicoFiscal.Query.AddResultColumn(Repositorio.CodigoServicoFiscal.ColumnNames.Num_csf, CodigoServicoFiscalDTO.NomeJSON.Num_csf)
            oCodigoServicoFiscal.Query.AddResultColumn(Repositorio.CodigoServicoFiscal.ColumnNames.Descr_csf, CodigoServicoFiscalDTO.NomeJSON.Descr_csf)

            oCodigoServicoFiscal.Where.AtInat_csf.Value = EnumStatusAtivoInativo.Ativo
            oCodigoServicoFiscal.Where.AtInat_csf.Operator = DAL.WhereParameter.Operand.Equal
            ' The "AND" argument joins the Where conditions; here only the active-status condition
            ' is set.
            oCodigoServicoFiscal.Query.Load("AND")

            Return oCodigoServicoFiscal.ToList(Of CodigoServicoFiscalDTO)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Function

    Public Function ConsultarCAPsAtivos() As List(Of CapDTO)
        Dim oCap As New Repositorio.CAP
        Try
            oCap.Query.AddResultColumn(Repositorio.CAP.ColumnNames.Codigo_cger, CapDTO.NomeJSON.Codigo_cger)
            oCap.Query.AddResultColumn(Repositorio.CAP.ColumnNames.Desc_cger, CapDTO.NomeJSON.Desc_cger)
            ' Unlike the service-code query, the CAP query also returns the type column.
            oCap.Query.AddResultColumn(Repositorio.CAP.ColumnNames.TipoCap_Cger, CapDTO.NomeJSON.TipoCap_Cger)

            oCap.Where.AtInat_cger.Value = EnumStatusAtivoInativo.Ativo
            oCap.Where.AtInat_cger.Operator = WhereParameter.Operand.Equal
            oCap.Query.Load("AND")
            Return oCap.ToList(Of CapDTO)
        Catch ex As Exception
            Throw
        Finally
            ' Runs after the return value is built, on success or error.
            oCap = Nothing
        End Try
    End Function
End Class
