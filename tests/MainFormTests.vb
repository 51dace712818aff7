''' <summary>
''' Drives the main window as a user would. Each test seeds the route and vehicle files and the
''' stored choices, loads them the way Main does and shows the form. It then raises link clicks and
''' answers dialogs through the Dialogs helper. The assertions check the form's text, the saved
''' files and the stored settings, so each action is verified both on screen and on disk.
''' </summary>
Public Class MainFormTests
    Inherits DataFiles

    ''' <summary>
    ''' Loads the two data files as Main does and shows the main window with these choices.
    ''' </summary>
    Private Function Open(ByVal Routes As String, ByVal Vehicles As String, Optional ByVal RouteChoice As String = "", _
                          Optional ByVal CarChoice As String = "", Optional ByVal Grade As String = "Premium") As frmMain
        ' The settings are written before DefaultMain.LoadData runs and before the form exists,
        ' because the form restores them when it loads.
        File.WriteAllText(Route.RTE_DIAG.File_01, Routes)
        File.WriteAllText(MilesPerGallon.MPG_DIAG.File_01, Vehicles)
        Setting("cboRoute", RouteChoice)
        Setting("cboCars", CarChoice)
        Setting("cboTypeOfGas", Grade)
        Setting("TypeOfGas_Premium", "2.179")
        Setting("txtTimes", "1")
        Setting("txtContribs", "1")
        DefaultMain.LoadData()
        Dim form As New frmMain
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub Load_RestoresTheLastChoices()
        Setting("TypeOfGas_Plus", "3.10")
        Using form As frmMain = Open("Home|12||||Work|30|||", "Civic|35|||", "Work", "Civic", "Plus")
            ' The placeholder comes first, then the routes in file order. Choosing Work restores
            ' its 30 miles, and the Plus price comes from its own setting key.
            Assert.Equal({"<Select/Add Route>", "Home", "Work"}, form.cboRoute.Items.Cast(Of String)())
            Assert.Equal("Work", form.cboRoute.Text)
            Assert.Equal("30", form.txtMiles.Text)
            Assert.Equal("Civic", form.cboCars.Text)
            Assert.Equal("35", form.txtMPG.Text)
            Assert.Equal(4, form.cboTypeOfGas.Items.Count)
            Assert.Equal("3.10", form.txtGasCost.Text)
            Assert.True(form.lblDeleteRoute.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Calculate_ShowsTheCosts_AndSavesTheChoices()
        Using form As frmMain = Open("Work|120|||", "Civic|30|||", "Work", "Civic")
            form.txtTimes.Text = "2"
            form.txtContribs.Text = "2"
            Click(form.lblCalculate)
            ' The totals match miles ÷ MPG × price × times: 120 / 30 × 2.179 × 2 = 17.432, shown
            ' as $17.43, and split between two people 8.716 shows as $8.72.
            Assert.Equal("TOTAL COST    $17.43", form.lblCost.Text)
            Assert.Equal("PER PERSON    $8.72", form.lblPerPerson.Text)
            form.txtMiles.Text = "120.5"
            form.txtMPG.Text = "27.5"
            Click(form.lblCalculate)
            ' Here 120.5 / 27.5 × 2.179 × 2 ≈ 19.096, shown as $19.10, so fractional miles and MPG
            ' are accepted; the settings then hold the last calculation's choices.
            Assert.Equal("TOTAL COST    $19.10", form.lblCost.Text)
            Assert.Equal("2", Setting("txtTimes"))
            Assert.Equal("2", Setting("txtContribs"))
            Assert.Equal("Work", Setting("cboRoute"))
        End Using
    End Sub

    <Fact>
    Public Sub Calculate_RefusesANonNumericField_AndSelectsIt()
        Using form As frmMain = Open("", "")
            form.txtContribs.Text = "two"
            Using answers As New Dialogs()
                Click(form.lblCalculate)
                ' One error dialog is expected. Afterwards the bad field is selected whole, three
                ' characters for "two", and the cost label keeps its blank amount.
                Assert.Equal({"Error!"}, answers.Titles)
            End Using
            Assert.Equal(3, form.txtContribs.SelectionLength)
            Assert.Equal("TOTAL COST    $00,000.00", form.lblCost.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GasPrice_EditAndSaveStoresIt_ForTheGrade()
        ' Removing any stored Diesel price makes the form fall back to its built-in one;
        ' DeleteSetting throws ArgumentException when there is nothing to remove, and that is
        ' ignored.
        Try
            DeleteSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Diesel")
        Catch ex As ArgumentException
        End Try
        Using form As frmMain = Open("", "")
            form.cboTypeOfGas.Text = "Diesel"
            Assert.Equal("1.799", form.txtGasCost.Text)
            form.txtGasCost.Text = "9"
            ' Until Edit is clicked, a typed price does not stick.
            Assert.Equal("1.799", form.txtGasCost.Text)

            ' The first click switches the link to Save; a non-numeric price then brings an error
            ' and leaves the link in Save mode.
            Click(form.lblEditGas)
            form.txtGasCost.Text = "cheap"
            Using answers As New Dialogs()
                Click(form.lblEditGas)
                Assert.Equal({"Error!"}, answers.Titles)
            End Using
            Assert.Equal("Save", form.lblEditGas.Text)

            form.txtGasCost.Text = "3.05"
            Click(form.lblEditGas)
            Assert.Equal("Edit", form.lblEditGas.Text)
            Assert.Equal("3.05", Setting("TypeOfGas_Diesel"))
            ' Switching the grade away and back reloads the price from the setting just written.
            form.cboTypeOfGas.Text = "Premium"
            form.cboTypeOfGas.Text = "Diesel"
            Assert.Equal("3.05", form.txtGasCost.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Routes_AddEditRefuseAndDelete_AreSaved()
        Using form As frmMain = Open("Home|12|||", "")
            ' Replies are used in prompt order: Work and 30 add a route, Home and 5 repeat an
            ' existing name, Gym is then cancelled at the miles prompt, and Gym with "far" is
            ' refused.
            Using answers As New Dialogs("Work", "30", "Home", "5", "Gym", Nothing, "Gym", "far")
                Click(form.lblAddRoute)
                Assert.Equal("Home|12||||Work|30|||", File.ReadAllText(Route.RTE_DIAG.File_01))
                Assert.Equal("30", form.txtMiles.Text)
                Assert.True(form.lblDeleteRoute.Enabled)

                form.cboRoute.Text = "<Select/Add Route>"
                Click(form.lblAddRoute)
                Assert.Equal("Home", form.cboRoute.Text)
                form.cboRoute.Text = "<Select/Add Route>"
                Click(form.lblAddRoute)
                Click(form.lblAddRoute)
                ' Only the duplicate Home gets an error after its miles prompt; neither Gym
                ' attempt is added, so UBound stays 2.
                Assert.Equal({"Add Route", "Miles of Journey", "Add Route", "Miles of Journey", "Error!", _
                              "Add Route", "Miles of Journey", "Add Route", "Miles of Journey"}, answers.Titles)
                Assert.Equal(2.0, Route.RTE_DIAG.UBound)
            End Using

            form.cboRoute.Text = "Home"
            Assert.Equal("12", form.txtMiles.Text)
            Using answers As New Dialogs("14")
                ' With an existing route selected, the add link edits its mileage through one
                ' prompt titled with the route's name and rewrites that record in place.
                Click(form.lblAddRoute)
                Assert.Equal({"Home's Journey Mileage"}, answers.Titles)
            End Using
            Assert.Equal("Home|14||||Work|30|||", File.ReadAllText(Route.RTE_DIAG.File_01))

            ' Deleting removes the selected route from the file and the list, resets the miles to
            ' 0 and disables the delete link.
            Click(form.lblDeleteRoute)
            Assert.Equal("Work|30|||", File.ReadAllText(Route.RTE_DIAG.File_01))
            Assert.Equal({"<Select/Add Route>", "Work"}, form.cboRoute.Items.Cast(Of String)())
            Assert.Equal("0", form.txtMiles.Text)
            Assert.False(form.lblDeleteRoute.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Vehicles_AddEditRefuseAndDelete_AreSavedAndConfirmed()
        Using form As frmMain = Open("", "Civic|35|||")
            ' Vehicles follow the route pattern, but each accepted add or update also shows a
            ' confirmation dialog, which the helper records and closes.
            Using answers As New Dialogs("Van", "18", "Civic", "40", "Bike", Nothing)
                Click(form.lblAddCars)
                Assert.Equal("Civic|35||||Van|18|||", File.ReadAllText(MilesPerGallon.MPG_DIAG.File_01))
                Assert.Equal("18", form.txtMPG.Text)
                Assert.True(form.lblDeleteCars.Enabled)

                form.cboCars.Text = "<Select/Add Vehicle>"
                Click(form.lblAddCars)
                Assert.Equal("Civic", form.cboCars.Text)
                form.cboCars.Text = "<Select/Add Vehicle>"
                Click(form.lblAddCars)
                ' The duplicate Civic brings an error and becomes the selection; Bike is cancelled
                ' at its mileage prompt.
                Assert.Equal({"Add Car", "Fuel Mileage", "Fuel Mileage Added!", "Add Car", "Fuel Mileage", _
                              "Error!", "Add Car", "Fuel Mileage"}, answers.Titles)
                Assert.Equal(2.0, MilesPerGallon.MPG_DIAG.UBound)
            End Using

            form.cboCars.Text = "Civic"

            Using answers As New Dialogs("38")
                Click(form.lblAddCars)
                Assert.Equal({"Civic's Gas Mileage", "Fuel Mileage Updated!"}, answers.Titles)
            End Using
            Assert.Equal("Civic|38||||Van|18|||", File.ReadAllText(MilesPerGallon.MPG_DIAG.File_01))

            Click(form.lblDeleteCars)
            Assert.Equal("Van|18|||", File.ReadAllText(MilesPerGallon.MPG_DIAG.File_01))
            Assert.Equal("0", form.txtMPG.Text)
            Assert.False(form.lblDeleteCars.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Clear_ResetsResultsFieldsAndCombos()
        Using form As frmMain = Open("Work|120|||", "Civic|30|||", "Work", "Civic")
            form.txtTimes.Text = "3"
            Click(form.lblCalculate)
            ' Clear drops the result and puts the trip count, both combos and both number fields
            ' back to their starting values.
            Click(form.lblClear)
            Assert.Equal("TOTAL COST    $00,000.00", form.lblCost.Text)
            Assert.Equal("1", form.txtTimes.Text)
            Assert.Equal("<Select/Add Route>", form.cboRoute.Text)
            Assert.Equal("<Select/Add Vehicle>", form.cboCars.Text)
            Assert.Equal("0", form.txtMiles.Text)
            Assert.Equal("0", form.txtMPG.Text)
        End Using
    End Sub

    <Fact>
    Public Sub About_OpensTheAboutDialog()
        Using form As frmMain = Open("", "")
            Using answers As New Dialogs()
                ' The About link opens a modal dialog, and only its title is checked.
                Click(form.lblAbout)
                Assert.Equal({"About Jalveto's Gas Calculator"}, answers.Titles)
            End Using
        End Using
    End Sub
End Class
