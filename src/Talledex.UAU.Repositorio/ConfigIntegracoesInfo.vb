''' <summary>
''' Holds one integration record: a number, a description, a key, a URL, a Byte type, and who
''' created and last changed the record and when. ColumnNames supplies a column-name object that is
''' cached per instance. No getter here throws: DataAlt_ci falls back to a default while its field
''' is Nothing, and all the other fields are plain types.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigIntegracoesInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Num_ci is Integer and reads 0 under New(), so an unnumbered record reads the same as number
    ''' 0.
    ''' </summary>
    Protected _Num_ci As Integer
    Protected _Descricao_ci As String
    ''' <summary>
    ''' Chave_ci and Url_ci are stored as given, with no check of format or length.
    ''' </summary>
    Protected _Chave_ci As String
    Protected _Url_ci As String
    ''' <summary>
    ''' A Byte from 0 to 255. The class gives no meaning to particular values.
    ''' </summary>
    Protected _Tipo_ci As Byte
    Protected _UsrCad_ci As String
    ''' <summary>
    ''' DataCad_ci is a plain Date, so under New() it reads Date.MinValue instead of failing.
    ''' DataAlt_ci is nullable, and its getter reads Date.MinValue until it is assigned.
    ''' </summary>
    Protected _DataCad_ci As Date
    Protected _UsrAlt_ci As String
    Protected _DataAlt_ci As Date?

    ''' <summary>
    ''' Leaves _DataAlt_ci Nothing and _DataCad_ci at Date.MinValue; the String fields start as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' DataAlt_ci arrives as a non-nullable Date, so this constructor always stores a value. For
    ''' example, passing Date.MinValue stores it, and the getter then cannot tell it apart from a
    ''' record built with New() and never changed.
    ''' </summary>
    Public Sub New(ByVal Num_ci As Integer, ByVal Descricao_ci As String, ByVal Chave_ci As String, ByVal Url_ci As String, ByVal Tipo_ci As Byte, ByVal UsrCad_ci As String, ByVal DataCad_ci As Date, ByVal UsrAlt_ci As String, ByVal DataAlt_ci As Date)
        Me.Num_ci = Num_ci
        Me.Descricao_ci = Descricao_ci
        Me.Chave_ci = Chave_ci
        Me.Url_ci = Url_ci
        Me.Tipo_ci = Tipo_ci
        Me.UsrCad_ci = UsrCad_ci
        Me.DataCad_ci = DataCad_ci
        Me.UsrAlt_ci = UsrAlt_ci
        Me.DataAlt_ci = DataAlt_ci
    End Sub

    Public Overridable Property Num_ci() As Integer
        Get
            Return _Num_ci
        End Get
        Set(ByVal value As Integer)
            _Num_ci = value
        End Set
    End Property

    Public Overridable Property Descricao_ci() As String
        Get
            Return _Descricao_ci
        End Get
        Set(ByVal value As String)
            _Descricao_ci = value
        End Set
    End Property

    Public Overridable Property Chave_ci() As String
        Get
            Return _Chave_ci
        End Get
        Set(ByVal value As String)
            _Chave_ci = value
        End Set
    End Property

    Public Overridable Property Url_ci() As String
        Get
            Return _Url_ci
        End Get
        Set(ByVal value As String)
            _Url_ci = value
        End Set
    End Property

    Public Overridable Property Tipo_ci() As Byte
        Get
            Return _Tipo_ci
        End Get
        Set(ByVal value As Byte)
            _Tipo_ci = value
        End Set
    End Property

    Public Overridable Property UsrCad_ci() As String
        Get
            Return _UsrCad_ci
        End Get
        Set(ByVal value As String)
            _UsrCad_ci = value
        End Set
    End Property

    ''' <summary>
    ''' Plain getter with no fallback, because the field cannot be Nothing.
    ''' </summary>
    Public Overridable Property DataCad_ci() As Date
        Get
            Return _DataCad_ci
        End Get
        Set(ByVal value As Date)
            _DataCad_ci = value
        End Set
    End Property

    Public Overridable Property UsrAlt_ci() As String
        Get
            Return _UsrAlt_ci
        End Get
        Set(ByVal value As String)
            _UsrAlt_ci = value
        End Set
    End Property

    Public Overridable Property DataAlt_ci() As Date
        Get
            ' Reads Date.MinValue while the field is Nothing, so callers can test for an empty
            ' value by comparing with Date.MinValue.
            Return _DataAlt_ci.GetValueOrDefault()
        End Get
        Set(ByVal value As Date)
            ' Once assigned, the field can no longer become Nothing through this property; only a
            ' subclass writing the Protected field directly can clear it.
            _DataAlt_ci = value
        End Set
    End Property

    Private _columnNames As _ConfigIntegracoes.ConfigIntegracoesColumnNames
    Public Function ColumnNames() As _ConfigIntegracoes.ConfigIntegracoesColumnNames
        ' Creates the column-name object on the first call, and each instance keeps its own.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigIntegracoes.ConfigIntegracoesColumnNames
        End If
        Return _columnNames
    End Function

End Class
