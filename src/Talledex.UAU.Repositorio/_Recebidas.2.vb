' Exposes typed, overridable properties on an abstract entity built on SqlClientEntity, one per
' named field, all with the same shape. Each getter calls GetField with a member of fields and the
' field's name as text. It passes the result to the base class's typed reader: GetDouble,
' GetString, GetByte, GetShort, GetInteger or GetDateTime. Each setter passes the same GetField
' result and the new value to the matching typed writer. No property holds state of its own, so
' every read and write goes through the base class and the properties can be used in any order.
' Because the class is MustInherit, only derived types are created, and an override that skips the
' base member also skips this storage.
Imports UAU.DAL
Imports System.Data.SqlClient

Imports UAUADODB

Partial Public MustInherit Class _Recebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity
    
    ''' <summary>
    ''' The getter and setter both give GetField the same pair, fields.VlCorrecaoAtr_Rec and the
    ''' text "VlCorrecaoAtr_Rec". A rename must change the property, the fields member and the
    ''' literal together, in both accessors, to keep the pattern every property here follows.
    ''' </summary>
    Public Overridable Property VlCorrecaoAtr_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlCorrecaoAtr_Rec, "VlCorrecaoAtr_Rec"))
        End Get
        Set(ByVal Value As Double)
            ' VB turns an assigned Nothing into the Double default, so it arrives here as 0.0. A
            ' cleared value and a stored zero therefore look the same by the time SetDouble sees
            ' them.
            Me.SetDouble(Me.GetField(fields.VlCorrecaoAtr_Rec, "VlCorrecaoAtr_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Double properties, a String setter passes Nothing through to SetString unchanged,
    ''' so Nothing and an empty string reach the base class as different values.
    ''' </summary>
    Public Overridable Property CapCorrecaoAtr_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapCorrecaoAtr_Rec, "CapCorrecaoAtr_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapCorrecaoAtr_Rec, "CapCorrecaoAtr_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CapJuros_Rec through CapDesconto_Rec repeat the String pattern, each with its own fields
    ''' member and literal. Copying one block to add another means changing all three names inside
    ''' it, in both Get and Set.
    ''' </summary>
    Public Overridable Property CapJuros_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapJuros_Rec, "CapJuros_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapJuros_Rec, "CapJuros_Rec"), Value)
        End Set
    End Property

    Public Overridable Property CapCorrecao_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapCorrecao_Rec, "CapCorrecao_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapCorrecao_Rec, "CapCorrecao_Rec"), Value)
        End Set
    End Property

    Public Overridable Property CapMulta_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapMulta_Rec, "CapMulta_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapMulta_Rec, "CapMulta_Rec"), Value)
        End Set
    End Property

    Public Overridable Property CapJurosAtr_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapJurosAtr_Rec, "CapJurosAtr_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapJurosAtr_Rec, "CapJurosAtr_Rec"), Value)
        End Set
    End Property

    Public Overridable Property CapAcrescimo_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapAcrescimo_Rec, "CapAcrescimo_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapAcrescimo_Rec, "CapAcrescimo_Rec"), Value)
        End Set
    End Property

    Public Overridable Property CapDesconto_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapDesconto_Rec, "CapDesconto_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapDesconto_Rec, "CapDesconto_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds only 0 to 255. Where implicit narrowing is allowed, assigning an Integer such
    ''' as 300 raises OverflowException during the caller's conversion, before SetByte runs.
    ''' </summary>
    Public Overridable Property Anexos_Rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_Rec, "Anexos_Rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_Rec, "Anexos_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the String pattern of the Cap properties above.
    ''' </summary>
    Public Overridable Property CapDescontoAntec_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapDescontoAntec_Rec, "CapDescontoAntec_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapDescontoAntec_Rec, "CapDescontoAntec_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VlJurosParcEmb_Rec and VlJurosParcEmbConf_Rec are separate Double fields. Setting one never
    ''' updates the other here, so any relation between them is kept by callers.
    ''' </summary>
    Public Overridable Property VlJurosParcEmb_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlJurosParcEmb_Rec, "VlJurosParcEmb_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlJurosParcEmb_Rec, "VlJurosParcEmb_Rec"), Value)
        End Set
    End Property

    Public Overridable Property VlJurosParcEmbConf_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlJurosParcEmbConf_Rec, "VlJurosParcEmbConf_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlJurosParcEmbConf_Rec, "VlJurosParcEmbConf_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as the interest fields above: VlCorrecaoEmb_Rec and VlCorrecaoEmbConf_Rec are
    ''' read and written independently.
    ''' </summary>
    Public Overridable Property VlCorrecaoEmb_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlCorrecaoEmb_Rec, "VlCorrecaoEmb_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlCorrecaoEmb_Rec, "VlCorrecaoEmb_Rec"), Value)
        End Set
    End Property

    Public Overridable Property VlCorrecaoEmbConf_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlCorrecaoEmbConf_Rec, "VlCorrecaoEmbConf_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlCorrecaoEmbConf_Rec, "VlCorrecaoEmbConf_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The text, value and Conf value for TaxaBol are three unrelated fields at this level. Each
    ''' goes through its own GetField pair, so none is derived from another.
    ''' </summary>
    Public Overridable Property CapTaxaBol_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapTaxaBol_Rec, "CapTaxaBol_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapTaxaBol_Rec, "CapTaxaBol_Rec"), Value)
        End Set
    End Property

    Public Overridable Property VlTaxaBol_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlTaxaBol_Rec, "VlTaxaBol_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlTaxaBol_Rec, "VlTaxaBol_Rec"), Value)
        End Set
    End Property

    Public Overridable Property VlTaxaBolConf_Rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.VlTaxaBolConf_Rec, "VlTaxaBolConf_Rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.VlTaxaBolConf_Rec, "VlTaxaBolConf_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer spans roughly minus to plus 2.1 billion, so any whole number that fits reaches
    ''' SetInteger as given.
    ''' </summary>
    Public Overridable Property NumCtp_Rec() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumCtp_Rec, "NumCtp_Rec"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumCtp_Rec, "NumCtp_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte field with the same 0 to 255 limit noted for Anexos_Rec.
    ''' </summary>
    Public Overridable Property OrigemCusta_Rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.OrigemCusta_Rec, "OrigemCusta_Rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.OrigemCusta_Rec, "OrigemCusta_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CobrarMulta_rec through CobrarCPMF_rec, plus RepassarLocador_rec, share one Byte shape.
    ''' Their lower-case _rec suffix is repeated exactly in each literal, so the literal's casing
    ''' follows the property name, not the _Rec used above.
    ''' </summary>
    Public Overridable Property CobrarMulta_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarMulta_rec, "CobrarMulta_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarMulta_rec, "CobrarMulta_rec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarJurosAtr_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarJurosAtr_rec, "CobrarJurosAtr_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarJurosAtr_rec, "CobrarJurosAtr_rec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarTxAdm_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarTxAdm_rec, "CobrarTxAdm_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarTxAdm_rec, "CobrarTxAdm_rec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarImposto_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarImposto_rec, "CobrarImposto_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarImposto_rec, "CobrarImposto_rec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarCorrecao_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarCorrecao_rec, "CobrarCorrecao_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarCorrecao_rec, "CobrarCorrecao_rec"), Value)
        End Set
    End Property

    Public Overridable Property CobrarCPMF_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.CobrarCPMF_rec, "CobrarCPMF_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CobrarCPMF_rec, "CobrarCPMF_rec"), Value)
        End Set
    End Property

    Public Overridable Property RepassarLocador_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.RepassarLocador_rec, "RepassarLocador_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.RepassarLocador_rec, "RepassarLocador_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValDescontoCusta_rec and its Conf partner are separate Double fields; nothing here keeps
    ''' them in step.
    ''' </summary>
    Public Overridable Property ValDescontoCusta_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValDescontoCusta_rec, "ValDescontoCusta_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValDescontoCusta_rec, "ValDescontoCusta_rec"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoCustaConf_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValDescontoCustaConf_rec, "ValDescontoCustaConf_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValDescontoCustaConf_rec, "ValDescontoCustaConf_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String companion to the two Double discount fields above, stored through its own GetField
    ''' pair.
    ''' </summary>
    Public Overridable Property CapDescontoCusta_rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapDescontoCusta_rec, "CapDescontoCusta_rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapDescontoCusta_rec, "CapDescontoCusta_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same independent Double pairing as the cost discount fields, here for tax.
    ''' </summary>
    Public Overridable Property ValDescontoImposto_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValDescontoImposto_rec, "ValDescontoImposto_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValDescontoImposto_rec, "ValDescontoImposto_rec"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoImpostoConf_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValDescontoImpostoConf_rec, "ValDescontoImpostoConf_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValDescontoImpostoConf_rec, "ValDescontoImpostoConf_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short spans -32768 to 32767. A count of 40000 held in an Integer overflows in the caller's
    ''' conversion, not in SetShort.
    ''' </summary>
    Public Overridable Property TotParcGrupo_rec() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.TotParcGrupo_rec, "TotParcGrupo_rec"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.TotParcGrupo_rec, "TotParcGrupo_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing stores DateTime.MinValue, because VB converts Nothing to the default
    ''' DateTime. The getter can only return a DateTime value, never Nothing.
    ''' </summary>
    Public Overridable Property DataCad_Rec() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_Rec, "DataCad_Rec"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_Rec, "DataCad_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Despite the Dt prefix, this field is typed as Byte and goes through GetByte and SetByte, not
    ''' the DateTime readers.
    ''' </summary>
    Public Overridable Property DtJurosComJuros_Rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.DtJurosComJuros_Rec, "DtJurosComJuros_Rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.DtJurosComJuros_Rec, "DtJurosComJuros_Rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Free text goes to SetString exactly as given, including Nothing.
    ''' </summary>
    Public Overridable Property Obs_rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.Obs_rec, "Obs_rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Obs_rec, "Obs_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime handling as DataCad_Rec, including MinValue when Nothing is assigned.
    ''' </summary>
    Public Overridable Property DataIniPeriodoAluguel_rec() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataIniPeriodoAluguel_rec, "DataIniPeriodoAluguel_rec"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataIniPeriodoAluguel_rec, "DataIniPeriodoAluguel_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String field using the same get and set pattern as the Cap properties.
    ''' </summary>
    Public Overridable Property CapRepasse_Rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.CapRepasse_Rec, "CapRepasse_Rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CapRepasse_Rec, "CapRepasse_Rec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Short field with the -32768 to 32767 range noted for TotParcGrupo_rec.
    ''' </summary>
    Public Overridable Property NumeroBanco_rec() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.NumeroBanco_rec, "NumeroBanco_rec"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.NumeroBanco_rec, "NumeroBanco_rec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Kept as String, so any leading zeros or separators in the value reach SetString exactly as
    ''' given.
    ''' </summary>
    Public Overridable Property ContaBanco_rec() As String
        Get
            Return Me.GetString(Me.GetField(fields.ContaBanco_rec, "ContaBanco_rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ContaBanco_rec, "ContaBanco_rec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer field, handled like NumCtp_Rec.
    ''' </summary>
    Public Overridable Property NumPcb_rec() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumPcb_rec, "NumPcb_rec"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumPcb_rec, "NumPcb_rec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime field; an assigned Nothing becomes DateTime.MinValue, as with the other date
    ''' properties.
    ''' </summary>
    Public Overridable Property DataSegJuros_rec() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataSegJuros_rec, "DataSegJuros_rec"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataSegJuros_rec, "DataSegJuros_rec"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Double field; an assigned Nothing arrives as 0.0.
    ''' </summary>
    Public Overridable Property PorcSegJuros_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcSegJuros_rec, "PorcSegJuros_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.PorcSegJuros_rec, "PorcSegJuros_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CarenciaAtraso_rec and CarenciaAtrasoCorrecao_rec are separate Short fields, each with its
    ''' own GetField pair.
    ''' </summary>
    Public Overridable Property CarenciaAtraso_rec() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.CarenciaAtraso_rec, "CarenciaAtraso_rec"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.CarenciaAtraso_rec, "CarenciaAtraso_rec"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtrasoCorrecao_rec() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.CarenciaAtrasoCorrecao_rec, "CarenciaAtrasoCorrecao_rec"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.CarenciaAtrasoCorrecao_rec, "CarenciaAtrasoCorrecao_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Cobrar properties above, which are Byte, this one is a Short and goes through
    ''' GetShort and SetShort.
    ''' </summary>
    Public Overridable Property CobrarJurosProRata_rec() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.CobrarJurosProRata_rec, "CobrarJurosProRata_rec"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.CobrarJurosProRata_rec, "CobrarJurosProRata_rec"), Value)
        End Set
    End Property
	
    ''' <summary>
    ''' Byte field with the 0 to 255 range.
    ''' </summary>
    Public Overridable Property TipoSeguro_rec() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoSeguro_rec, "TipoSeguro_rec"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.TipoSeguro_rec, "TipoSeguro_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Doubles are binary floating point, so an amount such as 0.1 is held only approximately.
    ''' Adding this value to ValorJurosPrice_rec can leave a tiny rounding difference from the exact
    ''' decimal total.
    ''' </summary>
    Public Overridable Property ValorPrincipalPrice_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValorPrincipalPrice_rec, "ValorPrincipalPrice_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValorPrincipalPrice_rec, "ValorPrincipalPrice_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last field on the class. Its getter and setter use the same GetField pair, so both accessors
    ''' always address the same stored value.
    ''' </summary>
    Public Overridable Property ValorJurosPrice_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValorJurosPrice_rec, "ValorJurosPrice_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValorJurosPrice_rec, "ValorJurosPrice_rec"), Value)
        End Set
    End Property
End Class
