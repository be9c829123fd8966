Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela msdb_Webhook
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class WebhookInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' Fields are Protected, so a derived class can write them directly and bypass any override of
    ''' the matching property.
    ''' </summary>
    Protected _Codigo_whook As Int32
    Protected _Nome_whook As String
    Protected _Url_whook As String
    Protected _Hmacsecret_whook As String
    Protected _DataCriacao_whook As DateTime
    Protected _UsuarioCriacao_whook As String
    ''' <summary>
    ''' The only nullable field in this class. It has no value after the parameterless constructor
    ''' and stays empty until DataAlteracao_whook is assigned.
    ''' </summary>
    Protected _DataAlteracao_whook As Nullable(Of DateTime)
    Protected _UsuarioAlteracao_whook As String
    Protected _CodigoEvento_whook As Int32



#Region "Construtores"

    ''' <summary>
    ''' Leaves every field at its type default: zero for the integers, DateTime.MinValue for
    ''' DataCriacao_whook, Nothing for the strings, and no value at all for _DataAlteracao_whook.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties, so an override in a derived class runs here,
    ''' before that class's own constructor body. DataAlteracao_whook arrives as a plain DateTime,
    ''' so an instance built this way always has a value for it.
    ''' </summary>
    Public Sub New(ByVal Codigo_whook As Int32, ByVal Nome_whook As String, ByVal Url_whook As String, ByVal Hmacsecret_whook As String, ByVal DataCriacao_whook As DateTime, ByVal UsuarioCriacao_whook As String, ByVal DataAlteracao_whook As DateTime, ByVal UsuarioAlteracao_whook As String, ByVal CodigoEvento_whook As Int32)
        Me.Codigo_whook = Codigo_whook
        Me.Nome_whook = Nome_whook
        Me.Url_whook = Url_whook
        Me.Hmacsecret_whook = Hmacsecret_whook
        Me.DataCriacao_whook = DataCriacao_whook
        Me.UsuarioCriacao_whook = UsuarioCriacao_whook
        Me.DataAlteracao_whook = DataAlteracao_whook
        Me.UsuarioAlteracao_whook = UsuarioAlteracao_whook
        Me.CodigoEvento_whook = CodigoEvento_whook
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela _Webhook do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Codigo_whook
    ''' </summary>
    Public Overridable Property Codigo_whook() As Int32
        Get
            Return Me._Codigo_whook
        End Get
        Set(ByVal value As Int32)
            Me._Codigo_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Nome_whook
    ''' </summary>
    Public Overridable Property Nome_whook() As String
        Get
            Return Me._Nome_whook
        End Get
        Set(ByVal value As String)
            Me._Nome_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Url_whook
    ''' </summary>
    Public Overridable Property Url_whook() As String
        Get
            Return Me._Url_whook
        End Get
        Set(ByVal value As String)
            Me._Url_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Hmacsecret_whook
    ''' </summary>
    Public Overridable Property Hmacsecret_whook() As String
        Get
            Return Me._Hmacsecret_whook
        End Get
        Set(ByVal value As String)
            Me._Hmacsecret_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataCriacao_whook
    ''' </summary>
    Public Overridable Property DataCriacao_whook() As DateTime
        Get
            Return Me._DataCriacao_whook
        End Get
        Set(ByVal value As DateTime)
            Me._DataCriacao_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica UsuarioCriacao_whook
    ''' </summary>
    Public Overridable Property UsuarioCriacao_whook() As String
        Get
            Return Me._UsuarioCriacao_whook
        End Get
        Set(ByVal value As String)
            Me._UsuarioCriacao_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataAlteracao_whook
    ''' </summary>
    Public Overridable Property DataAlteracao_whook() As DateTime
        Get
            ' Throws InvalidOperationException when the field holds no value, as after the
            ' parameterless constructor. The setter always stores a value, so the empty state
            ' cannot be restored through this property.
            Return Me._DataAlteracao_whook.Value
        End Get
        Set(ByVal value As DateTime)
            Me._DataAlteracao_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica UsuarioAlteracao_whook
    ''' </summary>
    Public Overridable Property UsuarioAlteracao_whook() As String
        Get
            Return Me._UsuarioAlteracao_whook
        End Get
        Set(ByVal value As String)
            Me._UsuarioAlteracao_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodigoEvento_whook
    ''' </summary>
    Public Overridable Property CodigoEvento_whook() As Int32
        Get
            Return Me._CodigoEvento_whook
        End Get
        Set(ByVal value As Int32)
            Me._CodigoEvento_whook = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela _Webhook do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _Webhook.WebhookColumnNames
        ' Created on the first call; every later call on the same instance returns that same
        ' object.
        If m_columNames Is Nothing Then
            m_columNames = New _Webhook.WebhookColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _Webhook.WebhookColumnNames

#End Region
End Class
