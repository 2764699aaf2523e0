''' <summary>
''' Works out, for the current license, which grid columns and which controls on the Main form the
''' user may change, using a table of policy codes held in UserArrays. CheckPolicy reads the names
''' in the first column of UserPolicies.PolicyGrid. For each row index s it reads the matching code
''' from UserArrays(s, 1), so the grid's row order and the array's row order must stay in step. The
''' code is masked down to a single bit chosen by CurrentLicense: a nonzero result unlocks the item
''' and zero locks it. Grid columns get their ReadOnly flag set, other controls get a Tag of
''' "Unlocked" or "Locked", and the two group boxes are also enabled or disabled.
''' </summary>
Module UserArray
    'Array voor de inhoud van de Userpolicies-grid
    Public UserArrays(100, 1) As String
    ''' <summary>
    ''' Each pass compares the names in PolicyGrid column 0 against a grid column name or a fixed
    ''' control name. An item with no matching policy row keeps whatever ReadOnly, Tag or Enabled
    ''' state it already had. When several rows match the same item, every match is applied in turn,
    ''' so the last matching row decides. PolicyCode is fully rewritten on every match, so no value
    ''' carries over between items. The same license mask is written out again in every block, so a
    ''' change to the masking rule has to be made in each of them.
    ''' </summary>
    Public Function CheckPolicy() As Boolean
        '   CheckPolicy()
        ' ==================
        ' Laatste wijziging : 23-06-2008
        ' Toegevoegd :   20-06-2008
        ' ------------------------------------------------------------------------------
        ' Doel : Controleer of policies toegestaan zijn.
        ' ------------------------------------------------------------------------------
        Dim PolicyCode As Integer = 0   'Numerieke voorstelling van de Policycode vb.ARW=7 
        ' i is a grid column index in the first five passes and a PolicyGrid row index in the
        ' later single-loop passes.
        Dim i As Integer
        ' s is a PolicyGrid row index and also the row index into UserArrays. Because UserArrays
        ' has an upper bound of 100, a PolicyGrid with more than 101 rows makes UserArrays(s, 1)
        ' go out of range.
        Dim s As Integer
        ' The bound ColumnCount - 2 leaves the last PCConfig column out, so its ReadOnly state is
        ' never changed here. With fewer than two columns the loop body does not run at all.
        For i = 0 To Main.PCConfig.ColumnCount - 2
            ' Every policy row is scanned for each column with no early exit, so the work grows as
            ' columns times rows, and a later duplicate name overrides an earlier one.
            For s = 0 To UserPolicies.PolicyGrid.RowCount - 1
                ' A column is matched by its Name property, not its header text, against the value
                ' in column 0 of the policy row.
                If Main.PCConfig.Columns.Item(i).Name = UserPolicies.PolicyGrid.Item(0, s).Value Then
                    ' Val reads only the leading number of the stored text. An empty or
                    ' non-numeric entry therefore gives 0 and locks the column, unless the Lic4
                    ' branch below applies.
                    PolicyCode = Val(UserArrays(s, 1))
                    ' Under Lic1 only bit value 1 survives. A stored code of 7 gives 7 And 1 = 1,
                    ' so the column is unlocked, while 6 gives 6 And 1 = 0, so it is locked.
                    If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                    ' Likewise Lic2 keeps only bit value 2 and Lic3 keeps only bit value 4. A
                    ' stored code of 5 gives 0 under Lic2 and 4 under Lic3.
                    If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                    If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                    ' Lic4 ignores the stored code and forces a nonzero value, so every matched
                    ' item is unlocked even when its code is 0. If CurrentLicense equals none of
                    ' the four strings, the raw code is used unmasked and any nonzero code
                    ' unlocks.
                    If CurrentLicense = "Lic4" Then PolicyCode = 99
                    ' Only zero versus nonzero matters; the exact value left after masking is not
                    ' used anywhere else.
                    If PolicyCode <> 0 Then
                        ' Setting ReadOnly on the column applies to all of its cells at once.
                        Main.PCConfig.Columns.Item(i).ReadOnly = False
                    Else
                        Main.PCConfig.Columns.Item(i).ReadOnly = True
                    End If
                End If
            Next
        Next
        ' DataGrid, like PCConfig, leaves its last column out of the check.
        For i = 0 To Main.DataGrid.ColumnCount - 2
            For s = 0 To UserPolicies.PolicyGrid.RowCount - 1
                ' The matching, masking and locking steps are the same as in the PCConfig pass
                ' above.
                If Main.DataGrid.Columns(i).Name = UserPolicies.PolicyGrid.Item(0, s).Value Then
                    PolicyCode = Val(UserArrays(s, 1))
                    If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                    If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                    If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                    If CurrentLicense = "Lic4" Then PolicyCode = 99
                    If PolicyCode <> 0 Then
                        Main.DataGrid.Columns(i).ReadOnly = False
                    Else
                        Main.DataGrid.Columns(i).ReadOnly = True
                    End If
                End If
            Next
        Next
        ' Unlike the other grids, UserGrid is checked over all of its columns.
        For i = 0 To Main.UserGrid.ColumnCount - 1
            For s = 0 To UserPolicies.PolicyGrid.RowCount - 1
                If Main.UserGrid.Columns(i).Name = UserPolicies.PolicyGrid.Item(0, s).Value Then
                    PolicyCode = Val(UserArrays(s, 1))
                    If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                    If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                    If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                    If CurrentLicense = "Lic4" Then PolicyCode = 99
                    If PolicyCode <> 0 Then
                        Main.UserGrid.Columns(i).ReadOnly = False
                    Else
                        Main.UserGrid.Columns(i).ReadOnly = True
                    End If
                End If
            Next
        Next
        ' IOGrid leaves its last column out of the check.
        For i = 0 To Main.IOGrid.ColumnCount - 2
            For s = 0 To UserPolicies.PolicyGrid.RowCount - 1
                If Main.IOGrid.Columns(i).Name = UserPolicies.PolicyGrid.Item(0, s).Value Then
                    PolicyCode = Val(UserArrays(s, 1))
                    If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                    If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                    If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                    If CurrentLicense = "Lic4" Then PolicyCode = 99
                    If PolicyCode <> 0 Then
                        Main.IOGrid.Columns(i).ReadOnly = False
                    Else
                        Main.IOGrid.Columns(i).ReadOnly = True
                    End If
                End If
            Next
        Next
        ' CamGrid leaves its last two columns out. With fewer than three columns nothing in it is
        ' checked.
        For i = 0 To Main.CamGrid.ColumnCount - 3
            For s = 0 To UserPolicies.PolicyGrid.RowCount - 1
                If Main.CamGrid.Columns(i).Name = UserPolicies.PolicyGrid.Item(0, s).Value Then
                    PolicyCode = Val(UserArrays(s, 1))
                    If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                    If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                    If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                    If CurrentLicense = "Lic4" Then PolicyCode = 99
                    If PolicyCode <> 0 Then
                        Main.CamGrid.Columns(i).ReadOnly = False
                    Else
                        Main.CamGrid.Columns(i).ReadOnly = True
                    End If
                End If
            Next
        Next
        'Usergrid eerste rij alleen laten aanpassen wanneer gebruiker de master is 
        If CurrentLicense <> "Lic4" Then
            ' This runs after the UserGrid column pass and works at cell level on row 0 only. For
            ' every license except Lic4, all cells of that row become read-only, with the single
            ' exception of column index 3 under Lic1. UserGrid must have at least one row here, or
            ' Rows(0) fails.
            For i = 0 To Main.UserGrid.ColumnCount - 1
                ' With i = 3 under Lic1 the cell is opened. Under Lic2, Lic3 or any other license
                ' string, column 3 of row 0 is closed like the rest of the row.
                If i = 3 And CurrentLicense = "Lic1" Then
                    Main.UserGrid.Rows(0).Cells(i).ReadOnly = False
                Else
                    Main.UserGrid.Rows(0).Cells(i).ReadOnly = True
                End If
            Next
        End If
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' From here on, each pass looks up one fixed control name in PolicyGrid and records
            ' the decision in that control's Tag. Apart from the two group boxes, this method
            ' changes nothing else on those controls.
            If "MenuStripExit" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.MenuStripExit.Tag = "Unlocked"
                Else
                    Main.MenuStripExit.Tag = "Locked"
                End If
            End If
        Next
        ' Exit and logout are decided by separate policy rows, so one can be locked while the
        ' other stays open.
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "MenuStripLogout" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.MenuStripLogout.Tag = "Unlocked"
                Else
                    Main.MenuStripLogout.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' The policy row must carry the name "MenustripSync" with the spelling used here,
            ' which matches the control's own name.
            If "MenustripSync" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.MenustripSync.Tag = "Unlocked"
                Else
                    Main.MenustripSync.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' The three strip buttons for info, license and upgrade are each looked up by their
            ' own pass and their own policy row.
            If "InfoStripButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.InfoStripButton.Tag = "Unlocked"
                Else
                    Main.InfoStripButton.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "LicenseStripButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.LicenseStripButton.Tag = "Unlocked"
                Else
                    Main.LicenseStripButton.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "UpgradeStripButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.UpgradeStripButton.Tag = "Unlocked"
                Else
                    Main.UpgradeStripButton.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' As in every pass, if no policy row is named "UserGroups", the control's Tag is left
            ' as it was before the call.
            If "UserGroups" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.UserGroups.Tag = "Unlocked"
                Else
                    Main.UserGroups.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' DestinationDir gets its Tag from a single policy row, and the mask rules are the
            ' same as above.
            If "DestinationDir" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.DestinationDir.Tag = "Unlocked"
                Else
                    Main.DestinationDir.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' BackupButton and RestoreButton are checked by separate passes, so they can be locked
            ' independently of each other.
            If "BackupButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.BackupButton.Tag = "Unlocked"
                Else
                    Main.BackupButton.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "RestoreButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.RestoreButton.Tag = "Unlocked"
                Else
                    Main.RestoreButton.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' ClientGroupButton has its own policy row and follows the same zero-versus-nonzero
            ' rule.
            If "ClientGroupButton" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.ClientGroupButton.Tag = "Unlocked"
                Else
                    Main.ClientGroupButton.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' Each of the three DataServer entries (Abort, Start and Port) has its own policy row
            ' and its own pass, so they are decided independently.
            If "DataServerAbort" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.DataServerAbort.Tag = "Unlocked"
                Else
                    Main.DataServerAbort.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "DataServerStart" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.DataServerStart.Tag = "Unlocked"
                Else
                    Main.DataServerStart.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "DataServerPort" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.DataServerPort.Tag = "Unlocked"
                Else
                    Main.DataServerPort.Tag = "Locked"
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' The two group boxes are the only items in this method whose Enabled property is set
            ' along with the Tag. Disabling a container in Windows Forms also disables every
            ' control inside it.
            If "OutputGroupBox" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.OutputGroupBox.Tag = "Unlocked"
                    ' Enabled is set to True explicitly, so a box that an earlier call locked
                    ' becomes usable again once its policy allows it.
                    Main.OutputGroupBox.Enabled = True
                Else
                    Main.OutputGroupBox.Tag = "Locked"
                    Main.OutputGroupBox.Enabled = False
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' InputGroupBox is handled exactly like OutputGroupBox, with its own policy row.
            If "InputGroupBox" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.InputGroupBox.Tag = "Unlocked"
                    Main.InputGroupBox.Enabled = True
                Else
                    Main.InputGroupBox.Tag = "Locked"
                    Main.InputGroupBox.Enabled = False
                End If
            End If
        Next
        '==================================================================================================================================
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' DeleteLog, SaveLog and PrintLog are each matched by exact name in three separate
            ' passes.
            If "DeleteLog" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.DeleteLog.Tag = "Unlocked"
                Else
                    Main.DeleteLog.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "SaveLog" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.SaveLog.Tag = "Unlocked"
                Else
                    Main.SaveLog.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            If "PrintLog" = UserPolicies.PolicyGrid.Item(0, i).Value Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    Main.PrintLog.Tag = "Unlocked"
                Else
                    Main.PrintLog.Tag = "Locked"
                End If
            End If
        Next
        For i = 0 To UserPolicies.PolicyGrid.RowCount - 1
            ' Unlike every other pass, this one uses InStr, so any policy row whose name contains
            ' "CheckDays" anywhere matches. The last such row decides for all four controls. A
            ' cell whose value is Nothing converts to an empty string and gives 0, so it never
            ' matches.
            If InStr(UserPolicies.PolicyGrid.Item(0, i).Value, "CheckDays") <> 0 Then
                PolicyCode = Val(UserArrays(i, 1))
                If CurrentLicense = "Lic1" Then PolicyCode = PolicyCode And 1
                If CurrentLicense = "Lic2" Then PolicyCode = PolicyCode And 2
                If CurrentLicense = "Lic3" Then PolicyCode = PolicyCode And 4
                If CurrentLicense = "Lic4" Then PolicyCode = 99
                If PolicyCode <> 0 Then
                    ' The four day-range controls share a single policy, so they are always
                    ' unlocked together.
                    Main.CheckDays1.Tag = "Unlocked"
                    Main.CheckDays8.Tag = "Unlocked"
                    Main.CheckDays30.Tag = "Unlocked"
                    Main.CheckDaysNolimit.Tag = "Unlocked"
                Else
                    ' When the masked code is 0, all four day-range controls are locked together
                    ' as well.
                    Main.CheckDays1.Tag = "Locked"
                    Main.CheckDays8.Tag = "Locked"
                    Main.CheckDays30.Tag = "Locked"
                    Main.CheckDaysNolimit.Tag = "Locked"
                End If
            End If
        Next
    End Function

End Module
