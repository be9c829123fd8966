Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ControleNormasInfo : Inherits Info
    Private _Num_ContNorma As Integer
    Private _Codigo_ContNorma As String
    Private _Versao_ContNorma As String
    Private _Titulo_ContNorma As String
    Private _Descri_ContNorma As String
    Private _Origem_ContNorma As String
    ''' <summary>
    ''' _Status_ContNorma, _DtCad_ContNorma, _DtAlt_ContNorma and _Anexos_ContNorma are nullable.
    ''' Under the parameterless constructor they start as Nothing rather than 0 or
    ''' DateTime.MinValue, and their properties unwrap them with .Value.
    ''' </summary>
    Private _Status_ContNorma As Byte?
    Private _UsrCad_ContNorma As String
    Private _DtCad_ContNorma As DateTime?
    Private _UsrAlt_ContNorma As String
    Private _DtAlt_ContNorma As DateTime?
    Private _Anexos_ContNorma As Byte?

    ''' <summary>
    ''' Leaves every field at its default: the strings are Nothing, Num_ContNorma is 0 and the four
    ''' nullable fields are Nothing. Reading any of those four properties throws until it is set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a subclass override of any setter
    ''' runs during construction. Each nullable-backed parameter here is a plain value, so all
    ''' twelve properties can be read without throwing on an instance built this way.
    ''' </summary>
    Public Sub New(ByVal Num_ContNorma As Integer, ByVal Codigo_ContNorma As String, ByVal Versao_ContNorma As String, ByVal Titulo_ContNorma As String, ByVal Descri_ContNorma As String, ByVal Origem_ContNorma As String, ByVal Status_ContNorma As Byte, ByVal UsrCad_ContNorma As String, ByVal DtCad_ContNorma As DateTime, ByVal UsrAlt_ContNorma As String, ByVal DtAlt_ContNorma As DateTime, ByVal Anexos_ContNorma As Byte)
        Me.Num_ContNorma = Num_ContNorma
        Me.Codigo_ContNorma = Codigo_ContNorma
        Me.Versao_ContNorma = Versao_ContNorma
        Me.Titulo_ContNorma = Titulo_ContNorma
        Me.Descri_ContNorma = Descri_ContNorma
        Me.Origem_ContNorma = Origem_ContNorma
        Me.Status_ContNorma = Status_ContNorma
        Me.UsrCad_ContNorma = UsrCad_ContNorma
        Me.DtCad_ContNorma = DtCad_ContNorma
        Me.UsrAlt_ContNorma = UsrAlt_ContNorma
        Me.DtAlt_ContNorma = DtAlt_ContNorma
        Me.Anexos_ContNorma = Anexos_ContNorma
    End Sub

    Public Overridable Property Num_ContNorma As Integer
        Get
            Return _Num_ContNorma
        End Get
        Set(ByVal value As Integer)
            _Num_ContNorma = value
        End Set
    End Property

    Public Overridable Property Codigo_ContNorma As String
        Get
            Return _Codigo_ContNorma
        End Get
        Set(ByVal value As String)
            _Codigo_ContNorma = value
        End Set
    End Property

    Public Overridable Property Versao_ContNorma As String
        Get
            Return _Versao_ContNorma
        End Get
        Set(ByVal value As String)
            _Versao_ContNorma = value
        End Set
    End Property

    Public Overridable Property Titulo_ContNorma As String
        Get
            Return _Titulo_ContNorma
        End Get
        Set(ByVal value As String)
            _Titulo_ContNorma = value
        End Set
    End Property

    Public Overridable Property Descri_ContNorma As String
        Get
            Return _Descri_ContNorma
        End Get
        Set(ByVal value As String)
            _Descri_ContNorma = value
        End Set
    End Property

    Public Overridable Property Origem_ContNorma As String
        Get
            Return _Origem_ContNorma
        End Get
        Set(ByVal value As String)
            _Origem_ContNorma = value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps with .Value, so reading before any assignment throws
    ''' InvalidOperationException. Example: after New(), setting Status_ContNorma = 2 stores Byte? 2
    ''' and the getter returns 2; without that assignment the read throws. DtCad_ContNorma,
    ''' DtAlt_ContNorma and Anexos_ContNorma follow the same rule.
    ''' </summary>
    Public Overridable Property Status_ContNorma As Byte
        Get
            Return _Status_ContNorma.Value
        End Get
        Set(ByVal value As Byte)
            _Status_ContNorma = value
        End Set
    End Property

    Public Overridable Property UsrCad_ContNorma As String
        Get
            Return _UsrCad_ContNorma
        End Get
        Set(ByVal value As String)
            _UsrCad_ContNorma = value
        End Set
    End Property

    Public Overridable Property DtCad_ContNorma As DateTime
        Get
            Return _DtCad_ContNorma.Value
        End Get
        Set(ByVal value As DateTime)
            _DtCad_ContNorma = value
        End Set
    End Property

    Public Overridable Property UsrAlt_ContNorma As String
        Get
            Return _UsrAlt_ContNorma
        End Get
        Set(ByVal value As String)
            _UsrAlt_ContNorma = value
        End Set
    End Property

    Public Overridable Property DtAlt_ContNorma As DateTime
        Get
            Return _DtAlt_ContNorma.Value
        End Get
        Set(ByVal value As DateTime)
            _DtAlt_ContNorma = value
        End Set
    End Property

    Public Overridable Property Anexos_ContNorma As Byte
        Get
            Return _Anexos_ContNorma.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_ContNorma = value
        End Set
    End Property

    Private _columnNames As _ControleNormas.ControleNormasColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call. Each ControleNormasInfo keeps its own.
    ''' </summary>
    Public Function ColumnNames() As _ControleNormas.ControleNormasColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _ControleNormas.ControleNormasColumnNames
        End If
        Return _columnNames
    End Function

End Class
