' Describes the columns whose names end in _nfetp in three forms that must stay aligned, and holds
' per-instance field bindings for them. ColumnNames keeps each name as a Const.
' NotaFiscalEntTotalProdutoColumnNames hands every one of those constants to COM through instance
' properties. Parameters builds an ADODB parameter named "@" plus the same name through
' UAUADODBUtil.CriaADODBAParameter. MyFields stores one UAUADODB.Field per bound column, and each
' holder must be set before it is read. The lists are tied only by matching text, so changing a
' column means editing each list by hand.
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Imports System.Data.Common
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalProduto
    Inherits SqlClientEntity

#Region " Parâmetros Públicos "

    Partial Public Class Parameters

        ''' <summary>
        ''' Each Shared property here calls CriaADODBAParameter on every read and stores
        ''' nothing, so this class keeps no parameter between reads. Being Shared, they can be
        ''' read without an instance of the MustInherit outer class.
        ''' </summary>
        Public Shared ReadOnly Property ValPisCredito_nfetp() As UAUADODB.Parameter
            Get
                ' The parameter name is "@" followed by the ColumnNames constant of the same
                ' name, e.g. "@ValPisCredito_nfetp" and ColumnNames.ValPisCredito_nfetp.
                ' Nothing builds one from the other, so renaming a column means editing both
                ' strings.
                Return UAUADODBUtil.CriaADODBAParameter("@ValPisCredito_nfetp", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        ''' <summary>
        ''' The property keeps no reference to what the factory returns, so a value set on the
        ''' result exists only on the object the caller holds. Read the property once, fill that
        ''' object, and pass that same object on.
        ''' </summary>
        Public Shared ReadOnly Property ValBaseCofinsCredito_nfetp() As UAUADODB.Parameter
            Get
                ' The credit base and credit value for COFINS pass the same 18 and 6 as the
                ' PIS credit value, so the whole credit group is declared alike.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsCredito_nfetp", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValCofinsCredito_nfetp() As UAUADODB.Parameter
            Get
                ' CShort gives the last argument the Short type, and every amount parameter in
                ' this class passes it the same way, after the literal 18.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsCredito_nfetp", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        ''' <summary>
        ''' All four IncideIPI parameters share this call shape and differ only in the name literal.
        ''' Each one mirrors a constant in the IncideIPI group of ColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property IncideIPIFrete_nfetp() As UAUADODB.Parameter
            Get
                ' The IncideIPI flags are declared as Bit with a size of 0, since a
                ' fixed-width type needs no length. The amount parameters above use
                ' DataTypeEnum.adDouble with two extra arguments instead.
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIFrete_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Only the name literal separates this property from IncideIPIFrete_nfetp, and that
        ''' literal must stay equal to "@" plus ColumnNames.IncideIPISeguro_nfetp.
        ''' </summary>
        Public Shared ReadOnly Property IncideIPISeguro_nfetp() As UAUADODB.Parameter
            Get
                ' In this class the size 0 is passed only with Bit and Int, while VarChar gets 10.
                ' Changing the type here away from Bit would mean revisiting that size as well.
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPISeguro_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPIDespAcess_nfetp() As UAUADODB.Parameter
            Get
                ' The name keeps "DespAcess" spelled as in ColumnNames.IncideIPIDespAcess_nfetp
                ' and the IncideIcmsDespAcess_nfetp column. A different spelling here alone would
                ' no longer match.
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIDespAcess_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPIDesconto_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIDesconto_nfetp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCBSIBS_nfetp() As UAUADODB.Parameter
            Get
                ' The four CBS/IBS amounts pass 2 as the last argument, where the PIS/COFINS
                ' credit amounts pass 6. Keep the base and the three tax values of this group
                ' on the same value so they are declared alike.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_nfetp", DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property ValCBS_nfetp() As UAUADODB.Parameter
            Get
                ' One base parameter, ValBaseCBSIBS_nfetp, serves the three values CBS, IBSUF and
                ' IBSMunicipio. There is no separate base per value in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCBS_nfetp", DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSUF_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_nfetp", DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        ''' <summary>
        ''' This value is named IBSMunicipio, while the NumCimp and CodImposto names use IBSMun.
        ''' Each literal must therefore be copied from its own ColumnNames constant rather than
        ''' built from a pattern.
        ''' </summary>
        Public Shared ReadOnly Property ValIBSMunicipio_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_nfetp", DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCBS_nfetp() As UAUADODB.Parameter
            Get
                ' The NumCimp parameters are Int with a size of 0, matching the other
                ' fixed-width types here.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCBS_nfetp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumCimpIBSUF_nfetp matches NumCimpCBS_nfetp except for its name. The three NumCimp
        ''' parameters line up with the three CodImposto ones below, one of each per tax, in CBS,
        ''' IBSUF, IBSMun order.
        ''' </summary>
        Public Shared ReadOnly Property NumCimpIBSUF_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSUF_nfetp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The suffix here is IBSMun, matching ColumnNames.NumCimpIBSMun_nfetp and not the
        ''' IBSMunicipio spelling of the value parameter.
        ''' </summary>
        Public Shared ReadOnly Property NumCimpIBSMun_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSMun_nfetp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoCBS_nfetp() As UAUADODB.Parameter
            Get
                ' The CodImposto parameters are VarChar with a size of 10, so the three tax
                ' codes are declared with room for up to 10 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCBS_nfetp", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' The property only declares the size 10 and assigns no value. Whatever code goes on the
        ''' parameter is set by the caller after the read.
        ''' </summary>
        Public Shared ReadOnly Property CodImpostoIBSUF_nfetp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIBSUF_nfetp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoIBSMun_nfetp() As UAUADODB.Parameter
            Get
                ' This is the last parameter in the class. Adding a column means adding a property
                ' here with the same "@" naming, a constant in ColumnNames, and a forwarding
                ' property in NotaFiscalEntTotalProdutoColumnNames.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIBSMun_nfetp", SqlDbType.VarChar, 10)
            End Get
        End Property

    End Class

#End Region

#Region " Nomes das Colunas "

    ''' <summary>
    ''' ComClass exposes only the public instance members of this class to COM, and Const fields
    ''' are not among them. So each column name is repeated here as a read-only property that
    ''' forwards to ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class NotaFiscalEntTotalProdutoColumnNames

        ''' <summary>
        ''' COM clients must create an instance of this class before reading a name, because
        ''' these are instance properties and not Shared ones.
        ''' </summary>
        Public ReadOnly Property Empresa_nfetp() As String
            Get
                ' This returns the Const from ColumnNames rather than repeating the literal,
                ' so the COM view and the .NET constants always give the same text.
                Return _NotaFiscalEntTotalProduto.ColumnNames.Empresa_nfetp
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfetp() As String
            Get
                ' Like every property in this class, the getter reads a Const and uses no state on
                ' the instance, so one instance can serve any number of reads.
                Return _NotaFiscalEntTotalProduto.ColumnNames.NumNfe_nfetp
            End Get
        End Property

        Public ReadOnly Property ValTotProd_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValTotProd_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcms_nfetp
            End Get
        End Property

        Public ReadOnly Property ValIcms_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValIcms_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBaseIcmsSub_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcmsSub_nfetp
            End Get
        End Property

        Public ReadOnly Property ValIcmsSub_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValIcmsSub_nfetp
            End Get
        End Property

        Public ReadOnly Property ValFrete_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValFrete_nfetp
            End Get
        End Property

        Public ReadOnly Property ValSeguro_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValSeguro_nfetp
            End Get
        End Property

        Public ReadOnly Property ValIpi_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValIpi_nfetp
            End Get
        End Property

        ''' <summary>
        ''' Each property name equals the text it returns, because every constant's value equals its
        ''' own name. A COM client can therefore read the property name and the result
        ''' interchangeably.
        ''' </summary>
        Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.SomaTotNFIcmsSub_nfetp
            End Get
        End Property

        ''' <summary>
        ''' The Incide and SomaTot properties alternate for Frete, Seguro and DespAcess in the same
        ''' order as the constants in ColumnNames, so the two lists can be compared line by line.
        ''' </summary>
        Public ReadOnly Property IncideIcmsFrete_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsFrete_nfetp
            End Get
        End Property

        Public ReadOnly Property SomaTotNfFrete_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfFrete_nfetp
            End Get
        End Property

        Public ReadOnly Property IncideIcmsSeguro_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsSeguro_nfetp
            End Get
        End Property

        Public ReadOnly Property SomaTotNfSeguro_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfSeguro_nfetp
            End Get
        End Property

        Public ReadOnly Property IncideIcmsDespAcess_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsDespAcess_nfetp
            End Get
        End Property

        Public ReadOnly Property SomaTotNfDespAcess_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfDespAcess_nfetp
            End Get
        End Property

        Public ReadOnly Property ValDesconto_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValDesconto_nfetp
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValDespAcess_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBaseIPI_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBasePisCredito_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBasePisCredito_nfetp
            End Get
        End Property

        Public ReadOnly Property ValPisCredito_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValPisCredito_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsCredito_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBaseCofinsCredito_nfetp
            End Get
        End Property

        Public ReadOnly Property ValCofinsCredito_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValCofinsCredito_nfetp
            End Get
        End Property

        ''' <summary>
        ''' Every column from here to the end of this class also has an "@" parameter in Parameters.
        ''' Renaming one in this range touches three lists, not two.
        ''' </summary>
        Public ReadOnly Property IncideIPIFrete_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIPIFrete_nfetp
            End Get
        End Property

        Public ReadOnly Property IncideIPISeguro_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIPISeguro_nfetp
            End Get
        End Property

        Public ReadOnly Property IncideIPIDespAcess_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDespAcess_nfetp
            End Get
        End Property

        Public ReadOnly Property IncideIPIDesconto_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDesconto_nfetp
            End Get
        End Property

        Public ReadOnly Property ValBaseCBSIBS_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValBaseCBSIBS_nfetp
            End Get
        End Property

        Public ReadOnly Property ValCBS_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValCBS_nfetp
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValIBSUF_nfetp
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.ValIBSMunicipio_nfetp
            End Get
        End Property

        ''' <summary>
        ''' The three NumCimp properties are followed by the three CodImposto ones, the same order
        ''' as in Parameters, where the first group is declared Int and the second VarChar of size
        ''' 10.
        ''' </summary>
        Public ReadOnly Property NumCimpCBS_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp
            End Get
        End Property

        Public ReadOnly Property NumCimpIBSUF_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp
            End Get
        End Property

        Public ReadOnly Property NumCimpIBSMun_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp
            End Get
        End Property

        Public ReadOnly Property CodImpostoCBS_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.CodImpostoCBS_nfetp
            End Get
        End Property

        Public ReadOnly Property CodImpostoIBSUF_nfetp() As String
            Get
                Return _NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSUF_nfetp
            End Get
        End Property

        Public ReadOnly Property CodImpostoIBSMun_nfetp() As String
            Get
                ' Nothing ties the number of properties here to the number of constants in
                ' ColumnNames. As the code stands both are 38, and a new constant needs a new
                ' property added here by hand.
                Return _NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSMun_nfetp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Kept out of COM; COM clients get the same names through
    ''' NotaFiscalEntTotalProdutoColumnNames, which must gain a property whenever a constant is
    ''' added here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' These are Const values, so other assemblies copy the text into their own code when
        ''' they compile. Changing a value here takes effect there only after they are rebuilt.
        ''' Each value is spelled exactly like its member name, e.g. Empresa_nfetp holds
        ''' "Empresa_nfetp".
        ''' </summary>
        Public Const Empresa_nfetp As String = "Empresa_nfetp"
        ''' <summary>
        ''' NumNfe_nfetp follows Empresa_nfetp, and MyFields declares its holders in the same order,
        ''' starting with these two.
        ''' </summary>
        Public Const NumNfe_nfetp As String = "NumNfe_nfetp"
        Public Const ValTotProd_nfetp As String = "ValTotProd_nfetp"
        Public Const ValBaseIcms_nfetp As String = "ValBaseIcms_nfetp"
        Public Const ValIcms_nfetp As String = "ValIcms_nfetp"
        Public Const ValBaseIcmsSub_nfetp As String = "ValBaseIcmsSub_nfetp"
        Public Const ValIcmsSub_nfetp As String = "ValIcmsSub_nfetp"
        Public Const ValFrete_nfetp As String = "ValFrete_nfetp"
        Public Const ValSeguro_nfetp As String = "ValSeguro_nfetp"
        Public Const ValIpi_nfetp As String = "ValIpi_nfetp"
        ''' <summary>
        ''' SomaTotNFIcmsSub_nfetp has "NF" in capitals, unlike the SomaTotNf names below. The text
        ''' is used as written, so a caller matching names by pattern or by case must use this exact
        ''' spelling.
        ''' </summary>
        Public Const SomaTotNFIcmsSub_nfetp As String = "SomaTotNFIcmsSub_nfetp"
        ''' <summary>
        ''' The IncideIcms and SomaTotNf constants come in pairs for Frete, Seguro and DespAcess,
        ''' each Incide constant directly followed by its SomaTot constant.
        ''' </summary>
        Public Const IncideIcmsFrete_nfetp As String = "IncideIcmsFrete_nfetp"
        Public Const SomaTotNfFrete_nfetp As String = "SomaTotNfFrete_nfetp"
        Public Const IncideIcmsSeguro_nfetp As String = "IncideIcmsSeguro_nfetp"
        Public Const SomaTotNfSeguro_nfetp As String = "SomaTotNfSeguro_nfetp"
        Public Const IncideIcmsDespAcess_nfetp As String = "IncideIcmsDespAcess_nfetp"
        Public Const SomaTotNfDespAcess_nfetp As String = "SomaTotNfDespAcess_nfetp"
        ''' <summary>
        ''' ValDesconto_nfetp and ValDespAcess_nfetp name amounts, not flags. In Parameters the only
        ''' Bit parameters are the IncideIPI ones.
        ''' </summary>
        Public Const ValDesconto_nfetp As String = "ValDesconto_nfetp"
        Public Const ValDespAcess_nfetp As String = "ValDespAcess_nfetp"
        Public Const ValBaseIPI_nfetp As String = "ValBaseIPI_nfetp"
        Public Const ValBasePisCredito_nfetp As String = "ValBasePisCredito_nfetp"
        ''' <summary>
        ''' From ValPisCredito_nfetp to the end of this class, each constant has a matching "@"
        ''' parameter in Parameters with the same text after the "@".
        ''' </summary>
        Public Const ValPisCredito_nfetp As String = "ValPisCredito_nfetp"
        Public Const ValBaseCofinsCredito_nfetp As String = "ValBaseCofinsCredito_nfetp"
        Public Const ValCofinsCredito_nfetp As String = "ValCofinsCredito_nfetp"
        ''' <summary>
        ''' The IncideIPI constants include a Desconto flag that the IncideIcms pairs above lack, so
        ''' there are four IPI flags against three ICMS ones.
        ''' </summary>
        Public Const IncideIPIFrete_nfetp As String = "IncideIPIFrete_nfetp"
        Public Const IncideIPISeguro_nfetp As String = "IncideIPISeguro_nfetp"
        Public Const IncideIPIDespAcess_nfetp As String = "IncideIPIDespAcess_nfetp"
        Public Const IncideIPIDesconto_nfetp As String = "IncideIPIDesconto_nfetp"
        ''' <summary>
        ''' This group of constants (CBS/IBS base and values, NumCimp and CodImposto) matches
        ''' one for one the parameters of the same names in Parameters. A column added here
        ''' needs its "@" parameter there too.
        ''' </summary>
        Public Const ValBaseCBSIBS_nfetp As String = "ValBaseCBSIBS_nfetp"
        Public Const ValCBS_nfetp As String = "ValCBS_nfetp"
        Public Const ValIBSUF_nfetp As String = "ValIBSUF_nfetp"
        Public Const ValIBSMunicipio_nfetp As String = "ValIBSMunicipio_nfetp"
        ''' <summary>
        ''' The NumCimp and CodImposto constants each come in CBS, IBSUF, IBSMun order, the same
        ''' order as their parameters and their COM properties.
        ''' </summary>
        Public Const NumCimpCBS_nfetp As String = "NumCimpCBS_nfetp"
        Public Const NumCimpIBSUF_nfetp As String = "NumCimpIBSUF_nfetp"
        Public Const NumCimpIBSMun_nfetp As String = "NumCimpIBSMun_nfetp"
        Public Const CodImpostoCBS_nfetp As String = "CodImpostoCBS_nfetp"
        Public Const CodImpostoIBSUF_nfetp As String = "CodImpostoIBSUF_nfetp"
        ''' <summary>
        ''' This is the last constant. ColumnNames holds 38 of them, and
        ''' NotaFiscalEntTotalProdutoColumnNames has one forwarding property for each.
        ''' </summary>
        Public Const CodImpostoIBSMun_nfetp As String = "CodImpostoIBSMun_nfetp"
    End Class

#End Region

#Region " MyFields "

    Partial Private Class MyFields

        ''' <summary>
        ''' Every holder starts as Nothing and stays so until its setter runs. Code that reads a
        ''' holder for a column that was never bound gets Nothing back.
        ''' </summary>
        Private _Empresa_nfetp As UAUADODB.Field
        ''' <summary>
        ''' Because MyFields is Private, only _NotaFiscalEntTotalProduto and the types nested in it
        ''' can use these holders. Classes that inherit from it cannot name MyFields.
        ''' </summary>
        Private _NumNfe_nfetp As UAUADODB.Field
        ''' <summary>
        ''' The holders follow the ColumnNames order, with Empresa_nfetp first, so a holder can be
        ''' matched to its constant by position as well as by name.
        ''' </summary>
        Private _ValTotProd_nfetp As UAUADODB.Field
        Private _ValBaseIcms_nfetp As UAUADODB.Field
        Private _ValIcms_nfetp As UAUADODB.Field
        Private _ValBaseIcmsSub_nfetp As UAUADODB.Field
        Private _ValIcmsSub_nfetp As UAUADODB.Field
        Private _ValFrete_nfetp As UAUADODB.Field
        Private _ValSeguro_nfetp As UAUADODB.Field
        Private _ValIpi_nfetp As UAUADODB.Field
        Private _SomaTotNFIcmsSub_nfetp As UAUADODB.Field
        Private _IncideIcmsFrete_nfetp As UAUADODB.Field
        Private _SomaTotNfFrete_nfetp As UAUADODB.Field
        Private _IncideIcmsSeguro_nfetp As UAUADODB.Field
        Private _SomaTotNfSeguro_nfetp As UAUADODB.Field
        Private _IncideIcmsDespAcess_nfetp As UAUADODB.Field
        Private _SomaTotNfDespAcess_nfetp As UAUADODB.Field
        Private _ValDesconto_nfetp As UAUADODB.Field
        Private _ValDespAcess_nfetp As UAUADODB.Field
        Private _ValBaseIPI_nfetp As UAUADODB.Field
        ''' <summary>
        ''' This is the last holder. MyFields has 21 fields, each with one property of the same name
        ''' without the leading underscore.
        ''' </summary>
        Private _ValBasePisCredito_nfetp As UAUADODB.Field

        ''' <summary>
        ''' The setter stores the reference it is given, including Nothing, and does not check
        ''' it against the column name in ColumnNames.
        ''' </summary>
        Public Property Empresa_nfetp() As UAUADODB.Field
            Get
                Return _Empresa_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Assigning replaces the stored reference outright. The Field held before is no
                ' longer reachable through this object, though other code still holding it keeps
                ' using it.
                _Empresa_nfetp = value
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter only read and write the field. A caller that sets a Field and
        ''' later reads this property gets back the reference it stored.
        ''' </summary>
        Public Property NumNfe_nfetp() As UAUADODB.Field
            Get
                Return _NumNfe_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumNfe_nfetp = value
            End Set
        End Property

        Public Property ValTotProd_nfetp() As UAUADODB.Field
            Get
                Return _ValTotProd_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValTotProd_nfetp = value
            End Set
        End Property

        Public Property ValBaseIcms_nfetp() As UAUADODB.Field
            Get
                Return _ValBaseIcms_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseIcms_nfetp = value
            End Set
        End Property

        Public Property ValIcms_nfetp() As UAUADODB.Field
            Get
                Return _ValIcms_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIcms_nfetp = value
            End Set
        End Property

        Public Property ValBaseIcmsSub_nfetp() As UAUADODB.Field
            Get
                Return _ValBaseIcmsSub_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseIcmsSub_nfetp = value
            End Set
        End Property

        Public Property ValIcmsSub_nfetp() As UAUADODB.Field
            Get
                Return _ValIcmsSub_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIcmsSub_nfetp = value
            End Set
        End Property

        Public Property ValFrete_nfetp() As UAUADODB.Field
            Get
                Return _ValFrete_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValFrete_nfetp = value
            End Set
        End Property

        Public Property ValSeguro_nfetp() As UAUADODB.Field
            Get
                Return _ValSeguro_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSeguro_nfetp = value
            End Set
        End Property

        Public Property ValIpi_nfetp() As UAUADODB.Field
            Get
                Return _ValIpi_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIpi_nfetp = value
            End Set
        End Property

        Public Property SomaTotNFIcmsSub_nfetp() As UAUADODB.Field
            Get
                Return _SomaTotNFIcmsSub_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _SomaTotNFIcmsSub_nfetp = value
            End Set
        End Property

        ''' <summary>
        ''' Each property writes only its own field. Setting IncideIcmsFrete_nfetp does not touch
        ''' SomaTotNfFrete_nfetp, so the two holders of a pair are bound separately.
        ''' </summary>
        Public Property IncideIcmsFrete_nfetp() As UAUADODB.Field
            Get
                Return _IncideIcmsFrete_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IncideIcmsFrete_nfetp = value
            End Set
        End Property

        Public Property SomaTotNfFrete_nfetp() As UAUADODB.Field
            Get
                Return _SomaTotNfFrete_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _SomaTotNfFrete_nfetp = value
            End Set
        End Property

        Public Property IncideIcmsSeguro_nfetp() As UAUADODB.Field
            Get
                Return _IncideIcmsSeguro_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IncideIcmsSeguro_nfetp = value
            End Set
        End Property

        Public Property SomaTotNfSeguro_nfetp() As UAUADODB.Field
            Get
                Return _SomaTotNfSeguro_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _SomaTotNfSeguro_nfetp = value
            End Set
        End Property

        Public Property IncideIcmsDespAcess_nfetp() As UAUADODB.Field
            Get
                Return _IncideIcmsDespAcess_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IncideIcmsDespAcess_nfetp = value
            End Set
        End Property

        Public Property SomaTotNfDespAcess_nfetp() As UAUADODB.Field
            Get
                Return _SomaTotNfDespAcess_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _SomaTotNfDespAcess_nfetp = value
            End Set
        End Property

        Public Property ValDesconto_nfetp() As UAUADODB.Field
            Get
                Return _ValDesconto_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDesconto_nfetp = value
            End Set
        End Property

        Public Property ValDespAcess_nfetp() As UAUADODB.Field
            Get
                Return _ValDespAcess_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDespAcess_nfetp = value
            End Set
        End Property

        Public Property ValBaseIPI_nfetp() As UAUADODB.Field
            Get
                Return _ValBaseIPI_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseIPI_nfetp = value
            End Set
        End Property

        Public Property ValBasePisCredito_nfetp() As UAUADODB.Field
            Get
                Return _ValBasePisCredito_nfetp
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' No property in MyFields reads or sets another, so the order in which a caller
                ' binds the holders does not matter. Each one only has to be bound before it is
                ' read.
                _ValBasePisCredito_nfetp = value
            End Set
        End Property

    End Class

#End Region

End Class
