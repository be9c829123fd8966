''' <summary>
''' The column names of the Aprov_Documento_Etapa table, for AprovDocumentoEtapaInfo.ColumnNames.
''' </summary>
Partial Public MustInherit Class _AprovDocumentoEtapa

    ''' <summary>
    ''' Gives each column name as an instance property, so that a client reaching this class through
    ''' COM, as the ComClass attribute exposes it, can read the names. Each getter just returns the
    ''' matching constant from ColumnNames, so the two classes cannot drift apart.
    ''' </summary>
    <ComClass()> _
    Public Class AprovDocumentoEtapaColumnNames

        Public ReadOnly Property ApEtp_NumEtp_apde As String
            Get
                Return ColumnNames.ApEtp_NumEtp_apde
            End Get
        End Property

        Public ReadOnly Property ApEtp_NumApEst_apde As String
            Get
                Return ColumnNames.ApEtp_NumApEst_apde
            End Get
        End Property

        Public ReadOnly Property TipoDocumento_apde As String
            Get
                Return ColumnNames.TipoDocumento_apde
            End Get
        End Property

        Public ReadOnly Property Documento_apde As String
            Get
                Return ColumnNames.Documento_apde
            End Get
        End Property

        Public ReadOnly Property Num_apde As String
            Get
                Return ColumnNames.Num_apde
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hidden from COM. Each constant's value is exactly its own identifier, which is the column's
    ''' name in the table, so code that looks up a column can refer to it without repeating a
    ''' literal.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const ApEtp_NumEtp_apde As String = "ApEtp_NumEtp_apde"
        Public Const ApEtp_NumApEst_apde As String = "ApEtp_NumApEst_apde"
        Public Const TipoDocumento_apde As String = "TipoDocumento_apde"
        Public Const Documento_apde As String = "Documento_apde"
        Public Const Num_apde As String = "Num_apde"
    End Class

End Class
