' Holds nineteen values for one record (nine strings, two Longs, five dates, a Double, a Byte and
' a Boolean) in private fields, so subclasses reach them only through the overridable properties.
' Every property stores and returns its value unchanged. DataAtInat_RJO is the one nullable field,
' and its getter is the only one that can throw. The full constructor fills all nineteen values
' through the properties. The parameterless one leaves strings as Nothing, numbers at zero, dates
' at DateTime.MinValue, Ativo_RJO False and DataAtInat_RJO empty. ColumnNames supplies a
' column-names object built once per instance.
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ReconhecimentoJurosObraInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_RJO As Long
    Private _NU_CNPJ_AGRUPADOR_RJO As String
    Private _NU_CNPJ_CONSTRUTORA_RJO As String
    Private _NU_APF_RJO As Long
    Private _NO_EMPREENDIMENTO_RJO As String
    Private _NU_CPF_CNPJ_MUTUARIO_RJO As String
    Private _NO_MUTUARIO_RJO As String
    Private _NU_CONTRATO_RJO As String
    ''' <summary>
    ''' Non-nullable, so a record built with the parameterless constructor reports DateTime.MinValue
    ''' here rather than an absent date. The same holds for the two dates below and for DataCad_RJO.
    ''' </summary>
    Private _DT_VENCIMENTO_RJO As DateTime
    Private _DT_PAGAMENTO_RJO As DateTime
    Private _DT_REMESSA_RJO As DateTime
    ''' <summary>
    ''' Double is binary floating point, so an amount such as 0.1 is not stored exactly, and sums of
    ''' these values can pick up tiny rounding differences.
    ''' </summary>
    Private _VR_PAGO_RJO As Double
    Private _NU_CONTA_CORRENTE_RJO As String
    ''' <summary>
    ''' Byte limits this value to 0 through 255.
    ''' </summary>
    Private _NO_OPERACAO As Byte
    Private _UsrCad_RJO As String
    Private _DataCad_RJO As DateTime
    ''' <summary>
    ''' Defaults to False, so a freshly built record reads as not active until this is set.
    ''' </summary>
    Private _Ativo_RJO As Boolean
    Private _UsrAtInat_RJO As String
    ''' <summary>
    ''' Nullable, unlike the other dates: Nothing here means no date has been assigned yet.
    ''' </summary>
    Private _DataAtInat_RJO As DateTime?

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets all nineteen values through the overridable properties, so a subclass's setter
    ''' overrides run during construction. DataAtInat_RJO arrives as a plain DateTime, so a record
    ''' built here always has that date filled, and callers without one must still pass some
    ''' DateTime.
    ''' </summary>
    Public Sub New(ByVal Num_RJO As Long, ByVal NU_CNPJ_AGRUPADOR_RJO As String, ByVal NU_CNPJ_CONSTRUTORA_RJO As String, ByVal NU_APF_RJO As Long, ByVal NO_EMPREENDIMENTO_RJO As String, ByVal NU_CPF_CNPJ_MUTUARIO_RJO As String, ByVal NO_MUTUARIO_RJO As String, ByVal NU_CONTRATO_RJO As String, ByVal DT_VENCIMENTO_RJO As DateTime, ByVal DT_PAGAMENTO_RJO As DateTime, ByVal DT_REMESSA_RJO As DateTime, ByVal VR_PAGO_RJO As Double, ByVal NU_CONTA_CORRENTE_RJO As String, ByVal NO_OPERACAO As Byte, ByVal UsrCad_RJO As String, ByVal DataCad_RJO As DateTime, ByVal Ativo_RJO As Boolean, ByVal UsrAtInat_RJO As String, ByVal DataAtInat_RJO As DateTime)
        Me.Num_RJO = Num_RJO
        Me.NU_CNPJ_AGRUPADOR_RJO = NU_CNPJ_AGRUPADOR_RJO
        Me.NU_CNPJ_CONSTRUTORA_RJO = NU_CNPJ_CONSTRUTORA_RJO
        Me.NU_APF_RJO = NU_APF_RJO
        Me.NO_EMPREENDIMENTO_RJO = NO_EMPREENDIMENTO_RJO
        Me.NU_CPF_CNPJ_MUTUARIO_RJO = NU_CPF_CNPJ_MUTUARIO_RJO
        Me.NO_MUTUARIO_RJO = NO_MUTUARIO_RJO
        Me.NU_CONTRATO_RJO = NU_CONTRATO_RJO
        Me.DT_VENCIMENTO_RJO = DT_VENCIMENTO_RJO
        Me.DT_PAGAMENTO_RJO = DT_PAGAMENTO_RJO
        Me.DT_REMESSA_RJO = DT_REMESSA_RJO
        Me.VR_PAGO_RJO = VR_PAGO_RJO
        Me.NU_CONTA_CORRENTE_RJO = NU_CONTA_CORRENTE_RJO
        Me.NO_OPERACAO = NO_OPERACAO
        Me.UsrCad_RJO = UsrCad_RJO
        Me.DataCad_RJO = DataCad_RJO
        Me.Ativo_RJO = Ativo_RJO
        Me.UsrAtInat_RJO = UsrAtInat_RJO
        Me.DataAtInat_RJO = DataAtInat_RJO
    End Sub
#End Region

    ''' <summary>
    ''' Because the fields are Private, an override of this or any other property that does not call
    ''' MyBase leaves the stored field untouched.
    ''' </summary>
    Public Overridable Property Num_RJO() As Long
        Get
            Return _Num_RJO
        End Get
        Set(ByVal value As Long)
            _Num_RJO = value
        End Set
    End Property

    Public Overridable Property NU_CNPJ_AGRUPADOR_RJO() As String
        Get
            Return _NU_CNPJ_AGRUPADOR_RJO
        End Get
        Set(ByVal value As String)
            _NU_CNPJ_AGRUPADOR_RJO = value
        End Set
    End Property

    Public Overridable Property NU_CNPJ_CONSTRUTORA_RJO() As String
        Get
            Return _NU_CNPJ_CONSTRUTORA_RJO
        End Get
        Set(ByVal value As String)
            _NU_CNPJ_CONSTRUTORA_RJO = value
        End Set
    End Property

    Public Overridable Property NU_APF_RJO() As Long
        Get
            Return _NU_APF_RJO
        End Get
        Set(ByVal value As Long)
            _NU_APF_RJO = value
        End Set
    End Property

    Public Overridable Property NO_EMPREENDIMENTO_RJO() As String
        Get
            Return _NO_EMPREENDIMENTO_RJO
        End Get
        Set(ByVal value As String)
            _NO_EMPREENDIMENTO_RJO = value
        End Set
    End Property

    Public Overridable Property NU_CPF_CNPJ_MUTUARIO_RJO() As String
        Get
            Return _NU_CPF_CNPJ_MUTUARIO_RJO
        End Get
        Set(ByVal value As String)
            _NU_CPF_CNPJ_MUTUARIO_RJO = value
        End Set
    End Property

    Public Overridable Property NO_MUTUARIO_RJO() As String
        Get
            Return _NO_MUTUARIO_RJO
        End Get
        Set(ByVal value As String)
            _NO_MUTUARIO_RJO = value
        End Set
    End Property

    Public Overridable Property NU_CONTRATO_RJO() As String
        Get
            Return _NU_CONTRATO_RJO
        End Get
        Set(ByVal value As String)
            _NU_CONTRATO_RJO = value
        End Set
    End Property

    Public Overridable Property DT_VENCIMENTO_RJO() As DateTime
        Get
            Return _DT_VENCIMENTO_RJO
        End Get
        Set(ByVal value As DateTime)
            _DT_VENCIMENTO_RJO = value
        End Set
    End Property

    Public Overridable Property DT_PAGAMENTO_RJO() As DateTime
        Get
            Return _DT_PAGAMENTO_RJO
        End Get
        Set(ByVal value As DateTime)
            _DT_PAGAMENTO_RJO = value
        End Set
    End Property

    Public Overridable Property DT_REMESSA_RJO() As DateTime
        Get
            Return _DT_REMESSA_RJO
        End Get
        Set(ByVal value As DateTime)
            _DT_REMESSA_RJO = value
        End Set
    End Property

    Public Overridable Property VR_PAGO_RJO() As Double
        Get
            Return _VR_PAGO_RJO
        End Get
        Set(ByVal value As Double)
            _VR_PAGO_RJO = value
        End Set
    End Property

    Public Overridable Property NU_CONTA_CORRENTE_RJO() As String
        Get
            Return _NU_CONTA_CORRENTE_RJO
        End Get
        Set(ByVal value As String)
            _NU_CONTA_CORRENTE_RJO = value
        End Set
    End Property

    Public Overridable Property NO_OPERACAO() As Byte
        Get
            Return _NO_OPERACAO
        End Get
        Set(ByVal value As Byte)
            _NO_OPERACAO = value
        End Set
    End Property

    Public Overridable Property UsrCad_RJO() As String
        Get
            Return _UsrCad_RJO
        End Get
        Set(ByVal value As String)
            _UsrCad_RJO = value
        End Set
    End Property

    Public Overridable Property DataCad_RJO() As DateTime
        Get
            Return _DataCad_RJO
        End Get
        Set(ByVal value As DateTime)
            _DataCad_RJO = value
        End Set
    End Property

    Public Overridable Property Ativo_RJO() As Boolean
        Get
            Return _Ativo_RJO
        End Get
        Set(ByVal value As Boolean)
            _Ativo_RJO = value
        End Set
    End Property

    Public Overridable Property UsrAtInat_RJO() As String
        Get
            Return _UsrAtInat_RJO
        End Get
        Set(ByVal value As String)
            _UsrAtInat_RJO = value
        End Set
    End Property

    Public Overridable Property DataAtInat_RJO() As DateTime
        Get
            ' Throws InvalidOperationException when the field is empty, which is its state after
            ' the parameterless constructor. Assign DataAtInat_RJO or use the full constructor
            ' before reading it.
            Return _DataAtInat_RJO.Value
        End Get
        Set(ByVal value As DateTime)
            ' The DateTime widens to DateTime? implicitly, so this setter fills the field but can
            ' never empty it again.
            _DataAtInat_RJO = value
        End Set
    End Property

    Public Function ColumnNames() As _ReconhecimentoJurosObra.ReconhecimentoJurosObraColumnNames
        ' Static locals in instance methods are per object, so the column-names object is created
        ' on the first call and the same one is returned thereafter.
        Static colNames As _ReconhecimentoJurosObra.ReconhecimentoJurosObraColumnNames
        If colNames Is Nothing Then
            colNames = New _ReconhecimentoJurosObra.ReconhecimentoJurosObraColumnNames()
        End If
        Return colNames
    End Function

End Class
