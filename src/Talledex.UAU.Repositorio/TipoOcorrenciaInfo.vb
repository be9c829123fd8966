' Holds seven values of one record (a Byte number, a description, a DateTime, a user string, two
' Bytes and a Boolean) in a COM-visible object derived from Info, with a cached column-name object
' from the data layer. Three of these members use nullable backing fields, so they must be
' assigned before they are read.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoOcorrenciaInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns every value, including the three held in nullable fields, so an object built here
    ''' can read all properties without an exception.
    ''' </summary>
    Public Sub New(ByVal Num_Toc As Byte,ByVal Descricao_Toc As String,ByVal DataCad_Toc As DateTime,ByVal UsrCad_Toc As String,ByVal Anexos_Toc As Byte,ByVal Movimentacao_Toc As Byte,ByVal Fixo_Toc As Boolean)
        Me.Num_Toc = Num_Toc
        Me.Descricao_Toc = Descricao_Toc
        Me.DataCad_Toc = DataCad_Toc
        Me.UsrCad_Toc = UsrCad_Toc
        Me.Anexos_Toc = Anexos_Toc
        Me.Movimentacao_Toc = Movimentacao_Toc
        Me.Fixo_Toc = Fixo_Toc
    End Sub

    ''' <summary>
    ''' Stored as a Byte, so only 0 to 255 fit.
    ''' </summary>
    Private _Num_Toc As Byte
    Public Overridable Property Num_Toc() As Byte
        Get
            Return _Num_Toc
        End Get
        Set(ByVal Value As Byte)
            _Num_Toc = Value
        End Set
    End Property

    Private _Descricao_Toc As String
    Public Overridable Property Descricao_Toc() As String
        Get
            Return _Descricao_Toc
        End Get
        Set(ByVal Value As String)
            _Descricao_Toc = Value
        End Set
    End Property

    Private _DataCad_Toc As DateTime
    Public Overridable Property DataCad_Toc() As DateTime
        Get
            Return _DataCad_Toc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Toc = Value
        End Set
    End Property

    Private _UsrCad_Toc As String
    Public Overridable Property UsrCad_Toc() As String
        Get
            Return _UsrCad_Toc
        End Get
        Set(ByVal Value As String)
            _UsrCad_Toc = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is nullable but the property is plain Byte, and the getter reads .Value. After the
    ''' parameterless constructor, reading it before setting it throws InvalidOperationException;
    ''' the same holds for Movimentacao_Toc and Fixo_Toc below.
    ''' </summary>
    Private _Anexos_Toc As Nullable(Of Byte)
    Public Overridable Property Anexos_Toc() As Byte
        Get
            Return _Anexos_Toc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Toc = Value
        End Set
    End Property

    Private _Movimentacao_Toc As Nullable(Of Byte)
    Public Overridable Property Movimentacao_Toc() As Byte
        Get
            Return _Movimentacao_Toc.Value
        End Get
        Set(ByVal Value As Byte)
            _Movimentacao_Toc = Value
        End Set
    End Property

    ''' <summary>
    ''' With a Boolean property over a Nullable(Of Boolean), an unset value does not read as False;
    ''' the getter throws instead, unlike the plain Boolean fields in the other classes.
    ''' </summary>
    Private _Fixo_Toc As Nullable(Of Boolean)
    Public Overridable Property Fixo_Toc() As Boolean
        Get
            Return _Fixo_Toc.Value
        End Get
        Set(ByVal Value As Boolean)
            _Fixo_Toc = Value
        End Set
    End Property

    Private _ColumnNames As _TipoOcorrencia.TipoOcorrenciaColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and caches it in _ColumnNames for later
    ''' calls.
    ''' </summary>
    Public Function ColumnNames() As _TipoOcorrencia.TipoOcorrenciaColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoOcorrencia.TipoOcorrenciaColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
