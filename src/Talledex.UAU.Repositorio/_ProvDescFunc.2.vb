' Exposes one table row as typed properties on an abstract entity built on SqlClientEntity. Each
' typed property pairs a member of fields with the matching column name and passes both to
' GetField, then lets a typed helper such as GetInteger or SetString read or write the value. The
' s_ properties give a text view of more columns. A null column reads as String.Empty, and
' assigning an empty string (or Nothing, which VB's = treats as equal to String.Empty) sets the
' column to null instead of converting. Non-empty text is converted by the matching Set...AsString
' helper and written through that column's typed property, while reads go straight to the field
' through Get...AsString.
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _ProvDescFunc
    Inherits SqlClientEntity

#Region "Class Specific Code"

#End Region

#Region "Fields"

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Every typed property follows this shape: the fields member and the string literal must name
    ''' the same column. A rename therefore has to change both, in the getter and in the setter, or
    ''' the two accessors will address different columns. Because the property is Overridable, a
    ''' derived class can replace either accessor without touching the storage helpers.
    ''' </summary>
    Public Overridable Property NumProcIRRF_PDFunc() As Integer
        Get
            ' No value is cached in this class, so each read calls GetField and GetInteger again.
            Return GetInteger(GetField(fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"))
        End Get
        Set(ByVal value As Integer)
            ' The Integer is passed on as given, with no range or sign check here, so zero and
            ' negative numbers reach SetInteger unchanged.
            SetInteger(GetField(fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Independent of NumProcIRRF_PDFunc above, even though the accessors have the same shape;
    ''' writing one does not touch the other in this class.
    ''' </summary>
    Public Overridable Property NumProcFGTS_PDFunc() As Integer
        Get
            Return GetInteger(GetField(fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte limits values to 0 through 255. A caller holding a wider number must convert it first,
    ''' and with overflow checking enabled a value such as 300 throws before this setter runs.
    ''' </summary>
    Public Overridable Property VerbaIrrfPlr_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' This setter does not special-case empty text, unlike the s_ setters below, which turn an
    ''' empty string into a null column.
    ''' </summary>
    Public Overridable Property DiasHoras_PDFunc() As String
        Get
            Return GetString(GetField(fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' CodIncINSS, CodIncIRRF and CodIncFGTS are three separate text columns with identical
    ''' accessors. Setting one has no effect on the others in this class.
    ''' </summary>
    Public Overridable Property CodIncINSS_PDFunc() As String
        Get
            Return GetString(GetField(fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property CodIncIRRF_PDFunc() As String
        Get
            Return GetString(GetField(fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property CodIncFGTS_PDFunc() As String
        Get
            Return GetString(GetField(fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Another Byte column, so values are capped at 255, as with VerbaIrrfPlr_PDFunc.
    ''' </summary>
    Public Overridable Property ExtensaoDecisao_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' InicioValidade and TerminoValidade are stored independently. Nothing here checks that the
    ''' start comes before the end, so an inverted pair is written as given.
    ''' </summary>
    Public Overridable Property InicioValidade_PDFunc() As DateTime
        Get
            Return GetDateTime(GetField(fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Reads are not compared with InicioValidade_PDFunc either; each date is fetched on its own
    ''' through GetDateTime.
    ''' </summary>
    Public Overridable Property TerminoValidade_PDFunc() As DateTime
        Get
            Return GetDateTime(GetField(fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' DiasTrabDescFolha, DiasTrabDescAdiant and DiasTrabDescRescisao are three separate Byte
    ''' counts, each capped at 255 by its type. This class does not keep their values in any
    ''' relation to one another.
    ''' </summary>
    Public Overridable Property DiasTrabDescFolha_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescAdiant_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescRescisao_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Plain text accessor: an empty string assigned here goes to SetString as is and is not turned
    ''' into a null column.
    ''' </summary>
    Public Overridable Property CapEstorno_PDFunc() As String
        Get
            Return GetString(GetField(fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property Observacao_PDFunc() As String
        Get
            Return GetString(GetField(fields.Observacao_PDFunc, "Observacao_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Observacao_PDFunc, "Observacao_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' CodEmp_PDFunc is the only Short property in this region, so its values range from -32768 to
    ''' 32767.
    ''' </summary>
    Public Overridable Property CodEmp_PDFunc() As Short
        Get
            Return GetShort(GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property CodEventoPonto_PDFunc() As String
        Get
            Return GetString(GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property Natureza_PDFunc() As String
        Get
            Return GetString(GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Alocacao_PDFunc and AlocacaoDiasTrabDesc_PDFunc are separate Byte columns. Setting one does
    ''' not update the other.
    ''' </summary>
    Public Overridable Property Alocacao_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.Alocacao_PDFunc, "Alocacao_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.Alocacao_PDFunc, "Alocacao_PDFunc"), value)
        End Set
    End Property

    Public Overridable Property AlocacaoDiasTrabDesc_PDFunc() As Byte
        Get
            Return GetByte(GetField(fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer, like the two NumProc properties, so no Byte cap applies here.
    ''' </summary>
    Public Overridable Property IncImp_PDFunc() As Integer
        Get
            Return GetInteger(GetField(fields.IncImp_PDFunc, "IncImp_PDFunc"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.IncImp_PDFunc, "IncImp_PDFunc"), value)
        End Set
    End Property

#End Region

#Region "Public Properties as String"

    ''' <summary>
    ''' The text view checks IsColumnNull by column name before converting. As a result
    ''' GetShortAsString only runs for non-null columns, and a null column comes back as
    ''' String.Empty rather than as a formatted number.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDFunc() As String
        Get
            If IsColumnNull("CodProvDesc_PDFunc") Then Return String.Empty
            Return GetShortAsString(GetField(fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"))
        End Get
        Set(ByVal value As String)
            ' VB's = on strings treats Nothing and String.Empty as equal, so assigning either
            ' clears the column. Whitespace such as " " is not empty and goes on to conversion.
            If (String.Empty = value) Then
                Me.SetColumnNull("CodProvDesc_PDFunc")
                ' This early Return is what keeps an empty value from ever reaching
                ' SetShortAsString.
                Return
            End If

            ' The converted value is written through the typed property CodProvDesc_PDFunc, not
            ' through a storage helper, so any logic in that property applies to writes. The
            ' getter above reads the field directly and bypasses it.
            CodProvDesc_PDFunc = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Round trip example: assigning "" calls SetColumnNull("NumCapRH_PDFunc"). The next read then
    ''' finds IsColumnNull true and returns String.Empty without calling GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumCapRH_PDFunc() As String
        Get
            If IsColumnNull("NumCapRH_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("NumCapRH_PDFunc")
                Return
            End If

            NumCapRH_PDFunc = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Through this view an empty description cannot be stored: "" becomes a null column, and a
    ''' null column reads back as "". Code that needs to tell the two apart cannot do so here.
    ''' </summary>
    Public Overridable Property s_Descricao_PDFunc() As String
        Get
            If IsColumnNull("Descricao_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Descricao_PDFunc, "Descricao_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Descricao_PDFunc")
                Return
            End If

            Descricao_PDFunc = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_Tipo_PDFunc() As String
        Get
            If IsColumnNull("Tipo_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Tipo_PDFunc, "Tipo_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Tipo_PDFunc")
                Return
            End If

            Tipo_PDFunc = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text goes to SetByteAsString, and its Byte result is assigned to
    ''' TipoCalculo_PDFunc. The column-name literals in IsColumnNull, GetField and SetColumnNull
    ''' must all stay in step with fields.TipoCalculo_PDFunc.
    ''' </summary>
    Public Overridable Property s_TipoCalculo_PDFunc() As String
        Get
            If IsColumnNull("TipoCalculo_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("TipoCalculo_PDFunc")
                Return
            End If

            TipoCalculo_PDFunc = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' QtdeValor_PDFunc is a text column, so conversion goes through GetStringAsString and
    ''' SetStringAsString. Empty text is still turned into null rather than stored.
    ''' </summary>
    Public Overridable Property s_QtdeValor_PDFunc() As String
        Get
            If IsColumnNull("QtdeValor_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("QtdeValor_PDFunc")
                Return
            End If

            QtdeValor_PDFunc = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Porcentual and PorcDSR are the Double columns of this region. How decimals are formatted on
    ''' read and parsed on write is decided by GetDoubleAsString and SetDoubleAsString, not here.
    ''' </summary>
    Public Overridable Property s_Porcentual_PDFunc() As String
        Get
            If IsColumnNull("Porcentual_PDFunc") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.Porcentual_PDFunc, "Porcentual_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Porcentual_PDFunc")
                Return
            End If

            Porcentual_PDFunc = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte text view as s_TipoCalculo_PDFunc. A read on a null column returns String.Empty
    ''' before GetByteAsString is reached.
    ''' </summary>
    Public Overridable Property s_BaseCalculo_PDFunc() As String
        Get
            If IsColumnNull("BaseCalculo_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("BaseCalculo_PDFunc")
                Return
            End If

            BaseCalculo_PDFunc = SetByteAsString(value)
        End Set
    End Property

    Public Overridable Property s_HoraExtraDSR_PDFunc() As String
        Get
            If IsColumnNull("HoraExtraDSR_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("HoraExtraDSR_PDFunc")
                Return
            End If

            HoraExtraDSR_PDFunc = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Setting "" nulls PorcDSR_PDFunc rather than storing zero, so a cleared percentage and a zero
    ''' percentage stay different columns states.
    ''' </summary>
    Public Overridable Property s_PorcDSR_PDFunc() As String
        Get
            If IsColumnNull("PorcDSR_PDFunc") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PorcDSR_PDFunc")
                Return
            End If

            PorcDSR_PDFunc = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' RAIS, CategDirf, Rescisao and the later Byte views all share this shape. Only the column
    ''' name and the Byte helpers differ, so a change to the null rule has to be repeated in each
    ''' one.
    ''' </summary>
    Public Overridable Property s_RAIS_PDFunc() As String
        Get
            If IsColumnNull("RAIS_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.RAIS_PDFunc, "RAIS_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("RAIS_PDFunc")
                Return
            End If

            RAIS_PDFunc = SetByteAsString(value)
        End Set
    End Property

    Public Overridable Property s_CategDirf_PDFunc() As String
        Get
            If IsColumnNull("CategDirf_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.CategDirf_PDFunc, "CategDirf_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("CategDirf_PDFunc")
                Return
            End If

            CategDirf_PDFunc = SetByteAsString(value)
        End Set
    End Property

    Public Overridable Property s_Rescisao_PDFunc() As String
        Get
            If IsColumnNull("Rescisao_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Rescisao_PDFunc, "Rescisao_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Rescisao_PDFunc")
                Return
            End If

            Rescisao_PDFunc = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Irrf, Inss and Fgts are text columns separate from the CodInc and NumProc properties above.
    ''' Writing one does not touch the others in this class.
    ''' </summary>
    Public Overridable Property s_Irrf_PDFunc() As String
        Get
            If IsColumnNull("Irrf_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Irrf_PDFunc, "Irrf_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Irrf_PDFunc")
                Return
            End If

            Irrf_PDFunc = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' As in every s_ getter, the null check runs first, so GetStringAsString never sees a null
    ''' Inss_PDFunc column.
    ''' </summary>
    Public Overridable Property s_Inss_PDFunc() As String
        Get
            If IsColumnNull("Inss_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Inss_PDFunc, "Inss_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Inss_PDFunc")
                Return
            End If

            Inss_PDFunc = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_Fgts_PDFunc() As String
        Get
            If IsColumnNull("Fgts_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Fgts_PDFunc, "Fgts_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Fgts_PDFunc")
                Return
            End If

            Fgts_PDFunc = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' DecTerceiro_PDFunc follows the Byte pattern. Text is converted by SetByteAsString and
    ''' assigned through the typed property, while reads go through GetField.
    ''' </summary>
    Public Overridable Property s_DecTerceiro_PDFunc() As String
        Get
            If IsColumnNull("DecTerceiro_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("DecTerceiro_PDFunc")
                Return
            End If

            DecTerceiro_PDFunc = SetByteAsString(value)
        End Set
    End Property

    Public Overridable Property s_Ferias_PDFunc() As String
        Get
            If IsColumnNull("Ferias_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Ferias_PDFunc, "Ferias_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("Ferias_PDFunc")
                Return
            End If

            Ferias_PDFunc = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' The setter writes only PensaoAl_PDFunc; clearing it does not null any other column.
    ''' </summary>
    Public Overridable Property s_PensaoAl_PDFunc() As String
        Get
            If IsColumnNull("PensaoAl_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("PensaoAl_PDFunc")
                Return
            End If

            PensaoAl_PDFunc = SetByteAsString(value)
        End Set
    End Property

    Public Overridable Property s_ContSindical_PDFunc() As String
        Get
            If IsColumnNull("ContSindical_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.ContSindical_PDFunc, "ContSindical_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("ContSindical_PDFunc")
                Return
            End If

            ContSindical_PDFunc = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' As with every s_ property, null and zero stay distinguishable here: null reads as
    ''' String.Empty, while zero reads as whatever GetByteAsString returns for it.
    ''' </summary>
    Public Overridable Property s_BaseAdtoQuinz_PDFunc() As String
        Get
            If IsColumnNull("BaseAdtoQuinz_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"))
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull("BaseAdtoQuinz_PDFunc")
                Return
            End If

            BaseAdtoQuinz_PDFunc = SetByteAsString(value)
        End Set
    End Property

#End Region

End Class
