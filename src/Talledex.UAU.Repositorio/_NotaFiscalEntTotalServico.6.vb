' Data-access code for a record keyed by the pair Empresa_nfets and NumNfe_nfets, with many tax
' columns. ValidaDados hands an info object to ValidaDadosNotNull, which gathers error text and
' throws ExceptionValoresInvalidos only when that text is non-empty. CreateParameters binds every
' column to an ADODB command in one fixed order, starting with the two key columns that
' GetPrimaryKeyFields also reports to the SqlClientEntity base. Item moves the base class cursor
' with Rewind and MoveNext to a row chosen by a zero-based index. Joins creates one JoinsProxy on
' first use and attaches it to Query, so later join setup goes to that same object.
Imports System
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.Repositorio.EntityKeys

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region " Validação dos Dados "

''' <summary>
''' Only the not-null check runs here. Any failure it raises goes up to the caller unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
        Try
            Me.ValidaDadosNotNull(objNotaFiscalEntTotalServicoInfo)
        Catch ex As System.Exception
            ' A bare Throw rethrows the same exception object and keeps its original stack trace,
            ' which Throw ex would reset.
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_nfets As Int16, ByVal NumNfe_nfets As Int32)

    End Sub

''' <summary>
''' Messages are meant to build up in strErros so that every problem is reported in one exception
''' instead of stopping at the first.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
Dim strErros As String = ""

        Try
            ' The empty string means no problems were found. Any non-empty text becomes the second
            ' argument of ExceptionValoresInvalidos, with an empty first argument.
            If strErros <> "" Then
                Throw New ExceptionValoresInvalidos("", strErros)
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


#End Region

#Region " Funções Shared da Classe "

#Region " Construtores Adicionais "


#End Region

#End Region

#Region "Parameters"
''' <summary>
''' Each Append adds to the end of the command's parameter collection, so the order of these lines
''' sets each parameter's position. Any new column must go in the same place relative to how the
''' command uses these parameters.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
' The first two parameters are the key columns, the same two that GetPrimaryKeyFields returns.
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.Empresa_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumNfe_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ISSNota_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValTotServ_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfINSS_nfets)
' ValBenSociais_nfets sits between the INSS group and the CodImposto codes, not with the other
' value fields, so keep it in this position when reordering.
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBenSociais_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoCSSL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValParcDeduzirIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBasePisCredito_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValPisCredito_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCofinsCredito_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValCofinsCredito_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpISS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpIRRF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpPIS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpCOFINS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpCSLL_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpINSS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.OrigemBaseCalcINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcBaseCalculoINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.DeduzirNfINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.TipoINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValINSSAdicional_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCalculoINSSAdicional_nfets)
' Per-tax flags follow here, one each for ISS, IRRF, PIS, COFINS, CSLL and INSS, in that order.
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ISSPossuiDiferencaXML_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.IRRFPossuiDiferencaXML_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PISPossuiDiferencaXML_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.COFINSPossuiDiferencaXML_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CSLLPossuiDiferencaXML_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.INSSPossuiDiferencaXML_nfets)
' The CBS and IBS rates, bases, values, Cimp numbers, reductions and tax codes come last. They
' follow the INSS flag and must stay after it.
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcCBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcCBSEfetiva_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcIBSUF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcIBSUFEfetiva_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcIBSMunicipio_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcIBSMunicipioEfetiva_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValBaseCBSIBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValCBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValIBSUF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.ValIBSMunicipio_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpCBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpIBSUF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.NumCimpIBSMun_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcentReducaoCBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.PorcentReducaoIBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoCBS_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoIBSUF_nfets)
CType(cmd, UAUADODB._Command).Parameters.Append(Parameters.CodImpostoIBSMun_nfets)
End Sub
#End Region

#Region " Métodos da Classe "

#Region " Métodos sobrescritos (SqlClientEntity) "

''' <summary>
''' The result gives the composite key as column names, in the same order as the first two
''' parameters.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
Return New String() {"Empresa_nfets", "NumNfe_nfets" }
End Function

#End Region

''' <summary>
''' Index is zero-based. For example, with RowCount 10 and Index 3, the method rewinds to row 0 and
''' the loop calls MoveNext three times, for ind 0, 1 and 2, ending on row 3.
''' </summary>
Public Sub Item(ByVal Index As Integer)
' An out-of-range index is not an error. Any Index of RowCount or more rewinds and
' then moves forward RowCount - 1 times, which goes to the last row.
If Index >= Me.RowCount Then
Me.Rewind()
' The loop bound is RowCount - 2, so with RowCount 10 there are nine moves, from row 0 to row 9.
' With RowCount 0 the range 0 To -2 is empty and only the rewind happens. In that case Index 0
' also lands here, because 0 >= 0.
For ind As Integer = 0 To Me.RowCount - 2
	Me.MoveNext()
Next
Exit Sub
End If

' Zero and negative indexes both end on the first row without moving. For example, Index -5 gives
' the same position as Index 0.
If Index <= 0 Then
Me.Rewind()
Exit Sub
End If

' Only indexes from 1 to RowCount - 1 reach this point. Every call starts again from the first
' row, so the cost grows with Index and not with the distance from the current row.
Me.Rewind()
For ind As Integer = 0 To Index - 1
Me.MoveNext()
Next

End Sub

#Region " Construtores "


#End Region

#Region " Propriedades e Métodos Públicos "

#End Region

#End Region

#Region " Querys Dinâmicas "


#End Region

#Region " Joins Dinâmicos "
''' <summary>
''' The proxy is made on first access and stays in _joins after that. Query.SetJoins therefore runs
''' once, and every later read returns the same instance.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
Get
If _joins Is Nothing Then
	_joins = New JoinsProxy
	Me.Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

#End Region

End Class
