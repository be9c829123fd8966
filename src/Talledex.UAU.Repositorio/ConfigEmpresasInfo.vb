' Represents one configuration entry for a company as a Talledex.UAU.DAL.Info data object. It
' holds a company code, a Byte type, a type code, and a configuration name with its value, both
' kept as text. Private fields sit behind Overridable properties, and ColumnNames lazily builds
' one column-names object for each instance.
Imports Talledex.UAU.Repositorio.Delegates
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigEmpresasInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        Private _CodEmp_cfg As Int16
        Private _Tipo_cfg As Byte
        Private _CodTipo_cfg As Int16
        Private _Configuracao_cfg As String
        ''' <summary>
        ''' The value is kept as a String whatever it represents. Any numeric or date reading of it,
        ''' and any parsing failure, is left to the caller.
        ''' </summary>
        Private _Valor_cfg As String
#End Region

#Region "Construtores"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Arguments are positional. Configuracao_cfg and Valor_cfg are both String, so passing them in
    ''' the wrong order compiles without complaint.
    ''' </summary>
    Public Sub New(ByVal CodEmp_cfg As Int16,ByVal Tipo_cfg As Byte,ByVal CodTipo_cfg As Int16,ByVal Configuracao_cfg As String,ByVal Valor_cfg As String) 
       Me.CodEmp_cfg=CodEmp_cfg
       Me.Tipo_cfg=Tipo_cfg
       Me.CodTipo_cfg=CodTipo_cfg
       Me.Configuracao_cfg=Configuracao_cfg
       Me.Valor_cfg=Valor_cfg
    End Sub

#End Region

#Region "Propriedades"
    
    Public Overridable Property CodEmp_cfg() As Int16
        Get
            Return _CodEmp_cfg
        End Get
        Set(ByVal value As Int16)
		    _CodEmp_cfg = value
        End Set
    End Property

    
    Public Overridable Property Tipo_cfg() As Byte
        Get
            Return _Tipo_cfg
        End Get
        Set(ByVal value As Byte)
		    _Tipo_cfg = value
        End Set
    End Property

    
    Public Overridable Property CodTipo_cfg() As Int16
        Get
            Return _CodTipo_cfg
        End Get
        Set(ByVal value As Int16)
		    _CodTipo_cfg = value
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

#End Region


    ''' <summary>
    ''' The column-names object is cached in a Static local per instance and created only on the
    ''' first call.
    ''' </summary>
    Public Function ColumnNames() As _ConfigEmpresas.ConfigEmpresasColumnNames
        Static _ColumnNames As _ConfigEmpresas.ConfigEmpresasColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigEmpresas.ConfigEmpresasColumnNames
        End If
        Return _ColumnNames
    End Function

End Class   
