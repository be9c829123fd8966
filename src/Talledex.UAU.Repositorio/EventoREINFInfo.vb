''' <summary>
''' Holds one REINF event record as Overridable properties over protected backing fields. It is
''' populated either by the full constructor or by setting properties on an empty instance. Seven
''' fields are nullable with getters that read .Value, so on an empty instance each of those throws
''' until assigned: NumLote_evtr, CodResProc_evtr, NumEventoAlterado_evtr and the return, delivery,
''' start and end dates. The other properties return their type defaults. Because the backing fields
''' are Protected, a derived class can test HasValue on the nullable ones directly instead of
''' catching the getter's exception. ColumnNames hands out one lazily created column-name object per
''' instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFInfo    ' Info

    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, then holds the single instance that later
    ''' calls return.
    ''' </summary>
    Private m_ColumnNames As _EventoREINF.EventoREINFColumnNames

    ''' <summary>
    ''' Leaves the nullable fields empty, so their getters throw until set. Non-nullable fields read
    ''' as 0, Nothing or Date.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument is assigned through its Overridable property, so setter overrides in a derived
    ''' class run during construction. The parameters are non-nullable, so all seven nullable fields
    ''' receive a value. Passing Nothing for DataRetorno_evtr stores Date.MinValue, so a later read
    ''' returns that value instead of throwing.
    ''' </summary>
    Public Sub New(ByVal NumEvento_evtr As Long, ByVal Empresa_evtr As Short, ByVal NumLote_evtr As Long, ByVal CodEvento_evtr As String, ByVal Situacao_evtr As Byte, ByVal GrupoEvento_evtr As Byte, ByVal TipoEnvio_evtr As Byte, ByVal ReciboEntrega_evtr As String, ByVal TipoAmbiente_evtr As Byte, ByVal ProcEmissao_evtr As Byte, ByVal VerProcEmissao_evtr As String, ByVal CodResProc_evtr As Integer, ByVal AcaoEvento_evtr As Byte, ByVal IdRegistro_evtr As String, ByVal XMLEvento_evtr As String, ByVal VersaoLayout_evtr As String, ByVal DataRetorno_evtr As Date, ByVal DataEntrega_evtr As Date, ByVal DataInicio_evtr As Date, ByVal DataTermino_evtr As Date, ByVal DataCadastro_evtr As Date, ByVal UsrCad_evtr As String, ByVal NumEventoAlterado_evtr As Long, ByVal EmpresaEscr_evtr As Short, ByVal IdentificadorSCP_evtr As String)

        Me.NumEvento_evtr = NumEvento_evtr
        Me.Empresa_evtr = Empresa_evtr
        Me.NumLote_evtr = NumLote_evtr
        Me.CodEvento_evtr = CodEvento_evtr
        Me.Situacao_evtr = Situacao_evtr
        Me.GrupoEvento_evtr = GrupoEvento_evtr
        Me.TipoEnvio_evtr = TipoEnvio_evtr
        Me.ReciboEntrega_evtr = ReciboEntrega_evtr
        Me.TipoAmbiente_evtr = TipoAmbiente_evtr
        Me.ProcEmissao_evtr = ProcEmissao_evtr
        Me.VerProcEmissao_evtr = VerProcEmissao_evtr
        Me.CodResProc_evtr = CodResProc_evtr
        Me.AcaoEvento_evtr = AcaoEvento_evtr
        Me.IdRegistro_evtr = IdRegistro_evtr
        Me.XMLEvento_evtr = XMLEvento_evtr
        Me.VersaoLayout_evtr = VersaoLayout_evtr
        Me.DataRetorno_evtr = DataRetorno_evtr
        Me.DataEntrega_evtr = DataEntrega_evtr
        Me.DataInicio_evtr = DataInicio_evtr
        Me.DataTermino_evtr = DataTermino_evtr
        Me.DataCadastro_evtr = DataCadastro_evtr
        Me.UsrCad_evtr = UsrCad_evtr
        Me.NumEventoAlterado_evtr = NumEventoAlterado_evtr
        Me.EmpresaEscr_evtr = EmpresaEscr_evtr
        Me.IdentificadorSCP_evtr = IdentificadorSCP_evtr

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' Protected backing field, so a derived class can reach the stored value without going through
    ''' the property.
    ''' </summary>
    Protected _NumEvento_evtr As Long
    Public Overridable Property NumEvento_evtr() As Long
        Get
            Return _NumEvento_evtr
        End Get
        Set(ByVal value As Long)
            _NumEvento_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Short limits the company code to -32768 through 32767, so a wider value must be converted by
    ''' the caller before it reaches this setter.
    ''' </summary>
    Protected _Empresa_evtr As Short
    Public Overridable Property Empresa_evtr() As Short
        Get
            Return _Empresa_evtr
        End Get
        Set(ByVal value As Short)
            _Empresa_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable so that an instance built empty can tell "never assigned" apart from 0; a derived
    ''' class can check HasValue on this field.
    ''' </summary>
    Protected _NumLote_evtr As Long?
    Public Overridable Property NumLote_evtr() As Long
        Get
            ' Throws InvalidOperationException when no lot number was ever stored. For example,
            ' New EventoREINFInfo().NumLote_evtr throws, while after NumLote_evtr = 12 the read
            ' returns 12.
            Return _NumLote_evtr.Value
        End Get
        Set(ByVal value As Long)
            ' The Long widens to Long?, so every assignment makes HasValue true, and this setter
            ' cannot clear the field.
            _NumLote_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' A reference type with no null handling: it reads back as Nothing if unset and never throws.
    ''' </summary>
    Protected _CodEvento_evtr As String
    Public Overridable Property CodEvento_evtr() As String
        Get
            Return _CodEvento_evtr
        End Get
        Set(ByVal value As String)
            _CodEvento_evtr = value
        End Set
    End Property

    Protected _Situacao_evtr As Byte
    Public Overridable Property Situacao_evtr() As Byte
        Get
            Return _Situacao_evtr
        End Get
        Set(ByVal value As Byte)
            _Situacao_evtr = value
        End Set
    End Property

    Protected _GrupoEvento_evtr As Byte
    Public Overridable Property GrupoEvento_evtr() As Byte
        Get
            Return _GrupoEvento_evtr
        End Get
        Set(ByVal value As Byte)
            _GrupoEvento_evtr = value
        End Set
    End Property

    Protected _TipoEnvio_evtr As Byte
    Public Overridable Property TipoEnvio_evtr() As Byte
        Get
            Return _TipoEnvio_evtr
        End Get
        Set(ByVal value As Byte)
            _TipoEnvio_evtr = value
        End Set
    End Property

    Protected _ReciboEntrega_evtr As String
    Public Overridable Property ReciboEntrega_evtr() As String
        Get
            Return _ReciboEntrega_evtr
        End Get
        Set(ByVal value As String)
            _ReciboEntrega_evtr = value
        End Set
    End Property

    Protected _TipoAmbiente_evtr As Byte
    Public Overridable Property TipoAmbiente_evtr() As Byte
        Get
            Return _TipoAmbiente_evtr
        End Get
        Set(ByVal value As Byte)
            _TipoAmbiente_evtr = value
        End Set
    End Property

    Protected _ProcEmissao_evtr As Byte
    Public Overridable Property ProcEmissao_evtr() As Byte
        Get
            Return _ProcEmissao_evtr
        End Get
        Set(ByVal value As Byte)
            _ProcEmissao_evtr = value
        End Set
    End Property

    Protected _VerProcEmissao_evtr As String
    Public Overridable Property VerProcEmissao_evtr() As String
        Get
            Return _VerProcEmissao_evtr
        End Get
        Set(ByVal value As String)
            _VerProcEmissao_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable pattern as the lot number: a read before assignment throws, and a derived
    ''' class can inspect HasValue here first.
    ''' </summary>
    Protected _CodResProc_evtr As Integer?
    Public Overridable Property CodResProc_evtr() As Integer
        Get
            Return _CodResProc_evtr.Value
        End Get
        Set(ByVal value As Integer)
            _CodResProc_evtr = value
        End Set
    End Property

    Protected _AcaoEvento_evtr As Byte
    Public Overridable Property AcaoEvento_evtr() As Byte
        Get
            Return _AcaoEvento_evtr
        End Get
        Set(ByVal value As Byte)
            _AcaoEvento_evtr = value
        End Set
    End Property

    Protected _IdRegistro_evtr As String
    Public Overridable Property IdRegistro_evtr() As String
        Get
            Return _IdRegistro_evtr
        End Get
        Set(ByVal value As String)
            _IdRegistro_evtr = value
        End Set
    End Property

    Protected _XMLEvento_evtr As String
    Public Overridable Property XMLEvento_evtr() As String
        Get
            Return _XMLEvento_evtr
        End Get
        Set(ByVal value As String)
            _XMLEvento_evtr = value
        End Set
    End Property

    Protected _VersaoLayout_evtr As String
    Public Overridable Property VersaoLayout_evtr() As String
        Get
            Return _VersaoLayout_evtr
        End Get
        Set(ByVal value As String)
            _VersaoLayout_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' The return, delivery, start and end dates all use nullable fields, so each one separately
    ''' throws on read until it has been assigned.
    ''' </summary>
    Protected _DataRetorno_evtr As Date?
    Public Overridable Property DataRetorno_evtr() As Date
        Get
            ' Reading this date on a record that was never given one throws rather than returning
            ' Date.MinValue.
            Return _DataRetorno_evtr.Value
        End Get
        Set(ByVal value As Date)
            _DataRetorno_evtr = value
        End Set
    End Property

    Protected _DataEntrega_evtr As Date?
    Public Overridable Property DataEntrega_evtr() As Date
        Get
            Return _DataEntrega_evtr.Value
        End Get
        Set(ByVal value As Date)
            _DataEntrega_evtr = value
        End Set
    End Property

    Protected _DataInicio_evtr As Date?
    Public Overridable Property DataInicio_evtr() As Date
        Get
            Return _DataInicio_evtr.Value
        End Get
        Set(ByVal value As Date)
            _DataInicio_evtr = value
        End Set
    End Property

    Protected _DataTermino_evtr As Date?
    Public Overridable Property DataTermino_evtr() As Date
        Get
            Return _DataTermino_evtr.Value
        End Get
        Set(ByVal value As Date)
            _DataTermino_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the four dates above, the registration date is non-nullable, so an unset value reads
    ''' as Date.MinValue instead of throwing.
    ''' </summary>
    Protected _DataCadastro_evtr As Date
    Public Overridable Property DataCadastro_evtr() As Date
        Get
            Return _DataCadastro_evtr
        End Get
        Set(ByVal value As Date)
            _DataCadastro_evtr = value
        End Set
    End Property

    Protected _UsrCad_evtr As String
    Public Overridable Property UsrCad_evtr() As String
        Get
            Return _UsrCad_evtr
        End Get
        Set(ByVal value As String)
            _UsrCad_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable like NumLote_evtr, so a record built empty throws here until the altered-event
    ''' number is assigned; setting it to 0 makes it readable.
    ''' </summary>
    Protected _NumEventoAlterado_evtr As Long?
    Public Overridable Property NumEventoAlterado_evtr() As Long
        Get
            ' Returns the stored Long, or throws InvalidOperationException when no value was ever
            ' assigned.
            Return _NumEventoAlterado_evtr.Value
        End Get
        Set(ByVal value As Long)
            _NumEventoAlterado_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' Shares the Short range of Empresa_evtr, -32768 through 32767.
    ''' </summary>
    Protected _EmpresaEscr_evtr As Short
    Public Overridable Property EmpresaEscr_evtr() As Short
        Get
            Return _EmpresaEscr_evtr
        End Get
        Set(ByVal value As Short)
            _EmpresaEscr_evtr = value
        End Set
    End Property

    ''' <summary>
    ''' A reference type that stays Nothing when unset; reading it never throws.
    ''' </summary>
    Protected _IdentificadorSCP_evtr As String
    Public Overridable Property IdentificadorSCP_evtr() As String
        Get
            Return _IdentificadorSCP_evtr
        End Get
        Set(ByVal value As String)
            _IdentificadorSCP_evtr = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Creates the column-name object on first use and caches it in m_ColumnNames, so repeated
    ''' calls return the same instance.
    ''' </summary>
    Public Function ColumnNames() As _EventoREINF.EventoREINFColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New _EventoREINF.EventoREINFColumnNames
        End If
        Return m_ColumnNames
    End Function

End Class
