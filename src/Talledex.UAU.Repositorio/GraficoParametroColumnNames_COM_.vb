' Gives COM clients the table's twelve column names as read-only string properties, reached
' through ColumnNamesCOM on the entity. Each getter returns a fixed literal, so the class holds no
' state and its properties can be read in any order.
Imports Microsoft.VisualBasic

Partial Public Class _GraficoParametro
''' <summary>
''' Exposes the column names as COM properties. Each returns the same string as the matching
''' ColumnNames constant, so change them together.
''' </summary>
<ComClass()> _
Public class GraficoParametroColumnNames
    
        ''' <summary>
        ''' Key column. The same text appears as the GetField literal in the typed property and,
        ''' after "@", as the Parameters name. All copies must match for field lookups and the
        ''' generated SQL to agree.
        ''' </summary>
        Public ReadOnly Property Parametro_gfp() As String
            Get
                Return "Parametro_gfp"
            End Get
        End Property

        Public ReadOnly Property NumEtc_gfp() As String
            Get
                Return "NumEtc_gfp"
            End Get
        End Property

        Public ReadOnly Property NumCons_gfp() As String
            Get
                Return "NumCons_gfp"
            End Get
        End Property

        Public ReadOnly Property NumEcg_gfp() As String
            Get
                Return "NumEcg_gfp"
            End Get
        End Property

        Public ReadOnly Property Tipo_gfp() As String
            Get
                Return "Tipo_gfp"
            End Get
        End Property

        Public ReadOnly Property Descr_gfp() As String
            Get
                Return "Descr_gfp"
            End Get
        End Property

        Public ReadOnly Property ValorDef_gfp() As String
            Get
                Return "ValorDef_gfp"
            End Get
        End Property

        ''' <summary>
        ''' IntExtCons_gfp and IntExtEstrut_gfp are two of the six key columns listed by
        ''' GetPrimaryKeyFields.
        ''' </summary>
        Public ReadOnly Property IntExtCons_gfp() As String
            Get
                Return "IntExtCons_gfp"
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_gfp() As String
            Get
                Return "IntExtEstrut_gfp"
            End Get
        End Property

        Public ReadOnly Property ConsParam_gfp() As String
            Get
                Return "ConsParam_gfp"
            End Get
        End Property

        ''' <summary>
        ''' Restrito_gfp and MultiSelecao_gfp are the Bit columns, exposed as Boolean on the entity.
        ''' </summary>
        Public ReadOnly Property Restrito_gfp() As String
            Get
                Return "Restrito_gfp"
            End Get
        End Property

        Public ReadOnly Property MultiSelecao_gfp() As String
            Get
                Return "MultiSelecao_gfp"
            End Get
        End Property

End Class
End Class
