' Carries five values as COM-visible properties, filled one at a time after the parameterless
' constructor or together through the five-argument constructor, alongside a lazily cached
' column-name object. Every field is a plain non-nullable private field, so no getter here throws
' on read.
Option Explicit On
Option Strict On

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParamCobrancaLocalArquivoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Private rather than Protected, so derived classes can reach the values only
    ''' through the Overridable properties.
    ''' </summary>
    Private _Empresa_pcla As Int16
    Private _NumPadraoCobranca_pcla As Int32
    Private _NumLocArqBancario_pcla As Int32
    Private _UsrCad_pcla As String
    ''' <summary>
    ''' Unassigned, this field reads back as DateTime.MinValue, and the Int16 and Int32 fields as 0,
    ''' so callers cannot tell a stored zero from a never-set one.
    ''' </summary>
    Private _DataCad_pcla As DateTime


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Values pass through the Overridable setters, so an override in a derived class runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal [Empresa_pcla] As Int16, ByVal [NumPadraoCobranca_pcla] As Int32, ByVal [NumLocArqBancario_pcla] As Int32, ByVal [UsrCad_pcla] As String, ByVal [DataCad_pcla] As DateTime)
        MyBase.New()
        Me.Empresa_pcla = [Empresa_pcla]
        Me.NumPadraoCobranca_pcla = [NumPadraoCobranca_pcla]
        Me.NumLocArqBancario_pcla = [NumLocArqBancario_pcla]
        Me.UsrCad_pcla = [UsrCad_pcla]
        Me.DataCad_pcla = [DataCad_pcla]
    End Sub

    Public Overridable Property Empresa_pcla() As Int16
        Get
            Return Me._Empresa_pcla
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_pcla = Value
        End Set
    End Property

    Public Overridable Property NumPadraoCobranca_pcla() As Int32
        Get
            Return Me._NumPadraoCobranca_pcla
        End Get
        Set(ByVal Value As Int32)
            Me._NumPadraoCobranca_pcla = Value
        End Set
    End Property

    Public Overridable Property NumLocArqBancario_pcla() As Int32
        Get
            Return Me._NumLocArqBancario_pcla
        End Get
        Set(ByVal Value As Int32)
            Me._NumLocArqBancario_pcla = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pcla() As String
        Get
            Return Me._UsrCad_pcla
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_pcla = Value
        End Set
    End Property

    Public Overridable Property DataCad_pcla() As DateTime
        Get
            Return Me._DataCad_pcla
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_pcla = Value
        End Set
    End Property

    Private _columnNames As _ParamCobrancaLocalArquivo.ParamCobrancaLocalArquivoColumnNames

    ''' <summary>
    ''' The first call allocates the object, and later calls return that same instance for this
    ''' object.
    ''' </summary>
    Public Function ColumnNames() As _ParamCobrancaLocalArquivo.ParamCobrancaLocalArquivoColumnNames
        If _columnNames Is Nothing Then
            Me._columnNames = New _ParamCobrancaLocalArquivo.ParamCobrancaLocalArquivoColumnNames
        End If
        Return Me._columnNames
    End Function

End Class
