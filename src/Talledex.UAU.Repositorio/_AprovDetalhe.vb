''' <summary>
''' The column names of the Aprov_Detalhe table, for AprovDetalheInfo.ColumnNames.
''' </summary>
Partial Public MustInherit Class _AprovDetalhe

    ''' <summary>
    ''' Instance properties that return the matching ColumnNames constants, giving COM callers the
    ''' seven Aprov_Detalhe column names that the Const members of ComVisible(False) ColumnNames
    ''' cannot expose.
    ''' </summary>
    <ComClass()> _
    Public Class AprovDetalheColumnNames

        Public ReadOnly Property NumParc_apd As String
            Get
                Return ColumnNames.NumParc_apd
            End Get
        End Property

        Public ReadOnly Property Empresa_apd As String
            Get
                Return ColumnNames.Empresa_apd
            End Get
        End Property

        Public ReadOnly Property NumProc_apd As String
            Get
                Return ColumnNames.NumProc_apd
            End Get
        End Property

        Public ReadOnly Property Obra_apd As String
            Get
                Return ColumnNames.Obra_apd
            End Get
        End Property

        Public ReadOnly Property NivelAprovacao_apd As String
            Get
                Return ColumnNames.NivelAprovacao_apd
            End Get
        End Property

        Public ReadOnly Property ValorAprov_apd As String
            Get
                Return ColumnNames.ValorAprov_apd
            End Get
        End Property

        Public ReadOnly Property Num_apd As String
            Get
                Return ColumnNames.Num_apd
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each Const equals the database column name it is named after, so code that refers to these
    ''' constants always uses the exact column text.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumParc_apd As String = "NumParc_apd"
        Public Const Empresa_apd As String = "Empresa_apd"
        Public Const NumProc_apd As String = "NumProc_apd"
        Public Const Obra_apd As String = "Obra_apd"
        Public Const NivelAprovacao_apd As String = "NivelAprovacao_apd"
        Public Const ValorAprov_apd As String = "ValorAprov_apd"
        Public Const Num_apd As String = "Num_apd"
    End Class

End Class
