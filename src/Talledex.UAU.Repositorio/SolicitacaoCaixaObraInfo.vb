' Keeps one _SolCx record as Info-derived properties over Private fields, exposed to COM by a
' generated dual interface and filled either by the twelve-argument constructor or property by
' property. Two fields, _Anexos_SolCx and _Reembolso_SolCx, are nullable behind plain Byte and
' Boolean properties. ColumnNames builds one column-names object per instance on first request.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitacaoCaixaObraInfo

    Inherits Info

#Region "Variaveis Locais"

    Private _Num_SolCx As Int32 

    Private _Empresa_SolCx As Int16 

    Private _Obra_SolCx As String 

    Private _CodPes_SolCx As Int32 

    Private _CodIns_SolCx As String 

    Private _Valor_SolCx As Double 

    Private _DtVencimento_SolCx As DateTime 

    Private _Observacao_SolCx As String 

    ''' <summary>
    ''' Byte? is shorthand for Nullable(Of Byte). It is Nothing until Anexos_SolCx is set, and
    ''' reading the property before then throws InvalidOperationException.
    ''' </summary>
    Private _Anexos_SolCx As Byte?

    Private _DtAlteracao_SolCx As DateTime 

    Private _UsuarioAlteracao_SolCx As String 

    ''' <summary>
    ''' Nullable like _Anexos_SolCx, so Reembolso_SolCx does not report False for an unset value:
    ''' reading it before any assignment throws instead.
    ''' </summary>
    Private _Reembolso_SolCx As Boolean?


#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves both nullable fields Nothing, Valor_SolCx at 0 and both DateTime fields at
    ''' DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Anexos_SolCx and Reembolso_SolCx arrive as plain Byte and Boolean, so every record built
    ''' here has both nullable fields set. For example, passing 0 and False yields fields holding 0
    ''' and False rather than Nothing.
    ''' </summary>
    Public Sub New( _ 
    ByVal Num_SolCx As Int32 , _ 
    ByVal Empresa_SolCx As Int16 , _ 
    ByVal Obra_SolCx As String , _ 
    ByVal CodPes_SolCx As Int32 , _ 
    ByVal CodIns_SolCx As String , _ 
    ByVal Valor_SolCx As Double , _ 
    ByVal DtVencimento_SolCx As DateTime , _ 
    ByVal Observacao_SolCx As String , _ 
    ByVal Anexos_SolCx As Byte , _ 
    ByVal DtAlteracao_SolCx As DateTime , _ 
    ByVal UsuarioAlteracao_SolCx As String , _ 
    ByVal Reembolso_SolCx As Boolean)

    ' Me. picks the property, not the same-named parameter, and routes each value through its
    ' Overridable setter.
    Me.Num_SolCx = Num_SolCx
    Me.Empresa_SolCx = Empresa_SolCx
    Me.Obra_SolCx = Obra_SolCx
    Me.CodPes_SolCx = CodPes_SolCx
    Me.CodIns_SolCx = CodIns_SolCx
    Me.Valor_SolCx = Valor_SolCx
    Me.DtVencimento_SolCx = DtVencimento_SolCx
    Me.Observacao_SolCx = Observacao_SolCx
    Me.Anexos_SolCx = Anexos_SolCx
    Me.DtAlteracao_SolCx = DtAlteracao_SolCx
    Me.UsuarioAlteracao_SolCx = UsuarioAlteracao_SolCx
    Me.Reembolso_SolCx = Reembolso_SolCx

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Num_SolCx() As Int32  
        Get
            Return _Num_SolCx
        End Get
        Set(ByVal Value As Int32 )
            _Num_SolCx = Value
        End Set
    End Property

    Public Overridable Property Empresa_SolCx() As Int16  
        Get
            Return _Empresa_SolCx
        End Get
        Set(ByVal Value As Int16 )
            _Empresa_SolCx = Value
        End Set
    End Property

    Public Overridable Property Obra_SolCx() As String  
        Get
            Return _Obra_SolCx
        End Get
        Set(ByVal Value As String )
            _Obra_SolCx = Value
        End Set
    End Property

    Public Overridable Property CodPes_SolCx() As Int32  
        Get
            Return _CodPes_SolCx
        End Get
        Set(ByVal Value As Int32 )
            _CodPes_SolCx = Value
        End Set
    End Property

    Public Overridable Property CodIns_SolCx() As String  
        Get
            Return _CodIns_SolCx
        End Get
        Set(ByVal Value As String )
            _CodIns_SolCx = Value
        End Set
    End Property

    Public Overridable Property Valor_SolCx() As Double  
        Get
            Return _Valor_SolCx
        End Get
        Set(ByVal Value As Double )
            _Valor_SolCx = Value
        End Set
    End Property

    Public Overridable Property DtVencimento_SolCx() As DateTime  
        Get
            Return _DtVencimento_SolCx
        End Get
        Set(ByVal Value As DateTime )
            _DtVencimento_SolCx = Value
        End Set
    End Property

    Public Overridable Property Observacao_SolCx() As String  
        Get
            Return _Observacao_SolCx
        End Get
        Set(ByVal Value As String )
            _Observacao_SolCx = Value
        End Set
    End Property

    ''' <summary>
    ''' Get narrows Byte? to Byte and throws while the field is Nothing; Set always stores a value.
    ''' </summary>
    Public Overridable Property Anexos_SolCx() As Byte 
        Get
            Return _Anexos_SolCx
        End Get
        Set(ByVal Value As Byte)
            _Anexos_SolCx = Value
        End Set
    End Property

    Public Overridable Property DtAlteracao_SolCx() As DateTime  
        Get
            Return _DtAlteracao_SolCx
        End Get
        Set(ByVal Value As DateTime )
            _DtAlteracao_SolCx = Value
        End Set
    End Property

    Public Overridable Property UsuarioAlteracao_SolCx() As String  
        Get
            Return _UsuarioAlteracao_SolCx
        End Get
        Set(ByVal Value As String )
            _UsuarioAlteracao_SolCx = Value
        End Set
    End Property

    ''' <summary>
    ''' Same conversion as Anexos_SolCx, for Boolean.
    ''' </summary>
    Public Overridable Property Reembolso_SolCx() As Boolean 
        Get
            Return _Reembolso_SolCx
        End Get
        Set(ByVal Value As Boolean)
            _Reembolso_SolCx = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Created by the first ColumnNames call and reused for the life of the record.
    ''' </summary>
    Private _columnNames As _SolicitacaoCaixaObra.SolicitacaoCaixaObraColumnNames
    Public Function ColumnNames() As _SolicitacaoCaixaObra.SolicitacaoCaixaObraColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SolicitacaoCaixaObra.SolicitacaoCaixaObraColumnNames
        Return _columnNames
    End Function

#End Region

End Class
