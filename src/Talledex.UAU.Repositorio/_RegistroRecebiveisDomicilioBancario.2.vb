' Holds one record's values as an Info-derived object exposed to COM through an AutoDual class
' interface. It is filled either field by field after the parameterless constructor, or all at
' once by the ten-argument constructor. All backing fields are plain types, so reads never throw
' and unset members return their defaults. The fields are Protected, so derived classes can bypass
' the Overridable setters. ColumnNames caches one column-name object per instance.
Imports Talledex.UAU.DAL

'''TABLE: (V_REGRECEBIVEISDOMICILIOBANCARIO)
''' <summary> Class Info for V_REGRECEBIVEISDOMICILIOBANCARIO </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisDomicilioBancarioInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Leaves Num_rrdb, Empresa_rrdb and NumPcb_rrdb at 0, DataCad_rrdb at DateTime.MinValue, and
    ''' the strings as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Positional order matters: TipoOperacao_rrdb comes after PayloadResponse_rrdb and before
    ''' PayloadBodyCompleto_rrdb, so callers must follow this signature exactly. Each value goes
    ''' through its Overridable property, so derived setter overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_rrdb As Int64, ByVal RefExtDomicilio_rrdb As String, ByVal DataCad_rrdb As DateTime, ByVal UsrCad_rrdb As String, ByVal Empresa_rrdb As Int16, ByVal NumPcb_rrdb As Int32, ByVal PayloadBody_rrdb As String, ByVal PayloadResponse_rrdb As String, ByVal TipoOperacao_rrdb As String, ByVal PayloadBodyCompleto_rrdb As String)
        Me.Num_rrdb = Num_rrdb
        Me.RefExtDomicilio_rrdb = RefExtDomicilio_rrdb
        Me.DataCad_rrdb = DataCad_rrdb
        Me.UsrCad_rrdb = UsrCad_rrdb
        Me.Empresa_rrdb = Empresa_rrdb
        Me.NumPcb_rrdb = NumPcb_rrdb
        Me.PayloadBody_rrdb = PayloadBody_rrdb
        Me.PayloadResponse_rrdb = PayloadResponse_rrdb
        Me.TipoOperacao_rrdb = TipoOperacao_rrdb
        Me.PayloadBodyCompleto_rrdb = PayloadBodyCompleto_rrdb
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Int64, wider than the Int32 NumPcb_rrdb; unset reads 0.
    ''' </summary>
    Protected _Num_rrdb As Int64
    Public Overridable Property Num_rrdb() As Int64
        Get
            Return Me._Num_rrdb
        End Get
        Set(ByVal Value As Int64)
            _Num_rrdb = Value
        End Set
    End Property


    Protected _RefExtDomicilio_rrdb As String
    Public Overridable Property RefExtDomicilio_rrdb() As String
        Get
            Return Me._RefExtDomicilio_rrdb
        End Get
        Set(ByVal Value As String)
            _RefExtDomicilio_rrdb = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain DateTime, so an unset value reads as DateTime.MinValue rather than throwing.
    ''' </summary>
    Protected _DataCad_rrdb As DateTime
    Public Overridable Property DataCad_rrdb() As DateTime
        Get
            Return Me._DataCad_rrdb
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_rrdb = Value
        End Set
    End Property


    Protected _UsrCad_rrdb As String
    Public Overridable Property UsrCad_rrdb() As String
        Get
            Return Me._UsrCad_rrdb
        End Get
        Set(ByVal Value As String)
            _UsrCad_rrdb = Value
        End Set
    End Property


    Protected _Empresa_rrdb As Int16
    Public Overridable Property Empresa_rrdb() As Int16
        Get
            Return Me._Empresa_rrdb
        End Get
        Set(ByVal Value As Int16)
            _Empresa_rrdb = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain Int32; 0 when unset, the same as an explicitly assigned 0.
    ''' </summary>
    Protected _NumPcb_rrdb As Int32
    Public Overridable Property NumPcb_rrdb() As Int32
        Get
            Return Me._NumPcb_rrdb
        End Get
        Set(ByVal Value As Int32)
            _NumPcb_rrdb = Value
        End Set
    End Property

    ''' <summary>
    ''' The three payload strings and TipoOperacao_rrdb are stored independently; no check ties them
    ''' together.
    ''' </summary>
    Protected _PayloadBody_rrdb As String
    Public Overridable Property PayloadBody_rrdb() As String
        Get
            Return Me._PayloadBody_rrdb
        End Get
        Set(ByVal Value As String)
            _PayloadBody_rrdb = Value
        End Set
    End Property


    Protected _PayloadResponse_rrdb As String
    Public Overridable Property PayloadResponse_rrdb() As String
        Get
            Return Me._PayloadResponse_rrdb
        End Get
        Set(ByVal Value As String)
            _PayloadResponse_rrdb = Value
        End Set
    End Property


    Protected _TipoOperacao_rrdb As String
    Public Overridable Property TipoOperacao_rrdb() As String
        Get
            Return Me._TipoOperacao_rrdb
        End Get
        Set(ByVal Value As String)
            _TipoOperacao_rrdb = Value
        End Set
    End Property


    Protected _PayloadBodyCompleto_rrdb As String
    Public Overridable Property PayloadBodyCompleto_rrdb() As String
        Get
            Return Me._PayloadBodyCompleto_rrdb
        End Get
        Set(ByVal Value As String)
            _PayloadBodyCompleto_rrdb = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache for ColumnNames, empty until first use.
    ''' </summary>
    Private _columnNames As _RegistroRecebiveisDomicilioBancario.RegistroRecebiveisDomicilioBancarioColumnNames
    Public Function ColumnNames() As _RegistroRecebiveisDomicilioBancario.RegistroRecebiveisDomicilioBancarioColumnNames
        ' The first call builds the object; later calls on this instance return the same
        ' reference.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroRecebiveisDomicilioBancario.RegistroRecebiveisDomicilioBancarioColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
