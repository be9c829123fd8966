''' <summary>
''' Holds one general configuration entry as three strings (Item_cfg, Configuracao_cfg and
''' Valor_cfg), with ColumnNames supplying a column-name object that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGeraisInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Unlike the other Info classes here, these fields are Private, so a subclass must go through
    ''' the Overridable properties.
    ''' </summary>
    Private _Item_cfg As String
    Private _Configuracao_cfg As String
    Private _Valor_cfg As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a setter override in a subclass runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Item_cfg As String, ByVal Configuracao_cfg As String, ByVal Valor_cfg As String)
        Me.Item_cfg = Item_cfg
        Me.Configuracao_cfg = Configuracao_cfg
        Me.Valor_cfg = Valor_cfg
    End Sub

    Public Overridable Property Item_cfg() As String
        Get
            Return _Item_cfg
        End Get
        Set(ByVal value As String)
            _Item_cfg = value
        End Set
    End Property

    Public Overridable Property Configuracao_cfg() As String
        Get
            Return _Configuracao_cfg
        End Get
        Set(ByVal value As String)
            _Configuracao_cfg = value
        End Set
    End Property

    Public Overridable Property Valor_cfg() As String
        Get
            Return _Valor_cfg
        End Get
        Set(ByVal value As String)
            _Valor_cfg = value
        End Set
    End Property

    Private _columnNames As _ConfigGerais.ConfigGeraisColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ConfigGerais.ConfigGeraisColumnNames
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGerais.ConfigGeraisColumnNames
        End If
        Return _columnNames
    End Function

End Class
