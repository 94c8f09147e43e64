' Lists the installed app packages whose manifest mentions windows.fileExplorerContextMenus and
' lets the user remove one, copy its name or request a restore point. When the form is first
' shown, it sets the PowerShell execution policy for this process and then calls RefreshList.
' RefreshList runs the embedded script on the UI thread and fills ListBox1 with the package names
' the script outputs. Deleting pipes Get-AppxPackage into Remove-AppxPackage for the selected
' name, then rebuilds the list whether or not removal reported errors.
Imports System.Globalization
Imports System.Management.Automation

Public Class Form1
    Public curlang As String = "chs"

    ''' <summary>
    ''' The whole outer XML of each manifest is matched as text, so any occurrence of the name
    ''' counts. A package whose manifest is missing is skipped, and so is one whose manifest throws
    ''' while loading, because the catch block is empty.
    ''' </summary>
    Public RefreshListpsScript As String = "
# Get all installed app packages
$AppPackages = Get-AppxPackage

# Initialize an array to store the names of apps using windows.fileExplorerContextMenus
$AppsUsingContextMenus = @()

# Iterate through all app packages
foreach ($AppPackage in $AppPackages) {
    try {
        # Fetch the AppxManifest.xml content for the current app package
        $AppxManifestPath = Join-Path $AppPackage.InstallLocation 'AppxManifest.xml'
        
        # Check if the AppxManifest.xml file exists
        if (Test-Path $AppxManifestPath) {
            # Load the AppxManifest.xml content as an XML object
            $AppxManifest = [xml](Get-Content $AppxManifestPath)

            # Check if windows.fileExplorerContextMenus is present in the XML content
            $UsesFileExplorerContextMenus = $AppxManifest.DocumentElement.OuterXml -match 'windows.fileExplorerContextMenus'

            # If the app uses windows.fileExplorerContextMenus, add its name to the array
            if ($UsesFileExplorerContextMenus) {
                $AppsUsingContextMenus += $AppPackage.Name
            }
        }
    } catch {
        # Optionally, log the error message
    }
}

# Output the names of apps using windows.fileExplorerContextMenus
$AppsUsingContextMenus

        "
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim cur_culture As CultureInfo = CultureInfo.CurrentCulture
        ' Any culture whose language code is zh, such as zh-TW, also takes the Chinese branch. The
        ' zh-CN test is therefore already covered by the second test.
        If ((cur_culture.Name = "zh-CN") Or (cur_culture.TwoLetterISOLanguageName = "zh")) Then
            ChangeToChinese()
        Else
            ChangeToEnglish()

        End If

    End Sub
    Public Sub Enablepowershell()
        Dim powerShell As PowerShell = Nothing
        Try
            ' startup the command line
            powerShell = PowerShell.Create()

            ' With Scope Process, the policy applies only to the current process, so later
            ' runspaces created by this form can run scripts without changing user or machine
            ' settings.
            powerShell.AddScript("Set-ExecutionPolicy -ExecutionPolicy Unrestricted -Scope Process -Force")
            powerShell.Invoke()

        Catch ex As Exception
            ' A failure here is only reported, and Form1_Shown still goes on to call RefreshList.
            MessageBox.Show(ex.Message)

        Finally
            If powerShell IsNot Nothing Then
                powerShell.Dispose()
            End If
        End Try
    End Sub


    Public Sub RefreshList()

        Label_loading.Visible = True
        Panel_loading.Visible = True


        ' The list is cleared before the script runs, so a run that returns errors leaves it empty
        ' rather than stale.
        ListBox1.Items.Clear()
        Dim ps As PowerShell = PowerShell.Create()
        ps.AddScript(RefreshListpsScript)
        Dim results = ps.Invoke()

        ' If any error record exists, every returned name is discarded and only the errors are
        ' shown.
        If ps.Streams.Error.Count > 0 Then
            For Each err As Object In ps.Streams.Error
                MessageBox.Show(err.ToString())
            Next
        Else
            For Each result In results
                ListBox1.Items.Add(result.ToString())

            Next
        End If
        ps.Dispose()

        Label_loading.Visible = False
        Panel_loading.Visible = False


    End Sub

    Private Sub Btn_del_Click(sender As Object, e As EventArgs) Handles Btn_del.Click
        If ListBox1.SelectedItem IsNot Nothing Then
            Dim selectedItem As String = ListBox1.SelectedItem.ToString()

            ' Only the exact name Microsoft.WindowsNotepad asks for confirmation, and answering No
            ' returns before any PowerShell call.
            If selectedItem = "Microsoft.WindowsNotepad" Then
                If MessageBox.Show(Local_cur_DeleteNotepad, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            Using ps As PowerShell = PowerShell.Create()
                ' Every package that Get-AppxPackage returns for this name is passed down the
                ' pipeline to Remove-AppxPackage.
                ps.AddCommand("Get-AppxPackage").AddParameter("Name", selectedItem).AddCommand("Remove-AppxPackage")
                ps.Invoke()

                ' HadErrors is true for errors from either command. Both branches refresh so the
                ' list shows what actually remains installed.
                If ps.HadErrors Then
                    MessageBox.Show(Local_cur_DeleteFailed)
                    RefreshList()

                Else
                    MessageBox.Show(Local_cur_DeleteSuccess)
                    RefreshList()

                End If
            End Using
        Else
            MessageBox.Show(Local_cur_PleaseSelectAnItem)
        End If

    End Sub

    Private Sub Btn_refresh_Click(sender As Object, e As EventArgs) Handles Btn_refresh.Click
        Label_loading.Visible = True
        Panel_loading.Visible = True
        RefreshList()

    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Refresh and DoEvents let the form paint before the blocking PowerShell work begins.
        Refresh()

        Application.DoEvents()

        Enablepowershell()
        RefreshList()


    End Sub

    Private Sub Btn_restorepoint_Click(sender As Object, e As EventArgs) Handles Btn_restorepoint.Click
        Label_loading.Visible = True
        Panel_loading.Visible = True
        ' The call runs synchronously, and the loading indicators are hidden as soon as it
        ' returns.
        Call RestorePoint.CreateRestorePoint(Local_cur_RestorePointName, 12, 100)
        Label_loading.Visible = False
        Panel_loading.Visible = False
    End Sub

    Private Sub Btn_copyname_Click(sender As Object, e As EventArgs) Handles Btn_copyname.Click
        If ListBox1.SelectedItem IsNot Nothing Then
            Clipboard.SetText(ListBox1.SelectedItem.ToString())
            MessageBox.Show(Local_cur_ItemCopied)
        Else
            MessageBox.Show(Local_cur_PleaseSelectAnItemToCopy)
        End If
    End Sub

    Private Sub Label_readme_Click(sender As Object, e As EventArgs) Handles Label_readme.Click
    End Sub

    Private Sub Link_chs_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_chs.LinkClicked
        ChangeToChinese()
    End Sub

    Private Sub Link_eng_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_eng.LinkClicked
        ChangeToEnglish()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("https://toolsite.example/")

    End Sub
End Class
