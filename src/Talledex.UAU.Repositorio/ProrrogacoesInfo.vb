' Stores one record's values in fields behind overridable properties, and the properties validate
' nothing. The full constructor runs the parameterless one, which runs the Info base constructor,
' and then sets each value through its property. Data_ProR is exposed as Date but kept in a
' Nullable(Of Date) field. ColumnNames builds its column-names object on first use and keeps it
' for the life of the instance.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProrrogacoesInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Assigns through the properties, so a subclass's overridden setters run here as well. String
    ''' arguments are stored as given, Nothing included.
    ''' </summary>
    Public Sub New(ByVal Empresa_pror As Short, ByVal Chave_ProR As String, ByVal TipoPror_ProR As Byte, ByVal NumProrrog_ProR As Short, ByVal Data_ProR As Date, ByVal Usuario_ProR As String)
        Me.New()
        Me.Empresa_pror = Empresa_pror
        Me.Chave_ProR = Chave_ProR
        Me.TipoPror_ProR = TipoPror_ProR
        Me.NumProrrog_ProR = NumProrrog_ProR
        Me.Data_ProR = Data_ProR
        Me.Usuario_ProR = Usuario_ProR
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_pror() As Short
        Get
            Return _Empresa_pror
        End Get
        Set(ByVal Value As Short)
            _Empresa_pror = Value
        End Set
    End Property
    Public Overridable Property Chave_ProR() As String
        Get
            Return _Chave_ProR
        End Get
        Set(ByVal Value As String)
            _Chave_ProR = Value
        End Set
    End Property
    Public Overridable Property TipoPror_ProR() As Byte
        Get
            Return _TipoPror_ProR
        End Get
        Set(ByVal Value As Byte)
            _TipoPror_ProR = Value
        End Set
    End Property
    Public Overridable Property NumProrrog_ProR() As Short
        Get
            Return _NumProrrog_ProR
        End Get
        Set(ByVal Value As Short)
            _NumProrrog_ProR = Value
        End Set
    End Property
    Public Overridable Property Data_ProR() As Date
        Get
            ' Converts the Nullable field to Date. If nothing has assigned Data_ProR yet, the
            ' field is empty and this raises InvalidOperationException.
            Return _Data_ProR
        End Get
        Set(ByVal Value As Date)
            _Data_ProR = Value
        End Set
    End Property
    Public Overridable Property Usuario_ProR() As String
        Get
            Return _Usuario_ProR
        End Get
        Set(ByVal Value As String)
            _Usuario_ProR = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The non-nullable fields start at 0 or Nothing. _Data_ProR starts with no value.
    ''' </summary>
    Private _Empresa_pror As Short
    Private _Chave_ProR As String
    Private _TipoPror_ProR As Byte
    Private _NumProrrog_ProR As Short
    Private _Data_ProR As Nullable(Of Date)
    Private _Usuario_ProR As String
    Private _ColumnNames As _Prorrogacoes.ProrrogacoesColumnNames

    ''' <summary>
    ''' Builds the column-names object only when it is first requested, then returns that cached
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _Prorrogacoes.ProrrogacoesColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _Prorrogacoes.ProrrogacoesColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
