' Pairs checked data columns with checked variable names, moving each pair into the ListViewVarcol
' grid and back again, and closes the import form. Both move handlers share the counter h: the
' forward move uses it as the index of the row it just added and then increments it, and the
' backward move decrements it for each removed row. Both handlers enable ButtonImport only while
' "Mobile Number" is paired, and enable ButtonOK once no variables remain. Errors are shown and
' passed to StoreError.
Partial Public Class FrmODBC
    Inherits System.Windows.Forms.Form

    Private Sub ButtonForward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonForward2.Click
        'Recv. Address fields from listbox and adds to Import Grid
        On Error GoTo err_cmd1_Click
        Dim J As Integer, i As Integer
        If ListViewColumns.Items.Count > 0 Then
            ' Walking backwards means removing a variable does not shift the indexes still to be
            ' visited.
            For i = ListViewVariables.Items.Count - 1 To 0 Step -1
                If ListViewVariables.Items.Item(i).Checked = True Then
                    ' Each checked variable pairs with the checked column of highest index, then
                    ' Exit For stops the search. Columns are neither removed nor unchecked, so one
                    ' column can pair with several variables.
                    For J = ListViewColumns.Items.Count - 1 To 0 Step -1
                        If ListViewColumns.Items.Item(J).Checked = True Then
                            If ListViewVariables.Items.Item(i).Text = "Mobile Number" Then
                                ButtonImport.Enabled = True
                                strMobileCol = ListViewColumns.Items.Item(J).Text
                                ButtonOK.Enabled = (ListViewVariables.Items.Count = 1)
                            End If
                            Me.ListViewVarcol.Items.Add((ListViewColumns.Items.Item(J).Text))
                            ' The variable name goes into SubItems(1), which the backward move
                            ' reads to restore it.
                            Me.ListViewVarcol.Items.Item(h).SubItems.Add(0).Text = ListViewVariables.Items.Item(i).Text
                            h = h + 1
                            Me.ListViewVariables.Items.Item(i).Remove()
                            If ListViewVariables.Items.Count = 0 Then
                                ButtonOK.Enabled = True
                            End If
                            Exit For

                        End If

                    Next J
                End If

            Next i
        Else
            Exit Sub
        End If
        Exit Sub
err_cmd1_Click:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonForward2_Click/FrmODBC> " & Err.Description)
    End Sub

    Private Sub ButtonBackward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackward2.Click
        'Moves Address Fields from Import Grid to Listbox
        Dim i As Integer

        On Error GoTo err_cmd1_Click
        If ListViewVarcol.Items.Count > 0 Then
            ' Also walks backwards so removals keep the remaining indexes valid.
            For i = ListViewVarcol.Items.Count - 1 To 0 Step -1
                If ListViewVarcol.Items.Item(i).Selected = True Then
                    Me.ListViewVariables.Items.Add((ListViewVarcol.Items.Item(i).SubItems(1).Text))
                    If ListViewVarcol.Items.Item(i).SubItems(1).Text = "Mobile Number" Then ButtonImport.Enabled = False
                    If ListViewVariables.Items.Count > 0 Then
                        ButtonOK.Enabled = False
                    End If
                    Me.ListViewVarcol.Items.Item(i).Remove()
                    h = h - 1
                End If

            Next i
        Else
            Exit Sub
        End If
        Exit Sub
err_cmd1_Click:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBackward2_Click/FrmODBC> " & Err.Description)

    End Sub


    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        ' Clears the import flag before the form closes.
        boolImportODBC = False
        Close()
    End Sub
End Class
