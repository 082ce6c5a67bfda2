Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        Me.Text = "Keypad Toggler " & versionInfo.FileVersion

        CenterToScreen()

        ' Load keyboard devices when the form loads
        LoadKeyboardDevices()

        Label2.Text = "*Unplug any external keyboard before using it."

        ' Auto-size the rows and columns of the DataGridView
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        ' This runs after loading so the columns sized are the bound ones.
        DataGridView1.AutoResizeColumns()
    End Sub

    ' Event handler for the Disable button click
    Private Sub btnDisable_Click(sender As Object, e As EventArgs) Handles btnDisable.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The cell name must match the InstanceId column added in PopulateDataGridView.
            Dim instanceId As String = DataGridView1.SelectedRows(0).Cells("InstanceId").Value.ToString()
            ' A failed command has shown its error, so no success is reported.
            If Not DisableKeyboard(instanceId) Then Return
            ' Display a success message
            MessageBox.Show("Selected keyboard disabled. Restart required!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Please select a keyboard from the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ' Event handler for the Enable button click
    Private Sub btnEnable_Click(sender As Object, e As EventArgs) Handles btnEnable.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim instanceId As String = DataGridView1.SelectedRows(0).Cells("InstanceId").Value.ToString()
            If Not EnableKeyboard(instanceId) Then Return
            ' Display a success message
            MessageBox.Show("Selected keyboard enabled & working!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Please select a keyboard from the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ' Load keyboard devices into the DataGridView
    Private Sub LoadKeyboardDevices()
        ' Devices whose status is Unknown are left out of the list.
        Dim output As String = RunPowerShellCommand("Get-PnpDevice | Where-Object { $_.Class -eq 'Keyboard' -and $_.Status -ne 'Unknown' } | Select-Object InstanceId, FriendlyName, Status | ConvertTo-Csv -NoTypeInformation")
        PopulateDataGridView(If(output, ""))
    End Sub

    ' Populate the DataGridView with the keyboard devices
    Private Sub PopulateDataGridView(output As String)
        Dim dataTable As New DataTable()
        dataTable.Columns.Add("InstanceId")
        dataTable.Columns.Add("FriendlyName")
        dataTable.Columns.Add("Status")

        ' The first non-empty line is the CSV header written by ConvertTo-Csv. Empty output,
        ' including the error return, gives an empty grid.
        Dim lines() As String = output.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Dim isFirstLine As Boolean = True
        For Each line As String In lines
            If isFirstLine Then
                isFirstLine = False
                Continue For
            End If

            ' This is a plain comma split, so a quoted value containing a comma yields more than
            ' three fields and that row is skipped.
            Dim fields() As String = line.Split(","c)
            If fields.Length = 3 Then
                ' Any status other than OK, such as Error, is shown as Disabled.
                Dim status As String = If(fields(2).Trim(""""c) = "OK", "Enabled", "Disabled")
                dataTable.Rows.Add(fields(0).Trim(""""c), fields(1).Trim(""""c), status)
            End If
        Next

        ' Bind the DataTable to the DataGridView
        DataGridView1.DataSource = dataTable
    End Sub

    ' Disable the selected keyboard using its InstanceId; returns whether the command succeeded
    Private Function DisableKeyboard(instanceId As String) As Boolean
        ' Doubled braces produce the literal braces of the PowerShell script block.
        Dim command As String = $"Get-PnpDevice | Where-Object {{ $_.InstanceId -eq '{EscapePowerShellLiteral(instanceId)}' }} | Disable-PnpDevice -Confirm:$false"
        Return RunPowerShellCommand(command) IsNot Nothing
    End Function

    ' Enable the selected keyboard using its InstanceId; returns whether the command succeeded
    Private Function EnableKeyboard(instanceId As String) As Boolean
        Dim command As String = $"Get-PnpDevice | Where-Object {{ $_.InstanceId -eq '{EscapePowerShellLiteral(instanceId)}' }} | Enable-PnpDevice -Confirm:$false"
        Return RunPowerShellCommand(command) IsNot Nothing
    End Function

    ' Double the quote characters so the value stays inside a single-quoted PowerShell string
    Private Shared Function EscapePowerShellLiteral(value As String) As String
        ' Nothing passes through unchanged.
        If value Is Nothing Then Return value
        ' PowerShell also treats the curly quotes U+2018 to U+201B as single quotes, so each is
        ' doubled too. For example, A'B becomes A''B.
        Return value.Replace("'", "''").Replace(ChrW(8216), ChrW(8216) & ChrW(8216)).Replace(ChrW(8217), ChrW(8217) & ChrW(8217)).Replace(ChrW(8218), ChrW(8218) & ChrW(8218)).Replace(ChrW(8219), ChrW(8219) & ChrW(8219))
    End Function

    ' Run a PowerShell command and return the output
    Private Function RunPowerShellCommand(command As String) As String
        Try
            ' Create a process to run the PowerShell command
            Dim startInfo As New ProcessStartInfo()
            startInfo.FileName = "powershell.exe"
            ' The whole command sits inside double quotes, so commands use only single-quoted
            ' literals.
            startInfo.Arguments = "-NoProfile -ExecutionPolicy Bypass -Command """ & command & """"
            startInfo.Verb = "runas"
            startInfo.RedirectStandardOutput = True
            startInfo.RedirectStandardError = True
            startInfo.UseShellExecute = False
            startInfo.CreateNoWindow = True

            Using psProcess As New Process()
                psProcess.StartInfo = startInfo
                psProcess.Start()

                ' The error output is read alongside, so that neither redirected pipe fills.
                Dim errorOutput As Task(Of String) = psProcess.StandardError.ReadToEndAsync()
                ' Read the output from the process
                Dim output As String = psProcess.StandardOutput.ReadToEnd()
                ' Drain the output before waiting, because waiting first can deadlock once the
                ' redirected pipe buffer fills.
                psProcess.WaitForExit()
                ' A failed command, such as one refused for lack of rights, exits with a non-zero code.
                If psProcess.ExitCode <> 0 Then Throw New Exception(errorOutput.Result)

                Return output
            End Using
        Catch ex As Exception
            MessageBox.Show("Error executing PowerShell command: " & ex.Message)
            ' Callers get Nothing rather than an exception.
            Return Nothing
        End Try
    End Function

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://www.youtube.com/galdanolab")
    End Sub
End Class
