' Exposes the columns of one record as properties over the SqlClientEntity base class, in two
' styles. The typed properties (Integer, String, Double, Byte) pass straight to the base Get/Set
' helpers and have no null handling of their own. The s_ properties are text views of other
' columns. On read, a null column gives an empty string and anything else is formatted by a
' GetXAsString helper. On write, an empty string makes the column null and anything else is parsed
' by a SetXAsString helper, then stored through the matching typed property, so both styles end up
' writing the same column.
Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Each accessor hands GetField both the field reference and the column name as a literal.
    ''' Renaming a column therefore means changing both arguments together, in the getter and in the
    ''' setter.
    ''' </summary>
    Public Overridable Property CodigoNbs_csf As String
        Get
            ' There is no IsColumnNull check here, unlike the s_ properties. Whatever the base
            ' GetString gives for a null column is what callers see.
            Return Me.GetString(Me.GetField(Me.fields.CodigoNbs_csf, "CodigoNbs_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoNbs_csf, "CodigoNbs_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer property with no null handling. Callers can only pass values within the
    ''' 32-bit signed range. Text input must go through an s_ view or be converted first.
    ''' </summary>
    Public Overridable Property NumSTCBSIBS_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTCBSIBS_csf, "NumSTCBSIBS_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumSTCBSIBS_csf, "NumSTCBSIBS_csf"), value)
        End Set
    End Property

    Public Overridable Property NumClassTrib_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumClassTrib_csf, "NumClassTrib_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumClassTrib_csf, "NumClassTrib_csf"), value)
        End Set
    End Property

    Public Overridable Property NumCimpCBS_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpCBS_csf, "NumCimpCBS_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpCBS_csf, "NumCimpCBS_csf"), value)
        End Set
    End Property

    Public Overridable Property NumCimpIBSUF_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpIBSUF_csf, "NumCimpIBSUF_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpIBSUF_csf, "NumCimpIBSUF_csf"), value)
        End Set
    End Property

    Public Overridable Property NumCimpIBSMun_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpIBSMun_csf, "NumCimpIBSMun_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpIBSMun_csf, "NumCimpIBSMun_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Cap* properties are read and written as raw strings through GetString and SetString. An
    ''' empty string is passed as it is, not turned into a null column as the s_ setters do.
    ''' </summary>
    Public Overridable Property CapCBS_csf As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CapCBS_csf, "CapCBS_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CapCBS_csf, "CapCBS_csf"), value)
        End Set
    End Property

    Public Overridable Property CapIBSUF_csf As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CapIBSUF_csf, "CapIBSUF_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CapIBSUF_csf, "CapIBSUF_csf"), value)
        End Set
    End Property

    Public Overridable Property CapIBSMun_csf As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CapIBSMun_csf, "CapIBSMun_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CapIBSMun_csf, "CapIBSMun_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns are exposed directly. Nothing in this accessor limits the range, so any
    ''' bounds on the percentage are enforced elsewhere or not at all.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_csf As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_csf, "PorcentReducaoCBS_csf"))
        End Get
        Set(value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_csf, "PorcentReducaoCBS_csf"), value)
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_csf As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_csf, "PorcentReducaoIBS_csf"))
        End Get
        Set(value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_csf, "PorcentReducaoIBS_csf"), value)
        End Set
    End Property

    Public Overridable Property CodigoTctn_csf As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoTctn_csf, "CodigoTctn_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoTctn_csf, "CodigoTctn_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern as NumSTCBSIBS_csf, on a separate column. Writing one does not
    ''' affect the other.
    ''' </summary>
    Public Overridable Property NumSTCBSIBSReg_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTCBSIBSReg_csf, "NumSTCBSIBSReg_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumSTCBSIBSReg_csf, "NumSTCBSIBSReg_csf"), value)
        End Set
    End Property

    Public Overridable Property NumClassTribReg_csf As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumClassTribReg_csf, "NumClassTribReg_csf"))
        End Get
        Set(value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumClassTribReg_csf, "NumClassTribReg_csf"), value)
        End Set
    End Property

    Public Overridable Property CodigoTiop_csf As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoTiop_csf, "CodigoTiop_csf"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoTiop_csf, "CodigoTiop_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Because the setter takes a Byte, a caller holding an Integer must convert it. A value
    ''' outside 0 to 255 fails in that conversion before this setter runs.
    ''' </summary>
    Public Overridable Property TipoOperacao_csf As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.TipoOperacao_csf, "TipoOperacao_csf"))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(Me.fields.TipoOperacao_csf, "TipoOperacao_csf"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the first text view. Reading checks the column by name for null before any typed
    ''' access, and writing treats an empty string as a request to store null.
    ''' </summary>
    Public Overridable Property s_Num_csf As String
        Get
            ' The null test comes first, so GetIntegerAsString is only reached for a column that
            ' holds a value.
            If Me.IsColumnNull("Num_csf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_csf, "Num_csf"))
            End If
        End Get
        Set(value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to String.Empty,
            ' so both Nothing and "" clear the column. A value of " " (one space) is not equal and
            ' goes to SetIntegerAsString.
            If (String.Empty = value) Then
                Me.SetColumnNull("Num_csf")
            Else
                ' The assignment goes through Me.Num_csf, an Overridable property. A subclass that
                ' overrides Num_csf therefore also sees every write made through this text view.
                Me.Num_csf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A column cleared this way reads back as "". A caller cannot tell from this property whether
    ''' Descr_csf is null or whether GetStringAsString returned an empty value.
    ''' </summary>
    Public Overridable Property s_Descr_csf As String
        Get
            If Me.IsColumnNull("Descr_csf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Descr_csf, "Descr_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                ' Because "" maps to null, this property can never store an empty description.
                ' Writing "" always leaves the column null.
                Me.SetColumnNull("Descr_csf")
            Else
                Me.Descr_csf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Round trip example: setting s_PorcBaseCalculoIRRF_csf to "" calls
    ''' SetColumnNull("PorcBaseCalculoIRRF_csf"). The next read finds IsColumnNull true and returns
    ''' "", without calling GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoIRRF_csf As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoIRRF_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoIRRF_csf, "PorcBaseCalculoIRRF_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcBaseCalculoIRRF_csf")
            Else
                ' Any non-empty text, including text that is not a number, is handed to
                ' SetDoubleAsString. Whether bad input throws or is coerced depends on that
                ' helper, not on this property.
                Me.PorcBaseCalculoIRRF_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty rule as the other percentage views. Only the column name literal differs,
    ''' and it must match the one passed to GetField.
    ''' </summary>
    Public Overridable Property s_PorcIRRF_csf As String
        Get
            If Me.IsColumnNull("PorcIRRF_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcIRRF_csf, "PorcIRRF_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcIRRF_csf")
            Else
                Me.PorcIRRF_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This boolean view has three outcomes: "" for a null column, or the text GetBooleanAsString
    ''' produces for a stored value. A caller that needs to tell null apart from false must read
    ''' this property rather than the typed one.
    ''' </summary>
    Public Overridable Property s_DeduzirNfIRRF_csf As String
        Get
            If Me.IsColumnNull("DeduzirNfIRRF_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfIRRF_csf, "DeduzirNfIRRF_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DeduzirNfIRRF_csf")
            Else
                ' The parsed result of SetBooleanAsString is written through the typed
                ' DeduzirNfIRRF_csf property. Only the empty string skips parsing.
                Me.DeduzirNfIRRF_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same boolean text pattern as s_DeduzirNfIRRF_csf, on the ReterINSSMenorQueMinimo_csf column.
    ''' </summary>
    Public Overridable Property s_ReterINSSMenorQueMinimo_csf As String
        Get
            If Me.IsColumnNull("ReterINSSMenorQueMinimo_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.ReterINSSMenorQueMinimo_csf, "ReterINSSMenorQueMinimo_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ReterINSSMenorQueMinimo_csf")
            Else
                Me.ReterINSSMenorQueMinimo_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The INSS base percentage uses the Double text pattern. Clearing it with "" stores null
    ''' rather than zero, so a later read returns "" and not a formatted 0.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoINSS_csf As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoINSS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoINSS_csf, "PorcBaseCalculoINSS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcBaseCalculoINSS_csf")
            Else
                ' Setting "0" is not the same as setting "". The former is parsed and stored as a
                ' value, while the latter nulls the column.
                Me.PorcBaseCalculoINSS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcINSS_csf As String
        Get
            If Me.IsColumnNull("PorcINSS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcINSS_csf, "PorcINSS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcINSS_csf")
            Else
                Me.PorcINSS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The IsColumnNull and SetColumnNull calls name the column as a literal separate from the
    ''' GetField call. All three occurrences of "DeduzirNfINSS_csf" must stay identical.
    ''' </summary>
    Public Overridable Property s_DeduzirNfINSS_csf As String
        Get
            If Me.IsColumnNull("DeduzirNfINSS_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfINSS_csf, "DeduzirNfINSS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DeduzirNfINSS_csf")
            Else
                Me.DeduzirNfINSS_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The PIS base percentage follows the Double text view, with the same empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoPIS_csf As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoPIS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoPIS_csf, "PorcBaseCalculoPIS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcBaseCalculoPIS_csf")
            Else
                Me.PorcBaseCalculoPIS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcPIS_csf As String
        Get
            If Me.IsColumnNull("PorcPIS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcPIS_csf, "PorcPIS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcPIS_csf")
            Else
                Me.PorcPIS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The boolean text view for PIS mirrors the INSS one, and writes through the typed
    ''' DeduzirNfPIS_csf property.
    ''' </summary>
    Public Overridable Property s_DeduzirNfPIS_csf As String
        Get
            If Me.IsColumnNull("DeduzirNfPIS_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfPIS_csf, "DeduzirNfPIS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DeduzirNfPIS_csf")
            Else
                Me.DeduzirNfPIS_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The COFINS base percentage uses the same Double text pattern. Null and empty collapse to one
    ''' state on both read and write.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoCOFINS_csf As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoCOFINS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoCOFINS_csf, "PorcBaseCalculoCOFINS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcBaseCalculoCOFINS_csf")
            Else
                Me.PorcBaseCalculoCOFINS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCOFINS_csf As String
        Get
            If Me.IsColumnNull("PorcCOFINS_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcCOFINS_csf, "PorcCOFINS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcCOFINS_csf")
            Else
                Me.PorcCOFINS_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the COFINS deduction flag, an empty string clears the column. Any other text is parsed
    ''' by SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_DeduzirNfCOFINS_csf As String
        Get
            If Me.IsColumnNull("DeduzirNfCOFINS_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfCOFINS_csf, "DeduzirNfCOFINS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DeduzirNfCOFINS_csf")
            Else
                Me.DeduzirNfCOFINS_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The CSLL base percentage uses the same Double text view. Formatting on read is left entirely
    ''' to GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoCSLL_csf As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoCSLL_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoCSLL_csf, "PorcBaseCalculoCSLL_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcBaseCalculoCSLL_csf")
            Else
                Me.PorcBaseCalculoCSLL_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCSLL_csf As String
        Get
            If Me.IsColumnNull("PorcCSLL_csf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcCSLL_csf, "PorcCSLL_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcCSLL_csf")
            Else
                Me.PorcCSLL_csf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The CSLL deduction flag follows the same three-outcome boolean pattern as the other
    ''' DeduzirNf views.
    ''' </summary>
    Public Overridable Property s_DeduzirNfCSLL_csf As String
        Get
            If Me.IsColumnNull("DeduzirNfCSLL_csf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfCSLL_csf, "DeduzirNfCSLL_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DeduzirNfCSLL_csf")
            Else
                Me.DeduzirNfCSLL_csf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is stored as null, a UsrCad_csf set to "" here cannot be told apart from one
    ''' never set.
    ''' </summary>
    Public Overridable Property s_UsrCad_csf As String
        Get
            If Me.IsColumnNull("UsrCad_csf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_csf, "UsrCad_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("UsrCad_csf")
            Else
                Me.UsrCad_csf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date is carried as text in both directions. The accepted input and output formats are
    ''' those of GetDateTimeAsString and SetDateTimeAsString, not of this property.
    ''' </summary>
    Public Overridable Property s_DataCad_csf As String
        Get
            If Me.IsColumnNull("DataCad_csf") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_csf, "DataCad_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DataCad_csf")
            Else
                ' Text that SetDateTimeAsString cannot handle is not caught here. Only an exactly
                ' empty string is turned into null.
                Me.DataCad_csf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Byte column is exposed as text. The parsed result from SetByteAsString is assigned to
    ''' AtInat_csf, so anything that does not fit a Byte cannot be stored through this view.
    ''' </summary>
    Public Overridable Property s_AtInat_csf As String
        Get
            If Me.IsColumnNull("AtInat_csf") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_csf, "AtInat_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("AtInat_csf")
            Else
                Me.AtInat_csf = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NumCimp* views all share the Integer text pattern, each bound to its own column name in
    ''' three places.
    ''' </summary>
    Public Overridable Property s_NumCimpIRRF_csf As String
        Get
            If Me.IsColumnNull("NumCimpIRRF_csf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCimpIRRF_csf, "NumCimpIRRF_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumCimpIRRF_csf")
            Else
                Me.NumCimpIRRF_csf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The empty-string check runs before parsing, so clearing NumCimpPIS_csf never calls
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumCimpPIS_csf As String
        Get
            If Me.IsColumnNull("NumCimpPIS_csf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCimpPIS_csf, "NumCimpPIS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumCimpPIS_csf")
            Else
                Me.NumCimpPIS_csf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads of a null NumCimpCOFINS_csf return "" without touching GetField, the same as the other
    ''' s_ getters.
    ''' </summary>
    Public Overridable Property s_NumCimpCOFINS_csf As String
        Get
            If Me.IsColumnNull("NumCimpCOFINS_csf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCimpCOFINS_csf, "NumCimpCOFINS_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumCimpCOFINS_csf")
            Else
                Me.NumCimpCOFINS_csf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last Integer text view. It follows the same null and empty rules, and writes
    ''' through the Overridable NumCimpCSLL_csf property.
    ''' </summary>
    Public Overridable Property s_NumCimpCSLL_csf As String
        Get
            If Me.IsColumnNull("NumCimpCSLL_csf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCimpCSLL_csf, "NumCimpCSLL_csf"))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumCimpCSLL_csf")
            Else
                Me.NumCimpCSLL_csf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

End Class
