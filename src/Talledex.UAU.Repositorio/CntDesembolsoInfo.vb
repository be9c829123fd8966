' Holds the five field values of one CntDesembolso record as a data object derived from Info, with
' overridable properties over private fields. ColumnNames returns a
' _CntDesembolso.CntDesembolsoColumnNames object that is built lazily and then cached. Only
' Anexos_cd is Nullable-backed, so it is the one property that throws when read before it is
' assigned.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CntDesembolsoInfo
Inherits Info

    ''' <summary>
    ''' Assigns through the properties, so a derived class's setter overrides run during
    ''' construction. Anexos_cd always ends up holding a value.
    ''' </summary>
    Public Sub New(ByVal Empresa_cd As Short, ByVal Obra_cd As String, ByVal Mes_cd As Date, ByVal Valor_cd As Double, ByVal Anexos_cd As Byte)
        Me.Empresa_cd = Empresa_cd
        Me.Obra_cd = Obra_cd
        Me.Mes_cd = Mes_cd
        Me.Valor_cd = Valor_cd
        Me.Anexos_cd = Anexos_cd
    End Sub

    ''' <summary>
    ''' Mes_cd reads #1/1/0001# and Valor_cd reads 0 after this constructor, while reading Anexos_cd
    ''' throws InvalidOperationException until it is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Private backing fields mean a derived class can change values only through the overridable
    ''' properties.
    ''' </summary>
    Private _Empresa_cd as short
    Public Overridable Property Empresa_cd As short
        Get
            Return _Empresa_cd
        End Get
        Set
            _Empresa_cd = Value
        End Set
    End Property

    Private _Obra_cd as string
    Public Overridable Property Obra_cd As string
        Get
            Return _Obra_cd
        End Get
        Set
            _Obra_cd = Value
        End Set
    End Property

    Private _Mes_cd as date
    Public Overridable Property Mes_cd As date
        Get
            Return _Mes_cd
        End Get
        Set
            _Mes_cd = Value
        End Set
    End Property

    Private _Valor_cd as double
    Public Overridable Property Valor_cd As double
        Get
            Return _Valor_cd
        End Get
        Set
            _Valor_cd = Value
        End Set
    End Property

    Private _Anexos_cd As Nullable (Of Byte)
     Public Overridable Property Anexos_cd() As Byte
        Get
            ' Throws InvalidOperationException when _Anexos_cd has no value. Once the setter has
            ' run, HasValue stays True.
            Return _Anexos_cd.Value
        End Get
        Set
            _Anexos_cd = New Nullable (Of Byte)(Value)
        End Set
    End Property

    Private _ColumnNames As _CntDesembolso.CntDesembolsoColumnNames
    Public Function ColumnNames() As _CntDesembolso.CntDesembolsoColumnNames
        ' Built on the first call and reused afterwards for this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CntDesembolso.CntDesembolsoColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
