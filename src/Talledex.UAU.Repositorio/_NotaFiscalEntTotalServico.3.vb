' Exposes the columns of one SQL-backed entity row as properties, in two layers. The typed
' properties pass both a column's entry in fields and its name to GetField. They then read or
' write the result through the base class helpers for that type: GetInteger/SetInteger,
' GetDouble/SetDouble or GetString/SetString. The s_ properties present typed columns as text. A
' null column reads as an empty string, and an empty or Nothing string writes a database null
' instead of a value. Any other string is converted by the matching Set...AsString helper and
' assigned to the typed property of the same name without the s_ prefix.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits SqlClientEntity

#Region "Campos"

#End Region


#Region "Propriedades"

    ''' <summary>
    ''' This Integer column has no null check of its own. Unlike the s_ wrappers below, what a null
    ''' column yields here is left entirely to GetInteger.
    ''' </summary>
    Public Overridable Property NumCimpIBSUF_nfets() As Integer
        Get
            ' The column name literal is repeated in the getter and the setter, next to the fields
            ' entry, so renaming the column means changing both literals.
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpIBSUF_nfets, "NumCimpIBSUF_nfets"))
        End Get
        Set (value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpIBSUF_nfets, "NumCimpIBSUF_nfets"), value)
        End Set
    End Property
    Public Overridable Property NumCimpIBSMun_nfets() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpIBSMun_nfets, "NumCimpIBSMun_nfets"))
        End Get
        Set (value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpIBSMun_nfets, "NumCimpIBSMun_nfets"), value)
        End Set
    End Property
    ''' <summary>
    ''' The value is held as a Double, so a percentage such as 0.1 is kept with binary
    ''' floating-point precision rather than as an exact decimal.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_nfets() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_nfets, "PorcentReducaoCBS_nfets"))
        End Get
        Set (value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_nfets, "PorcentReducaoCBS_nfets"), value)
        End Set
    End Property
    Public Overridable Property PorcentReducaoIBS_nfets() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_nfets, "PorcentReducaoIBS_nfets"))
        End Get
        Set (value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_nfets, "PorcentReducaoIBS_nfets"), value)
        End Set
    End Property
    ''' <summary>
    ''' This string column is read and written directly. Unlike s_CodImpostoIRRF_nfets and
    ''' s_CodImpostoPIS_nfets, nothing here turns an empty string into a database null, so an empty
    ''' string assigned here goes straight to SetString.
    ''' </summary>
    Public Overridable Property CodImpostoCBS_nfets() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoCBS_nfets, "CodImpostoCBS_nfets"))
        End Get
        Set (value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoCBS_nfets, "CodImpostoCBS_nfets"), value)
        End Set
    End Property
    Public Overridable Property CodImpostoIBSUF_nfets() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoIBSUF_nfets, "CodImpostoIBSUF_nfets"))
        End Get
        Set (value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoIBSUF_nfets, "CodImpostoIBSUF_nfets"), value)
        End Set
    End Property
    Public Overridable Property CodImpostoIBSMun_nfets() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoIBSMun_nfets, "CodImpostoIBSMun_nfets"))
        End Get
        Set (value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoIBSMun_nfets, "CodImpostoIBSMun_nfets"), value)
        End Set
    End Property

#End Region

#Region "AS PROPRIEDADES QUE DEVERIAM ESTAR NO SQLCLIENTENTITY"

	''' <summary>
	''' Presents the Short-valued Empresa_nfets column as text. The null check comes first, so the
	''' GetShortAsString conversion is only reached for a non-null column.
	''' </summary>
	Public Overridable Property s_Empresa_nfets() As String
		Get
			' IsColumnNull takes only the column name, so this literal must match the one passed
			' to GetField below, or the null test and the read would look at different columns.
			If Me.IsColumnNull("Empresa_nfets") Then
				Return String.Empty
			End If
			Return GetShortAsString(Me.GetField(Me.fields.Empresa_nfets, "Empresa_nfets"))
		End Get
		Set(Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning either one
			' nulls the column. A string of spaces is not empty and goes on to the conversion
			' instead.
			If (String.Empty = Value) Then
				' For example, after s_Empresa_nfets = "" calls SetColumnNull, the getter's
				' IsColumnNull check returns true and reading gives back "", so the empty/null
				' mapping round-trips.
				SetColumnNull("Empresa_nfets")
			Else
				' SetShortAsString does the conversion before the assignment, so text that is not
				' a valid number is dealt with by that helper. Empresa_nfets receives only its
				' converted result.
				Me.Empresa_nfets = SetShortAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' Same pattern for an Integer column. Only the type helpers differ between wrappers, so each
	''' wrapper must pair the Get and Set helpers of its column's own type.
	''' </summary>
	Public Overridable Property s_NumNfe_nfets() As String
		Get
			If Me.IsColumnNull("NumNfe_nfets") Then
				Return String.Empty
			End If
			Return GetIntegerAsString(Me.GetField(Me.fields.NumNfe_nfets, "NumNfe_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("NumNfe_nfets")
			Else
				Me.NumNfe_nfets = SetIntegerAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' This is a Byte column. Byte holds only 0 to 255, so any text given to this wrapper must
	''' convert to a value in that range before it can be stored.
	''' </summary>
	Public Overridable Property s_ISSNota_nfets() As String
		Get
			If Me.IsColumnNull("ISSNota_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.ISSNota_nfets, "ISSNota_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ISSNota_nfets")
			Else
				Me.ISSNota_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The column is Double, shown as text through GetDoubleAsString and SetDoubleAsString. The
	''' other Porc and Val wrappers below use the same Double pairing.
	''' </summary>
	Public Overridable Property s_PorcISS_nfets() As String
		Get
			If Me.IsColumnNull("PorcISS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcISS_nfets, "PorcISS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcISS_nfets")
			Else
				Me.PorcISS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_ValTotServ_nfets() As String
		Get
			If Me.IsColumnNull("ValTotServ_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValTotServ_nfets")
			Else
				Me.ValTotServ_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The OrigemBaseCalc columns use the Byte helpers, like ISSNota_nfets, and not the Double
	''' helpers used by the Porc and Val columns beside them.
	''' </summary>
	Public Overridable Property s_OrigemBaseCalcISS_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcISS_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcISS_nfets, "OrigemBaseCalcISS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcISS_nfets")
			Else
				Me.OrigemBaseCalcISS_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_ValISS_nfets() As String
		Get
			If Me.IsColumnNull("ValISS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValISS_nfets")
			Else
				Me.ValISS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The Boolean column read through GetBooleanAsString has three text states: "" for null, plus
	''' the converted forms of true and false.
	''' </summary>
	Public Overridable Property s_DeduzirNfISS_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfISS_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfISS_nfets, "DeduzirNfISS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfISS_nfets")
			Else
				Me.DeduzirNfISS_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The IRRF group repeats the ISS layout of four wrappers: Porc as Double, OrigemBaseCalc as
	''' Byte, Val as Double and DeduzirNf as Boolean. The PIS, COFINS, CSSL and INSS groups below
	''' repeat the same layout.
	''' </summary>
	Public Overridable Property s_PorcIRRF_nfets() As String
		Get
			If Me.IsColumnNull("PorcIRRF_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcIRRF_nfets, "PorcIRRF_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcIRRF_nfets")
			Else
				Me.PorcIRRF_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The typed value passes through SetByteAsString first, so a digit string outside the Byte
	''' range depends on that helper's handling rather than on any check here.
	''' </summary>
	Public Overridable Property s_OrigemBaseCalcIRRF_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcIRRF_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcIRRF_nfets, "OrigemBaseCalcIRRF_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcIRRF_nfets")
			Else
				Me.OrigemBaseCalcIRRF_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_ValIRRF_nfets() As String
		Get
			If Me.IsColumnNull("ValIRRF_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValIRRF_nfets")
			Else
				Me.ValIRRF_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' Assigning "" stores null, which is different from storing false. Code that reads
	''' DeduzirNfIRRF_nfets afterwards sees a null column, not a false value.
	''' </summary>
	Public Overridable Property s_DeduzirNfIRRF_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfIRRF_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfIRRF_nfets, "DeduzirNfIRRF_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfIRRF_nfets")
			Else
				Me.DeduzirNfIRRF_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_PorcPIS_nfets() As String
		Get
			If Me.IsColumnNull("PorcPIS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcPIS_nfets, "PorcPIS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcPIS_nfets")
			Else
				Me.PorcPIS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_OrigemBaseCalcPIS_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcPIS_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcPIS_nfets, "OrigemBaseCalcPIS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcPIS_nfets")
			Else
				Me.OrigemBaseCalcPIS_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' Here "" means no value, while a string such as "0" is converted and stored as zero. The two
	''' are kept distinct in the column.
	''' </summary>
	Public Overridable Property s_ValPIS_nfets() As String
		Get
			If Me.IsColumnNull("ValPIS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValPIS_nfets")
			Else
				Me.ValPIS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_DeduzirNfPIS_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfPIS_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfPIS_nfets, "DeduzirNfPIS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfPIS_nfets")
			Else
				Me.DeduzirNfPIS_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_PorcCOFINS_nfets() As String
		Get
			If Me.IsColumnNull("PorcCOFINS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcCOFINS_nfets, "PorcCOFINS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcCOFINS_nfets")
			Else
				Me.PorcCOFINS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_OrigemBaseCalcCOFINS_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcCOFINS_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcCOFINS_nfets, "OrigemBaseCalcCOFINS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcCOFINS_nfets")
			Else
				Me.OrigemBaseCalcCOFINS_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' As with every wrapper here, the IsColumnNull, GetField and SetColumnNull calls all name the
	''' same column, ValCOFINS_nfets.
	''' </summary>
	Public Overridable Property s_ValCOFINS_nfets() As String
		Get
			If Me.IsColumnNull("ValCOFINS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValCOFINS_nfets")
			Else
				Me.ValCOFINS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_DeduzirNfCOFINS_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfCOFINS_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfCOFINS_nfets, "DeduzirNfCOFINS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfCOFINS_nfets")
			Else
				Me.DeduzirNfCOFINS_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The column is spelled CSSL in every literal and property name of this group. The
	''' IsColumnNull, GetField and SetColumnNull calls must all keep that same spelling.
	''' </summary>
	Public Overridable Property s_PorcCSSL_nfets() As String
		Get
			If Me.IsColumnNull("PorcCSSL_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcCSSL_nfets, "PorcCSSL_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcCSSL_nfets")
			Else
				Me.PorcCSSL_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_OrigemBaseCalcCSSL_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcCSSL_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcCSSL_nfets, "OrigemBaseCalcCSSL_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcCSSL_nfets")
			Else
				Me.OrigemBaseCalcCSSL_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_ValCSSL_nfets() As String
		Get
			If Me.IsColumnNull("ValCSSL_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValCSSL_nfets, "ValCSSL_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValCSSL_nfets")
			Else
				Me.ValCSSL_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_DeduzirNfCSSL_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfCSSL_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfCSSL_nfets, "DeduzirNfCSSL_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfCSSL_nfets")
			Else
				Me.DeduzirNfCSSL_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' This is the last four-wrapper group. Its Porc, OrigemBaseCalc, Val and DeduzirNf members
	''' follow the same type pairing as the groups above.
	''' </summary>
	Public Overridable Property s_PorcINSS_nfets() As String
		Get
			If Me.IsColumnNull("PorcINSS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.PorcINSS_nfets, "PorcINSS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("PorcINSS_nfets")
			Else
				Me.PorcINSS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_OrigemBaseCalcINSS_nfets() As String
		Get
			If Me.IsColumnNull("OrigemBaseCalcINSS_nfets") Then
				Return String.Empty
			End If
			Return GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcINSS_nfets, "OrigemBaseCalcINSS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("OrigemBaseCalcINSS_nfets")
			Else
				Me.OrigemBaseCalcINSS_nfets = SetByteAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_ValINSS_nfets() As String
		Get
			If Me.IsColumnNull("ValINSS_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValINSS_nfets")
			Else
				Me.ValINSS_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	Public Overridable Property s_DeduzirNfINSS_nfets() As String
		Get
			If Me.IsColumnNull("DeduzirNfINSS_nfets") Then
				Return String.Empty
			End If
			Return GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfINSS_nfets, "DeduzirNfINSS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("DeduzirNfINSS_nfets")
			Else
				Me.DeduzirNfINSS_nfets = SetBooleanAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' This Double column stands alone, with no Porc, OrigemBaseCalc or DeduzirNf companions like
	''' the tax groups have.
	''' </summary>
	Public Overridable Property s_ValBenSociais_nfets() As String
		Get
			If Me.IsColumnNull("ValBenSociais_nfets") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(Me.GetField(Me.fields.ValBenSociais_nfets, "ValBenSociais_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("ValBenSociais_nfets")
			Else
				Me.ValBenSociais_nfets = SetDoubleAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' The column is already a string, so GetStringAsString and SetStringAsString keep the value as
	''' text. The wrapper's real effect is the null mapping: a null column reads as "" and "" writes
	''' a null.
	''' </summary>
	Public Overridable Property s_CodImpostoIRRF_nfets() As String
		Get
			If Me.IsColumnNull("CodImpostoIRRF_nfets") Then
				Return String.Empty
			End If
			Return GetStringAsString(Me.GetField(Me.fields.CodImpostoIRRF_nfets, "CodImpostoIRRF_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("CodImpostoIRRF_nfets")
			Else
				Me.CodImpostoIRRF_nfets = SetStringAsString(Value)
			End If
		End Set
	End property

	''' <summary>
	''' Same string wrapper as s_CodImpostoIRRF_nfets, for the PIS code column.
	''' </summary>
	Public Overridable Property s_CodImpostoPIS_nfets() As String
		Get
			If Me.IsColumnNull("CodImpostoPIS_nfets") Then
				Return String.Empty
			End If
			Return GetStringAsString(Me.GetField(Me.fields.CodImpostoPIS_nfets, "CodImpostoPIS_nfets"))
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				SetColumnNull("CodImpostoPIS_nfets")
			Else
				' Because "" is caught above and never reaches this line, this wrapper can never
				' store an empty string. An empty value always becomes a database null.
				Me.CodImpostoPIS_nfets = SetStringAsString(Value)
			End If
		End Set
	End property

#End Region

End Class
