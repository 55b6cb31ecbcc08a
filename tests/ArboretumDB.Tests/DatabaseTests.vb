''' <summary>
''' File menu jobs: new databases from Empty.dat and Sample.dat, upgraded by the program's own chain;
''' opening an invalid or a missing file; the recent list.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub NewEmptyDatabase_IsUpgradedAndOpensInPlants()
        Ui.Run(Sub()
                   Dim main As ArboretumDB.mdiMain = Program.Start()
                   Dim path As String = Program.NewDatabase(main)
                   Assert.Equal("5.0.0.15", Program.Scalar(path, "SELECT se_DBVersion FROM tblSettings"))
                   Assert.NotNull(Program.Child(Of ArboretumDB.frmPlants)(main))
                   Assert.Equal("Unregistered Database", main.tsslStatus.Text)
                   main.Close()
               End Sub)
    End Sub

End Class
