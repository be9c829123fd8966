' Holds part of a data-access entity that sends one row's values to an ADO command, names the
' three-column composite key, moves the row cursor to a position, exposes a join proxy tied to the
' entity's query, and checks required fields before data is accepted. CreateParameters appends
' every column parameter in one fixed sequence. Item always starts from Rewind and then steps
' forward with MoveNext, so it depends on the cursor being able to restart. ValidaDados passes
' work to ValidaDadosNotNull, which raises ExceptionValoresInvalidos naming each missing field.
Imports System
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.QueryFilters

Partial Public MustInherit Class _ItensNotaFiscalEntProduto : Inherits SqlClientEntity

#Region " CreateParameters "
    ''' <summary>
    ''' Builds the command's parameter list from the shared Parameters set, one entry per column.
    ''' The append order is the order the command receives its values in, so a new column must be
    ''' added at the position the command text expects.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
cmd.Parameters.Append(Parameters.Empresa_infep)
cmd.Parameters.Append(Parameters.NumNfe_infep)
cmd.Parameters.Append(Parameters.Num_infep)
cmd.Parameters.Append(Parameters.NumProd_infep)
cmd.Parameters.Append(Parameters.DescrProd_infep)
cmd.Parameters.Append(Parameters.Unid_infep)
cmd.Parameters.Append(Parameters.Qtde_infep)
cmd.Parameters.Append(Parameters.ValUnit_infep)
cmd.Parameters.Append(Parameters.PorcDescProd_infep)
cmd.Parameters.Append(Parameters.ValTotProd_infep)
cmd.Parameters.Append(Parameters.PorcIPI_Infep)
cmd.Parameters.Append(Parameters.ValIpi_infep)
cmd.Parameters.Append(Parameters.IpiIncideICMS_infep)
cmd.Parameters.Append(Parameters.PorcICMS_Infep)
cmd.Parameters.Append(Parameters.PorcReduc_Infep)
cmd.Parameters.Append(Parameters.ValBaseIcms_Infep)
cmd.Parameters.Append(Parameters.ValIcmsProd_infep)
cmd.Parameters.Append(Parameters.St_infep)
cmd.Parameters.Append(Parameters.ClassFisc_infep)
cmd.Parameters.Append(Parameters.ValOutras_infep)
cmd.Parameters.Append(Parameters.ValIsenta_infep)
cmd.Parameters.Append(Parameters.NCM_infep)
cmd.Parameters.Append(Parameters.CFOP_infep)
cmd.Parameters.Append(Parameters.CreditaIPI_infep)
cmd.Parameters.Append(Parameters.PorcReducIPI_infep)
cmd.Parameters.Append(Parameters.ValBaseIPI_infep)
cmd.Parameters.Append(Parameters.ValOutrasIPI_infep)
cmd.Parameters.Append(Parameters.ValIsentaIPI_infep)
cmd.Parameters.Append(Parameters.ValFrete_infep)
cmd.Parameters.Append(Parameters.ValSeguro_infep)
cmd.Parameters.Append(Parameters.ValDespAcess_infep)
cmd.Parameters.Append(Parameters.ValDesconto_infep)
cmd.Parameters.Append(Parameters.ValBaseICMSFrete_infep)
cmd.Parameters.Append(Parameters.ValICMSFrete_infep)
cmd.Parameters.Append(Parameters.ValOutrasFrete_infep)
cmd.Parameters.Append(Parameters.ValIsentaFrete_infep)
cmd.Parameters.Append(Parameters.ValBaseICMSSeguro_infep)
cmd.Parameters.Append(Parameters.ValICMSSeguro_infep)
cmd.Parameters.Append(Parameters.ValOutrasSeguro_infep)
cmd.Parameters.Append(Parameters.ValIsentaSeguro_infep)
cmd.Parameters.Append(Parameters.ValBaseICMSDespAcess_infep)
cmd.Parameters.Append(Parameters.ValICMSDespAcess_infep)
cmd.Parameters.Append(Parameters.ValOutrasDespAcess_infep)
cmd.Parameters.Append(Parameters.ValIsentaDespAcess_infep)
cmd.Parameters.Append(Parameters.ValBaseICMSSub_infep)
cmd.Parameters.Append(Parameters.ValICMSSub_infep)
cmd.Parameters.Append(Parameters.PorcICMSSub_infep)
cmd.Parameters.Append(Parameters.Tipo_infep)
cmd.Parameters.Append(Parameters.NumSTPis_infep)
cmd.Parameters.Append(Parameters.NumSTCofins_infep)
cmd.Parameters.Append(Parameters.ValBasePisCredito_infep)
cmd.Parameters.Append(Parameters.PorcPisCredito_infep)
cmd.Parameters.Append(Parameters.ValPisCredito_infep)
cmd.Parameters.Append(Parameters.ValBaseCofinsCredito_infep)
cmd.Parameters.Append(Parameters.PorcCofinsCredito_infep)
cmd.Parameters.Append(Parameters.ValCofinsCredito_infep)
cmd.Parameters.Append(Parameters.NaturezaCredito_infep)
cmd.Parameters.Append(Parameters.STPis_infep)
cmd.Parameters.Append(Parameters.STCofins_infep)
cmd.Parameters.Append(Parameters.NumSTIcms_infep)
cmd.Parameters.Append(Parameters.CodigoEAN_infep)
cmd.Parameters.Append(Parameters.ModalidadeBaseICMS_infep)
cmd.Parameters.Append(Parameters.ModalidadeBaseICMSSub_infep)
cmd.Parameters.Append(Parameters.PorcMargemICMSSub_infep)
cmd.Parameters.Append(Parameters.PorcReducICMSSub_infep)
cmd.Parameters.Append(Parameters.StIPI_infep)
cmd.Parameters.Append(Parameters.MotivoDesoneracaoICMS_infep)
cmd.Parameters.Append(Parameters.CodNatOper_infep)
cmd.Parameters.Append(Parameters.NumSTIpi_infep)
cmd.Parameters.Append(Parameters.NumApi_infep)
cmd.Parameters.Append(Parameters.CEST_infep)
cmd.Parameters.Append(Parameters.NumCSOSN_infep)
cmd.Parameters.Append(Parameters.CSOSN_infep)
cmd.Parameters.Append(Parameters.OrigemProduto_infep)
cmd.Parameters.Append(Parameters.PorcCreditoSimplesNacional_infep)
cmd.Parameters.Append(Parameters.ValCreditoSimplesNacional_infep)
cmd.Parameters.Append(Parameters.ValBaseIPIFrete_infep)
cmd.Parameters.Append(Parameters.ValIPIFrete_infep)
cmd.Parameters.Append(Parameters.ValOutrasIPIFrete_infep)
cmd.Parameters.Append(Parameters.ValIsentaIPIFrete_infep)
cmd.Parameters.Append(Parameters.ValBaseIPISeguro_infep)
cmd.Parameters.Append(Parameters.ValIPISeguro_infep)
cmd.Parameters.Append(Parameters.ValOutrasIPISeguro_infep)
cmd.Parameters.Append(Parameters.ValIsentaIPISeguro_infep)
cmd.Parameters.Append(Parameters.ValBaseIPIDespAcess_infep)
cmd.Parameters.Append(Parameters.ValIPIDespAcess_infep)
cmd.Parameters.Append(Parameters.ValOutrasIPIDespAcess_infep)
cmd.Parameters.Append(Parameters.ValIsentaIPIDespAcess_infep)
cmd.Parameters.Append(Parameters.NumMscPlc_infep)
cmd.Parameters.Append(Parameters.AnoPlc_infep)
cmd.Parameters.Append(Parameters.ContaPlc_infep)
cmd.Parameters.Append(Parameters.STCBS_infep)
cmd.Parameters.Append(Parameters.NumSTCBS_infep)
cmd.Parameters.Append(Parameters.ClassTribCBS_infep)
cmd.Parameters.Append(Parameters.NumCTCBS_infep)
cmd.Parameters.Append(Parameters.PorcCBS_infep)
cmd.Parameters.Append(Parameters.PorcCBSEfetiva_infep)
cmd.Parameters.Append(Parameters.PorcIBSUF_infep)
cmd.Parameters.Append(Parameters.PorcIBSUFEfetiva_infep)
cmd.Parameters.Append(Parameters.PorcIBSMunicipio_infep)
cmd.Parameters.Append(Parameters.PorcIBSMunicipioEfetiva_infep)
cmd.Parameters.Append(Parameters.ValBaseCBSIBS_infep)
cmd.Parameters.Append(Parameters.ValCBS_infep)
cmd.Parameters.Append(Parameters.ValIBSUF_infep)
cmd.Parameters.Append(Parameters.ValIBSMunicipio_infep)
cmd.Parameters.Append(Parameters.PorcentReducaoCBS_infep)
cmd.Parameters.Append(Parameters.PorcentReducaoIBS_infep)
End Sub
#End Region
       
#Region " Primary Key "
    ''' <summary>
    ''' A row is identified only by all three values together, in this order: Empresa_infep, then
    ''' NumNfe_infep, then Num_infep.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_infep", "NumNfe_infep", "Num_infep"}
    End Function

#End Region
    
#Region " Load by primary key. "
''' <summary>
''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward, with
''' out-of-range values clamped to the first or last row.
''' </summary>
Public Sub Item( Index As Integer)
' An Index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor
' on the last row. With no rows, any Index of zero or more lands here and no step is
' taken.
If Index >= RowCount Then
Rewind()
For i As Integer = 0 To RowCount - 2
	MoveNext()
Next
ElseIf Index <= 0 Then
' A zero or negative Index leaves the cursor on the first row, for example Index -2 gives row 0.
Rewind()
Else
Rewind()
' Steps exactly Index times. With RowCount 10 and Index 3, i runs from 0 to 2, so MoveNext is
' called three times and the cursor ends on the fourth row.
For i As Integer = 0 To Index - 1
	MoveNext()
Next
End If
End Sub
#End Region

''' <summary>
''' Stays Nothing until Joins is first read, and after that holds the instance the property keeps
''' returning.
''' </summary>
Private _joins As JoinsProxy
Public ReadOnly Property Joins() As JoinsProxy
Get
' The proxy is created and passed to Query.SetJoins only on the first read. Each later read
' returns the same instance without calling SetJoins again.
If _joins Is Nothing Then
	_joins = New JoinsProxy()
	Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

#Region " Deep Save "

#End Region

#Region "ValidaDados"
''' <summary>
''' Runs the required-field check on the info object. The catch block rethrows with a bare Throw, so
''' callers get the original exception and its stack trace unchanged.
''' </summary>
Private Sub ValidaDados(objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)
Try
ValidaDadosNotNull(objItensNotaFiscalEntProdutoInfo)
Catch ex As Exception
Throw
End Try
End Sub
Private Sub ValidaDELETE(Empresa_infep As System.Int16, NumNfe_infep As System.Int32, Num_infep As System.Int32)

End Sub
''' <summary>
''' Collects the names of missing required fields into a comma-separated string and throws once at
''' the end, so a single exception can report several fields. Tipo_infep is the only field checked
''' here.
''' </summary>
Private Sub ValidaDadosNotNull(objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)         
        Dim strRequiredFields As String = ""
Try

If objItensNotaFiscalEntProdutoInfo.Tipo_infep Is Nothing Then
   ' Each name is added with a trailing comma, so a missing Tipo_infep produces the text
   ' "Tipo_infep,".
   strRequiredFields += "Tipo_infep,"
End If

            ' A non-empty string means at least one required field was Nothing. The list of names
            ' becomes the second argument of the exception, and the first argument is an empty
            ' string.
            If strRequiredFields <> "" Then
                Throw New ExceptionValoresInvalidos("", strRequiredFields)
            End If
Catch ex As Exception
Throw
End Try
End Sub
#End Region

End Class 
