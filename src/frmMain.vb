' Runs a trip fuel-cost calculator form. The user picks or adds routes with their mileage and
' vehicles with their miles per gallon, picks a fuel type whose price is kept in application
' settings, and gets a total and a per-person cost. Route and vehicle records are held by the
' Route and MilesPerGallon types as entries 1 through RTE_DIAG.UBound and MPG_DIAG.UBound. Every
' add or delete rebuilds the matching combo from those entries and then calls SaveData. Each
' combo's SelectedIndexChanged handler copies the chosen record's value into a textbox, and the
' calculation reads only the textboxes. A successful calculation saves the last-used choices to
' settings, and Load restores them.
Partial Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Load, Unload "

    ' Variable declaration
    Dim cboRoute_TextLock As Boolean = False

    ''' <summary>
    ''' Fills the three combos and restores the last saved choices. Load never writes txtMiles or
    ''' txtMPG itself; those are filled by the combos' SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intLoop As Integer

        ' Load route combo
        cboRoute.Items.Add("<Select/Add Route>")
        For intLoop = 1 To Route.RTE_DIAG.UBound
            cboRoute.Items.Add(Route.RTED(intLoop).Name)
            If Route.RTED(intLoop).Name = GetSetting("Jalveto", "Dr_Gas_Mileage", "cboRoute", "<Select/Add Route>") Then
                cboRoute.Text = Route.RTED(intLoop).Name
            End If
        Next
        If cboRoute.Text = String.Empty Then cboRoute.Text = "<Select/Add Route>"

        ' Load car combo
        cboCars.Items.Add("<Select/Add Vehicle>")
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            cboCars.Items.Add(MilesPerGallon.MPGD(intLoop).Vehicle)
            If MilesPerGallon.MPGD(intLoop).Vehicle = GetSetting("Jalveto", "Dr_Gas_Mileage", "cboCars", "<Select/Add Vehicle>") Then
                cboCars.Text = MilesPerGallon.MPGD(intLoop).Vehicle
            End If
        Next
        If cboCars.Text = String.Empty Then cboCars.Text = "<Select/Add Vehicle>"

        ' Load gas combo
        cboTypeOfGas.Items.Add("Premium")
        cboTypeOfGas.Items.Add("Plus")
        cboTypeOfGas.Items.Add("Regular")
        cboTypeOfGas.Items.Add("Diesel")

        ' Load defaults
        cboTypeOfGas.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "cboTypeOfGas", "Premium")
        ' Trip count and contributor count default to "1" when nothing is saved yet, so a first
        ' calculation divides by one contributor.
        txtTimes.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "txtTimes", "1")
        txtContribs.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "txtContribs", "1")
    End Sub

#End Region

#Region " Calculate "

    ''' <summary>
    ''' Validates all five inputs in a fixed order and stops at the first non-numeric one, selecting
    ''' its text so it can be retyped. Nothing is computed or saved when validation fails. Only the
    ''' textboxes are read, so a route or vehicle affects the result only through the value its
    ''' combo copied in.
    ''' </summary>
    Private Sub lblCalculate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCalculate.LinkClicked
        Dim intCount As Integer
        Dim dblMiles As Double
        Dim intTimes As Integer
        Dim dblMPG As Double
        Dim dblGasCost As Double
        Dim dblTripCost As Double
        Dim dblPerCost As Double
        Dim dblTripGallons As Double

        ' Check input
        If Not IsNumeric(txtMiles.Text) Then
            MsgBox("Please enter a numeric value for Miles of Route!", MsgBoxStyle.Critical, "Error!")
            CommonTasks.Textbox_HighlightText(txtMiles)
            Exit Sub
        ElseIf Not IsNumeric(txtTimes.Text) Then
            MsgBox("Please enter a numeric value for Times Travelled!", MsgBoxStyle.Critical, "Error!")
            CommonTasks.Textbox_HighlightText(txtTimes)
            Exit Sub
        ElseIf Not IsNumeric(txtMPG.Text) Then
            MsgBox("Please enter a numeric value for Fuel Mileage!", MsgBoxStyle.Critical, "Error!")
            CommonTasks.Textbox_HighlightText(txtMPG)
            Exit Sub
        ElseIf Not IsNumeric(txtGasCost.Text) Then
            MsgBox("Please enter a numeric value for Cost of Gas!", MsgBoxStyle.Critical, "Error!")
            CommonTasks.Textbox_HighlightText(txtGasCost)
            Exit Sub
        ElseIf Not IsNumeric(txtContribs.Text) Then
            MsgBox("Please enter a numeric value for Contributors!", MsgBoxStyle.Critical, "Error!")
            CommonTasks.Textbox_HighlightText(txtContribs)
            Exit Sub
        End If

        ' Get values
        dblMiles = CDbl(txtMiles.Text)
        intTimes = CInt(txtTimes.Text)
        dblMPG = CDbl(txtMPG.Text)
        dblGasCost = CDbl(txtGasCost.Text)
        intCount = CInt(txtContribs.Text)

        ' Calculate cost
        dblMiles = dblMiles * intTimes
        ' VB's "/" always yields a Double, so an mpg of 0 gives an infinite or NaN result rather
        ' than an exception. For example, 240 miles at 30 mpg is 8 gallons.
        dblTripGallons = dblMiles / dblMPG
        dblTripCost = dblTripGallons * dblGasCost
        ' Worked example: 120 miles times 2 trips is 240 miles. At 40 mpg that is 6 gallons, at
        ' 2.50 per gallon it costs 15.00, and split among 3 contributors it is 5.00 each.
        dblPerCost = dblTripCost / intCount

        ' Show cost
        lblCost.Text = "TOTAL COST    $" & Format(dblTripCost, "#,###.00")
        ' "#,###.00" gives thousands separators and two decimals but no leading zero, so 1234.5
        ' shows as "1,234.50" and 0.5 shows as ".50".
        lblPerPerson.Text = "PER PERSON    $" & Format(dblPerCost, "#,###.00")

        ' Write data to registry
        Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "cboCars", cboCars.Text)
        ' Stores the same keys that frmMain_Load reads back. The gas price is not stored here; it
        ' is written only by the Edit/Save link.
        Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "cboRoute", cboRoute.Text)
        Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "cboTypeOfGas", cboTypeOfGas.Text)
        Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "txtContribs", txtContribs.Text)
        Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "txtTimes", txtTimes.Text)
    End Sub

#End Region

    ''' <summary>
    ''' The link's caption is the state. "Edit" switches to editing and selects the price, and
    ''' "Save" validates and stores it under the current fuel type. An invalid price leaves the
    ''' caption at "Save", so the user stays in edit mode.
    ''' </summary>
    Private Sub lblEditGas_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEditGas.LinkClicked

        ' Check if edit command
        If lblEditGas.Text = "Edit" Then
            lblEditGas.Text = "Save"
            CommonTasks.Textbox_HighlightText(txtGasCost)
        ElseIf lblEditGas.Text = "Save" Then

            ' Check input
            If Not IsNumeric(txtGasCost.Text) Then
                MsgBox("Please enter a numeric value for Cost of Gas change!", MsgBoxStyle.Critical, "Error!")
                CommonTasks.Textbox_HighlightText(txtGasCost)
                Exit Sub
            End If

            ' Update option
            lblEditGas.Text = "Edit"

            ' Save value
            Select Case cboTypeOfGas.Text
                ' The key names match those read in cboTypeOfGas_SelectedIndexChanged and
                ' txtGasCost_TextChanged. If the combo text is not one of the four listed types,
                ' no case matches and nothing is saved.
                Case "Premium"
                    Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Premium", txtGasCost.Text)
                Case "Plus"
                    Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Plus", txtGasCost.Text)
                Case "Regular"
                    Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Regular", txtGasCost.Text)
                Case "Diesel"
                    Call SaveSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Diesel", txtGasCost.Text)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored price for the chosen fuel type. When no price has been saved for that type,
    ''' the fixed default text given in the call is shown.
    ''' </summary>
    Private Sub cboTypeOfGas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTypeOfGas.SelectedIndexChanged

        ' Show gas cost
        Select Case cboTypeOfGas.Text
            Case "Premium"
                txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Premium", "2.179")
            Case "Plus"
                txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Plus", "2.079")
            Case "Regular"
                txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Regular", "1.979")
            Case "Diesel"
                txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Diesel", "1.799")
        End Select
    End Sub

#Region " Car Stuff "

    ''' <summary>
    ''' Looks up the selected vehicle by name. The delete link is enabled only when a stored record
    ''' matches, so the placeholder or typed text that matches no record leaves it disabled.
    ''' </summary>
    Private Sub cboCars_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCars.SelectedIndexChanged
        Dim intLoop As Integer

        ' Look for matching vehicle
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            If MilesPerGallon.MPGD(intLoop).Vehicle = cboCars.Text Then
                txtMPG.Text = MilesPerGallon.MPGD(intLoop).Value
                lblDeleteCars.Enabled = True
                Exit Sub
            End If
        Next

        ' Disable delete button
        lblDeleteCars.Enabled = False
    End Sub

    ''' <summary>
    ''' Adds a vehicle or updates an existing one. Update mode is chosen when the combo text already
    ''' names a record; otherwise a name is asked for. A blank name, or a cancelled mileage prompt
    ''' that returns empty, ends the handler before any record changes.
    ''' </summary>
    Private Sub lblAddCars_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAddCars.LinkClicked
        Dim intLoop As Integer
        Dim strTitle As String
        Dim strVehicle As String
        Dim strValue As String
        Dim blnUpdate As Boolean

        ' Look for matching vehicle
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            If MilesPerGallon.MPGD(intLoop).Vehicle = cboCars.Text Then
                strVehicle = cboCars.Text
                blnUpdate = True
                Exit For
            End If
        Next

        ' Get vehicle
        If blnUpdate = False Then strVehicle = InputBox("Please enter vehicle name.", "Add Car")
        If strVehicle = "" Then Exit Sub

        ' Get value
        If blnUpdate = True Then
            strTitle = cboCars.Text & "'s Gas Mileage"
        Else
            strTitle = "Fuel Mileage"
        End If
        strValue = InputBox("Please enter vehicle miles per gallon.", strTitle)
        If Not IsNumeric(strValue) Then Exit Sub

        ' Check if a new or updated
        If blnUpdate = False Then
            ' A newly typed name that collides with an existing vehicle is refused, and that
            ' existing vehicle is selected instead.
            For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
                If MilesPerGallon.MPGD(intLoop).Vehicle = strVehicle Then
                    MsgBox("Vehicle already exists!", MsgBoxStyle.Critical, "Error!")
                    cboCars.Text = strVehicle
                    Exit Sub
                End If
            Next

            ' Get new size
            MilesPerGallon.MPG_DIAG.UBound = MilesPerGallon.MPG_DIAG.UBound + 1
            intLoop = MilesPerGallon.MPG_DIAG.UBound
        End If

        ' Replace or add new item
        MilesPerGallon.MPGD(intLoop).Vehicle = strVehicle
        MilesPerGallon.MPGD(intLoop).Value = strValue

        ' Update cbo
        cboCars.Items.Clear()
        cboCars.Items.Add("<Select/Add Vehicle>")
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            cboCars.Items.Add(MilesPerGallon.MPGD(intLoop).Vehicle)
        Next
        cboCars.Text = strVehicle

        ' Save mpg data
        Call MilesPerGallon.SaveData(False)

        ' Notify of new vehicle entry
        If blnUpdate = False Then
            MsgBox("Fuel mileage added for " & cboCars.Text & ".", MsgBoxStyle.Information, "Fuel Mileage Added!")
        Else
            MsgBox("Fuel mileage was updated!", MsgBoxStyle.Information, "Fuel Mileage Updated!")
        End If
    End Sub

#End Region

#Region " Route Stuff "

    ''' <summary>
    ''' Outside edit mode, any change to the price box is replaced by the stored price for the
    ''' current fuel type. This makes the box read-only in effect until "Edit" is clicked and the
    ''' caption reads "Save".
    ''' </summary>
    Private Sub txtGasCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGasCost.TextChanged
        ' Code modification
        If lblEditGas.Text = "Edit" Then
            Select Case cboTypeOfGas.Text
                Case "Premium"
                    txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Premium", "2.179")
                Case "Plus"
                    txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Plus", "2.079")
                Case "Regular"
                    txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Regular", "1.979")
                Case "Diesel"
                    txtGasCost.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "TypeOfGas_Diesel", "1.799")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirrors lblAddCars_LinkClicked for routes. It reuses the matched index in update mode,
    ''' appends a new slot otherwise, refuses duplicate new names, then rebuilds the combo and
    ''' saves. It also copies the mileage into txtMiles directly.
    ''' </summary>
    Private Sub lblAddRoute_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAddRoute.LinkClicked
        Dim intLoop As Integer
        Dim strName As String
        Dim strTitle As String
        Dim strMiles As String
        Dim blnUpdate As Boolean

        ' Look for matching route
        For intLoop = 1 To Route.RTE_DIAG.UBound
            If Route.RTED(intLoop).Name = cboRoute.Text Then
                strName = cboRoute.Text
                blnUpdate = True
                Exit For
            End If
        Next

        ' Get route name
        If blnUpdate = False Then strName = InputBox("Please enter route name.", "Add Route")
        If strName = "" Then Exit Sub

        ' Get miles
        If blnUpdate = True Then
            strTitle = cboRoute.Text & "'s Journey Mileage"
        Else
            strTitle = "Miles of Journey"
        End If
        strMiles = InputBox("Please enter distance of journey.", strTitle)
        If Not IsNumeric(strMiles) Then Exit Sub

        ' Check if new or updated
        If blnUpdate = False Then

            ' Check if route name already used
            For intLoop = 1 To Route.RTE_DIAG.UBound
                If Route.RTED(intLoop).Name = strName Then
                    MsgBox("Route already exists!", MsgBoxStyle.Critical, "Error!")
                    cboRoute.Text = strName
                    Exit Sub
                End If
            Next

            ' Get new size
            Route.RTE_DIAG.UBound = Route.RTE_DIAG.UBound + 1
            intLoop = Route.RTE_DIAG.UBound
        End If

        ' Replace or add new item
        Route.RTED(intLoop).Name = strName
        Route.RTED(intLoop).Miles = strMiles

        ' Update cbo
        cboRoute.Items.Clear()
        cboRoute.Items.Add("<Select/Add Route>")
        For intLoop = 1 To Route.RTE_DIAG.UBound
            cboRoute.Items.Add(Route.RTED(intLoop).Name)
        Next
        cboRoute.Text = strName
        txtMiles.Text = strMiles

        ' Save routes
        Call Route.SaveData(False)
    End Sub

    ''' <summary>
    ''' Copies the matching route's miles into txtMiles and enables delete only when a stored route
    ''' matches the combo text.
    ''' </summary>
    Private Sub cboRoute_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoute.SelectedIndexChanged
        Dim intLoop As Integer

        ' Look for matching route and name
        For intLoop = 1 To Route.RTE_DIAG.UBound
            If Route.RTED(intLoop).Name = cboRoute.Text Then
                txtMiles.Text = Route.RTED(intLoop).Miles
                lblDeleteRoute.Enabled = True
                Exit Sub
            End If
        Next

        ' Disable delete button
        lblDeleteRoute.Enabled = False
    End Sub

    ''' <summary>
    ''' Deletes only the first record whose name matches. The combo is then rebuilt from the updated
    ''' count, and the form is reset to the placeholder with zero miles.
    ''' </summary>
    Private Sub lblDeleteRoute_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDeleteRoute.LinkClicked
        Dim intLoop As Integer

        ' Remove record
        For intLoop = 1 To Route.RTE_DIAG.UBound
            If Route.RTED(intLoop).Name = cboRoute.Text Then
                ' If no record matches, nothing is deleted, but the combo is still rebuilt and the
                ' data is still saved.
                Route.DeleteRecord(intLoop)
                Exit For
            End If
        Next

        ' Update cbo
        cboRoute.Items.Clear()
        cboRoute.Items.Add("<Select/Add Route>")
        For intLoop = 1 To Route.RTE_DIAG.UBound
            cboRoute.Items.Add(Route.RTED(intLoop).Name)
        Next
        cboRoute.Text = "<Select/Add Route>"
        txtMiles.Text = "0"

        ' Save routes
        Call Route.SaveData(False)
    End Sub

    ''' <summary>
    ''' Works the same way as route deletion: it removes the first matching vehicle, rebuilds the
    ''' list, resets the form to the placeholder with 0 mpg, and saves.
    ''' </summary>
    Private Sub lblDeleteCars_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDeleteCars.LinkClicked
        Dim intLoop As Integer

        ' Remove record
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            If MilesPerGallon.MPGD(intLoop).Vehicle = cboCars.Text Then
                MilesPerGallon.DeleteRecord(intLoop)
                Exit For
            End If
        Next

        ' Update cbo
        cboCars.Items.Clear()
        cboCars.Items.Add("<Select/Add Vehicle>")
        For intLoop = 1 To MilesPerGallon.MPG_DIAG.UBound
            cboCars.Items.Add(MilesPerGallon.MPGD(intLoop).Vehicle)
        Next
        cboCars.Text = "<Select/Add Vehicle>"
        txtMPG.Text = "0"

        ' Save mpg
        Call MilesPerGallon.SaveData(False)
    End Sub

#End Region

    ''' <summary>
    ''' Resets the results and inputs to their starting values. The fuel type returns to the last
    ''' saved type rather than a fixed value, and the stored fuel prices are not touched.
    ''' </summary>
    Private Sub lblClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClear.LinkClicked

        ' Clear data
        lblCost.Text = "TOTAL COST    $00,000.00"
        lblPerPerson.Text = "PER PERSON    $00,000.00"
        txtContribs.Text = "1"
        txtTimes.Text = "1"
        cboTypeOfGas.Text = GetSetting("Jalveto", "Dr_Gas_Mileage", "cboTypeOfGas", "Premium")
        cboCars.Text = "<Select/Add Vehicle>"
        cboRoute.Text = "<Select/Add Route>"
        txtMPG.Text = "0"
        txtMiles.Text = "0"
    End Sub

    Private Sub lblAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAbout.LinkClicked
        ' ShowDialog keeps the about form modal, so the main form waits until it closes.
        Dim objForm As New Dr_Gas_Mileage.frmAbout
        objForm.ShowDialog()
    End Sub

End Class
