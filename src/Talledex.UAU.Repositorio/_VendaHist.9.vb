' Supplies two fixed lookup sets for sale-history fields whose names end in "_vhist": typed
' command parameters and plain column names. The nested Parameters class has one shared read-only
' property per field. Each one calls UAUADODBUtil.CriaADODBAParameter to build an ADODB parameter
' named "@" plus the field, with the field's type and size. The nested VendaHistColumnNames class
' is marked for COM and returns the bare field names as strings through instance properties.
' Neither class holds state, so its properties can be read in any order and any number of times; a
' field's parameter name and its column name differ only by the leading "@".
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

    Partial Public Class Parameters


        ''' <summary>
        ''' Being Shared, these properties are read as Parameters.CapProvisaoCurto_vhist without an
        ''' instance. Every read runs the getter again and nothing is cached here, so a value set on
        ''' one returned parameter is not carried into the next read.
        ''' </summary>
        Public Shared ReadOnly Property CapProvisaoCurto_vhist As UAUADODB.Parameter
            Get
                ' The "@" prefix and the exact spelling are what a command uses to bind this
                ' parameter by name, so changing either breaks that binding. 30 is the declared
                ' VarChar size: a 31-character account text is longer than it.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurto_vhist", SqlDbType.VarChar, 30)


                ' The parameter goes back exactly as the factory built it; this getter assigns no
                ' value, so any value must be set by the caller.
                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is the same call as the short-term one above with only the name changed. If a
        ''' copied property keeps the old name, two properties produce the same "@" name and bind to
        ''' the same placeholder.
        ''' </summary>
        Public Shared ReadOnly Property CapProvisaoLongo_vhist As UAUADODB.Parameter
            Get
                ' This is the second of the four VarChar 30 provision texts; the others are
                ' CapProvisaoCurto_vhist and the two Baixa variants further down.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongo_vhist", SqlDbType.VarChar, 30)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is the first date parameter; every DateTime property in this class follows the same
        ''' pattern.
        ''' </summary>
        Public Shared ReadOnly Property DataIniContrato_vhist As UAUADODB.Parameter
            Get
                ' Size 0 is passed where text fields pass their length. Date and integer SQL types
                ' have a fixed width, so there is no length to give, and every DateTime, Bit,
                ' TinyInt, SmallInt and Int call here passes 0.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataIniContrato_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataFimContrato_vhist As UAUADODB.Parameter
            Get
                ' This date is declared the same way as DataIniContrato_vhist. Nothing here links
                ' the two, so any rule about the start date not coming after the end date must be
                ' enforced elsewhere.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFimContrato_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is one of three TinyInt parameters, together with Atividade_vhist and
        ''' JurosAnual_vhist.
        ''' </summary>
        Public Shared ReadOnly Property TipoFianca_vhist As UAUADODB.Parameter
            Get
                ' TinyInt holds whole numbers from 0 to 255, so a code of 256 or a negative code
                ' cannot be carried by this parameter's type.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFianca_vhist", SqlDbType.TinyInt, 0)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' Txt1, Txt2 and Txt3 are declared alike with VarChar 150 each. Each carries at most 150
        ''' characters on its own, so a 200-character text would not fit in any single one of them.
        ''' </summary>
        Public Shared ReadOnly Property Txt1Fianca_vhist As UAUADODB.Parameter
            Get
                ' This is the same 150-character size used for the insurer name below, making four
                ' VarChar 150 fields in this class.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Txt1Fianca_vhist", SqlDbType.VarChar, 150)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Txt2Fianca_vhist As UAUADODB.Parameter
            Get
                ' This differs from Txt1Fianca_vhist only in the name string; its type and size
                ' match.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Txt2Fianca_vhist", SqlDbType.VarChar, 150)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Txt3Fianca_vhist As UAUADODB.Parameter
            Get
                ' This is the third text of the group, with the same 150-character limit.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Txt3Fianca_vhist", SqlDbType.VarChar, 150)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataFianca_vhist As UAUADODB.Parameter
            Get
                ' This DateTime is built like the other dates, with size 0.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFianca_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is the first money-like field. It leaves SqlDbType and uses an ADO type from
        ''' UAUADODB instead.
        ''' </summary>
        Public Shared ReadOnly Property ValFianca_vhist As UAUADODB.Parameter
            Get
                ' This call passes UAUADODB.DataTypeEnum.adDouble followed by 18 and the Short
                ' literal 6S, four arguments instead of three. It therefore uses a different
                ' argument list of CriaADODBAParameter than the text and date fields do. The 18/6S
                ' pair repeats on every adDouble field except Validador_vhist.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValFianca_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NomeSegIncendio_vhist As UAUADODB.Parameter
            Get
                ' This is a VarChar 150 text, the same width as the three Txt fields.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NomeSegIncendio_vhist", SqlDbType.VarChar, 150)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ApoliceSegIncendio_vhist As UAUADODB.Parameter
            Get
                ' VarChar 50 is the only 50-character size here, narrower than the 150 used for
                ' the name above. A 51-character policy number exceeds it.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ApoliceSegIncendio_vhist", SqlDbType.VarChar, 50)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValSegIncendio_vhist As UAUADODB.Parameter
            Get
                ' This money-like field repeats ValFianca_vhist's adDouble, 18, 6S arguments
                ' exactly.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValSegIncendio_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataVencSegIncendio_vhist As UAUADODB.Parameter
            Get
                ' This is a DateTime with size 0, like the contract dates.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVencSegIncendio_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoImposto_vhist As UAUADODB.Parameter
            Get
                ' This is another adDouble field with 18 and 6S. Changing the pair here alone
                ' would make it disagree with the other money fields.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataAprovacao_vhist As UAUADODB.Parameter
            Get
                ' This DateTime sits beside UsrAprovacao_vhist. Nothing in this code requires the
                ' two to be set together.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAprovacao_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprovacao_vhist As UAUADODB.Parameter
            Get
                ' VarChar 8 is the narrowest text size in this class, so a 9-character user code
                ' is longer than the declared size.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAprovacao_vhist", SqlDbType.VarChar, 8)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_vhist As UAUADODB.Parameter
            Get
                ' VarChar 500 is the widest text size here. HistLanc_vhist, HistLancRec_vhist,
                ' HistLancJurosCorrecao_vhist and HistLancBaixaProvisao_vhist all share it.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_vhist", SqlDbType.VarChar, 500)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRec_vhist As UAUADODB.Parameter
            Get
                ' This is the second of the four 500-character history texts.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancRec_vhist", SqlDbType.VarChar, 500)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property HistLancJurosCorrecao_vhist As UAUADODB.Parameter
            Get
                ' This is the third 500-character history text. Its name is the longest of the
                ' group, but its size is the same.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancJurosCorrecao_vhist", SqlDbType.VarChar, 500)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is the first Bit parameter. Each flag below is built the same way, with size 0.
        ''' </summary>
        Public Shared ReadOnly Property ZerarCorrecaoNegativa_vhist As UAUADODB.Parameter
            Get
                ' A SQL bit stores 1 or 0, so a VB Boolean True travels as 1 and False as 0.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ZerarCorrecaoNegativa_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property JuroAtrasoMensal_vhist As UAUADODB.Parameter
            Get
                ' This is another Bit flag, unrelated in this code to the numeric Juros fields.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@JuroAtrasoMensal_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoCrescente_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag built exactly like ZerarCorrecaoNegativa_vhist.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CorrecaoCrescente_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property SPEDPisCofins_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag. Its name keeps the upper-case SPED prefix, and that exact
                ' text is the "@" name a command must use.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtrasoPerson_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag declared like the others in this run of five.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtrasoPerson_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ContratoCEF_vhist As UAUADODB.Parameter
            Get
                ' VarChar 20 is used only here, so a 21-character contract number exceeds it.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContratoCEF_vhist", SqlDbType.VarChar, 20)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Atividade_vhist As UAUADODB.Parameter
            Get
                ' TinyInt again limits the value to the range 0 to 255.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Atividade_vhist", SqlDbType.TinyInt, 0)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This starts four provision amounts, two for Baixa and two for Cessao. All four use the
        ''' same adDouble, 18, 6S arguments.
        ''' </summary>
        Public Shared ReadOnly Property ValProvisaoCurtoBaixa_vhist As UAUADODB.Parameter
            Get
                ' This is built the same way as ValFianca_vhist. Only the name string separates it
                ' from the other three provision amounts.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurtoBaixa_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoLongoBaixa_vhist As UAUADODB.Parameter
            Get
                ' This is the long-term counterpart of the Baixa amount above.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongoBaixa_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoCurtoCessao_vhist As UAUADODB.Parameter
            Get
                ' This Cessao amount is declared like the Baixa amounts.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurtoCessao_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoLongoCessao_vhist As UAUADODB.Parameter
            Get
                ' This is the last of the four provision amounts.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongoCessao_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoCurtoBaixa_vhist As UAUADODB.Parameter
            Get
                ' VarChar 30 here matches CapProvisaoCurto_vhist, so the Baixa account texts have
                ' the same length limit as the base ones.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurtoBaixa_vhist", SqlDbType.VarChar, 30)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoLongoBaixa_vhist As UAUADODB.Parameter
            Get
                ' This is the fourth VarChar 30 field in this class.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongoBaixa_vhist", SqlDbType.VarChar, 30)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property HistLancBaixaProvisao_vhist As UAUADODB.Parameter
            Get
                ' VarChar 500 is the last of the four history texts of this width.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancBaixaProvisao_vhist", SqlDbType.VarChar, 500)


                Return param
            End Get
        End Property

        ''' <summary>
        ''' This is the only adDouble parameter here that does not use 18 and 6S.
        ''' </summary>
        Public Shared ReadOnly Property Validador_vhist As UAUADODB.Parameter
            Get
                ' This call passes 22 and 14S. It should not be copied as a template for the money
                ' fields, and they should not be copied for it, because the pairs differ.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Validador_vhist", UAUADODB.DataTypeEnum.adDouble, 22, 14S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property JurosAnual_vhist As UAUADODB.Parameter
            Get
                ' This is a TinyInt, so any value it carries lies between 0 and 255.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@JurosAnual_vhist", SqlDbType.TinyInt, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesJuros_vhist As UAUADODB.Parameter
            Get
                ' SmallInt holds whole numbers from -32768 to 32767. This is one of two SmallInt
                ' fields, with NumRet_vhist.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PeriodoMesJuros_vhist", SqlDbType.SmallInt, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValPrestServico_vhist As UAUADODB.Parameter
            Get
                ' This money-like field uses the common 18, 6S pair.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPrestServico_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property AnteciparCorrecaoProxPer_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag. A Boolean converts to 1 or 0 as for the other flags.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AnteciparCorrecaoProxPer_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoReneg_vhist As UAUADODB.Parameter
            Get
                ' This starts three renegotiation amounts, all adDouble with 18 and 6S.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoReneg_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValAcrescimoReneg_vhist As UAUADODB.Parameter
            Get
                ' This has the same arguments as ValDescontoReneg_vhist.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValAcrescimoReneg_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValRenegociado_vhist As UAUADODB.Parameter
            Get
                ' This is the last renegotiation amount. Nothing here derives it from the discount
                ' or the increase above.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRenegociado_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property PendenteValidarAlcada_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag built like the rest.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PendenteValidarAlcada_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property RET_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag whose name is in upper case. The "@RET_vhist" spelling must
                ' match exactly wherever the command refers to it.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RET_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumRet_vhist As UAUADODB.Parameter
            Get
                ' This SmallInt limits the number to 32767, so 40000 does not fit this type.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRet_vhist", SqlDbType.SmallInt, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumCsf_vhist As UAUADODB.Parameter
            Get
                ' Int is the only 32-bit integer in this class, covering -2,147,483,648 to
                ' 2,147,483,647.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCsf_vhist", SqlDbType.Int, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property UtilizarDescUltimaParc_vhist As UAUADODB.Parameter
            Get
                ' This is a Bit flag and the last flag of the Parameters class.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarDescUltimaParc_vhist", SqlDbType.Bit, 0)


                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataAssinaturaCessao_vhist As UAUADODB.Parameter
            Get
                ' This is the last parameter. It is a DateTime built like every other date here.
                Dim param As UAUADODB.Parameter = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAssinaturaCessao_vhist", SqlDbType.DateTime, 0)


                Return param
            End Get
        End Property

    End Class


    <ComClass()> _
    Partial Public Class VendaHistColumnNames

        ''' <summary>
        ''' The ComClass attribute exposes VendaHistColumnNames to COM clients, which create objects
        ''' through a public parameterless constructor. That is why this Sub New exists. It is also
        ''' why the names below are instance properties and not Shared ones, since COM does not
        ''' expose Shared members.
        ''' </summary>
        Public Sub New()
            ' Only the base constructor runs, because the class has no fields to initialise.
            MyBase.New()
        End Sub

        Public ReadOnly Property Empresa_vhist As String
            Get
                ' Every getter in this class returns its own property name as a literal string. If
                ' a property is renamed without its string, or the string without the property,
                ' the two no longer agree.
                Return "Empresa_vhist"
            End Get
        End Property

        Public ReadOnly Property Obra_vhist As String
            Get
                Return "Obra_vhist"
            End Get
        End Property

        Public ReadOnly Property NumVend_vhist As String
            Get
                ' This is a bare name with no "@". It is meant for column lookups, not for binding
                ' command parameters.
                Return "NumVend_vhist"
            End Get
        End Property

        Public ReadOnly Property Num_vhist As String
            Get
                Return "Num_vhist"
            End Get
        End Property

        Public ReadOnly Property UsrCad_vhist As String
            Get
                Return "UsrCad_vhist"
            End Get
        End Property

        Public ReadOnly Property DataCad_vhist As String
            Get
                Return "DataCad_vhist"
            End Get
        End Property

        Public ReadOnly Property TipoMnt_vhist As String
            Get
                ' The string returns the column name only. It says nothing about the type, which
                ' exists only in the Parameters definitions.
                Return "TipoMnt_vhist"
            End Get
        End Property

        Public ReadOnly Property NumNovaVend_vhist As String
            Get
                Return "NumNovaVend_vhist"
            End Get
        End Property

        Public ReadOnly Property Juros_vhist As String
            Get
                Return "Juros_vhist"
            End Get
        End Property

        Public ReadOnly Property Multa_vhist As String
            Get
                Return "Multa_vhist"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vhist As String
            Get
                Return "CarenciaAtraso_vhist"
            End Get
        End Property

        Public ReadOnly Property RetroagirIdx_vhist As String
            Get
                Return "RetroagirIdx_vhist"
            End Get
        End Property

        Public ReadOnly Property DataBaseResiduo_vhist As String
            Get
                Return "DataBaseResiduo_vhist"
            End Get
        End Property

        Public ReadOnly Property JurContrato_vhist As String
            Get
                Return "JurContrato_vhist"
            End Get
        End Property

        Public ReadOnly Property GerarResiduo_vhist As String
            Get
                Return "GerarResiduo_vhist"
            End Get
        End Property

        ''' <summary>
        ''' Each read returns the same literal text. Holding the object or creating a new one makes
        ''' no difference to the result.
        ''' </summary>
        Public ReadOnly Property ReajusteAnual_vhist As String
            Get
                Return "ReajusteAnual_vhist"
            End Get
        End Property

        Public ReadOnly Property CorrecaoProRata_vhist As String
            Get
                Return "CorrecaoProRata_vhist"
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtr_vhist As String
            Get
                Return "CorrecaoAtr_vhist"
            End Get
        End Property

        Public ReadOnly Property AniversarioContr_vhist As String
            Get
                Return "AniversarioContr_vhist"
            End Get
        End Property

        Public ReadOnly Property PlanoIndexador_vhist As String
            Get
                Return "PlanoIndexador_vhist"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vhist As String
            Get
                Return "CarenciaAtrasoCorrecao_vhist"
            End Get
        End Property

        Public ReadOnly Property AntecipaCorrecao_vhist As String
            Get
                Return "AntecipaCorrecao_vhist"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosRecPosChave_vhist As String
            Get
                Return "CobrarJurosRecPosChave_vhist"
            End Get
        End Property

        Public ReadOnly Property DataMnt_vhist As String
            Get
                Return "DataMnt_vhist"
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_vhist As String
            Get
                Return "ObraFiscal_vhist"
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_vhist As String
            Get
                Return "MultaFracionada_vhist"
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_vhist As String
            Get
                Return "AntecipaJurosLinear_vhist"
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_vhist As String
            Get
                Return "PeriodoMesReajuste_vhist"
            End Get
        End Property

        Public ReadOnly Property Contrato_vhist As String
            Get
                Return "Contrato_vhist"
            End Get
        End Property

        Public ReadOnly Property Vendedor_vhist As String
            Get
                Return "Vendedor_vhist"
            End Get
        End Property

        Public ReadOnly Property Cliente_vhist As String
            Get
                Return "Cliente_vhist"
            End Get
        End Property

        ''' <summary>
        ''' This is a column name string. The Parameters class in this file defines no typed
        ''' parameter for it.
        ''' </summary>
        Public ReadOnly Property ValorTot_vhist As String
            Get
                Return "ValorTot_vhist"
            End Get
        End Property

        Public ReadOnly Property ValDesconto_vhist As String
            Get
                Return "ValDesconto_vhist"
            End Get
        End Property

        Public ReadOnly Property UsrCadVen_vhist As String
            Get
                Return "UsrCadVen_vhist"
            End Get
        End Property

        Public ReadOnly Property UsrStatus_vhist As String
            Get
                Return "UsrStatus_vhist"
            End Get
        End Property

        Public ReadOnly Property IntExt_vhist As String
            Get
                Return "IntExt_vhist"
            End Get
        End Property

        Public ReadOnly Property DataVen_vhist As String
            Get
                Return "DataVen_vhist"
            End Get
        End Property

        Public ReadOnly Property StatusVen_vhist As String
            Get
                Return "StatusVen_vhist"
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_vhist As String
            Get
                Return "ValAcrescimo_vhist"
            End Get
        End Property

        Public ReadOnly Property Adiantamento_vhist As String
            Get
                Return "Adiantamento_vhist"
            End Get
        End Property

        Public ReadOnly Property StatusEscritura_vhist As String
            Get
                Return "StatusEscritura_vhist"
            End Get
        End Property

        Public ReadOnly Property StatusCobranca_vhist As String
            Get
                Return "StatusCobranca_vhist"
            End Get
        End Property

        Public ReadOnly Property ValCorretagem_vhist As String
            Get
                Return "ValCorretagem_vhist"
            End Get
        End Property

        Public ReadOnly Property ValLiberarCorretor_vhist As String
            Get
                Return "ValLiberarCorretor_vhist"
            End Get
        End Property

        Public ReadOnly Property Anexos_vhist As String
            Get
                Return "Anexos_vhist"
            End Get
        End Property

        Public ReadOnly Property DataCessao_vhist As String
            Get
                Return "DataCessao_vhist"
            End Get
        End Property

        Public ReadOnly Property DataCancel_vhist As String
            Get
                Return "DataCancel_vhist"
            End Get
        End Property

        Public ReadOnly Property CodDvg_vhist As String
            Get
                Return "CodDvg_vhist"
            End Get
        End Property

        Public ReadOnly Property NumFin_vhist As String
            Get
                Return "NumFin_vhist"
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaBol_vhist As String
            Get
                Return "CobrarTaxaBol_vhist"
            End Get
        End Property

        Public ReadOnly Property DataCadVen_vhist As String
            Get
                Return "DataCadVen_vhist"
            End Get
        End Property

        Public ReadOnly Property AlmoxCentral_vhist As String
            Get
                Return "AlmoxCentral_vhist"
            End Get
        End Property

        Public ReadOnly Property TipoVenda_vhist As String
            Get
                Return "TipoVenda_vhist"
            End Get
        End Property

        Public ReadOnly Property DiaRepasse_vhist As String
            Get
                Return "DiaRepasse_vhist"
            End Get
        End Property

        ''' <summary>
        ''' The text for this column stays fixed even though no parameter with this name is defined
        ''' above.
        ''' </summary>
        Public ReadOnly Property ValProvisaoCurto_vhist As String
            Get
                Return "ValProvisaoCurto_vhist"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_vhist As String
            Get
                Return "ValProvisaoLongo_vhist"
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurto_vhist As String
            Get
                ' This matches Parameters.CapProvisaoCurto_vhist without the prefix:
                ' "@CapProvisaoCurto_vhist" becomes "CapProvisaoCurto_vhist".
                Return "CapProvisaoCurto_vhist"
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongo_vhist As String
            Get
                Return "CapProvisaoLongo_vhist"
            End Get
        End Property

        Public ReadOnly Property DataIniContrato_vhist As String
            Get
                Return "DataIniContrato_vhist"
            End Get
        End Property

        Public ReadOnly Property DataFimContrato_vhist As String
            Get
                Return "DataFimContrato_vhist"
            End Get
        End Property

        Public ReadOnly Property TipoFianca_vhist As String
            Get
                Return "TipoFianca_vhist"
            End Get
        End Property

        Public ReadOnly Property Txt1Fianca_vhist As String
            Get
                Return "Txt1Fianca_vhist"
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_vhist As String
            Get
                Return "Txt2Fianca_vhist"
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_vhist As String
            Get
                Return "Txt3Fianca_vhist"
            End Get
        End Property

        Public ReadOnly Property DataFianca_vhist As String
            Get
                Return "DataFianca_vhist"
            End Get
        End Property

        Public ReadOnly Property ValFianca_vhist As String
            Get
                ' This pairs with the adDouble parameter of the same name. Its 18/6S arguments are
                ' not reflected in this string.
                Return "ValFianca_vhist"
            End Get
        End Property

        Public ReadOnly Property NomeSegIncendio_vhist As String
            Get
                Return "NomeSegIncendio_vhist"
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_vhist As String
            Get
                Return "ApoliceSegIncendio_vhist"
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_vhist As String
            Get
                Return "ValSegIncendio_vhist"
            End Get
        End Property

        Public ReadOnly Property DataVencSegIncendio_vhist As String
            Get
                Return "DataVencSegIncendio_vhist"
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_vhist As String
            Get
                Return "ValDescontoImposto_vhist"
            End Get
        End Property

        Public ReadOnly Property DataAprovacao_vhist As String
            Get
                Return "DataAprovacao_vhist"
            End Get
        End Property

        Public ReadOnly Property UsrAprovacao_vhist As String
            Get
                ' This pairs with the VarChar 8 parameter. The string carries no length, so length
                ' checks rely on the parameter side.
                Return "UsrAprovacao_vhist"
            End Get
        End Property

        Public ReadOnly Property HistLanc_vhist As String
            Get
                Return "HistLanc_vhist"
            End Get
        End Property

        Public ReadOnly Property HistLancRec_vhist As String
            Get
                Return "HistLancRec_vhist"
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_vhist As String
            Get
                Return "HistLancJurosCorrecao_vhist"
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_vhist As String
            Get
                Return "ZerarCorrecaoNegativa_vhist"
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_vhist As String
            Get
                Return "JuroAtrasoMensal_vhist"
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_vhist As String
            Get
                Return "CorrecaoCrescente_vhist"
            End Get
        End Property

        ''' <summary>
        ''' The upper-case SPED prefix is kept exactly as in the parameter name.
        ''' </summary>
        Public ReadOnly Property SPEDPisCofins_vhist As String
            Get
                Return "SPEDPisCofins_vhist"
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_vhist As String
            Get
                Return "CorrecaoAtrasoPerson_vhist"
            End Get
        End Property

        Public ReadOnly Property ContratoCEF_vhist As String
            Get
                Return "ContratoCEF_vhist"
            End Get
        End Property

        Public ReadOnly Property Atividade_vhist As String
            Get
                Return "Atividade_vhist"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoBaixa_vhist As String
            Get
                Return "ValProvisaoCurtoBaixa_vhist"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoBaixa_vhist As String
            Get
                Return "ValProvisaoLongoBaixa_vhist"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoCessao_vhist As String
            Get
                Return "ValProvisaoCurtoCessao_vhist"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoCessao_vhist As String
            Get
                Return "ValProvisaoLongoCessao_vhist"
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurtoBaixa_vhist As String
            Get
                Return "CapProvisaoCurtoBaixa_vhist"
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongoBaixa_vhist As String
            Get
                Return "CapProvisaoLongoBaixa_vhist"
            End Get
        End Property

        Public ReadOnly Property HistLancBaixaProvisao_vhist As String
            Get
                Return "HistLancBaixaProvisao_vhist"
            End Get
        End Property

        Public ReadOnly Property Validador_vhist As String
            Get
                ' This pairs with the only parameter declared with 22 and 14S.
                Return "Validador_vhist"
            End Get
        End Property

        Public ReadOnly Property JurosAnual_vhist As String
            Get
                Return "JurosAnual_vhist"
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_vhist As String
            Get
                Return "PeriodoMesJuros_vhist"
            End Get
        End Property

        Public ReadOnly Property ValPrestServico_vhist As String
            Get
                Return "ValPrestServico_vhist"
            End Get
        End Property

        Public ReadOnly Property AnteciparCorrecaoProxPer_vhist As String
            Get
                Return "AnteciparCorrecaoProxPer_vhist"
            End Get
        End Property

        Public ReadOnly Property ValDescontoReneg_vhist As String
            Get
                Return "ValDescontoReneg_vhist"
            End Get
        End Property

        Public ReadOnly Property ValAcrescimoReneg_vhist As String
            Get
                Return "ValAcrescimoReneg_vhist"
            End Get
        End Property

        Public ReadOnly Property ValRenegociado_vhist As String
            Get
                Return "ValRenegociado_vhist"
            End Get
        End Property

        Public ReadOnly Property PendenteValidarAlcada_vhist As String
            Get
                Return "PendenteValidarAlcada_vhist"
            End Get
        End Property

        Public ReadOnly Property RET_vhist As String
            Get
                ' This must stay spelled exactly "RET_vhist", matching "@RET_vhist" above except
                ' for the prefix.
                Return "RET_vhist"
            End Get
        End Property

        Public ReadOnly Property NumRet_vhist As String
            Get
                Return "NumRet_vhist"
            End Get
        End Property

        Public ReadOnly Property NumCsf_vhist As String
            Get
                ' This is the column name for the single Int parameter.
                Return "NumCsf_vhist"
            End Get
        End Property

        Public ReadOnly Property UtilizarDescUltimaParc_vhist As String
            Get
                Return "UtilizarDescUltimaParc_vhist"
            End Get
        End Property

        Public ReadOnly Property DataAssinaturaCessao_vhist As String
            Get
                ' This is the last name in the class, matching the last parameter,
                ' DataAssinaturaCessao_vhist.
                Return "DataAssinaturaCessao_vhist"
            End Get
        End Property

    End Class

End Class
