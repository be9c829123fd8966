' Carries one PessoasDoc row as a COM-visible data object: a person code, a Byte type, identifying
' strings, optional dates and a Short, plus who last changed the row and when. Properties are
' direct reads and writes with no validation. DataEmissao_Doc, DataValidade_Doc and
' TipoEntClasse_Doc are stored nullable but exposed as non-nullable, so they throw on read until
' assigned, while the remaining fields return their type defaults. ColumnNames gives a lazily
' created DAL column-name helper that the same instance keeps reusing.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members through a generated dual COM interface, so reordering or
''' changing them alters that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PessoasDocInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Private fields; derived classes must use the Overridable properties.
    ''' </summary>
    Private _CodPes_Doc As Integer
    ''' <summary>
    ''' Plain Byte, so an unset Tipo_Doc reads as 0, the same as an assigned 0.
    ''' </summary>
    Private _Tipo_Doc As Byte
    Private _Registro_Doc As String
    Private _OrgaoEmissor_Doc As String
    Private _CodNacao_Doc As String
    Private _UF_Doc As String
    ''' <summary>
    ''' Nothing after the parameterless constructor until DataEmissao_Doc is assigned.
    ''' </summary>
    Private _DataEmissao_Doc As Date?
    ''' <summary>
    ''' Likewise Nothing until DataValidade_Doc is set; no ordering against DataEmissao_Doc is
    ''' enforced.
    ''' </summary>
    Private _DataValidade_Doc As Date?
    Private _Categoria_Doc As String
    Private _ZonaEleit_Doc As String
    Private _Secao_Doc As String
    ''' <summary>
    ''' Nullable Short; Nothing until TipoEntClasse_Doc is assigned.
    ''' </summary>
    Private _TipoEntClasse_Doc As Short?
    Private _SeqConselho_Doc As String
    ''' <summary>
    ''' Non-nullable, unlike the two document dates, so an unset DataAlt_Doc reads as
    ''' DateTime.MinValue instead of throwing.
    ''' </summary>
    Private _DataAlt_Doc As DateTime
    Private _UsrAlt_Doc As String

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves CodPes_Doc and Tipo_Doc at 0, the strings at Nothing, DataAlt_Doc at
    ''' DateTime.MinValue and the three nullable fields at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The DateTime parameters feed Date properties unchanged, because Date is VB's alias for
    ''' System.DateTime. Every value goes through its Overridable setter, so after this call all
    ''' three nullable fields hold values; passing DateTime.MinValue for DataValidade_Doc makes its
    ''' getter return MinValue rather than throw.
    ''' </summary>
    Public Sub New(ByVal CodPes_Doc As Integer, ByVal Tipo_Doc As Byte, ByVal Registro_Doc As String, ByVal OrgaoEmissor_Doc As String, ByVal CodNacao_Doc As String, ByVal UF_Doc As String, ByVal DataEmissao_Doc As DateTime, ByVal DataValidade_Doc As DateTime, ByVal Categoria_Doc As String, ByVal ZonaEleit_Doc As String, ByVal Secao_Doc As String, ByVal TipoEntClasse_Doc As Short, ByVal SeqConselho_Doc As String, ByVal DataAlt_Doc As DateTime, ByVal UsrAlt_Doc As String)
        Me.CodPes_Doc = CodPes_Doc
        Me.Tipo_Doc = Tipo_Doc
        Me.Registro_Doc = Registro_Doc
        Me.OrgaoEmissor_Doc = OrgaoEmissor_Doc
        Me.CodNacao_Doc = CodNacao_Doc
        Me.UF_Doc = UF_Doc
        Me.DataEmissao_Doc = DataEmissao_Doc
        Me.DataValidade_Doc = DataValidade_Doc
        Me.Categoria_Doc = Categoria_Doc
        Me.ZonaEleit_Doc = ZonaEleit_Doc
        Me.Secao_Doc = Secao_Doc
        Me.TipoEntClasse_Doc = TipoEntClasse_Doc
        Me.SeqConselho_Doc = SeqConselho_Doc
        Me.DataAlt_Doc = DataAlt_Doc
        Me.UsrAlt_Doc = UsrAlt_Doc
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property CodPes_Doc() As Integer
        Get
            Return _CodPes_Doc
        End Get
        Set(ByVal Value As Integer)
            _CodPes_Doc = Value
        End Set
    End Property

    Public Overridable Property Tipo_Doc() As Byte
        Get
            Return _Tipo_Doc
        End Get
        Set(ByVal Value As Byte)
            _Tipo_Doc = Value
        End Set
    End Property

    Public Overridable Property Registro_Doc() As String
        Get
            Return _Registro_Doc
        End Get
        Set(ByVal Value As String)
            _Registro_Doc = Value
        End Set
    End Property

    Public Overridable Property OrgaoEmissor_Doc() As String
        Get
            Return _OrgaoEmissor_Doc
        End Get
        Set(ByVal Value As String)
            _OrgaoEmissor_Doc = Value
        End Set
    End Property

    Public Overridable Property CodNacao_Doc() As String
        Get
            Return _CodNacao_Doc
        End Get
        Set(ByVal Value As String)
            _CodNacao_Doc = Value
        End Set
    End Property

    Public Overridable Property UF_Doc() As String
        Get
            Return _UF_Doc
        End Get
        Set(ByVal Value As String)
            _UF_Doc = Value
        End Set
    End Property

    Public Overridable Property DataEmissao_Doc() As Date
        Get
            ' Reads .Value, so on a new PessoasDocInfo() this throws InvalidOperationException;
            ' after DataEmissao_Doc = #1/2/2020# it returns that date.
            Return _DataEmissao_Doc.Value
        End Get
        Set(ByVal Value As Date)
            _DataEmissao_Doc = Value
        End Set
    End Property

    Public Overridable Property DataValidade_Doc() As Date
        Get
            Return _DataValidade_Doc.Value
        End Get
        Set(ByVal Value As Date)
            _DataValidade_Doc = Value
        End Set
    End Property

    Public Overridable Property Categoria_Doc() As String
        Get
            Return _Categoria_Doc
        End Get
        Set(ByVal Value As String)
            _Categoria_Doc = Value
        End Set
    End Property

    Public Overridable Property ZonaEleit_Doc() As String
        Get
            Return _ZonaEleit_Doc
        End Get
        Set(ByVal Value As String)
            _ZonaEleit_Doc = Value
        End Set
    End Property

    Public Overridable Property Secao_Doc() As String
        Get
            Return _Secao_Doc
        End Get
        Set(ByVal Value As String)
            _Secao_Doc = Value
        End Set
    End Property

    Public Overridable Property TipoEntClasse_Doc() As Short
        Get
            ' Same rule: throws until TipoEntClasse_Doc is assigned, then returns the stored
            ' Short, for example 3 after TipoEntClasse_Doc = 3.
            Return _TipoEntClasse_Doc.Value
        End Get
        Set(ByVal Value As Short)
            _TipoEntClasse_Doc = Value
        End Set
    End Property

    Public Overridable Property SeqConselho_Doc() As String
        Get
            Return _SeqConselho_Doc
        End Get
        Set(ByVal Value As String)
            _SeqConselho_Doc = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Doc() As DateTime
        Get
            Return _DataAlt_Doc
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_Doc = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Doc() As String
        Get
            Return _UsrAlt_Doc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Doc = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-instance cache for the column-name helper.
    ''' </summary>
    Private _columnNames As _PessoasDoc.PessoasDocColumnNames
    Public Function ColumnNames() As _PessoasDoc.PessoasDocColumnNames
        ' Created only on the first call; later calls return the same instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PessoasDoc.PessoasDocColumnNames()
        End If
        Return _columnNames
    End Function

End Class
