''' <summary>
''' Edits one project's details (held in `myProperty`) and writes them back to it. When the form is
''' shown, it sets which parts are visible, fills the company and statement lists from the shared
''' collections, and then copies the project's values into the controls. Save checks the tax rate,
''' copies every control back, calls `myProperty.Save`, and then points the shared `myCompanyInfo`
''' and `myStatement` at the entries whose text matches what was saved. The company and statement
''' buttons open modal editors and refill their lists afterwards.
''' </summary>
Public Class frmProperty

    Private Sub DisplayDetails()
        Try
            'Project Name
            lblProperty.Text = myProperty.PropertyName
            'Loss Details
            txtName.Text = myProperty.PolicyHolder
            txtAddress.Text = myProperty.Address
            txtCity.Text = myProperty.City
            cboState.Text = myProperty.State
            txtZIP.Text = myProperty.ZIP
            txtAdjuster.Text = myProperty.Adjuster
            txtPolicyNumber.Text = myProperty.PolicyNumber
            txtClaimNumber.Text = myProperty.ClaimNumber
            ' The loss date is shown only when there is a claim number. The TextChanged handler
            ' and btnSave keep this same rule.
            If Len(txtClaimNumber.Text) > 0 Then
                lblDate.Visible = True
                dtLossDate.Visible = True
                ' A loss date that is not a date, such as an empty string, leaves the picker at
                ' its current value.
                If IsDate(myProperty.LossDate) Then
                    dtLossDate.Value = CDate(myProperty.LossDate)
                End If
            Else
                lblDate.Visible = False
                dtLossDate.Visible = False
            End If
            ' A TaxRate of 7.5 is shown as "7.50%". btnSave strips the % sign again before
            ' parsing.
            txtSalesTaxRate.Text = Format(myProperty.TaxRate, "0.00") & "%"
            cboCompany.Text = myProperty.CompanyInfo
            cboStatement.Text = myProperty.OpeningStatement

            'Depreciation
            If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then rdoAgeBasis.Checked = True Else rdoConditionBasis.Checked = True
            'Overhead and Profit
            txtOverhead.Value = CDec(myProperty.Overhead)
            txtProfit.Value = CDec(myProperty.Profit)
            chkCumulative.Checked = myProperty.CumulativeOP
            chkSalesTaxPlus.Checked = myProperty.SalesTaxOP
            'Photos
            ' The project's choice is kept even while the preference hides the box.
            chkPictures.Checked = myProperty.IncludePictures
            ' This only ever shows the box. The Shown handler hides it before calling this method.
            If mySettings.IncludePictures Then
                chkPictures.Visible = True
            End If

        Catch ex As Exception
            ' The first failing conversion skips every field after it, so those controls keep
            ' their earlier values.
            MsgBox("Some details of this project could not be shown with error " & ex.Message, MsgBoxStyle.Exclamation, "Project Details")

        End Try
    End Sub

    Private Sub frmProperty_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        grpDepreciation.Visible = True
        ' This group is hidden, but DisplayDetails still fills its controls, and btnSave still
        ' saves them.
        grpOverheadProfit.Visible = False
        chkPictures.Visible = False
        'Populate the Company Comboboxes
        PopulateCompanyInfo()
        PopulateStatements()

        ' The lists are filled first, so the company and statement text set here can match an
        ' existing item.
        DisplayDetails()
    End Sub

    Private Sub PopulateCompanyInfo()
        cboCompany.Items.Clear()
        ' "None" comes first. If it is saved, btnSave finds no company with that Abbrev, unless
        ' one really has it, and `myCompanyInfo` becomes Nothing.
        cboCompany.Items.Add("None")
        For Each objCompanyInfo As clsCompanyInfo In colCompanyInfo
            cboCompany.Items.Add(objCompanyInfo.Abbrev)
        Next
        ' This preselects the shared current company, but DisplayDetails then overwrites it with
        ' the project's own value.
        If Not myCompanyInfo Is Nothing Then cboCompany.SelectedItem = myCompanyInfo.Abbrev

    End Sub

    Private Sub PopulateStatements()
        cboStatement.Items.Clear()
        cboStatement.Items.Add("None")
        For Each objStatement As clsStatement In colStatements
            cboStatement.Items.Add(objStatement.Name)
        Next
        If Not myStatement Is Nothing Then cboStatement.SelectedItem = myStatement.Name

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Strip out the % sign from the TaxRate text
        txtSalesTaxRate.Text = Replace(txtSalesTaxRate.Text, "%", "") 'remove % sign
        'Make sure we got numbers
        If Len(txtSalesTaxRate.Text) > 0 And Not IsNumeric(txtSalesTaxRate.Text) Then
            MsgBox("Sales Tax Rate can only be a number", MsgBoxStyle.Exclamation, "Problem with Sales Tax Rate Entry")
            Exit Sub
        End If
        myProperty.PolicyHolder = txtName.Text
        myProperty.Address = txtAddress.Text
        myProperty.City = txtCity.Text
        myProperty.State = cboState.Text
        myProperty.ZIP = txtZIP.Text
        myProperty.PolicyNumber = txtPolicyNumber.Text
        myProperty.ClaimNumber = txtClaimNumber.Text
        If Len(txtClaimNumber.Text) > 0 Then
            ' Only the date part is kept, as text. DisplayDetails reads it back with IsDate and
            ' CDate.
            myProperty.LossDate = CStr(dtLossDate.Value.Date)
        Else
            myProperty.LossDate = ""
        End If
        myProperty.Adjuster = txtAdjuster.Text
        If Len(txtSalesTaxRate.Text) > 0 Then
            myProperty.TaxRate = CSng(txtSalesTaxRate.Text)
        Else
            myProperty.TaxRate = 0
        End If
        myProperty.CompanyInfo = cboCompany.Text
        myProperty.OpeningStatement = cboStatement.Text
        If rdoAgeBasis.Checked Then myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Else myProperty.DepreciationModel = 1
        myProperty.Overhead = Convert.ToSingle(txtOverhead.Value)
        myProperty.Profit = Convert.ToSingle(txtProfit.Value)
        myProperty.CumulativeOP = chkCumulative.Checked
        myProperty.SalesTaxOP = chkSalesTaxPlus.Checked
        myProperty.IncludePictures = chkPictures.Checked

        ' Save is called only after every field has been assigned from the controls.
        myProperty.Save()

        'Reselect Company and Statement info
        myCompanyInfo = Nothing
        For Each objCompany As clsCompanyInfo In colCompanyInfo
            If objCompany.Abbrev = myProperty.CompanyInfo Then myCompanyInfo = objCompany
        Next
        myStatement = Nothing
        For Each objStatement As clsStatement In colStatements
            If objStatement.Name = myProperty.OpeningStatement Then myStatement = objStatement
        Next
        Me.Close()
    End Sub

    Private Sub txtClaimNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaimNumber.TextChanged
        If Len(txtClaimNumber.Text) > 0 Then
            lblDate.Visible = True
            dtLossDate.Visible = True
        Else
            lblDate.Visible = False
            dtLossDate.Visible = False
        End If
    End Sub

    Private Sub btnCompanyInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyInfo.Click
        Dim mFrmCompanyInfo As New frmCompanyInfo()
        mFrmCompanyInfo.ShowDialog()
        mFrmCompanyInfo.Dispose()

        ' The list is refilled so that changes made in the dialog appear. The saved selection is
        ' set again from `myCompanyInfo`.
        PopulateCompanyInfo()
    End Sub

    Private Sub btnStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatement.Click
        Dim mFrmStatements As New frmStatements()
        mFrmStatements.ShowDialog()
        mFrmStatements.Dispose()
        ' The statement collection is rebuilt first, because PopulateStatements reads from it.
        BuildOpeningStatementCollection()

        PopulateStatements()
    End Sub
End Class
