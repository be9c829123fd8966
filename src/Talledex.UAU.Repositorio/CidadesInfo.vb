' Carries thirteen column values of one Cidades record behind overridable properties, for a data
' layer built on DALC.Info. DataCad_cid and CodigoDNE_cid are Nullable fields exposed as plain
' Date and Integer. They are empty after the empty constructor and filled by any setter call or by
' the thirteen-argument constructor. The fields are Protected, so derived classes can use them
' without going through the properties. ColumnNames builds its column-name object on the first
' call and keeps it for the instance.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view Cidades
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CidadesInfo
    Inherits DALC.Info


#Region " Atributos "

    Protected _Num_cid As Integer
    Protected _Desc_cid As String
    Protected _DescUF_cid As String
    Protected _CodIBGE_cid As String
    Protected _UsrCad_cid As String
    ''' <summary>
    ''' After New() the two Nullable fields hold no value; a setter or the full constructor gives
    ''' them one.
    ''' </summary>
    Protected _DataCad_cid As Nullable(Of Date)
    Protected _CodNacao_cid As String
    Protected _CodDIMOB_Cid As String
    Protected _CodMunicipio_cid As String
    ''' <summary>
    ''' AtInat_cid is a Boolean and reads False after New(), whereas CCorrenteInfo and CFOPInfo keep
    ''' their AtInat fields as Byte.
    ''' </summary>
    Protected _AtInat_cid As Boolean
    Protected _CodSIAF_cid As String
    Protected _CodigoDNE_cid As Nullable(Of Integer)
    ''' <summary>
    ''' A Byte holds only 0 to 255. With VB's default integer checks, assigning 256 raises
    ''' OverflowException.
    ''' </summary>
    Protected _AmbienteEmissaoNFSe_cid As Byte

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The Nullable columns arrive as plain Date and Integer, so an object built here never has
    ''' them empty. For example, CodigoDNE_cid:=0 stores a present 0.
    ''' </summary>
    Public Sub New(ByVal Num_cid As Integer, _
                        ByVal Desc_cid As String, _
                        ByVal DescUF_cid As String, _
                        ByVal CodIBGE_cid As String, _
                        ByVal UsrCad_cid As String, _
                        ByVal DataCad_cid As Date, _
                        ByVal CodNacao_cid As String, _
                        ByVal CodDIMOB_Cid As String, _
                        ByVal CodMunicipio_cid As String, _
                        ByVal AtInat_cid As Boolean, _
                        ByVal CodSIAF_cid As String, _
                        ByVal CodigoDNE_cid As Integer, _
                        ByVal AmbienteEmissaoNFSe_cid As Byte)

        ' Me is needed because each parameter shadows its property. These assignments run the
        ' Overridable setters, so derived overrides execute during construction.
        Me.Num_cid = Num_cid
        Me.Desc_cid = Desc_cid
        Me.DescUF_cid = DescUF_cid
        Me.CodIBGE_cid = CodIBGE_cid
        Me.UsrCad_cid = UsrCad_cid
        Me.DataCad_cid = DataCad_cid
        Me.CodNacao_cid = CodNacao_cid
        Me.CodDIMOB_Cid = CodDIMOB_Cid
        Me.CodMunicipio_cid = CodMunicipio_cid
        Me.AtInat_cid = AtInat_cid
        Me.CodSIAF_cid = CodSIAF_cid
        Me.CodigoDNE_cid = CodigoDNE_cid
        Me.AmbienteEmissaoNFSe_cid = AmbienteEmissaoNFSe_cid
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_cid() As Integer
        Get
            Return Me._Num_cid
        End Get
        Set(ByVal Value As Integer)
            Me._Num_cid = Value
        End Set
    End Property

    Public Overridable Property Desc_cid() As String
        Get
            Return Me._Desc_cid
        End Get
        Set(ByVal Value As String)
            Me._Desc_cid = Value
        End Set
    End Property

    Public Overridable Property DescUF_cid() As String
        Get
            Return Me._DescUF_cid
        End Get
        Set(ByVal Value As String)
            Me._DescUF_cid = Value
        End Set
    End Property

    Public Overridable Property CodIBGE_cid() As String
        Get
            Return Me._CodIBGE_cid
        End Get
        Set(ByVal Value As String)
            Me._CodIBGE_cid = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cid() As String
        Get
            Return Me._UsrCad_cid
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cid = Value
        End Set
    End Property

    ''' <summary>
    ''' Returning the Nullable(Of Date) as Date raises InvalidOperationException while no value is
    ''' stored, rather than giving Date.MinValue.
    ''' </summary>
    Public Overridable Property DataCad_cid() As Date
        Get
            Return Me._DataCad_cid
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_cid = Value
        End Set
    End Property

    Public Overridable Property CodNacao_cid() As String
        Get
            Return Me._CodNacao_cid
        End Get
        Set(ByVal Value As String)
            Me._CodNacao_cid = Value
        End Set
    End Property

    Public Overridable Property CodDIMOB_Cid() As String
        Get
            Return Me._CodDIMOB_Cid
        End Get
        Set(ByVal Value As String)
            Me._CodDIMOB_Cid = Value
        End Set
    End Property

    Public Overridable Property CodMunicipio_cid() As String
        Get
            Return Me._CodMunicipio_cid
        End Get
        Set(ByVal Value As String)
            Me._CodMunicipio_cid = Value
        End Set
    End Property

    Public Overridable Property AtInat_cid() As Boolean
        Get
            Return Me._AtInat_cid
        End Get
        Set(ByVal Value As Boolean)
            Me._AtInat_cid = Value
        End Set
    End Property

    Public Overridable Property CodSIAF_cid() As String
        Get
            Return Me._CodSIAF_cid
        End Get
        Set(ByVal Value As String)
            Me._CodSIAF_cid = Value
        End Set
    End Property

    ''' <summary>
    ''' This uses the same conversion: reading before a set raises InvalidOperationException, and
    ''' after setting 1234 the getter returns 1234.
    ''' </summary>
    Public Overridable Property CodigoDNE_cid() As Integer
        Get
            Return Me._CodigoDNE_cid
        End Get
        Set(ByVal Value As Integer)
            Me._CodigoDNE_cid = Value
        End Set
    End Property

    Public Overridable Property AmbienteEmissaoNFSe_cid() As Byte
        Get
            Return Me._AmbienteEmissaoNFSe_cid
        End Get
        Set(ByVal Value As Byte)
            Me._AmbienteEmissaoNFSe_cid = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Each instance keeps its own cached column-name object.
    ''' </summary>
    Private _cidadescolumnnames As _Cidades.CidadesColumnNames

    Public Function ColumnNames() As _Cidades.CidadesColumnNames
        ' Creation waits for the first call; every later call returns the object built then.
        If _cidadescolumnnames Is Nothing Then
            _cidadescolumnnames = New _Cidades.CidadesColumnNames
        End If
        Return _cidadescolumnnames
    End Function

End Class
