' Holds five values (three strings, one Integer and one Byte) in Private fields behind Overridable
' properties, and lazily provides a column-names object. Callers fill the properties with the full
' constructor, which goes through each setter, or set them individually after New(). Nothing is
' Nullable, so unset values read as Nothing, 0 or 0 instead of throwing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._NovidadesVersaoUsuario
Imports System.Runtime.InteropServices

''' <summary>
''' The AutoDual attribute gives COM clients a generated dual interface whose layout follows these
''' public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NovidadesVersaoUsuarioInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="NovidadesVersaoUsuarioInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="NovidadesVersaoUsuarioInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Modulo_nvu As String, ByVal Versao_nvu As String, ByVal NumTarefa_nvu As Integer, ByVal Usuario_nvu As String, ByVal Origem_nvu As Byte)
        ' Setters are used rather than fields, so derived overrides run while the object is being
        ' constructed.
        Me.Modulo_nvu = Modulo_nvu
        Me.Versao_nvu = Versao_nvu
        Me.NumTarefa_nvu = NumTarefa_nvu
        Me.Usuario_nvu = Usuario_nvu
        Me.Origem_nvu = Origem_nvu
    End Sub

    ''' <summary>
    ''' Fields are Private, so derived classes see the data only through the Overridable properties.
    ''' </summary>
    Private _Modulo_nvu As String

    ''' <summary>
    ''' Campo Modulo_nvu.
    ''' </summary>
    Public Overridable Property Modulo_nvu() As String
        Get
            Return _Modulo_nvu
        End Get
        Set(ByVal value As String)
            _Modulo_nvu = value
        End Set
    End Property


    Private _Versao_nvu As String

    ''' <summary>
    ''' Campo Versao_nvu.
    ''' </summary>
    Public Overridable Property Versao_nvu() As String
        Get
            Return _Versao_nvu
        End Get
        Set(ByVal value As String)
            _Versao_nvu = value
        End Set
    End Property


    Private _NumTarefa_nvu As Integer

    ''' <summary>
    ''' Campo NumTarefa_nvu.
    ''' </summary>
    Public Overridable Property NumTarefa_nvu() As Integer
        Get
            Return _NumTarefa_nvu
        End Get
        Set(ByVal value As Integer)
            _NumTarefa_nvu = value
        End Set
    End Property


    ''' <summary>
    ''' Usuario_nvu is kept as given, with no trimming or case change.
    ''' </summary>
    Private _Usuario_nvu As String

    ''' <summary>
    ''' Campo Usuario_nvu.
    ''' </summary>
    Public Overridable Property Usuario_nvu() As String
        Get
            Return _Usuario_nvu
        End Get
        Set(ByVal value As String)
            _Usuario_nvu = value
        End Set
    End Property


    ''' <summary>
    ''' Origem_nvu is a Byte, so only 0 to 255 fits; a wider value passed by a caller fails when it
    ''' is converted to Byte.
    ''' </summary>
    Private _Origem_nvu As Byte

    ''' <summary>
    ''' Campo Origem_nvu.
    ''' </summary>
    Public Overridable Property Origem_nvu() As Byte
        Get
            Return _Origem_nvu
        End Get
        Set(ByVal value As Byte)
            _Origem_nvu = value
        End Set
    End Property


    ''' <summary>
    ''' Cached column-names object; it stays Nothing until ColumnNames first needs it.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private cct As NovidadesVersaoUsuarioColumnNames

    Public Function ColumnNames() As NovidadesVersaoUsuarioColumnNames
        ' It is created once and reused, so all calls on this instance share one object.
        If cct Is Nothing Then
            cct = New NovidadesVersaoUsuarioColumnNames
        End If
        Return cct
    End Function
End Class
