' Holds one row of eleven typed values as a data object derived from UAU.DAL.Info. Each value is
' exposed through an overridable property over a protected field, and there is a lazily cached
' ColumnNames object. Every field is a plain value type or String, so a default-constructed
' instance can be read without exceptions. Numbers read 0, strings read Nothing, the date reads
' DateTime.MinValue and the Boolean reads False. No setter validates, converts or rounds its
' input; whatever is assigned is returned unchanged.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a dual COM class interface from the public members, so adding, removing or
''' reordering properties changes that interface for early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ClassificacaoTributariaInfo

    Inherits UAU.DAL.Info
    Protected _Num_ct As Int32
    Protected _NumST_ct As Int32
    Protected _Codigo_ct As String
    Protected _Descricao_ct As String
    ''' <summary>
    ''' A Byte rather than a Boolean, so any value from 0 to 255 is held as given; nothing here
    ''' limits it to two states. The same applies to _TipoAliquota_ct.
    ''' </summary>
    Protected _AtInat_ct As Byte
    Protected _UsrCad_ct As String
    Protected _DataCad_ct As DateTime
    ''' <summary>
    ''' Stored as a Double with no range check. 12.5 reads back as 12.5, and 150 or -5 are kept just
    ''' the same. _PorcentReducaoIBS_ct follows the same rule, and the two values are independent of
    ''' each other.
    ''' </summary>
    Protected _PorcentReducaoCBS_ct As Double
    Protected _PorcentReducaoIBS_ct As Double
    Protected _TributacaoRegular_ct As Boolean
    Protected _TipoAliquota_ct As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties, so a subclass override of any setter runs during
    ''' this constructor, before the subclass's own constructor body has executed.
    ''' </summary>
    Public Sub New(ByVal Num_ct As Int32, ByVal NumST_ct As Int32, ByVal Codigo_ct As String, ByVal Descricao_ct As String, ByVal AtInat_ct As Byte, ByVal UsrCad_ct As String, ByVal DataCad_ct As DateTime, ByVal PorcentReducaoCBS_ct As Double, ByVal PorcentReducaoIBS_ct As Double, ByVal TributacaoRegular_ct As Boolean, ByVal TipoAliquota_ct As Byte)
        Me.Num_ct = Num_ct
        Me.NumST_ct = NumST_ct
        Me.Codigo_ct = Codigo_ct
        Me.Descricao_ct = Descricao_ct
        Me.AtInat_ct = AtInat_ct
        Me.UsrCad_ct = UsrCad_ct
        Me.DataCad_ct = DataCad_ct
        Me.PorcentReducaoCBS_ct = PorcentReducaoCBS_ct
        Me.PorcentReducaoIBS_ct = PorcentReducaoIBS_ct
        Me.TributacaoRegular_ct = TributacaoRegular_ct
        Me.TipoAliquota_ct = TipoAliquota_ct
    End Sub

    Public Overridable Property Num_ct() As Int32
        Get
            Return _Num_ct
        End Get
        Set(ByVal Value As Int32)
            _Num_ct = Value
        End Set
    End Property

    Public Overridable Property NumST_ct() As Int32
        Get
            Return _NumST_ct
        End Get
        Set(ByVal Value As Int32)
            _NumST_ct = Value
        End Set
    End Property

    Public Overridable Property Codigo_ct() As String
        Get
            Return _Codigo_ct
        End Get
        Set(ByVal Value As String)
            _Codigo_ct = Value
        End Set
    End Property

    Public Overridable Property Descricao_ct() As String
        Get
            Return _Descricao_ct
        End Get
        Set(ByVal Value As String)
            _Descricao_ct = Value
        End Set
    End Property

    Public Overridable Property AtInat_ct() As Byte
        Get
            Return _AtInat_ct
        End Get
        Set(ByVal Value As Byte)
            _AtInat_ct = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ct() As String
        Get
            Return _UsrCad_ct
        End Get
        Set(ByVal Value As String)
            _UsrCad_ct = Value
        End Set
    End Property

    Public Overridable Property DataCad_ct() As DateTime
        Get
            Return _DataCad_ct
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_ct = Value
        End Set
    End Property

    Public Overridable Property PorcentReducaoCBS_ct() As Double
        Get
            Return _PorcentReducaoCBS_ct
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoCBS_ct = Value
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_ct() As Double
        Get
            Return _PorcentReducaoIBS_ct
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoIBS_ct = Value
        End Set
    End Property

    Public Overridable Property TributacaoRegular_ct() As Boolean
        Get
            Return _TributacaoRegular_ct
        End Get
        Set(ByVal Value As Boolean)
            _TributacaoRegular_ct = Value
        End Set
    End Property

    Public Overridable Property TipoAliquota_ct() As Byte
        Get
            Return _TipoAliquota_ct
        End Get
        Set(ByVal Value As Byte)
            _TipoAliquota_ct = Value
        End Set
    End Property


    Private _ColumnNames As _ClassificacaoTributaria.ClassificacaoTributariaColumnNames
    Public Function ColumnNames() As _ClassificacaoTributaria.ClassificacaoTributariaColumnNames

        ' Built only when first requested and then reused, so repeated calls on one instance share
        ' a single column-name object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ClassificacaoTributaria.ClassificacaoTributariaColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
