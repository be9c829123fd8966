' Declares the metadata the entity works with for each of its 19 columns. Parameters builds the
' typed ADO parameter for a column; WhereClause, AggregateClause and the insert, update and delete
' commands all get their parameters from it. ColumnNames holds the same column names as constants
' for .NET code. HistItensControleFisicoOrcamentoColumnNames offers them as instance properties to
' COM clients. MyFields holds one Field slot per column for the typed properties in the main class
' file. Each column name must equal the matching parameter name without its "@" prefix, because
' GetInsertCommand forms column names by removing that prefix.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistItensControleFisicoOrcamento
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Parameters"
    ''' <summary>
    ''' Each property builds a parameter through UAUADODBUtil.CriaADODBAParameter on every read and
    ''' caches nothing here. Callers that append a parameter to a command and then look it up by
    ''' Name, as GetInsertCommand does for Num_hicfo, depend on these names staying fixed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Num_hicfo As Parameter
            Get
                ' Num_hicfo is an Int parameter with size 0, like the other fixed-width columns.
                ' Only VarChar columns pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hicfo", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaOrc_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaOrc_hicfo", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraOrc_hicfo As Parameter
            Get
                ' The VarChar lengths set here are 5 for ObraOrc_hicfo and CodUnOrcada_hicfo, 10
                ' for the two CodIns columns, 30 for the two Categoria columns and 8 for
                ' Usuario_hicfo. Values are bound with those sizes.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraOrc_hicfo", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodOrc_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodOrc_hicfo", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodInsCompra_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodInsCompra_hicfo", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodInsOrcado_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodInsOrcado_hicfo", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CategoriaCompra_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategoriaCompra_hicfo", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CategoriaOrcada_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategoriaOrcada_hicfo", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TipoControle_hicfo As Parameter
            Get
                ' TinyInt matches the Byte type of the TipoControle_hicfo property. Motivo_hicfo
                ' follows the same pairing.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_hicfo", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Quantidade_hicfo As Parameter
            Get
                ' Unlike the other columns, the five quantity columns pass ADO's
                ' DataTypeEnum.adDouble together with two extra numeric arguments, so they go
                ' through a different CriaADODBAParameter overload from the SqlDbType ones.
                Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_hicfo", DataTypeEnum.adDouble, 22, 10S)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeVinculada_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeVinculada_hicfo", DataTypeEnum.adDouble, 22, 10S)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeEmPedido_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeEmPedido_hicfo", DataTypeEnum.adDouble, 22, 10S)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeCompras_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeCompras_hicfo", DataTypeEnum.adDouble, 22, 10S)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeEmContrato_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeEmContrato_hicfo", DataTypeEnum.adDouble, 22, 10S)
            End Get
        End Property

        Public Shared ReadOnly Property Motivo_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Motivo_hicfo", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_hicfo", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Data_hicfo As Parameter
            Get
                ' DateTime pairs with the Data_hicfo property, which ValidaDadosNotNull requires
                ' to differ from its fixed midnight value.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_hicfo", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroControle_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroControle_hicfo", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodUnOrcada_hicfo As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodUnOrcada_hicfo", SqlDbType.VarChar, 5)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Offers the column names as instance properties so that COM clients, which can't read the
    ''' Const members of the ComVisible(False) ColumnNames class, can still get them. ColumnNamesCOM
    ''' in the main class file returns one shared instance of this class.
    ''' </summary>
    <ComClass()>
    Public Class HistItensControleFisicoOrcamentoColumnNames

        ''' <summary>
        ''' Each getter returns the same text as the ColumnNames constant of the same name, so a
        ''' rename must be made in both places.
        ''' </summary>
        Public ReadOnly Property Num_hicfo As String
            Get
                Return "Num_hicfo"
            End Get
        End Property

        Public ReadOnly Property EmpresaOrc_hicfo As String
            Get
                Return "EmpresaOrc_hicfo"
            End Get
        End Property

        Public ReadOnly Property ObraOrc_hicfo As String
            Get
                Return "ObraOrc_hicfo"
            End Get
        End Property

        Public ReadOnly Property CodOrc_hicfo As String
            Get
                Return "CodOrc_hicfo"
            End Get
        End Property

        Public ReadOnly Property CodInsCompra_hicfo As String
            Get
                Return "CodInsCompra_hicfo"
            End Get
        End Property

        Public ReadOnly Property CodInsOrcado_hicfo As String
            Get
                Return "CodInsOrcado_hicfo"
            End Get
        End Property

        Public ReadOnly Property CategoriaCompra_hicfo As String
            Get
                Return "CategoriaCompra_hicfo"
            End Get
        End Property

        Public ReadOnly Property CategoriaOrcada_hicfo As String
            Get
                Return "CategoriaOrcada_hicfo"
            End Get
        End Property

        Public ReadOnly Property TipoControle_hicfo As String
            Get
                Return "TipoControle_hicfo"
            End Get
        End Property

        Public ReadOnly Property Quantidade_hicfo As String
            Get
                Return "Quantidade_hicfo"
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_hicfo As String
            Get
                Return "QuantidadeVinculada_hicfo"
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmPedido_hicfo As String
            Get
                Return "QuantidadeEmPedido_hicfo"
            End Get
        End Property

        Public ReadOnly Property QuantidadeCompras_hicfo As String
            Get
                Return "QuantidadeCompras_hicfo"
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmContrato_hicfo As String
            Get
                Return "QuantidadeEmContrato_hicfo"
            End Get
        End Property

        Public ReadOnly Property Motivo_hicfo As String
            Get
                Return "Motivo_hicfo"
            End Get
        End Property

        Public ReadOnly Property Usuario_hicfo As String
            Get
                Return "Usuario_hicfo"
            End Get
        End Property

        Public ReadOnly Property Data_hicfo As String
            Get
                Return "Data_hicfo"
            End Get
        End Property

        Public ReadOnly Property NumeroControle_hicfo As String
            Get
                Return "NumeroControle_hicfo"
            End Get
        End Property

        Public ReadOnly Property CodUnOrcada_hicfo As String
            Get
                Return "CodUnOrcada_hicfo"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants here are the names given to WhereParameter and AggregateParameter. They are
    ''' also the names AddNew passes to IsColumnNull and SetColumnNull through the info's
    ''' ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_hicfo As String = "Num_hicfo"
        Public Const EmpresaOrc_hicfo As String = "EmpresaOrc_hicfo"
        Public Const ObraOrc_hicfo As String = "ObraOrc_hicfo"
        Public Const CodOrc_hicfo As String = "CodOrc_hicfo"
        Public Const CodInsCompra_hicfo As String = "CodInsCompra_hicfo"
        Public Const CodInsOrcado_hicfo As String = "CodInsOrcado_hicfo"
        Public Const CategoriaCompra_hicfo As String = "CategoriaCompra_hicfo"
        Public Const CategoriaOrcada_hicfo As String = "CategoriaOrcada_hicfo"
        Public Const TipoControle_hicfo As String = "TipoControle_hicfo"
        Public Const Quantidade_hicfo As String = "Quantidade_hicfo"
        Public Const QuantidadeVinculada_hicfo As String = "QuantidadeVinculada_hicfo"
        Public Const QuantidadeEmPedido_hicfo As String = "QuantidadeEmPedido_hicfo"
        Public Const QuantidadeCompras_hicfo As String = "QuantidadeCompras_hicfo"
        Public Const QuantidadeEmContrato_hicfo As String = "QuantidadeEmContrato_hicfo"
        Public Const Motivo_hicfo As String = "Motivo_hicfo"
        Public Const Usuario_hicfo As String = "Usuario_hicfo"
        Public Const Data_hicfo As String = "Data_hicfo"
        Public Const NumeroControle_hicfo As String = "NumeroControle_hicfo"
        Public Const CodUnOrcada_hicfo As String = "CodUnOrcada_hicfo"

    End Class
#End Region

    ''' <summary>
    ''' Holds one Field slot per column, 19 in all. Each typed property in the main class file
    ''' passes its slot to GetField together with the column name, and each slot is used by exactly
    ''' that column's getter and setter.
    ''' </summary>
    Private Class MyFields

        Public Property Num_hicfo As Field
        Public Property EmpresaOrc_hicfo As Field
        Public Property ObraOrc_hicfo As Field
        Public Property CodOrc_hicfo As Field
        Public Property CodInsCompra_hicfo As Field
        Public Property CodInsOrcado_hicfo As Field
        Public Property CategoriaCompra_hicfo As Field
        Public Property CategoriaOrcada_hicfo As Field
        Public Property TipoControle_hicfo As Field
        Public Property Quantidade_hicfo As Field
        Public Property QuantidadeVinculada_hicfo As Field
        Public Property QuantidadeEmPedido_hicfo As Field
        Public Property QuantidadeCompras_hicfo As Field
        Public Property QuantidadeEmContrato_hicfo As Field
        Public Property Motivo_hicfo As Field
        Public Property Usuario_hicfo As Field
        Public Property Data_hicfo As Field
        Public Property NumeroControle_hicfo As Field
        Public Property CodUnOrcada_hicfo As Field
    End Class

End Class
