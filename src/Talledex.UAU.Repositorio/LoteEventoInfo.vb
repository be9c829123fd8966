' Carries the fourteen values of one record, NumLote_lotEvt through XmlRetorno_lotEvt, as a data
' object derived from Info and exposed to COM through an AutoDual class interface. The full
' constructor pushes every argument through its Overridable setter, while the parameterless one
' leaves all fields at their defaults. Six values use Nullable backing fields whose getters throw
' until set; the rest return their type's default. ColumnNames creates one column-names object per
' instance on first use and keeps returning it.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual exposes the public members to COM as a dual interface, so the public member list and
''' its order are part of what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LoteEventoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' After this constructor, reading DtEnvio_lotEvt, DtRecepcao_lotEvt,
        ' TempoProcessamento_lotEvt, StatusEnvio_lotEvt, StatusProcessamento_lotEvt or
        ' CodEmp_lotEvt throws InvalidOperationException until that property is assigned.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Each argument goes through its Overridable property, so derived overrides run during
    ''' construction. The parameters are not nullable, so all six Nullable fields end up with
    ''' values. Passing zero for StatusEnvio_lotEvt, for example, stores a real zero, not an empty
    ''' value.
    ''' </summary>
    Public Sub New(ByVal NumLote_lotEvt As Long, ByVal DtGeracao_lotEvt As Date, ByVal DtEnvio_lotEvt As Date, ByVal DtRecepcao_lotEvt As Date, ByVal VerAplRec_lotEvt As String, ByVal ProtocoloEnvio_lotEvt As String, ByVal GrupoEvento_lotEvt As Byte, ByVal TempoProcessamento_lotEvt As Integer, ByVal StatusEnvio_lotEvt As Integer, ByVal StatusProcessamento_lotEvt As Integer, ByVal UsrAlt_lotEvt As String, ByVal CnpjCpfTransmissor_lotEvt As String, ByVal CodEmp_lotEvt As Short, ByVal XmlRetorno_lotEvt As String)
        Me.NumLote_lotEvt = NumLote_lotEvt
        Me.DtGeracao_lotEvt = DtGeracao_lotEvt
        Me.DtEnvio_lotEvt = DtEnvio_lotEvt
        Me.DtRecepcao_lotEvt = DtRecepcao_lotEvt
        Me.VerAplRec_lotEvt = VerAplRec_lotEvt
        Me.ProtocoloEnvio_lotEvt = ProtocoloEnvio_lotEvt
        Me.GrupoEvento_lotEvt = GrupoEvento_lotEvt
        Me.TempoProcessamento_lotEvt = TempoProcessamento_lotEvt
        Me.StatusEnvio_lotEvt = StatusEnvio_lotEvt
        Me.StatusProcessamento_lotEvt = StatusProcessamento_lotEvt
        Me.UsrAlt_lotEvt = UsrAlt_lotEvt
        Me.CnpjCpfTransmissor_lotEvt = CnpjCpfTransmissor_lotEvt
        Me.CodEmp_lotEvt = CodEmp_lotEvt
        Me.XmlRetorno_lotEvt = XmlRetorno_lotEvt
    End Sub


    ' Public Properties

    Private _NumLote_lotEvt As Long
    ''' <summary>
    ''' The backing fields here are Private, so derived classes reach the values only through the
    ''' properties. A subclass cannot check HasValue to avoid the Nullable getters' exceptions.
    ''' </summary>
    Public Overridable Property NumLote_lotEvt() As Long
        Get
            Return Me._NumLote_lotEvt
        End Get
        Set(ByVal value As Long)
            Me._NumLote_lotEvt = value
        End Set
    End Property

    Private _DtGeracao_lotEvt As Date
    ''' <summary>
    ''' A plain Date: if unset it reads back as Date.MinValue rather than throwing, unlike the two
    ''' dates that follow.
    ''' </summary>
    Public Overridable Property DtGeracao_lotEvt() As Date
        Get
            Return Me._DtGeracao_lotEvt
        End Get
        Set(ByVal value As Date)
            Me._DtGeracao_lotEvt = value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable Date exposed as Date. The getter reads .Value and throws
    ''' InvalidOperationException while nothing has been set. The setter always wraps its argument,
    ''' so the field cannot be emptied again through the property.
    ''' </summary>
    Private _DtEnvio_lotEvt As System.Nullable(Of Date)
    Public Overridable Property DtEnvio_lotEvt() As Date
        Get
            Return Me._DtEnvio_lotEvt.Value
        End Get
        Set(ByVal value As Date)
            Me._DtEnvio_lotEvt = New System.Nullable(Of Date)(value)
        End Set
    End Property

    ''' <summary>
    ''' Same throw-until-set behaviour as DtEnvio_lotEvt.
    ''' </summary>
    Private _DtRecepcao_lotEvt As System.Nullable(Of Date)
    Public Overridable Property DtRecepcao_lotEvt() As Date
        Get
            Return Me._DtRecepcao_lotEvt.Value
        End Get
        Set(ByVal value As Date)
            Me._DtRecepcao_lotEvt = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Private _VerAplRec_lotEvt As String
    Public Overridable Property VerAplRec_lotEvt() As String
        Get
            Return Me._VerAplRec_lotEvt
        End Get
        Set(ByVal value As String)
            Me._VerAplRec_lotEvt = value
        End Set
    End Property

    Private _ProtocoloEnvio_lotEvt As String
    Public Overridable Property ProtocoloEnvio_lotEvt() As String
        Get
            Return Me._ProtocoloEnvio_lotEvt
        End Get
        Set(ByVal value As String)
            Me._ProtocoloEnvio_lotEvt = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits the value to the range 0 through 255.
    ''' </summary>
    Private _GrupoEvento_lotEvt As Byte
    Public Overridable Property GrupoEvento_lotEvt() As Byte
        Get
            Return Me._GrupoEvento_lotEvt
        End Get
        Set(ByVal value As Byte)
            Me._GrupoEvento_lotEvt = value
        End Set
    End Property

    ''' <summary>
    ''' After TempoProcessamento_lotEvt = 1500 the field has HasValue True and the getter returns
    ''' 1500; before any assignment the getter throws.
    ''' </summary>
    Private _TempoProcessamento_lotEvt As System.Nullable(Of Integer)
    Public Overridable Property TempoProcessamento_lotEvt() As Integer
        Get
            Return Me._TempoProcessamento_lotEvt.Value
        End Get
        Set(ByVal value As Integer)
            Me._TempoProcessamento_lotEvt = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    ''' <summary>
    ''' StatusEnvio_lotEvt and StatusProcessamento_lotEvt follow the same Nullable Integer pattern.
    ''' </summary>
    Private _StatusEnvio_lotEvt As System.Nullable(Of Integer)
    Public Overridable Property StatusEnvio_lotEvt() As Integer
        Get
            Return Me._StatusEnvio_lotEvt.Value
        End Get
        Set(ByVal value As Integer)
            Me._StatusEnvio_lotEvt = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Private _StatusProcessamento_lotEvt As System.Nullable(Of Integer)
    Public Overridable Property StatusProcessamento_lotEvt() As Integer
        Get
            Return Me._StatusProcessamento_lotEvt.Value
        End Get
        Set(ByVal value As Integer)
            Me._StatusProcessamento_lotEvt = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Private _UsrAlt_lotEvt As String
    Public Overridable Property UsrAlt_lotEvt() As String
        Get
            Return Me._UsrAlt_lotEvt
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_lotEvt = value
        End Set
    End Property

    Private _CnpjCpfTransmissor_lotEvt As String
    Public Overridable Property CnpjCpfTransmissor_lotEvt() As String
        Get
            Return Me._CnpjCpfTransmissor_lotEvt
        End Get
        Set(ByVal value As String)
            Me._CnpjCpfTransmissor_lotEvt = value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable Short whose getter throws until the property is set, unlike the plain strings
    ''' around it.
    ''' </summary>
    Private _CodEmp_lotEvt As System.Nullable(Of Short)
    Public Overridable Property CodEmp_lotEvt() As Short
        Get
            Return Me._CodEmp_lotEvt.Value
        End Get
        Set(ByVal value As Short)
            Me._CodEmp_lotEvt = New System.Nullable(Of Short)(value)
        End Set
    End Property

    Private _XmlRetorno_lotEvt As String
    ''' <summary>
    ''' Armazena o XML com o retorno do envio do Lote de eSocial
    ''' </summary>
    Public Overridable Property XmlRetorno_lotEvt() As String
        Get
            Return Me._XmlRetorno_lotEvt
        End Get
        Set(ByVal value As String)
            Me._XmlRetorno_lotEvt = value
        End Set
    End Property


    ''' <summary>
    ''' Starts as Nothing and is created on the first ColumnNames call.
    ''' </summary>
    Private _LoteEvento As _LoteEvento.LoteEventoColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _LoteEvento.LoteEventoColumnNames
        ' Builds the object only once per instance; every later call returns the same reference.
        If _LoteEvento Is Nothing Then
            _LoteEvento = New _LoteEvento.LoteEventoColumnNames
        End If

        Return _LoteEvento
    End Function

End Class
