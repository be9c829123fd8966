' Carries one record of seven values (a Short, two Integers, three Bytes and a string) as a
' COM-visible object derived from Info. None of its fields is nullable, so every getter returns a
' value even on a default-constructed object. Unassigned numbers read as 0 and the unassigned
' string reads as Nothing. Data enters through the seven-argument constructor or the setters and
' is returned as given.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigMensProdInfo
    Inherits Info

    ''' <summary>
    ''' A Short holds -32768 to 32767. A wider value supplied by a caller has to be narrowed before
    ''' it reaches this field.
    ''' </summary>
    Private _Empresa_cmp As Short
    Private _NumTexto_cmp As Integer
    Private _NumProd_cmp As Integer
    Private _Personal_cmp As Byte
    ''' <summary>
    ''' Unlike Padrao_cmp in ConfigMensPesInfo, this field is a plain Byte. An unassigned value
    ''' reads as 0 instead of throwing.
    ''' </summary>
    Private _Padrao_cmp As Byte
    Private _TextoCont_cmp As String
    Private _TipoDoc_cmp As Byte

    Sub New()
    End Sub

    Sub New( _
   ByVal Empresa_cmp As Short, _
   ByVal NumTexto_cmp As Integer, _
   ByVal NumProd_cmp As Integer, _
   ByVal Personal_cmp As Byte, _
   ByVal Padrao_cmp As Byte, _
   ByVal TextoCont_cmp As String, _
   ByVal TipoDoc_cmp As Byte)


        ' The constructor assigns through the Overridable properties, so overriding setters in a
        ' subclass take part in construction.
        Me.Empresa_cmp = Empresa_cmp
        Me.NumTexto_cmp = NumTexto_cmp
        Me.NumProd_cmp = NumProd_cmp
        Me.Personal_cmp = Personal_cmp
        Me.Padrao_cmp = Padrao_cmp
        Me.TextoCont_cmp = TextoCont_cmp
        Me.TipoDoc_cmp = TipoDoc_cmp

    End Sub

    Public Overridable Property Empresa_cmp() As Short
        Get
            Return _Empresa_cmp
        End Get
        Set(ByVal Value As Short)
            _Empresa_cmp = Value
        End Set
    End Property
    Public Overridable Property NumTexto_cmp() As Integer
        Get
            Return _NumTexto_cmp
        End Get
        Set(ByVal Value As Integer)
            _NumTexto_cmp = Value
        End Set
    End Property
    Public Overridable Property NumProd_cmp() As Integer
        Get
            Return _NumProd_cmp
        End Get
        Set(ByVal Value As Integer)
            _NumProd_cmp = Value
        End Set
    End Property
    Public Overridable Property Personal_cmp() As Byte
        Get
            Return _Personal_cmp
        End Get
        Set(ByVal Value As Byte)
            _Personal_cmp = Value
        End Set
    End Property
    Public Overridable Property Padrao_cmp() As Byte
        Get
            Return _Padrao_cmp
        End Get
        Set(ByVal Value As Byte)
            _Padrao_cmp = Value
        End Set
    End Property
    Public Overridable Property TextoCont_cmp() As String
        Get
            Return _TextoCont_cmp
        End Get
        Set(ByVal Value As String)
            _TextoCont_cmp = Value
        End Set
    End Property
    Public Overridable Property TipoDoc_cmp() As Byte
        Get
            Return _TipoDoc_cmp
        End Get
        Set(ByVal Value As Byte)
            _TipoDoc_cmp = Value
        End Set
    End Property

    Private _columnNames As _ConfigMensProd.ConfigMensProdColumnNames
    Function ColumnNames() As _ConfigMensProd.ConfigMensProdColumnNames
        ' The object is built on the first request and the same instance is handed back
        ' afterwards.
        If _columnNames Is Nothing Then _columnNames = New _ConfigMensProd.ConfigMensProdColumnNames
        Return _columnNames
    End Function

End Class
