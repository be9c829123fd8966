' Carries the values of one record of the _ptl fields as overridable properties. Fone_ptl, DDD_ptl
' and Ramal_ptl are strings stored as given. Tipo_ptl and Principal_ptl are Nullable bytes whose
' getters throw until assigned. ColumnNames returns a DAL column-name mapping object built on
' first call and reused by the same instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectTelInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Sets all six fields through the properties, so both Nullable-backed bytes hold a value
    ''' afterwards, 0 included.
    ''' </summary>
    Sub New( _
    ByVal NumProsp_ptl As System.Int32, _
    ByVal Fone_ptl As System.String, _
    ByVal DDD_ptl As System.String, _
    ByVal Ramal_ptl As System.String, _
    ByVal Tipo_ptl As System.Byte, _
    ByVal Principal_ptl As System.Byte)
        Me.NumProsp_ptl = NumProsp_ptl
        Me.Fone_ptl = Fone_ptl
        Me.DDD_ptl = DDD_ptl
        Me.Ramal_ptl = Ramal_ptl
        Me.Tipo_ptl = Tipo_ptl
        Me.Principal_ptl = Principal_ptl
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _NumProsp_ptl As System.Int32
#Region " Codigo Prospect "
    Public Overridable Property NumProsp_ptl() As System.Int32
        Get
            Return _NumProsp_ptl
        End Get
        Set(ByVal Value As System.Int32)
            _NumProsp_ptl = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Kept as a string, so leading zeros and separators are preserved exactly as supplied.
    ''' </summary>
    Private _Fone_ptl As System.String
#Region " Fone "
    Public Overridable Property Fone_ptl() As System.String
        Get
            Return _Fone_ptl
        End Get
        Set(ByVal Value As System.String)
            _Fone_ptl = Value
        End Set
    End Property
#End Region

    Private _DDD_ptl As System.String
#Region " DDD "
    Public Overridable Property DDD_ptl() As System.String
        Get
            Return _DDD_ptl
        End Get
        Set(ByVal Value As System.String)
            _DDD_ptl = Value
        End Set
    End Property
#End Region

    Private _Ramal_ptl As System.String
#Region " Ramal "
    Public Overridable Property Ramal_ptl() As System.String
        Get
            Return _Ramal_ptl
        End Get
        Set(ByVal Value As System.String)
            _Ramal_ptl = Value
        End Set
    End Property
#End Region

    Private _Tipo_ptl As System.Nullable(Of System.Byte)
#Region " Tipo "
    Public Overridable Property Tipo_ptl() As System.Byte
        Get
            ' Throws InvalidOperationException until a type has been assigned.
            Return _Tipo_ptl.Value
        End Get
        Set(ByVal Value As System.Byte)
            _Tipo_ptl = Value
        End Set
    End Property
#End Region

    Private _Principal_ptl As System.Nullable(Of System.Byte)
#Region " Principal "
    Public Overridable Property Principal_ptl() As System.Byte
        Get
            ' Same rule as Tipo_ptl; the stored byte is returned unchanged, and nothing here
            ' checks how many records are marked principal.
            Return _Principal_ptl.Value
        End Get
        Set(ByVal Value As System.Byte)
            _Principal_ptl = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' Per-instance Static local: created when first requested, with the same reference returned
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProspectTel.ProspectTelColumnNames
        Static CN As _ProspectTel.ProspectTelColumnNames
        If CN Is Nothing Then CN = New _ProspectTel.ProspectTelColumnNames
        Return CN
    End Function

#End Region

End Class
