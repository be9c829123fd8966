' Holds one developer record of five properties, each a plain pass-through to a private field, and
' exposes the class to COM through a generated dual interface. No field is Nullable, so every
' getter is safe to read even after the empty constructor. ColumnNames lazily supplies a DAL
' helper with the column names.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DesenvolvedoresInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' Leaves NumDes_des at 0, the strings at Nothing and DataCad_des at Date's minimum value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Arguments go through the Overridable setters, so a subclass override sees them during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumDes_des As Int32 _
                   , ByVal Chave_des As String _
                   , ByVal DataCad_des As Date _
                   , ByVal Nome_des As String _
                   , ByVal NumVerAPI_des As String _
                  )
        Me.NumDes_des = NumDes_des
        Me.Chave_des = Chave_des
        Me.DataCad_des = DataCad_des
        Me.Nome_des = Nome_des
        Me.NumVerAPI_des = NumVerAPI_des

    End Sub

#End Region

#Region " Propriedades "

    Private _NumDes_des As Int32
    Private _Chave_des As String
    Private _DataCad_des As Date
    Private _Nome_des As String
    Private _NumVerAPI_des As String

#Region " NumDes_des "

    Public Overridable Property NumDes_des() As Int32
        Get
            Return _NumDes_des
        End Get
        Set(ByVal value As Int32)
            _NumDes_des = value
        End Set
    End Property

#End Region

#Region " Chave_des "

    Public Overridable Property Chave_des() As String
        Get
            Return _Chave_des
        End Get
        Set(ByVal value As String)
            _Chave_des = value
        End Set
    End Property

#End Region

#Region " DataCad_des "

    Public Overridable Property DataCad_des() As Date
        Get
            Return _DataCad_des
        End Get
        Set(ByVal value As Date)
            _DataCad_des = value
        End Set
    End Property

#End Region

#Region " Nome_des "

    Public Overridable Property Nome_des() As String
        Get
            Return _Nome_des
        End Get
        Set(ByVal value As String)
            _Nome_des = value
        End Set
    End Property

#End Region

#Region " NumVerAPI_des "

    Public Overridable Property NumVerAPI_des() As String
        Get
            Return _NumVerAPI_des
        End Get
        Set(ByVal value As String)
            _NumVerAPI_des = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Nothing until the first ColumnNames call creates it.
    ''' </summary>
    Private _columnNames As _Desenvolvedores.DesenvolvedoresColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _Desenvolvedores.DesenvolvedoresColumnNames
        ' The helper is created once and then handed back on every later call for this instance.
        If _columnNames Is Nothing Then _columnNames = New _Desenvolvedores.DesenvolvedoresColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
