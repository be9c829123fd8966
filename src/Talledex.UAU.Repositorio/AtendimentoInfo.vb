' Holds one service-call record as an in-memory row, with private fields reachable only through
' overridable properties of the same name. The empty constructor leaves everything at defaults for
' setter-by-setter filling, while the 23-argument constructor fills every field through the
' setters. Nine fields are nullable while their properties are plain types, so each of those must
' be set before it is read. ColumnNames lazily supplies the typed column-name helper from the data
' layer.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual turns the public members, inherited ones included, into a dual COM interface, so adding
''' or reordering properties changes the layout that early-bound COM callers use.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AtendimentoInfo
    Inherits Info

    ''' <summary>
    ''' All fields here are Private, so derived classes must go through the properties and cannot
    ''' bypass an overridden setter.
    ''' </summary>
    Private _Num_atd As Integer
    Private _CodCateg_atd As String
    Private _Descr_atd As String
    Private _UsrRespon_atd As String
    Private _UsrCad_atd As String
    Private _NumCcm_atd As Integer
    Private _Status_atd As Byte
    ''' <summary>
    ''' This and the other Nullable fields below have no value under the empty constructor, and
    ''' reading their properties before assignment throws.
    ''' </summary>
    Private _DataFim_atd As Nullable(Of DateTime)
    Private _CodPes_atd As Integer
    Private _RetorAten_atd As Byte
    Private _Empresa_atd As Nullable(Of Int16)
    Private _Obra_atd As String
    Private _ProdUnid_atd As Nullable(Of Integer)
    Private _NumPer_atd As Nullable(Of Integer)
    Private _DataPrevista_atd As DateTime
    Private _DataCad_atd As DateTime
    Private _ObsCancel_atd As String
    Private _UsrCancel_atd As String
    Private _NumVtwf_atd As Nullable(Of Integer)
    Private _Anexos_atd As Nullable(Of Byte)
    ''' <summary>
    ''' A Nullable(Of Boolean) that is empty cannot be read through Reincidente_atd. The property
    ''' only ever yields True or False once it has been set.
    ''' </summary>
    Private _Reincidente_atd As Nullable(Of Boolean)
    ''' <summary>
    ''' Holds a Double once set. An empty field throws on read instead of giving 0.
    ''' </summary>
    Private _VlrMaoObra_atd As Nullable(Of Double)
    Private _Tipo_atd As Nullable(Of Byte)
    ''' <summary>
    ''' Numbers start at 0, strings at Nothing, DataPrevista_atd and DataCad_atd at
    ''' DateTime.MinValue, and the nine nullable fields empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns in parameter order through the overridable setters, so a derived override sees each
    ''' value during construction. All parameters are plain types, so afterwards every nullable
    ''' field holds a value.
    ''' </summary>
    Public Sub New(ByVal Num_atd As Integer, ByVal CodCateg_atd As String, ByVal Descr_atd As String, ByVal UsrRespon_atd As String, ByVal UsrCad_atd As String, ByVal NumCcm_atd As Integer, ByVal Status_atd As Byte, ByVal DataFim_atd As DateTime, ByVal CodPes_atd As Integer, ByVal RetorAten_atd As Byte, ByVal Empresa_atd As Int16, ByVal Obra_atd As String, ByVal ProdUnid_atd As Integer, ByVal NumPer_atd As Integer, ByVal DataPrevista_atd As DateTime, ByVal DataCad_atd As DateTime, ByVal ObsCancel_atd As String, ByVal UsrCancel_atd As String, ByVal NumVtwf_atd As Integer, ByVal Anexos_atd As Byte, ByVal Reincidente_atd As Boolean, ByVal VlrMaoObra_atd As Double, ByVal Tipo_atd As Byte)
        Me.Num_atd = Num_atd
        Me.CodCateg_atd = CodCateg_atd
        Me.Descr_atd = Descr_atd
        Me.UsrRespon_atd = UsrRespon_atd
        Me.UsrCad_atd = UsrCad_atd
        Me.NumCcm_atd = NumCcm_atd
        Me.Status_atd = Status_atd
        Me.DataFim_atd = DataFim_atd
        Me.CodPes_atd = CodPes_atd
        Me.RetorAten_atd = RetorAten_atd
        Me.Empresa_atd = Empresa_atd
        Me.Obra_atd = Obra_atd
        Me.ProdUnid_atd = ProdUnid_atd
        Me.NumPer_atd = NumPer_atd
        Me.DataPrevista_atd = DataPrevista_atd
        Me.DataCad_atd = DataCad_atd
        Me.ObsCancel_atd = ObsCancel_atd
        Me.UsrCancel_atd = UsrCancel_atd
        Me.NumVtwf_atd = NumVtwf_atd
        Me.Anexos_atd = Anexos_atd
        Me.Reincidente_atd = Reincidente_atd
        Me.VlrMaoObra_atd = VlrMaoObra_atd
        Me.Tipo_atd = Tipo_atd
    End Sub

    Public Overridable Property Num_atd() As Integer
        Get
            Return _Num_atd
        End Get

        Set(ByVal Value As Integer)
            _Num_atd = Value
        End Set
    End Property

    Public Overridable Property CodCateg_atd() As String
        Get
            Return _CodCateg_atd
        End Get

        Set(ByVal Value As String)
            _CodCateg_atd = Value
        End Set
    End Property

    Public Overridable Property Descr_atd() As String
        Get
            Return _Descr_atd
        End Get

        Set(ByVal Value As String)
            _Descr_atd = Value
        End Set
    End Property

    Public Overridable Property UsrRespon_atd() As String
        Get
            Return _UsrRespon_atd
        End Get

        Set(ByVal Value As String)
            _UsrRespon_atd = Value
        End Set
    End Property

    Public Overridable Property UsrCad_atd() As String
        Get
            Return _UsrCad_atd
        End Get

        Set(ByVal Value As String)
            _UsrCad_atd = Value
        End Set
    End Property

    Public Overridable Property NumCcm_atd() As Integer
        Get
            Return _NumCcm_atd
        End Get

        Set(ByVal Value As Integer)
            _NumCcm_atd = Value
        End Set
    End Property

    Public Overridable Property Status_atd() As Byte
        Get
            Return _Status_atd
        End Get

        Set(ByVal Value As Byte)
            _Status_atd = Value
        End Set
    End Property

    Public Overridable Property DataFim_atd() As DateTime
        Get
            ' Narrowing an empty Nullable(Of DateTime) throws InvalidOperationException. For
            ' example, New AtendimentoInfo() followed by reading DataFim_atd fails until
            ' DataFim_atd is assigned.
            Return _DataFim_atd
        End Get

        Set(ByVal Value As DateTime)
            _DataFim_atd = Value
        End Set
    End Property

    Public Overridable Property CodPes_atd() As Integer
        Get
            Return _CodPes_atd
        End Get

        Set(ByVal Value As Integer)
            _CodPes_atd = Value
        End Set
    End Property

    Public Overridable Property RetorAten_atd() As Byte
        Get
            Return _RetorAten_atd
        End Get

        Set(ByVal Value As Byte)
            _RetorAten_atd = Value
        End Set
    End Property

    Public Overridable Property Empresa_atd() As Int16
        Get
            ' Follows the same rule: after Empresa_atd = 3 the getter returns 3, and before any
            ' assignment it throws.
            Return _Empresa_atd
        End Get

        Set(ByVal Value As Int16)
            _Empresa_atd = Value
        End Set
    End Property

    Public Overridable Property Obra_atd() As String
        Get
            Return _Obra_atd
        End Get

        Set(ByVal Value As String)
            _Obra_atd = Value
        End Set
    End Property

    Public Overridable Property ProdUnid_atd() As Integer
        Get
            ' Like ProdUnid_atd, NumPer_atd and NumVtwf_atd, this getter narrows a Nullable(Of
            ' Integer) and throws while the field is empty.
            Return _ProdUnid_atd
        End Get

        Set(ByVal Value As Integer)
            _ProdUnid_atd = Value
        End Set
    End Property

    Public Overridable Property NumPer_atd() As Integer
        Get
            Return _NumPer_atd
        End Get

        Set(ByVal Value As Integer)
            _NumPer_atd = Value
        End Set
    End Property

    Public Overridable Property DataPrevista_atd() As DateTime
        Get
            Return _DataPrevista_atd
        End Get

        Set(ByVal Value As DateTime)
            _DataPrevista_atd = Value
        End Set
    End Property

    Public Overridable Property DataCad_atd() As DateTime
        Get
            Return _DataCad_atd
        End Get

        Set(ByVal Value As DateTime)
            _DataCad_atd = Value
        End Set
    End Property

    Public Overridable Property ObsCancel_atd() As String
        Get
            Return _ObsCancel_atd
        End Get

        Set(ByVal Value As String)
            _ObsCancel_atd = Value
        End Set
    End Property

    Public Overridable Property UsrCancel_atd() As String
        Get
            Return _UsrCancel_atd
        End Get

        Set(ByVal Value As String)
            _UsrCancel_atd = Value
        End Set
    End Property

    Public Overridable Property NumVtwf_atd() As Integer
        Get
            Return _NumVtwf_atd
        End Get

        Set(ByVal Value As Integer)
            _NumVtwf_atd = Value
        End Set
    End Property

    Public Overridable Property Anexos_atd() As Byte
        Get
            ' The stored count only holds 0 to 255, and the read throws while the field is empty.
            Return _Anexos_atd
        End Get

        Set(ByVal Value As Byte)
            _Anexos_atd = Value
        End Set
    End Property

    Public Overridable Property Reincidente_atd() As Boolean
        Get
            ' Converts the Nullable(Of Boolean) to Boolean, which throws InvalidOperationException
            ' if nothing was assigned.
            Return _Reincidente_atd
        End Get

        Set(ByVal Value As Boolean)
            _Reincidente_atd = Value
        End Set
    End Property

    Public Overridable Property VlrMaoObra_atd() As Double
        Get
            Return _VlrMaoObra_atd
        End Get

        Set(ByVal Value As Double)
            _VlrMaoObra_atd = Value
        End Set
    End Property

    Public Overridable Property Tipo_atd() As Byte
        Get
            ' Throws on an empty _Tipo_atd, so the Byte type code must be set before reading.
            Return _Tipo_atd
        End Get

        Set(ByVal Value As Byte)
            _Tipo_atd = Value
        End Set
    End Property

    Private _colNomes As _Atendimento.AtendimentoColumnNames
    ''' <summary>
    ''' The single-line If creates the helper only on the first call. Later calls return the
    ''' instance cached in _colNomes.
    ''' </summary>
    Public Function ColumnNames() As _Atendimento.AtendimentoColumnNames
        If _colNomes Is Nothing Then _colNomes = New _Atendimento.AtendimentoColumnNames
        Return _colNomes
    End Function
End Class
