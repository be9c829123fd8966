#Region "Using directives"
Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Encapsulates the 'ConfigEmpresas' table
''' </summary>
Partial Public Class _ConfigEmpresas

#Region "Métodos Add"

#Region "Validar Dados"
        ''' <summary>
        ''' Método para fazer a validação dos dados antes de realizar a ação inserir ou alterar
        ''' </summary>
        ''' <param name="objConfigEmpresasInfo">Objeto que será inserido ou alterado</param>
        ''' <remarks>Este método é um método privado da camada de Repositório</remarks>
        Private Sub ValidaDados(objConfigEmpresasInfo As ConfigEmpresasInfo)
            ' Runs before AddNew, Insert and Alter, so an invalid object throws before the
            ' database or the loaded rows change.
            Try
                ValidaDadosNotNull(objConfigEmpresasInfo)
                'Validação para fazer o objeto não ficar com valores possivelmente inválidos
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Validação dados deletar"
        ''' <summary>
        ''' Metódo privado para validar/verificar os dados antes de deletar
        ''' </summary>
        ''' <param name="CodEmp_cfg">Chave Primária: CodEmp_cfg</param>
        ''' <param name="CodTipo_cfg">Chave Primária: CodTipo_cfg</param>
        ''' <param name="Configuracao_cfg">Chave Primária: Configuracao_cfg</param>
        ''' <param name="Tipo_cfg">Chave Primária: Tipo_cfg</param>
        ''' <remarks>Este método é um método privado da camada de Repositório</remarks>
        Private Sub ValidaDELETE(CodEmp_cfg As Int16, CodTipo_cfg As Int16, Configuracao_cfg As [String], Tipo_cfg As Byte)
        End Sub
#End Region

#Region "Validação de Campos NOT NULL"
        ''' <summary>
        ''' Metódo privado para validar/verificar campos obrigatórios
        ''' </summary>
        ''' <param name="objConfigEmpresasInfo">Objeto que será inserido ou alterado</param>
        ''' <remarks></remarks>
        Private Sub ValidaDadosNotNull(objConfigEmpresasInfo As ConfigEmpresasInfo)
            ' Only Configuracao_cfg can be Nothing here: the numeric keys are value types and
            ' Valor_cfg is nullable. Names accumulate with a trailing comma, e.g.
            ' "Configuracao_cfg,".
            Dim camposObrigatorios As String = ""
            Try

                'Criando validação de campos obrigatórios
                
                If objConfigEmpresasInfo.Configuracao_cfg Is Nothing Then
                    camposObrigatorios += "Configuracao_cfg,"
                End If
                

                'Verificando se existe campo obrigatório não preenchido
                If camposObrigatorios <> "" Then
                    ' Thrown only after all checks, so one exception lists every missing field.
                    Throw (New ExceptionValoresInvalidos("", camposObrigatorios))
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "AddNew"
        ''' <summary>
        ''' Método para atribuir um novo registro a uma instância ou inserir um registro na tabela ConfigEmpresas 
        ''' </summary>
        Public Overloads Sub AddNew(objConfigEmpresasInfo As ConfigEmpresasInfo)
            Try
                ValidaDados(objConfigEmpresasInfo)
                'Checar se o registro já existe se não, adicionar um novo registro

                'Se o DAO estiver vazio não faz o find user, repare que nesse caso diretamente add novo registro
                If (Not (Me.RowCount = Nothing)) Then
                    'Encontra o registro
                    Me.FindByPrimaryKey(objConfigEmpresasInfo)

                    ' When the key is already among the loaded rows, that row is overwritten in
                    ' place, so the buffer never holds two rows with the same key.
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    ' With no rows loaded there is nothing to search, so a new row is added
                    ' directly.
                    MyBase.AddNew()
                End If

                ' Preenchendo o body do método
                Me.CodEmp_cfg = objConfigEmpresasInfo.CodEmp_cfg

                Me.Tipo_cfg = objConfigEmpresasInfo.Tipo_cfg

                Me.CodTipo_cfg = objConfigEmpresasInfo.CodTipo_cfg

                Me.Configuracao_cfg = objConfigEmpresasInfo.Configuracao_cfg


                ' A null on the source is carried over as null instead of being read through the
                ' typed getter.
                If (objConfigEmpresasInfo.IsColumnNull(objConfigEmpresasInfo.ColumnNames.Valor_cfg)) Then
                    Me.SetColumnNull(objConfigEmpresasInfo.ColumnNames.Valor_cfg)
                Else
                    Me.Valor_cfg = objConfigEmpresasInfo.Valor_cfg

                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Insert"
        ''' <summary>
        ''' Método para inserir um novo registro na tabela ConfigEmpresas
        ''' </summary>
        Public Overloads Sub Insert(objConfigEmpresasInfo As ConfigEmpresasInfo)
            Try
                ValidaDados(objConfigEmpresasInfo)

                ' Reached only if validation passed; the database write happens in MyBase.Insert.
                MyBase.Insert(objConfigEmpresasInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#End Region


#Region "Método Update"
        ''' <summary>
        ''' Método para atualizar um registro na tabela ConfigEmpresas
        ''' </summary>
        Public Overloads Sub Alter(objConfigEmpresasInfo As ConfigEmpresasInfo)

            Try
                ValidaDados(objConfigEmpresasInfo)

                MyBase.Alter(objConfigEmpresasInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Delete"
        ''' <summary>
        ''' Métodos sobrecarregados para deletar um registro na tabela ConfigEmpresas
        ''' </summary>
        ''' <param name="CodEmp_cfg">Chave Primária: CodEmp_cfg</param>
        ''' <param name="CodTipo_cfg">Chave Primária: CodTipo_cfg</param>
        ''' <param name="Configuracao_cfg">Chave Primária: Configuracao_cfg</param>
        ''' <param name="Tipo_cfg">Chave Primária: Tipo_cfg</param>
        Public Overloads Sub Delete(CodEmp_cfg As Int16, CodTipo_cfg As Int16, Configuracao_cfg As [String], Tipo_cfg As Byte)
            Try
                'Validação de dados não nulos
                ValidaDELETE(CodEmp_cfg, CodTipo_cfg, Configuracao_cfg, Tipo_cfg)

                ' Only the four key columns are set. Valor_cfg stays unset because the delete
                ' matches on the key alone.
                Dim objConfigEmpresasInfo As New ConfigEmpresasInfo()
                objConfigEmpresasInfo.CodEmp_cfg = CodEmp_cfg
                objConfigEmpresasInfo.Tipo_cfg = Tipo_cfg
                objConfigEmpresasInfo.CodTipo_cfg = CodTipo_cfg
                objConfigEmpresasInfo.Configuracao_cfg = Configuracao_cfg

                Delete(objConfigEmpresasInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Métodos sobrecarregados para deletar um registro na tabela ConfigEmpresas
        ''' </summary>
        ''' <param name="objConfigEmpresasInfo">Entidade do tipo <see cref="ConfigEmpresasInfo">ConfigEmpresasInfo</see>
        ''' que possa ter sido preenchida com a intenção de delete, isto é, 
        ''' que contenha valores que devam ser usados para compor a cláusula 
        ''' where necessária para o delete.</param>
        Public Overloads Sub Delete(objConfigEmpresasInfo As ConfigEmpresasInfo)
            Dim objConfigEmpresasInfoEx As New ConfigEmpresas()
            Try
                'Validação de dados não nulos
                ValidaDELETE(objConfigEmpresasInfo.CodEmp_cfg, objConfigEmpresasInfo.CodTipo_cfg, objConfigEmpresasInfo.Configuracao_cfg, objConfigEmpresasInfo.Tipo_cfg)

                ' The database delete runs first. The loaded rows are adjusted afterwards, and
                ' only when any are loaded.
                MyBase.Delete(objConfigEmpresasInfo)

                If (Not (Me.RowCount = Nothing)) Then
                    ' Pega a posição e a propriedade de Filter antes de realizar o LoadByPrimaryKey
                    Me.ArmazenarPosicaoEFiltro()

                    'Encontra o registro
                    Dim newConfigEmpresasInfo As ConfigEmpresasInfo = New ConfigEmpresasInfo()
                    newConfigEmpresasInfo.CodEmp_cfg = objConfigEmpresasInfo.CodEmp_cfg
                    newConfigEmpresasInfo.Tipo_cfg = objConfigEmpresasInfo.Tipo_cfg
                    newConfigEmpresasInfo.CodTipo_cfg = objConfigEmpresasInfo.CodTipo_cfg
                    newConfigEmpresasInfo.Configuracao_cfg = objConfigEmpresasInfo.Configuracao_cfg
                    Me.FindByPrimaryKey(newConfigEmpresasInfo)
                    ' The key may be absent from the loaded rows; then nothing is removed locally.
                    If Me.DefaultView.EOF = False Then
                        Me.DefaultView.Delete()
                        ' Only the current row's deletion is accepted, leaving other pending
                        ' changes in the rowset as they are.
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    ' Puts back the position and filter saved before FindByPrimaryKey moved the
                    ' cursor.
                    Me.RestaurarPosicaoFiltro()
                End If


            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "GetInfoData"
        ''' <summary>
        ''' Pega os dados atuais do registro posicionado e retorna como objeto de entidade forte do tipo<see cref="ConfigEmpresasInfo"></see>.
        ''' </summary>
        Public Function GetInfoData() As ConfigEmpresasInfo
            Dim em As New ConfigEmpresasInfo()

            ' False when EOF or BOF holds, meaning no row is current; then an empty
            ' ConfigEmpresasInfo is returned.
            If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then

                em.CodEmp_cfg = Me.CodEmp_cfg

                em.Tipo_cfg = Me.Tipo_cfg

                em.CodTipo_cfg = Me.CodTipo_cfg

                em.Configuracao_cfg = Me.Configuracao_cfg

                ' A null Valor_cfg leaves em.Valor_cfg unset.
                If Not Me.IsColumnNull(ColumnNames.Valor_cfg) Then
                    em.Valor_cfg = Me.Valor_cfg

                End If
            End If
            Return em
        End Function
#End Region

#Region "Parameters"

 ''' <summary>
 ''' Every property read calls the factory anew. Sizes follow the schema, with 0 for the numeric
 ''' columns.
 ''' </summary>
 <System.Runtime.InteropServices.ComVisible(False)> _
 Public Class Parameters 
 
		
		''' <summary>
		''' Cria um Parameter para a coluna CodEmp_cfg.
		''' </summary>
		''' <returns>Retorna um Parameter</returns>
		Public Shared ReadOnly Property CodEmp_cfg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_cfg", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		''' <summary>
		''' Cria um Parameter para a coluna Tipo_cfg.
		''' </summary>
		''' <returns>Retorna um Parameter</returns>
		Public Shared ReadOnly Property Tipo_cfg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cfg", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		''' <summary>
		''' Cria um Parameter para a coluna CodTipo_cfg.
		''' </summary>
		''' <returns>Retorna um Parameter</returns>
		Public Shared ReadOnly Property CodTipo_cfg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTipo_cfg", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		''' <summary>
		''' Cria um Parameter para a coluna Configuracao_cfg.
		''' </summary>
		''' <returns>Retorna um Parameter</returns>
		Public Shared ReadOnly Property Configuracao_cfg() As UAUADODB.Parameter
			Get
				' Size 50 matches varchar(50).
				Return UAUADODBUtil.CriaADODBAParameter("@Configuracao_cfg", SqlDbType.VarChar, 50)
			End Get
		End Property
	
		''' <summary>
		''' Cria um Parameter para a coluna Valor_cfg.
		''' </summary>
		''' <returns>Retorna um Parameter</returns>
		Public Shared ReadOnly Property Valor_cfg() As UAUADODB.Parameter
			Get
				' Size 3000 matches varchar(3000).
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_cfg", SqlDbType.VarChar, 3000)
			End Get
		End Property
	
 End Class
#End Region

#Region "ColumnNames"

 ''' <summary>
 ''' These values must equal the property names and the parameter names without "@".
 ''' GetInsertCommand derives column names from the parameters.
 ''' </summary>
 <System.Runtime.InteropServices.ComVisible(False)> _
 Public Shadows class ColumnNames
	
		Public Const CodEmp_cfg As String = "CodEmp_cfg"
	
		Public Const Tipo_cfg As String = "Tipo_cfg"
	
		Public Const CodTipo_cfg As String = "CodTipo_cfg"
	
		Public Const Configuracao_cfg As String = "Configuracao_cfg"
	
		Public Const Valor_cfg As String = "Valor_cfg"
	
 End Class
#End Region

#Region "Internal Mapping Class"
	Private Class MyFields
		Public Property CodEmp_cfg As UAUADODB.Field
		
		Public Property Tipo_cfg As UAUADODB.Field
		
		Public Property CodTipo_cfg As UAUADODB.Field
		
		Public Property Configuracao_cfg As UAUADODB.Field
		
		Public Property Valor_cfg As UAUADODB.Field
	End Class
#End Region

End Class
