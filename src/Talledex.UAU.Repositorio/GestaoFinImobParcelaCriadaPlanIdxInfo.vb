''' <summary>
''' Holds three values, a Long, a String code and a Date, as Protected fields behind Overridable
''' properties filled either one at a time or by the three-argument constructor. The class inherits
''' Talledex.UAU.DAL.Info, is exposed to COM as a dual interface, and lazily supplies a
''' _GestaoFinImobParcelaCriadaPlanIdx column-names object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriadaPlanIdxInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected fields can be set directly by a subclass without going through the Overridable
    ''' setters. After the empty constructor they hold 0, Nothing and Date.MinValue.
    ''' </summary>
    Protected _IDParcelaEmAberto_gfidx As Long
    Protected _CodIdx_gfidx As String
    Protected _DataIdx_gfidx As Date

    Public Sub New()

    End Sub

    Public Sub New(ByVal IDParcelaEmAberto_gfidx As Long, _
    ByVal CodIdx_gfidx As String, _
    ByVal DataIdx_gfidx As Date)

        ' Assigns through the Overridable properties, so any overridden setter in a derived class
        ' runs during construction.
        Me.IDParcelaEmAberto_gfidx = IDParcelaEmAberto_gfidx
        Me.CodIdx_gfidx = CodIdx_gfidx
        Me.DataIdx_gfidx = DataIdx_gfidx

    End Sub

    Public Overridable Property IDParcelaEmAberto_gfidx() As Long
        Get
            Return _IDParcelaEmAberto_gfidx
        End Get
        Set(ByVal Value As Long)

            Me._IDParcelaEmAberto_gfidx = Value

        End Set
    End Property

    Public Overridable Property CodIdx_gfidx() As String
        Get
            Return _CodIdx_gfidx
        End Get
        Set(ByVal Value As String)

            Me._CodIdx_gfidx = Value

        End Set
    End Property

    Public Overridable Property DataIdx_gfidx() As Date
        Get
            Return _DataIdx_gfidx
        End Get
        Set(ByVal Value As Date)

            Me._DataIdx_gfidx = Value

        End Set
    End Property

#Region "Column Names Type"
    Dim colNames As _GestaoFinImobParcelaCriadaPlanIdx.GestaoFinImobParcelaCriadaPlanIdxColumnNames
    Public Function ColumnNames() As _GestaoFinImobParcelaCriadaPlanIdx.GestaoFinImobParcelaCriadaPlanIdxColumnNames
        ' Builds the column-names object on the first call and returns that same object to later
        ' calls on this instance.
        If colNames Is Nothing Then
            colNames = New _GestaoFinImobParcelaCriadaPlanIdx.GestaoFinImobParcelaCriadaPlanIdxColumnNames()
        End If

        Return colNames
    End Function

#End Region

End Class
