''' <remarks>
''' One row of the table <strong>ApplMapaProrata</strong>, as its table class _ApplMapaProrata reads and writes it.
''' </remarks>
Public Class ApplMapaProrataInfo
    Inherits Info

    ''' <summary>
    ''' All three fields start with no value, and their properties pass the Nullable through
    ''' unchanged, so a caller can both read an empty column as Nothing and store Nothing back.
    ''' </summary>
    Private _Num_appl As Nullable(Of Int64)
    Private _Num_mapaprorata As Nullable(Of Int32)
    Private _Num_mapaproratappr As Nullable(Of Int64)

    Public Property Num_appl() As Nullable(Of Int64)
        Get
            Return _Num_appl
        End Get
        Set(ByVal Value As Nullable(Of Int64))
            _Num_appl = Value
        End Set
    End Property

    Public Property Num_mapaprorata() As Nullable(Of Int32)
        Get
            Return _Num_mapaprorata
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _Num_mapaprorata = Value
        End Set
    End Property

    Public Property Num_mapaproratappr() As Nullable(Of Int64)
        Get
            Return _Num_mapaproratappr
        End Get
        Set(ByVal Value As Nullable(Of Int64))
            _Num_mapaproratappr = Value
        End Set
    End Property

    Private _columnNames As _ApplMapaProrata.ApplMapaProrataColumnNames

    ''' <summary>
    ''' Builds the column names object on the first call and returns that same instance afterwards;
    ''' nothing locks this, so concurrent first calls may each build their own.
    ''' </summary>
    Public Function ColumnNames() As _ApplMapaProrata.ApplMapaProrataColumnNames
        If _columnNames Is Nothing Then _columnNames = New _ApplMapaProrata.ApplMapaProrataColumnNames()
        Return _columnNames
    End Function

End Class
