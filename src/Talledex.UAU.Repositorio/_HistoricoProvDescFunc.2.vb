' Exposes the columns of one database record as typed, overridable properties on an abstract
' entity built on SqlClientEntity. Each accessor resolves its column through GetField, which takes
' the matching fields entry and the column name, and then calls a typed Get or Set helper. The
' s_-prefixed properties give a string view of further columns. In that view a null column reads
' as an empty string, and writing an empty string or Nothing stores null. Any other text is
' converted and then assigned through the typed property of the same name without the prefix, so
' both views act on the same column.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits SqlClientEntity

#Region " Generated Code "

#Region " Data Structures "

#End Region

#Region " Clone "

#End Region

#Region " Validations "

#End Region

#Region " Load by Primary Key "


#End Region

#Region " Properties and Methods "

    ''' <summary>
    ''' Plain pass-through to GetString/SetString with no null check of its own, unlike the s_
    ''' properties below; what a null column yields here is decided by GetString.
    ''' </summary>
    Public Overridable Property CodEventoPonto_PDFunc As String
        Get
            Return GetString(GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed columns accept only 0 to 255; converting a larger number with CByte throws
    ''' OverflowException before this setter is reached.
    ''' </summary>
    Public Overridable Property Anexos_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.Anexos_PDFunc, "Anexos_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Anexos_PDFunc, "Anexos_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern as Anexos_PDFunc; nothing here checks the value beyond the type's 0 to 255
    ''' range.
    ''' </summary>
    Public Overridable Property Salario_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.Salario_PDFunc, "Salario_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Salario_PDFunc, "Salario_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as a raw string, so no empty-to-null mapping applies; an empty string is
    ''' passed to SetString as is.
    ''' </summary>
    Public Overridable Property Natureza_PDFunc As String
        Get
            Return GetString(GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column read with GetInteger; the three NumProc properties follow the identical
    ''' pattern, and none checks the others' values.
    ''' </summary>
    Public Overridable Property NumProcINSS_PDFunc As Integer
        Get
            Return GetInteger(GetField(fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property NumProcIRRF_PDFunc As Integer
        Get
            Return GetInteger(GetField(fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property NumProcFGTS_PDFunc As Integer
        Get
            Return GetInteger(GetField(fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed like the other flag-style columns; the setter adds no rule of its own, so any
    ''' value 0 to 255 reaches SetByte.
    ''' </summary>
    Public Overridable Property VerbaIrrfPlr_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property DiasHoras_PDFunc As String
        Get
            Return GetString(GetField(fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column written through SetString unchanged; CodIncIRRF_PDFunc and CodIncFGTS_PDFunc
    ''' work the same way and are stored independently.
    ''' </summary>
    Public Overridable Property CodIncINSS_PDFunc As String
        Get
            Return GetString(GetField(fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property CodIncIRRF_PDFunc As String
        Get
            Return GetString(GetField(fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CodIncIRRF_PDFunc, "CodIncIRRF_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property CodIncFGTS_PDFunc As String
        Get
            Return GetString(GetField(fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CodIncFGTS_PDFunc, "CodIncFGTS_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property ExtensaoDecisao_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.ExtensaoDecisao_PDFunc, "ExtensaoDecisao_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date columns go through GetDateTime/SetDateTime; this property and TerminoValidade_PDFunc
    ''' are set separately, and no ordering between the two is checked here.
    ''' </summary>
    Public Overridable Property InicioValidade_PDFunc As Date
        Get
            Return GetDateTime(GetField(fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.InicioValidade_PDFunc, "InicioValidade_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property TerminoValidade_PDFunc As Date
        Get
            Return GetDateTime(GetField(fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.TerminoValidade_PDFunc, "TerminoValidade_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three DiasTrabDesc Byte properties share the same GetField/SetByte path and hold
    ''' separate values; setting one leaves the others unchanged.
    ''' </summary>
    Public Overridable Property DiasTrabDescFolha_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.DiasTrabDescFolha_PDFunc, "DiasTrabDescFolha_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescAdiant_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.DiasTrabDescAdiant_PDFunc, "DiasTrabDescAdiant_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrabDescRescisao_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.DiasTrabDescRescisao_PDFunc, "DiasTrabDescRescisao_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property CapEstorno_PDFunc As String
        Get
            Return GetString(GetField(fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CapEstorno_PDFunc, "CapEstorno_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Raw string accessor; unlike s_Descricao_PDFunc, an empty value here is not turned into a
    ''' null column.
    ''' </summary>
    Public Overridable Property Observacao_PDFunc As String
        Get
            Return GetString(GetField(fields.Observacao_PDFunc, "Observacao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.Observacao_PDFunc, "Observacao_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of DataTermino_PDFunc through SetDateTime, with no comparison between
    ''' the two dates at this level.
    ''' </summary>
    Public Overridable Property DataInicio_PDFunc As Date
        Get
            Return GetDateTime(GetField(fields.DataInicio_PDFunc, "DataInicio_PDFunc"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.DataInicio_PDFunc, "DataInicio_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_PDFunc As Date
        Get
            Return GetDateTime(GetField(fields.DataTermino_PDFunc, "DataTermino_PDFunc"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.DataTermino_PDFunc, "DataTermino_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property Acao_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.Acao_PDFunc, "Acao_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Acao_PDFunc, "Acao_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Long is 64-bit, so values beyond the Integer range fit here, unlike the Integer-typed
    ''' NumProc columns.
    ''' </summary>
    Public Overridable Property CodEvento_PDFunc As Long
        Get
            Return GetLong(GetField(fields.CodEvento_PDFunc, "CodEvento_PDFunc"))
        End Get
        Set(ByVal Value As Long)
            SetLong(GetField(fields.CodEvento_PDFunc, "CodEvento_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property Alocacao_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.Alocacao_PDFunc, "Alocacao_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Alocacao_PDFunc, "Alocacao_PDFunc"), Value)
        End Set
    End Property

    Public Overridable Property AlocacaoDiasTrabDesc_PDFunc As Byte
        Get
            Return GetByte(GetField(fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column through GetBoolean/SetBoolean; the type allows only True or False at the
    ''' property level.
    ''' </summary>
    Public Overridable Property TipoHistorico_PDFunc As Boolean
        Get
            Return GetBoolean(GetField(fields.TipoHistorico_PDFunc, "TipoHistorico_PDFunc"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(fields.TipoHistorico_PDFunc, "TipoHistorico_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column following the same GetField/GetInteger pattern as the NumProc properties.
    ''' </summary>
    Public Overridable Property IncImp_PDFunc As Integer
        Get
            Return GetInteger(GetField(fields.IncImp_PDFunc, "IncImp_PDFunc"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.IncImp_PDFunc, "IncImp_PDFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_PDFunc. Example: setting "" calls SetColumnNull("Num_PDFunc"), and a
    ''' later read returns "". Setting "42" passes "42" through SetLongAsString and assigns the
    ''' result to Num_PDFunc.
    ''' </summary>
    Public Overridable Property s_Num_PDFunc As String
        Get
            ' The null check runs first, so GetLongAsString is only called when the column holds a
            ' value.
            If Me.IsColumnNull("Num_PDFunc") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.Num_PDFunc, "Num_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. A single space is not empty and goes to the conversion
            ' branch.
            If String.Empty = Value Then
                SetColumnNull("Num_PDFunc")
            Else
                ' Assigning through Num_PDFunc, rather than calling a Set helper directly, keeps
                ' the typed property's own setter in the path.
                Num_PDFunc = SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping with a Short conversion, so any numeric text must fit the Short
    ''' range once SetShortAsString has converted it.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDFunc As String
        Get
            If Me.IsColumnNull("CodProvDesc_PDFunc") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Both "" and Nothing store null here, for the same reason as in s_Num_PDFunc.
            If String.Empty = Value Then
                SetColumnNull("CodProvDesc_PDFunc")
            Else
                CodProvDesc_PDFunc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed string view; null reads as "", and other text goes through SetIntegerAsString
    ''' into NumCapRH_PDFunc.
    ''' </summary>
    Public Overridable Property s_NumCapRH_PDFunc As String
        Get
            If Me.IsColumnNull("NumCapRH_PDFunc") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCapRH_PDFunc")
            Else
                NumCapRH_PDFunc = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed string view following the s_CodProvDesc_PDFunc pattern, writing to
    ''' CodEmp_PDFunc.
    ''' </summary>
    Public Overridable Property s_CodEmp_PDFunc As String
        Get
            If Me.IsColumnNull("CodEmp_PDFunc") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodEmp_PDFunc")
            Else
                CodEmp_PDFunc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column seen as text. Because "" is mapped to null, an empty description cannot be
    ''' stored through this property. Reading returns "" for both null and empty.
    ''' </summary>
    Public Overridable Property s_Descricao_PDFunc As String
        Get
            If Me.IsColumnNull("Descricao_PDFunc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Descricao_PDFunc, "Descricao_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Descricao_PDFunc")
            Else
                Descricao_PDFunc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-to-string view of Tipo_PDFunc; empty input becomes a null column instead of an empty
    ''' value.
    ''' </summary>
    Public Overridable Property s_Tipo_PDFunc As String
        Get
            If Me.IsColumnNull("Tipo_PDFunc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Tipo_PDFunc, "Tipo_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_PDFunc")
            Else
                Tipo_PDFunc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view. Example: "3" goes through SetByteAsString and is assigned to
    ''' TipoCalculo_PDFunc, while "" sets the column to null.
    ''' </summary>
    Public Overridable Property s_TipoCalculo_PDFunc As String
        Get
            If Me.IsColumnNull("TipoCalculo_PDFunc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoCalculo_PDFunc")
            Else
                TipoCalculo_PDFunc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string value passes through SetStringAsString, and only an exactly empty value is
    ''' treated as null.
    ''' </summary>
    Public Overridable Property s_QtdeValor_PDFunc As String
        Get
            If Me.IsColumnNull("QtdeValor_PDFunc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeValor_PDFunc")
            Else
                QtdeValor_PDFunc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed string view. Reads format the stored number with GetDoubleAsString, and writes
    ''' parse the text with SetDoubleAsString before assigning Porcentual_PDFunc.
    ''' </summary>
    Public Overridable Property s_Porcentual_PDFunc As String
        Get
            If Me.IsColumnNull("Porcentual_PDFunc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Porcentual_PDFunc, "Porcentual_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Porcentual_PDFunc")
            Else
                Porcentual_PDFunc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-string mapping as s_TipoCalculo_PDFunc, writing to BaseCalculo_PDFunc.
    ''' </summary>
    Public Overridable Property s_BaseCalculo_PDFunc As String
        Get
            If Me.IsColumnNull("BaseCalculo_PDFunc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BaseCalculo_PDFunc")
            Else
                BaseCalculo_PDFunc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view in which empty input clears the column to null instead of storing an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_HoraExtraDSR_PDFunc As String
        Get
            If Me.IsColumnNull("HoraExtraDSR_PDFunc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HoraExtraDSR_PDFunc")
            Else
                HoraExtraDSR_PDFunc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed like s_Porcentual_PDFunc; null reads as "", and other text goes through
    ''' SetDoubleAsString into PorcDSR_PDFunc.
    ''' </summary>
    Public Overridable Property s_PorcDSR_PDFunc As String
        Get
            If Me.IsColumnNull("PorcDSR_PDFunc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcDSR_PDFunc")
            Else
                PorcDSR_PDFunc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of RAIS_PDFunc; any non-empty text must convert to a 0 to 255 value
    ''' for the typed assignment.
    ''' </summary>
    Public Overridable Property s_RAIS_PDFunc As String
        Get
            If Me.IsColumnNull("RAIS_PDFunc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.RAIS_PDFunc, "RAIS_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RAIS_PDFunc")
            Else
                RAIS_PDFunc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of CategDirf_PDFunc. Like the other s_ properties, it reads null as
    ''' "" and writes "" or Nothing as null.
    ''' </summary>
    Public Overridable Property s_CategDirf_PDFunc As String
        Get
            If Me.IsColumnNull("CategDirf_PDFunc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CategDirf_PDFunc, "CategDirf_PDFunc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CategDirf_PDFunc")
            Else
                CategDirf_PDFunc = SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#End Region

End Class
