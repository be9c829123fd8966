' Exposes the columns of one stored row to callers as properties, and hands every read and write
' to helpers of the SqlClientEntity base. Each accessor resolves a field with GetField, which gets
' both the matching member of fields and the column name as text, and then reads or writes it
' through a typed Get or Set helper. The s_ accessors add a text layer above that. They test
' IsColumnNull by name before any conversion and turn a null column into String.Empty. On write
' they either call SetColumnNull or convert the text and assign it to the typed property of the
' same name. So the s_ setters reach storage only through those typed properties, and the row held
' by the base entity is the only state they share.
Partial Public MustInherit Class _CapacitacaoRH
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Member Declarations "

    ''' <summary>
    ''' These typed accessors have no null test of their own. Only the s_ text accessors map a null
    ''' column to an empty string.
    ''' </summary>
    Public Overridable Property NumHorTr_CapRh As Integer
        Get
            ' The field is resolved through GetField on every read rather than kept in a member,
            ' and GetInteger turns it into the result. Integer covers -2147483648 to 2147483647.
            Return GetInteger(GetField(fields.NumHorTr_CapRh, "NumHorTr_CapRh"))
        End Get
        Set(ByVal value As Integer)
            ' The setter passes the same fields member and name literal as the getter. Keep the
            ' two pairs identical, or a value written here would go to a different entry than the
            ' one the getter reads.
            SetInteger(GetField(fields.NumHorTr_CapRh, "NumHorTr_CapRh"), value)
        End Set
    End Property
    Public Overridable Property FeriasColetivas_CapRh As Boolean
        Get
            ' The return type is Boolean, so this accessor can report only True or False to its
            ' caller.
            Return GetBoolean(GetField(fields.FeriasColetivas_CapRh, "FeriasColetivas_CapRh"))
        End Get
        Set(ByVal value As Boolean)
            ' No s_ text accessor is declared for this column among those below, so callers set it
            ' through this Boolean property.
            SetBoolean(GetField(fields.FeriasColetivas_CapRh, "FeriasColetivas_CapRh"), value)
        End Set
    End Property
    ''' <summary>
    ''' Short holds -32768 to 32767.
    ''' </summary>
    Public Overridable Property EmpAdmissao_CapRH As Short
        Get
            ' A caller that needs a wider number must widen after reading, for example
            ' CInt(EmpAdmissao_CapRH), before arithmetic that could pass 32767.
            Return GetShort(GetField(fields.EmpAdmissao_CapRH, "EmpAdmissao_CapRH"))
        End Get
        Set(ByVal value As Short)
            ' A value such as 40000 cannot reach SetShort. Converting it to the Short parameter
            ' fails with an overflow at the call site, before this setter runs.
            SetShort(GetField(fields.EmpAdmissao_CapRH, "EmpAdmissao_CapRH"), value)
        End Set
    End Property
    Public Overridable Property ObraAdmissao_CapRH As String
        Get
            ' The fields member and the name literal match the property name exactly. Every
            ' GetField call in this class follows that pairing.
            Return GetString(GetField(fields.ObraAdmissao_CapRH, "ObraAdmissao_CapRH"))
        End Get
        Set(ByVal value As String)
            ' Text assigned here goes straight to SetString. The empty-to-null rule of the s_
            ' setters does not apply, so "" is handed on as given.
            SetString(GetField(fields.ObraAdmissao_CapRH, "ObraAdmissao_CapRH"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte holds 0 to 255, so 255 is the largest value this property can carry.
    ''' </summary>
    Public Overridable Property BancoHora_CapRh As Byte
        Get
            Return GetByte(GetField(fields.BancoHora_CapRh, "BancoHora_CapRh"))
        End Get
        Set(ByVal value As Byte)
            ' Assigning 256 or -1 fails when it is converted to the Byte parameter, so SetByte
            ' only ever receives 0 to 255.
            SetByte(GetField(fields.BancoHora_CapRh, "BancoHora_CapRh"), value)
        End Set
    End Property
    Public Overridable Property ContabilizaPagadora_CapRh As Boolean
        Get
            Return GetBoolean(GetField(fields.ContabilizaPagadora_CapRh, "ContabilizaPagadora_CapRh"))
        End Get
        Set(ByVal value As Boolean)
            ' Uses the same fields member and name pair as the getter above. False is written
            ' through SetBoolean exactly as True is.
            SetBoolean(GetField(fields.ContabilizaPagadora_CapRh, "ContabilizaPagadora_CapRh"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte-typed, not Boolean like ContabilizaPagadora_CapRh. Values are limited to 0 to 255.
    ''' </summary>
    Public Overridable Property IndicaCalculoIRRF_CapRh As Byte
        Get
            Return GetByte(GetField(fields.IndicaCalculoIRRF_CapRh, "IndicaCalculoIRRF_CapRh"))
        End Get
        Set(ByVal value As Byte)
            ' Every value from 0 to 255 is passed to SetByte. No narrower set of codes is enforced
            ' in this setter.
            SetByte(GetField(fields.IndicaCalculoIRRF_CapRh, "IndicaCalculoIRRF_CapRh"), value)
        End Set
    End Property

#End Region

#Region "String Property Accessors"
    ''' <summary>
    ''' Text view of Num_CapRH. A null column reads as String.Empty, and String.Empty or Nothing
    ''' written here stores null. Callers cannot tell a null column from an empty one through this
    ''' property. Every s_ accessor below follows this same pattern with its own column and type.
    ''' </summary>
    Public Overridable Property s_Num_CapRH() As String
        Get
            ' Null is tested by column name before GetField is called. The integer-to-text
            ' conversion therefore only ever sees a present value.
            If IsColumnNull("Num_CapRH") Then
                ' Returning String.Empty instead of Nothing lets callers use members such as
                ' Length on the result without first testing for Nothing.
                Return String.Empty
            Else
                ' Reached only when the column holds a value. For a stored 42, GetIntegerAsString
                ' receives the field and produces its text.
                Return GetIntegerAsString(GetField(fields.Num_CapRH, "Num_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exactly empty value clears the column. VB's string = treats Nothing as equal
            ' to String.Empty, so Nothing also stores null. Text such as " " or "0" is not empty
            ' and goes on to the conversion.
            If String.Empty = Value Then
                ' The column is cleared by name, so Num_CapRH itself is not assigned on this path
                ' and its write logic does not run.
                SetColumnNull("Num_CapRH")
            Else
                ' Assigns through Num_CapRH rather than through the field handle. Whatever that
                ' member does on write also runs for every text write. The same holds for each s_
                ' setter below and its typed counterpart.
                Num_CapRH = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer-backed text view. Written text must stand for a value from -2147483648 to
    ''' 2147483647, and "" or Nothing clears the column.
    ''' </summary>
    Public Overridable Property s_CodPes_CapRH() As String
        Get
            ' IsColumnNull and GetField receive the same name literal. If only one were renamed,
            ' the null test and the read would look at different columns.
            If IsColumnNull("CodPes_CapRH") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodPes_CapRH, "CodPes_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodPes_CapRH")
            Else
                ' Trace for "15": it is not empty, SetIntegerAsString converts it, and the result
                ' is assigned to CodPes_CapRH.
                CodPes_CapRH = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Both directions go through the base date helpers. Text written here must be in a form
    ''' SetDateTimeAsString accepts, and "" clears the date instead of converting.
    ''' </summary>
    Public Overridable Property s_DtAdimissao_CapRH() As String
        Get
            If IsColumnNull("DtAdimissao_CapRH") Then
                Return String.Empty
            Else
                ' A null date never reaches GetDateTimeAsString. The getter returns "" for it
                ' rather than any date text, so a null date and a real date can always be told
                ' apart here.
                Return GetDateTimeAsString(GetField(fields.DtAdimissao_CapRH, "DtAdimissao_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtAdimissao_CapRH")
            Else
                ' Text that reaches this line is not empty. Its conversion to a date is left
                ' wholly to SetDateTimeAsString.
                DtAdimissao_CapRH = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Clearing the dismissal date is done by assigning "". This stores null, not a default date
    ''' value.
    ''' </summary>
    Public Overridable Property s_DtDemissao_CapRH() As String
        Get
            If IsColumnNull("DtDemissao_CapRH") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DtDemissao_CapRH, "DtDemissao_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtDemissao_CapRH")
            Else
                ' Setting "" after a dismissal date was stored takes the branch above it, and the
                ' column goes back to null without any date conversion.
                DtDemissao_CapRH = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For text columns an empty string can never be stored. Writing "" stores null, and reading
    ''' null gives "". A value read from a null column and written back unchanged therefore stays
    ''' null.
    ''' </summary>
    Public Overridable Property s_MotivoDemi_CapRH() As String
        Get
            If IsColumnNull("MotivoDemi_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.MotivoDemi_CapRH, "MotivoDemi_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("MotivoDemi_CapRH")
            Else
                ' Spaces are not trimmed before the empty test, so "  " goes to SetStringAsString
                ' as text and is not stored as null.
                MotivoDemi_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A string column that reads as "" may be null in storage. Use IsColumnNull("Curr_CapRH") when
    ''' a caller must tell the two apart.
    ''' </summary>
    Public Overridable Property s_Curr_CapRH() As String
        Get
            If IsColumnNull("Curr_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Curr_CapRH, "Curr_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Curr_CapRH")
            Else
                Curr_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed. Text must stand for a value from 0 to 255: "255" fits a Byte, "256" does not.
    ''' </summary>
    Public Overridable Property s_Anexos_CapRH() As String
        Get
            If IsColumnNull("Anexos_CapRH") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_CapRH, "Anexos_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_CapRH")
            Else
                ' Trace for "3": it is not empty, SetByteAsString converts it, and 3 is assigned
                ' to Anexos_CapRH. "256" lies past the Byte range.
                Anexos_CapRH = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column. Number formatting and decimal separator handling in both directions belong to
    ''' GetDoubleAsString and SetDoubleAsString, not to this class.
    ''' </summary>
    Public Overridable Property s_PorcAdiant_CapRH() As String
        Get
            If IsColumnNull("PorcAdiant_CapRH") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAdiant_CapRH, "PorcAdiant_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAdiant_CapRH")
            Else
                ' "0" is not empty, so it is stored as the number zero rather than clearing the
                ' column. Only "" or Nothing gives null.
                PorcAdiant_CapRH = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed like s_Anexos_CapRH. The texts that fit run from "0" to "255", and "-1" and
    ''' "256" lie outside Byte.
    ''' </summary>
    Public Overridable Property s_Adiant_CapRH() As String
        Get
            If IsColumnNull("Adiant_CapRH") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Adiant_CapRH, "Adiant_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Adiant_CapRH")
            Else
                Adiant_CapRH = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short-backed, so the text must stand for a value from -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_Empresa_CapRH() As String
        Get
            If IsColumnNull("Empresa_CapRH") Then
                Return String.Empty
            Else
                ' A stored 0 reads as the text for zero, while a null column reads as "". Through
                ' this property, that is how the two states differ.
                Return GetShortAsString(GetField(fields.Empresa_CapRH, "Empresa_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Empresa_CapRH")
            Else
                ' Trace: "32767" fits a Short and is assigned to Empresa_CapRH, while "32768" is
                ' one past the top of the range.
                Empresa_CapRH = SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. Text is kept as text through SetStringAsString, and nothing here checks its
    ''' length or content before the write.
    ''' </summary>
    Public Overridable Property s_Obra_CapRH() As String
        Get
            If IsColumnNull("Obra_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Obra_CapRH, "Obra_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obra_CapRH")
            Else
                Obra_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodSitR_CapRH() As String
        Get
            ' The null test for this code column runs by name before GetField is reached, the same
            ' order used in every s_ getter.
            If IsColumnNull("CodSitR_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodSitR_CapRH, "CodSitR_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodSitR_CapRH")
            Else
                CodSitR_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed like s_CodSitR_CapRH. Any non-empty text is handed to SetStringAsString
    ''' unchanged by this class.
    ''' </summary>
    Public Overridable Property s_CodCTrab_CapRH() As String
        Get
            If IsColumnNull("CodCTrab_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodCTrab_CapRH, "CodCTrab_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCTrab_CapRH")
            Else
                CodCTrab_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodSitF_CapRH() As String
        Get
            If IsColumnNull("CodSitF_CapRH") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodSitF_CapRH, "CodSitF_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodSitF_CapRH")
            Else
                CodSitF_CapRH = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer-backed, with the same range as s_CodPes_CapRH. Text such as "2147483648" lies one
    ''' past the Integer maximum.
    ''' </summary>
    Public Overridable Property s_CodPesSind_CapRh() As String
        Get
            If IsColumnNull("CodPesSind_CapRh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodPesSind_CapRh, "CodPesSind_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodPesSind_CapRh")
            Else
                ' Goes through CodPesSind_CapRh, so any rule that typed property applies on write
                ' also applies to text written here.
                CodPesSind_CapRh = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodRes_CapRh() As String
        Get
            If IsColumnNull("CodRes_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodRes_CapRh, "CodRes_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodRes_CapRh")
            Else
                CodRes_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. A read of "" followed by a write of "" leaves the column null.
    ''' </summary>
    Public Overridable Property s_CodVinc_CapRh() As String
        Get
            If IsColumnNull("CodVinc_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodVinc_CapRh, "CodVinc_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodVinc_CapRh")
            Else
                CodVinc_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed code. Text must stand for a value from 0 to 255.
    ''' </summary>
    Public Overridable Property s_CodMov_CapRh() As String
        Get
            If IsColumnNull("CodMov_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CodMov_CapRh, "CodMov_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodMov_CapRh")
            Else
                CodMov_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed code column. Whether a given code is valid is not checked in this property.
    ''' </summary>
    Public Overridable Property s_CodCargo_CapRh() As String
        Get
            If IsColumnNull("CodCargo_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodCargo_CapRh, "CodCargo_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCargo_CapRh")
            Else
                CodCargo_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer-backed. "-1" stands for a valid Integer, so this accessor lets it through to
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumFunc_CapRh() As String
        Get
            If IsColumnNull("NumFunc_CapRh") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumFunc_CapRh, "NumFunc_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumFunc_CapRh")
            Else
                NumFunc_CapRh = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. Text keeps its exact case and spacing on its way to SetStringAsString.
    ''' </summary>
    Public Overridable Property s_MatFunc_CapRh() As String
        Get
            If IsColumnNull("MatFunc_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.MatFunc_CapRh, "MatFunc_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("MatFunc_CapRh")
            Else
                MatFunc_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. Text is not checked as a number here even if it is made of digits, so leading
    ''' zeros are passed on as written.
    ''' </summary>
    Public Overridable Property s_PisPasep_CapRh() As String
        Get
            If IsColumnNull("PisPasep_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.PisPasep_CapRh, "PisPasep_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PisPasep_CapRh")
            Else
                PisPasep_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. Clearing it needs "" or Nothing, and a single space is stored as text.
    ''' </summary>
    Public Overridable Property s_SerieCT_CapRh() As String
        Get
            If IsColumnNull("SerieCT_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.SerieCT_CapRh, "SerieCT_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("SerieCT_CapRh")
            Else
                SerieCT_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. It follows the same null-to-empty read and empty-to-null write as the other
    ''' text columns.
    ''' </summary>
    Public Overridable Property s_NacaoCT_CapRh() As String
        Get
            If IsColumnNull("NacaoCT_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.NacaoCT_CapRh, "NacaoCT_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NacaoCT_CapRh")
            Else
                NacaoCT_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String-backed. The literal "UfCt_CapRh" must match the fields member name exactly, as it
    ''' does in both the null test and GetField.
    ''' </summary>
    Public Overridable Property s_UfCt_CapRh() As String
        Get
            If IsColumnNull("UfCt_CapRh") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UfCt_CapRh, "UfCt_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UfCt_CapRh")
            Else
                UfCt_CapRh = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed. Text must stand for a value from 0 to 255, and "" clears the column instead of
    ''' writing 0.
    ''' </summary>
    Public Overridable Property s_ContSindical_CapRh() As String
        Get
            If IsColumnNull("ContSindical_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ContSindical_CapRh, "ContSindical_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContSindical_CapRh")
            Else
                ContSindical_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed like ContSindical_CapRh. Text must stand for a value from 0 to 255.
    ''' </summary>
    Public Overridable Property s_ContSindicalMes_CapRh() As String
        Get
            If IsColumnNull("ContSindicalMes_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ContSindicalMes_CapRh, "ContSindicalMes_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContSindicalMes_CapRh")
            Else
                ContSindicalMes_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed. "0" stores zero, while "" stores null, so the two remain distinct through this
    ''' accessor.
    ''' </summary>
    Public Overridable Property s_ContInss_CapRh() As String
        Get
            If IsColumnNull("ContInss_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ContInss_CapRh, "ContInss_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContInss_CapRh")
            Else
                ContInss_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed. Any text from "0" to "255" is accepted by this property, and no smaller set is
    ''' enforced here.
    ''' </summary>
    Public Overridable Property s_OptFGTS_CapRh() As String
        Get
            If IsColumnNull("OptFGTS_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.OptFGTS_CapRh, "OptFGTS_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("OptFGTS_CapRh")
            Else
                OptFGTS_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as the other dates: "" stores null, and any other text must convert through
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataOpcFgts_CapRh() As String
        Get
            If IsColumnNull("DataOpcFgts_CapRh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataOpcFgts_CapRh, "DataOpcFgts_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataOpcFgts_CapRh")
            Else
                DataOpcFgts_CapRh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date-backed like s_DataOpcFgts_CapRh. A null column reads as "" and is never passed to
    ''' GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataRetFgts_CapRh() As String
        Get
            If IsColumnNull("DataRetFgts_CapRh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataRetFgts_CapRh, "DataRetFgts_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataRetFgts_CapRh")
            Else
                ' Assigns through DataRetFgts_CapRh, so the typed date property's own write logic
                ' runs for every non-empty text.
                DataRetFgts_CapRh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-backed. Text must stand for a value from 0 to 255, and "" leaves the column null.
    ''' </summary>
    Public Overridable Property s_TipoSal_CapRh() As String
        Get
            If IsColumnNull("TipoSal_CapRh") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoSal_CapRh, "TipoSal_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoSal_CapRh")
            Else
                TipoSal_CapRh = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short-backed, so the largest text that fits is "32767".
    ''' </summary>
    Public Overridable Property s_HoraTrab_CapRh() As String
        Get
            If IsColumnNull("HoraTrab_CapRh") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.HoraTrab_CapRh, "HoraTrab_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HoraTrab_CapRh")
            Else
                ' Trace: "40" converts through SetShortAsString and is assigned to HoraTrab_CapRh.
                ' "-32769" lies below the Short range.
                HoraTrab_CapRh = SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Assigning "" stores null. Any other text must be in a form SetDateTimeAsString accepts.
    ''' </summary>
    Public Overridable Property s_DataRescisao_CapRh() As String
        Get
            If IsColumnNull("DataRescisao_CapRh") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataRescisao_CapRh, "DataRescisao_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataRescisao_CapRh")
            Else
                ' Reached only for non-empty text, so every stored date on this path came out of
                ' SetDateTimeAsString.
                DataRescisao_CapRh = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

End Class
