' Exposes typed columns of the row as strings, so callers can read and write them as text without
' handling the column types or nulls themselves. Each property follows one pattern. The getter
' asks whether the column is null and returns an empty string if so; otherwise it fetches the raw
' value through MyBase.GetField and formats it with the matching Get*AsString helper. The setter
' turns an empty string into a column null; any other text is parsed with the matching
' Set*AsString helper and assigned to the typed property of the same name. No state is kept here
' beyond the entity's own columns.
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

#Region " UAUGenAttr "

    ''' <summary>
    ''' Date column exposed as text. The column name literal appears three times below and must
    ''' match the fields entry, or the null test, the read and the null write would each act on
    ''' different columns.
    ''' </summary>
    Public Overridable Property s_DtIdxParc_Prc() As String
        Get
            ' Null is tested before fetching, so GetDateTimeAsString only receives values from a
            ' non-null column, and a null column always reads back as String.Empty.
            If IsColumnNull("DtIdxParc_Prc") Then
                Return String.Empty
            End If
            ' MyBase calls the SqlClientEntity implementation of GetField, even if a class
            ' deriving from this one overrides it. Both the field entry and the column name are
            ' passed, and they must name the same column.
            Return GetDateTimeAsString(MyBase.GetField(Me.fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to String.Empty,
            ' so assigning either Nothing or "" nulls the column. A value made only of spaces is
            ' not empty and goes on to the parser.
            If String.Empty = Value Then
                SetColumnNull("DtIdxParc_Prc")
            Else
                ' The parsed value goes through the typed DtIdxParc_Prc property rather than
                ' straight into the column, so any logic in that property's setter also runs for
                ' text input.
                DtIdxParc_Prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This follows the same date pattern for DtJurParc_Prc. Reading a null column yields "",
    ''' writing "" stores null, and any other text is handed to SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DtJurParc_Prc() As String
        Get
            If IsColumnNull("DtJurParc_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(MyBase.GetField(Me.fields.DtJurParc_Prc, "DtJurParc_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Example: s_DtJurParc_Prc = "" calls SetColumnNull("DtJurParc_Prc"). After that,
                ' the getter's IsColumnNull check succeeds and the property reads back as "".
                SetColumnNull("DtJurParc_Prc")
            Else
                DtJurParc_Prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for DataPror_prc. Its lower-case suffix is spelled the same way in every
    ''' literal below and in the fields member.
    ''' </summary>
    Public Overridable Property s_DataPror_prc() As String
        Get
            If IsColumnNull("DataPror_prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(MyBase.GetField(Me.fields.DataPror_prc, "DataPror_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataPror_prc")
            Else
                DataPror_prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for DtParc_Prc, with the same mapping between null and empty text in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_DtParc_Prc() As String
        Get
            If IsColumnNull("DtParc_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(MyBase.GetField(Me.fields.DtParc_Prc, "DtParc_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtParc_Prc")
            Else
                DtParc_Prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first byte-backed column. Text is converted with GetByteAsString on read and
    ''' SetByteAsString on write, while the rule that empty text means null is unchanged.
    ''' </summary>
    Public Overridable Property s_BegEndParc_Prc() As String
        Get
            If IsColumnNull("BegEndParc_Prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.BegEndParc_Prc, "BegEndParc_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BegEndParc_Prc")
            Else
                ' Whatever SetByteAsString produces from the text is assigned to BegEndParc_Prc.
                ' Nothing here checks the text first, so input the helper cannot convert is
                ' handled only by that helper and the typed setter.
                BegEndParc_Prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for CobrarMulta_prc. Like every property in this region it is Overridable, so a
    ''' subclass can replace either direction of the conversion for this one column.
    ''' </summary>
    Public Overridable Property s_CobrarMulta_prc() As String
        Get
            If IsColumnNull("CobrarMulta_prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.CobrarMulta_prc, "CobrarMulta_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarMulta_prc")
            Else
                CobrarMulta_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for CobrarCorrecao_prc. The read goes through the fields entry and the null
    ''' test through the literal, so both must be kept in step if the column is renamed.
    ''' </summary>
    Public Overridable Property s_CobrarCorrecao_prc() As String
        Get
            If IsColumnNull("CobrarCorrecao_prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarCorrecao_prc")
            Else
                CobrarCorrecao_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for CobrarJurosAtr_prc. A null column and empty text are treated as the same
    ''' state, so no empty string ever reaches SetByteAsString.
    ''' </summary>
    Public Overridable Property s_CobrarJurosAtr_prc() As String
        Get
            If IsColumnNull("CobrarJurosAtr_prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosAtr_prc")
            Else
                CobrarJurosAtr_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first double-backed column. GetDoubleAsString formats the stored number and
    ''' SetDoubleAsString parses incoming text, so the textual form of the number depends on those
    ''' helpers, not on this class.
    ''' </summary>
    Public Overridable Property s_ValPrincipalReal_PrcVenda() As String
        Get
            If IsColumnNull("ValPrincipalReal_PrcVenda") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValPrincipalReal_PrcVenda, "ValPrincipalReal_PrcVenda"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValPrincipalReal_PrcVenda")
            Else
                ' Example: s_ValPrincipalReal_PrcVenda = "10" passes "10" to SetDoubleAsString and
                ' stores the result in ValPrincipalReal_PrcVenda. Assigning "" instead nulls the
                ' column and leaves this line unused.
                ValPrincipalReal_PrcVenda = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for ValJurosReal_PrcVenda, taking the same read and write path as the
    ''' property above.
    ''' </summary>
    Public Overridable Property s_ValJurosReal_PrcVenda() As String
        Get
            If IsColumnNull("ValJurosReal_PrcVenda") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValJurosReal_PrcVenda, "ValJurosReal_PrcVenda"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValJurosReal_PrcVenda")
            Else
                ValJurosReal_PrcVenda = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column, handled by GetIntegerAsString and SetIntegerAsString. A zero stored
    ''' in the column is not null, so it is formatted by the helper rather than returned as "".
    ''' </summary>
    Public Overridable Property s_Cliente_Prc() As String
        Get
            If IsColumnNull("Cliente_Prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(Me.fields.Cliente_Prc, "Cliente_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Cliente_Prc")
            Else
                Cliente_Prc = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for a string-backed column, the text passes through GetStringAsString and
    ''' SetStringAsString rather than being copied directly. An empty name cannot be stored, because
    ''' "" maps to null.
    ''' </summary>
    Public Overridable Property s_NomeCliente_ven() As String
        Get
            If IsColumnNull("NomeCliente_ven") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.NomeCliente_ven, "NomeCliente_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NomeCliente_ven")
            Else
                ' Because of the empty check above, only non-empty text reaches SetStringAsString
                ' here.
                NomeCliente_ven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for Calculado_ven, following the same null-first read and the same
    ''' empty-to-null write.
    ''' </summary>
    Public Overridable Property s_Calculado_ven() As String
        Get
            If IsColumnNull("Calculado_ven") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.Calculado_ven, "Calculado_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Calculado_ven")
            Else
                Calculado_ven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for TIPO_ven. The upper-case name is repeated exactly in each literal and in
    ''' the fields member.
    ''' </summary>
    Public Overridable Property s_TIPO_ven() As String
        Get
            If IsColumnNull("TIPO_ven") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(Me.fields.TIPO_ven, "TIPO_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TIPO_ven")
            Else
                TIPO_ven = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for Cap_Prc, the first of a run of string-backed columns that all share this
    ''' shape.
    ''' </summary>
    Public Overridable Property s_Cap_Prc() As String
        Get
            If IsColumnNull("Cap_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.Cap_Prc, "Cap_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Cap_Prc")
            Else
                Cap_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapCorrecaoAtr_Prc. Clearing it with "" nulls the column, and reading a
    ''' null returns "", so the two directions are symmetric.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_Prc() As String
        Get
            If IsColumnNull("CapCorrecaoAtr_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecaoAtr_Prc")
            Else
                CapCorrecaoAtr_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapJuros_Prc, with conversion left to the string helpers.
    ''' </summary>
    Public Overridable Property s_CapJuros_Prc() As String
        Get
            If IsColumnNull("CapJuros_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapJuros_Prc, "CapJuros_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJuros_Prc")
            Else
                CapJuros_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapCorrecao_Prc. Its name differs from CapCorrecaoAtr_Prc only by a
    ''' suffix, so editing the literals here needs care not to point at the other column.
    ''' </summary>
    Public Overridable Property s_CapCorrecao_Prc() As String
        Get
            If IsColumnNull("CapCorrecao_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapCorrecao_Prc, "CapCorrecao_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecao_Prc")
            Else
                CapCorrecao_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapMulta_Prc, with the same null and empty handling.
    ''' </summary>
    Public Overridable Property s_CapMulta_Prc() As String
        Get
            If IsColumnNull("CapMulta_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapMulta_Prc, "CapMulta_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapMulta_Prc")
            Else
                CapMulta_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapJurosAtr_Prc. Like CapJuros_Prc above, it is kept apart only by its
    ''' suffix.
    ''' </summary>
    Public Overridable Property s_CapJurosAtr_Prc() As String
        Get
            If IsColumnNull("CapJurosAtr_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJurosAtr_Prc")
            Else
                CapJurosAtr_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapAcrescimo_Prc.
    ''' </summary>
    Public Overridable Property s_CapAcrescimo_Prc() As String
        Get
            If IsColumnNull("CapAcrescimo_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapAcrescimo_Prc")
            Else
                CapAcrescimo_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapDesconto_Prc. CapDescontoAntec_Prc and CapDescontoCusta_prc below
    ''' share this prefix but are separate columns.
    ''' </summary>
    Public Overridable Property s_CapDesconto_Prc() As String
        Get
            If IsColumnNull("CapDesconto_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapDesconto_Prc, "CapDesconto_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDesconto_Prc")
            Else
                CapDesconto_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapDescontoAntec_Prc.
    ''' </summary>
    Public Overridable Property s_CapDescontoAntec_Prc() As String
        Get
            If IsColumnNull("CapDescontoAntec_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoAntec_Prc")
            Else
                CapDescontoAntec_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapTaxaBol_prc. The lower-case suffix is reproduced in each literal.
    ''' </summary>
    Public Overridable Property s_CapTaxaBol_prc() As String
        Get
            If IsColumnNull("CapTaxaBol_prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapTaxaBol_prc, "CapTaxaBol_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapTaxaBol_prc")
            Else
                CapTaxaBol_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapDescontoCusta_prc.
    ''' </summary>
    Public Overridable Property s_CapDescontoCusta_prc() As String
        Get
            If IsColumnNull("CapDescontoCusta_prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoCusta_prc")
            Else
                CapDescontoCusta_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for ObraFiscal_Ven, returning "" for a null column and storing null for "".
    ''' </summary>
    Public Overridable Property s_ObraFiscal_Ven() As String
        Get
            If IsColumnNull("ObraFiscal_Ven") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.ObraFiscal_Ven, "ObraFiscal_Ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObraFiscal_Ven")
            Else
                ObraFiscal_Ven = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for ValorTot_Ven. A stored zero is a real value, so it goes to
    ''' GetDoubleAsString instead of reading as "".
    ''' </summary>
    Public Overridable Property s_ValorTot_Ven() As String
        Get
            If IsColumnNull("ValorTot_Ven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValorTot_Ven, "ValorTot_Ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorTot_Ven")
            Else
                ValorTot_Ven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlrVendLiq_Ven, with formatting and parsing delegated to the double
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_VlrVendLiq_Ven() As String
        Get
            If IsColumnNull("VlrVendLiq_Ven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.VlrVendLiq_Ven, "VlrVendLiq_Ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlrVendLiq_Ven")
            Else
                VlrVendLiq_Ven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for ValorDeposito_Venda.
    ''' </summary>
    Public Overridable Property s_ValorDeposito_Venda() As String
        Get
            If IsColumnNull("ValorDeposito_Venda") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValorDeposito_Venda, "ValorDeposito_Venda"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorDeposito_Venda")
            Else
                ValorDeposito_Venda = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first boolean-backed column. GetBooleanAsString and SetBooleanAsString decide
    ''' the text used for true and false, while a null column is not turned into either value here
    ''' and reads as "".
    ''' </summary>
    Public Overridable Property s_AntecipaJurosLinear_ven() As String
        Get
            If IsColumnNull("AntecipaJurosLinear_ven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(MyBase.GetField(Me.fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AntecipaJurosLinear_ven")
            Else
                AntecipaJurosLinear_ven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed column, converted with GetShortAsString and SetShortAsString. Text outside what
    ''' the short type can hold is left to SetShortAsString, since nothing here checks the range.
    ''' </summary>
    Public Overridable Property s_PeriodoMesReajuste_ven() As String
        Get
            If IsColumnNull("PeriodoMesReajuste_ven") Then
                Return String.Empty
            End If
            Return GetShortAsString(MyBase.GetField(Me.fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PeriodoMesReajuste_ven")
            Else
                PeriodoMesReajuste_ven = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean wrapper for ZerarCorrecaoNegativa_ven, with the same null and empty handling as the
    ''' other flags.
    ''' </summary>
    Public Overridable Property s_ZerarCorrecaoNegativa_ven() As String
        Get
            If IsColumnNull("ZerarCorrecaoNegativa_ven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(MyBase.GetField(Me.fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ZerarCorrecaoNegativa_ven")
            Else
                ZerarCorrecaoNegativa_ven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean wrapper for JuroAtrasoMensal_ven.
    ''' </summary>
    Public Overridable Property s_JuroAtrasoMensal_ven() As String
        Get
            If IsColumnNull("JuroAtrasoMensal_ven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(MyBase.GetField(Me.fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("JuroAtrasoMensal_ven")
            Else
                JuroAtrasoMensal_ven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for CapRepasse_Prc, which belongs with the Cap columns above though it is
    ''' declared among the flags.
    ''' </summary>
    Public Overridable Property s_CapRepasse_Prc() As String
        Get
            If IsColumnNull("CapRepasse_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(MyBase.GetField(Me.fields.CapRepasse_Prc, "CapRepasse_Prc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapRepasse_Prc")
            Else
                CapRepasse_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean wrapper for CorrecaoCrescente_ven.
    ''' </summary>
    Public Overridable Property s_CorrecaoCrescente_ven() As String
        Get
            If IsColumnNull("CorrecaoCrescente_ven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(MyBase.GetField(Me.fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrecaoCrescente_ven")
            Else
                CorrecaoCrescente_ven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for Data_Dep. It uses the same GetDateTimeAsString and SetDateTimeAsString pair
    ''' as the date columns at the top.
    ''' </summary>
    Public Overridable Property s_Data_Dep() As String
        Get
            If IsColumnNull("Data_Dep") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(MyBase.GetField(Me.fields.Data_Dep, "Data_Dep"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Data_Dep")
            Else
                Data_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean wrapper for SPEDPisCofins_ven.
    ''' </summary>
    Public Overridable Property s_SPEDPisCofins_ven() As String
        Get
            If IsColumnNull("SPEDPisCofins_ven") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(MyBase.GetField(Me.fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("SPEDPisCofins_ven")
            Else
                SPEDPisCofins_ven = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for ValProvisaoCurto_Ven.
    ''' </summary>
    Public Overridable Property s_ValProvisaoCurto_Ven() As String
        Get
            If IsColumnNull("ValProvisaoCurto_Ven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoCurto_Ven")
            Else
                ValProvisaoCurto_Ven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for ValProvisaoLongo_Ven. Like its Curto counterpart, it is nulled by "" and
    ''' otherwise parsed by SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValProvisaoLongo_Ven() As String
        Get
            If IsColumnNull("ValProvisaoLongo_Ven") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(MyBase.GetField(Me.fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongo_Ven")
            Else
                ' As in every setter here, the typed property is assigned only for non-empty text.
                ' An empty value never writes a converted number and only calls SetColumnNull.
                ValProvisaoLongo_Ven = SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region 'UAUGenAttr

End Class
