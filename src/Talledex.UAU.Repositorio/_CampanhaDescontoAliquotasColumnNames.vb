' Holds the table's column names in two forms: ColumnNames, a set of constants for .NET code, and
' CampanhaDescontoAliquotasColumnNames, a COM class whose read-only properties return those same
' constants one for one. The entity's ColumnNamesCOM creates a single instance of the COM class
' when it is first asked for one.
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _CampanhaDescontoAliquotas
    
    ''' <summary>
    ''' These constants are the column names of the table. They become SQL column text, parameter
    ''' names after "@", GetField lookups and join condition keys, so renaming one changes all of
    ''' those at once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames

        ''' <summary>
        ''' GetPrimaryKeyFields and GetIdentityField return the literal "Num_cda" rather than this
        ''' constant, so renaming the key column means changing them too.
        ''' </summary>
        Public Const [Num_cda] As String = "Num_cda"
        Public Const [NumCd_cda] As String = "NumCd_cda"
        Public Const [Tipo_cda] As String = "Tipo_cda"
        Public Const [TipoObra_cda] As String = "TipoObra_cda"
        ''' <summary>
        ''' GetInfoData tests this column and ParcelaFinal_cda for null by literal name, so those
        ''' checks must follow any rename.
        ''' </summary>
        Public Const [ParcelaInicial_cda] As String = "ParcelaInicial_cda"
        Public Const [ParcelaFinal_cda] As String = "ParcelaFinal_cda"
        Public Const [PorcDesconto_cda] As String = "PorcDesconto_cda"
        Public Const [TipoDesconto_cda] As String = "TipoDesconto_cda"
        Public Const [AteHabiteSe_cda] As String = "AteHabiteSe_cda"
    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames, returned by ColumnNamesCOM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()> _
    Public class CampanhaDescontoAliquotasColumnNames 
        
        ''' <summary>
        ''' Each property reads its constant, so the COM class always reports the same names
        ''' ColumnNames holds and keeps no state of its own.
        ''' </summary>
        Public ReadOnly Property Num_cda() As String
            Get
                Return ColumnNames.Num_cda
            End Get
        End Property

        Public ReadOnly Property NumCd_cda() As String
            Get
                Return ColumnNames.NumCd_cda
            End Get
        End Property

        Public ReadOnly Property Tipo_cda() As String
            Get
                Return ColumnNames.Tipo_cda
            End Get
        End Property

        Public ReadOnly Property TipoObra_cda() As String
            Get
                Return ColumnNames.TipoObra_cda
            End Get
        End Property

        Public ReadOnly Property ParcelaInicial_cda() As String
            Get
                Return ColumnNames.ParcelaInicial_cda
            End Get
        End Property

        Public ReadOnly Property ParcelaFinal_cda() As String
            Get
                Return ColumnNames.ParcelaFinal_cda
            End Get
        End Property

        Public ReadOnly Property PorcDesconto_cda() As String
            Get
                Return ColumnNames.PorcDesconto_cda
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cda() As String
            Get
                Return ColumnNames.TipoDesconto_cda
            End Get
        End Property

        Public ReadOnly Property AteHabiteSe_cda() As String
            Get
                ' There are nine properties here, one for each of the nine parameters that
                ' CreateParameters appends.
                Return ColumnNames.AteHabiteSe_cda
            End Get
        End Property
    End Class
End Class
