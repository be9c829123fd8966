' Supplies the fixed names and typed command parameters for the columns of the
' _VendaCarteiraReceberRecebida entity, which derives from SqlClientEntity. The nested Parameters
' class builds one UAUADODB parameter per column on each read, named as the column with an @
' prefix. The same column strings are then given twice: as instance properties in a COM-exposed
' class and as compile-time constants in a class hidden from COM. MyFields holds one
' UAUADODB.Field slot per column behind plain get and set accessors. No state is shared between
' these classes; what ties them together is that each column string must be spelled identically in
' every place it appears.
Imports System
Imports System.Data
Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region " Class Member Declarations "

	Partial Public Class Parameters

		''' <exclude/>
    Public Shared ReadOnly Property VlCorrecaoAtr_vcr() As UAUADODB.Parameter
        Get
            ' Every read of this property calls CriaADODBAParameter again, so callers get whatever
            ' that call returns each time rather than a cached parameter. The parameter name is
            ' the column name with an @ prefix. Each double column in this class passes
            ' DataTypeEnum.adDouble followed by the numbers 18 and 6, so change all of them
            ' together if the column type changes.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoAtr_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapDescontoAntec_vcr() As UAUADODB.Parameter
        Get
            ' Text columns use the SqlDbType form of the call instead of a DataTypeEnum. Every Cap
            ' parameter in this class passes VarChar with 30 as the last argument.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property VlrDescAdiant_vcr() As UAUADODB.Parameter
        Get
            ' The prefix here is Vlr, not the Vl used by its neighbours. The @ name must match the
            ' column spelling exactly, as ColumnNames.VlrDescAdiant_vcr does.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlrDescAdiant_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapTaxaBol_vcr() As UAUADODB.Parameter
        Get
            ' Same VarChar and 30 shape as the other Cap parameters. Only the name string differs
            ' between them.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property VlTaxaBol_vcr() As UAUADODB.Parameter
        Get
            ' Same double shape as VlCorrecaoAtr_vcr: adDouble, then 18 and 6.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlTaxaBol_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapDescontoCusta_vcr() As UAUADODB.Parameter
        Get
            ' VarChar with size 30, like every other Cap parameter here.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property ValDescontoCusta_vcr() As UAUADODB.Parameter
        Get
            ' The prefix is Val, not Vl, and the name is used exactly as spelled. The type
            ' arguments are the shared adDouble, 18 and 6.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property ValDescontoImposto_vcr() As UAUADODB.Parameter
        Get
            ' Shares the Val prefix and double shape of ValDescontoCusta_vcr. The two are separate
            ' columns, so copying one property to make the other needs both name strings changed.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapRepasse_vcr() As UAUADODB.Parameter
        Get
            ' Text parameter, VarChar with 30.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapRepasse_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapAcrescimo_vcr() As UAUADODB.Parameter
        Get
            ' Text parameter, VarChar with 30.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapDesconto_vcr() As UAUADODB.Parameter
        Get
            ' Text parameter, VarChar with 30.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDesconto_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property CapDescontoCondicional_vcr() As UAUADODB.Parameter
        Get
            ' The longest name in this group. Its @ string and its ColumnNames entry must stay
            ' letter for letter the same.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_vcr", System.Data.SqlDbType.VarChar, 30)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property Data_vcr() As UAUADODB.Parameter
        Get
            ' DateTime is passed with 0 as the third argument, where the VarChar parameters pass
            ' 30 or 1 and the double parameters pass 18.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_vcr", System.Data.SqlDbType.DateTime, 0)
        End Get
    End Property

    ''' <exclude/>
    Public Shared ReadOnly Property StatusEnvioParcelaFidc_vcr() As UAUADODB.Parameter
        Get
            ' The only parameter in this class declared as VarChar with size 1, unlike the 30 used
            ' by every Cap text column.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusEnvioParcelaFidc_vcr", System.Data.SqlDbType.VarChar, 1)
        End Get
    End Property

  End Class

#End Region

#Region " Class VendaCarteiraReceberRecebidaColumnNames "
  ''' <summary>
  ''' COM callers reach the column names through the instance properties of this class. .NET code
  ''' can use the constants in ColumnNames, which hold identical strings.
  ''' </summary>
  <ComClass()>
  Public Class VendaCarteiraReceberRecebidaColumnNames

    ''' <summary>
    ''' COM clients need a public parameterless constructor to create this class. It does nothing
    ''' beyond calling the base Object constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each property returns a literal equal to the matching ColumnNames constant. Renaming a
    ''' column means editing this literal, the constant and, where one exists, the @ name in
    ''' Parameters.
    ''' </summary>
    Public ReadOnly Property Id_vcr() As String
        Get
            Return "Id_vcr"
        End Get
    End Property

    Public ReadOnly Property Idvc_vcr() As String
        Get
            ' Differs from Id_vcr by two letters. These are separate columns, and a slip between
            ' them addresses the wrong one.
            Return "Idvc_vcr"
        End Get
    End Property

    Public ReadOnly Property Excluida_vcr() As String
        Get
            ' No lookup happens here: the string is returned as written, so a typo surfaces only
            ' when the name is used against the data.
            Return "Excluida_vcr"
        End Get
    End Property

    Public ReadOnly Property Empresa_vcr() As String
        Get
            Return "Empresa_vcr"
        End Get
    End Property

    Public ReadOnly Property Obra_vcr() As String
        Get
            Return "Obra_vcr"
        End Get
    End Property

    Public ReadOnly Property NumVend_vcr() As String
        Get
            Return "NumVend_vcr"
        End Get
    End Property

    Public ReadOnly Property Tipo_vcr() As String
        Get
            Return "Tipo_vcr"
        End Get
    End Property

    Public ReadOnly Property NumParc_vcr() As String
        Get
            ' NumParc_vcr and NumParcGer_vcr are distinct names that share a prefix. Keep each
            ' literal tied to its own property.
            Return "NumParc_vcr"
        End Get
    End Property

    Public ReadOnly Property NumParcGer_vcr() As String
        Get
            Return "NumParcGer_vcr"
        End Get
    End Property

    Public ReadOnly Property DataContabil_vcr() As String
        Get
            Return "DataContabil_vcr"
        End Get
    End Property

    Public ReadOnly Property DataEstorno_vcr() As String
        Get
            ' One of the two date-like column names in this part of the list, alongside
            ' DataContabil_vcr. Each returns only its own name.
            Return "DataEstorno_vcr"
        End Get
    End Property

    Public ReadOnly Property Cap_vcr() As String
        Get
            Return "Cap_vcr"
        End Get
    End Property

    Public ReadOnly Property PadraoCobrancaOriginal_vcr() As String
        Get
            Return "PadraoCobrancaOriginal_vcr"
        End Get
    End Property

    Public ReadOnly Property UsrCad_vcr() As String
        Get
            Return "UsrCad_vcr"
        End Get
    End Property

    Public ReadOnly Property DataCad_vcr() As String
        Get
            Return "DataCad_vcr"
        End Get
    End Property

    Public ReadOnly Property UsrExclusao_vcr() As String
        Get
            Return "UsrExclusao_vcr"
        End Get
    End Property

    Public ReadOnly Property TipoExclusao_vcr() As String
        Get
            Return "TipoExclusao_vcr"
        End Get
    End Property

    Public ReadOnly Property Valor_vcr() As String
        Get
            ' Each property here is read-only and returns a constant string, so instances hold no
            ' state and any instance gives the same results.
            Return "Valor_vcr"
        End Get
    End Property

    Public ReadOnly Property ValorPrincipalPrice_vcr() As String
        Get
            Return "ValorPrincipalPrice_vcr"
        End Get
    End Property

    Public ReadOnly Property CapJuros_vcr() As String
        Get
            Return "CapJuros_vcr"
        End Get
    End Property

    Public ReadOnly Property VlJurosParc_vcr() As String
        Get
            Return "VlJurosParc_vcr"
        End Get
    End Property

    Public ReadOnly Property ValorJurosPrice_vcr() As String
        Get
            ' Price appears in the middle of this name and in ValorPrincipalPrice_vcr. Match the
            ' exact casing when referencing either one.
            Return "ValorJurosPrice_vcr"
        End Get
    End Property

    Public ReadOnly Property VlJurosParcEmb_vcr() As String
        Get
            Return "VlJurosParcEmb_vcr"
        End Get
    End Property

    Public ReadOnly Property CapCorrecao_vcr() As String
        Get
            Return "CapCorrecao_vcr"
        End Get
    End Property

    Public ReadOnly Property VlCorrecao_vcr() As String
        Get
            Return "VlCorrecao_vcr"
        End Get
    End Property

    Public ReadOnly Property VlCorrecaoEmb_vcr() As String
        Get
            Return "VlCorrecaoEmb_vcr"
        End Get
    End Property

    Public ReadOnly Property CapMulta_vcr() As String
        Get
            Return "CapMulta_vcr"
        End Get
    End Property

    Public ReadOnly Property VlMulta_vcr() As String
        Get
            Return "VlMulta_vcr"
        End Get
    End Property

    Public ReadOnly Property CapJurosAtr_vcr() As String
        Get
            Return "CapJurosAtr_vcr"
        End Get
    End Property

    Public ReadOnly Property VlJuros_vcr() As String
        Get
            Return "VlJuros_vcr"
        End Get
    End Property

    Public ReadOnly Property CapCorrecaoAtr_vcr() As String
        Get
            Return "CapCorrecaoAtr_vcr"
        End Get
    End Property

    ''' <summary>
    ''' From this name to the end of the list, each column also has an @ parameter in the Parameters
    ''' class above, built from the same string.
    ''' </summary>
    Public ReadOnly Property VlCorrecaoAtr_vcr() As String
        Get
            Return "VlCorrecaoAtr_vcr"
        End Get
    End Property

    Public ReadOnly Property CapDescontoAntec_vcr() As String
        Get
            Return "CapDescontoAntec_vcr"
        End Get
    End Property

    Public ReadOnly Property VlrDescAdiant_vcr() As String
        Get
            ' Vlr prefix, matching the @VlrDescAdiant_vcr parameter.
            Return "VlrDescAdiant_vcr"
        End Get
    End Property

    Public ReadOnly Property CapTaxaBol_vcr() As String
        Get
            Return "CapTaxaBol_vcr"
        End Get
    End Property

    Public ReadOnly Property VlTaxaBol_vcr() As String
        Get
            Return "VlTaxaBol_vcr"
        End Get
    End Property

    Public ReadOnly Property CapDescontoCusta_vcr() As String
        Get
            Return "CapDescontoCusta_vcr"
        End Get
    End Property

    Public ReadOnly Property ValDescontoCusta_vcr() As String
        Get
            Return "ValDescontoCusta_vcr"
        End Get
    End Property

    Public ReadOnly Property ValDescontoImposto_vcr() As String
        Get
            ' Val prefix, matching the @ValDescontoImposto_vcr parameter typed adDouble.
            Return "ValDescontoImposto_vcr"
        End Get
    End Property

    Public ReadOnly Property CapRepasse_vcr() As String
        Get
            Return "CapRepasse_vcr"
        End Get
    End Property

    Public ReadOnly Property CapAcrescimo_vcr() As String
        Get
            Return "CapAcrescimo_vcr"
        End Get
    End Property

    Public ReadOnly Property CapDesconto_vcr() As String
        Get
            Return "CapDesconto_vcr"
        End Get
    End Property

    Public ReadOnly Property CapDescontoCondicional_vcr() As String
        Get
            Return "CapDescontoCondicional_vcr"
        End Get
    End Property

    Public ReadOnly Property Data_vcr() As String
        Get
            ' Matches @Data_vcr, the only DateTime parameter declared above.
            Return "Data_vcr"
        End Get
    End Property

    Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As String
        Get
            ' Last name in the list. ColumnNames keeps the same order, so add new columns at the
            ' matching position in both classes.
            Return "StatusEnvioParcelaFidc_vcr"
        End Get
    End Property

  End Class
#End Region

#Region " Class ColumnNames "
  ''' <summary>
  ''' ComVisible(False) hides this class from COM, so COM callers use
  ''' VendaCarteiraReceberRecebidaColumnNames instead.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class ColumnNames
    ''' <summary>
    ''' These are Const values, which the compiler copies into every assembly that uses them.
    ''' Changing a string here takes effect in callers only after they are rebuilt.
    ''' </summary>
    Public Const Id_vcr As String = "Id_vcr"
    ''' <summary>
    ''' Must equal the string returned by the Idvc_vcr property above.
    ''' </summary>
    Public Const Idvc_vcr As String = "Idvc_vcr"
    Public Const Excluida_vcr As String = "Excluida_vcr"
    Public Const Empresa_vcr As String = "Empresa_vcr"
    Public Const Obra_vcr As String = "Obra_vcr"
    Public Const NumVend_vcr As String = "NumVend_vcr"
    Public Const Tipo_vcr As String = "Tipo_vcr"
    Public Const NumParc_vcr As String = "NumParc_vcr"
    Public Const NumParcGer_vcr As String = "NumParcGer_vcr"
    Public Const DataContabil_vcr As String = "DataContabil_vcr"
    Public Const DataEstorno_vcr As String = "DataEstorno_vcr"
    Public Const Cap_vcr As String = "Cap_vcr"
    Public Const PadraoCobrancaOriginal_vcr As String = "PadraoCobrancaOriginal_vcr"
    Public Const UsrCad_vcr As String = "UsrCad_vcr"
    Public Const DataCad_vcr As String = "DataCad_vcr"
    Public Const UsrExclusao_vcr As String = "UsrExclusao_vcr"
    Public Const TipoExclusao_vcr As String = "TipoExclusao_vcr"
    ''' <summary>
    ''' Valor_vcr and ValorPrincipalPrice_vcr share a prefix, but each constant names its own
    ''' column.
    ''' </summary>
    Public Const Valor_vcr As String = "Valor_vcr"
    Public Const ValorPrincipalPrice_vcr As String = "ValorPrincipalPrice_vcr"
    Public Const CapJuros_vcr As String = "CapJuros_vcr"
    Public Const VlJurosParc_vcr As String = "VlJurosParc_vcr"
    Public Const ValorJurosPrice_vcr As String = "ValorJurosPrice_vcr"
    Public Const VlJurosParcEmb_vcr As String = "VlJurosParcEmb_vcr"
    Public Const CapCorrecao_vcr As String = "CapCorrecao_vcr"
    Public Const VlCorrecao_vcr As String = "VlCorrecao_vcr"
    Public Const VlCorrecaoEmb_vcr As String = "VlCorrecaoEmb_vcr"
    Public Const CapMulta_vcr As String = "CapMulta_vcr"
    Public Const VlMulta_vcr As String = "VlMulta_vcr"
    Public Const CapJurosAtr_vcr As String = "CapJurosAtr_vcr"
    Public Const VlJuros_vcr As String = "VlJuros_vcr"
    Public Const CapCorrecaoAtr_vcr As String = "CapCorrecaoAtr_vcr"
    ''' <summary>
    ''' From here down, each constant also appears, with an @ prefix, as a parameter name in
    ''' Parameters.
    ''' </summary>
    Public Const VlCorrecaoAtr_vcr As String = "VlCorrecaoAtr_vcr"
    Public Const CapDescontoAntec_vcr As String = "CapDescontoAntec_vcr"
    ''' <summary>
    ''' Keep the Vlr spelling; the @ parameter and the COM property use it too.
    ''' </summary>
    Public Const VlrDescAdiant_vcr As String = "VlrDescAdiant_vcr"
    Public Const CapTaxaBol_vcr As String = "CapTaxaBol_vcr"
    Public Const VlTaxaBol_vcr As String = "VlTaxaBol_vcr"
    Public Const CapDescontoCusta_vcr As String = "CapDescontoCusta_vcr"
    Public Const ValDescontoCusta_vcr As String = "ValDescontoCusta_vcr"
    Public Const ValDescontoImposto_vcr As String = "ValDescontoImposto_vcr"
    Public Const CapRepasse_vcr As String = "CapRepasse_vcr"
    Public Const CapAcrescimo_vcr As String = "CapAcrescimo_vcr"
    Public Const CapDesconto_vcr As String = "CapDesconto_vcr"
    Public Const CapDescontoCondicional_vcr As String = "CapDescontoCondicional_vcr"
    Public Const Data_vcr As String = "Data_vcr"
    Public Const StatusEnvioParcelaFidc_vcr As String = "StatusEnvioParcelaFidc_vcr"
  End Class
#End Region

#Region " Class MyFields "
  Partial Private Class MyFields
    ''' <summary>
    ''' Each slot starts as Nothing. This class assigns a slot only through its property setter, so
    ''' reading a slot that was never set yields Nothing.
    ''' </summary>
    Private _Id_vcr As UAUADODB.Field
    Private _Idvc_vcr As UAUADODB.Field
    Private _Excluida_vcr As UAUADODB.Field
    Private _Empresa_vcr As UAUADODB.Field
    Private _Obra_vcr As UAUADODB.Field
    Private _NumVend_vcr As UAUADODB.Field
    Private _Tipo_vcr As UAUADODB.Field
    Private _NumParc_vcr As UAUADODB.Field
    Private _NumParcGer_vcr As UAUADODB.Field
    Private _DataContabil_vcr As UAUADODB.Field
    Private _DataEstorno_vcr As UAUADODB.Field
    Private _Cap_vcr As UAUADODB.Field
    Private _PadraoCobrancaOriginal_vcr As UAUADODB.Field
    Private _UsrCad_vcr As UAUADODB.Field
    Private _DataCad_vcr As UAUADODB.Field
    Private _UsrExclusao_vcr As UAUADODB.Field
    Private _TipoExclusao_vcr As UAUADODB.Field
    ''' <summary>
    ''' Slots use the column name with a leading underscore, which keeps each one next to its
    ''' property of the same name.
    ''' </summary>
    Private _Valor_vcr As UAUADODB.Field
    Private _ValorPrincipalPrice_vcr As UAUADODB.Field
    Private _CapJuros_vcr As UAUADODB.Field
    Private _VlJurosParc_vcr As UAUADODB.Field
    Private _ValorJurosPrice_vcr As UAUADODB.Field
    Private _VlJurosParcEmb_vcr As UAUADODB.Field
    Private _CapCorrecao_vcr As UAUADODB.Field
    Private _VlCorrecao_vcr As UAUADODB.Field
    Private _VlCorrecaoEmb_vcr As UAUADODB.Field
    Private _CapMulta_vcr As UAUADODB.Field
    Private _VlMulta_vcr As UAUADODB.Field
    Private _CapJurosAtr_vcr As UAUADODB.Field
    Private _VlJuros_vcr As UAUADODB.Field
    Private _CapCorrecaoAtr_vcr As UAUADODB.Field
    Private _VlCorrecaoAtr_vcr As UAUADODB.Field
    Private _CapDescontoAntec_vcr As UAUADODB.Field
    Private _VlrDescAdiant_vcr As UAUADODB.Field
    Private _CapTaxaBol_vcr As UAUADODB.Field
    Private _VlTaxaBol_vcr As UAUADODB.Field
    Private _CapDescontoCusta_vcr As UAUADODB.Field
    Private _ValDescontoCusta_vcr As UAUADODB.Field
    Private _ValDescontoImposto_vcr As UAUADODB.Field
    Private _CapRepasse_vcr As UAUADODB.Field
    Private _CapAcrescimo_vcr As UAUADODB.Field
    Private _CapDesconto_vcr As UAUADODB.Field
    Private _CapDescontoCondicional_vcr As UAUADODB.Field
    Private _Data_vcr As UAUADODB.Field
    ''' <summary>
    ''' The last slot follows the same column order as the name lists above.
    ''' </summary>
    Private _StatusEnvioParcelaFidc_vcr As UAUADODB.Field

    ''' <summary>
    ''' Plain pass-through accessors: the getter returns the stored Field and the setter replaces it
    ''' without any check. Assigning Nothing clears the slot, and the next get then returns Nothing.
    ''' </summary>
    Public Property Id_vcr() As UAUADODB.Field
        Get
            Return _Id_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Id_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Id_vcr; the two slots are independent, so setting one leaves the other
    ''' untouched.
    ''' </summary>
    Public Property Idvc_vcr() As UAUADODB.Field
        Get
            Return _Idvc_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Idvc_vcr = value
        End Set
    End Property

    Public Property Excluida_vcr() As UAUADODB.Field
        Get
            Return _Excluida_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Excluida_vcr = value
        End Set
    End Property

    Public Property Empresa_vcr() As UAUADODB.Field
        Get
            Return _Empresa_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Empresa_vcr = value
        End Set
    End Property

    Public Property Obra_vcr() As UAUADODB.Field
        Get
            Return _Obra_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Obra_vcr = value
        End Set
    End Property

    Public Property NumVend_vcr() As UAUADODB.Field
        Get
            Return _NumVend_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _NumVend_vcr = value
        End Set
    End Property

    Public Property Tipo_vcr() As UAUADODB.Field
        Get
            Return _Tipo_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Tipo_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this slot has no effect on NumParcGer_vcr, despite the shared prefix.
    ''' </summary>
    Public Property NumParc_vcr() As UAUADODB.Field
        Get
            Return _NumParc_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _NumParc_vcr = value
        End Set
    End Property

    Public Property NumParcGer_vcr() As UAUADODB.Field
        Get
            Return _NumParcGer_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _NumParcGer_vcr = value
        End Set
    End Property

    Public Property DataContabil_vcr() As UAUADODB.Field
        Get
            Return _DataContabil_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _DataContabil_vcr = value
        End Set
    End Property

    Public Property DataEstorno_vcr() As UAUADODB.Field
        Get
            Return _DataEstorno_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _DataEstorno_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the Field exactly as passed in; the property does no conversion or validation.
    ''' </summary>
    Public Property Cap_vcr() As UAUADODB.Field
        Get
            Return _Cap_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Cap_vcr = value
        End Set
    End Property

    Public Property PadraoCobrancaOriginal_vcr() As UAUADODB.Field
        Get
            Return _PadraoCobrancaOriginal_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _PadraoCobrancaOriginal_vcr = value
        End Set
    End Property

    Public Property UsrCad_vcr() As UAUADODB.Field
        Get
            Return _UsrCad_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _UsrCad_vcr = value
        End Set
    End Property

    Public Property DataCad_vcr() As UAUADODB.Field
        Get
            Return _DataCad_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _DataCad_vcr = value
        End Set
    End Property

    Public Property UsrExclusao_vcr() As UAUADODB.Field
        Get
            Return _UsrExclusao_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _UsrExclusao_vcr = value
        End Set
    End Property

    Public Property TipoExclusao_vcr() As UAUADODB.Field
        Get
            Return _TipoExclusao_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _TipoExclusao_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the Field for Valor_vcr; a later set overwrites the earlier reference.
    ''' </summary>
    Public Property Valor_vcr() As UAUADODB.Field
        Get
            Return _Valor_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _Valor_vcr = value
        End Set
    End Property

    Public Property ValorPrincipalPrice_vcr() As UAUADODB.Field
        Get
            Return _ValorPrincipalPrice_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _ValorPrincipalPrice_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Same get and set pair as the rest, with no side effects beyond the one private slot.
    ''' </summary>
    Public Property CapJuros_vcr() As UAUADODB.Field
        Get
            Return _CapJuros_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _CapJuros_vcr = value
        End Set
    End Property

    ''' <summary>
    ''' Like every accessor in this class, it reads and writes only its own underscore-named slot.
    ''' </summary>
    Public Property VlJurosParc_vcr() As UAUADODB.Field
        Get
            Return _VlJurosParc_vcr
        End Get
        Set(ByVal value As UAUADODB.Field)
            _VlJurosParc_vcr = value
        End Set
    End Property
  End Class
#End Region

End Class
