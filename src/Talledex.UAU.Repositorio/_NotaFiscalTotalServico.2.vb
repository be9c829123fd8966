' Exposes the columns of a service-invoice totals record as typed properties over the field
' storage of its SqlClientEntity base. Every property finds its column through GetField, passing a
' member of fields together with the literal column name, then reads or writes it through a typed
' helper such as GetDouble or SetDouble. The second region gives string views of other columns.
' There, an empty string stands for a null column, and any other text is converted and handed to
' the typed property of the same name without the s_ prefix. Both groups work on the same entity
' storage, so a value written through one view is what the other view reads.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

#Region " Construtor da classe "

#End Region

#Region " Propriedades mapeadas "

    ''' <summary>
    ''' The fields member and the literal name passed to GetField must refer to the same column, so
    ''' renaming a column means changing both in every accessor. Unlike the s_ properties below,
    ''' these typed getters never test IsColumnNull first, so what a null column yields here is left
    ''' entirely to GetDouble.
    ''' </summary>
    Public Overridable Property ValDesconto_nfts() As Double
        Get
            ' The getter and the setter repeat the identical GetField call, so reading and writing
            ' always address the same column slot.
            Return Me.GetDouble(Me.GetField(Me.fields.ValDesconto_nfts, "ValDesconto_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValDesconto_nfts, "ValDesconto_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' This flag column uses the same lookup pattern with GetBoolean and SetBoolean in place of the
    ''' Double helpers.
    ''' </summary>
    Public Overridable Property IncideDescTotServ_nfts() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.IncideDescTotServ_nfts, "IncideDescTotServ_nfts"))
        End Get
        Set(ByVal value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.IncideDescTotServ_nfts, "IncideDescTotServ_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The code columns from here through CodImpostoISS_nfts are stored as strings. This file
    ''' defines no s_ wrapper for them, so null or empty handling is whatever GetString and
    ''' SetString apply.
    ''' </summary>
    Public Overridable Property CodImpostoIRRF_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoIRRF_nfts, "CodImpostoIRRF_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoIRRF_nfts, "CodImpostoIRRF_nfts"), value)
        End Set
    End Property

    Public Overridable Property CodImpostoPIS_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoPIS_nfts, "CodImpostoPIS_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoPIS_nfts, "CodImpostoPIS_nfts"), value)
        End Set
    End Property

    Public Overridable Property CodImpostoCOFINS_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoCOFINS_nfts, "CodImpostoCOFINS_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoCOFINS_nfts, "CodImpostoCOFINS_nfts"), value)
        End Set
    End Property

    Public Overridable Property CodImpostoCSSL_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoCSSL_nfts, "CodImpostoCSSL_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoCSSL_nfts, "CodImpostoCSSL_nfts"), value)
        End Set
    End Property

    Public Overridable Property CodImpostoINSS_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoINSS_nfts, "CodImpostoINSS_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoINSS_nfts, "CodImpostoINSS_nfts"), value)
        End Set
    End Property

    Public Overridable Property CodImpostoISS_nfts() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodImpostoISS_nfts, "CodImpostoISS_nfts"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodImpostoISS_nfts, "CodImpostoISS_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' Plain Double storage with no rounding or range check here; any limit on this amount has to
    ''' be enforced by the caller.
    ''' </summary>
    Public Overridable Property ValParcDeduzirIRRF_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValParcDeduzirIRRF_nfts, "ValParcDeduzirIRRF_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValParcDeduzirIRRF_nfts, "ValParcDeduzirIRRF_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The setters only store the value they receive. Assigning ValBasePisDebito_nfts leaves
    ''' ValPisDebito_nfts unchanged, so any recalculation of an amount from its base happens outside
    ''' these properties.
    ''' </summary>
    Public Overridable Property ValBasePisDebito_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBasePisDebito_nfts, "ValBasePisDebito_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBasePisDebito_nfts, "ValBasePisDebito_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValPisDebito_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValPisDebito_nfts, "ValPisDebito_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValPisDebito_nfts, "ValPisDebito_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The COFINS base and amount follow the same rule as the PIS pair above: each column is
    ''' written independently and neither setter touches the other.
    ''' </summary>
    Public Overridable Property ValBaseCofinsDebito_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseCofinsDebito_nfts, "ValBaseCofinsDebito_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseCofinsDebito_nfts, "ValBaseCofinsDebito_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValCofinsDebito_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValCofinsDebito_nfts, "ValCofinsDebito_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValCofinsDebito_nfts, "ValCofinsDebito_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The rate and the retained amount are separate columns. Changing PorcISSRetido_nfts does not
    ''' update ValISSRetido_nfts.
    ''' </summary>
    Public Overridable Property PorcISSRetido_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcISSRetido_nfts, "PorcISSRetido_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcISSRetido_nfts, "PorcISSRetido_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValISSRetido_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValISSRetido_nfts, "ValISSRetido_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValISSRetido_nfts, "ValISSRetido_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Int32 columns from here through NumCimpINSS_nfts go through GetInteger and SetInteger.
    ''' No check here ties them to the code columns above.
    ''' </summary>
    Public Overridable Property NumCimpISS_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpISS_nfts, "NumCimpISS_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpISS_nfts, "NumCimpISS_nfts"), value)
        End Set
    End Property

    Public Overridable Property NumCimpIRRF_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpIRRF_nfts, "NumCimpIRRF_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpIRRF_nfts, "NumCimpIRRF_nfts"), value)
        End Set
    End Property

    Public Overridable Property NumCimpPIS_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpPIS_nfts, "NumCimpPIS_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpPIS_nfts, "NumCimpPIS_nfts"), value)
        End Set
    End Property

    Public Overridable Property NumCimpCOFINS_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpCOFINS_nfts, "NumCimpCOFINS_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpCOFINS_nfts, "NumCimpCOFINS_nfts"), value)
        End Set
    End Property

    Public Overridable Property NumCimpCSLL_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpCSLL_nfts, "NumCimpCSLL_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpCSLL_nfts, "NumCimpCSLL_nfts"), value)
        End Set
    End Property

    Public Overridable Property NumCimpINSS_nfts() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCimpINSS_nfts, "NumCimpINSS_nfts"))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCimpINSS_nfts, "NumCimpINSS_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The CBS and IBS rates come in pairs of a plain rate and an Efetiva rate, each stored on its
    ''' own. Setting one member of a pair never adjusts the other.
    ''' </summary>
    Public Overridable Property PorcCBS_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcCBS_nfts, "PorcCBS_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcCBS_nfts, "PorcCBS_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcCBSEfetiva_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcCBSEfetiva_nfts, "PorcCBSEfetiva_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcCBSEfetiva_nfts, "PorcCBSEfetiva_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcIBSUF_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcIBSUF_nfts, "PorcIBSUF_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcIBSUF_nfts, "PorcIBSUF_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcIBSUFEfetiva_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcIBSUFEfetiva_nfts, "PorcIBSUFEfetiva_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcIBSUFEfetiva_nfts, "PorcIBSUFEfetiva_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipio_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcIBSMunicipio_nfts, "PorcIBSMunicipio_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcIBSMunicipio_nfts, "PorcIBSMunicipio_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipioEfetiva_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcIBSMunicipioEfetiva_nfts, "PorcIBSMunicipioEfetiva_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcIBSMunicipioEfetiva_nfts, "PorcIBSMunicipioEfetiva_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' One base column sits beside three amount columns. None of these accessors multiplies a base
    ''' by a rate, so keeping base, rates and amounts consistent is the caller's job.
    ''' </summary>
    Public Overridable Property ValBaseCBSIBS_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseCBSIBS_nfts, "ValBaseCBSIBS_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseCBSIBS_nfts, "ValBaseCBSIBS_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValCBS_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValCBS_nfts, "ValCBS_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValCBS_nfts, "ValCBS_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValIBSUF_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIBSUF_nfts, "ValIBSUF_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIBSUF_nfts, "ValIBSUF_nfts"), value)
        End Set
    End Property

    Public Overridable Property ValIBSMunicipio_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIBSMunicipio_nfts, "ValIBSMunicipio_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIBSMunicipio_nfts, "ValIBSMunicipio_nfts"), value)
        End Set
    End Property

    ''' <summary>
    ''' The reduction percentages are stored as given. They are not applied to the CBS or IBS rates
    ''' or amounts in this class.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_nfts, "PorcentReducaoCBS_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoCBS_nfts, "PorcentReducaoCBS_nfts"), value)
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_nfts() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_nfts, "PorcentReducaoIBS_nfts"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcentReducaoIBS_nfts, "PorcentReducaoIBS_nfts"), value)
        End Set
    End Property

#End Region

#Region " Propriedades de conveniência para tratamento de valores nullos e conversões de tipo "

    ''' <summary>
    ''' Each s_ property follows the same pattern: an empty string when the column is null, text
    ''' otherwise, and on write an empty string nulls the column. That makes the round trip
    ''' symmetric, since setting "" and then reading gives "" back.
    ''' </summary>
    Public Overridable Property s_Empresa_nfts() As String
        Get
            ' The null test runs before GetField and the conversion, so a null column never
            ' reaches GetShortAsString. An empty result is how callers tell null apart from a
            ' stored value.
            If Me.IsColumnNull("Empresa_nfts") Then
                Return String.Empty
            End If
            Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_nfts, "Empresa_nfts"))
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing and "" as equal, so assigning Nothing also nulls
            ' the column. A whitespace string such as " " is not equal to "" and goes down the
            ' conversion path instead.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_nfts")
            Else
                ' The value is written through the typed Empresa_nfts property rather than a Set
                ' helper on the field. Because that property is reached through Me, an override of
                ' it in a subclass also runs on this path.
                Me.Empresa_nfts = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNf_nfts() As String
        Get
            If Me.IsColumnNull("NumNf_nfts") Then
                Return String.Empty
            End If
            ' When NumNf_nfts is null, the getter returns "" rather than the text of a default
            ' number. Callers can therefore tell an absent invoice number from any stored one.
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumNf_nfts, "NumNf_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumNf_nfts")
            Else
                ' The text is converted by SetIntegerAsString before assignment, so input that
                ' helper cannot turn into an Int32 fails here rather than being stored as text.
                Me.NumNf_nfts = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotServ_nfts() As String
        Get
            If Me.IsColumnNull("ValTotServ_nfts") Then
                Return String.Empty
            End If
            ' For a non-null column, the returned text is produced by GetDoubleAsString. It need
            ' not match character for character the string that was originally assigned.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotServ_nfts, "ValTotServ_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValTotServ_nfts")
            Else
                ' Example: assigning "150" skips the empty branch, passes "150" through
                ' SetDoubleAsString and stores the result in ValTotServ_nfts. Reading
                ' s_ValTotServ_nfts afterwards returns GetDoubleAsString's rendering of that
                ' stored Double.
                Me.ValTotServ_nfts = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ISSNota_nfts() As String
        Get
            If Me.IsColumnNull("ISSNota_nfts") Then
                Return String.Empty
            End If
            ' This short column uses the same short conversions as s_Empresa_nfts, on both the
            ' read path and the write path.
            Return Me.GetShortAsString(Me.GetField(Me.fields.ISSNota_nfts, "ISSNota_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ISSNota_nfts")
            Else
                Me.ISSNota_nfts = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoISS_nfts() As String
        Get
            If Me.IsColumnNull("PorcBaseCalculoISS_nfts") Then
                Return String.Empty
            End If
            ' The percentage is kept as a Double column, and its string form is produced the same
            ' way as the total above.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCalculoISS_nfts, "PorcBaseCalculoISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcBaseCalculoISS_nfts")
            Else
                Me.PorcBaseCalculoISS_nfts = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoISS_nfts() As String
        Get
            If Me.IsColumnNull("ValBaseCalculoISS_nfts") Then
                Return String.Empty
            End If
            ' A null base reads as "", which is distinct from the text of a stored zero base.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValBaseCalculoISS_nfts, "ValBaseCalculoISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValBaseCalculoISS_nfts")
            Else
                Me.ValBaseCalculoISS_nfts = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcISS_nfts() As String
        Get
            If Me.IsColumnNull("PorcISS_nfts") Then
                Return String.Empty
            End If
            ' A write of "" nulls PorcISS_nfts. Any other text becomes a Double via
            ' SetDoubleAsString and is assigned through PorcISS_nfts.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcISS_nfts, "PorcISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcISS_nfts")
            Else
                Me.PorcISS_nfts = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_OrigemBaseCalcISS_nfts() As String
        Get
            If Me.IsColumnNull("OrigemBaseCalcISS_nfts") Then
                Return String.Empty
            End If
            ' This column is byte-sized, so both directions go through the byte conversions. Text
            ' that SetByteAsString cannot represent as a Byte is rejected on write.
            Return Me.GetByteAsString(Me.GetField(Me.fields.OrigemBaseCalcISS_nfts, "OrigemBaseCalcISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("OrigemBaseCalcISS_nfts")
            Else
                ' As with the other wrappers, assignment goes through the typed
                ' OrigemBaseCalcISS_nfts property rather than a Set helper on the field.
                Me.OrigemBaseCalcISS_nfts = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValISS_nfts() As String
        Get
            If Me.IsColumnNull("ValISS_nfts") Then
                Return String.Empty
            End If
            ' The same null-first pattern applies: "" for a null ValISS_nfts, otherwise the Double
            ' rendered as text.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValISS_nfts, "ValISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValISS_nfts")
            Else
                Me.ValISS_nfts = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfISS_nfts() As String
        Get
            If Me.IsColumnNull("DeduzirNfISS_nfts") Then
                Return String.Empty
            End If
            ' The flag is rendered by GetBooleanAsString. Which spellings a write accepts is
            ' decided by SetBooleanAsString, and only the empty string is guaranteed to mean null.
            Return Me.GetBooleanAsString(Me.GetField(Me.fields.DeduzirNfISS_nfts, "DeduzirNfISS_nfts"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DeduzirNfISS_nfts")
            Else
                ' A non-empty value is converted to Boolean and then assigned through
                ' DeduzirNfISS_nfts, which keeps this wrapper consistent with the typed property.
                Me.DeduzirNfISS_nfts = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
