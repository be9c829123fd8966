' Exposes the columns of one database row as properties over the SqlClientEntity base, which holds
' the row data. Each typed property locates its column with GetField, giving both a fields entry
' and the literal column name. It then reads or writes the column through the base helper for that
' column's type. The s_-prefixed properties present other columns as text: a null column reads as
' an empty string, and an empty string written to them marks the column null. Any other text is
' converted and stored through the matching typed property. The class is MustInherit and all shown
' properties are Overridable, so a concrete subclass supplies the instance and may replace any
' accessor.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

#Region "Attributes"
#End Region

#Region "Constructors"
#End Region

#Region "Methods"
#End Region

#Region "Custom Methods"

#End Region


#Region "Table Fields"
    ''' <summary>
    ''' Byte column accessor. GetField receives both the fields entry and the column name, so the
    ''' two must name the same column or reads and writes will disagree.
    ''' </summary>
    Public Overridable Property CobrarCPMF_prc As Byte
        Get
            ' Unlike the s_ properties, the typed getters do no IsColumnNull check, so what a null
            ' column yields here is left to GetByte.
            Return GetByte(GetField(fields.CobrarCPMF_prc, "CobrarCPMF_prc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.CobrarCPMF_prc, "CobrarCPMF_prc"), value)
        End Set
    End Property
    Public Overridable Property RepassarLocador_prc As Byte
        Get
            Return GetByte(GetField(fields.RepassarLocador_prc, "RepassarLocador_prc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.RepassarLocador_prc, "RepassarLocador_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Double column. Reads and writes go straight through GetDouble and SetDouble with no rounding
    ''' or range check in this layer.
    ''' </summary>
    Public Overridable Property ValDescontoCusta_prc As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' String column. Unlike s_Tipo_Prc below, writing an empty string here goes to SetString as is
    ''' and does not turn the column null.
    ''' </summary>
    Public Overridable Property CapDescontoCusta_prc As String
        Get
            Return GetString(GetField(fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"), value)
        End Set
    End Property
    Public Overridable Property ValDescontoImposto_prc As Double
        Get
            Return GetDouble(GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Short column, so any value must fit in the 16-bit signed range the property type allows.
    ''' </summary>
    Public Overridable Property TotParcGrupo_prc As Short
        Get
            Return GetShort(GetField(fields.TotParcGrupo_prc, "TotParcGrupo_prc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.TotParcGrupo_prc, "TotParcGrupo_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime column. Because the property type is a non-nullable DateTime, this accessor cannot
    ''' express a missing date itself.
    ''' </summary>
    Public Overridable Property DataCad_Prc As DateTime
        Get
            Return GetDateTime(GetField(fields.DataCad_Prc, "DataCad_Prc"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.DataCad_Prc, "DataCad_Prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte column, despite the date-like name. The accessor treats it purely as a Byte.
    ''' </summary>
    Public Overridable Property DtJurosComJuros_Prc As Byte
        Get
            Return GetByte(GetField(fields.DtJurosComJuros_Prc, "DtJurosComJuros_Prc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.DtJurosComJuros_Prc, "DtJurosComJuros_Prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Free-text string column written verbatim through SetString.
    ''' </summary>
    Public Overridable Property Obs_Prc As String
        Get
            Return GetString(GetField(fields.Obs_Prc, "Obs_Prc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Obs_Prc, "Obs_Prc"), value)
        End Set
    End Property
    Public Overridable Property DataIniPeriodoAluguel_prc As DateTime
        Get
            Return GetDateTime(GetField(fields.DataIniPeriodoAluguel_prc, "DataIniPeriodoAluguel_prc"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.DataIniPeriodoAluguel_prc, "DataIniPeriodoAluguel_prc"), value)
        End Set
    End Property
    Public Overridable Property CapRepasse_Prc As String
        Get
            Return GetString(GetField(fields.CapRepasse_Prc, "CapRepasse_Prc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapRepasse_Prc, "CapRepasse_Prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Short column, so the stored number is limited to the Short range.
    ''' </summary>
    Public Overridable Property NumeroBanco_prc As Short
        Get
            Return GetShort(GetField(fields.NumeroBanco_prc, "NumeroBanco_prc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.NumeroBanco_prc, "NumeroBanco_prc"), value)
        End Set
    End Property
    Public Overridable Property ContaBanco_prc As String
        Get
            Return GetString(GetField(fields.ContaBanco_prc, "ContaBanco_prc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.ContaBanco_prc, "ContaBanco_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column read and written with GetInteger and SetInteger.
    ''' </summary>
    Public Overridable Property NumPcb_prc As Integer
        Get
            Return GetInteger(GetField(fields.NumPcb_prc, "NumPcb_prc"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumPcb_prc, "NumPcb_prc"), value)
        End Set
    End Property
    Public Overridable Property DataSegJuros_prc As DateTime
        Get
            Return GetDateTime(GetField(fields.DataSegJuros_prc, "DataSegJuros_prc"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.DataSegJuros_prc, "DataSegJuros_prc"), value)
        End Set
    End Property
    Public Overridable Property PorcSegJuros_prc As Double
        Get
            Return GetDouble(GetField(fields.PorcSegJuros_prc, "PorcSegJuros_prc"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.PorcSegJuros_prc, "PorcSegJuros_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' One of two Short columns with parallel names; each has its own fields entry and column name,
    ''' so changing one property never touches the other.
    ''' </summary>
    Public Overridable Property CarenciaAtraso_prc As Short
        Get
            Return GetShort(GetField(fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"), value)
        End Set
    End Property
    Public Overridable Property CarenciaAtrasoCorrecao_prc As Short
        Get
            Return GetShort(GetField(fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Short column, though its companion below is a Boolean. The two types must stay as declared,
    ''' because each picks a different Get/Set helper.
    ''' </summary>
    Public Overridable Property CobrarJurosProRata_prc As Short
        Get
            Return GetShort(GetField(fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"), value)
        End Set
    End Property
    Public Overridable Property TipoSeguro_prc As Byte
        Get
            Return GetByte(GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean column handled by GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property CobrarJurosProRataPrimeiroMes_prc As Boolean
        Get
            Return GetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"), value)
        End Set
    End Property
    Public Overridable Property CapDescontoCondicional_prc As String
        Get
            Return GetString(GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean column; the setter passes True or False directly to SetBoolean.
    ''' </summary>
    Public Overridable Property Renegociada_prc As Boolean
        Get
            Return GetBoolean(GetField(fields.Renegociada_prc, "Renegociada_prc"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.Renegociada_prc, "Renegociada_prc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column; the last of the typed accessors. The string-facing accessors follow.
    ''' </summary>
    Public Overridable Property NumMdrPreferencial_prc As Integer
        Get
            Return GetInteger(GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"), value)
        End Set
    End Property

#End Region


#Region "Table Fields -> string"
    ''' <summary>
    ''' Text view of an Integer column. Reading a null column gives "", and writing "" or Nothing
    ''' clears it. Writing "42" goes through SetIntegerAsString and then into the typed NumVhist_prc
    ''' property.
    ''' </summary>
    Public Overridable Property s_NumVhist_prc As String
        Get
            ' Checked before GetField, so the conversion helper is never asked to format a null
            ' column.
            If IsColumnNull("NumVhist_prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumVhist_prc, "NumVhist_prc"))
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. A string of spaces is not empty and goes on to conversion.
            If String.Empty = value Then
                SetColumnNull("NumVhist_prc")
            Else
                ' Assigning through the typed property rather than a base setter means any logic
                ' in that property's setter also runs for text writes.
                NumVhist_prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same empty-means-null pattern for an Integer column. IsColumnNull and SetColumnNull take
    ''' only the name string, which must match the name given to GetField.
    ''' </summary>
    Public Overridable Property s_NumParc_Prc As String
        Get
            If IsColumnNull("NumParc_Prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumParc_Prc, "NumParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumParc_Prc")
            Else
                NumParc_Prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of a string column, passed through GetStringAsString and SetStringAsString.
    ''' </summary>
    Public Overridable Property s_Tipo_Prc As String
        Get
            If IsColumnNull("Tipo_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Tipo_Prc, "Tipo_Prc"))
        End Get
        Set(ByVal value As String)
            ' Because "" is mapped to null, a stored empty string cannot survive a round trip.
            ' Reading it and writing it back through this property stores null instead.
            If String.Empty = value Then
                SetColumnNull("Tipo_Prc")
            Else
                Tipo_Prc = SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParcGer_Prc As String
        Get
            If IsColumnNull("NumParcGer_Prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumParcGer_Prc, "NumParcGer_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumParcGer_Prc")
            Else
                NumParcGer_Prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of a Short column. The text is converted by SetShortAsString, so a number outside
    ''' the Short range cannot be held by Empresa_prc.
    ''' </summary>
    Public Overridable Property s_Empresa_prc As String
        Get
            If IsColumnNull("Empresa_prc") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.Empresa_prc, "Empresa_prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Empresa_prc")
            Else
                Empresa_prc = SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column with the same null-on-empty rule as s_Tipo_Prc.
    ''' </summary>
    Public Overridable Property s_Obra_Prc As String
        Get
            If IsColumnNull("Obra_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Obra_Prc, "Obra_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Obra_Prc")
            Else
                Obra_Prc = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column exposed as text; the empty-string check runs before any conversion.
    ''' </summary>
    Public Overridable Property s_NumVend_prc As String
        Get
            If IsColumnNull("NumVend_prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumVend_prc, "NumVend_prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumVend_prc")
            Else
                NumVend_prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of a DateTime column. The text format accepted on write and produced on read is
    ''' whatever SetDateTimeAsString and GetDateTimeAsString use.
    ''' </summary>
    Public Overridable Property s_Data_Prc As String
        Get
            If IsColumnNull("Data_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.Data_Prc, "Data_Prc"))
        End Get
        Set(ByVal value As String)
            ' An empty string is the only way to clear this date through the text interface, since
            ' the typed DateTime property has no null value.
            If String.Empty = value Then
                SetColumnNull("Data_Prc")
            Else
                Data_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of a Double column. Conversion in both directions is done by the AsString helpers,
    ''' not here.
    ''' </summary>
    Public Overridable Property s_Valor_Prc As String
        Get
            If IsColumnNull("Valor_Prc") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.Valor_Prc, "Valor_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Valor_Prc")
            Else
                Valor_Prc = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of a Byte column. Only values 0 through 255 fit the Status_Prc type the converted
    ''' text is assigned to.
    ''' </summary>
    Public Overridable Property s_Status_Prc As String
        Get
            If IsColumnNull("Status_Prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Status_Prc, "Status_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Status_Prc")
            Else
                Status_Prc = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Another Byte column shown as text, following the same null and conversion rules as
    ''' s_Status_Prc.
    ''' </summary>
    Public Overridable Property s_EmBanco_Prc As String
        Get
            If IsColumnNull("EmBanco_Prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.EmBanco_Prc, "EmBanco_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("EmBanco_Prc")
            Else
                EmBanco_Prc = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column exposed as text.
    ''' </summary>
    Public Overridable Property s_Origem_Prc As String
        Get
            If IsColumnNull("Origem_Prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.Origem_Prc, "Origem_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Origem_Prc")
            Else
                Origem_Prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column exposed as text. An empty string clears it instead of storing zero.
    ''' </summary>
    Public Overridable Property s_Cliente_Prc As String
        Get
            If IsColumnNull("Cliente_Prc") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.Cliente_Prc, "Cliente_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Cliente_Prc")
            Else
                Cliente_Prc = SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DateTime column as text. Clearing it with "" leaves the column null rather than setting any
    ''' default date.
    ''' </summary>
    Public Overridable Property s_DataPror_Prc As String
        Get
            If IsColumnNull("DataPror_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataPror_Prc, "DataPror_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataPror_Prc")
            Else
                DataPror_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column as text, mirroring s_Valor_Prc.
    ''' </summary>
    Public Overridable Property s_JurosParc_Prc As String
        Get
            If IsColumnNull("JurosParc_Prc") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.JurosParc_Prc, "JurosParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("JurosParc_Prc")
            Else
                JurosParc_Prc = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column as text, with empty input stored as null.
    ''' </summary>
    Public Overridable Property s_ComoParc_Prc As String
        Get
            If IsColumnNull("ComoParc_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.ComoParc_Prc, "ComoParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ComoParc_Prc")
            Else
                ComoParc_Prc = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column as text. As with the other string columns, "" cannot be stored as a value
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_IdxReaj_Prc As String
        Get
            If IsColumnNull("IdxReaj_Prc") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IdxReaj_Prc")
            Else
                IdxReaj_Prc = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column as text. Its range is bounded by the Byte type of AmortParc_Prc.
    ''' </summary>
    Public Overridable Property s_AmortParc_Prc As String
        Get
            If IsColumnNull("AmortParc_Prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.AmortParc_Prc, "AmortParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("AmortParc_Prc")
            Else
                AmortParc_Prc = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column as text, with the same handling as s_AmortParc_Prc.
    ''' </summary>
    Public Overridable Property s_BegEndParc_Prc As String
        Get
            If IsColumnNull("BegEndParc_Prc") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("BegEndParc_Prc")
            Else
                BegEndParc_Prc = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DateTime column as text. A null column reads as "" before any date formatting is attempted.
    ''' </summary>
    Public Overridable Property s_DtIdxParc_Prc As String
        Get
            If IsColumnNull("DtIdxParc_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtIdxParc_Prc")
            Else
                DtIdxParc_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last of the text accessors. It uses the same DateTime pattern, and "" or Nothing sets
    ''' DtJurParc_Prc's column to null.
    ''' </summary>
    Public Overridable Property s_DtJurParc_Prc As String
        Get
            If IsColumnNull("DtJurParc_Prc") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DtJurParc_Prc")
            Else
                DtJurParc_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property
#End Region

End Class
