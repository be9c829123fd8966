''' <summary>
''' Stores one record of ten values (strings, a date, two Byte fields and an optional Short) on a
''' COM-visible Info subclass with an AutoDual interface. Nine properties are direct field wrappers.
''' Empresa_Com instead keeps a Nullable(Of Short) behind a plain Short property, so its getter
''' depends on a value having been set first. Data arrives through the ten-argument constructor or
''' the setters, and ColumnNames returns a column-names object cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComentarioInfo
    Inherits Talledex.UAU.DAL.Info

    Private _NumDoc_Com As String

    Private _User_Com As String

    ''' <summary>
    ''' A Date field holds its type's minimum value until it is assigned. An object built with the
    ''' parameterless constructor reports that value.
    ''' </summary>
    Private _DataHora_Com As Date

    ''' <summary>
    ''' The Byte type limits this value to the range 0 through 255.
    ''' </summary>
    Private _Tipo_Com As Byte

    Private _UsrLogin_Com As String

    Private _CodGrupo_Com As String

    ''' <summary>
    ''' Has no value (HasValue is False) until the setter or the full constructor assigns one.
    ''' </summary>
    Private _Empresa_Com As System.Nullable(Of Short)

    Private _Comentario_Com As String

    Private _Categoria_Com As String

    Private _Excluido_Com As Byte

    Private _ColumnNames As Talledex.UAU.Repositorio._Comentario.ComentarioColumnNames
    Sub New()

    End Sub
    ''' <summary>
    ''' Empresa_Com arrives as a plain Short, so this constructor always gives the nullable field a
    ''' value.
    ''' </summary>
    Sub New(ByVal NumDoc_Com As String, ByVal User_Com As String, ByVal DataHora_Com As Date, ByVal Tipo_Com As Byte, ByVal UsrLogin_Com As String, ByVal CodGrupo_Com As String, ByVal Empresa_Com As Short, ByVal Comentario_Com As String, ByVal Categoria_Com As String, ByVal Excluido_Com As Byte)
        Me.NumDoc_Com = NumDoc_Com
        Me.User_Com = User_Com
        Me.DataHora_Com = DataHora_Com
        Me.Tipo_Com = Tipo_Com
        Me.UsrLogin_Com = UsrLogin_Com
        Me.CodGrupo_Com = CodGrupo_Com
        Me.Empresa_Com = Empresa_Com
        Me.Comentario_Com = Comentario_Com
        Me.Categoria_Com = Categoria_Com
        Me.Excluido_Com = Excluido_Com
    End Sub

    Public Overridable Property NumDoc_Com As String
        Get
            Return Me._NumDoc_Com
        End Get
        Set(ByVal Value As String)
            Me._NumDoc_Com = Value
        End Set
    End Property

    Public Overridable Property User_Com As String
        Get
            Return Me._User_Com
        End Get
        Set(ByVal Value As String)
            Me._User_Com = Value
        End Set
    End Property

    Public Overridable Property DataHora_Com As Date
        Get
            Return Me._DataHora_Com
        End Get
        Set(ByVal Value As Date)
            Me._DataHora_Com = Value
        End Set
    End Property

    Public Overridable Property Tipo_Com As Byte
        Get
            Return Me._Tipo_Com
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_Com = Value
        End Set
    End Property

    Public Overridable Property UsrLogin_Com As String
        Get
            Return Me._UsrLogin_Com
        End Get
        Set(ByVal Value As String)
            Me._UsrLogin_Com = Value
        End Set
    End Property

    Public Overridable Property CodGrupo_Com As String
        Get
            Return Me._CodGrupo_Com
        End Get
        Set(ByVal Value As String)
            Me._CodGrupo_Com = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads Nullable.Value, which throws InvalidOperationException when nothing was
    ''' assigned, as happens after the parameterless constructor. The setter wraps every Short it
    ''' receives, so this property can never return the field to having no value.
    ''' </summary>
    Public Overridable Property Empresa_Com As Short
        Get
            Return Me._Empresa_Com.Value
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_Com = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property Comentario_Com As String
        Get
            Return Me._Comentario_Com
        End Get
        Set(ByVal Value As String)
            Me._Comentario_Com = Value
        End Set
    End Property

    Public Overridable Property Categoria_Com As String
        Get
            Return Me._Categoria_Com
        End Get
        Set(ByVal Value As String)
            Me._Categoria_Com = Value
        End Set
    End Property

    Public Overridable Property Excluido_Com As Byte
        Get
            Return Me._Excluido_Com
        End Get
        Set(ByVal Value As Byte)
            Me._Excluido_Com = Value
        End Set
    End Property

    Public Function ColumnNames() As Talledex.UAU.Repositorio._Comentario.ComentarioColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._Comentario.ComentarioColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
