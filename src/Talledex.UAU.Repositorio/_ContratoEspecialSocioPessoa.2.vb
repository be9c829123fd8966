' Maps a ContratoEspecialSocioPessoaInfo object onto the row-based entity, validating it and
' routing it to the base class for insert, update or delete. ValidaDados runs before every AddNew,
' Insert and Alter, so a missing UsrCad_cesp or DataCad_cesp stops the operation before anything
' reaches the base class. Both Delete overloads address a row only by the composite key
' CodPes_cesp, Empresa_cesp and NumContrato_ce. After the base delete, the matching row is also
' removed from the locally loaded rows. GetInfoData goes the other way and copies the current row
' back into a new info object.
Option Strict
Option Explicit
Imports talledex.uau.info
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Partial Public Class _ContratoEspecialSocioPessoa
#Region " Methods"
	''' <summary>
	''' Entry point for validation in AddNew, Insert and Alter. The Catch only rethrows with Throw,
	''' which keeps the original stack, so any validation exception reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
		Try
			ValidaDadosNotNull(objContratoEspecialSocioPessoaInfo)
		Catch e As Exception
			Throw
		End Try        
	End Sub   
	
	Private Sub ValidaDELETE(ByVal CodPes_cesp as Integer, ByVal Empresa_cesp as Short, ByVal NumContrato_ce as Integer)
		
	End Sub
	
	''' <summary>
	''' Collects every missing field name before throwing, so one exception reports all problems. If
	''' both fields are missing, strErro is "UsrCad_cesp,DataCad_cesp," with its trailing comma, and
	''' that string goes to ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
        Dim strErro As String = ""
        Try
			If objContratoEspecialSocioPessoaInfo.UsrCad_cesp Is Nothing then
				strErro += "UsrCad_cesp,"
			End If
			' A DataCad_cesp equal to the value CDate gives for this midnight literal is reported
			' as missing. A real date at exactly that value is therefore rejected too.
			If objContratoEspecialSocioPessoaInfo.DataCad_cesp = CDate("#12:00:00 AM#") Then
				strErro += "DataCad_cesp,"
			End If
            ' Throws only when at least one field was appended. An info object that passes both
            ' checks returns without side effects.
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
		Catch e As Exception
			Throw
		End Try
	End Sub
	''' <Description>
	''' Sobrecarga do AddNew com Parâmetros
	''' </Description>
	''' <Parameters>
	''' 	<Parameters>
	''' 		<Parameter Name="ContratoEspecialSocioPessoaInfo"> Objeto de informações da tabela ContratoEspecialSocioPessoa </Parameter>
	''' 	</Parameters>
	''' </Parameters>
	''' <Returns>
	''' </Returns>
	Public Overloads Sub AddNew(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
		'Valida dados
		Try
		    ' Validation runs before any row is added or positioned, so invalid input leaves the
		    ' loaded rows untouched.
		    ValidaDados(objContratoEspecialSocioPessoaInfo)
            ' When rows are already loaded, the info's key is looked up first. If a row with that
            ' key exists, the cursor stays on it and the assignments below overwrite it in place
            ' instead of adding a duplicate.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objContratoEspecialSocioPessoaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty set has nothing to match against, so a new row is always added.
                MyBase.AddNew()
            End If
			' The key fields and the two validated fields are copied without checking for null on
			' the info side.
			Me.CodPes_cesp = objContratoEspecialSocioPessoaInfo.CodPes_cesp
			Me.Empresa_cesp = objContratoEspecialSocioPessoaInfo.Empresa_cesp
			Me.UsrCad_cesp = objContratoEspecialSocioPessoaInfo.UsrCad_cesp
			Me.DataCad_cesp = objContratoEspecialSocioPessoaInfo.DataCad_cesp
			Me.NumContrato_ce = objContratoEspecialSocioPessoaInfo.NumContrato_ce
			' Each optional column follows the same rule. A column that is null on the info object
			' becomes null on the row, so a value already on an overwritten row is cleared instead
			' of being kept.
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().ObraInsumo_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().ObraInsumo_cesp)
			Else
				Me.ObraInsumo_cesp = objContratoEspecialSocioPessoaInfo.ObraInsumo_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().ItemProcesso_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().ItemProcesso_cesp)
			Else
				Me.ItemProcesso_cesp = objContratoEspecialSocioPessoaInfo.ItemProcesso_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().InsumoPlanejado_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().InsumoPlanejado_cesp)
			Else
				Me.InsumoPlanejado_cesp = objContratoEspecialSocioPessoaInfo.InsumoPlanejado_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Produto_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Produto_cesp)
			Else
				Me.Produto_cesp = objContratoEspecialSocioPessoaInfo.Produto_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Contrato_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Contrato_cesp)
			Else
				Me.Contrato_cesp = objContratoEspecialSocioPessoaInfo.Contrato_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Item_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Item_cesp)
			Else
				Me.Item_cesp = objContratoEspecialSocioPessoaInfo.Item_cesp
			End If
			If objContratoEspecialSocioPessoaInfo.IsColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Comp_cesp) Then
				Me.SetColumnNull(objContratoEspecialSocioPessoaInfo.ColumnNames().Comp_cesp)
			Else
				Me.Comp_cesp = objContratoEspecialSocioPessoaInfo.Comp_cesp
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub
	''' <Description>
	''' Efetua a inclusão do objeto na base de dados
	''' </Description>
	''' <Inputs>
	''' 	<ContratoEspecialSocioPessoaInfo> objeto de informações da tabela ContratoEspecialSocioPessoa </ContratoEspecialSocioPessoaInfo>
	''' </Inputs>
	Public Overloads Sub Insert(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
		Try            
		    ' The same validation as AddNew, but the info object goes straight to the base Insert
		    ' instead of through the loaded rows.
		    ValidaDados(objContratoEspecialSocioPessoaInfo)
            MyBase.Insert(objContratoEspecialSocioPessoaInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub		
	''' <Description>
	''' Efetua a alteração do objeto na base de dados
	''' </Description>
	''' <Inputs>
	''' 	<ContratoEspecialSocioPessoaInfo> objeto de informações da tabela ContratoEspecialSocioPessoa </ContratoEspecialSocioPessoaInfo>
	''' </Inputs>		
    Public Overloads Sub Alter(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
		Try            
			' An update is validated exactly like an insert, so both required fields must be set
			' even if only optional columns change.
			ValidaDados(objContratoEspecialSocioPessoaInfo)
		    MyBase.Alter(objContratoEspecialSocioPessoaInfo)
        Catch e As Exception
			Throw
		End Try
    End Sub
   	''' <Description>
	''' Efetua a exclusão do objeto na base de dados
	''' </Description>
	''' <Inputs>
	''' 	<ContratoEspecialSocioPessoaInfo> objeto de informações da tabela ContratoEspecialSocioPessoa </ContratoEspecialSocioPessoaInfo>
	''' </Inputs>
	Public Overloads Sub Delete(ByVal CodPes_cesp as Integer, ByVal Empresa_cesp as Short, ByVal NumContrato_ce as Integer)
		'Valida dados
		Try
            ' Only the three key values are placed in objInfo, which is enough because deletion is
            ' addressed by the primary key alone.
            ValidaDELETE(CodPes_cesp, Empresa_cesp, NumContrato_ce)
            Dim objInfo as New ContratoEspecialSocioPessoaInfo()
			objInfo.CodPes_cesp = CodPes_cesp
			objInfo.Empresa_cesp = Empresa_cesp
			objInfo.NumContrato_ce = NumContrato_ce
        Delete(objInfo)
		Catch e As Exception 
			Throw
        End Try
	End Sub
	''' <Description>
	''' Efetua a exclusão do objeto na base de dados
	''' </Description>
    ''' <Inputs>
    ''' 	<ContratoEspecialSocioPessoaInfo> objeto de informações da tabela ContratoEspecialSocioPessoa </ContratoEspecialSocioPessoaInfo>
    ''' </Inputs>
    Public Overloads Sub Delete(objContratoEspecialSocioPessoaInfo as ContratoEspecialSocioPessoaInfo)
         Dim objContratoEspecialSocioPessoa As New ContratoEspecialSocioPessoa
		Try
			' The base class deletes using the info object's key before the loaded rows are
			' checked. The local removal below runs only if MyBase.Delete does not throw.
			ValidaDELETE(objContratoEspecialSocioPessoaInfo.CodPes_cesp, objContratoEspecialSocioPessoaInfo.Empresa_cesp, objContratoEspecialSocioPessoaInfo.NumContrato_ce)
        MyBase.Delete(objContratoEspecialSocioPessoaInfo)
                
            ' With no rows loaded there is no local copy to remove, so only the base delete takes
            ' effect.
            If Me.RowCount <> 0 Then
            
                ' ArmazenarPosicaoEFiltro here and RestaurarPosicaoFiltro after the removal
                ' bracket the FindByPrimaryKey lookup. Keep the two calls paired if steps are
                ' added between them.
                Me.ArmazenarPosicaoEFiltro()
        
                ' apagar o registro
                Dim objInfo as New ContratoEspecialSocioPessoaInfo()
                objInfo.CodPes_cesp = objContratoEspecialSocioPessoaInfo.CodPes_cesp
				objInfo.Empresa_cesp = objContratoEspecialSocioPessoaInfo.Empresa_cesp
				objInfo.NumContrato_ce = objContratoEspecialSocioPessoaInfo.NumContrato_ce
        
                ' encontra o registro pela PK
                Me.FindByPrimaryKey(objInfo)
        
                ' EOF after the lookup means the key was not among the loaded rows, and the local
                ' step is then skipped.
                If Not Me.DefaultView.EOF Then
                    ' apaga o registro
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                	' The acceptance is limited to the current row, the one just deleted, so
                	' pending changes on other loaded rows are left as they are.
                	Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
        
                Me.RestaurarPosicaoFiltro()
            End If
		Catch e As Exception 
		   Throw
		End Try
    End Sub
    ''' <Description>
    ''' Função que retorna o objeto com os dados no banco
    ''' </Description>
    ''' <Inputs>
    ''' </Inputs>
    ''' <Outputs>
    ''' 	<Output> Objeto com as informações obtidas da tabela ContratoEspecialSocioPessoa</Output>
    ''' </Outputs>
    Public Function GetInfoData() As ContratoEspecialSocioPessoaInfo
        Dim objInfo as New ContratoEspecialSocioPessoaInfo()
        
        ' Fields are read unless EOF or BOF holds, where there is no current row; then the
        ' returned info carries only default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            
			' Key and required columns are copied directly. Optional columns below are copied only
			' when not null, so a null column leaves the info object's default value.
			objInfo.CodPes_cesp = Me.CodPes_cesp
			objInfo.Empresa_cesp = Me.Empresa_cesp
			objInfo.UsrCad_cesp = Me.UsrCad_cesp
			objInfo.DataCad_cesp = Me.DataCad_cesp
			objInfo.NumContrato_ce = Me.NumContrato_ce
			If Not Me.IsColumnNull("ObraInsumo_cesp") Then
				objInfo.ObraInsumo_cesp = Me.ObraInsumo_cesp
			End If
			If Not Me.IsColumnNull("ItemProcesso_cesp") Then
				objInfo.ItemProcesso_cesp = Me.ItemProcesso_cesp
			End If
			If Not Me.IsColumnNull("InsumoPlanejado_cesp") Then
				objInfo.InsumoPlanejado_cesp = Me.InsumoPlanejado_cesp
			End If
			If Not Me.IsColumnNull("Produto_cesp") Then
				objInfo.Produto_cesp = Me.Produto_cesp
			End If
			If Not Me.IsColumnNull("Contrato_cesp") Then
				objInfo.Contrato_cesp = Me.Contrato_cesp
			End If
			If Not Me.IsColumnNull("Item_cesp") Then
				objInfo.Item_cesp = Me.Item_cesp
			End If
			If Not Me.IsColumnNull("Comp_cesp") Then
				objInfo.Comp_cesp = Me.Comp_cesp
			End If
        End If

        Return objInfo
    End Function
	
	
#End Region
End Class
