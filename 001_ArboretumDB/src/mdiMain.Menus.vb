' Menu handlers for the MDI main form, each opening one maintenance, view or export screen. Most
' follow one pattern: optionally close every child with CloseAllChildForms, scan MdiChildren for a
' form with a given Name, focus it if found, or else create it as a maximized child of this form.
' Other items show a modal dialog owned by this form instead. Shared global flags and settings
' decide whether some items may run and what the timeframe summary opens afterwards. Every handler
' inside its Try block sends any exception to ProcessError with this form's name and a routine
' name.
Imports System.Data.OleDb

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    Private Sub mnuViewGPSCheck_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewGPSCheck.Click

        Try
            ' The GPS check depends on corner coordinates held in the shared settings object, so
            ' an empty string stops here with a warning before any dialog is created.
            If gobjSettings.PocketGISCoordinates = "" Then
                MessageBox.Show("This option is only available when " & vbNewLine & _
                    "the Corner Coordinates are set using " & vbNewLine & _
                    "the Database Settings form.", "ArboertumDB - GPS Check", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' Exit Sub inside the Try leaves the handler without reaching ProcessError.
                Exit Sub
            End If

            ' DoEvents lets pending window messages, such as the menu closing and repainting, run
            ' before the modal dialog blocks this thread.
            Application.DoEvents()
            dlgGPSCheck.ShowDialog()
            ' This dialog is used without New, unlike the others in this file, and the reference
            ' is cleared once ShowDialog returns.
            dlgGPSCheck = Nothing

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuViewGPSCheck_Click")
        End Try

    End Sub

    Private Sub mnuProperties_Staff_Click(sender As System.Object, e As System.EventArgs) Handles mnuProperties_Staff.Click

        Try
            Application.DoEvents()
            ' Children are closed before the scan below runs, so the search sees only forms left
            ' open by CloseAllChildForms.
            CloseAllChildForms()

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            ' The loop does not stop at the first match. If two children carry the same Name, each
            ' is focused in turn and the last one ends with focus.
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmStaff" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmStaff
                frmNew.MdiParent = Me
                Application.DoEvents()
                ' The state is set before Show, so the form first appears maximized inside the MDI
                ' client area.
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuProperties_Staff_Click")
        End Try

    End Sub

    Private Sub mnuWorkScheduleMaintenance_Click(sender As System.Object, e As System.EventArgs) Handles mnuWorkScheduleMaintenance.Click

        Try
            Application.DoEvents()
            CloseAllChildForms()
            ' This dialog is modal and owned by this form, so the handler waits here until it
            ' closes. Nothing is reopened afterwards.
            Dim dlgNew As New dlgMaintenance
            dlgNew.ShowDialog(Me)

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuWorkScheduleMaintenance_Click")
        End Try

    End Sub

    Private Sub mnuView_PlantsRequiringWork_Click(sender As System.Object, e As System.EventArgs) Handles mnuView_PlantsRequiringWork.Click

        ' The check sits outside the Try block. Either the live flag or the read-only flag blocks
        ' the work view. Or evaluates both operands, which is harmless for two Boolean globals.
        If gblnIsLive Or gblnDBReadOnly Then
            MessageBox.Show("Plants Requiring Work function is not available when the database is read only.", "ArboretumDB Live", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Unlike the staff and property screens, this view does not close other children, so it
        ' can open next to whatever is already open.
        Try

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmWork" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmWork
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuView_PlantsRequiringWork_Click")
        End Try

    End Sub

    Private Sub mnuView_WorkSchedule_Click_1(sender As System.Object, e As System.EventArgs) Handles mnuView_WorkSchedule.Click

        ' No CloseAllChildForms call here either, so an existing schedule window is reused and
        ' other windows stay open.
        Try
            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmSchedule" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmSchedule
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuView_WorkSchedule_Click")
        End Try
    End Sub

    Private Sub BGCIPlantDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuView_BGCIPlantData.Click

        Try

            ' The summary dialog opens modally over the current children without closing them.
            Application.DoEvents()
            Dim dlgPlantWorkType As New dlgBgciSummary
            dlgPlantWorkType.ShowDialog(Me)

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuView_BGCIPlantData_Click")
        End Try

    End Sub


    Private Sub mnuView_TimeframeSummary_Click(sender As System.Object, e As System.EventArgs) Handles mnuView_TimeframeSummary.Click

        Try
            ' The dialog runs first. Whatever it leaves in the two startup flags decides what
            ' opens once it returns.
            Application.DoEvents()
            Dim dlgPlantWorkType As New dlgTimeframeSummary
            dlgPlantWorkType.ShowDialog(Me)

            ' The plants flag is checked before the inspections flag, so if both are True only the
            ' plants path runs. For example, plants True and inspections True gives a reset and
            ' refreshed frmPlants, and frmInspections is not touched.
            If gblnStartupShowPlants Then
                ' check for existing window and give it focus if one exists
                Dim blnFound As Boolean = True
                For Each childForm As Form In Me.MdiChildren
                    If childForm.Name = "frmPlants" Then
                        blnFound = False
                        ' The cast relies on the Name check. A child of another type that is named
                        ' frmPlants would throw InvalidCastException here, which ends in
                        ' ProcessError.
                        Dim frmPlants As frmPlants = CType(childForm, frmPlants)
                        frmPlants.Focus()
                        ' doReset runs before ShowRequiredWork, and DoEvents between them lets the
                        ' reset repaint before the required-work view is applied.
                        frmPlants.doReset()
                        Application.DoEvents()
                        frmPlants.ShowRequiredWork()
                        ' Cleared here as a new window's Shown clears it, so a later Show
                        ' Inspections or Close does not show the plants again.
                        gblnStartupShowPlants = False
                    End If
                Next

                If (blnFound) Then
                    Application.DoEvents()
                    ' A new plants window is shown without being maximized and without a
                    ' ShowRequiredWork call here. The plants flag is left set for that window's
                    ' own handling.
                    Dim frmNew As New frmPlants
                    frmNew.MdiParent = Me
                    frmNew.Show()
                End If
            Else
                If gblnStartupShowInspections Then
                    ' check for existing window and give it focus if one exists
                    Dim blnFound As Boolean = True
                    For Each childForm As Form In Me.MdiChildren
                        If childForm.Name = "frmInspections" Then
                            blnFound = False
                            Dim frmInspections As frmInspections = CType(childForm, frmInspections)
                            frmInspections.Focus()
                            ' An existing inspections window gets the same reset and refresh
                            ' sequence as plants, but gblnStartupShowInspections is not cleared in
                            ' this branch.
                            frmInspections.doReset()
                            Application.DoEvents()
                            frmInspections.ShowRequiredWork()
                        End If
                    Next

                    If (blnFound) Then
                        Application.DoEvents()
                        Dim frmNew As New frmInspections
                        frmNew.MdiParent = Me
                        frmNew.Show()
                        ' A new inspections window has ShowRequiredWork called right after Show,
                        ' unlike a new plants window.
                        frmNew.ShowRequiredWork()
                    End If
                End If
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuView_TimeframeSummary_Click")
        End Try
    End Sub

    Private Sub ClimateZonesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClimateZonesToolStripMenuItem.Click

        Try
            Application.DoEvents()
            ' Climate zones, soil types and vegetation regions each clear all children first and
            ' then open as a single maximized child.
            CloseAllChildForms()

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmClimateZones" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmClimateZones
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "ClimateZonesToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub mnuPropertiesSoilTypes_Click(sender As System.Object, e As System.EventArgs) Handles mnuPropertiesSoilTypes.Click

        Try
            Application.DoEvents()
            CloseAllChildForms()

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmSoilTypes" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmSoilTypes
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuPropertiesSoilTypes_Click")
        End Try
    End Sub

    Private Sub mnuPropertiesVegetationRegion_Click(sender As System.Object, e As System.EventArgs) Handles mnuPropertiesVegetationRegion.Click

        Try
            Application.DoEvents()
            CloseAllChildForms()

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmVegetationRegions" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmVegetationRegions
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuPropertiesVegetationRegion_Click")
        End Try
    End Sub

    Private Sub mnuExportForWebsite_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportForWebsite.Click

        Try
            Application.DoEvents()
            ' All children are closed before the modal export dialog opens, so no child window is
            ' open while the export runs.
            CloseAllChildForms()
            Dim dlgExportAll As New dlgExportAll
            dlgExportAll.ShowDialog(Me)

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuExportForWebsite_Click")
        End Try
    End Sub

    Private Sub mnuViewObservations_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewObservations.Click

        ' Observations, like the work views, open beside existing children rather than replacing
        ' them.
        Try

            ' check for existing window and give it focus if one exists
            Dim blnFound As Boolean = True
            For Each childForm As Form In Me.MdiChildren
                If childForm.Name = "frmObservations" Then
                    blnFound = False
                    childForm.Focus()
                End If
            Next

            If (blnFound) Then
                Application.DoEvents()
                Dim frmNew As New frmObservations
                frmNew.MdiParent = Me
                Application.DoEvents()
                frmNew.WindowState = FormWindowState.Maximized
                frmNew.Show()
            End If

        Catch excError As Exception
            ProcessError(excError, Me.Name, "mnuViewObservations_Click")
        End Try
    End Sub

End Class
