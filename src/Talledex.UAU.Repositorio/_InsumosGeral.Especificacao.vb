''' <summary>
''' The parameter of the insumo's specification column (ColumnNames.Especi_ins), as wide as the
''' same column of the insumos table (_insumossgq).
''' </summary>
Partial Public MustInherit Class _InsumosGeral
    Partial Public Class Parameters
        Public Shared ReadOnly Property Especi_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Especi_ins", System.Data.SqlDbType.VarChar, 1000)
            End Get
        End Property
    End Class
End Class
