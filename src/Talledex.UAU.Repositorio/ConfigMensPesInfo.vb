' Carries one record of a Short, two Bytes, a Byte kept as nullable, and a string, as a
' COM-visible object derived from Info. Only Padrao_cmp can be in a "not set" state, and its
' getter requires that it was assigned first. Values flow in through the five-argument constructor
' or the setters and out unchanged through the getters.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigMensPesInfo
    Inherits Info

    Private _NumTexto_cmp As Short
    Private _FisJur_cmp As Byte
    Private _TipoCli_cmp As Byte
    ''' <summary>
    ''' The only nullable field here. It is empty on a default-constructed object until Padrao_cmp
    ''' is assigned.
    ''' </summary>
    Private _Padrao_cmp As Nullable(Of Byte)
    Private _TextoCont_cmp As String

    Sub New()
    End Sub

    Sub New( _
   ByVal NumTexto_cmp As Short, _
   ByVal FisJur_cmp As Byte, _
   ByVal TipoCli_cmp As Byte, _
   ByVal Padrao_cmp As Byte, _
   ByVal TextoCont_cmp As String)


        Me.NumTexto_cmp = NumTexto_cmp
        Me.FisJur_cmp = FisJur_cmp
        Me.TipoCli_cmp = TipoCli_cmp
        ' The Byte argument becomes a non-empty nullable through the setter. For example, passing
        ' 0 stores 0, which is different from leaving the field empty.
        Me.Padrao_cmp = Padrao_cmp
        Me.TextoCont_cmp = TextoCont_cmp

    End Sub

    Public Overridable Property NumTexto_cmp() As Short
        Get
            Return _NumTexto_cmp
        End Get
        Set(ByVal Value As Short)
            _NumTexto_cmp = Value
        End Set
    End Property
    Public Overridable Property FisJur_cmp() As Byte
        Get
            Return _FisJur_cmp
        End Get
        Set(ByVal Value As Byte)
            _FisJur_cmp = Value
        End Set
    End Property
    Public Overridable Property TipoCli_cmp() As Byte
        Get
            Return _TipoCli_cmp
        End Get
        Set(ByVal Value As Byte)
            _TipoCli_cmp = Value
        End Set
    End Property
    Public Overridable Property Padrao_cmp() As Byte
        Get
            ' Throws InvalidOperationException if the field was never assigned, for example after
            ' New() without a later Padrao_cmp assignment.
            Return _Padrao_cmp.Value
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

    Private _columnNames As _ConfigMensPes.ConfigMensPesColumnNames
    Function ColumnNames() As _ConfigMensPes.ConfigMensPesColumnNames
        ' Created lazily on the first call and then returned from the cache on each later call.
        If _columnNames Is Nothing Then _columnNames = New _ConfigMensPes.ConfigMensPesColumnNames
        Return _columnNames
    End Function

End Class
