' Describes the columns of the Boleto table for data-access code, in three forms. Parameters
' builds a typed, sized ADODB parameter for each column. BoletoColumnNames exposes each column
' name as an instance property for COM clients. ColumnNames holds the same names as compile-time
' constants for .NET callers. All three are nested in the abstract partial _Boleto entity and keep
' no state, since every member either returns a literal or calls UAUADODBUtil.CriaADODBAParameter
' on each read, so code that uses a column both by name and by parameter depends on the spellings
' agreeing across the lists.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Boleto
    Inherits SqlClientEntity

#Region "Parameters"
    Partial Public Class Parameters
        ''' <summary>
        ''' Every property here is Shared and read-only but has no backing field, so each Get calls
        ''' CriaADODBAParameter again rather than handing back a stored object. A caller that needs
        ''' the same parameter twice should keep the result of one read. Each parameter name is the
        ''' column name from ColumnNames with an @ prefix, and VarChar sizes, 15 here, are the
        ''' character lengths passed to the factory.
        ''' </summary>
        Public Shared ReadOnly Property UsoBanco_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsoBanco_Bol", SqlDbType.VarChar, 15)
            End Get
        End Property

        ''' <summary>
        ''' Fixed-width types get a size argument of 0, and so do the DateTime, SmallInt, Bit,
        ''' TinyInt and BigInt parameters below. Only the VarChar, NVarChar and Text parameters pass
        ''' a nonzero length, along with the two adDouble parameters, which pass 18.
        ''' </summary>
        Public Shared ReadOnly Property ClienteVen_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ClienteVen_Bol", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The name keeps the lower-case _bol suffix, exactly as the DataVenc_bol entries in both
        ''' name classes do. A rename of the column has to touch all three places with the same
        ''' spelling.
        ''' </summary>
        Public Shared ReadOnly Property DataVenc_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVenc_bol", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Unlike its neighbours, this passes an ADODB DataTypeEnum value, adDouble, rather than a
        ''' SqlDbType, plus a fourth argument typed as Short. Overload resolution therefore picks a
        ''' different CriaADODBAParameter overload, and the 18 and the 6 are handed to it unchanged.
        ''' </summary>
        Public Shared ReadOnly Property ValDiaAtraso_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDiaAtraso_Bol", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        ''' <summary>
        ''' Built exactly like ValDiaAtraso_Bol, with adDouble, 18 and a Short 6. If the type of
        ''' either column changes, check whether the other needs the same change.
        ''' </summary>
        Public Shared ReadOnly Property ValMultaAtraso_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValMultaAtraso_Bol", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        ''' <summary>
        ''' SmallInt covers -32768 to 32767, so this parameter cannot carry an Empresa_bol value
        ''' outside that range. EmpresaPcb_bol below is declared the same way.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_bol", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The 20 passed here is the length the parameter declares. If the column is widened, this
        ''' number has to be raised with it, or longer values will not fit the parameter.
        ''' </summary>
        Public Shared ReadOnly Property ContaBanco_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_bol", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Bit parameter with size 0, like EnviaPorEmail_bol and RegistroOnLine_Bol further down.
        ''' </summary>
        Public Shared ReadOnly Property BoletoParcial_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BoletoParcial_bol", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' At 840 characters, this is the widest VarChar length declared in this class.
        ''' </summary>
        Public Shared ReadOnly Property InstrucaoImp_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InstrucaoImp_bol", SqlDbType.VarChar, 840)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar with a length of 60 characters.
        ''' </summary>
        Public Shared ReadOnly Property LinhaDigitavel_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LinhaDigitavel_Bol", SqlDbType.VarChar, 60)
            End Get
        End Property

        ''' <summary>
        ''' DateTime parameter, so the size argument is 0, as for the other date columns here.
        ''' </summary>
        Public Shared ReadOnly Property DataAlt_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Bol", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar with a length of 150 characters.
        ''' </summary>
        Public Shared ReadOnly Property CedenteRemessa_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CedenteRemessa_bol", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property EnviaPorEmail_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnviaPorEmail_bol", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' This and DataReenvioPorEmail_bol below are both DateTime parameters, declared
        ''' identically apart from their names.
        ''' </summary>
        Public Shared ReadOnly Property DataEnvioPorEmail_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEnvioPorEmail_bol", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt holds only 0 to 255. The same limit applies to TipoInsc_bol and OrigemBoleto_bol
        ''' below.
        ''' </summary>
        Public Shared ReadOnly Property TipoCobranca_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_bol", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataReenvioPorEmail_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataReenvioPorEmail_bol", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaPcb_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPcb_bol", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter paired with the SmallInt EmpresaPcb_bol above, and declared the same way
        ''' as Origem_bol and ClienteVen_Bol.
        ''' </summary>
        Public Shared ReadOnly Property NumPcb_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_bol", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_bol", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar with a length of 10 characters.
        ''' </summary>
        Public Shared ReadOnly Property Agencia_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Agencia_bol", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar with a length of 30 characters.
        ''' </summary>
        Public Shared ReadOnly Property Convenio_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Convenio_bol", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TipoInsc_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoInsc_bol", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar with a length of 14 characters. A value longer than that cannot fit
        ''' this parameter.
        ''' </summary>
        Public Shared ReadOnly Property CGC_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CGC_bol", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property RegistroOnLine_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegistroOnLine_Bol", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBoleto_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBoleto_bol", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' BigInt parameter with size 0, declared the same way as IdUnicoIntermediario_bol and
        ''' IdUnicoCancelamento_bol below.
        ''' </summary>
        Public Shared ReadOnly Property Ididc_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ididc_bol", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is the only NVarChar, Unicode, parameter in the class. Its length 1073741823 equals
        ''' 2^30 - 1, the largest character count an NVARCHAR(MAX) value can hold in SQL Server.
        ''' </summary>
        Public Shared ReadOnly Property BoletoBase64_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BoletoBase64_bol", SqlDbType.NVarChar, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property IdUnicoIntermediario_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdUnicoIntermediario_bol", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is the only parameter declared with the Text type. Its length, 2147483647, is
        ''' Int32.MaxValue (2^31 - 1), the largest length the Integer size argument can take.
        ''' </summary>
        Public Shared ReadOnly Property CodigoDeBarras_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoDeBarras_Bol", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property IdUnicoCancelamento_bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdUnicoCancelamento_bol", SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "BoletoColumnNames"
    ''' <summary>
    ''' ComClass makes Visual Basic expose this class to COM with generated interfaces. COM clients
    ''' reach instance members, not constants, so every name here is an instance property. The class
    ''' has only the implicit parameterless constructor, which is what COM creation needs.
    ''' </summary>
    <ComClass()>
    Public Class BoletoColumnNames

        ''' <summary>
        ''' Each property returns its column name as a literal and reads no field, so one instance
        ''' serves any number of reads and callers.
        ''' </summary>
        Public ReadOnly Property SeuNum_Bol() As String
            Get
                Return "SeuNum_Bol"
            End Get
        End Property

        Public ReadOnly Property Banco_Bol() As String
            Get
                Return "Banco_Bol"
            End Get
        End Property

        Public ReadOnly Property DataEmis_Bol() As String
            Get
                Return "DataEmis_Bol"
            End Get
        End Property

        Public ReadOnly Property DataGera_Bol() As String
            Get
                Return "DataGera_Bol"
            End Get
        End Property

        Public ReadOnly Property NumArq_Bol() As String
            Get
                Return "NumArq_Bol"
            End Get
        End Property

        Public ReadOnly Property LocalPgto_Bol() As String
            Get
                Return "LocalPgto_Bol"
            End Get
        End Property

        Public ReadOnly Property NumDoc_Bol() As String
            Get
                Return "NumDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property Aceite_Bol() As String
            Get
                Return "Aceite_Bol"
            End Get
        End Property

        Public ReadOnly Property Especie_Bol() As String
            Get
                Return "Especie_Bol"
            End Get
        End Property

        Public ReadOnly Property Carteira_Bol() As String
            Get
                Return "Carteira_Bol"
            End Get
        End Property

        Public ReadOnly Property EspecieDoc_Bol() As String
            Get
                Return "EspecieDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property AgCodCed_Bol() As String
            Get
                Return "AgCodCed_Bol"
            End Get
        End Property

        ''' <summary>
        ''' The names are kept character for character as in the table, so string comparisons
        ''' against them depend on this exact casing.
        ''' </summary>
        Public ReadOnly Property NossoNum_Bol() As String
            Get
                Return "NossoNum_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDesconto_Bol() As String
            Get
                Return "ValDesconto_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDeducao_Bol() As String
            Get
                Return "ValDeducao_Bol"
            End Get
        End Property

        Public ReadOnly Property ValMoraMulta_Bol() As String
            Get
                Return "ValMoraMulta_Bol"
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_Bol() As String
            Get
                Return "ValAcrescimo_Bol"
            End Get
        End Property

        Public ReadOnly Property ValCobrado_Bol() As String
            Get
                Return "ValCobrado_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDoc_Bol() As String
            Get
                Return "ValDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property Instrucao_Bol() As String
            Get
                Return "Instrucao_Bol"
            End Get
        End Property

        Public ReadOnly Property CampoLivre_Bol() As String
            Get
                Return "CampoLivre_Bol"
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_Bol() As String
            Get
                Return "DataCorrecao_Bol"
            End Get
        End Property

        ''' <summary>
        ''' From this property on, each name matches a property in Parameters above, which uses the
        ''' same text prefixed with @.
        ''' </summary>
        Public ReadOnly Property UsoBanco_Bol() As String
            Get
                Return "UsoBanco_Bol"
            End Get
        End Property

        Public ReadOnly Property ClienteVen_Bol() As String
            Get
                Return "ClienteVen_Bol"
            End Get
        End Property

        ''' <summary>
        ''' The lower-case _bol suffix here must stay identical to the ColumnNames constant and the
        ''' Parameters entry.
        ''' </summary>
        Public ReadOnly Property DataVenc_bol() As String
            Get
                Return "DataVenc_bol"
            End Get
        End Property

        Public ReadOnly Property ValDiaAtraso_Bol() As String
            Get
                Return "ValDiaAtraso_Bol"
            End Get
        End Property

        Public ReadOnly Property ValMultaAtraso_Bol() As String
            Get
                Return "ValMultaAtraso_Bol"
            End Get
        End Property

        Public ReadOnly Property Empresa_bol() As String
            Get
                Return "Empresa_bol"
            End Get
        End Property

        Public ReadOnly Property ContaBanco_bol() As String
            Get
                Return "ContaBanco_bol"
            End Get
        End Property

        Public ReadOnly Property BoletoParcial_bol() As String
            Get
                Return "BoletoParcial_bol"
            End Get
        End Property

        Public ReadOnly Property InstrucaoImp_bol() As String
            Get
                Return "InstrucaoImp_bol"
            End Get
        End Property

        Public ReadOnly Property LinhaDigitavel_Bol() As String
            Get
                Return "LinhaDigitavel_Bol"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Bol() As String
            Get
                Return "DataAlt_Bol"
            End Get
        End Property

        Public ReadOnly Property CedenteRemessa_bol() As String
            Get
                Return "CedenteRemessa_bol"
            End Get
        End Property

        Public ReadOnly Property EnviaPorEmail_bol() As String
            Get
                Return "EnviaPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property DataEnvioPorEmail_bol() As String
            Get
                Return "DataEnvioPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_bol() As String
            Get
                Return "TipoCobranca_bol"
            End Get
        End Property

        Public ReadOnly Property DataReenvioPorEmail_bol() As String
            Get
                Return "DataReenvioPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_bol() As String
            Get
                Return "EmpresaPcb_bol"
            End Get
        End Property

        Public ReadOnly Property NumPcb_bol() As String
            Get
                Return "NumPcb_bol"
            End Get
        End Property

        Public ReadOnly Property Origem_bol() As String
            Get
                Return "Origem_bol"
            End Get
        End Property

        Public ReadOnly Property Agencia_bol() As String
            Get
                Return "Agencia_bol"
            End Get
        End Property

        Public ReadOnly Property Convenio_bol() As String
            Get
                Return "Convenio_bol"
            End Get
        End Property

        Public ReadOnly Property TipoInsc_bol() As String
            Get
                Return "TipoInsc_bol"
            End Get
        End Property

        Public ReadOnly Property CGC_bol() As String
            Get
                Return "CGC_bol"
            End Get
        End Property

        Public ReadOnly Property RegistroOnLine_Bol() As String
            Get
                Return "RegistroOnLine_Bol"
            End Get
        End Property

        Public ReadOnly Property OrigemBoleto_bol() As String
            Get
                Return "OrigemBoleto_bol"
            End Get
        End Property

        Public ReadOnly Property Ididc_bol() As String
            Get
                Return "Ididc_bol"
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the NVarChar parameter of the same name, the only Unicode column described in
        ''' this file.
        ''' </summary>
        Public ReadOnly Property BoletoBase64_bol() As String
            Get
                Return "BoletoBase64_bol"
            End Get
        End Property

        Public ReadOnly Property IdUnicoIntermediario_bol() As String
            Get
                Return "IdUnicoIntermediario_bol"
            End Get
        End Property

        Public ReadOnly Property CodigoDeBarras_Bol() As String
            Get
                Return "CodigoDeBarras_Bol"
            End Get
        End Property

        ''' <summary>
        ''' This is the last entry, and it has to stay aligned with the matching constant at the end
        ''' of ColumnNames.
        ''' </summary>
        Public ReadOnly Property IdUnicoCancelamento_bol() As String
            Get
                Return "IdUnicoCancelamento_bol"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) hides this class from COM, which uses BoletoColumnNames instead. Const
    ''' values are copied into calling assemblies at compile time, so changing a name here only
    ''' reaches callers once they are recompiled.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' The constants follow the same order as the BoletoColumnNames properties and hold
        ''' identical strings, mixed _Bol and _bol suffixes included. An edit to one list should be
        ''' made to the other.
        ''' </summary>
        Public Const SeuNum_Bol As String = "SeuNum_Bol"
        Public Const Banco_Bol As String = "Banco_Bol"
        Public Const DataEmis_Bol As String = "DataEmis_Bol"
        Public Const DataGera_Bol As String = "DataGera_Bol"
        Public Const NumArq_Bol As String = "NumArq_Bol"
        Public Const LocalPgto_Bol As String = "LocalPgto_Bol"
        Public Const NumDoc_Bol As String = "NumDoc_Bol"
        Public Const Aceite_Bol As String = "Aceite_Bol"
        Public Const Especie_Bol As String = "Especie_Bol"
        Public Const Carteira_Bol As String = "Carteira_Bol"
        Public Const EspecieDoc_Bol As String = "EspecieDoc_Bol"
        Public Const AgCodCed_Bol As String = "AgCodCed_Bol"
        Public Const NossoNum_Bol As String = "NossoNum_Bol"
        Public Const ValDesconto_Bol As String = "ValDesconto_Bol"
        Public Const ValDeducao_Bol As String = "ValDeducao_Bol"
        Public Const ValMoraMulta_Bol As String = "ValMoraMulta_Bol"
        Public Const ValAcrescimo_Bol As String = "ValAcrescimo_Bol"
        Public Const ValCobrado_Bol As String = "ValCobrado_Bol"
        Public Const ValDoc_Bol As String = "ValDoc_Bol"
        Public Const Instrucao_Bol As String = "Instrucao_Bol"
        Public Const CampoLivre_Bol As String = "CampoLivre_Bol"
        Public Const DataCorrecao_Bol As String = "DataCorrecao_Bol"
        Public Const UsoBanco_Bol As String = "UsoBanco_Bol"
        Public Const ClienteVen_Bol As String = "ClienteVen_Bol"
        ''' <summary>
        ''' Lower-case suffix, matching the property and parameter of the same name.
        ''' </summary>
        Public Const DataVenc_bol As String = "DataVenc_bol"
        Public Const ValDiaAtraso_Bol As String = "ValDiaAtraso_Bol"
        Public Const ValMultaAtraso_Bol As String = "ValMultaAtraso_Bol"
        Public Const Empresa_bol As String = "Empresa_bol"
        Public Const ContaBanco_bol As String = "ContaBanco_bol"
        Public Const BoletoParcial_bol As String = "BoletoParcial_bol"
        Public Const InstrucaoImp_bol As String = "InstrucaoImp_bol"
        Public Const LinhaDigitavel_Bol As String = "LinhaDigitavel_Bol"
        Public Const DataAlt_Bol As String = "DataAlt_Bol"
        Public Const CedenteRemessa_bol As String = "CedenteRemessa_bol"
        Public Const EnviaPorEmail_bol As String = "EnviaPorEmail_bol"
        Public Const DataEnvioPorEmail_bol As String = "DataEnvioPorEmail_bol"
        Public Const TipoCobranca_bol As String = "TipoCobranca_bol"
        Public Const DataReenvioPorEmail_bol As String = "DataReenvioPorEmail_bol"
        Public Const EmpresaPcb_bol As String = "EmpresaPcb_bol"
        Public Const NumPcb_bol As String = "NumPcb_bol"
        Public Const Origem_bol As String = "Origem_bol"
        Public Const Agencia_bol As String = "Agencia_bol"
        Public Const Convenio_bol As String = "Convenio_bol"
        Public Const TipoInsc_bol As String = "TipoInsc_bol"
        Public Const CGC_bol As String = "CGC_bol"
        Public Const RegistroOnLine_Bol As String = "RegistroOnLine_Bol"
        Public Const OrigemBoleto_bol As String = "OrigemBoleto_bol"
        Public Const Ididc_bol As String = "Ididc_bol"
        Public Const BoletoBase64_bol As String = "BoletoBase64_bol"
        Public Const IdUnicoIntermediario_bol As String = "IdUnicoIntermediario_bol"
        Public Const CodigoDeBarras_Bol As String = "CodigoDeBarras_Bol"
        ''' <summary>
        ''' The final constant, mirroring the last BoletoColumnNames property and the last
        ''' Parameters entry.
        ''' </summary>
        Public Const IdUnicoCancelamento_bol As String = "IdUnicoCancelamento_bol"
    End Class

#End Region

End Class
