' Supplies two lookups for each of a set of database columns: a ready-built ADO parameter and the
' plain column name. Parameters has one shared read-only property per column. Each property calls
' the UAUADODBUtil factory with an "@"-prefixed name, a type and a size, and returns the result
' straight back. BoletoConfirmadoColumnNames returns each column name as a literal string through
' a COM-visible interface, whose DispIds fix how late-bound clients find each member. Neither
' nested class keeps any state, so members can be read in any order, and this part of the partial
' outer class adds no members to the outer class itself.
Partial Public MustInherit Class _BoletoConfirmado
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters

        ''' <summary>
        ''' Every property in Parameters calls CriaADODBAParameter each time it is read. Nothing is
        ''' cached in this class, so two reads of the same property make two factory calls. The name
        ''' passed is the column name with an "@" prefix, keeping the column's exact spelling and
        ''' casing.
        ''' </summary>
        Public Shared ReadOnly Property Banco_Bol() As UAUADODB.Parameter
            Get
                ' Starting from Nothing and assigning on the next line adds no logic of its own.
                ' No check follows, so whatever the factory returns reaches the caller unchanged,
                ' Nothing included. The same three-step body repeats in every property below, and
                ' only the name, type and size arguments differ.
                Dim result As UAUADODB.Parameter = Nothing
                ' Size 0 is passed for SmallInt, Int, BigInt, TinyInt, Bit and DateTime because
                ' these types fix their own storage width. Only the character types below pass a
                ' real length. SmallInt holds -32768 to 32767, so a bank code of 40000 would not
                ' fit here.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_Bol", System.Data.SqlDbType.SmallInt, 0)
                ' Callers that fill in a value should keep this returned reference in a local and
                ' add it to their command from there. Reading Banco_Bol a second time makes
                ' another factory call, and nothing in this getter promises that the same object,
                ' with its value already set, comes back.
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Unlike the SmallInt codes, this uses Int, which reaches 2,147,483,647. Keep it Int and
        ''' don't narrow it to match Banco_Bol.
        ''' </summary>
        Public Shared ReadOnly Property Num_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' Int pairs with a .NET Integer. A Long such as 3,000,000,000 is above
                ' Int32.MaxValue and cannot be carried, so convert it and check its range before
                ' assigning it to this parameter.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Bol", System.Data.SqlDbType.Int, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' The name suggests a number, but the type below is VarChar, so the value is text.
        ''' "000123" keeps its leading zeros, and values sort as strings, which puts "10" before
        ''' "9".
        ''' </summary>
        Public Shared ReadOnly Property NumDoc_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' For VarChar the third argument is the maximum character count, here 18. If the
                ' column is widened, widen this number with it, or longer values will not travel
                ' in full.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDoc_Bol", System.Data.SqlDbType.VarChar, 18)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Three characters is the declared maximum handed to the factory. This getter never sees
        ''' the value that is later assigned, so trimming or validating a longer value is the
        ''' caller's job before it reaches this parameter.
        ''' </summary>
        Public Shared ReadOnly Property Aceite_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' VarChar is a non-Unicode type. Text is carried in the database code page, so
                ' characters outside that code page are not preserved. The NVarChar parameter
                ' further down is the only Unicode one in this class.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Aceite_Bol", System.Data.SqlDbType.VarChar, 3)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Especie_Bol, Carteira_Bol and CampoLivre_Bol all declare VarChar 50. A shared size is
        ''' not a shared setting: each getter passes its own 50, so changing one of them leaves the
        ''' other two as they are.
        ''' </summary>
        Public Shared ReadOnly Property Especie_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Especie_Bol", System.Data.SqlDbType.VarChar, 50)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property Carteira_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Carteira_Bol", System.Data.SqlDbType.VarChar, 50)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' EspecieDoc_Bol and UsoBanco_Bol both declare 15 characters. Only Aceite_Bol (3),
        ''' Agencia_bol (10) and CGC_bol (14) have smaller VarChar sizes in this class.
        ''' </summary>
        Public Shared ReadOnly Property EspecieDoc_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EspecieDoc_Bol", System.Data.SqlDbType.VarChar, 15)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' AgCodCed_Bol and NossoNum_Bol share the VarChar size 27, but each getter declares it
        ''' separately. Widening one of them leaves the other at 27.
        ''' </summary>
        Public Shared ReadOnly Property AgCodCed_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AgCodCed_Bol", System.Data.SqlDbType.VarChar, 27)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property NossoNum_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NossoNum_Bol", System.Data.SqlDbType.VarChar, 27)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' All eight amount parameters use adDouble with the same 18 and 6, from ValDesconto_Bol
        ''' here to ValDiaAtraso_Bol and ValMultaAtraso_Bol further down. Assign them a .NET Double.
        ''' A Decimal must be converted first, and that conversion can lose digits, because 0.1 as a
        ''' Decimal becomes the nearest Double rather than exactly 0.1.
        ''' </summary>
        Public Shared ReadOnly Property ValDesconto_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' The monetary and rate values use a four-argument overload that takes ADO's own
                ' DataTypeEnum instead of SqlDbType. The 18 and 6 are passed through to the
                ' factory unchanged.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesconto_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property ValDeducao_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' adDouble is binary floating point, so amounts are approximate. For example, 0.1
                ' has no exact double form, and adding ten of them does not give exactly 1. Round
                ' before comparing totals.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDeducao_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Another example of the approximation: 0.1 + 0.2 computed as Doubles prints as
        ''' 0.30000000000000004. An equality test against 0.3 therefore fails, even though each
        ''' amount looks exact on screen.
        ''' </summary>
        Public Shared ReadOnly Property ValMoraMulta_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValMoraMulta_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property ValAcrescimo_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Compare stored and computed amounts after rounding to cents, or with a small tolerance.
        ''' Math.Round(0.30000000000000004, 2) gives 0.3, which then matches any other value rounded
        ''' the same way.
        ''' </summary>
        Public Shared ReadOnly Property ValCobrado_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCobrado_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property ValDoc_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDoc_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' SQL Server datetime also rounds the time to steps of .000, .003 or .007 seconds. A value
        ''' sent with .001 seconds reads back with .000, so an exact equality check against the
        ''' original .NET Date can fail after a round trip.
        ''' </summary>
        Public Shared ReadOnly Property DataCorrecao_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' DateTime maps to SQL Server datetime, whose range starts far above
                ' DateTime.MinValue. An unset .NET Date cannot be sent as is; send null instead.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCorrecao_Bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property UsoBanco_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsoBanco_Bol", System.Data.SqlDbType.VarChar, 15)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Int, like Num_Bol. Empresa_Bol just below is SmallInt, so an Integer that fits here,
        ''' such as 40,000, would not fit there. Check the range before copying a value from one to
        ''' the other.
        ''' </summary>
        Public Shared ReadOnly Property ClienteVen_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ClienteVen_Bol", System.Data.SqlDbType.Int, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' SmallInt pairs with a .NET Short. EmpresaPcb_bol further down uses the same type, so a
        ''' value that fits one of them fits the other.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_Bol", System.Data.SqlDbType.SmallInt, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Twenty characters of VarChar. Every separator character counts toward the limit, so
        ''' "12345-6" uses 7 of the 20.
        ''' </summary>
        Public Shared ReadOnly Property ContaBanco_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_Bol", System.Data.SqlDbType.VarChar, 20)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property BoletoParcial_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' Bit carries a single flag. A null value here stays distinct from False at the
                ' database, so callers that mean "no" should send False explicitly.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BoletoParcial_Bol", System.Data.SqlDbType.Bit, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Sixty characters, and every space or dot kept in the value counts against them. Strip or
        ''' keep separators the same way on write and on read, or the same content may not compare
        ''' equal.
        ''' </summary>
        Public Shared ReadOnly Property LinhaDigitavel_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LinhaDigitavel_Bol", System.Data.SqlDbType.VarChar, 60)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' DataEmis_Bol and the other six DateTime parameters carry a date and a time together. A
        ''' caller that means only a day should pass the value with its time at midnight, so that
        ''' two writes for the same day compare equal.
        ''' </summary>
        Public Shared ReadOnly Property DataEmis_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmis_Bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property DataGera_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataGera_Bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Another Int, covering -2,147,483,648 to 2,147,483,647, so the type accepts negative
        ''' numbers as well as positive ones.
        ''' </summary>
        Public Shared ReadOnly Property NumArq_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumArq_Bol", System.Data.SqlDbType.Int, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' 210 characters is one of the larger VarChar limits here. Only the two 840-character
        ''' instruction parameters are wider.
        ''' </summary>
        Public Shared ReadOnly Property LocalPgto_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LocalPgto_Bol", System.Data.SqlDbType.VarChar, 210)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Instrucao_Bol and InstrucaoImp_Bol both declare 840 characters, so text copied from one
        ''' into the other always fits. 840 is well inside the 8,000 limit that a VarChar without
        ''' max allows.
        ''' </summary>
        Public Shared ReadOnly Property Instrucao_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Instrucao_Bol", System.Data.SqlDbType.VarChar, 840)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property CampoLivre_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CampoLivre_Bol", System.Data.SqlDbType.VarChar, 50)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property DataVenc_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenc_Bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Like the other amounts, this per-day value is held as a Double. Multiplying it by a
        ''' count of days carries the approximation into the product: 0.1 times 3 gives
        ''' 0.30000000000000004, so round the product and not just the inputs.
        ''' </summary>
        Public Shared ReadOnly Property ValDiaAtraso_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDiaAtraso_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property ValMultaAtraso_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValMultaAtraso_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property InstrucaoImp_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InstrucaoImp_Bol", System.Data.SqlDbType.VarChar, 840)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' TinyInt pairs with a .NET Byte, whose range is exactly 0 to 255. Holding the status in a
        ''' Byte variable makes an out-of-range value fail in the caller, when it is assigned.
        ''' </summary>
        Public Shared ReadOnly Property StatusBanco_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' TinyInt holds 0 to 255 with no negatives. A status code of 256 or -1 cannot be
                ' carried by this parameter.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusBanco_Bol", System.Data.SqlDbType.TinyInt, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property CedenteRemessa_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' From here on, several names end in a lowercase "_bol". The string is kept
                ' exactly as spelled, and the column-name class below keeps the same casing.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CedenteRemessa_bol", System.Data.SqlDbType.VarChar, 150)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Bit pairs with a .NET Boolean, and True goes to the server as 1 and False as 0.
        ''' </summary>
        Public Shared ReadOnly Property EnviaPorEmail_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviaPorEmail_bol", System.Data.SqlDbType.Bit, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property DataEnvioPorEmail_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEnvioPorEmail_bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property TipoCobranca_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' Also TinyInt, so the same 0 to 255 range applies to the charge-type code.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_bol", System.Data.SqlDbType.TinyInt, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property DataReenvioPorEmail_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataReenvioPorEmail_bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaPcb_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaPcb_bol", System.Data.SqlDbType.SmallInt, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Int, beside the SmallInt EmpresaPcb_bol above. A caller filling both must respect two
        ''' ceilings: 32,767 for that one and 2,147,483,647 for this one.
        ''' </summary>
        Public Shared ReadOnly Property NumPcb_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPcb_bol", System.Data.SqlDbType.Int, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Origem_bol is Int, while OrigemBoleto_bol below is TinyInt. The names are close, but a
        ''' value such as 300 fits only this one.
        ''' </summary>
        Public Shared ReadOnly Property Origem_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Origem_bol", System.Data.SqlDbType.Int, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property Agencia_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Agencia_bol", System.Data.SqlDbType.VarChar, 10)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Thirty characters of text. Unlike the Int and BigInt identifiers in this class, a value
        ''' here keeps its leading zeros and is compared as a string.
        ''' </summary>
        Public Shared ReadOnly Property Convenio_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Convenio_bol", System.Data.SqlDbType.VarChar, 30)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property TipoInsc_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' TinyInt again: the inscription-type code must stay within 0 to 255.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoInsc_bol", System.Data.SqlDbType.TinyInt, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Fourteen characters as text, so a 14-digit value keeps any leading zeros. The same
        ''' digits written with punctuation between them would pass 14 characters and no longer fit.
        ''' </summary>
        Public Shared ReadOnly Property CGC_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CGC_bol", System.Data.SqlDbType.VarChar, 14)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' The suffix here is "_Bol" with a capital B, unlike the "_bol" names around it. The
        ''' string below keeps that exact spelling, and so does the column-name class.
        ''' </summary>
        Public Shared ReadOnly Property RegistroOnLine_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RegistroOnLine_Bol", System.Data.SqlDbType.Bit, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' OrigemBoleto_bol is the fourth TinyInt parameter, with the same 0 to 255 range and the
        ''' same Byte pairing as StatusBanco_Bol.
        ''' </summary>
        Public Shared ReadOnly Property OrigemBoleto_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OrigemBoleto_bol", System.Data.SqlDbType.TinyInt, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_bol", System.Data.SqlDbType.DateTime, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property Ididc_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' BigInt pairs with a .NET Long and reaches 9,223,372,036,854,775,807. Passing an
                ' Integer only covers up to 2,147,483,647.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ididc_bol", System.Data.SqlDbType.BigInt, 0)
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Base64 turns every 3 bytes into 4 characters, so a 1,000,000-byte file becomes 1,333,336
        ''' characters. The largest input that fits the size below is 805,306,365 bytes: 268,435,455
        ''' groups of 4 characters use 1,073,741,820 of the allowed characters.
        ''' </summary>
        Public Shared ReadOnly Property BoletoBase64_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' 1073741823 is 2^30 - 1, the character limit of nvarchar(max). That figure is its
                ' 2^31 - 1 byte limit divided by 2 bytes per UTF-16 character. The whole Base64
                ' document travels in this one parameter.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BoletoBase64_bol", System.Data.SqlDbType.NVarChar, 1073741823)
                ' NVarChar stores 2 bytes per character. The 1,333,336-character example above
                ' therefore takes 2,666,672 bytes at the server, twice its character count, even
                ' though Base64 uses only ASCII characters.
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property IdUnicoIntermediario_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' Same BigInt rule as Ididc_bol. Keep the value in a Long end to end.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IdUnicoIntermediario_bol", System.Data.SqlDbType.BigInt, 0)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property CodigoDeBarras_Bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' 2147483647 is Int32.MaxValue, or 2^31 - 1, the byte limit of the legacy text
                ' type. Text is non-Unicode, unlike the NVarChar parameter above, so the same
                ' code-page rule as VarChar applies.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoDeBarras_Bol", System.Data.SqlDbType.Text, 2147483647)
                Return result
            End Get
        End Property

        Public Shared ReadOnly Property IdUnicoCancelamento_bol() As UAUADODB.Parameter
            Get
                Dim result As UAUADODB.Parameter = Nothing
                ' BigInt, matching the other unique-id parameter above. Both ids must be handled
                ' as Long.
                result = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IdUnicoCancelamento_bol", System.Data.SqlDbType.BigInt, 0)
                Return result
            End Get
        End Property

    End Class

    ''' <summary>
    ''' This class implements _BoletoConfirmadoColumnNames for COM.
    ''' COM clients bound to it see only the members
    ''' declared on _BoletoConfirmadoColumnNames, and a public property added to the class alone is
    ''' invisible to them.
    ''' </summary>
    Public Class BoletoConfirmadoColumnNames
        Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames

        ''' <summary>
        ''' This nested interface is the contract COM clients bind to. Adding a column means adding
        ''' a member here, a matching property on the class with an Implements clause, and a new
        ''' DispId.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(True)>
        Public Interface _BoletoConfirmadoColumnNames

            ''' <summary>
            ''' The DispIds 1 through 54 are the dispatch ids that late-bound callers resolve
            ''' members by. Changing, swapping or reusing a number sends existing callers to the
            ''' wrong member. Append new members with the next free id, 55, rather than renumbering.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(1)>
            ReadOnly Property SeuNum_Bol() As String

            ''' <summary>
            ''' The DispId order follows this interface, not the order of the Parameters class. Both
            ''' lists must be edited separately when a column is added.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(2)>
            ReadOnly Property Banco_Bol() As String

            ''' <summary>
            ''' Every interface member is a ReadOnly String property, so COM clients can only read
            ''' names. There is no setter to implement or call.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(3)>
            ReadOnly Property Num_Bol() As String

            <System.Runtime.InteropServices.DispId(4)>
            ReadOnly Property NumDoc_Bol() As String

            <System.Runtime.InteropServices.DispId(5)>
            ReadOnly Property Aceite_Bol() As String

            <System.Runtime.InteropServices.DispId(6)>
            ReadOnly Property Especie_Bol() As String

            <System.Runtime.InteropServices.DispId(7)>
            ReadOnly Property Carteira_Bol() As String

            <System.Runtime.InteropServices.DispId(8)>
            ReadOnly Property EspecieDoc_Bol() As String

            <System.Runtime.InteropServices.DispId(9)>
            ReadOnly Property AgCodCed_Bol() As String

            <System.Runtime.InteropServices.DispId(10)>
            ReadOnly Property NossoNum_Bol() As String

            ''' <summary>
            ''' The type here is String even though the matching parameter is adDouble, because
            ''' these members return the column's name and not its value.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(11)>
            ReadOnly Property ValDesconto_Bol() As String

            <System.Runtime.InteropServices.DispId(12)>
            ReadOnly Property ValDeducao_Bol() As String

            <System.Runtime.InteropServices.DispId(13)>
            ReadOnly Property ValMoraMulta_Bol() As String

            <System.Runtime.InteropServices.DispId(14)>
            ReadOnly Property ValAcrescimo_Bol() As String

            <System.Runtime.InteropServices.DispId(15)>
            ReadOnly Property ValCobrado_Bol() As String

            <System.Runtime.InteropServices.DispId(16)>
            ReadOnly Property ValDoc_Bol() As String

            <System.Runtime.InteropServices.DispId(17)>
            ReadOnly Property DataCorrecao_Bol() As String

            <System.Runtime.InteropServices.DispId(18)>
            ReadOnly Property UsoBanco_Bol() As String

            <System.Runtime.InteropServices.DispId(19)>
            ReadOnly Property ClienteVen_Bol() As String

            <System.Runtime.InteropServices.DispId(20)>
            ReadOnly Property Empresa_Bol() As String

            <System.Runtime.InteropServices.DispId(21)>
            ReadOnly Property ContaBanco_Bol() As String

            <System.Runtime.InteropServices.DispId(22)>
            ReadOnly Property BoletoParcial_Bol() As String

            <System.Runtime.InteropServices.DispId(23)>
            ReadOnly Property LinhaDigitavel_Bol() As String

            <System.Runtime.InteropServices.DispId(24)>
            ReadOnly Property DataEmis_Bol() As String

            <System.Runtime.InteropServices.DispId(25)>
            ReadOnly Property DataGera_Bol() As String

            <System.Runtime.InteropServices.DispId(26)>
            ReadOnly Property NumArq_Bol() As String

            <System.Runtime.InteropServices.DispId(27)>
            ReadOnly Property LocalPgto_Bol() As String

            <System.Runtime.InteropServices.DispId(28)>
            ReadOnly Property Instrucao_Bol() As String

            <System.Runtime.InteropServices.DispId(29)>
            ReadOnly Property CampoLivre_Bol() As String

            <System.Runtime.InteropServices.DispId(30)>
            ReadOnly Property DataVenc_Bol() As String

            <System.Runtime.InteropServices.DispId(31)>
            ReadOnly Property ValDiaAtraso_Bol() As String

            <System.Runtime.InteropServices.DispId(32)>
            ReadOnly Property ValMultaAtraso_Bol() As String

            <System.Runtime.InteropServices.DispId(33)>
            ReadOnly Property InstrucaoImp_Bol() As String

            ''' <summary>
            ''' The number is set by the attribute, not by position. Moving this declaration
            ''' elsewhere keeps DispId 34, and only editing the attribute changes which member
            ''' late-bound callers reach.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(34)>
            ReadOnly Property StatusBanco_Bol() As String

            ''' <summary>
            ''' The lowercase "_bol" suffix on this and later members is part of the member name COM
            ''' clients call. Changing its case changes the exposed name.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(35)>
            ReadOnly Property CedenteRemessa_bol() As String

            <System.Runtime.InteropServices.DispId(36)>
            ReadOnly Property EnviaPorEmail_bol() As String

            <System.Runtime.InteropServices.DispId(37)>
            ReadOnly Property DataEnvioPorEmail_bol() As String

            <System.Runtime.InteropServices.DispId(38)>
            ReadOnly Property TipoCobranca_bol() As String

            <System.Runtime.InteropServices.DispId(39)>
            ReadOnly Property DataReenvioPorEmail_bol() As String

            <System.Runtime.InteropServices.DispId(40)>
            ReadOnly Property EmpresaPcb_bol() As String

            <System.Runtime.InteropServices.DispId(41)>
            ReadOnly Property NumPcb_bol() As String

            <System.Runtime.InteropServices.DispId(42)>
            ReadOnly Property Origem_bol() As String

            <System.Runtime.InteropServices.DispId(43)>
            ReadOnly Property Agencia_bol() As String

            <System.Runtime.InteropServices.DispId(44)>
            ReadOnly Property Convenio_bol() As String

            <System.Runtime.InteropServices.DispId(45)>
            ReadOnly Property TipoInsc_bol() As String

            <System.Runtime.InteropServices.DispId(46)>
            ReadOnly Property CGC_bol() As String

            ''' <summary>
            ''' Spelled "_Bol" although it sits among "_bol" members. The interface member, the
            ''' implementing property and the returned string all use this same casing.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(47)>
            ReadOnly Property RegistroOnLine_Bol() As String

            <System.Runtime.InteropServices.DispId(48)>
            ReadOnly Property OrigemBoleto_bol() As String

            <System.Runtime.InteropServices.DispId(49)>
            ReadOnly Property DataAlt_bol() As String

            <System.Runtime.InteropServices.DispId(50)>
            ReadOnly Property Ididc_bol() As String

            <System.Runtime.InteropServices.DispId(51)>
            ReadOnly Property BoletoBase64_bol() As String

            <System.Runtime.InteropServices.DispId(52)>
            ReadOnly Property IdUnicoIntermediario_bol() As String

            <System.Runtime.InteropServices.DispId(53)>
            ReadOnly Property CodigoDeBarras_Bol() As String

            ''' <summary>
            ''' The member name here and the name after Implements on the class property must match
            ''' exactly, or the class does not compile.
            ''' </summary>
            <System.Runtime.InteropServices.DispId(54)>
            ReadOnly Property IdUnicoCancelamento_bol() As String
        End Interface

        ''' <summary>
        ''' COM activation needs a public constructor with no arguments, because a
        ''' COM client cannot pass any. Removing it, or adding parameters without keeping this
        ''' overload, stops COM creation.
        ''' </summary>
        Public Sub New()
            ' The class declares no base type, so this runs only Object's constructor. With no
            ' fields to set up, all instances are interchangeable and return the same strings.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each getter returns a literal equal to the column name, and here also equal to the
        ''' property name. If a property is ever renamed, the returned string must keep the real
        ''' column name, not follow the new property name.
        ''' </summary>
        Public ReadOnly Property SeuNum_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.SeuNum_Bol
            Get
                ' The value is a literal, so repeated reads return equal strings, and the property
                ' never fails or returns Nothing.
                Return "SeuNum_Bol"
            End Get
        End Property

        ''' <summary>
        ''' The Implements clause is what routes the interface member, and so its DispId, to this
        ''' property.
        ''' </summary>
        Public ReadOnly Property Banco_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Banco_Bol
            Get
                ' Unlike the Parameters names, these strings carry no "@" prefix. Parameters
                ' builds "@Banco_Bol" for the command parameter, while this property returns
                ' "Banco_Bol", the name used to find the column.
                Return "Banco_Bol"
            End Get
        End Property

        Public ReadOnly Property Num_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Num_Bol
            Get
                ' This Num_Bol and Parameters.Num_Bol share a name but not a result type. One
                ' returns a String and the other an ADO Parameter, so a caller must qualify which
                ' class it reads.
                Return "Num_Bol"
            End Get
        End Property

        Public ReadOnly Property NumDoc_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.NumDoc_Bol
            Get
                Return "NumDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property Aceite_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Aceite_Bol
            Get
                Return "Aceite_Bol"
            End Get
        End Property

        Public ReadOnly Property Especie_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Especie_Bol
            Get
                Return "Especie_Bol"
            End Get
        End Property

        Public ReadOnly Property Carteira_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Carteira_Bol
            Get
                Return "Carteira_Bol"
            End Get
        End Property

        Public ReadOnly Property EspecieDoc_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.EspecieDoc_Bol
            Get
                Return "EspecieDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property AgCodCed_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.AgCodCed_Bol
            Get
                Return "AgCodCed_Bol"
            End Get
        End Property

        Public ReadOnly Property NossoNum_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.NossoNum_Bol
            Get
                Return "NossoNum_Bol"
            End Get
        End Property

        ''' <summary>
        ''' The strings carry no type or size information. The matching ADO types and lengths live
        ''' only in the Parameters class above.
        ''' </summary>
        Public ReadOnly Property ValDesconto_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValDesconto_Bol
            Get
                Return "ValDesconto_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDeducao_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValDeducao_Bol
            Get
                Return "ValDeducao_Bol"
            End Get
        End Property

        Public ReadOnly Property ValMoraMulta_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValMoraMulta_Bol
            Get
                Return "ValMoraMulta_Bol"
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValAcrescimo_Bol
            Get
                Return "ValAcrescimo_Bol"
            End Get
        End Property

        Public ReadOnly Property ValCobrado_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValCobrado_Bol
            Get
                Return "ValCobrado_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDoc_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValDoc_Bol
            Get
                Return "ValDoc_Bol"
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataCorrecao_Bol
            Get
                ' Only the name comes back, with no format hint. Converting the column's value to
                ' a Date is up to the code that reads it.
                Return "DataCorrecao_Bol"
            End Get
        End Property

        Public ReadOnly Property UsoBanco_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.UsoBanco_Bol
            Get
                Return "UsoBanco_Bol"
            End Get
        End Property

        Public ReadOnly Property ClienteVen_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ClienteVen_Bol
            Get
                Return "ClienteVen_Bol"
            End Get
        End Property

        Public ReadOnly Property Empresa_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Empresa_Bol
            Get
                Return "Empresa_Bol"
            End Get
        End Property

        Public ReadOnly Property ContaBanco_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ContaBanco_Bol
            Get
                Return "ContaBanco_Bol"
            End Get
        End Property

        Public ReadOnly Property BoletoParcial_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.BoletoParcial_Bol
            Get
                ' A reader of the Bit column behind this name can get True, False or a database
                ' null. The name alone does not say which of these were stored.
                Return "BoletoParcial_Bol"
            End Get
        End Property

        Public ReadOnly Property LinhaDigitavel_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.LinhaDigitavel_Bol
            Get
                Return "LinhaDigitavel_Bol"
            End Get
        End Property

        Public ReadOnly Property DataEmis_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataEmis_Bol
            Get
                Return "DataEmis_Bol"
            End Get
        End Property

        Public ReadOnly Property DataGera_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataGera_Bol
            Get
                Return "DataGera_Bol"
            End Get
        End Property

        Public ReadOnly Property NumArq_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.NumArq_Bol
            Get
                Return "NumArq_Bol"
            End Get
        End Property

        Public ReadOnly Property LocalPgto_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.LocalPgto_Bol
            Get
                Return "LocalPgto_Bol"
            End Get
        End Property

        Public ReadOnly Property Instrucao_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Instrucao_Bol
            Get
                Return "Instrucao_Bol"
            End Get
        End Property

        Public ReadOnly Property CampoLivre_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.CampoLivre_Bol
            Get
                Return "CampoLivre_Bol"
            End Get
        End Property

        Public ReadOnly Property DataVenc_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataVenc_Bol
            Get
                Return "DataVenc_Bol"
            End Get
        End Property

        Public ReadOnly Property ValDiaAtraso_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValDiaAtraso_Bol
            Get
                Return "ValDiaAtraso_Bol"
            End Get
        End Property

        Public ReadOnly Property ValMultaAtraso_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.ValMultaAtraso_Bol
            Get
                Return "ValMultaAtraso_Bol"
            End Get
        End Property

        Public ReadOnly Property InstrucaoImp_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.InstrucaoImp_Bol
            Get
                Return "InstrucaoImp_Bol"
            End Get
        End Property

        Public ReadOnly Property StatusBanco_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.StatusBanco_Bol
            Get
                ' This is the last name with a capital "_Bol" before the lowercase "_bol" run
                ' starts at CedenteRemessa_bol. RegistroOnLine_Bol and CodigoDeBarras_Bol later
                ' break that run.
                Return "StatusBanco_Bol"
            End Get
        End Property

        ''' <summary>
        ''' The returned string keeps the lowercase "_bol" exactly as the column is spelled. Don't
        ''' normalize the casing to match the "_Bol" members around it.
        ''' </summary>
        Public ReadOnly Property CedenteRemessa_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.CedenteRemessa_bol
            Get
                Return "CedenteRemessa_bol"
            End Get
        End Property

        Public ReadOnly Property EnviaPorEmail_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.EnviaPorEmail_bol
            Get
                Return "EnviaPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property DataEnvioPorEmail_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataEnvioPorEmail_bol
            Get
                Return "DataEnvioPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.TipoCobranca_bol
            Get
                Return "TipoCobranca_bol"
            End Get
        End Property

        Public ReadOnly Property DataReenvioPorEmail_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataReenvioPorEmail_bol
            Get
                Return "DataReenvioPorEmail_bol"
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.EmpresaPcb_bol
            Get
                Return "EmpresaPcb_bol"
            End Get
        End Property

        Public ReadOnly Property NumPcb_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.NumPcb_bol
            Get
                Return "NumPcb_bol"
            End Get
        End Property

        Public ReadOnly Property Origem_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Origem_bol
            Get
                ' "Origem_bol" and "OrigemBoleto_bol" differ only by "Boleto". A prefix match on
                ' "Origem" finds both, so look column names up by the whole string.
                Return "Origem_bol"
            End Get
        End Property

        Public ReadOnly Property Agencia_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Agencia_bol
            Get
                Return "Agencia_bol"
            End Get
        End Property

        Public ReadOnly Property Convenio_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Convenio_bol
            Get
                Return "Convenio_bol"
            End Get
        End Property

        Public ReadOnly Property TipoInsc_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.TipoInsc_bol
            Get
                Return "TipoInsc_bol"
            End Get
        End Property

        Public ReadOnly Property CGC_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.CGC_bol
            Get
                Return "CGC_bol"
            End Get
        End Property

        Public ReadOnly Property RegistroOnLine_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.RegistroOnLine_Bol
            Get
                Return "RegistroOnLine_Bol"
            End Get
        End Property

        Public ReadOnly Property OrigemBoleto_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.OrigemBoleto_bol
            Get
                Return "OrigemBoleto_bol"
            End Get
        End Property

        Public ReadOnly Property DataAlt_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.DataAlt_bol
            Get
                Return "DataAlt_bol"
            End Get
        End Property

        ''' <summary>
        ''' Returned as spelled, without expanding or recasing the name. Callers use this exact
        ''' string to find the column.
        ''' </summary>
        Public ReadOnly Property Ididc_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.Ididc_bol
            Get
                Return "Ididc_bol"
            End Get
        End Property

        ''' <summary>
        ''' The column behind this name holds the full Base64 text, up to the nvarchar(max)
        ''' character limit. Read it as a whole string, not as fixed-length data.
        ''' </summary>
        Public ReadOnly Property BoletoBase64_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.BoletoBase64_bol
            Get
                Return "BoletoBase64_bol"
            End Get
        End Property

        Public ReadOnly Property IdUnicoIntermediario_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.IdUnicoIntermediario_bol
            Get
                ' Like the other identifier names, this string says nothing about the BigInt type
                ' behind it. Read the value as a Long, because an Integer overflows above
                ' 2,147,483,647.
                Return "IdUnicoIntermediario_bol"
            End Get
        End Property

        ''' <summary>
        ''' This name refers to a legacy text column. When reading it, treat its contents as
        ''' non-Unicode text.
        ''' </summary>
        Public ReadOnly Property CodigoDeBarras_Bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.CodigoDeBarras_Bol
            Get
                Return "CodigoDeBarras_Bol"
            End Get
        End Property

        ''' <summary>
        ''' This is the last member, paired with DispId 54. A column added after it takes DispId 55
        ''' in the interface above.
        ''' </summary>
        Public ReadOnly Property IdUnicoCancelamento_bol() As String Implements _BoletoConfirmado.BoletoConfirmadoColumnNames._BoletoConfirmadoColumnNames.IdUnicoCancelamento_bol
            Get
                Return "IdUnicoCancelamento_bol"
            End Get
        End Property
    End Class
End Class
