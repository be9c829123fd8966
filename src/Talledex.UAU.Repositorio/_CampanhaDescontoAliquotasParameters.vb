' Supplies one ADO parameter template per table column for the insert, update, delete and load
' commands of _CampanhaDescontoAliquotas. Each name is @ plus the column name, which
' GetInsertCommand strips back off to form its column list.
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _CampanhaDescontoAliquotas

    ''' <summary>
    ''' Each Shared property calls CriaADODBAParameter again on every read, so each command that
    ''' appends one gets the result of its own call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters
    
        Public Shared ReadOnly Property Num_cda() As UAUADODB.Parameter
            Get
                ' Num_cda is created as an Int template; GetInsertCommand switches its direction
                ' to output on its own command.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Num_cda, System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCd_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.NumCd_cda, System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Tipo_cda, System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoObra_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.TipoObra_cda, System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelaInicial_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.ParcelaInicial_cda, System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelaFinal_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.ParcelaFinal_cda, System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcDesconto_cda() As UAUADODB.Parameter
            Get
                ' The only template built from an ADO DataTypeEnum rather than a SqlDbType,
                ' through the overload that takes two numeric arguments.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.PorcDesconto_cda, UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDesconto_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.TipoDesconto_cda, System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AteHabiteSe_cda() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.AteHabiteSe_cda, System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
End Class
