''' <summary>
''' A form that shows a set of folder paths, one button per kind of path. Each click handler creates
''' a new CCSvb_CadstarApp_L1 object and asks it for one path string, passing the same fixed "9.1"
''' argument. The result goes into that button's own numbered text box, TextBox1 through TextBox9.
''' The handlers share no state apart from those boxes, so the buttons can be clicked in any order.
''' Button1 empties all nine boxes.
''' </summary>
Public Class FormGetInitialDesignPath

    ''' <summary>
    ''' Fills TextBox1. The helper is created again on every click, so each click repeats the lookup
    ''' instead of reusing an earlier result.
    ''' </summary>
    Private Sub cmdGetInitialDesignPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetInitialDesignPath.Click
        Dim Cadstar As New CCSvb_CadstarApp
        Dim Cadstar_initial_design_path As String
        Dim Cadstar_Level_1 As New CCSvb_CadstarApp_L1
        ' The version argument is a literal string, and the same "9.1" appears in all nine lookup
        ' handlers. Changing the target means editing each call.
        Cadstar_initial_design_path = Cadstar_Level_1.Get_Cadstar_InitialDesignPath("9.1")
        TextBox1.Text = Cadstar_initial_design_path
    End Sub

    ''' <summary>
    ''' Same pattern as the handler above, with its result written to TextBox2.
    ''' </summary>
    Private Sub cmdGetTemplateFilesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetTemplateFilesPath.Click

        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Template_Path As String
        Cadstar_Template_Path = Cadstar_fun.Get_Cadstar_TemplateFilesPath("9.1")
        TextBox2.Text = Cadstar_Template_Path
    End Sub

    ''' <summary>
    ''' Writes its result to TextBox3. An existing value is overwritten, not appended to.
    ''' </summary>
    Private Sub cmdGetMacrosPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetMacrosPath.Click

        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Macros_Path As String
        Cadstar_Macros_Path = Cadstar_fun.Get_Cadstar_MacrosPath("9.1")
        TextBox3.Text = Cadstar_Macros_Path
    End Sub

    Private Sub cmdGetColourFilesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetColourFilesPath.Click
        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Colour_files_Path As String
        Cadstar_Colour_files_Path = Cadstar_fun.Get_Cadstar_ColourFilesPath("9.1")
        TextBox4.Text = Cadstar_Colour_files_Path
    End Sub

    ''' <summary>
    ''' Writes its result to TextBox5, following the same create, call and assign steps.
    ''' </summary>
    Private Sub cmdGetSelectionFilesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetSelectionFilesPath.Click

        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Selection_Files_Path As String
        Cadstar_Selection_Files_Path = Cadstar_fun.Get_Cadstar_SelectionFilesPath("9.1")
        TextBox5.Text = Cadstar_Selection_Files_Path
    End Sub

    Private Sub cmdGetUserFilesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetUserFilesPath.Click

        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_User_Files_Path As String
        Cadstar_User_Files_Path = Cadstar_fun.Get_Cadstar_UserFilesPath("9.1")
        TextBox6.Text = Cadstar_User_Files_Path
    End Sub

    ''' <summary>
    ''' Writes its result to TextBox7.
    ''' </summary>
    Private Sub cmdGetManufacturingOutputPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetManufacturingOutputPath.Click
        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Manufacturing_Output_Path As String
        Cadstar_Manufacturing_Output_Path = Cadstar_fun.Get_Cadstar_ManufacturingOutputPath("9.1")
        TextBox7.Text = Cadstar_Manufacturing_Output_Path
    End Sub

    Private Sub cmdGetOutputReportFilesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetOutputReportFilesPath.Click
        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Output_Report_Path As String
        Cadstar_Output_Report_Path = Cadstar_fun.Get_Cadstar_OutputReportFilesPath("9.1")
        TextBox8.Text = Cadstar_Output_Report_Path
    End Sub

    ''' <summary>
    ''' This handler lacks the cmd prefix the others use, but its Handles clause still wires it to
    ''' its button. It fills the last box, TextBox9.
    ''' </summary>
    Private Sub GetSimulationLibrariesPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSimulationLibrariesPath.Click
        Dim Cadstar_fun As New CCSvb_CadstarApp_L1
        Dim Cadstar_Simulation_Libraries_Path As String
        Cadstar_Simulation_Libraries_Path = Cadstar_fun.Get_Cadstar_SimulationLibraries("9.1")
        TextBox9.Text = Cadstar_Simulation_Libraries_Path
    End Sub


    ''' <summary>
    ''' Resets the form by clearing all nine result boxes without calling the helper, so clicking a
    ''' lookup button afterwards fills its box again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox1.Clear()
        TextBox2.Clear()
        TextBox3.Clear()
        TextBox4.Clear()
        TextBox5.Clear()
        TextBox6.Clear()
        TextBox7.Clear()
        TextBox8.Clear()
        TextBox9.Clear()
    End Sub
End Class
