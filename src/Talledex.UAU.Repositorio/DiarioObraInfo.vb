' Holds one site-diary record as typed properties over private fields, and exposes the class to
' COM through a generated dual interface. Data_dob, Anexos_dob and Status_dob are Nullable, so
' their getters throw until assigned. Obra_dob, Empresa_dob, UsrCad_dob and Num_dob fall back to
' type defaults. ColumnNames lazily supplies the DAL column-name helper.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DiarioObraInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' Reading Data_dob, Anexos_dob or Status_dob right after this constructor throws
    ''' InvalidOperationException. Num_dob and Empresa_dob read 0.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigning every argument through the setters leaves all three Nullable fields with a value,
    ''' so each getter can be read afterwards.
    ''' </summary>
    Public Sub New(ByVal Obra_dob As String _
                   , ByVal Empresa_dob As Int16 _
                   , ByVal Data_dob As Date _
                   , ByVal Anexos_dob As Byte _
                   , ByVal UsrCad_dob As String _
                   , ByVal Status_dob As Boolean _
                   , ByVal Num_dob As Int32 _
                  )
        Me.Obra_dob = Obra_dob
        Me.Empresa_dob = Empresa_dob
        Me.Data_dob = Data_dob
        Me.Anexos_dob = Anexos_dob
        Me.UsrCad_dob = UsrCad_dob
        Me.Status_dob = Status_dob
        Me.Num_dob = Num_dob

    End Sub

#End Region

#Region " Propriedades "

    Private _Obra_dob As String
    Private _Empresa_dob As Int16
    Private _Data_dob As Nullable(Of Date)
    Private _Anexos_dob As Nullable(Of Byte)
    Private _UsrCad_dob As String
    ''' <summary>
    ''' Even the Boolean is Nullable here, so an unset status is distinct from False and must be
    ''' assigned before Status_dob is read.
    ''' </summary>
    Private _Status_dob As Nullable(Of Boolean)
    Private _Num_dob As Int32

#Region " Obra_dob "

    Public Overridable Property Obra_dob() As String
        Get
            Return _Obra_dob
        End Get
        Set(ByVal value As String)
            _Obra_dob = value
        End Set
    End Property

#End Region

#Region " Empresa_dob "

    Public Overridable Property Empresa_dob() As Int16
        Get
            Return _Empresa_dob
        End Get
        Set(ByVal value As Int16)
            _Empresa_dob = value
        End Set
    End Property

#End Region

#Region " Data_dob "

    Public Overridable Property Data_dob() As Date
        Get
            Return _Data_dob.Value
        End Get
        Set(ByVal value As Date)
            _Data_dob = value
        End Set
    End Property

#End Region

#Region " Anexos_dob "

    Public Overridable Property Anexos_dob() As Byte
        Get
            Return _Anexos_dob.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_dob = value
        End Set
    End Property

#End Region

#Region " UsrCad_dob "

    Public Overridable Property UsrCad_dob() As String
        Get
            Return _UsrCad_dob
        End Get
        Set(ByVal value As String)
            _UsrCad_dob = value
        End Set
    End Property

#End Region

#Region " Status_dob "

    Public Overridable Property Status_dob() As Boolean
        Get
            ' For example, after Status_dob = False the getter returns False, but with nothing
            ' assigned it throws rather than returning False.
            Return _Status_dob.Value
        End Get
        Set(ByVal value As Boolean)
            _Status_dob = value
        End Set
    End Property

#End Region

#Region " Num_dob "

    Public Overridable Property Num_dob() As Int32
        Get
            Return _Num_dob
        End Get
        Set(ByVal value As Int32)
            _Num_dob = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs.
    ''' </summary>
    Private _columnNames As _DiarioObra.DiarioObraColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _DiarioObra.DiarioObraColumnNames
        ' Built only once per instance; later calls return the same helper.
        If _columnNames Is Nothing Then _columnNames = New _DiarioObra.DiarioObraColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
