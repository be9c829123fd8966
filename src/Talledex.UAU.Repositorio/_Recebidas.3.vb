' Exposes one record's columns in two ways: as typed properties and as string wrappers, on top of
' the SqlClientEntity base class. Five properties read and write Boolean, String, Double and
' Integer columns directly, using GetField and the base class's typed accessors, with no null
' check. Each s_ property tests IsColumnNull by column name, and on a null column it returns
' String.Empty. Otherwise it formats the stored value with the matching Get…AsString helper. On
' write, String.Empty (or Nothing) calls SetColumnNull. Any other text is converted by the
' matching Set…AsString helper and assigned to the typed property of the same column, so every
' text write ends in that property's own setter.
Partial Public MustInherit Class _Recebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Reads and writes the flag through GetBoolean and SetBoolean. Unlike the s_ wrappers below,
    ''' nothing here tests IsColumnNull first, so what a null column yields depends on GetBoolean
    ''' alone.
    ''' </summary>
    Public Overridable Property CobrarJurosProRataPrimeiroMes_rec() As Boolean
        Get
            ' Every accessor passes GetField both a Fields member and the literal column name.
            ' When a column is renamed, both arguments need to change together.
            Return Me.GetBoolean(Me.GetField(Fields.CobrarJurosProRataPrimeiroMes_rec, "CobrarJurosProRataPrimeiroMes_rec"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Fields.CobrarJurosProRataPrimeiroMes_rec, "CobrarJurosProRataPrimeiroMes_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text goes to SetString as given. An empty string here is not turned into SetColumnNull,
    ''' which is how the s_ wrappers treat it.
    ''' </summary>
    Public Overridable Property CapDescontoCondicional_rec() As String
        Get
            Return Me.GetString(Me.GetField(Fields.CapDescontoCondicional_rec, "CapDescontoCondicional_rec"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Fields.CapDescontoCondicional_rec, "CapDescontoCondicional_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This column and ValDescontoCondicionalConf_rec below are separate fields with separate
    ''' accessors. Writing one leaves the other unchanged, so callers that need both must set both.
    ''' </summary>
    Public Overridable Property ValDescontoCondicional_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(Fields.ValDescontoCondicional_rec, "ValDescontoCondicional_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Fields.ValDescontoCondicional_rec, "ValDescontoCondicional_rec"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoCondicionalConf_rec() As Double
        Get
            Return Me.GetDouble(Me.GetField(Fields.ValDescontoCondicionalConf_rec, "ValDescontoCondicionalConf_rec"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Fields.ValDescontoCondicionalConf_rec, "ValDescontoCondicionalConf_rec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Takes and returns an Integer directly, so callers holding text must parse it themselves
    ''' before assigning.
    ''' </summary>
    Public Overridable Property NumMdrPreferencial_rec() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Fields.NumMdrPreferencial_rec, "NumMdrPreferencial_rec"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Fields.NumMdrPreferencial_rec, "NumMdrPreferencial_rec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Text view of Empresa_rec built on the Short helper pair. A null column reads as
    ''' String.Empty, and String.Empty written back makes the column null again.
    ''' </summary>
    Public Overridable Property s_Empresa_rec() As String
        Get
            ' The null test uses only the column name, while the read below also passes the Fields
            ' member. Both must name the same column for the test to guard that read.
            If Me.IsColumnNull("Empresa_rec") Then
                Return String.Empty
            Else
                Return GetShortAsString(Me.GetField(Fields.Empresa_rec, "Empresa_rec"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning either one
            ' nulls the column. A single space is not equal, so it goes to SetShortAsString
            ' instead of the null path.
            If String.Empty = Value Then
                SetColumnNull("Empresa_rec")
            Else
                ' The value is assigned through the Empresa_rec property rather than written with
                ' a base-class setter. Any logic in that property's setter therefore runs for text
                ' writes too.
                Me.Empresa_rec = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: setting s_NumVend_Rec = "" calls SetColumnNull("NumVend_Rec"). Reading
    ''' s_NumVend_Rec afterwards finds the column null and returns String.Empty, so the empty value
    ''' round-trips.
    ''' </summary>
    Public Overridable Property s_NumVend_Rec() As String
        Get
            If Me.IsColumnNull("NumVend_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.GetField(Fields.NumVend_Rec, "NumVend_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumVend_Rec")
            Else
                Me.NumVend_Rec = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column, null and empty text merge. A null column reads as String.Empty, and
    ''' writing String.Empty stores null, so this wrapper can never store an empty non-null value.
    ''' </summary>
    Public Overridable Property s_Obra_Rec() As String
        Get
            If Me.IsColumnNull("Obra_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.Obra_Rec, "Obra_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obra_Rec")
            Else
                ' Although the input is already text, it still passes through SetStringAsString
                ' before reaching Obra_Rec.
                Me.Obra_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Nothing here validates the text before SetIntegerAsString. What happens with non-numeric
    ''' input such as "abc" is decided entirely by that helper.
    ''' </summary>
    Public Overridable Property s_NumParc_Rec() As String
        Get
            If Me.IsColumnNull("NumParc_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.GetField(Fields.NumParc_Rec, "NumParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParc_Rec")
            Else
                ' Only the exact empty string is mapped to null. "0" is converted and stored as a
                ' value, so reading it back does not give String.Empty.
                Me.NumParc_Rec = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column using the String helper pair, with the same null-and-empty rules as s_Obra_Rec.
    ''' </summary>
    Public Overridable Property s_ParcType_Rec() As String
        Get
            If Me.IsColumnNull("ParcType_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.ParcType_Rec, "ParcType_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ParcType_Rec")
            Else
                Me.ParcType_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same String pattern, bound to Tipo_Rec. Writing "" here nulls only this column.
    ''' </summary>
    Public Overridable Property s_Tipo_Rec() As String
        Get
            If Me.IsColumnNull("Tipo_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.Tipo_Rec, "Tipo_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_Rec")
            Else
                Me.Tipo_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Integer pattern as s_NumParc_Rec but bound to its own column. Changing one never
    ''' affects the other.
    ''' </summary>
    Public Overridable Property s_NumParcGer_Rec() As String
        Get
            If Me.IsColumnNull("NumParcGer_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.GetField(Fields.NumParcGer_Rec, "NumParcGer_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParcGer_Rec")
            Else
                Me.NumParcGer_Rec = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Num… columns above, this one uses the Double helpers. Its text form therefore
    ''' follows GetDoubleAsString's formatting, not GetIntegerAsString's.
    ''' </summary>
    Public Overridable Property s_NumReceb_Rec() As String
        Get
            If Me.IsColumnNull("NumReceb_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.NumReceb_Rec, "NumReceb_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumReceb_Rec")
            Else
                Me.NumReceb_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Dates travel as text through GetDateTimeAsString and SetDateTimeAsString. s_DataVenci_Rec
    ''' and s_DtIdxParc_Rec use the same pair, so their text forms match this one.
    ''' </summary>
    Public Overridable Property s_Data_Rec() As String
        Get
            If Me.IsColumnNull("Data_Rec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.GetField(Fields.Data_Rec, "Data_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Data_Rec")
            Else
                ' Only the converted value reaches Data_Rec. Text that SetDateTimeAsString cannot
                ' parse fails or is handled there, before any assignment happens.
                Me.Data_Rec = SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Double column. Whatever scale the stored number uses is passed through unchanged by the
    ''' helpers; nothing here multiplies or divides it.
    ''' </summary>
    Public Overridable Property s_PorcentVl_Rec() As String
        Get
            If Me.IsColumnNull("PorcentVl_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.PorcentVl_Rec, "PorcentVl_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcentVl_Rec")
            Else
                Me.PorcentVl_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Valor_Rec and ValorConf_Rec are independent Double columns, each with its own null state.
    ''' One can be null while the other holds a value.
    ''' </summary>
    Public Overridable Property s_Valor_Rec() As String
        Get
            If Me.IsColumnNull("Valor_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.Valor_Rec, "Valor_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Valor_Rec")
            Else
                Me.Valor_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing this column with "" leaves Valor_Rec as it was.
    ''' </summary>
    Public Overridable Property s_ValorConf_Rec() As String
        Get
            If Me.IsColumnNull("ValorConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.ValorConf_Rec, "ValorConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorConf_Rec")
            Else
                Me.ValorConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double pattern for VlCorrecao_Rec. Its pair VlCorrecaoConf_Rec follows directly below.
    ''' </summary>
    Public Overridable Property s_VlCorrecao_Rec() As String
        Get
            If Me.IsColumnNull("VlCorrecao_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlCorrecao_Rec, "VlCorrecao_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlCorrecao_Rec")
            Else
                Me.VlCorrecao_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of s_VlCorrecao_Rec: each wrapper checks and nulls only its own column name.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoConf_Rec() As String
        Get
            If Me.IsColumnNull("VlCorrecaoConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlCorrecaoConf_Rec, "VlCorrecaoConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlCorrecaoConf_Rec")
            Else
                Me.VlCorrecaoConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlMulta_Rec. A null column gives String.Empty, not "0", so callers
    ''' summing the text values must handle empty strings.
    ''' </summary>
    Public Overridable Property s_VlMulta_Rec() As String
        Get
            If Me.IsColumnNull("VlMulta_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlMulta_Rec, "VlMulta_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlMulta_Rec")
            Else
                Me.VlMulta_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pair of s_VlMulta_Rec with its own column and null state.
    ''' </summary>
    Public Overridable Property s_VlMultaConf_Rec() As String
        Get
            If Me.IsColumnNull("VlMultaConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlMultaConf_Rec, "VlMultaConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlMultaConf_Rec")
            Else
                Me.VlMultaConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlJurosParc_Rec. It is a distinct column from JurosParc_Rec further down,
    ''' which has its own wrapper.
    ''' </summary>
    Public Overridable Property s_VlJurosParc_Rec() As String
        Get
            If Me.IsColumnNull("VlJurosParc_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlJurosParc_Rec, "VlJurosParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJurosParc_Rec")
            Else
                Me.VlJurosParc_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conf counterpart of s_VlJurosParc_Rec, stored separately.
    ''' </summary>
    Public Overridable Property s_VlJurosParcConf_Rec() As String
        Get
            If Me.IsColumnNull("VlJurosParcConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlJurosParcConf_Rec, "VlJurosParcConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJurosParcConf_Rec")
            Else
                Me.VlJurosParcConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlJuros_Rec, separate from the VlJurosParc_Rec pair above.
    ''' </summary>
    Public Overridable Property s_VlJuros_Rec() As String
        Get
            If Me.IsColumnNull("VlJuros_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlJuros_Rec, "VlJuros_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJuros_Rec")
            Else
                Me.VlJuros_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conf counterpart of s_VlJuros_Rec, with the same empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_VlJurosConf_Rec() As String
        Get
            If Me.IsColumnNull("VlJurosConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlJurosConf_Rec, "VlJurosConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlJurosConf_Rec")
            Else
                Me.VlJurosConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlDesconto_Rec. It shares no storage with the ValDescontoCondicional_rec
    ''' properties at the top of the class.
    ''' </summary>
    Public Overridable Property s_VlDesconto_Rec() As String
        Get
            If Me.IsColumnNull("VlDesconto_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlDesconto_Rec, "VlDesconto_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlDesconto_Rec")
            Else
                Me.VlDesconto_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conf counterpart of s_VlDesconto_Rec.
    ''' </summary>
    Public Overridable Property s_VlDescontoConf_Rec() As String
        Get
            If Me.IsColumnNull("VlDescontoConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlDescontoConf_Rec, "VlDescontoConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlDescontoConf_Rec")
            Else
                Me.VlDescontoConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' In this pair the Conf wrapper is declared first. Declaration order has no effect, because
    ''' each property touches only its own column.
    ''' </summary>
    Public Overridable Property s_VlAcresConf_Rec() As String
        Get
            If Me.IsColumnNull("VlAcresConf_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlAcresConf_Rec, "VlAcresConf_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlAcresConf_Rec")
            Else
                Me.VlAcresConf_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for VlAcres_Rec, independent of s_VlAcresConf_Rec above.
    ''' </summary>
    Public Overridable Property s_VlAcres_Rec() As String
        Get
            If Me.IsColumnNull("VlAcres_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.VlAcres_Rec, "VlAcres_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlAcres_Rec")
            Else
                Me.VlAcres_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Status_Rec uses the Byte helper pair. Text is converted by SetByteAsString before it reaches
    ''' the typed Status_Rec property.
    ''' </summary>
    Public Overridable Property s_Status_Rec() As String
        Get
            If Me.IsColumnNull("Status_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.GetField(Fields.Status_Rec, "Status_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Status_Rec")
            Else
                ' A status given as text such as "2" is parsed here. "" never reaches this line,
                ' because it takes the SetColumnNull branch instead.
                Me.Status_Rec = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column for User_Rec. Passing Nothing nulls it exactly as "" does.
    ''' </summary>
    Public Overridable Property s_User_Rec() As String
        Get
            If Me.IsColumnNull("User_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.User_Rec, "User_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("User_Rec")
            Else
                Me.User_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same String pattern for UserDesc_Rec, independent of s_User_Rec.
    ''' </summary>
    Public Overridable Property s_UserDesc_Rec() As String
        Get
            If Me.IsColumnNull("UserDesc_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.UserDesc_Rec, "UserDesc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UserDesc_Rec")
            Else
                Me.UserDesc_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer wrapper for OrigParc_Rec, using the same helpers as s_NumParc_Rec.
    ''' </summary>
    Public Overridable Property s_OrigParc_Rec() As String
        Get
            If Me.IsColumnNull("OrigParc_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.GetField(Fields.OrigParc_Rec, "OrigParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("OrigParc_Rec")
            Else
                Me.OrigParc_Rec = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for DataVenci_Rec. A null column reads as String.Empty, not as a default date
    ''' string.
    ''' </summary>
    Public Overridable Property s_DataVenci_Rec() As String
        Get
            If Me.IsColumnNull("DataVenci_Rec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.GetField(Fields.DataVenci_Rec, "DataVenci_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataVenci_Rec")
            Else
                Me.DataVenci_Rec = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer wrapper for Cliente_Rec. Writing "" removes the stored number by nulling the column,
    ''' not by storing 0.
    ''' </summary>
    Public Overridable Property s_Cliente_Rec() As String
        Get
            If Me.IsColumnNull("Cliente_Rec") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.GetField(Fields.Cliente_Rec, "Cliente_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Cliente_Rec")
            Else
                Me.Cliente_Rec = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for EParte_Rec, following the same pattern as s_Status_Rec.
    ''' </summary>
    Public Overridable Property s_EParte_Rec() As String
        Get
            If Me.IsColumnNull("EParte_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.GetField(Fields.EParte_Rec, "EParte_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EParte_Rec")
            Else
                Me.EParte_Rec = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double wrapper for JurosParc_Rec, which is a different column from VlJurosParc_Rec.
    ''' </summary>
    Public Overridable Property s_JurosParc_Rec() As String
        Get
            If Me.IsColumnNull("JurosParc_Rec") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.GetField(Fields.JurosParc_Rec, "JurosParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("JurosParc_Rec")
            Else
                Me.JurosParc_Rec = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for ComoParc_Rec. Text is passed through SetStringAsString before it is
    ''' assigned.
    ''' </summary>
    Public Overridable Property s_ComoParc_Rec() As String
        Get
            If Me.IsColumnNull("ComoParc_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.ComoParc_Rec, "ComoParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ComoParc_Rec")
            Else
                Me.ComoParc_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for IdxReaj_Rec. A null column and empty text both read as String.Empty.
    ''' </summary>
    Public Overridable Property s_IdxReaj_Rec() As String
        Get
            If Me.IsColumnNull("IdxReaj_Rec") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.GetField(Fields.IdxReaj_Rec, "IdxReaj_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IdxReaj_Rec")
            Else
                Me.IdxReaj_Rec = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for AmortParc_Rec. Text outside what SetByteAsString accepts is handled by that
    ''' helper.
    ''' </summary>
    Public Overridable Property s_AmortParc_Rec() As String
        Get
            If Me.IsColumnNull("AmortParc_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.GetField(Fields.AmortParc_Rec, "AmortParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AmortParc_Rec")
            Else
                Me.AmortParc_Rec = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte wrapper for BegEndParc_Rec, following the same null and conversion rules as
    ''' s_AmortParc_Rec.
    ''' </summary>
    Public Overridable Property s_BegEndParc_Rec() As String
        Get
            If Me.IsColumnNull("BegEndParc_Rec") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.GetField(Fields.BegEndParc_Rec, "BegEndParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BegEndParc_Rec")
            Else
                Me.BegEndParc_Rec = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for DtIdxParc_Rec, formatted and parsed by the same DateTime helpers as
    ''' s_Data_Rec.
    ''' </summary>
    Public Overridable Property s_DtIdxParc_Rec() As String
        Get
            If Me.IsColumnNull("DtIdxParc_Rec") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.GetField(Fields.DtIdxParc_Rec, "DtIdxParc_Rec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtIdxParc_Rec")
            Else
                ' The parsed date reaches DtIdxParc_Rec only after the "" test fails. A blank
                ' input therefore clears the column instead of attempting to parse.
                Me.DtIdxParc_Rec = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

End Class
