' Holds one discount-costs record as plain typed properties, each passing straight through to a
' private field, and exposes the class to COM through a generated dual interface. None of the
' fields is Nullable, so every getter returns something even on a freshly created object: 0,
' False, Nothing, or Date's minimum value for DataCad_Dct. The full constructor fills all sixteen
' properties through their setters. ColumnNames lazily supplies a DAL helper with this record's
' column names.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' Because AutoDual derives the COM interface from the public member order, changing that order or
''' the set of public members changes what COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoCustasInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' All fields keep their type defaults here. Empresa_Dct, NumVend_Dct and the other numbers
    ''' read 0, the strings read Nothing, and DataCad_Dct reads 1 January of year 1, with no
    ''' exception from any getter.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument passes through the Overridable setter, so overrides in a derived class take
    ''' part in construction. Int16 parameters such as Empresa_Dct and Num_Dct accept only values
    ''' from -32768 to 32767.
    ''' </summary>
    Public Sub New(ByVal Empresa_Dct As Int16 _
                   , ByVal Obra_Dct As String _
                   , ByVal NumVend_Dct As Int32 _
                   , ByVal Tipo_Dct As String _
                   , ByVal NumParc_Dct As Int32 _
                   , ByVal NumParcGer_Dct As Int32 _
                   , ByVal Num_Dct As Int16 _
                   , ByVal ValCustas_Dct As Double _
                   , ByVal UsrCad_Dct As String _
                   , ByVal DataCad_Dct As Date _
                   , ByVal NumCtp_Dct As Int32 _
                   , ByVal CobrarTxAdm_Dct As Byte _
                   , ByVal RepassarLocador_Dct As Byte _
                   , ByVal CobrarCPMF_Dct As Byte _
                   , ByVal Obs_Dct As String _
                   , ByVal CapRepasse_dct As String _
                  )
        Me.Empresa_Dct = Empresa_Dct
        Me.Obra_Dct = Obra_Dct
        Me.NumVend_Dct = NumVend_Dct
        Me.Tipo_Dct = Tipo_Dct
        Me.NumParc_Dct = NumParc_Dct
        Me.NumParcGer_Dct = NumParcGer_Dct
        Me.Num_Dct = Num_Dct
        Me.ValCustas_Dct = ValCustas_Dct
        Me.UsrCad_Dct = UsrCad_Dct
        Me.DataCad_Dct = DataCad_Dct
        Me.NumCtp_Dct = NumCtp_Dct
        Me.CobrarTxAdm_Dct = CobrarTxAdm_Dct
        Me.RepassarLocador_Dct = RepassarLocador_Dct
        Me.CobrarCPMF_Dct = CobrarCPMF_Dct
        Me.Obs_Dct = Obs_Dct
        Me.CapRepasse_dct = CapRepasse_dct

    End Sub

#End Region

#Region " Propriedades "

    Private _Empresa_Dct As Int16
    Private _Obra_Dct As String
    Private _NumVend_Dct As Int32
    Private _Tipo_Dct As String
    Private _NumParc_Dct As Int32
    Private _NumParcGer_Dct As Int32
    Private _Num_Dct As Int16
    Private _ValCustas_Dct As Double
    Private _UsrCad_Dct As String
    ''' <summary>
    ''' Kept as a plain Date, not a Nullable, so a missing registration date cannot be told apart
    ''' from Date's minimum value.
    ''' </summary>
    Private _DataCad_Dct As Date
    Private _NumCtp_Dct As Int32
    ''' <summary>
    ''' These three flags are Bytes rather than Booleans, so any value from 0 to 255 can be stored.
    ''' Nothing in this class limits them to 0 and 1.
    ''' </summary>
    Private _CobrarTxAdm_Dct As Byte
    Private _RepassarLocador_Dct As Byte
    Private _CobrarCPMF_Dct As Byte
    Private _Obs_Dct As String
    Private _CapRepasse_dct As String

#Region " Empresa_Dct "

    Public Overridable Property Empresa_Dct() As Int16
        Get
            Return _Empresa_Dct
        End Get
        Set(ByVal value As Int16)
            _Empresa_Dct = value
        End Set
    End Property

#End Region

#Region " Obra_Dct "

    Public Overridable Property Obra_Dct() As String
        Get
            Return _Obra_Dct
        End Get
        Set(ByVal value As String)
            _Obra_Dct = value
        End Set
    End Property

#End Region

#Region " NumVend_Dct "

    Public Overridable Property NumVend_Dct() As Int32
        Get
            Return _NumVend_Dct
        End Get
        Set(ByVal value As Int32)
            _NumVend_Dct = value
        End Set
    End Property

#End Region

#Region " Tipo_Dct "

    Public Overridable Property Tipo_Dct() As String
        Get
            Return _Tipo_Dct
        End Get
        Set(ByVal value As String)
            _Tipo_Dct = value
        End Set
    End Property

#End Region

#Region " NumParc_Dct "

    Public Overridable Property NumParc_Dct() As Int32
        Get
            Return _NumParc_Dct
        End Get
        Set(ByVal value As Int32)
            _NumParc_Dct = value
        End Set
    End Property

#End Region

#Region " NumParcGer_Dct "

    Public Overridable Property NumParcGer_Dct() As Int32
        Get
            Return _NumParcGer_Dct
        End Get
        Set(ByVal value As Int32)
            _NumParcGer_Dct = value
        End Set
    End Property

#End Region

#Region " Num_Dct "

    Public Overridable Property Num_Dct() As Int16
        Get
            Return _Num_Dct
        End Get
        Set(ByVal value As Int16)
            _Num_Dct = value
        End Set
    End Property

#End Region

#Region " ValCustas_Dct "

    Public Overridable Property ValCustas_Dct() As Double
        Get
            Return _ValCustas_Dct
        End Get
        Set(ByVal value As Double)
            _ValCustas_Dct = value
        End Set
    End Property

#End Region

#Region " UsrCad_Dct "

    Public Overridable Property UsrCad_Dct() As String
        Get
            Return _UsrCad_Dct
        End Get
        Set(ByVal value As String)
            _UsrCad_Dct = value
        End Set
    End Property

#End Region

#Region " DataCad_Dct "

    Public Overridable Property DataCad_Dct() As Date
        Get
            Return _DataCad_Dct
        End Get
        Set(ByVal value As Date)
            _DataCad_Dct = value
        End Set
    End Property

#End Region

#Region " NumCtp_Dct "

    Public Overridable Property NumCtp_Dct() As Int32
        Get
            Return _NumCtp_Dct
        End Get
        Set(ByVal value As Int32)
            _NumCtp_Dct = value
        End Set
    End Property

#End Region

#Region " CobrarTxAdm_Dct "

    Public Overridable Property CobrarTxAdm_Dct() As Byte
        Get
            Return _CobrarTxAdm_Dct
        End Get
        Set(ByVal value As Byte)
            _CobrarTxAdm_Dct = value
        End Set
    End Property

#End Region

#Region " RepassarLocador_Dct "

    Public Overridable Property RepassarLocador_Dct() As Byte
        Get
            Return _RepassarLocador_Dct
        End Get
        Set(ByVal value As Byte)
            _RepassarLocador_Dct = value
        End Set
    End Property

#End Region

#Region " CobrarCPMF_Dct "

    Public Overridable Property CobrarCPMF_Dct() As Byte
        Get
            Return _CobrarCPMF_Dct
        End Get
        Set(ByVal value As Byte)
            _CobrarCPMF_Dct = value
        End Set
    End Property

#End Region

#Region " Obs_Dct "

    Public Overridable Property Obs_Dct() As String
        Get
            Return _Obs_Dct
        End Get
        Set(ByVal value As String)
            _Obs_Dct = value
        End Set
    End Property

#End Region

#Region " CapRepasse_dct "

    Public Overridable Property CapRepasse_dct() As String
        Get
            Return _CapRepasse_dct
        End Get
        Set(ByVal value As String)
            _CapRepasse_dct = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Remains Nothing until ColumnNames builds it on the first request.
    ''' </summary>
    Private _columnNames As _DescontoCustas.DescontoCustasColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _DescontoCustas.DescontoCustasColumnNames
        ' After the first call the same helper instance is returned, so repeated calls on one
        ' object do not allocate again.
        If _columnNames Is Nothing Then _columnNames = New _DescontoCustas.DescontoCustasColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
