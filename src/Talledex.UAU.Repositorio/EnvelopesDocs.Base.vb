''' <summary>
''' Stores one record of six values, with each value kept in a Protected field behind an overridable
''' property and exposed to COM through a dual interface. Nothing here is Nullable, so every getter
''' returns something even after the empty constructor: Nothing for strings and zero for numbers.
''' ColumnNames lazily builds and caches a column-names object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EnvelopesDocsInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Subclasses can read or write these directly, which skips any logic an override adds to the
    ''' properties.
    ''' </summary>
    Protected _Num_envd As Int32
    Protected _NumEnv_envd As Int32
    Protected _Nome_envd As String
    Protected _Extensao_envd As String
    Protected _Ordem_envd As Byte
    Protected _ParametroExterno_envd As String

    ''' <summary>
    ''' Two Int32 values and two String values come first, so swapped arguments still compile. The
    ''' order must match the call site.
    ''' </summary>
    Public Sub New (ByVal Num_envd AS Int32, _
    ByVal NumEnv_envd AS Int32, _
    ByVal Nome_envd AS String, _
    ByVal Extensao_envd AS String, _
    ByVal Ordem_envd AS Byte, _
    ByVal ParametroExterno_envd AS String)
        Me.Num_envd = Num_envd
        Me.NumEnv_envd = NumEnv_envd
        Me.Nome_envd = Nome_envd
        Me.Extensao_envd = Extensao_envd
        Me.Ordem_envd = Ordem_envd
        Me.ParametroExterno_envd = ParametroExterno_envd
    End sub

    Public sub New ()
    End sub

    Public Overridable Property Num_envd As Int32
        Get
            Return _Num_envd
        End Get
        Set(ByVal value As Int32)
            _Num_envd = value
        End Set
    End Property

    Public Overridable Property NumEnv_envd As Int32
        Get
            Return _NumEnv_envd
        End Get
        Set(ByVal value As Int32)
            _NumEnv_envd = value
        End Set
    End Property

    Public Overridable Property Nome_envd As String
        Get
            Return _Nome_envd
        End Get
        Set(ByVal value As String)
            _Nome_envd = value
        End Set
    End Property

    Public Overridable Property Extensao_envd As String
        Get
            Return _Extensao_envd
        End Get
        Set(ByVal value As String)
            _Extensao_envd = value
        End Set
    End Property

    Public Overridable Property Ordem_envd As Byte
        Get
            Return _Ordem_envd
        End Get
        Set(ByVal value As Byte)
            _Ordem_envd = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until it is assigned, because a String field has no other default.
    ''' </summary>
    public Overridable Property ParametroExterno_envd As String
        Get
            Return _ParametroExterno_envd
        End Get
        Set(ByVal value As String)
            _ParametroExterno_envd = value
        End Set
    End Property


    Public Function ColumnNames as _EnvelopesDocs.EnvelopesDocsColumnNames
        ' The first call on an instance creates the object, and later calls return that same one.
        Static nomesColunas As _EnvelopesDocs.EnvelopesDocsColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EnvelopesDocs.EnvelopesDocsColumnNames
        End if

        return nomesColunas
    End Function

End Class
