' Copies one row of table data into a NotaFiscalTotalServicoInfo and builds the named ADO
' parameters that match the same columns. GetInfoData reads the row that DefaultView is currently
' positioned on, so the caller must move the recordset to the wanted row first. Each value is read
' through this class's own property of the same name. The nested Parameters class has one shared
' property per column, and each one calls UAUADODBUtil.CriaADODBAParameter with "@" plus the
' column name, a type and sizing numbers. Column names are repeated as literals here, in the
' IsColumnNull checks and in NotaFiscalTotalServicoColumnNames, so a rename must touch all of
' them.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _NotaFiscalTotalServico
Inherits SqlClientEntity

#Region " Métodos Auto-Gerados "	

''' <summary>
''' Builds a flat info object from the current row. It always returns an object and never Nothing,
''' because the object is created before the row test and returned after it whatever the outcome. A
''' caller therefore cannot tell "no row" from "row with default values" by the result alone, and
''' must check the recordset position itself when that matters.
''' </summary>
Public Function GetInfoData() As NotaFiscalTotalServicoInfo
' Created before the position test so that the empty-recordset case still has something to return.
Dim __notaFiscalTotalServicoInfo As New NotaFiscalTotalServicoInfo()

' ADO sets BOF or EOF when there is no current row. That is the case this test
' rejects. The info object then keeps whatever values its constructor gave it, and no
' column is read.
If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
' These first three columns are copied with no IsColumnNull guard, unlike the guarded columns
' further down. Any null handling for them rests on the property getters, not on this method.
__notaFiscalTotalServicoInfo.Empresa_nfts = Me.Empresa_nfts
            __notaFiscalTotalServicoInfo.NumNf_nfts = Me.NumNf_nfts
            __notaFiscalTotalServicoInfo.ValTotServ_nfts = Me.ValTotServ_nfts
' Only the columns wrapped in IsColumnNull are skipped when null. For those, a null leaves the
' info field at its constructor value instead of attempting a read. The string passed to
' IsColumnNull must match the column name exactly, or the guard tests a different column from the
' one being read.
If Not Me.IsColumnNull("ISSNota_nfts") Then
	__notaFiscalTotalServicoInfo.ISSNota_nfts = Me.ISSNota_nfts
End If
            ' From here the same run of six columns repeats for each tax suffix (ISS, IRRF, PIS,
            ' COFINS, CSSL, INSS): base percentage, base value, rate, base origin, tax value and
            ' deduct flag. None of these reads is null-guarded. Every assignment is independent,
            ' so their order has no effect on the result.
            __notaFiscalTotalServicoInfo.PorcBaseCalculoISS_nfts = Me.PorcBaseCalculoISS_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoISS_nfts = Me.ValBaseCalculoISS_nfts
            __notaFiscalTotalServicoInfo.PorcISS_nfts = Me.PorcISS_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcISS_nfts = Me.OrigemBaseCalcISS_nfts
            __notaFiscalTotalServicoInfo.ValISS_nfts = Me.ValISS_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfISS_nfts = Me.DeduzirNfISS_nfts
            __notaFiscalTotalServicoInfo.PorcBaseCalculoIRRF_nfts = Me.PorcBaseCalculoIRRF_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoIRRF_nfts = Me.ValBaseCalculoIRRF_nfts
            __notaFiscalTotalServicoInfo.PorcIRRF_nfts = Me.PorcIRRF_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcIRRF_nfts = Me.OrigemBaseCalcIRRF_nfts
            __notaFiscalTotalServicoInfo.ValIRRF_nfts = Me.ValIRRF_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfIRRF_nfts = Me.DeduzirNfIRRF_nfts
            __notaFiscalTotalServicoInfo.PorcBaseCalculoPIS_nfts = Me.PorcBaseCalculoPIS_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoPIS_nfts = Me.ValBaseCalculoPIS_nfts
            __notaFiscalTotalServicoInfo.PorcPIS_nfts = Me.PorcPIS_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcPIS_nfts = Me.OrigemBaseCalcPIS_nfts
            __notaFiscalTotalServicoInfo.ValPIS_nfts = Me.ValPIS_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfPIS_nfts = Me.DeduzirNfPIS_nfts
            __notaFiscalTotalServicoInfo.PorcBaseCalculoCOFINS_nfts = Me.PorcBaseCalculoCOFINS_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoCOFINS_nfts = Me.ValBaseCalculoCOFINS_nfts
            __notaFiscalTotalServicoInfo.PorcCOFINS_nfts = Me.PorcCOFINS_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcCOFINS_nfts = Me.OrigemBaseCalcCOFINS_nfts
            __notaFiscalTotalServicoInfo.ValCOFINS_nfts = Me.ValCOFINS_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfCOFINS_nfts = Me.DeduzirNfCOFINS_nfts
            __notaFiscalTotalServicoInfo.PorcBaseCalculoCSSL_nfts = Me.PorcBaseCalculoCSSL_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoCSSL_nfts = Me.ValBaseCalculoCSSL_nfts
            __notaFiscalTotalServicoInfo.PorcCSSL_nfts = Me.PorcCSSL_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcCSSL_nfts = Me.OrigemBaseCalcCSSL_nfts
            __notaFiscalTotalServicoInfo.ValCSSL_nfts = Me.ValCSSL_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfCSSL_nfts = Me.DeduzirNfCSSL_nfts
            __notaFiscalTotalServicoInfo.PorcBaseCalculoINSS_nfts = Me.PorcBaseCalculoINSS_nfts
            __notaFiscalTotalServicoInfo.ValBaseCalculoINSS_nfts = Me.ValBaseCalculoINSS_nfts
            __notaFiscalTotalServicoInfo.PorcINSS_nfts = Me.PorcINSS_nfts
            __notaFiscalTotalServicoInfo.OrigemBaseCalcINSS_nfts = Me.OrigemBaseCalcINSS_nfts
            __notaFiscalTotalServicoInfo.ValINSS_nfts = Me.ValINSS_nfts
            __notaFiscalTotalServicoInfo.DeduzirNfINSS_nfts = Me.DeduzirNfINSS_nfts
            ' Three more unguarded columns follow the per-tax groups. IncideDescTotServ_nfts is
            ' declared as Bit in Parameters, so it is read as a flag like the DeduzirNf columns.
            __notaFiscalTotalServicoInfo.ValBenSociais_nfts = Me.ValBenSociais_nfts
            __notaFiscalTotalServicoInfo.ValDesconto_nfts = Me.ValDesconto_nfts
            __notaFiscalTotalServicoInfo.IncideDescTotServ_nfts = Me.IncideDescTotServ_nfts
' All six CodImposto columns are null-guarded and declared as VarChar of length 10 in Parameters.
' In this block ISS comes last, while the other groups start with ISS. Because each assignment
' stands alone, the order here does not need to match.
If Not Me.IsColumnNull("CodImpostoIRRF_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoIRRF_nfts = Me.CodImpostoIRRF_nfts
End If
If Not Me.IsColumnNull("CodImpostoPIS_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoPIS_nfts = Me.CodImpostoPIS_nfts
End If
If Not Me.IsColumnNull("CodImpostoCOFINS_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoCOFINS_nfts = Me.CodImpostoCOFINS_nfts
End If
If Not Me.IsColumnNull("CodImpostoCSSL_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoCSSL_nfts = Me.CodImpostoCSSL_nfts
End If
If Not Me.IsColumnNull("CodImpostoINSS_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoINSS_nfts = Me.CodImpostoINSS_nfts
End If
If Not Me.IsColumnNull("CodImpostoISS_nfts") Then
	__notaFiscalTotalServicoInfo.CodImpostoISS_nfts = Me.CodImpostoISS_nfts
End If
            ' These seven value and percentage columns are copied directly, without an
            ' IsColumnNull check.
            __notaFiscalTotalServicoInfo.ValParcDeduzirIRRF_nfts = Me.ValParcDeduzirIRRF_nfts
            __notaFiscalTotalServicoInfo.ValBasePisDebito_nfts = Me.ValBasePisDebito_nfts
            __notaFiscalTotalServicoInfo.ValPisDebito_nfts = Me.ValPisDebito_nfts
            __notaFiscalTotalServicoInfo.ValBaseCofinsDebito_nfts = Me.ValBaseCofinsDebito_nfts
            __notaFiscalTotalServicoInfo.ValCofinsDebito_nfts = Me.ValCofinsDebito_nfts
            __notaFiscalTotalServicoInfo.PorcISSRetido_nfts = Me.PorcISSRetido_nfts
            __notaFiscalTotalServicoInfo.ValISSRetido_nfts = Me.ValISSRetido_nfts
' Each NumCimp column is guarded, because a null would otherwise be read into an Int-typed field
' (Parameters declares them SqlDbType.Int).
If Not Me.IsColumnNull("NumCimpISS_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpISS_nfts = Me.NumCimpISS_nfts
End If
If Not Me.IsColumnNull("NumCimpIRRF_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpIRRF_nfts = Me.NumCimpIRRF_nfts
End If
If Not Me.IsColumnNull("NumCimpPIS_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpPIS_nfts = Me.NumCimpPIS_nfts
End If
If Not Me.IsColumnNull("NumCimpCOFINS_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpCOFINS_nfts = Me.NumCimpCOFINS_nfts
End If
' This column is spelled NumCimpCSLL_nfts, while the other groups use CSSL. The IsColumnNull
' literal, the property and the "@NumCimpCSLL_nfts" parameter all use this spelling, so a text
' search for CSSL will not find it.
If Not Me.IsColumnNull("NumCimpCSLL_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpCSLL_nfts = Me.NumCimpCSLL_nfts
End If
If Not Me.IsColumnNull("NumCimpINSS_nfts") Then
	__notaFiscalTotalServicoInfo.NumCimpINSS_nfts = Me.NumCimpINSS_nfts
End If
' The CBS and IBS columns are copied unguarded. In Parameters their percentages use 15 as the
' second number after adDouble, and their values use 2, where the older tax columns use 6.
__notaFiscalTotalServicoInfo.PorcCBS_nfts = Me.PorcCBS_nfts
__notaFiscalTotalServicoInfo.PorcCBSEfetiva_nfts = Me.PorcCBSEfetiva_nfts
__notaFiscalTotalServicoInfo.PorcIBSUF_nfts = Me.PorcIBSUF_nfts
__notaFiscalTotalServicoInfo.PorcIBSUFEfetiva_nfts = Me.PorcIBSUFEfetiva_nfts
__notaFiscalTotalServicoInfo.PorcIBSMunicipio_nfts = Me.PorcIBSMunicipio_nfts
__notaFiscalTotalServicoInfo.PorcIBSMunicipioEfetiva_nfts = Me.PorcIBSMunicipioEfetiva_nfts
__notaFiscalTotalServicoInfo.ValBaseCBSIBS_nfts = Me.ValBaseCBSIBS_nfts
__notaFiscalTotalServicoInfo.ValCBS_nfts = Me.ValCBS_nfts
__notaFiscalTotalServicoInfo.ValIBSUF_nfts = Me.ValIBSUF_nfts
__notaFiscalTotalServicoInfo.ValIBSMunicipio_nfts = Me.ValIBSMunicipio_nfts
__notaFiscalTotalServicoInfo.PorcentReducaoCBS_nfts = Me.PorcentReducaoCBS_nfts
__notaFiscalTotalServicoInfo.PorcentReducaoIBS_nfts = Me.PorcentReducaoIBS_nfts
End If

' Returned even when the row test failed, in which case none of the column reads above took place.
Return __notaFiscalTotalServicoInfo
End Function

''' <summary>
''' ComVisible(False) hides this helper class from COM clients, while
''' NotaFiscalTotalServicoColumnNames is exposed through ComClass. Its members are all Shared, which
''' COM could not call anyway.
''' </summary>
<ComVisible(False)> _
Public Class Parameters

''' <summary>
''' Every property in this class is Shared and ReadOnly, and its getter calls CriaADODBAParameter
''' again on each access. Nothing is cached here, so two reads of the same property are two separate
''' calls. The name literal is always "@" followed by the column name used in GetInfoData.
''' </summary>
Public Shared ReadOnly Property Empresa_nfts As UAUADODB.Parameter
Get
	' SmallInt with a trailing 0. For the fixed-width SqlDbType columns in this class the trailing
	' number is 0, and only the VarChar columns pass a length (10).
	Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfts", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property NumNf_nfts As UAUADODB.Parameter
Get
	' Int, like the NumCimp parameters further down.
	Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nfts", SqlDbType.Int, 0)
End Get
End Property

        Public Shared ReadOnly Property ValTotServ_nfts As UAUADODB.Parameter
            Get
                ' This is the first parameter to use the ADO DataTypeEnum overload instead of
                ' SqlDbType. It passes two numbers, 18 and 6, and every adDouble property up to
                ' the CBS block passes the same pair.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotServ_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ISSNota_nfts As UAUADODB.Parameter
            Get
                ' This column is null-guarded in GetInfoData. The parameter itself only describes
                ' name and type; any value is set on it by the caller.
                Return UAUADODBUtil.CriaADODBAParameter("@ISSNota_nfts", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoISS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoISS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoISS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcISS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcISS_nfts As UAUADODB.Parameter
            Get
                ' Every OrigemBaseCalc column is declared TinyInt with a trailing 0, in each of
                ' the six tax groups.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcISS_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValISS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValISS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfISS_nfts As UAUADODB.Parameter
            Get
                ' Every DeduzirNf column is declared Bit, one per tax group.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoIRRF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoIRRF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIRRF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcIRRF_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRRF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfIRRF_nfts As UAUADODB.Parameter
            Get
                ' The IRRF group repeats the ISS pattern, including TinyInt origin and Bit flag.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfIRRF_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoPIS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoPIS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPIS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcPIS_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPIS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfPIS_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCOFINS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCOFINS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCOFINS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcCOFINS_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCOFINS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCOFINS_nfts As UAUADODB.Parameter
            Get
                ' Bit flag for the COFINS group. Its types match the other groups one for one.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCOFINS_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCSSL_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCSSL_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCSSL_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcCSSL_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCSSL_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCSSL_nfts As UAUADODB.Parameter
            Get
                ' Bit flag for the CSSL group, spelled CSSL as in GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCSSL_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoINSS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcINSS_nfts", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValINSS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSS_nfts As UAUADODB.Parameter
            Get
                ' Last member of the INSS group. It ends the six repeated tax blocks.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSS_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValBenSociais_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBenSociais_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValDesconto_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IncideDescTotServ_nfts As UAUADODB.Parameter
            Get
                ' Declared Bit, which is why GetInfoData copies it alongside the other flag-like
                ' columns.
                Return UAUADODBUtil.CriaADODBAParameter("@IncideDescTotServ_nfts", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoIRRF_nfts As UAUADODB.Parameter
            Get
                ' VarChar with length 10. This is the only group here that passes a length other
                ' than 0 or the adDouble pair.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIRRF_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoPIS_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCOFINS_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoCSSL_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCSSL_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoINSS_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoISS_nfts As UAUADODB.Parameter
            Get
                ' Declared last of the CodImposto group, the same order GetInfoData uses for these
                ' six columns.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoISS_nfts", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property ValParcDeduzirIRRF_nfts As UAUADODB.Parameter
            Get
                ' Returns to the adDouble overload with 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValParcDeduzirIRRF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBasePisDebito_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisDebito_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPisDebito_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPisDebito_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCofinsDebito_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsDebito_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCofinsDebito_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsDebito_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcISSRetido_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcISSRetido_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValISSRetido_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValISSRetido_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpISS_nfts As UAUADODB.Parameter
            Get
                ' Int with a trailing 0. These six parameters match the guarded NumCimp reads in
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpISS_nfts", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpIRRF_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIRRF_nfts", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpPIS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpPIS_nfts", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCOFINS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCOFINS_nfts", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCSLL_nfts As UAUADODB.Parameter
            Get
                ' The parameter name uses the CSLL spelling, the same as the column literal in
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCSLL_nfts", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpINSS_nfts As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpINSS_nfts", SqlDbType.Int, 0)
            End Get
        End Property

Public Shared ReadOnly Property PorcCBS_nfts As UAUADODB.Parameter
Get
	' Uses 15 instead of 6 as the second number after adDouble, a pattern shared by every CBS and
	' IBS percentage and reduction parameter.
	Return UAUADODBUtil.CriaADODBAParameter("@PorcCBS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcCBSEfetiva_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcCBSEfetiva_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcIBSUF_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcIBSUFEfetiva_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUFEfetiva_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcIBSMunicipio_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipio_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcIBSMunicipioEfetiva_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipioEfetiva_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property ValBaseCBSIBS_nfts As UAUADODB.Parameter
Get
	' Uses 2 as the second number. All four CBS and IBS value parameters do the same.
	Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 2)
End Get
End Property

Public Shared ReadOnly Property ValCBS_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ValCBS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 2)
End Get
End Property

Public Shared ReadOnly Property ValIBSUF_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 2)
End Get
End Property

Public Shared ReadOnly Property ValIBSMunicipio_nfts As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 2)
End Get
End Property

Public Shared ReadOnly Property PorcentReducaoCBS_nfts As UAUADODB.Parameter
Get
	' The reduction percentages follow the 18 and 15 pattern of the other CBS and IBS percentages.
	Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

Public Shared ReadOnly Property PorcentReducaoIBS_nfts As UAUADODB.Parameter
Get
	' Last parameter in the class. It matches the final assignment in GetInfoData, so the two
	' lists cover the same columns in the same order.
	Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_nfts", UAUADODB.DataTypeEnum.adDouble, 18, 15)
End Get
End Property

End Class

#End Region

End Class
