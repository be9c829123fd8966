''' <summary>
''' Carries one record of ten values, exposed to COM through a dual interface. Every property has an
''' explicit Protected backing field, so derived classes can read or write the fields directly
''' without going through the overridable properties. DataAlt_env is the only Nullable one, and it
''' must be assigned before it can be read. ColumnNames lazily builds and caches a column-names
''' object for each instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EnvelopesInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so subclasses reach the raw storage. Writing a field directly skips any
    ''' overriding property logic in a derived class.
    ''' </summary>
    Protected _Num_env As Int32
    Protected _NumInt_env As Int32
    Protected _NumExterno_env As String
    Protected _ParametrosExterno_env As String
    Protected _Descricao_env As String
    Protected _UsrCad_env As String
    ''' <summary>
    ''' A plain DateTime, so after the empty constructor it holds the default DateTime value instead
    ''' of being empty.
    ''' </summary>
    Protected _DataCad_env As DateTime
    Protected _UsrAlt_env As String
    ''' <summary>
    ''' Nullable, unlike _DataCad_env. It stays empty after the empty constructor, and because it is
    ''' Protected, a derived class can set it back to Nothing.
    ''' </summary>
    Protected _DataAlt_env As Nullable(Of DateTime)
    Protected _Status_env As Byte

    ''' <summary>
    ''' DataAlt_env is a non-nullable parameter, so calling this constructor always gives
    ''' _DataAlt_env a value, and a missing date cannot be passed here.
    ''' </summary>
    Public Sub New(ByVal Num_env As Int32, _
ByVal NumInt_env As Int32, _
ByVal NumExterno_env As String, _
ByVal ParametrosExterno_env As String, _
ByVal Descricao_env As String, _
ByVal UsrCad_env As String, _
ByVal DataCad_env As DateTime, _
ByVal UsrAlt_env As String, _
ByVal DataAlt_env As DateTime, _
ByVal Status_env As Byte)
        Me.Num_env = Num_env
        Me.NumInt_env = NumInt_env
        Me.NumExterno_env = NumExterno_env
        Me.ParametrosExterno_env = ParametrosExterno_env
        Me.Descricao_env = Descricao_env
        Me.UsrCad_env = UsrCad_env
        Me.DataCad_env = DataCad_env
        Me.UsrAlt_env = UsrAlt_env
        Me.DataAlt_env = DataAlt_env
        Me.Status_env = Status_env
    End Sub

    Public Sub New()
    End Sub

    Public Overridable Property Num_env As Int32
        Get
            Return _Num_env
        End Get
        Set(ByVal value As Int32)
            _Num_env = value
        End Set
    End Property

    Public Overridable Property NumInt_env As Int32
        Get
            Return _NumInt_env
        End Get
        Set(ByVal value As Int32)
            _NumInt_env = value
        End Set
    End Property

    Public Overridable Property NumExterno_env As String
        Get
            Return _NumExterno_env
        End Get
        Set(ByVal value As String)
            _NumExterno_env = value
        End Set
    End Property

    Public Overridable Property ParametrosExterno_env As String
        Get
            Return _ParametrosExterno_env
        End Get
        Set(ByVal value As String)
            _ParametrosExterno_env = value
        End Set
    End Property

    Public Overridable Property Descricao_env As String
        Get
            Return _Descricao_env
        End Get
        Set(ByVal value As String)
            _Descricao_env = value
        End Set
    End Property

    Public Overridable Property UsrCad_env As String
        Get
            Return _UsrCad_env
        End Get
        Set(ByVal value As String)
            _UsrCad_env = value
        End Set
    End Property

    Public Overridable Property DataCad_env As DateTime
        Get
            Return _DataCad_env
        End Get
        Set(ByVal value As DateTime)
            _DataCad_env = value
        End Set
    End Property

    Public Overridable Property UsrAlt_env As String
        Get
            Return _UsrAlt_env
        End Get
        Set(ByVal value As String)
            _UsrAlt_env = value
        End Set
    End Property

    Public Overridable Property DataAlt_env As DateTime
        Get
            ' Throws InvalidOperationException while _DataAlt_env is empty, for example right
            ' after the empty constructor.
            Return _DataAlt_env.Value
        End Get
        Set(ByVal value As DateTime)
            ' Each set stores a present value, so the property itself never clears the field. Only
            ' direct access to the Protected field can do that.
            _DataAlt_env = New Nullable(Of DateTime)(value)
        End Set
    End Property

    Public Overridable Property Status_env As Byte
        Get
            Return _Status_env
        End Get
        Set(ByVal value As Byte)
            _Status_env = value
        End Set
    End Property


    Public Function ColumnNames As _Envelopes.EnvelopesColumnNames
        ' Kept per instance through VB's Static locals. The first call creates the object and
        ' later calls return the same reference.
        Static nomesColunas As _Envelopes.EnvelopesColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _Envelopes.EnvelopesColumnNames
        End If

        Return nomesColunas
    End Function

End Class
