' Holds one file layout configuration row: an id, a description, two Short type codes, a control
' flag, a string value, creation and change audit data, a Short bank code and an active flag. The
' fields are Protected, so a derived class can read or write them directly without going through
' the Overridable properties. The full constructor assigns every value through those properties.
' The parameterless constructor leaves each field at its default. ColumnNames lazily builds one
' column-name object per record and then keeps reusing it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' File layout configuration record. DataAlt_cfga and Banco_cfga are Nullable internally but
''' exposed as plain Date and Short.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfiguracaoArquivoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' An Integer id that reads 0 until assigned.
    ''' </summary>
    Protected _Id_cfga As Integer
    Protected _Descricao_cfga As String
    ''' <summary>
    ''' Short fields hold -32768 to 32767.
    ''' </summary>
    Protected _TipoEstrutura_cfga As Short
    Protected _TipoArquivo_cfga As Short
    ''' <summary>
    ''' UtilizaControle_cfga and Ativo_cfga are Booleans, so both read False after the parameterless
    ''' constructor.
    ''' </summary>
    Protected _UtilizaControle_cfga As Boolean
    Protected _Valor_cfga As String
    ''' <summary>
    ''' Holds Date.MinValue until assigned.
    ''' </summary>
    Protected _DataCad_cfga As Date
    ''' <summary>
    ''' The string fields, Descricao, Valor, UsrCad and UsrAlt, read Nothing until assigned.
    ''' </summary>
    Protected _UsrCad_cfga As String
    ''' <summary>
    ''' These two start empty after the parameterless constructor. Their getters throw
    ''' InvalidOperationException until they are set.
    ''' </summary>
    Protected _DataAlt_cfga As Nullable(Of Date)
    Protected _UsrAlt_cfga As String
    Protected _Banco_cfga As Nullable(Of Short)
    ''' <summary>
    ''' Reads False until set.
    ''' </summary>
    Protected _Ativo_cfga As Boolean

    Public Sub New()
    End Sub


    ''' <summary>
    ''' DataAlt_cfga and Banco_cfga are passed as plain Date and Short, so a record built here
    ''' always has them filled, even for a row never altered.
    ''' </summary>
    Public Sub New(ByVal Id_cfga As Integer, ByVal Descricao_cfga As String, ByVal TipoEstrutura_cfga As Short, ByVal TipoArquivo_cfga As Short, ByVal UtilizaControle_cfga As Boolean, ByVal Valor_cfga As String, ByVal DataCad_cfga As Date, ByVal UsrCad_cfga As String, ByVal DataAlt_cfga As Date, ByVal UsrAlt_cfga As String, ByVal Banco_cfga As Short, ByVal Ativo_cfga As Boolean)

        ' Each assignment goes through the Overridable property, so an override of a setter runs
        ' while the object is being constructed.
        Me.Id_cfga = Id_cfga
        Me.Descricao_cfga = Descricao_cfga
        Me.TipoEstrutura_cfga = TipoEstrutura_cfga
        Me.TipoArquivo_cfga = TipoArquivo_cfga
        Me.UtilizaControle_cfga = UtilizaControle_cfga
        Me.Valor_cfga = Valor_cfga
        Me.DataCad_cfga = DataCad_cfga
        Me.UsrCad_cfga = UsrCad_cfga
        ' The Date argument becomes a Nullable that has a value. Even a passed Date.MinValue is
        ' stored as a value rather than as empty.
        Me.DataAlt_cfga = DataAlt_cfga
        Me.UsrAlt_cfga = UsrAlt_cfga
        ' Likewise, a Banco_cfga of 0 is stored as a value, so the getter returns 0 instead of
        ' throwing.
        Me.Banco_cfga = Banco_cfga
        Me.Ativo_cfga = Ativo_cfga

    End Sub


    Public Overridable Property Id_cfga() As Integer
        Get
            Return _Id_cfga
        End Get
        Set(ByVal Value As Integer)
            _Id_cfga = Value
        End Set
    End Property

    Public Overridable Property Descricao_cfga() As String
        Get
            Return _Descricao_cfga
        End Get
        Set(ByVal Value As String)
            _Descricao_cfga = Value
        End Set
    End Property

    Public Overridable Property TipoEstrutura_cfga() As Short
        Get
            Return _TipoEstrutura_cfga
        End Get
        Set(ByVal Value As Short)
            _TipoEstrutura_cfga = Value
        End Set
    End Property

    Public Overridable Property TipoArquivo_cfga() As Short
        Get
            Return _TipoArquivo_cfga
        End Get
        Set(ByVal Value As Short)
            _TipoArquivo_cfga = Value
        End Set
    End Property

    Public Overridable Property UtilizaControle_cfga() As Boolean
        Get
            Return _UtilizaControle_cfga
        End Get
        Set(ByVal Value As Boolean)
            _UtilizaControle_cfga = Value
        End Set
    End Property

    Public Overridable Property Valor_cfga() As String
        Get
            Return _Valor_cfga
        End Get
        Set(ByVal Value As String)
            _Valor_cfga = Value
        End Set
    End Property

    Public Overridable Property DataCad_cfga() As Date
        Get
            Return _DataCad_cfga
        End Get
        Set(ByVal Value As Date)
            _DataCad_cfga = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cfga() As String
        Get
            Return _UsrCad_cfga
        End Get
        Set(ByVal Value As String)
            _UsrCad_cfga = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException if DataAlt_cfga was never assigned.
    ''' </summary>
    Public Overridable Property DataAlt_cfga() As Date
        Get
            Return _DataAlt_cfga.Value
        End Get
        Set(ByVal Value As Date)
            ' The Date converts implicitly to Nullable(Of Date). After that, only a derived class
            ' writing _DataAlt_cfga directly can make it empty again.
            _DataAlt_cfga = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_cfga() As String
        Get
            Return _UsrAlt_cfga
        End Get
        Set(ByVal Value As String)
            _UsrAlt_cfga = Value
        End Set
    End Property

    Public Overridable Property Banco_cfga() As Short
        Get
            ' A derived class can test _Banco_cfga.HasValue itself and so avoid the exception this
            ' getter raises on an empty field.
            Return _Banco_cfga.Value
        End Get
        Set(ByVal Value As Short)
            _Banco_cfga = Value
        End Set
    End Property

    Public Overridable Property Ativo_cfga() As Boolean
        Get
            Return _Ativo_cfga
        End Get
        Set(ByVal Value As Boolean)
            _Ativo_cfga = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, and after that holds the instance shared by
    ''' all later calls.
    ''' </summary>
    Private _ColumnNames As _ConfiguracaoArquivo.ConfiguracaoArquivoColumnNames

    Public Function ColumnNames() As _ConfiguracaoArquivo.ConfiguracaoArquivoColumnNames

        ' The object is built on the first call only. Later calls return the same instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfiguracaoArquivo.ConfiguracaoArquivoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
