' Exposes the columns of one record, held by the inherited SqlClientEntity, as properties that
' read and write values in place. Each typed property in the first region finds its column with
' GetField, passing both a fields entry and the literal column name, then converts through the
' matching inherited GetX or SetX helper for Byte, String, Integer, Long, Date or Boolean. The
' second region adds string-form s_ properties that map a null column to an empty string and back.
' Their setters hand every non-empty value to the typed property of the same name without the s_
' prefix, so any logic in that setter also runs.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Properties "

    ''' <summary>
    ''' Every accessor passes the fields entry and the column name as a literal string, and here the
    ''' two always match. Renaming a column means changing both arguments in the getter and the
    ''' setter, or reads and writes will resolve different fields.
    ''' </summary>
    Public Overridable Property Anexos_PDEmp() As Byte
        Get
            ' This getter does not call IsColumnNull first, unlike the s_ properties below. A null
            ' column therefore yields whatever GetByte returns for it, not an empty or Nothing
            ' value.
            Return GetByte(GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"))
        End Get
        Set(value As Byte)
            ' The setter writes through the same GetField lookup as the getter, so a value set
            ' here is what the next read returns. The Byte type limits callers to 0 through 255,
            ' and converting a larger Integer to Byte in checked Visual Basic code throws
            ' OverflowException before the setter runs.
            SetByte(GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property Salario_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.Salario_PDEmp, "Salario_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.Salario_PDEmp, "Salario_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' String columns use GetString and SetString. Length limits of the database column are not
    ''' checked here, so an oversized value is only rejected, if at all, when the record is saved.
    ''' </summary>
    Public Overridable Property Natureza_PDEmp() As String
        Get
            Return GetString(GetField(fields.Natureza_PDEmp, "Natureza_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.Natureza_PDEmp, "Natureza_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' Integer-typed columns round-trip through GetInteger and SetInteger with no range or null
    ''' check of their own. The three properties that follow use the same pattern with their own
    ''' columns.
    ''' </summary>
    Public Overridable Property NumProcINSS_PDEmp() As Integer
        Get
            Return GetInteger(GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"))
        End Get
        Set(value As Integer)
            SetInteger(GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property NumProcIRRF_PDEmp() As Integer
        Get
            Return GetInteger(GetField(fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"))
        End Get
        Set(value As Integer)
            SetInteger(GetField(fields.NumProcIRRF_PDEmp, "NumProcIRRF_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property NumProcFGTS_PDEmp() As Integer
        Get
            Return GetInteger(GetField(fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"))
        End Get
        Set(value As Integer)
            SetInteger(GetField(fields.NumProcFGTS_PDEmp, "NumProcFGTS_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property VerbaIrrfPlr_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.VerbaIrrfPlr_PDEmp, "VerbaIrrfPlr_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' This value is kept as a String, not a number, so any format inside it is left to callers.
    ''' </summary>
    Public Overridable Property DiasHoras_PDEmp() As String
        Get
            Return GetString(GetField(fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.DiasHoras_PDEmp, "DiasHoras_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property CodIncINSS_PDEmp() As String
        Get
            Return GetString(GetField(fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.CodIncINSS_PDEmp, "CodIncINSS_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property CodIncIRRF_PDEmp() As String
        Get
            Return GetString(GetField(fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.CodIncIRRF_PDEmp, "CodIncIRRF_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property CodIncFGTS_PDEmp() As String
        Get
            Return GetString(GetField(fields.CodIncFGTS_PDEmp, "CodIncFGTS_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.CodIncFGTS_PDEmp, "CodIncFGTS_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property ExtensaoDecisao_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.ExtensaoDecisao_PDEmp, "ExtensaoDecisao_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.ExtensaoDecisao_PDEmp, "ExtensaoDecisao_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' Date in Visual Basic is System.DateTime, which is why GetDateTime and SetDateTime are used.
    ''' The time-of-day part is stored along with the date.
    ''' </summary>
    Public Overridable Property InicioValidade_PDEmp() As Date
        Get
            Return GetDateTime(GetField(fields.InicioValidade_PDEmp, "InicioValidade_PDEmp"))
        End Get
        Set(value As Date)
            SetDateTime(GetField(fields.InicioValidade_PDEmp, "InicioValidade_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' No check ties this column to InicioValidade_PDEmp, so an end earlier than the start is
    ''' accepted here.
    ''' </summary>
    Public Overridable Property TerminoValidade_PDEmp() As Date
        Get
            Return GetDateTime(GetField(fields.TerminoValidade_PDEmp, "TerminoValidade_PDEmp"))
        End Get
        Set(value As Date)
            SetDateTime(GetField(fields.TerminoValidade_PDEmp, "TerminoValidade_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property DiasTrabDescFolha_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescFolha_PDEmp, "DiasTrabDescFolha_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.DiasTrabDescFolha_PDEmp, "DiasTrabDescFolha_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property DiasTrabDescAdiant_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescAdiant_PDEmp, "DiasTrabDescAdiant_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.DiasTrabDescAdiant_PDEmp, "DiasTrabDescAdiant_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property DiasTrabDescRescisao_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.DiasTrabDescRescisao_PDEmp, "DiasTrabDescRescisao_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.DiasTrabDescRescisao_PDEmp, "DiasTrabDescRescisao_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property CapEstorno_PDEmp() As String
        Get
            Return GetString(GetField(fields.CapEstorno_PDEmp, "CapEstorno_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.CapEstorno_PDEmp, "CapEstorno_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property Observacao_PDEmp() As String
        Get
            Return GetString(GetField(fields.Observacao_PDEmp, "Observacao_PDEmp"))
        End Get
        Set(value As String)
            SetString(GetField(fields.Observacao_PDEmp, "Observacao_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property DataInicio_PDEmp() As Date
        Get
            Return GetDateTime(GetField(fields.DataInicio_PDEmp, "DataInicio_PDEmp"))
        End Get
        Set(value As Date)
            SetDateTime(GetField(fields.DataInicio_PDEmp, "DataInicio_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' As with the validity pair above, nothing here orders DataTermino_PDEmp after
    ''' DataInicio_PDEmp.
    ''' </summary>
    Public Overridable Property DataTermino_PDEmp() As Date
        Get
            Return GetDateTime(GetField(fields.DataTermino_PDEmp, "DataTermino_PDEmp"))
        End Get
        Set(value As Date)
            SetDateTime(GetField(fields.DataTermino_PDEmp, "DataTermino_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property Acao_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.Acao_PDEmp, "Acao_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.Acao_PDEmp, "Acao_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' This is the only column in this region read and written as Long, through GetLong and
    ''' SetLong.
    ''' </summary>
    Public Overridable Property CodEvento_PDEmp() As Long
        Get
            Return GetLong(GetField(fields.CodEvento_PDEmp, "CodEvento_PDEmp"))
        End Get
        Set(value As Long)
            SetLong(GetField(fields.CodEvento_PDEmp, "CodEvento_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property Alocacao_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.Alocacao_PDEmp, "Alocacao_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.Alocacao_PDEmp, "Alocacao_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property AlocacaoDiasTrabDesc_PDEmp() As Byte
        Get
            Return GetByte(GetField(fields.AlocacaoDiasTrabDesc_PDEmp, "AlocacaoDiasTrabDesc_PDEmp"))
        End Get
        Set(value As Byte)
            SetByte(GetField(fields.AlocacaoDiasTrabDesc_PDEmp, "AlocacaoDiasTrabDesc_PDEmp"), value)
        End Set
    End Property
    ''' <summary>
    ''' This is the only Boolean column here. A bit column maps to True or False through GetBoolean,
    ''' and a null column gets no separate handling in this property.
    ''' </summary>
    Public Overridable Property TipoHistorico_PDEmp() As Boolean
        Get
            Return GetBoolean(GetField(fields.TipoHistorico_PDEmp, "TipoHistorico_PDEmp"))
        End Get
        Set(value As Boolean)
            SetBoolean(GetField(fields.TipoHistorico_PDEmp, "TipoHistorico_PDEmp"), value)
        End Set
    End Property
    Public Overridable Property IncImp_PDEmp() As Integer
        Get
            Return GetInteger(GetField(fields.IncImp_PDEmp, "IncImp_PDEmp"))
        End Get
        Set(value As Integer)
            SetInteger(GetField(fields.IncImp_PDEmp, "IncImp_PDEmp"), value)
        End Set
    End Property
#End Region

#Region " Generated String Properties "
    ''' <summary>
    ''' String-form wrapper over Num_PDEmp. A null column reads as String.Empty, and anything else
    ''' is formatted by GetLongAsString. Because the empty string stands for null, a caller cannot
    ''' tell a null column from a value that formats as empty.
    ''' </summary>
    Public Overridable Property s_Num_PDEmp() As String
        Get
            ' The null test uses only the column name, not GetField. The literal must match the
            ' name passed to GetField in the Else branch.
            If IsColumnNull("Num_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetLongAsString(GetField(fields.Num_PDEmp, "Num_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The parameter is declared as Value but used as value, which works because Visual
            ' Basic names are case-insensitive. The String = operator treats Nothing as equal to
            ' String.Empty, so assigning either "" or Nothing sets the column to null. A string of
            ' spaces is not empty and goes on to SetLongAsString.
            If String.Empty = value Then
                SetColumnNull("Num_PDEmp")
            Else
                ' Example: assigning "42" passes it to SetLongAsString, and the result is assigned
                ' through the typed Num_PDEmp property rather than written to the field directly.
                ' Input that SetLongAsString cannot convert fails there, and the column is left as
                ' it was.
                Num_PDEmp = SetLongAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_PDEmp, for a Short column through GetShortAsString and
    ''' SetShortAsString. Values outside the Short range depend on how SetShortAsString converts
    ''' them.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDEmp() As String
        Get
            If IsColumnNull("CodProvDesc_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodProvDesc_PDEmp")
            Else
                ' Assigning through CodProvDesc_PDEmp, not SetColumnNull or a raw write, keeps the
                ' typed property as the single write path for non-empty input.
                CodProvDesc_PDEmp = SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern again over the Short column CodEmp_PDEmp. Clearing it with "" nulls the column
    ''' instead of storing zero.
    ''' </summary>
    Public Overridable Property s_CodEmp_PDEmp() As String
        Get
            If IsColumnNull("CodEmp_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetShortAsString(GetField(fields.CodEmp_PDEmp, "CodEmp_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodEmp_PDEmp")
            Else
                CodEmp_PDEmp = SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For String columns the wrapper differs from the typed value in one way. A stored empty
    ''' string and a null both read as String.Empty, and writing String.Empty always stores null,
    ''' never an empty string.
    ''' </summary>
    Public Overridable Property s_Descricao_PDEmp() As String
        Get
            If IsColumnNull("Descricao_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetStringAsString(GetField(fields.Descricao_PDEmp, "Descricao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Descricao_PDEmp")
            Else
                ' Any non-empty text, including whitespace, passes through SetStringAsString into
                ' Descricao_PDEmp.
                Descricao_PDEmp = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same String mapping for Tipo_PDEmp: "" or Nothing writes null, and any other text is stored
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_Tipo_PDEmp() As String
        Get
            If IsColumnNull("Tipo_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetStringAsString(GetField(fields.Tipo_PDEmp, "Tipo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Tipo_PDEmp")
            Else
                Tipo_PDEmp = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column exposed as text through GetByteAsString and SetByteAsString. Numeric text
    ''' outside 0 to 255 depends on how SetByteAsString converts it before TipoCalculo_PDEmp
    ''' receives it.
    ''' </summary>
    Public Overridable Property s_TipoCalculo_PDEmp() As String
        Get
            If IsColumnNull("TipoCalculo_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TipoCalculo_PDEmp")
            Else
                TipoCalculo_PDEmp = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Although its name suggests a quantity or value, this column is handled as a String, so no
    ''' numeric parsing happens on either side.
    ''' </summary>
    Public Overridable Property s_QtdeValor_PDEmp() As String
        Get
            If IsColumnNull("QtdeValor_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetStringAsString(GetField(fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("QtdeValor_PDEmp")
            Else
                QtdeValor_PDEmp = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column as text. GetDoubleAsString and SetDoubleAsString decide the number format, so
    ''' the decimal separator a caller must use follows those helpers, not this property.
    ''' </summary>
    Public Overridable Property s_Porcentual_PDEmp() As String
        Get
            If IsColumnNull("Porcentual_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Porcentual_PDEmp, "Porcentual_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Porcentual_PDEmp")
            Else
                ' Example: assigning "" nulls Porcentual_PDEmp, while assigning "0" stores a zero
                ' through the typed property, so the two stay distinct in the database.
                Porcentual_PDEmp = SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_BaseCalculo_PDEmp() As String
        Get
            If IsColumnNull("BaseCalculo_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetByteAsString(GetField(fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("BaseCalculo_PDEmp")
            Else
                BaseCalculo_PDEmp = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' HoraExtraDSR_PDEmp is a String column and follows the same empty-to-null mapping as the
    ''' other String wrappers.
    ''' </summary>
    Public Overridable Property s_HoraExtraDSR_PDEmp() As String
        Get
            If IsColumnNull("HoraExtraDSR_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetStringAsString(GetField(fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("HoraExtraDSR_PDEmp")
            Else
                HoraExtraDSR_PDEmp = SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Second Double column, with the same formatting and null rules as s_Porcentual_PDEmp.
    ''' </summary>
    Public Overridable Property s_PorcDSR_PDEmp() As String
        Get
            If IsColumnNull("PorcDSR_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("PorcDSR_PDEmp")
            Else
                PorcDSR_PDEmp = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column as text. Reading it when null gives "", not "0", so callers that parse the
    ''' result must handle the empty case.
    ''' </summary>
    Public Overridable Property s_RAIS_PDEmp() As String
        Get
            If IsColumnNull("RAIS_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetByteAsString(GetField(fields.RAIS_PDEmp, "RAIS_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("RAIS_PDEmp")
            Else
                RAIS_PDEmp = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Byte wrapper for CategDirf_PDEmp. Clearing it requires "" or Nothing, because "0"
    ''' stores an actual zero.
    ''' </summary>
    Public Overridable Property s_CategDirf_PDEmp() As String
        Get
            If IsColumnNull("CategDirf_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetByteAsString(GetField(fields.CategDirf_PDEmp, "CategDirf_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CategDirf_PDEmp")
            Else
                CategDirf_PDEmp = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte wrapper for Rescisao_PDEmp, with the same rules as the other Byte-backed s_ properties.
    ''' </summary>
    Public Overridable Property s_Rescisao_PDEmp() As String
        Get
            If IsColumnNull("Rescisao_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetByteAsString(GetField(fields.Rescisao_PDEmp, "Rescisao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Rescisao_PDEmp")
            Else
                Rescisao_PDEmp = SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String wrapper for Irrf_PDEmp. As with every s_ property here, the getter tests the column
    ''' by name and the setter routes non-empty text through the typed property.
    ''' </summary>
    Public Overridable Property s_Irrf_PDEmp() As String
        Get
            If IsColumnNull("Irrf_PDEmp") Then
                Return System.String.Empty
            Else
                Return GetStringAsString(GetField(fields.Irrf_PDEmp, "Irrf_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Irrf_PDEmp")
            Else
                ' Writes go through Irrf_PDEmp after SetStringAsString, the same path every s_
                ' setter in this region uses.
                Irrf_PDEmp = SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

End Class
