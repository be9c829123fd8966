' Holds four values plus a DateTime as overridable properties with a dual class interface
' generated for COM. They can be filled through the empty constructor or all at once through the
' five-argument one. ColumnNames gives each instance a column-names object built lazily. Only
' DataCad_Up carries a read-before-assign rule.
#Region " Imports "
Imports System
#End Region


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrProgInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal User_up As String, ByVal Prog_up As String, ByVal Atrib_up As Byte, ByVal Quem_up As String, ByVal DataCad_Up As DateTime)
        Me.User_up = User_up
        Me.Prog_up = Prog_up
        Me.Atrib_up = Atrib_up
        Me.Quem_up = Quem_up
        Me.DataCad_Up = DataCad_Up
    End Sub
#End Region

#Region " Public Properties "
    Private _User_up As String
    Public Overridable Property User_up() As String
        Get
            Return _User_up
        End Get
        Set(ByVal Value As String)
            _User_up = Value
        End Set
    End Property

    Private _Prog_up As String
    Public Overridable Property Prog_up() As String
        Get
            Return _Prog_up
        End Get
        Set(ByVal Value As String)
            _Prog_up = Value
        End Set
    End Property

    Private _Atrib_up As Byte
    ''' <summary>
    ''' Atrib_up is a Byte, so it holds 0 to 255 and reads 0 until assigned.
    ''' </summary>
    Public Overridable Property Atrib_up() As Byte
        Get
            Return _Atrib_up
        End Get
        Set(ByVal Value As Byte)
            _Atrib_up = Value
        End Set
    End Property

    Private _Quem_up As String
    Public Overridable Property Quem_up() As String
        Get
            Return _Quem_up
        End Get
        Set(ByVal Value As String)
            _Quem_up = Value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable field sits behind a non-nullable DateTime property, and the getter unwraps it.
    ''' Reading DataCad_Up on an instance from the empty constructor, before any assignment, throws
    ''' InvalidOperationException. Once it has been set, even to Nothing (stored as 1/1/0001), the
    ''' read succeeds.
    ''' </summary>
    Private _DataCad_Up As Nullable(Of DateTime)
    Public Overridable Property DataCad_Up() As DateTime
        Get
            Return _DataCad_Up
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Up = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrProg.UsrProgColumnNames
        ' Lazily created, then reused for this instance.
        Static columnNamesInstance As _UsrProg.UsrProgColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrProg.UsrProgColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
