''' <summary>
''' Holds two string values, CodEstrutOrig_DPEst and CodEstrutUau_DPEst, each behind an Overridable
''' property over a private field, on top of the Info base class. The AutoDual attribute asks for a
''' dual COM class interface generated from the public members, so adding, removing or reordering
''' them changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DeParaEstruturaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodEstrutOrig_DPEst As String


    Private _CodEstrutUau_DPEst As String


    Public Sub New()

    End Sub

    Public Sub New(ByVal CodEstrutOrig_DPEst As String, ByVal CodEstrutUau_DPEst As String)
        Me.CodEstrutOrig_DPEst = CodEstrutOrig_DPEst

        Me.CodEstrutUau_DPEst = CodEstrutUau_DPEst

    End Sub

    Public Overridable Property CodEstrutOrig_DPEst() As String
        Get
            Return Me._CodEstrutOrig_DPEst
        End Get
        Set(ByVal Value As String)
            Me._CodEstrutOrig_DPEst = Value
        End Set
    End Property

    Public Overridable Property CodEstrutUau_DPEst() As String
        Get
            Return Me._CodEstrutUau_DPEst
        End Get
        Set(ByVal Value As String)
            Me._CodEstrutUau_DPEst = Value
        End Set
    End Property


    Private _columnNames As _DeParaEstrutura.DeParaEstruturaColumnNames

    ''' <summary>
    ''' Builds the column-names object on the first call only and returns that same cached instance
    ''' afterwards, so every caller on one record shares it.
    ''' </summary>
    Public Function ColumnNames() As _DeParaEstrutura.DeParaEstruturaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _DeParaEstrutura.DeParaEstruturaColumnNames()
        Return _columnNames
    End Function

End Class
