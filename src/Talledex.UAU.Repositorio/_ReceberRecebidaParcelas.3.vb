' Adds column accessors to a partial entity class that derives from SqlClientEntity, each
' resolving its column through MyBase.GetField with a member of fields plus the column's name as
' text. The first group reads and writes DateTime and Int32 columns directly through the base
' class's typed getters and setters. The s_ group gives a null-aware string view of each column: a
' null column reads as String.Empty, and assigning an empty string sets the column to null. A
' non-empty string is converted by the matching base SetXAsString helper and assigned to the typed
' property of the same name, so both views share one stored value.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Unlike the s_ properties below, this getter makes no IsColumnNull test, so a null column is
    ''' not reported as such here; callers that must tell null apart need
    ''' IsColumnNull("DataCad_Prc") first, as the s_ getters do.
    ''' </summary>
    Public Overridable Property DataCad_Prc As System.DateTime
        Get
            ' GetField is given both the fields member and the literal column name; the two must
            ' name the same column, so a rename has to change both together.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Prc, "DataCad_Prc"))
        End Get
        Set(ByVal value As System.DateTime)
            ' In VB, assigning Nothing to a DateTime yields DateTime.MinValue, so this setter
            ' always writes a date value and never makes the column null; only SetColumnNull does
            ' that.
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Prc, "DataCad_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same direct DateTime pattern as DataCad_Prc, reading and writing with no null handling of
    ''' its own.
    ''' </summary>
    Public Overridable Property DataIniPeriodoAluguel_Prc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniPeriodoAluguel_Prc, "DataIniPeriodoAluguel_Prc"))
        End Get
        Set(ByVal value As System.DateTime)
            ' The value is passed through unchanged; any range or rounding rules for the date
            ' belong to SetDateTime, not to this property.
            MyBase.SetDateTime(MyBase.GetField(fields.DataIniPeriodoAluguel_Prc, "DataIniPeriodoAluguel_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column read and written directly; assigning Nothing in VB passes 0, which is stored as
    ''' a number rather than as a null column.
    ''' </summary>
    Public Overridable Property FechouVenda_prc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.FechouVenda_prc, "FechouVenda_prc"))
        End Get
        Set(ByVal value As Int32)
            ' Uses SetInteger, the same helper family whose GetIntegerAsString and
            ' SetIntegerAsString counterparts back s_NumVend_prc and s_NumParc_prc below.
            MyBase.SetInteger(MyBase.GetField(fields.FechouVenda_prc, "FechouVenda_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCadastro_prc is a separate column from DataCad_Prc above, each with its own fields
    ''' member and name text; mixing them up would read or write the wrong date.
    ''' </summary>
    Public Overridable Property DataCadastro_prc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCadastro_prc, "DataCadastro_prc"))
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCadastro_prc, "DataCadastro_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Another direct DateTime accessor; like the others in this first group it has no string
    ''' counterpart in this part of the class.
    ''' </summary>
    Public Overridable Property DataVisao_prc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVisao_prc, "DataVisao_prc"))
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVisao_prc, "DataVisao_prc"), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of a Long column. Example: with the column null the getter returns ""; assigning
    ''' "42" converts it with SetLongAsString and stores it through Num_rrc; assigning "" sets the
    ''' column back to null.
    ''' </summary>
    Public Overridable Property s_Num_rrc As String
        Get
            ' The null test comes before GetField so GetLongAsString is only ever called for a
            ' column that holds a value.
            If Me.IsColumnNull("Num_rrc") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rrc, "Num_rrc"))
            End If
        End Get
        Set(ByVal value As String)
            ' The VB = operator on strings treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column; a space-only string is not empty and goes on to the
            ' conversion.
            If String.Empty = value Then
                Me.SetColumnNull("Num_rrc")
            Else
                ' The converted value is assigned through Me.Num_rrc rather than a base setter, so
                ' whatever that typed property does on assignment applies to string input too.
                Me.Num_rrc = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-aware pattern over a Short column, using the GetShortAsString and SetShortAsString
    ''' pair.
    ''' </summary>
    Public Overridable Property s_Empresa_prc As String
        Get
            If Me.IsColumnNull("Empresa_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_prc, "Empresa_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_prc")
            Else
                Me.Empresa_prc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Over a String column the mapping has a consequence: an empty string can never be written
    ''' through this property, because "" turns into a null column, and reading it back gives ""
    ''' again.
    ''' </summary>
    Public Overridable Property s_Obra_Prc As String
        Get
            If Me.IsColumnNull("Obra_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Prc, "Obra_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Obra_Prc")
            Else
                ' Non-empty text still passes through SetStringAsString before reaching Obra_Prc,
                ' so any trimming or sizing it applies happens here as well.
                Me.Obra_Prc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; same round trip, where "" and Nothing both mean null.
    ''' </summary>
    Public Overridable Property s_NumVend_prc As String
        Get
            If Me.IsColumnNull("NumVend_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_prc, "NumVend_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumVend_prc")
            Else
                Me.NumVend_prc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double-valued columns from here down to s_Valor_PrcVenda share one form:
    ''' GetDoubleAsString when reading and SetDoubleAsString when writing, with the empty string
    ''' standing for null.
    ''' </summary>
    Public Overridable Property s_ValorCorrecao_prcVenda As String
        Get
            If Me.IsColumnNull("ValorCorrecao_prcVenda") Then
                Return String.Empty
            Else
                ' The text returned comes entirely from GetDoubleAsString, so any formatting of
                ' decimals is decided by that helper, not here.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCorrecao_prcVenda, "ValorCorrecao_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorCorrecao_prcVenda")
            Else
                Me.ValorCorrecao_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; a null column reads as "" rather than as a zero amount, so callers can tell
    ''' an unset value from 0.
    ''' </summary>
    Public Overridable Property s_ValorCorrecaoAtr_prcVenda As String
        Get
            If Me.IsColumnNull("ValorCorrecaoAtr_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCorrecaoAtr_prcVenda, "ValorCorrecaoAtr_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorCorrecaoAtr_prcVenda")
            Else
                Me.ValorCorrecaoAtr_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double pattern; assigning "0" stores a zero value, while assigning "" clears the column
    ''' to null.
    ''' </summary>
    Public Overridable Property s_ValorJurosParc_prcVenda As String
        Get
            If Me.IsColumnNull("ValorJurosParc_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorJurosParc_prcVenda, "ValorJurosParc_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorJurosParc_prcVenda")
            Else
                Me.ValorJurosParc_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the standard null-to-empty mapping in both directions.
    ''' </summary>
    Public Overridable Property s_ValorMulta_prcVenda As String
        Get
            If Me.IsColumnNull("ValorMulta_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMulta_prcVenda, "ValorMulta_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorMulta_prcVenda")
            Else
                Me.ValorMulta_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; the IsColumnNull and SetColumnNull name text must match the GetField name
    ''' text, or the null check and the value would refer to different columns.
    ''' </summary>
    Public Overridable Property s_ValorJuros_prcVenda As String
        Get
            If Me.IsColumnNull("ValorJuros_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorJuros_prcVenda, "ValorJuros_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorJuros_prcVenda")
            Else
                Me.ValorJuros_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the shared s_ pattern.
    ''' </summary>
    Public Overridable Property s_ValorAcres_prcVenda As String
        Get
            If Me.IsColumnNull("ValorAcres_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAcres_prcVenda, "ValorAcres_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorAcres_prcVenda")
            Else
                Me.ValorAcres_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; a non-empty value is parsed by SetDoubleAsString before it reaches
    ''' ValorDesconto_prcVenda.
    ''' </summary>
    Public Overridable Property s_ValorDesconto_prcVenda As String
        Get
            If Me.IsColumnNull("ValorDesconto_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDesconto_prcVenda, "ValorDesconto_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorDesconto_prcVenda")
            Else
                Me.ValorDesconto_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same empty-string-means-null rule.
    ''' </summary>
    Public Overridable Property s_VlrDescAdiant_prcVenda As String
        Get
            If Me.IsColumnNull("VlrDescAdiant_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDescAdiant_prcVenda, "VlrDescAdiant_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("VlrDescAdiant_prcVenda")
            Else
                Me.VlrDescAdiant_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; follows the same null-aware getter and setter as its neighbours.
    ''' </summary>
    Public Overridable Property s_ValDescontoCusta_prc As String
        Get
            If Me.IsColumnNull("ValDescontoCusta_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValDescontoCusta_prc")
            Else
                Me.ValDescontoCusta_prc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; a null column reads as String.Empty.
    ''' </summary>
    Public Overridable Property s_ValDescontoImposto_prc As String
        Get
            If Me.IsColumnNull("ValDescontoImposto_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValDescontoImposto_prc")
            Else
                Me.ValDescontoImposto_prc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; assigning Nothing behaves like assigning "" and nulls the column.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoEmb_prcVenda As String
        Get
            If Me.IsColumnNull("VlCorrecaoEmb_prcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlCorrecaoEmb_prcVenda, "VlCorrecaoEmb_prcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("VlCorrecaoEmb_prcVenda")
            Else
                Me.VlCorrecaoEmb_prcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column handled by the shared GetDoubleAsString and SetDoubleAsString pair.
    ''' </summary>
    Public Overridable Property s_ValorResiduo_Prc As String
        Get
            If Me.IsColumnNull("ValorResiduo_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorResiduo_Prc")
            Else
                Me.ValorResiduo_Prc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the Double group; the conversion runs only for non-empty input.
    ''' </summary>
    Public Overridable Property s_Valor_PrcVenda As String
        Get
            If Me.IsColumnNull("Valor_PrcVenda") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PrcVenda, "Valor_PrcVenda"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Valor_PrcVenda")
            Else
                Me.Valor_PrcVenda = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column, so as with s_Obra_Prc an empty value is always stored as null.
    ''' </summary>
    Public Overridable Property s_Tipo_Prc As String
        Get
            If Me.IsColumnNull("Tipo_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Prc, "Tipo_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Tipo_Prc")
            Else
                Me.Tipo_Prc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Example: assigning "3" stores 3 through NumParc_prc; assigning "" leaves
    ''' NumParc_prc null and s_NumParc_prc then reads "".
    ''' </summary>
    Public Overridable Property s_NumParc_prc As String
        Get
            If Me.IsColumnNull("NumParc_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_prc, "NumParc_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumParc_prc")
            Else
                Me.NumParc_prc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same mapping as s_NumParc_prc but its own fields member and name.
    ''' </summary>
    Public Overridable Property s_NumParcGer_prc As String
        Get
            If Me.IsColumnNull("NumParcGer_prc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_prc, "NumParcGer_prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumParcGer_prc")
            Else
                Me.NumParcGer_prc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column; text goes through SetStringAsString, and "" becomes null.
    ''' </summary>
    Public Overridable Property s_IdxReaj_Prc As String
        Get
            If Me.IsColumnNull("IdxReaj_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("IdxReaj_Prc")
            Else
                Me.IdxReaj_Prc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the pattern of the Double group above.
    ''' </summary>
    Public Overridable Property s_Multa_ven As String
        Get
            If Me.IsColumnNull("Multa_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Multa_ven, "Multa_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Multa_ven")
            Else
                Me.Multa_ven = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column: a null column reads as "" instead of a true or false text, giving three
    ''' states in string form.
    ''' </summary>
    Public Overridable Property s_MultaFracionada_ven As String
        Get
            If Me.IsColumnNull("MultaFracionada_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MultaFracionada_ven, "MultaFracionada_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("MultaFracionada_ven")
            Else
                ' Non-empty text is handed to SetBooleanAsString, so which words count as true or
                ' false is decided by that helper.
                Me.MultaFracionada_ven = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the shared null-aware mapping.
    ''' </summary>
    Public Overridable Property s_Juros_ven As String
        Get
            If Me.IsColumnNull("Juros_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Juros_ven, "Juros_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Juros_ven")
            Else
                Me.Juros_ven = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column; no empty string can be stored through this property.
    ''' </summary>
    Public Overridable Property s_ComoParc_Prc As String
        Get
            If Me.IsColumnNull("ComoParc_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ComoParc_Prc, "ComoParc_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ComoParc_Prc")
            Else
                Me.ComoParc_Prc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column read with GetShortAsString and written with SetShortAsString.
    ''' </summary>
    Public Overridable Property s_TotParc_Prc As String
        Get
            If Me.IsColumnNull("TotParc_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TotParc_Prc")
            Else
                Me.TotParc_Prc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_ValorTaxaBol_Prc As String
        Get
            If Me.IsColumnNull("ValorTaxaBol_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTaxaBol_Prc, "ValorTaxaBol_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorTaxaBol_Prc")
            Else
                Me.ValorTaxaBol_Prc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; "" clears it, any other text is converted and assigned to JurosParc_prc.
    ''' </summary>
    Public Overridable Property s_JurosParc_Prc As String
        Get
            If Me.IsColumnNull("JurosParc_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.JurosParc_Prc, "JurosParc_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("JurosParc_Prc")
            Else
                Me.JurosParc_Prc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column, using the GetByteAsString and SetByteAsString pair with the same
    ''' empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AmortParc_Prc As String
        Get
            If Me.IsColumnNull("AmortParc_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AmortParc_Prc, "AmortParc_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("AmortParc_Prc")
            Else
                Me.AmortParc_Prc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column with the standard mapping.
    ''' </summary>
    Public Overridable Property s_GrupoIdx_Prc As String
        Get
            If Me.IsColumnNull("GrupoIdx_Prc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("GrupoIdx_Prc")
            Else
                Me.GrupoIdx_Prc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column shown as text: null reads as "", and only this string form can clear the
    ''' column, since a DateTime value itself cannot be null.
    ''' </summary>
    Public Overridable Property s_Data_Prc As String
        Get
            If Me.IsColumnNull("Data_Prc") Then
                Return String.Empty
            Else
                ' The date's text form comes from GetDateTimeAsString, so its format is set by
                ' that helper.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Prc, "Data_Prc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Data_Prc")
            Else
                ' Non-empty text is parsed by SetDateTimeAsString before it is stored through
                ' Data_Prc.
                Me.Data_Prc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column in string form, following the same pattern as s_Data_Prc.
    ''' </summary>
    Public Overridable Property s_DataCad_ven As String
        Get
            If Me.IsColumnNull("DataCad_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ven, "DataCad_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_ven")
            Else
                Me.DataCad_ven = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; "" or Nothing sets it to null.
    ''' </summary>
    Public Overridable Property s_Data_ven As String
        Get
            If Me.IsColumnNull("Data_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ven, "Data_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Data_ven")
            Else
                Me.Data_ven = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; a null column reads as "", so callers test for an empty string rather than
    ''' a sentinel date.
    ''' </summary>
    Public Overridable Property s_DataCancel_ven As String
        Get
            If Me.IsColumnNull("DataCancel_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCancel_ven, "DataCancel_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCancel_ven")
            Else
                Me.DataCancel_ven = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; the last of the date string accessors, with the same null-aware round trip.
    ''' </summary>
    Public Overridable Property s_DataCessao_ven As String
        Get
            If Me.IsColumnNull("DataCessao_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCessao_ven, "DataCessao_ven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCessao_ven")
            Else
                ' Assigning through DataCessao_ven means the typed property's own setter handles
                ' the parsed date.
                Me.DataCessao_ven = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

End Class
