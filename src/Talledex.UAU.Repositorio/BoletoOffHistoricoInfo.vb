' Records one history entry for a boleto: which bank and slip number it belongs to, the change
' date, and the due date and document value stored with that entry. Fields are filled by the full
' constructor or by property setters after the parameterless one, and are read back as stored. The
' ColumnNames helper lazily builds the column-name object for this entity, naming its namespace in
' full since only the DAL namespace is imported.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class BoletoOffHistoricoInfo
    Inherits Info

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every value goes through an overridable property setter, so subclass overrides apply during
    ''' construction; no argument is checked.
    ''' </summary>
    Public Sub New(ByVal Num_bhist As Integer, _
                   ByVal SeuNum_bhist As Long, _
                   ByVal Banco_bhist As Short, _
                   ByVal DataAlt_bhist As Date, _
                   ByVal DataVencHist_bhist As Date, _
                   ByVal ValDocHist_bhist As Double)
        MyBase.New
        Me.Num_bhist = Num_bhist
        Me.SeuNum_bhist = SeuNum_bhist
        Me.Banco_bhist = Banco_bhist
        Me.DataAlt_bhist = DataAlt_bhist
        Me.DataVencHist_bhist = DataVencHist_bhist
        Me.ValDocHist_bhist = ValDocHist_bhist
    End Sub



    Private _Num_bhist As int32
    Public Overridable Property Num_bhist() As int32
        Get
            Return _Num_bhist        
        End Get
        Set(ByVal Value As int32)
            _Num_bhist = Value
        End Set
    End Property



    Private _SeuNum_bhist As int64
    Public Overridable Property SeuNum_bhist() As int64
        Get
            Return _SeuNum_bhist        
        End Get
        Set(ByVal Value As int64)
            _SeuNum_bhist = Value
        End Set
    End Property



    Private _Banco_bhist As int16
    Public Overridable Property Banco_bhist() As int16
        Get
            Return _Banco_bhist        
        End Get
        Set(ByVal Value As int16)
            _Banco_bhist = Value
        End Set
    End Property



    ''' <summary>
    ''' Date fields here are plain DateTime, not nullable, so an unset one reads as
    ''' DateTime.MinValue instead of throwing.
    ''' </summary>
    Private _DataAlt_bhist As DateTime
    Public Overridable Property DataAlt_bhist() As date
        Get
            Return _DataAlt_bhist        
        End Get
        Set(ByVal Value As Date)
            _DataAlt_bhist = Value
        End Set
    End Property



    Private _DataVencHist_bhist As DateTime
    Public Overridable Property DataVencHist_bhist() As date
        Get
            Return _DataVencHist_bhist        
        End Get
        Set(ByVal Value As Date)
            _DataVencHist_bhist = Value
        End Set
    End Property



    ''' <summary>
    ''' A plain Double, so before assignment this reads as 0 rather than failing, unlike the
    ''' nullable value fields in the split-confirmation class.
    ''' </summary>
    Private _ValDocHist_bhist As Double
    Public Overridable Property ValDocHist_bhist() As double
        Get
            Return _ValDocHist_bhist        
        End Get
        Set(ByVal Value As Double)
            _ValDocHist_bhist = Value
        End Set
    End Property


#Region " Column Names Singleton "

    Private _colNames As _BoletoOffHistorico.BoletoOffHistoricoColumnNames

    ''' <summary>
    ''' First call creates the column-name object and caches it in this instance; later calls return
    ''' that same object.
    ''' </summary>
    Public Function ColumnNames() As _BoletoOffHistorico.BoletoOffHistoricoColumnNames
        If _colNames Is Nothing Then
            _colNames =  New _BoletoOffHistorico.BoletoOffHistoricoColumnNames()
        End If
        Return _colNames
    End Function
#End Region

End Class
