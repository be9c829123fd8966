Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class SeriesValidasNFInfo

    Inherits Info

#Region "Atributos Privados"

    Private _Serie_sv As String
    ''' <summary>
    ''' Icms_sv and NumMnf_sv are nullable and start empty. Their getters throw
    ''' InvalidOperationException until they are assigned.
    ''' </summary>
    Private _Icms_sv As Double?
    Private _AtInat_sv As Byte
    Private _UsoPara_sv As Byte
    Private _NumMnf_sv As Int32?
    Private _SubSerie_sv As String
    ''' <summary>
    ''' Declared as DateTime where other records use Date. The two are the same type, and an unset
    ''' value reads as DateTime.MinValue.
    ''' </summary>
    Private _DataCad_sv As DateTime
    Private _UsrCad_sv As String

#End Region

    ''' <summary>
    ''' Leaves Icms_sv and NumMnf_sv empty, so they must be set before they are read.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' Both nullable-backed values arrive as plain types, so a record built here never throws on
    ''' read.
    ''' </summary>
    Public Sub New(ByVal Serie_sv As String, ByVal Icms_sv As Double, ByVal AtInat_sv As Byte, ByVal UsoPara_sv As Byte, ByVal NumMnf_sv As Int32, ByVal SubSerie_sv As String, ByVal DataCad_sv As DateTime, ByVal UsrCad_sv As String)


        Me.Serie_sv = Serie_sv
        Me.Icms_sv = Icms_sv
        Me.AtInat_sv = AtInat_sv
        Me.UsoPara_sv = UsoPara_sv
        Me.NumMnf_sv = NumMnf_sv
        Me.SubSerie_sv = SubSerie_sv
        Me.DataCad_sv = DataCad_sv
        Me.UsrCad_sv = UsrCad_sv

    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Número de Série.
    '''</summary>
    Public Overridable Property Serie_sv() As String
        Get
            Return Me._Serie_sv
        End Get
        Set(ByVal Value As String)
            Me._Serie_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Aliquota de Icms
    '''</summary>
    Public Overridable Property Icms_sv() As Double
        Get
            ' Throws InvalidOperationException when no ICMS rate was assigned. A zero rate has to
            ' be set explicitly.
            Return Me._Icms_sv.Value
        End Get
        Set(ByVal Value As Double)
            Me._Icms_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Estado legal da série.(0-Inativo / 1-Ativo).
    '''</summary>
    Public Overridable Property AtInat_sv() As Byte
        Get
            Return Me._AtInat_sv
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Uso da Série (Catálogo 138 - Uso da Série - Web Services).
    '''</summary>
    Public Overridable Property UsoPara_sv() As Byte
        Get
            Return Me._UsoPara_sv
        End Get
        Set(ByVal Value As Byte)
            Me._UsoPara_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Modelo de Nota Fiscal associado a Série.
    '''</summary>
    Public Overridable Property NumMnf_sv() As Int32
        Get
            ' Throws InvalidOperationException when no invoice model number was assigned.
            Return Me._NumMnf_sv.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumMnf_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Número de Subsérie usada com Série pelo Emissor. Deve existir no sistema para emissão de Notas.
    '''</summary>
    Public Overridable Property SubSerie_sv() As String
        Get
            Return Me._SubSerie_sv
        End Get
        Set(ByVal Value As String)
            Me._SubSerie_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Cadastro da Serie.
    '''</summary>
    Public Overridable Property DataCad_sv() As DateTime
        Get
            Return Me._DataCad_sv
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_sv = Value
        End Set
    End Property

    ''' <summary>
    ''' Usuário que efetuou o Cadastro da Serie.
    '''</summary>
    Public Overridable Property UsrCad_sv() As String
        Get
            Return Me._UsrCad_sv
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_sv = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private cog As _SeriesValidasNF.SeriesValidasNFColumnNames
    ''' <summary>
    ''' Built on the first call and reused by this record afterwards.
    ''' </summary>
    Public Function ColumnNames() As _SeriesValidasNF.SeriesValidasNFColumnNames
        If cog Is Nothing Then cog = New _SeriesValidasNF.SeriesValidasNFColumnNames
        Return cog
    End Function

End Class
