' Builds a typed ADODB parameter for each of the twelve columns, fixing its SQL type and size.
' CreateParameters appends all twelve for insert and update. GetDeleteCommand and LoadByPrimaryKey
' use the six key ones, and the where, aggregate and join tear-offs pair each parameter with its
' column name. The properties share no state and need no call order.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class _GraficoParametro
#Region "Parameters"
''' <summary>
''' Each read calls CriaADODBAParameter again, so every command appends its own result and nothing
''' is cached here. Names are "@" followed by the column name. GetInsertCommand and AddJoinCondition
''' strip the "@" to get the column back.
''' </summary>
<ComVisible(False)> _
Public class Parameters
    
        ''' <summary>
        ''' One of the six key parameters, and the first one bound in both LoadByPrimaryKey and
        ''' GetDeleteCommand.
        ''' </summary>
        Public Shared ReadOnly Property Parametro_gfp As Parameter
            Get
                ' 50 and 250 are the VarChar limits. The fixed-width types (Int, TinyInt, Bit)
                ' pass size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Parametro_gfp", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' NumEtc_gfp, NumCons_gfp and NumEcg_gfp are the Int key parameters, matching the entity's
        ''' Integer properties.
        ''' </summary>
        Public Shared ReadOnly Property NumEtc_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_gfp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCons_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCons_gfp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEcg_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_gfp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt matches the Byte type of the Tipo_gfp property, so values are 0..255.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_gfp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_gfp", SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDef_gfp As Parameter
            Get
                ' 1073741823 is 2^30 - 1, the ntext character maximum.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDef_gfp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        ''' <summary>
        ''' IntExtCons_gfp and IntExtEstrut_gfp are the TinyInt key parameters, appended last in
        ''' GetDeleteCommand's key list.
        ''' </summary>
        Public Shared ReadOnly Property IntExtCons_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_gfp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtEstrut_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_gfp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt but not part of the key, so it appears in the insert and update lists and in the
        ''' tear-offs, never in the delete or key load.
        ''' </summary>
        Public Shared ReadOnly Property ConsParam_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConsParam_gfp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit parameters pair with the Boolean properties.
        ''' </summary>
        Public Shared ReadOnly Property Restrito_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Restrito_gfp", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Last in CreateParameters, so it becomes the final column and the final "?" of the
        ''' INSERT.
        ''' </summary>
        Public Shared ReadOnly Property MultiSelecao_gfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MultiSelecao_gfp", SqlDbType.Bit, 0)
            End Get
        End Property

End Class
#End Region
End Class
