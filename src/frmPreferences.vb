''' <summary>
''' Edits application-wide defaults held in the shared mySettings object. When the form is shown,
''' DisplaySettings copies the depreciation model, overhead and profit values and picture options
''' into the controls. Each of two save buttons copies its own group of controls back into
''' mySettings and calls Save. The overhead and profit group is hidden on show, yet its controls are
''' still loaded and written back.
''' </summary>
Public Class frmPreferences

    Private Sub DisplaySettings()
        ' ***** DISPLAY PREFERENCES IN TABS AND RESET APPLICATION *****
        ' does on frmPreferences_Shown
        Try

            ' DEPRECIATION METHOD
            If mySettings.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                rdoAgeBasis.Checked = True
            Else
                ' Any stored model other than ByAgeAndLife selects the condition-basis option.
                rdoConditionBasis.Checked = True
            End If

            ' OVERHEAD AND PROFIT SETTINGS
            txtOverhead.Value = mySettings.DefaultOverhead
            txtProfit.Value = mySettings.DefaultProfit
            chkCumulative.Checked = mySettings.CumulativeOP
            chkSalesTaxPlus.Checked = mySettings.SalesTaxOP

            ' PICTURES CONFIG
            chkPictures.Checked = mySettings.IncludePictures
            chkPicturesZoom.Checked = mySettings.ZoomPictures

        Catch
            ' if it goes wrong, not likely to matter much
        End Try

    End Sub


    '**************************************************************
    '*****                      PREFERENCES                   *****
    '**************************************************************

    Private Sub btnSave2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ***** SAVE PREFERENCES *****
        mySettings.Save()
    End Sub

    Private Sub frmPreferences_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' ******* DISPLAY AND CONFIGURE FORM **********
        Me.grpOverheadProfit.Visible = False
        ' Runs after the group is hidden, so the hidden overhead and profit controls still receive
        ' the stored values, and btnSave1 writes those values back unchanged.
        Me.DisplaySettings()
    End Sub

    Private Sub btnSave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave1.Click
        ' ********************** DEPRECIATION CONFIGURATION ********************** 
        If rdoAgeBasis.Checked = True Then
            mySettings.DepreciationModel = DepreciationModel.ByAgeAndLife
        Else
            ' Stores the literal 1 for the condition-basis choice; on reload it shows as condition
            ' basis because any value other than ByAgeAndLife does.
            mySettings.DepreciationModel = 1
        End If
        mySettings.DefaultOverhead = txtOverhead.Value
        mySettings.DefaultProfit = txtProfit.Value
        mySettings.CumulativeOP = chkCumulative.Checked
        mySettings.SalesTaxOP = chkSalesTaxPlus.Checked
        mySettings.Save()

        ' ********************** NOW DISPLAY MESSAGE ABOUT RESET CONFIGURATION  **********************
        MsgBox("Your preferences have been saved." & vbCrLf & _
        "This changes the default for all new projects that you create." & vbCrLf & _
        "To make the same change to any existing in progress projects you need to" & _
        " visit the 'Edit Project Details' screen", MsgBoxStyle.Information, "Saved")
    End Sub

    Private Sub btnSave3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave3.Click

        ' Only picture options are copied here; depreciation and overhead edits not saved through
        ' btnSave1 stay out of mySettings, though Save still runs.
        mySettings.IncludePictures = chkPictures.Checked
        mySettings.ZoomPictures = chkPicturesZoom.Checked
        mySettings.Save()

    End Sub


End Class
