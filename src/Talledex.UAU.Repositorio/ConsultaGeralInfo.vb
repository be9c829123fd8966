' Holds the nine values of one record, among them a String named ClausulaSql_cgr, a description,
' the registering user, a DateTime and a folder code. It inherits from Talledex.UAU.DAL.Info and
' is exposed to COM through an AutoDual class interface. Values arrive through the nine-argument
' constructor or by setting properties after the empty constructor.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConsultaGeralInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Integer that reads as 0 until it is assigned.
    ''' </summary>
    Private _Num_cgr As Integer

    Private _ClausulaSql_cgr As String

    Private _Descr_cgr As String

    Private _IntExt_cgr As Byte

    Private _UsrCad_cgr As String

    ''' <summary>
    ''' Being a DateTime structure, it reads as DateTime.MinValue (January 1 of year 1, midnight)
    ''' after the empty constructor, never as Nothing.
    ''' </summary>
    Private _DataCad_cgr As DateTime

    Private _CodPastaGer_cgr As String

    Private _IntExtPastaGer_cgr As Byte

    Private _AtInat_cgr As Byte

    Private _columnNames As _ConsultaGeral.ConsultaGeralColumnNames

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns all nine values through the Overridable properties, so any derived setter override
    ''' runs before the derived constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_cgr As Integer, ByVal ClausulaSql_cgr As String, ByVal Descr_cgr As String, ByVal IntExt_cgr As Byte, ByVal UsrCad_cgr As String, ByVal DataCad_cgr As DateTime, ByVal CodPastaGer_cgr As String, ByVal IntExtPastaGer_cgr As Byte, ByVal AtInat_cgr As Byte)
        Me.Num_cgr = Num_cgr
        Me.ClausulaSql_cgr = ClausulaSql_cgr
        Me.Descr_cgr = Descr_cgr
        Me.IntExt_cgr = IntExt_cgr
        Me.UsrCad_cgr = UsrCad_cgr
        Me.DataCad_cgr = DataCad_cgr
        Me.CodPastaGer_cgr = CodPastaGer_cgr
        Me.IntExtPastaGer_cgr = IntExtPastaGer_cgr
        Me.AtInat_cgr = AtInat_cgr
    End Sub

    Public Overridable Property Num_cgr() As Integer
        Get
            Return _Num_cgr
        End Get
        Set(ByVal value As Integer)
            _Num_cgr = value
        End Set
    End Property

    Public Overridable Property ClausulaSql_cgr() As String
        Get
            Return _ClausulaSql_cgr
        End Get
        Set(ByVal value As String)
            _ClausulaSql_cgr = value
        End Set
    End Property

    Public Overridable Property Descr_cgr() As String
        Get
            Return _Descr_cgr
        End Get
        Set(ByVal value As String)
            _Descr_cgr = value
        End Set
    End Property

    Public Overridable Property IntExt_cgr() As Byte
        Get
            Return _IntExt_cgr
        End Get
        Set(ByVal value As Byte)
            _IntExt_cgr = value
        End Set
    End Property

    Public Overridable Property UsrCad_cgr() As String
        Get
            Return _UsrCad_cgr
        End Get
        Set(ByVal value As String)
            _UsrCad_cgr = value
        End Set
    End Property

    Public Overridable Property DataCad_cgr() As DateTime
        Get
            Return _DataCad_cgr
        End Get
        Set(ByVal value As DateTime)
            _DataCad_cgr = value
        End Set
    End Property

    Public Overridable Property CodPastaGer_cgr() As String
        Get
            Return _CodPastaGer_cgr
        End Get
        Set(ByVal value As String)
            _CodPastaGer_cgr = value
        End Set
    End Property

    Public Overridable Property IntExtPastaGer_cgr() As Byte
        Get
            Return _IntExtPastaGer_cgr
        End Get
        Set(ByVal value As Byte)
            _IntExtPastaGer_cgr = value
        End Set
    End Property

    Public Overridable Property AtInat_cgr() As Byte
        Get
            Return _AtInat_cgr
        End Get
        Set(ByVal value As Byte)
            _AtInat_cgr = value
        End Set
    End Property

    Public Function ColumnNames() As _ConsultaGeral.ConsultaGeralColumnNames
        ' Built on the first call and cached, so repeated calls on the same object share one
        ' instance.
        If _columnNames Is Nothing Then
            _columnNames = New _ConsultaGeral.ConsultaGeralColumnNames
        End If
        Return _columnNames
    End Function

End Class
