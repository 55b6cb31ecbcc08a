' Switches the plant list form among three interface states by enabling or disabling its search
' fields, their labels, the command buttons and the results grid in one place. SetStatus records
' the requested state in _ListFormStatus before touching any control, so other code can read the
' current state. It then applies the matching set of Enabled flags. A database read-only flag is
' checked afterwards and overrides the chosen state for the add, delete and edit buttons. Errors
' are routed to ProcessError rather than thrown to the caller.
Partial Public Class frmPlants
    Inherits System.Windows.Forms.Form

#Region "Form Code"

    ''' <summary>
    ''' The status is stored even when it matches none of the three cases. In that situation no
    ''' control changes, but the read-only check below still runs. Each case writes every Enabled
    ''' flag explicitly, so the outcome never depends on which state the form was in before.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As ListFormStatus)
        'Enable/disable selected controls depending on status
        Try
            'Set status
            _ListFormStatus = Status

            'do action
            Select Case Status
                ' In the initial state, criteria can be entered and a search run or a new plant
                ' added. The buttons that act on listed results stay off because the grid holds
                ' nothing to act on yet.
                Case ListFormStatus.ListFormInitial
                    'enable all search controls
                    lblPlant.Enabled = True
                    lblSubCode.Enabled = True
                    txtPlantCode.Enabled = True
                    txtPlantSubCode.Enabled = True
                    lblBlock.Enabled = True
                    cboBlock.Enabled = True
                    lblFamily.Enabled = True
                    cboFamily.Enabled = True
                    lblGenus.Enabled = True
                    cboGenus.Enabled = True
                    lblCollection.Enabled = True
                    cboCollection.Enabled = True
                    lblCommonName.Enabled = True
                    txtCommonName.Enabled = True
                    lblHasNotes.Enabled = True
                    cboHasNotes.Enabled = True
                    lblAgeClass.Enabled = True
                    cboAgeClass.Enabled = True
                    lblCondition.Enabled = True
                    cboCondition.Enabled = True
                    lblCategory.Enabled = True
                    cboCategory.Enabled = True
                    lblCategory.Enabled = True
                    cboCategory.Enabled = True
                    lblDead.Enabled = True
                    cboDead.Enabled = True
                    lblLabelled.Enabled = True
                    cboLabelled.Enabled = True
                    lblWork.Enabled = True
                    cboWork.Enabled = True
                    lblTimeframe.Enabled = True
                    cboTimeframe.Enabled = True
                    lblZoning.Enabled = True
                    cboZoning.Enabled = True
                    lblAcceptability.Enabled = True
                    cboRiskAcceptability.Enabled = True
                    lblClimateZone.Enabled = True
                    cboClimateZone.Enabled = True
                    lblVegetationRegion.Enabled = True
                    cboVegetationRegion.Enabled = True
                    lblSoilType.Enabled = True
                    cboSoilType.Enabled = True
                    lblAccession.Enabled = True
                    txtAccession.Enabled = True
                    cmdSelectDetails.Enabled = True
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    ' Inspections, Print, Export, Map, Edit and Delete only become available in
                    ' the ListFormList case below.
                    cmdInspections.Enabled = False
                    cmdPrint.Enabled = False
                    cmdExport.Enabled = False
                    cmdMap.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = False

                    ' The grid is kept disabled alongside the result buttons, so rows cannot be
                    ' selected or acted on until the list state is set.
                    grdData.Enabled = False

                ' The list state matches the initial state for every search control and label. It
                ' differs only in switching on the result buttons and the grid, for example once
                ' Find has filled grdData.
                Case ListFormStatus.ListFormList
                    'enable all search controls
                    lblPlant.Enabled = True
                    lblSubCode.Enabled = True
                    txtPlantCode.Enabled = True
                    txtPlantSubCode.Enabled = True
                    lblBlock.Enabled = True
                    cboBlock.Enabled = True
                    lblFamily.Enabled = True
                    cboFamily.Enabled = True
                    lblGenus.Enabled = True
                    cboGenus.Enabled = True
                    lblCollection.Enabled = True
                    cboCollection.Enabled = True
                    lblCommonName.Enabled = True
                    txtCommonName.Enabled = True
                    lblHasNotes.Enabled = True
                    cboHasNotes.Enabled = True
                    lblAgeClass.Enabled = True
                    cboAgeClass.Enabled = True
                    lblCondition.Enabled = True
                    cboCondition.Enabled = True
                    lblCategory.Enabled = True
                    cboCategory.Enabled = True
                    lblCategory.Enabled = True
                    cboCategory.Enabled = True
                    lblDead.Enabled = True
                    cboDead.Enabled = True
                    lblLabelled.Enabled = True
                    cboLabelled.Enabled = True
                    lblWork.Enabled = True
                    cboWork.Enabled = True
                    lblTimeframe.Enabled = True
                    cboTimeframe.Enabled = True
                    lblZoning.Enabled = True
                    cboZoning.Enabled = True
                    lblAcceptability.Enabled = True
                    cboRiskAcceptability.Enabled = True
                    lblAccession.Enabled = True
                    txtAccession.Enabled = True
                    lblClimateZone.Enabled = True
                    cboClimateZone.Enabled = True
                    lblVegetationRegion.Enabled = True
                    cboVegetationRegion.Enabled = True
                    lblSoilType.Enabled = True
                    cboSoilType.Enabled = True
                    cmdSelectDetails.Enabled = True
                    cmdReset.Enabled = True
                    cmdFind.Enabled = True
                    cmdInspections.Enabled = True
                    cmdPrint.Enabled = True
                    cmdExport.Enabled = True
                    cmdMap.Enabled = True
                    cmdEdit.Enabled = True
                    cmdAdd.Enabled = True
                    cmdDelete.Enabled = True

                    grdData.Enabled = True

                ' The locked state disables every control the other two cases touch, including
                ' Find, Reset and Add, so no new search or change can start. Leaving this state
                ' needs another SetStatus call with the initial or list value.
                Case ListFormStatus.ListFormLocked
                    'Disable all search fields
                    lblPlant.Enabled = False
                    lblSubCode.Enabled = False
                    txtPlantCode.Enabled = False
                    txtPlantSubCode.Enabled = False
                    lblBlock.Enabled = False
                    cboBlock.Enabled = False
                    lblFamily.Enabled = False
                    cboFamily.Enabled = False
                    lblGenus.Enabled = False
                    cboGenus.Enabled = False
                    lblCollection.Enabled = False
                    cboCollection.Enabled = False
                    lblCommonName.Enabled = False
                    txtCommonName.Enabled = False
                    lblHasNotes.Enabled = False
                    cboHasNotes.Enabled = False
                    lblAgeClass.Enabled = False
                    cboAgeClass.Enabled = False
                    lblCondition.Enabled = False
                    cboCondition.Enabled = False
                    lblCategory.Enabled = False
                    cboCategory.Enabled = False
                    lblCategory.Enabled = False
                    cboCategory.Enabled = False
                    lblDead.Enabled = False
                    cboDead.Enabled = False
                    lblLabelled.Enabled = False
                    cboLabelled.Enabled = False
                    lblWork.Enabled = False
                    cboWork.Enabled = False
                    lblTimeframe.Enabled = False
                    cboTimeframe.Enabled = False
                    lblZoning.Enabled = False
                    cboZoning.Enabled = False
                    lblAcceptability.Enabled = False
                    cboRiskAcceptability.Enabled = False
                    lblClimateZone.Enabled = False
                    cboClimateZone.Enabled = False
                    lblVegetationRegion.Enabled = False
                    cboVegetationRegion.Enabled = False
                    lblSoilType.Enabled = False
                    cboSoilType.Enabled = False
                    lblAccession.Enabled = False
                    txtAccession.Enabled = False
                    cmdSelectDetails.Enabled = False
                    cmdReset.Enabled = False
                    cmdFind.Enabled = False
                    cmdInspections.Enabled = False
                    cmdPrint.Enabled = False
                    cmdExport.Enabled = False
                    cmdMap.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    cmdDelete.Enabled = False

                    grdData.Enabled = False

            End Select

            ' This runs after the Select, so it wins over whichever case ran. For example, in the
            ' list state with gblnDBReadOnly true, Add and Delete end up disabled, while Edit
            ' stays enabled but is captioned View.
            If gblnDBReadOnly Then
                cmdAdd.Enabled = False
                cmdDelete.Enabled = False
                ' No line in this method sets the caption back. Once this has run, the button
                ' keeps the text View on later calls made with the flag false, unless other code
                ' resets it.
                cmdEdit.Text = "View"
            End If

            ' This processes pending window messages, so the new enabled and disabled appearance
            ' is painted straight away rather than after the calling code finishes its work.
            My.Application.DoEvents()

        Catch ex As Exception
            ' The form name and method name identify where the error came from. The exception is
            ' not rethrown, so a failure partway through leaves some controls updated and others
            ' not, while _ListFormStatus already holds the new value.
            ProcessError(ex, Me.Name, "SetStatus")
        End Try
    End Sub

#End Region
End Class
