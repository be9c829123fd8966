' Holds the nine values of one record as properties of an Info-derived, COM-visible object. Values
' go in through individual setters after the empty constructor, or all together through the full
' constructor, which calls each setter. Only Modo_adest has a nullable backing field; the others
' are plain value or string fields. ColumnNames gives each instance one
' AcrescDescProcEstornoCustoColumnNames, created on the first call.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcrescDescProcEstornoCusto

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface, so their set and
''' order matter to early-bound COM callers.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcrescDescProcEstornoCustoInfo
    Inherits Info


    ''' <summary>
    ''' Leaves zeros, Nothing strings, #1/1/0001# for Data_adest and an empty Modo_adest field.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Goes through the Overridable properties, so subclass overrides run during construction.
    ''' NumParc_adest is Short and the three mode and type values are Byte, so callers must convert
    ''' into those ranges first.
    ''' </summary>
    Public Sub New(NumCont_adest As Integer,
                   NumParc_adest As Short,
                   Numero_adest As Integer,
                   Tipo_adest As Byte,
                   Modo_adest As Byte,
                   Descricao_adest As String,
                   Valor_adest As Double,
                   Data_adest As Date,
                   ModoOrigem_adest As Byte)
        Me.NumCont_adest = NumCont_adest
        Me.NumParc_adest = NumParc_adest
        Me.Numero_adest = Numero_adest
        Me.Tipo_adest = Tipo_adest
        Me.Modo_adest = Modo_adest
        Me.Descricao_adest = Descricao_adest
        Me.Valor_adest = Valor_adest
        Me.Data_adest = Data_adest
        Me.ModoOrigem_adest = ModoOrigem_adest
    End Sub

    Private _NumCont_adest As Integer
    Public Overridable Property NumCont_adest As Integer
        Get
            Return Me._NumCont_adest
        End Get
        Set(ByVal value As Integer)
            Me._NumCont_adest = value
        End Set
    End Property

    Private _NumParc_adest As Short
    Public Overridable Property NumParc_adest As Short
        Get
            Return Me._NumParc_adest
        End Get
        Set(ByVal value As Short)
            Me._NumParc_adest = value
        End Set
    End Property

    Private _Numero_adest As Integer
    Public Overridable Property Numero_adest As Integer
        Get
            Return Me._Numero_adest
        End Get
        Set(ByVal value As Integer)
            Me._Numero_adest = value
        End Set
    End Property

    Private _Tipo_adest As Byte
    Public Overridable Property Tipo_adest As Byte
        Get
            Return Me._Tipo_adest
        End Get
        Set(ByVal value As Byte)
            Me._Tipo_adest = value
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable field under a non-nullable Byte. Every set gives it a value, so it is
    ''' empty only on an object built empty and never set, and the getter's conversion to Byte
    ''' depends on it having one.
    ''' </summary>
    Private _Modo_adest As Byte?
    Public Overridable Property Modo_adest As Byte
        Get
            Return Me._Modo_adest
        End Get
        Set(ByVal value As Byte)
            Me._Modo_adest = value
        End Set
    End Property

    Private _Descricao_adest As String
    Public Overridable Property Descricao_adest As String
        Get
            Return Me._Descricao_adest
        End Get
        Set(ByVal value As String)
            Me._Descricao_adest = value
        End Set
    End Property

    Private _Valor_adest As Double
    Public Overridable Property Valor_adest As Double
        Get
            Return Me._Valor_adest
        End Get
        Set(ByVal value As Double)
            Me._Valor_adest = value
        End Set
    End Property

    ''' <summary>
    ''' An unset Date reads back as #1/1/0001#, not Nothing.
    ''' </summary>
    Private _Data_adest As Date
    Public Overridable Property Data_adest As Date
        Get
            Return Me._Data_adest
        End Get
        Set(ByVal value As Date)
            Me._Data_adest = value
        End Set
    End Property

    ''' <summary>
    ''' ModoOrigem_adest is a plain Byte while Modo_adest is nullable, so only Modo_adest can be
    ''' left without a value.
    ''' </summary>
    Private _ModoOrigem_adest As Byte
    Public Overridable Property ModoOrigem_adest As Byte
        Get
            Return Me._ModoOrigem_adest
        End Get
        Set(ByVal value As Byte)
            Me._ModoOrigem_adest = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object on first use and returns the cached one afterward.
    ''' </summary>
    Public Function ColumnNames() As AcrescDescProcEstornoCustoColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcrescDescProcEstornoCustoColumnNames()
        End If
        Return m_ColumnNames
    End Function
    Dim m_ColumnNames As AcrescDescProcEstornoCustoColumnNames

End Class
