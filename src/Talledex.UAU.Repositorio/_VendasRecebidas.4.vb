Partial Public MustInherit Class _VendasRecebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity
        ''' <summary>
        ''' Text view of the Byte column DiaRepasse_VRec. Every s_ property below repeats this
        ''' pattern; only the column name and the Get/Set helper pair change.
        ''' </summary>
        Public Overridable Property s_DiaRepasse_VRec As String
            Get
                ' Null is tested before GetField is called, so GetByteAsString is only handed a
                ' value when the column actually holds one. A null column never reaches the
                ' formatter.
                If Me.IsColumnNull("DiaRepasse_VRec") Then
                    ' String.Empty stands for a null column. The setter below maps empty text back
                    ' to SetColumnNull, so this value round-trips to null.
                    Return String.Empty
                Else
                    ' GetField receives both the fields member and the column-name literal. Both
                    ' must name the same column as the literal given to IsColumnNull above, so
                    ' renaming a column means changing all three together.
                    Return Me.GetByteAsString(Me.GetField(fields.DiaRepasse_VRec, "DiaRepasse_VRec"))
                End If
            End Get
            Set
                ' The VB = operator treats Nothing the same as an empty string, so assigning
                ' Nothing also clears the column and never reaches the converter. Text made only
                ' of spaces is not empty and goes to the converter.
                If String.Empty = value Then
                    Me.SetColumnNull("DiaRepasse_VRec")
                Else
                    ' The text is converted by SetByteAsString and stored through the typed
                    ' DiaRepasse_VRec property rather than written to the column directly. Any
                    ' logic in that property's setter therefore also runs for values set as text.
                    DiaRepasse_VRec = Me.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column exposed as text. Only the null branch returns String.Empty directly; the
        ''' text for a non-null value depends entirely on GetDoubleAsString.
        ''' </summary>
        Public Overridable Property s_ValProvisaoCurto_Vrec As String
            Get
                If Me.IsColumnNull("ValProvisaoCurto_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoCurto_Vrec, "ValProvisaoCurto_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValProvisaoCurto_Vrec")
                Else
                    ValProvisaoCurto_Vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same Double pairing as s_ValProvisaoCurto_Vrec, for the ValProvisaoLongo_VRec column.
        ''' Writing String.Empty stores NULL, not a zero amount, so a caller that wants zero must
        ''' pass text that SetDoubleAsString converts to zero.
        ''' </summary>
        Public Overridable Property s_ValProvisaoLongo_VRec As String
            Get
                If Me.IsColumnNull("ValProvisaoLongo_VRec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoLongo_VRec, "ValProvisaoLongo_VRec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValProvisaoLongo_VRec")
                Else
                    ValProvisaoLongo_VRec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column: because empty text is routed to SetColumnNull, an empty string can never
        ''' be stored in CapProvisaoCurto_Vrec through this property. Writing empty text always
        ''' yields NULL.
        ''' </summary>
        Public Overridable Property s_CapProvisaoCurto_Vrec As String
            Get
                If Me.IsColumnNull("CapProvisaoCurto_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.CapProvisaoCurto_Vrec, "CapProvisaoCurto_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CapProvisaoCurto_Vrec")
                Else
                    CapProvisaoCurto_Vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same String pairing as s_CapProvisaoCurto_Vrec. The literal passed to IsColumnNull,
        ''' GetField and SetColumnNull must keep the exact spelling of the CapProvisaoLongo_Vrec
        ''' fields member.
        ''' </summary>
        Public Overridable Property s_CapProvisaoLongo_Vrec As String
            Get
                If Me.IsColumnNull("CapProvisaoLongo_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.CapProvisaoLongo_Vrec, "CapProvisaoLongo_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CapProvisaoLongo_Vrec")
                Else
                    CapProvisaoLongo_Vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Short column read through GetShortAsString. Text given to the setter goes through
        ''' SetShortAsString before it reaches the typed CarenciaAtrasoCorrecao_Vrec property, so
        ''' SetShortAsString decides which text is accepted, not this class.
        ''' </summary>
        Public Overridable Property s_CarenciaAtrasoCorrecao_Vrec As String
            Get
                If Me.IsColumnNull("CarenciaAtrasoCorrecao_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.GetField(fields.CarenciaAtrasoCorrecao_Vrec, "CarenciaAtrasoCorrecao_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CarenciaAtrasoCorrecao_Vrec")
                Else
                    CarenciaAtrasoCorrecao_Vrec = Me.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte column, handled exactly as s_DiaRepasse_VRec. Only String.Empty or Nothing bypass
        ''' SetByteAsString; every other string is passed to it unchecked.
        ''' </summary>
        Public Overridable Property s_AntecipaCorrecao_Vrec As String
            Get
                If Me.IsColumnNull("AntecipaCorrecao_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.GetField(fields.AntecipaCorrecao_Vrec, "AntecipaCorrecao_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("AntecipaCorrecao_Vrec")
                Else
                    AntecipaCorrecao_Vrec = Me.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte-based text property for CobrarJurosRecPosChave_Vrec. No validation happens here, so
        ''' any range or format check on the text takes place inside SetByteAsString or the typed
        ''' property setter, if anywhere.
        ''' </summary>
        Public Overridable Property s_CobrarJurosRecPosChave_Vrec As String
            Get
                If Me.IsColumnNull("CobrarJurosRecPosChave_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.GetField(fields.CobrarJurosRecPosChave_Vrec, "CobrarJurosRecPosChave_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CobrarJurosRecPosChave_Vrec")
                Else
                    CobrarJurosRecPosChave_Vrec = Me.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' DateTime column formatted by GetDateTimeAsString. The text a caller receives and the
        ''' text the setter accepts are both shaped by this helper pair, so a value read here and
        ''' written back unchanged passes through matching conversions.
        ''' </summary>
        Public Overridable Property s_DataIniContrato_Vrec As String
            Get
                If Me.IsColumnNull("DataIniContrato_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(fields.DataIniContrato_Vrec, "DataIniContrato_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DataIniContrato_Vrec")
                Else
                    DataIniContrato_Vrec = Me.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Second DateTime property, built like s_DataIniContrato_Vrec. This class makes no
        ''' comparison between the two columns; each is read, written and cleared on its own.
        ''' </summary>
        Public Overridable Property s_DataFimContrato_Vrec As String
            Get
                If Me.IsColumnNull("DataFimContrato_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(fields.DataFimContrato_Vrec, "DataFimContrato_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DataFimContrato_Vrec")
                Else
                    DataFimContrato_Vrec = Me.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte column whose null state survives a read followed by a write of the returned text,
        ''' since String.Empty goes back to SetColumnNull.
        ''' </summary>
        Public Overridable Property s_TipoFianca_vrec As String
            Get
                If Me.IsColumnNull("TipoFianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.GetField(fields.TipoFianca_vrec, "TipoFianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("TipoFianca_vrec")
                Else
                    TipoFianca_vrec = Me.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' First of three String columns built identically (Txt1, Txt2, Txt3). Each is nulled
        ''' separately, so clearing one leaves the others untouched.
        ''' </summary>
        Public Overridable Property s_Txt1Fianca_vrec As String
            Get
                If Me.IsColumnNull("Txt1Fianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.Txt1Fianca_vrec, "Txt1Fianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Txt1Fianca_vrec")
                Else
                    Txt1Fianca_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Second of the three parallel String columns. It differs from s_Txt1Fianca_vrec only in
        ''' the column name used in all four calls.
        ''' </summary>
        Public Overridable Property s_Txt2Fianca_vrec As String
            Get
                If Me.IsColumnNull("Txt2Fianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.Txt2Fianca_vrec, "Txt2Fianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Txt2Fianca_vrec")
                Else
                    Txt2Fianca_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Third parallel String column. To test for NULL without going through the text form,
        ''' IsColumnNull("Txt3Fianca_vrec") is the same check this getter itself uses.
        ''' </summary>
        Public Overridable Property s_Txt3Fianca_vrec As String
            Get
                If Me.IsColumnNull("Txt3Fianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.Txt3Fianca_vrec, "Txt3Fianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Txt3Fianca_vrec")
                Else
                    Txt3Fianca_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' DateTime column. An empty or Nothing assignment stores NULL rather than any default
        ''' date, so a cleared DataFianca_vrec reads back as String.Empty.
        ''' </summary>
        Public Overridable Property s_DataFianca_vrec As String
            Get
                If Me.IsColumnNull("DataFianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(fields.DataFianca_vrec, "DataFianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DataFianca_vrec")
                Else
                    DataFianca_vrec = Me.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column ValFianca_vrec, using the same GetDoubleAsString and SetDoubleAsString
        ''' pair as the other Val properties here.
        ''' </summary>
        Public Overridable Property s_ValFianca_vrec As String
            Get
                If Me.IsColumnNull("ValFianca_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValFianca_vrec, "ValFianca_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValFianca_vrec")
                Else
                    ValFianca_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column. Any text other than String.Empty, including a single space, is stored
        ''' through SetStringAsString and so is not treated as NULL.
        ''' </summary>
        Public Overridable Property s_NomeSegIncendio_vrec As String
            Get
                If Me.IsColumnNull("NomeSegIncendio_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.NomeSegIncendio_vrec, "NomeSegIncendio_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("NomeSegIncendio_vrec")
                Else
                    NomeSegIncendio_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same String handling as s_NomeSegIncendio_vrec, for ApoliceSegIncendio_vrec. The getter
        ''' and setter each touch only this one column.
        ''' </summary>
        Public Overridable Property s_ApoliceSegIncendio_vrec As String
            Get
                If Me.IsColumnNull("ApoliceSegIncendio_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.ApoliceSegIncendio_vrec, "ApoliceSegIncendio_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ApoliceSegIncendio_vrec")
                Else
                    ApoliceSegIncendio_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column ValSegIncendio_vrec. Because the getter checks IsColumnNull first,
        ''' GetDoubleAsString only ever receives a value that GetField read from a non-null column.
        ''' </summary>
        Public Overridable Property s_ValSegIncendio_vrec As String
            Get
                If Me.IsColumnNull("ValSegIncendio_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValSegIncendio_vrec, "ValSegIncendio_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValSegIncendio_vrec")
                Else
                    ValSegIncendio_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' DateTime column DataVencSegIncendio_vrec, handled like s_DataFianca_vrec: empty text
        ''' clears it, and any other text is converted by SetDateTimeAsString.
        ''' </summary>
        Public Overridable Property s_DataVencSegIncendio_vrec As String
            Get
                If Me.IsColumnNull("DataVencSegIncendio_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(Me.GetField(fields.DataVencSegIncendio_vrec, "DataVencSegIncendio_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("DataVencSegIncendio_vrec")
                Else
                    DataVencSegIncendio_vrec = Me.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' First of the Boolean columns. GetBooleanAsString decides how true and false are spelled,
        ''' and SetBooleanAsString must accept that same spelling for a value that was read to be
        ''' writable back.
        ''' </summary>
        Public Overridable Property s_MultaFracionada_Vrec As String
            Get
                If Me.IsColumnNull("MultaFracionada_Vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.MultaFracionada_Vrec, "MultaFracionada_Vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("MultaFracionada_Vrec")
                Else
                    MultaFracionada_Vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column. A NULL column is reported as String.Empty before any Boolean formatting
        ''' happens and is written back as NULL, so the column keeps a third state besides true and
        ''' false.
        ''' </summary>
        Public Overridable Property s_AntecipaJurosLinear_vrec As String
            Get
                If Me.IsColumnNull("AntecipaJurosLinear_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.AntecipaJurosLinear_vrec, "AntecipaJurosLinear_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("AntecipaJurosLinear_vrec")
                Else
                    AntecipaJurosLinear_vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column ValDescontoImposto_vrec. The read path is IsColumnNull, then GetField by
        ''' fields member and name, then GetDoubleAsString.
        ''' </summary>
        Public Overridable Property s_ValDescontoImposto_vrec As String
            Get
                If Me.IsColumnNull("ValDescontoImposto_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValDescontoImposto_vrec, "ValDescontoImposto_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValDescontoImposto_vrec")
                Else
                    ValDescontoImposto_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Short column PeriodoMesReajuste_vrec, built like s_CarenciaAtrasoCorrecao_Vrec with the
        ''' Short helper pair.
        ''' </summary>
        Public Overridable Property s_PeriodoMesReajuste_vrec As String
            Get
                If Me.IsColumnNull("PeriodoMesReajuste_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(Me.GetField(fields.PeriodoMesReajuste_vrec, "PeriodoMesReajuste_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("PeriodoMesReajuste_vrec")
                Else
                    PeriodoMesReajuste_vrec = Me.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' First of three String columns named HistLanc…. Each getter, setter and null test uses
        ''' its own literal, so copying one block to add another column requires changing every
        ''' literal and fields member in it.
        ''' </summary>
        Public Overridable Property s_HistLanc_vrec As String
            Get
                If Me.IsColumnNull("HistLanc_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.HistLanc_vrec, "HistLanc_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("HistLanc_vrec")
                Else
                    HistLanc_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column HistLancRec_vrec, with the same empty-to-NULL rule as s_HistLanc_vrec.
        ''' </summary>
        Public Overridable Property s_HistLancRec_vrec As String
            Get
                If Me.IsColumnNull("HistLancRec_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.HistLancRec_vrec, "HistLancRec_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("HistLancRec_vrec")
                Else
                    HistLancRec_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column HistLancJurosCorrecao_vrec. Setting Nothing or String.Empty clears it
        ''' through SetColumnNull.
        ''' </summary>
        Public Overridable Property s_HistLancJurosCorrecao_vrec As String
            Get
                If Me.IsColumnNull("HistLancJurosCorrecao_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.HistLancJurosCorrecao_vrec, "HistLancJurosCorrecao_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("HistLancJurosCorrecao_vrec")
                Else
                    HistLancJurosCorrecao_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column ZerarCorrecaoNegativa_vrec. Its text form comes from GetBooleanAsString
        ''' and its stored form from SetBooleanAsString.
        ''' </summary>
        Public Overridable Property s_ZerarCorrecaoNegativa_vrec As String
            Get
                If Me.IsColumnNull("ZerarCorrecaoNegativa_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.ZerarCorrecaoNegativa_vrec, "ZerarCorrecaoNegativa_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ZerarCorrecaoNegativa_vrec")
                Else
                    ZerarCorrecaoNegativa_vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column JuroAtrasoMensal_vrec, following the same NULL/true/false handling as
        ''' s_AntecipaJurosLinear_vrec.
        ''' </summary>
        Public Overridable Property s_JuroAtrasoMensal_vrec As String
            Get
                If Me.IsColumnNull("JuroAtrasoMensal_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.JuroAtrasoMensal_vrec, "JuroAtrasoMensal_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("JuroAtrasoMensal_vrec")
                Else
                    JuroAtrasoMensal_vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column CorrecaoCrescente_VRec. The literal keeps the _VRec casing of its fields
        ''' member, unlike its _vrec neighbours.
        ''' </summary>
        Public Overridable Property s_CorrecaoCrescente_VRec As String
            Get
                If Me.IsColumnNull("CorrecaoCrescente_VRec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.CorrecaoCrescente_VRec, "CorrecaoCrescente_VRec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CorrecaoCrescente_VRec")
                Else
                    CorrecaoCrescente_VRec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column SPEDPisCofins_vrec. Being Overridable, a derived type can change its text
        ''' form without affecting the other Boolean properties.
        ''' </summary>
        Public Overridable Property s_SPEDPisCofins_vrec As String
            Get
                If Me.IsColumnNull("SPEDPisCofins_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.SPEDPisCofins_vrec, "SPEDPisCofins_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("SPEDPisCofins_vrec")
                Else
                    SPEDPisCofins_vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column CorrecaoAtrasoPerson_vrec, the last of the Boolean group, handled exactly
        ''' like s_MultaFracionada_Vrec.
        ''' </summary>
        Public Overridable Property s_CorrecaoAtrasoPerson_vrec As String
            Get
                If Me.IsColumnNull("CorrecaoAtrasoPerson_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetBooleanAsString(Me.GetField(fields.CorrecaoAtrasoPerson_vrec, "CorrecaoAtrasoPerson_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CorrecaoAtrasoPerson_vrec")
                Else
                    CorrecaoAtrasoPerson_vrec = Me.SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column ContratoCEF_vrec. Any non-empty text is handed to SetStringAsString and
        ''' assigned to the typed property.
        ''' </summary>
        Public Overridable Property s_ContratoCEF_vrec As String
            Get
                If Me.IsColumnNull("ContratoCEF_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(Me.GetField(fields.ContratoCEF_vrec, "ContratoCEF_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ContratoCEF_vrec")
                Else
                    ContratoCEF_vrec = Me.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte column Atividade_vrec, using the GetByteAsString and SetByteAsString pair like
        ''' s_TipoFianca_vrec.
        ''' </summary>
        Public Overridable Property s_Atividade_vrec As String
            Get
                If Me.IsColumnNull("Atividade_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(Me.GetField(fields.Atividade_vrec, "Atividade_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Atividade_vrec")
                Else
                    Atividade_vrec = Me.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' First of three Double columns ending in Baixa or Cessao. Each is read and cleared
        ''' independently of s_ValProvisaoCurto_Vrec and s_ValProvisaoLongo_VRec.
        ''' </summary>
        Public Overridable Property s_ValProvisaoCurtoBaixa_vrec As String
            Get
                If Me.IsColumnNull("ValProvisaoCurtoBaixa_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoCurtoBaixa_vrec, "ValProvisaoCurtoBaixa_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValProvisaoCurtoBaixa_vrec")
                Else
                    ValProvisaoCurtoBaixa_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column ValProvisaoLongoBaixa_vrec, built like s_ValProvisaoCurtoBaixa_vrec.
        ''' </summary>
        Public Overridable Property s_ValProvisaoLongoBaixa_vrec As String
            Get
                If Me.IsColumnNull("ValProvisaoLongoBaixa_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoLongoBaixa_vrec, "ValProvisaoLongoBaixa_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValProvisaoLongoBaixa_vrec")
                Else
                    ValProvisaoLongoBaixa_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Double column ValProvisaoCurtoCessao_vrec, with the same null-as-empty rule as every
        ''' other s_ property here.
        ''' </summary>
        Public Overridable Property s_ValProvisaoCurtoCessao_vrec As String
            Get
                If Me.IsColumnNull("ValProvisaoCurtoCessao_vrec") Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(Me.GetField(fields.ValProvisaoCurtoCessao_vrec, "ValProvisaoCurtoCessao_vrec"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("ValProvisaoCurtoCessao_vrec")
                Else
                    ValProvisaoCurtoCessao_vrec = Me.SetDoubleAsString(value)
                End If
            End Set
        End Property


End Class
