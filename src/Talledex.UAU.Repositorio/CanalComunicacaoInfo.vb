' Stores an Int32 number, a description, a creation user and date, and a Byte on a
' Talledex.UAU.DAL.Info subclass exposed through an AutoDual COM interface. It holds data only.
' The five-argument constructor sets every field through the Overridable properties, and
' ColumnNames returns a cached per-instance column-names object.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CanalComunicacaoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_Ccm As Int32
    Private _Descr_Ccm As String
    Private _UsrCad_Ccm As String
    Private _DataCad_Ccm As DateTime
    ''' <summary>
    ''' Byte (0 to 255), whereas the similarly named AtInat_cd in CampanhaDescontoInfo is Int32.
    ''' Copying between them needs a conversion that overflows above 255.
    ''' </summary>
    Private _AtInat_Ccm As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Uses the Overridable setters, so a derived override runs before the derived constructor
    ''' body.
    ''' </summary>
    Public Sub New(ByVal Num_Ccm As Int32, ByVal Descr_Ccm As String, ByVal UsrCad_Ccm As String, ByVal DataCad_Ccm As DateTime, ByVal AtInat_Ccm As Byte)
        MyBase.New()
        Me.Num_Ccm = Num_Ccm
        Me.Descr_Ccm = Descr_Ccm
        Me.UsrCad_Ccm = UsrCad_Ccm
        Me.DataCad_Ccm = DataCad_Ccm
        Me.AtInat_Ccm = AtInat_Ccm
    End Sub

    Public Overridable Property Num_Ccm() As Int32
        Get
            Return _Num_Ccm
        End Get
        Set(ByVal Value As Int32)
            _Num_Ccm = Value
        End Set
    End Property

    Public Overridable Property Descr_Ccm() As String
        Get
            Return _Descr_Ccm
        End Get
        Set(ByVal Value As String)
            _Descr_Ccm = Value
        End Set
    End Property

    Public Overridable Property UsrCad_Ccm() As String
        Get
            Return _UsrCad_Ccm
        End Get
        Set(ByVal Value As String)
            _UsrCad_Ccm = Value
        End Set
    End Property

    Public Overridable Property DataCad_Ccm() As DateTime
        Get
            Return _DataCad_Ccm
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Ccm = Value
        End Set
    End Property

    Public Overridable Property AtInat_Ccm() As Byte
        Get
            Return _AtInat_Ccm
        End Get
        Set(ByVal Value As Byte)
            _AtInat_Ccm = Value
        End Set
    End Property

    Private _columnNames As _CanalComunicacao.CanalComunicacaoColumnNames
    Public Function ColumnNames() As _CanalComunicacao.CanalComunicacaoColumnNames
        ' Created lazily on the first call and reused afterwards.
        If _columnNames Is Nothing Then _columnNames = New _CanalComunicacao.CanalComunicacaoColumnNames
        Return _columnNames
    End Function

End Class
