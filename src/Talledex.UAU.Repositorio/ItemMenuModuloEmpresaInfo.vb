' Holds a module number and two menu names, a parent menu name and a menu name, for one
' ItemMenuModuloEmpresa record, and inherits Info. The three values go through Overridable
' properties. ColumnNames gives a column-name object created on first use and kept per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ItemMenuModuloEmpresa

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemMenuModuloEmpresaInfo
    Inherits Info

    ''' <summary>
    ''' Private fields, so even derived classes must go through the Overridable properties to change
    ''' them.
    ''' </summary>
    Private _NumMod_ItemMnuModEmp As Byte
    Private _NomeMenuPai_ItemMnuModEmp As String
    Private _NomeMenu_ItemMnuModEmp As String

    ''' <summary>
    ''' The explicit MyBase.New() runs Info's parameterless constructor, the same one VB would call
    ''' implicitly.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets the fields through the properties, so a derived class's overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(NumMod_ItemMnuModEmp As Byte, NomeMenuPai_ItemMnuModEmp As String, NomeMenu_ItemMnuModEmp As String)
        MyBase.New()
        Me.NumMod_ItemMnuModEmp = NumMod_ItemMnuModEmp
        Me.NomeMenuPai_ItemMnuModEmp = NomeMenuPai_ItemMnuModEmp
        Me.NomeMenu_ItemMnuModEmp = NomeMenu_ItemMnuModEmp
    End Sub

    Public Overridable Property NumMod_ItemMnuModEmp() As Byte
        Get
            Return _NumMod_ItemMnuModEmp
        End Get
        Set(value As Byte)
            _NumMod_ItemMnuModEmp = value
        End Set
    End Property

    Public Overridable Property NomeMenuPai_ItemMnuModEmp() As String
        Get
            Return _NomeMenuPai_ItemMnuModEmp
        End Get
        Set(value As String)
            _NomeMenuPai_ItemMnuModEmp = value
        End Set
    End Property

    Public Overridable Property NomeMenu_ItemMnuModEmp() As String
        Get
            Return _NomeMenu_ItemMnuModEmp
        End Get
        Set(value As String)
            _NomeMenu_ItemMnuModEmp = value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates ItemMenuModuloEmpresaColumnNames, and the same object comes back on
    ''' every later call on this instance.
    ''' </summary>
    Function ColumnNames() As ItemMenuModuloEmpresaColumnNames
        Static _Colunas As ItemMenuModuloEmpresaColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New ItemMenuModuloEmpresaColumnNames
        End If
        Return _Colunas
    End Function
End Class
