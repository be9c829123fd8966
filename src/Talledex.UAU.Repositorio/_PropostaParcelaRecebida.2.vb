' Exposes the columns of a _PropostaParcelaRecebida row as properties built on the SqlClientEntity
' base, which supplies every read, write and null helper used here. Each plain typed property
' reads and writes through GetField, passing a member of fields along with the literal column
' name, and hands the result to a typed helper such as GetDouble or SetString. The s_ properties
' give a string view of other columns. A null column reads as an empty string, an empty string
' written in marks the column null, and any other text is converted and stored through the
' matching typed property. The class is MustInherit, so these members always act on an instance of
' a derived class.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits SqlClientEntity


#Region " Class Data "


#End Region

#Region " Initialization "

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The getter does not call IsColumnNull first, so GetDouble decides what a null column
    ''' returns. Unlike the s_ properties there is no string twin, so clearing this column takes
    ''' SetColumnNull("VlCorrecaoEmbConf_ppr") directly.
    ''' </summary>
    Public Overridable Property VlCorrecaoEmbConf_ppr() As Double
        Get
            ' GetField receives both the fields member and the column name, so both arguments must
            ' keep naming the same column if either is renamed.
            Return GetDouble(GetField(fields.VlCorrecaoEmbConf_ppr, "VlCorrecaoEmbConf_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.VlCorrecaoEmbConf_ppr, "VlCorrecaoEmbConf_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A string column written as is: assigning an empty string here goes to SetString, not
    ''' SetColumnNull, which differs from how the s_ properties treat empty text.
    ''' </summary>
    Public Overridable Property CapTaxaBol_ppr() As [String]
        Get
            Return GetString(GetField(fields.CapTaxaBol_ppr, "CapTaxaBol_ppr"))
        End Get
        Set(ByVal Value As [String])
            SetString(GetField(fields.CapTaxaBol_ppr, "CapTaxaBol_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VlTaxaBol_ppr and VlTaxaBolConf_ppr are separate columns. Setting one never updates the
    ''' other, so code that needs them to agree must write both.
    ''' </summary>
    Public Overridable Property VlTaxaBol_ppr() As Double
        Get
            Return GetDouble(GetField(fields.VlTaxaBol_ppr, "VlTaxaBol_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.VlTaxaBol_ppr, "VlTaxaBol_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Conf counterpart of VlTaxaBol_ppr, stored in its own column through SetDouble.
    ''' </summary>
    Public Overridable Property VlTaxaBolConf_ppr() As Double
        Get
            Return GetDouble(GetField(fields.VlTaxaBolConf_ppr, "VlTaxaBolConf_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.VlTaxaBolConf_ppr, "VlTaxaBolConf_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValDescontoCusta_ppr, ValDescontoCustaConf_ppr and CapDescontoCusta_ppr form a group of
    ''' three independent columns. Each accessor touches only its own field.
    ''' </summary>
    Public Overridable Property ValDescontoCusta_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoCusta_ppr, "ValDescontoCusta_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoCusta_ppr, "ValDescontoCusta_ppr"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoCustaConf_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoCustaConf_ppr, "ValDescontoCustaConf_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoCustaConf_ppr, "ValDescontoCustaConf_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form of this group is not a formatted view of the two Double columns above. It is
    ''' its own column, read and written with GetString and SetString.
    ''' </summary>
    Public Overridable Property CapDescontoCusta_ppr() As [String]
        Get
            Return GetString(GetField(fields.CapDescontoCusta_ppr, "CapDescontoCusta_ppr"))
        End Get
        Set(ByVal Value As [String])
            SetString(GetField(fields.CapDescontoCusta_ppr, "CapDescontoCusta_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The same value/Conf pairing as the cost discount, applied to two more Double columns that
    ''' are written independently.
    ''' </summary>
    Public Overridable Property ValDescontoImposto_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoImposto_ppr, "ValDescontoImposto_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoImposto_ppr, "ValDescontoImposto_ppr"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoImpostoConf_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoImpostoConf_ppr, "ValDescontoImpostoConf_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoImpostoConf_ppr, "ValDescontoImpostoConf_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so this property cannot report a null column. Callers that must
    ''' tell null from a real date should test IsColumnNull("DataCad_ppr").
    ''' </summary>
    Public Overridable Property DataCad_ppr() As DateTime
        Get
            Return GetDateTime(GetField(fields.DataCad_ppr, "DataCad_ppr"))
        End Get
        Set(ByVal Value As DateTime)
            SetDateTime(GetField(fields.DataCad_ppr, "DataCad_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A string column passed straight to SetString. An empty value is stored as given, not nulled.
    ''' </summary>
    Public Overridable Property CapRepasse_ppr() As [String]
        Get
            Return GetString(GetField(fields.CapRepasse_ppr, "CapRepasse_ppr"))
        End Get
        Set(ByVal Value As [String])
            SetString(GetField(fields.CapRepasse_ppr, "CapRepasse_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer column read through GetInteger with no null check; a null column yields whatever
    ''' GetInteger returns for it.
    ''' </summary>
    Public Overridable Property NumeroBanco_ppr() As Integer
        Get
            Return GetInteger(GetField(fields.NumeroBanco_ppr, "NumeroBanco_ppr"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumeroBanco_ppr, "NumeroBanco_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string rather than a number, so leading zeros or separators in the text reach
    ''' SetString unchanged.
    ''' </summary>
    Public Overridable Property ContaBanco_ppr() As [String]
        Get
            Return GetString(GetField(fields.ContaBanco_ppr, "ContaBanco_ppr"))
        End Get
        Set(ByVal Value As [String])
            SetString(GetField(fields.ContaBanco_ppr, "ContaBanco_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte parameter limits values to 0 through 255. A larger number fails in the caller's
    ''' conversion to Byte before SetByte is reached.
    ''' </summary>
    Public Overridable Property TipoSeguro_ppr() As Byte
        Get
            Return GetByte(GetField(fields.TipoSeguro_ppr, "TipoSeguro_ppr"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.TipoSeguro_ppr, "TipoSeguro_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorPrincipalPrice_ppr and ValorJurosPrice_ppr are two separate Double columns. Nothing
    ''' here keeps them in step with Valor_ppr or VlJuros_ppr.
    ''' </summary>
    Public Overridable Property ValorPrincipalPrice_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValorPrincipalPrice_ppr, "ValorPrincipalPrice_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValorPrincipalPrice_ppr, "ValorPrincipalPrice_ppr"), Value)
        End Set
    End Property

    Public Overridable Property ValorJurosPrice_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValorJurosPrice_ppr, "ValorJurosPrice_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValorJurosPrice_ppr, "ValorJurosPrice_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag stored through SetBoolean. Like the other typed getters, it leaves null
    ''' handling to GetBoolean.
    ''' </summary>
    Public Overridable Property CobrarJurosProRataPrimeiroMes_ppr() As Boolean
        Get
            Return GetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_ppr, "CobrarJurosProRataPrimeiroMes_ppr"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_ppr, "CobrarJurosProRataPrimeiroMes_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string column of the conditional-discount group. The two Double columns that follow are
    ''' its separate numeric siblings.
    ''' </summary>
    Public Overridable Property CapDescontoCondicional_ppr() As [String]
        Get
            Return GetString(GetField(fields.CapDescontoCondicional_ppr, "CapDescontoCondicional_ppr"))
        End Get
        Set(ByVal Value As [String])
            SetString(GetField(fields.CapDescontoCondicional_ppr, "CapDescontoCondicional_ppr"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontoCondicional_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoCondicional_ppr, "ValDescontoCondicional_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoCondicional_ppr, "ValDescontoCondicional_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of ValDescontoCondicional_ppr; setting either one leaves the other as it was.
    ''' </summary>
    Public Overridable Property ValDescontoCondicionalConf_ppr() As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoCondicionalConf_ppr, "ValDescontoCondicionalConf_ppr"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValDescontoCondicionalConf_ppr, "ValDescontoCondicionalConf_ppr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last plain typed property. The s_ properties below wrap columns whose typed accessors
    ''' are not part of this block.
    ''' </summary>
    Public Overridable Property NumMdrPreferencial_ppr() As Integer
        Get
            Return GetInteger(GetField(fields.NumMdrPreferencial_ppr, "NumMdrPreferencial_ppr"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumMdrPreferencial_ppr, "NumMdrPreferencial_ppr"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Num_ppr using Long conversions. For example, assigning "42" passes "42" to
    ''' SetLongAsString and stores the result through Num_ppr. Reading it back goes through
    ''' GetLongAsString, while a null column reads as "".
    ''' </summary>
    Public Overridable Property s_Num_ppr() As [String]
        Get
            ' Checking by column name before reading keeps a null value from ever reaching
            ' GetLongAsString.
            If IsColumnNull("Num_ppr") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.Num_ppr, "Num_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null instead of converting.
            If String.Empty = Value Then
                SetColumnNull("Num_ppr")
            Else
                ' Assigns through the typed Num_ppr property, so whatever that setter does also
                ' runs for string input. Text that SetLongAsString cannot convert fails here.
                Me.Num_ppr = SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column with string conversions. A column holding a real empty string reads back as
    ''' "", just like a null one, and writing that "" back turns it into null.
    ''' </summary>
    Public Overridable Property s_User_ppr() As [String]
        Get
            If IsColumnNull("User_ppr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.User_ppr, "User_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' An empty or Nothing value never reaches SetStringAsString; it always becomes a null
            ' column.
            If String.Empty = Value Then
                SetColumnNull("User_ppr")
            Else
                Me.User_ppr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses Integer conversions. Assigning "12" stores the value that SetIntegerAsString returns
    ''' into NumParcGer_ppr, and assigning "" nulls the column.
    ''' </summary>
    Public Overridable Property s_NumParcGer_ppr() As [String]
        Get
            If IsColumnNull("NumParcGer_ppr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumParcGer_ppr, "NumParcGer_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("NumParcGer_ppr")
            Else
                Me.NumParcGer_ppr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_User_ppr, so an empty Tipo_ppr cannot be stored through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_Tipo_ppr() As [String]
        Get
            If IsColumnNull("Tipo_ppr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Tipo_ppr, "Tipo_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Tipo_ppr")
            Else
                Me.Tipo_ppr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed, like NumParcGer_ppr. The round trip null to "" to null holds because the
    ''' getter and setter use the same empty-string sentinel.
    ''' </summary>
    Public Overridable Property s_NumParc_ppr() As [String]
        Get
            If IsColumnNull("NumParc_ppr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumParc_ppr, "NumParc_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("NumParc_ppr")
            Else
                Me.NumParc_ppr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed view of NumProp_ppr. Text outside Integer range fails inside
    ''' SetIntegerAsString rather than being truncated here.
    ''' </summary>
    Public Overridable Property s_NumProp_ppr() As [String]
        Get
            If IsColumnNull("NumProp_ppr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumProp_ppr, "NumProp_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("NumProp_ppr")
            Else
                Me.NumProp_ppr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Num columns here, NumReceb_ppr goes through Double conversions, so its text
    ''' is parsed and formatted as a floating-point value.
    ''' </summary>
    Public Overridable Property s_NumReceb_ppr() As [String]
        Get
            If IsColumnNull("NumReceb_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.NumReceb_ppr, "NumReceb_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("NumReceb_ppr")
            Else
                Me.NumReceb_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts through GetDateTimeAsString and SetDateTimeAsString. Those helpers alone decide the
    ''' accepted and produced text formats.
    ''' </summary>
    Public Overridable Property s_Data_ppr() As [String]
        Get
            If IsColumnNull("Data_ppr") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.Data_ppr, "Data_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Data_ppr")
            Else
                ' Text those helpers cannot read as a date fails here. Only an exactly empty
                ' string, or Nothing, is turned into null.
                Me.Data_ppr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. As with all the s_ setters, whitespace-only text is not equal to
    ''' String.Empty, so it goes to conversion instead of nulling the column.
    ''' </summary>
    Public Overridable Property s_PorcentVl_ppr() As [String]
        Get
            If IsColumnNull("PorcentVl_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcentVl_ppr, "PorcentVl_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("PorcentVl_ppr")
            Else
                Me.PorcentVl_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valor_ppr and ValorConf_ppr below each have their own string view. Nulling one through ""
    ''' leaves the other untouched.
    ''' </summary>
    Public Overridable Property s_Valor_ppr() As [String]
        Get
            If IsColumnNull("Valor_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Valor_ppr, "Valor_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Valor_ppr")
            Else
                Me.Valor_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of s_Valor_ppr, using the same Double conversions and the same rule that empty
    ''' text means null.
    ''' </summary>
    Public Overridable Property s_ValorConf_ppr() As [String]
        Get
            If IsColumnNull("ValorConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorConf_ppr, "ValorConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("ValorConf_ppr")
            Else
                Me.ValorConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of VlCorrecao_ppr. Its getter checks the column by name first, so
    ''' GetDoubleAsString is only called on non-null values.
    ''' </summary>
    Public Overridable Property s_VlCorrecao_ppr() As [String]
        Get
            If IsColumnNull("VlCorrecao_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecao_ppr, "VlCorrecao_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlCorrecao_ppr")
            Else
                Me.VlCorrecao_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of s_VlCorrecao_ppr, kept as a separate column.
    ''' </summary>
    Public Overridable Property s_VlCorrecaoConf_ppr() As [String]
        Get
            If IsColumnNull("VlCorrecaoConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlCorrecaoConf_ppr, "VlCorrecaoConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlCorrecaoConf_ppr")
            Else
                Me.VlCorrecaoConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of VlMulta_ppr, following the same empty-string-means-null convention.
    ''' </summary>
    Public Overridable Property s_VlMulta_ppr() As [String]
        Get
            If IsColumnNull("VlMulta_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlMulta_ppr, "VlMulta_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlMulta_ppr")
            Else
                Me.VlMulta_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of s_VlMulta_ppr.
    ''' </summary>
    Public Overridable Property s_VlMultaConf_ppr() As [String]
        Get
            If IsColumnNull("VlMultaConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlMultaConf_ppr, "VlMultaConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlMultaConf_ppr")
            Else
                Me.VlMultaConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' VlJurosParc_ppr and VlJuros_ppr are distinct columns, each with its own string view and its
    ''' own Conf twin.
    ''' </summary>
    Public Overridable Property s_VlJurosParc_ppr() As [String]
        Get
            If IsColumnNull("VlJurosParc_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJurosParc_ppr, "VlJurosParc_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlJurosParc_ppr")
            Else
                Me.VlJurosParc_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of s_VlJurosParc_ppr, using the same Double round trip.
    ''' </summary>
    Public Overridable Property s_VlJurosParcConf_ppr() As [String]
        Get
            If IsColumnNull("VlJurosParcConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJurosParcConf_ppr, "VlJurosParcConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlJurosParcConf_ppr")
            Else
                Me.VlJurosParcConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of VlJuros_ppr. Assigning "" stores null, not 0.
    ''' </summary>
    Public Overridable Property s_VlJuros_ppr() As [String]
        Get
            If IsColumnNull("VlJuros_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJuros_ppr, "VlJuros_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlJuros_ppr")
            Else
                Me.VlJuros_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Conf twin of s_VlJuros_ppr.
    ''' </summary>
    Public Overridable Property s_VlJurosConf_ppr() As [String]
        Get
            If IsColumnNull("VlJurosConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlJurosConf_ppr, "VlJurosConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlJurosConf_ppr")
            Else
                Me.VlJurosConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of VlDesconto_ppr, separate from the cost, tax and conditional discount
    ''' columns above.
    ''' </summary>
    Public Overridable Property s_VlDesconto_ppr() As [String]
        Get
            If IsColumnNull("VlDesconto_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlDesconto_ppr, "VlDesconto_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlDesconto_ppr")
            Else
                Me.VlDesconto_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last string view. Like its Conf siblings, it writes through the typed VlDescontoConf_ppr
    ''' property after SetDoubleAsString converts the text.
    ''' </summary>
    Public Overridable Property s_VlDescontoConf_ppr() As [String]
        Get
            If IsColumnNull("VlDescontoConf_ppr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.VlDescontoConf_ppr, "VlDescontoConf_ppr"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("VlDescontoConf_ppr")
            Else
                Me.VlDescontoConf_ppr = SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

End Class
