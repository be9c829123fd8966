Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CotacaoGeralInfo : Inherits Info
    Private _Num_CotG As Integer
    Private _Descricao_CotG As String
    Private _UsrCad_CotG As String
    ''' <summary>
    ''' This field is not nullable, so it reads DateTime.MinValue if never assigned.
    ''' </summary>
    Private _DataCad_CotG As DateTime
    ''' <summary>
    ''' CasaDecQtde_CotG and CasaDecPreco_CotG are Bytes, limited to 0 to 255, and they default to 0
    ''' on an empty instance.
    ''' </summary>
    Private _CasaDecQtde_CotG As Byte
    Private _CasaDecPreco_CotG As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes every argument through its property, so subclass overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_CotG As Integer, ByVal Descricao_CotG As String, ByVal UsrCad_CotG As String, ByVal DataCad_CotG As DateTime, ByVal CasaDecQtde_CotG As Byte, ByVal CasaDecPreco_CotG As Byte)
        Me.Num_CotG = Num_CotG
        Me.Descricao_CotG = Descricao_CotG
        Me.UsrCad_CotG = UsrCad_CotG
        Me.DataCad_CotG = DataCad_CotG
        Me.CasaDecQtde_CotG = CasaDecQtde_CotG
        Me.CasaDecPreco_CotG = CasaDecPreco_CotG
    End Sub

    Public Overridable Property Num_CotG As Integer
        Get
            Return _Num_CotG
        End Get
        Set(ByVal value As Integer)
            _Num_CotG = value
        End Set
    End Property

    Public Overridable Property Descricao_CotG As String
        Get
            Return _Descricao_CotG
        End Get
        Set(ByVal value As String)
            _Descricao_CotG = value
        End Set
    End Property

    Public Overridable Property UsrCad_CotG As String
        Get
            Return _UsrCad_CotG
        End Get
        Set(ByVal value As String)
            _UsrCad_CotG = value
        End Set
    End Property

    Public Overridable Property DataCad_CotG As DateTime
        Get
            Return _DataCad_CotG
        End Get
        Set(ByVal value As DateTime)
            _DataCad_CotG = value
        End Set
    End Property

    Public Overridable Property CasaDecQtde_CotG As Byte
        Get
            Return _CasaDecQtde_CotG
        End Get
        Set(ByVal value As Byte)
            _CasaDecQtde_CotG = value
        End Set
    End Property

    Public Overridable Property CasaDecPreco_CotG As Byte
        Get
            Return _CasaDecPreco_CotG
        End Get
        Set(ByVal value As Byte)
            _CasaDecPreco_CotG = value
        End Set
    End Property

    Private _columnNames As _CotacaoGeral.CotacaoGeralColumnNames

    ''' <summary>
    ''' Creates the column-names object once per instance, on the first call, and returns that same
    ''' object afterward.
    ''' </summary>
    Public Function ColumnNames() As _CotacaoGeral.CotacaoGeralColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _CotacaoGeral.CotacaoGeralColumnNames
        End If
        Return _columnNames
    End Function

End Class
