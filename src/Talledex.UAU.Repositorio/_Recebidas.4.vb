' Exposes columns of the _Recebidas entity as string properties, each one a text view over a typed
' column property of the same name without the s_ prefix. Every getter first asks IsColumnNull
' with the column name and returns String.Empty for a null column. Otherwise it reads the value
' through GetField, passing both the fields member and the name, and formats it with a
' type-specific Get…AsString helper. Every setter runs the reverse path: an empty string marks the
' column null with SetColumnNull, and any other text is converted by the matching Set…AsString
' helper and assigned to the typed property. Because null reads as empty and empty writes as null,
' the null state of each column survives a read followed by a write.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

    ''' <summary>
    ''' Text view of DtJurParc_Rec through the date-time helpers. Every property in this part of the
    ''' class follows this null-to-empty, empty-to-null pattern. They differ only in the column name
    ''' and in which Get/Set…AsString pair does the conversion.
    ''' </summary>
    Public Overridable Property s_DtJurParc_Rec As String
        Get
            ' The null test comes before GetField, so the date-time formatter is only handed a
            ' field that holds a value. A null column returns String.Empty at once.
            If Me.IsColumnNull("DtJurParc_Rec") Then
                Return String.Empty
            Else
                ' The fields member and the literal "DtJurParc_Rec" must name the same column.
                ' When copying this pattern for a new column, change both arguments together,
                ' along with the names given to IsColumnNull and SetColumnNull.
                Return GetDateTimeAsString(GetField(fields.DtJurParc_Rec, "DtJurParc_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" sets the column to null rather than storing a value.
            If String.Empty = value Then
                SetColumnNull("DtJurParc_Rec")
            Else
                ' Non-empty text goes through SetDateTimeAsString, and the result is written
                ' through the typed DtJurParc_Rec property. Whatever parsing that helper does
                ' therefore applies to every value set here.
                Me.DtJurParc_Rec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of Cap_Rec through the string helpers. Because the setter maps "" to null, an
    ''' empty string can never be stored in this column through s_Cap_Rec. Reading back "" after
    ''' assigning "" works only because the column is then null.
    ''' </summary>
    Public Overridable Property s_Cap_Rec As String
        Get
            If Me.IsColumnNull("Cap_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Cap_Rec, "Cap_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Cap_Rec")
            Else
                Me.Cap_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of TotParc_Rec through the short helpers. Example: assigning "12" calls
    ''' SetShortAsString("12") and stores the result in TotParc_Rec, and a later read finds the
    ''' column non-null and formats it with GetShortAsString. Assigning "" instead sets the column
    ''' null, and a read returns "".
    ''' </summary>
    Public Overridable Property s_TotParc_Rec As String
        Get
            If Me.IsColumnNull("TotParc_Rec") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.TotParc_Rec, "TotParc_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TotParc_Rec")
            Else
                Me.TotParc_Rec = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date-time text view of DtParc_Rec, with the same null handling as s_DtJurParc_Rec.
    ''' </summary>
    Public Overridable Property s_DtParc_Rec As String
        Get
            If Me.IsColumnNull("DtParc_Rec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DtParc_Rec, "DtParc_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtParc_Rec")
            Else
                Me.DtParc_Rec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorResiduo_Rec through the double helpers. A stored zero is a non-null value
    ''' and goes through GetDoubleAsString, which keeps it distinct from a null column that reads as
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_ValorResiduo_Rec As String
        Get
            If Me.IsColumnNull("ValorResiduo_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorResiduo_Rec, "ValorResiduo_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValorResiduo_Rec")
            Else
                Me.ValorResiduo_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-typed text view of GrupoIdx_Rec. Callers see null and empty as the same thing at this
    ''' boundary.
    ''' </summary>
    Public Overridable Property s_GrupoIdx_Rec As String
        Get
            If Me.IsColumnNull("GrupoIdx_Rec") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.GrupoIdx_Rec, "GrupoIdx_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("GrupoIdx_Rec")
            Else
                Me.GrupoIdx_Rec = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-typed text view of GrupoParc_Rec, built exactly like s_GrupoIdx_Rec, so both columns
    ''' read and clear the same way.
    ''' </summary>
    Public Overridable Property s_GrupoParc_Rec As String
        Get
            If Me.IsColumnNull("GrupoParc_Rec") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.GrupoParc_Rec, "GrupoParc_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("GrupoParc_Rec")
            Else
                Me.GrupoParc_Rec = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date-time text view of DtCalReaj_Rec. The text handed to callers is whatever
    ''' GetDateTimeAsString produces, so its format is set by that helper and not here.
    ''' </summary>
    Public Overridable Property s_DtCalReaj_Rec As String
        Get
            If Me.IsColumnNull("DtCalReaj_Rec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DtCalReaj_Rec, "DtCalReaj_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtCalReaj_Rec")
            Else
                Me.DtCalReaj_Rec = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlrDescAdiant_Rec. A null column yields String.Empty without
    ''' GetDoubleAsString being called, so callers that must tell a missing value from zero can test
    ''' for String.Empty.
    ''' </summary>
    Public Overridable Property s_VlrDescAdiant_Rec As String
        Get
            If Me.IsColumnNull("VlrDescAdiant_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlrDescAdiant_Rec, "VlrDescAdiant_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlrDescAdiant_Rec")
            Else
                Me.VlrDescAdiant_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlCorrecaoAtrConf_Rec, built the same way as s_VlCorrecaoAtr_Rec
    ''' below.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoAtrConf_Rec As String
        Get
            If Me.IsColumnNull("VlCorrecaoAtrConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecaoAtrConf_Rec, "VlCorrecaoAtrConf_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlCorrecaoAtrConf_Rec")
            Else
                Me.VlCorrecaoAtrConf_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlCorrecaoAtr_Rec. It reads and writes its own column only, so
    ''' changing it leaves VlCorrecaoAtrConf_Rec as it was.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoAtr_Rec As String
        Get
            If Me.IsColumnNull("VlCorrecaoAtr_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecaoAtr_Rec, "VlCorrecaoAtr_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlCorrecaoAtr_Rec")
            Else
                Me.VlCorrecaoAtr_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapCorrecaoAtr_Rec. Like the other Cap… properties, it passes text
    ''' through GetStringAsString and SetStringAsString instead of reading or assigning the field
    ''' directly.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_Rec As String
        Get
            If Me.IsColumnNull("CapCorrecaoAtr_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapCorrecaoAtr_Rec, "CapCorrecaoAtr_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapCorrecaoAtr_Rec")
            Else
                Me.CapCorrecaoAtr_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapJuros_Rec. Assigning "" writes null, not an empty string.
    ''' </summary>
    Public Overridable Property s_CapJuros_Rec As String
        Get
            If Me.IsColumnNull("CapJuros_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapJuros_Rec, "CapJuros_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapJuros_Rec")
            Else
                Me.CapJuros_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapCorrecao_Rec, with the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_CapCorrecao_Rec As String
        Get
            If Me.IsColumnNull("CapCorrecao_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapCorrecao_Rec, "CapCorrecao_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapCorrecao_Rec")
            Else
                Me.CapCorrecao_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapMulta_Rec.
    ''' </summary>
    Public Overridable Property s_CapMulta_Rec As String
        Get
            If Me.IsColumnNull("CapMulta_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapMulta_Rec, "CapMulta_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapMulta_Rec")
            Else
                Me.CapMulta_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapJurosAtr_Rec.
    ''' </summary>
    Public Overridable Property s_CapJurosAtr_Rec As String
        Get
            If Me.IsColumnNull("CapJurosAtr_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapJurosAtr_Rec, "CapJurosAtr_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapJurosAtr_Rec")
            Else
                Me.CapJurosAtr_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapAcrescimo_Rec.
    ''' </summary>
    Public Overridable Property s_CapAcrescimo_Rec As String
        Get
            If Me.IsColumnNull("CapAcrescimo_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapAcrescimo_Rec, "CapAcrescimo_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapAcrescimo_Rec")
            Else
                Me.CapAcrescimo_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapDesconto_Rec.
    ''' </summary>
    Public Overridable Property s_CapDesconto_Rec As String
        Get
            If Me.IsColumnNull("CapDesconto_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapDesconto_Rec, "CapDesconto_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapDesconto_Rec")
            Else
                Me.CapDesconto_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of Anexos_Rec, converted with GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Anexos_Rec As String
        Get
            If Me.IsColumnNull("Anexos_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_Rec, "Anexos_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Anexos_Rec")
            Else
                ' The setter tests only for emptiness, so any other text reaches SetByteAsString
                ' unchecked, whether or not it fits in a byte.
                Me.Anexos_Rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapDescontoAntec_Rec.
    ''' </summary>
    Public Overridable Property s_CapDescontoAntec_Rec As String
        Get
            If Me.IsColumnNull("CapDescontoAntec_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapDescontoAntec_Rec, "CapDescontoAntec_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapDescontoAntec_Rec")
            Else
                Me.CapDescontoAntec_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlJurosParcEmb_Rec. Its Conf counterpart follows.
    ''' </summary>
    Public Overridable Property s_VlJurosParcEmb_Rec As String
        Get
            If Me.IsColumnNull("VlJurosParcEmb_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJurosParcEmb_Rec, "VlJurosParcEmb_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlJurosParcEmb_Rec")
            Else
                Me.VlJurosParcEmb_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlJurosParcEmbConf_Rec. It is read and cleared independently of
    ''' VlJurosParcEmb_Rec, so setting one never touches the other.
    ''' </summary>
    Public Overridable Property s_VlJurosParcEmbConf_Rec As String
        Get
            If Me.IsColumnNull("VlJurosParcEmbConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJurosParcEmbConf_Rec, "VlJurosParcEmbConf_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlJurosParcEmbConf_Rec")
            Else
                Me.VlJurosParcEmbConf_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlCorrecaoEmb_Rec.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoEmb_Rec As String
        Get
            If Me.IsColumnNull("VlCorrecaoEmb_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecaoEmb_Rec, "VlCorrecaoEmb_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlCorrecaoEmb_Rec")
            Else
                Me.VlCorrecaoEmb_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlCorrecaoEmbConf_Rec, kept separate from VlCorrecaoEmb_Rec in the
    ''' same way as the other Conf pairs.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoEmbConf_Rec As String
        Get
            If Me.IsColumnNull("VlCorrecaoEmbConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecaoEmbConf_Rec, "VlCorrecaoEmbConf_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlCorrecaoEmbConf_Rec")
            Else
                Me.VlCorrecaoEmbConf_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapTaxaBol_Rec.
    ''' </summary>
    Public Overridable Property s_CapTaxaBol_Rec As String
        Get
            If Me.IsColumnNull("CapTaxaBol_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapTaxaBol_Rec, "CapTaxaBol_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapTaxaBol_Rec")
            Else
                Me.CapTaxaBol_Rec = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlTaxaBol_Rec.
    ''' </summary>
    Public Overridable Property s_VlTaxaBol_Rec As String
        Get
            If Me.IsColumnNull("VlTaxaBol_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlTaxaBol_Rec, "VlTaxaBol_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlTaxaBol_Rec")
            Else
                Me.VlTaxaBol_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of VlTaxaBolConf_Rec.
    ''' </summary>
    Public Overridable Property s_VlTaxaBolConf_Rec As String
        Get
            If Me.IsColumnNull("VlTaxaBolConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlTaxaBolConf_Rec, "VlTaxaBolConf_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("VlTaxaBolConf_Rec")
            Else
                Me.VlTaxaBolConf_Rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-typed text view of NumCtp_Rec. It is the only property here that uses
    ''' GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumCtp_Rec As String
        Get
            If Me.IsColumnNull("NumCtp_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumCtp_Rec, "NumCtp_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumCtp_Rec")
            Else
                ' As with the other setters, the text is not validated before conversion; whatever
                ' SetIntegerAsString returns is assigned to NumCtp_Rec.
                Me.NumCtp_Rec = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of OrigemCusta_Rec.
    ''' </summary>
    Public Overridable Property s_OrigemCusta_Rec As String
        Get
            If Me.IsColumnNull("OrigemCusta_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.OrigemCusta_Rec, "OrigemCusta_Rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("OrigemCusta_Rec")
            Else
                Me.OrigemCusta_Rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarMulta_rec. This column name uses a lower-case _rec suffix, and
    ''' the literals passed to IsColumnNull, GetField and SetColumnNull repeat that exact spelling.
    ''' The same holds for every property from here to the end of the class.
    ''' </summary>
    Public Overridable Property s_CobrarMulta_rec As String
        Get
            If Me.IsColumnNull("CobrarMulta_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarMulta_rec, "CobrarMulta_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarMulta_rec")
            Else
                Me.CobrarMulta_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarJurosAtr_rec.
    ''' </summary>
    Public Overridable Property s_CobrarJurosAtr_rec As String
        Get
            If Me.IsColumnNull("CobrarJurosAtr_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarJurosAtr_rec, "CobrarJurosAtr_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarJurosAtr_rec")
            Else
                Me.CobrarJurosAtr_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarTxAdm_rec.
    ''' </summary>
    Public Overridable Property s_CobrarTxAdm_rec As String
        Get
            If Me.IsColumnNull("CobrarTxAdm_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarTxAdm_rec, "CobrarTxAdm_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarTxAdm_rec")
            Else
                Me.CobrarTxAdm_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarImposto_rec.
    ''' </summary>
    Public Overridable Property s_CobrarImposto_rec As String
        Get
            If Me.IsColumnNull("CobrarImposto_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarImposto_rec, "CobrarImposto_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarImposto_rec")
            Else
                Me.CobrarImposto_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarCorrecao_rec.
    ''' </summary>
    Public Overridable Property s_CobrarCorrecao_rec As String
        Get
            If Me.IsColumnNull("CobrarCorrecao_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarCorrecao_rec, "CobrarCorrecao_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarCorrecao_rec")
            Else
                Me.CobrarCorrecao_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of CobrarCPMF_rec.
    ''' </summary>
    Public Overridable Property s_CobrarCPMF_rec As String
        Get
            If Me.IsColumnNull("CobrarCPMF_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarCPMF_rec, "CobrarCPMF_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CobrarCPMF_rec")
            Else
                Me.CobrarCPMF_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed text view of RepassarLocador_rec, with the same null handling as the Cobrar…
    ''' properties above it.
    ''' </summary>
    Public Overridable Property s_RepassarLocador_rec As String
        Get
            If Me.IsColumnNull("RepassarLocador_rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.RepassarLocador_rec, "RepassarLocador_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("RepassarLocador_rec")
            Else
                Me.RepassarLocador_rec = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of ValDescontoCusta_rec.
    ''' </summary>
    Public Overridable Property s_ValDescontoCusta_rec As String
        Get
            If Me.IsColumnNull("ValDescontoCusta_rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValDescontoCusta_rec, "ValDescontoCusta_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValDescontoCusta_rec")
            Else
                Me.ValDescontoCusta_rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-typed text view of ValDescontoCustaConf_rec, paired with ValDescontoCusta_rec but
    ''' stored and cleared on its own.
    ''' </summary>
    Public Overridable Property s_ValDescontoCustaConf_rec As String
        Get
            If Me.IsColumnNull("ValDescontoCustaConf_rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValDescontoCustaConf_rec, "ValDescontoCustaConf_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValDescontoCustaConf_rec")
            Else
                Me.ValDescontoCustaConf_rec = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-typed text view of CapDescontoCusta_rec. Like every s_ property here it is
    ''' Overridable, so a subclass may replace both the null mapping and the conversion for this
    ''' column.
    ''' </summary>
    Public Overridable Property s_CapDescontoCusta_rec As String
        Get
            If Me.IsColumnNull("CapDescontoCusta_rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapDescontoCusta_rec, "CapDescontoCusta_rec"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CapDescontoCusta_rec")
            Else
                Me.CapDescontoCusta_rec = SetStringAsString(value)
            End If
        End Set
    End Property

End Class
