' Carries one record of five values (an Integer, a Short, a Double, a string and a Date) behind
' Overridable properties on the Info base class, marked for COM with an AutoDual class interface.
' All backing fields are plain types. A freshly constructed instance therefore reads 0, Nothing or
' #1/1/0001# rather than failing on read.
Imports System.Data.SqlClient

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepreciacaoAnoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _NumPat_DepAno As Integer


    ''' <summary>
    ''' Short, so the value must lie between -32768 and 32767; a value like 40000 does not fit.
    ''' </summary>
    Private _Ano_DepAno As Short


    Private _Valor_DepAno As Double


    Private _UsrCad_DepAno As String


    Private _DataCad_DepAno As Date


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets each value through its Overridable property, so subclass setter overrides run while the
    ''' object is still being constructed.
    ''' </summary>
    Public Sub New(ByVal NumPat_DepAno As Integer, ByVal Ano_DepAno As Short, ByVal Valor_DepAno As Double, ByVal UsrCad_DepAno As String, ByVal DataCad_DepAno As Date)
        Me.NumPat_DepAno = NumPat_DepAno

        Me.Ano_DepAno = Ano_DepAno

        Me.Valor_DepAno = Valor_DepAno

        Me.UsrCad_DepAno = UsrCad_DepAno

        Me.DataCad_DepAno = DataCad_DepAno

    End Sub

    Public Overridable Property NumPat_DepAno() As Integer
        Get
            Return Me._NumPat_DepAno
        End Get
        Set(ByVal Value As Integer)
            Me._NumPat_DepAno = Value
        End Set
    End Property

    Public Overridable Property Ano_DepAno() As Short
        Get
            Return Me._Ano_DepAno
        End Get
        Set(ByVal Value As Short)
            Me._Ano_DepAno = Value
        End Set
    End Property

    Public Overridable Property Valor_DepAno() As Double
        Get
            Return Me._Valor_DepAno
        End Get
        Set(ByVal Value As Double)
            Me._Valor_DepAno = Value
        End Set
    End Property

    Public Overridable Property UsrCad_DepAno() As String
        Get
            Return Me._UsrCad_DepAno
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_DepAno = Value
        End Set
    End Property

    Public Overridable Property DataCad_DepAno() As Date
        Get
            Return Me._DataCad_DepAno
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_DepAno = Value
        End Set
    End Property

    Private _columnNames As _DepreciacaoAno.DepreciacaoAnoColumnNames

    ''' <summary>
    ''' Lazily builds and caches the column-names object, returning the same one on later calls.
    ''' </summary>
    Public Function ColumnNames() As _DepreciacaoAno.DepreciacaoAnoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _DepreciacaoAno.DepreciacaoAnoColumnNames()
        Return _columnNames
    End Function

End Class
