' Carries six column values of one CFOP record behind overridable properties, for a data layer
' built on DALC.Info. Tipo_cfop and Dest_cfop are kept as Nullable(Of Short) but exposed as Short,
' so they hold no value until set, and a read before that fails. The six-argument constructor sets
' both. ColumnNames builds its column-name object on the first call and keeps it.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual builds a COM dual interface from the public members in declaration order, so changing
''' that order changes what early-bound COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CFOPInfo
    Inherits DALC.Info

#Region " Atributos "

    Private _CodFiscal_cfop As String
    Private _Natureza_cfop As String
    ''' <summary>
    ''' Both fields have no value after New(). The setters always store a value, so no property can
    ''' return them to Nothing.
    ''' </summary>
    Private _Tipo_cfop As Nullable(Of Short)
    Private _Dest_cfop As Nullable(Of Short)
    Private _AtInat_cfop As Byte
    Private _Grupo_cfop As Byte

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    Public Sub New(ByVal CodFiscal_cfop As String, _
                        ByVal Natureza_cfop As String, _
                        ByVal Tipo_cfop As Short, _
                        ByVal Dest_cfop As Short, _
                        ByVal AtInat_cfop As Byte, _
                        ByVal Grupo_cfop As Byte)

        Me.CodFiscal_cfop = CodFiscal_cfop
        Me.Natureza_cfop = Natureza_cfop
        Me.Tipo_cfop = Tipo_cfop
        Me.Dest_cfop = Dest_cfop
        Me.AtInat_cfop = AtInat_cfop
        Me.Grupo_cfop = Grupo_cfop
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property CodFiscal_cfop() As String
        Get
            Return Me._CodFiscal_cfop
        End Get
        Set(ByVal Value As String)
            Me._CodFiscal_cfop = Value
        End Set
    End Property

    Public Overridable Property Natureza_cfop() As String
        Get
            Return Me._Natureza_cfop
        End Get
        Set(ByVal Value As String)
            Me._Natureza_cfop = Value
        End Set
    End Property

    ''' <summary>
    ''' Converting the Nullable field to Short raises InvalidOperationException when it has no
    ''' value. Once it is set to, say, 5, the getter returns 5.
    ''' </summary>
    Public Overridable Property Tipo_cfop() As Short
        Get
            Return Me._Tipo_cfop
        End Get
        Set(ByVal Value As Short)
            Me._Tipo_cfop = Value
        End Set
    End Property

    Public Overridable Property Dest_cfop() As Short
        Get
            Return Me._Dest_cfop
        End Get
        Set(ByVal Value As Short)
            Me._Dest_cfop = Value
        End Set
    End Property

    Public Overridable Property AtInat_cfop() As Byte
        Get
            Return Me._AtInat_cfop
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_cfop = Value
        End Set
    End Property

    Public Overridable Property Grupo_cfop() As Byte
        Get
            Return Me._Grupo_cfop
        End Get
        Set(ByVal Value As Byte)
            Me._Grupo_cfop = Value
        End Set
    End Property

#End Region

    Private _cfopcolumnnames As _CFOP.CFOPColumnNames

    Public Function ColumnNames() As _CFOP.CFOPColumnNames
        ' The object is created lazily on the first call and then cached in this instance.
        If _cfopcolumnnames Is Nothing Then
            _cfopcolumnnames = New _CFOP.CFOPColumnNames
        End If
        Return _cfopcolumnnames
    End Function

End Class
