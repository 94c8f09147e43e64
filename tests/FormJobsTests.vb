Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the VB default instance of Form1, as the program shows it, over a packages folder and a
''' restore point folder made here; pwsh and the stand-ins in stubs/ do the work. Every message box
''' a job opens is answered and recorded by Answer.
''' </summary>
Public Class FormJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Extension element whose category marks a package as adding context menu items; the three
    ''' packages built with it are exactly the ones the list test expects to see.
    ''' </summary>
    Private Const ContextMenu As String = "<desktop4:Extension Category=""windows.fileExplorerContextMenus"" />"
    ''' <summary>
    ''' A random folder under the temp path; xUnit builds a new instance for each test, so each test
    ''' gets fresh folders that Dispose deletes.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly packages As String = Path.Combine(root, "packages")
    Private ReadOnly restorePoints As String = Path.Combine(root, "restorepoints")

    ''' <summary>
    ''' Builds five package folders: three with the extension, one without, and one with a broken
    ''' manifest. It then points the program at the folders through environment variables, and
    ''' ManagementClass.InvokeMethod reads RESTORE_POINTS_DIR on every call.
    ''' </summary>
    Public Sub New()
        For Each name In {"Contoso.MenuA", "Fabrikam.MenuB", "Microsoft.WindowsNotepad"}
            AddPackage(name, ContextMenu)
        Next
        AddPackage("Plain.App", "")
        Directory.CreateDirectory(Path.Combine(packages, "Broken.App"))
        ' This manifest is not well-formed XML but still holds the category text, and the list
        ' test expects it to stay out of the list.
        File.WriteAllText(Path.Combine(packages, "Broken.App", "AppxManifest.xml"), "<Package><windows.fileExplorerContextMenus")
        Directory.CreateDirectory(restorePoints)
        Environment.SetEnvironmentVariable("APPX_PACKAGES_DIR", packages)
        Environment.SetEnvironmentVariable("RESTORE_POINTS_DIR", restorePoints)
    End Sub

    Private Sub AddPackage(name As String, extension As String)
        Directory.CreateDirectory(Path.Combine(packages, name))
        ' The desktop4 prefix is declared on Package so the extension element parses, and Identity
        ' Name carries the name that the list shows.
        File.WriteAllText(Path.Combine(packages, name, "AppxManifest.xml"),
            "<Package xmlns:desktop4=""http://schemas.microsoft.com/appx/manifest/desktop/windows10/4""><Identity Name=""" &
            name & """ />" & extension & "</Package>")
    End Sub

    ''' <summary>
    ''' Clearing the default instance makes the next read build a new Form1. The culture is set
    ''' first so the form picks its language as it starts, and DoEvents lets its startup handlers
    ''' run before the test reads it.
    ''' </summary>
    Private Shared Function ShowForm(Optional culture As String = "en-US") As Form1
        Global.Win11ContextMenuDeleter.My.MyProject.Forms.Form1 = Nothing
        Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
        Dim form = Global.Win11ContextMenuDeleter.My.MyProject.Forms.Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' The timer ticks on the UI thread inside each message box's modal loop. Each tick records a
    ''' box's private text once (answered blocks repeats on later ticks) and closes it with reply,
    ''' so shown lists the texts in the order the job opened them.
    ''' </summary>
    Private Shared Function Answer(click As Action, Optional reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim shown As New List(Of String)()
        Dim answered As New HashSet(Of Form)()
        Using timer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        If answered.Add(box) Then
                            shown.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                            box.DialogResult = reply
                        End If
                    Next
                End Sub
            timer.Start()
            click()
        End Using
        Return shown
    End Function

    ''' <summary>
    ''' Values of the public Local fields whose names begin with prefix; comparing two prefixes
    ''' checks that the current set matches one language.
    ''' </summary>
    Private Shared Function Messages(prefix As String) As String()
        Return GetType(Local).GetFields().Where(Function(f) f.Name.StartsWith(prefix)).Select(Function(f) CStr(f.GetValue(Nothing))).ToArray()
    End Function

    ''' <summary>
    ''' Sorted so the assertions don't depend on the order the form adds names.
    ''' </summary>
    Private Shared Function Items(form As Form1) As String()
        Return form.ListBox1.Items.Cast(Of String)().OrderBy(Function(name) name).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheCulturesLanguage()
        Assert.Equal("Win11右键菜单项目删除器", ShowForm("zh-CN").Text)
        Assert.Equal(Messages("Local_chs_"), Messages("Local_cur_"))
        Assert.Equal("Win11 Context Menu Item Deleter", ShowForm("en-US").Text)
        Assert.Equal(Messages("Local_eng_"), Messages("Local_cur_"))
    End Sub

    <Fact>
    Public Sub ListHoldsThePackagesThatAddContextMenuItems()
        Dim form = ShowForm()
        Assert.Equal({"Contoso.MenuA", "Fabrikam.MenuB", "Microsoft.WindowsNotepad"}, Items(form))
        AddPackage("Northwind.MenuC", ContextMenu)
        form.Btn_refresh.PerformClick()
        Assert.Contains("Northwind.MenuC", Items(form))

        ' Without the packages folder, refresh must open exactly one box naming the folder and
        ' leave the list empty.
        Directory.Delete(packages, True)
        Assert.Contains(packages, Assert.Single(Answer(AddressOf form.Btn_refresh.PerformClick)))
        Assert.Empty(Items(form))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedPackage()
        Dim form = ShowForm()
        Assert.Equal({Local_cur_PleaseSelectAnItem}, Answer(AddressOf form.Btn_del.PerformClick))
        form.ListBox1.SelectedItem = "Microsoft.WindowsNotepad"
        Assert.Equal({Local_cur_DeleteNotepad}, Answer(AddressOf form.Btn_del.PerformClick, DialogResult.No))
        ' Answering No keeps all five package folders.
        Assert.Equal(5, Directory.GetDirectories(packages).Length)

        form.ListBox1.SelectedItem = "Contoso.MenuA"
        Assert.Equal({Local_cur_DeleteSuccess}, Answer(AddressOf form.Btn_del.PerformClick))
        Assert.False(Directory.Exists(Path.Combine(packages, "Contoso.MenuA")))
        Assert.Equal({"Fabrikam.MenuB", "Microsoft.WindowsNotepad"}, Items(form))
    End Sub

    <Fact>
    Public Sub CreateRestorePointRecordsOne()
        Dim form = ShowForm()
        ' Take(3) skips the fourth recorded line, CreationTime, which changes on every run.
        Assert.Equal({Local_cur_RestorePointCreateSuccess}, Answer(AddressOf form.Btn_restorepoint.PerformClick))
        Dim recorded = File.ReadAllLines(Assert.Single(Directory.GetFiles(restorePoints)))
        Assert.Equal({"Description=" & Local_cur_RestorePointName, "RestorePointType=12", "EventType=100"}, recorded.Take(3))

        ' With the folder gone, InvokeMethod returns a nonzero ReturnValue, and the failure
        ' message is only checked as a prefix.
        Directory.Delete(restorePoints, True)
        Assert.StartsWith(Local_cur_RestorePointCreateFailed, Assert.Single(Answer(AddressOf form.Btn_restorepoint.PerformClick)))
    End Sub

    <Fact>
    Public Sub CopyNamePutsTheSelectedNameOnTheClipboard()
        Dim form = ShowForm()
        Assert.Equal({Local_cur_PleaseSelectAnItemToCopy}, Answer(AddressOf form.Btn_copyname.PerformClick))
        form.ListBox1.SelectedItem = "Fabrikam.MenuB"
        Assert.Equal({Local_cur_ItemCopied}, Answer(AddressOf form.Btn_copyname.PerformClick))
        Assert.Equal("Fabrikam.MenuB", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub LanguageLinksSwitchEveryText()
        Dim form = ShowForm()
        Dim controlTexts = Function() {form.Text, form.Label_readme.Text, form.Label_loading.Text, form.Btn_copyname.Text,
                                       form.Btn_del.Text, form.Btn_refresh.Text, form.Btn_restorepoint.Text}
        Dim english = controlTexts()
        ' Calls the protected OnLinkClicked with the first link, raising LinkClicked as a user
        ' click would.
        Dim clickLink = Sub(link As LinkLabel) GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})

        clickLink(form.Link_chs)
        Assert.Equal(Messages("Local_chs_"), Messages("Local_cur_"))
        ' Every one of the seven texts must differ from its English value after the switch.
        Assert.All(english.Zip(controlTexts(), Function(before, after) before <> after), AddressOf Assert.True)
        Assert.Equal("删除选中的项目！", form.Btn_del.Text)

        clickLink(form.Link_eng)
        Assert.Equal(Messages("Local_eng_"), Messages("Local_cur_"))
        Assert.Equal(english, controlTexts())
    End Sub

    ''' <summary>
    ''' Also clears the default instance so no form outlives the test. The environment variables
    ''' stay set, but the next constructor overwrites them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Global.Win11ContextMenuDeleter.My.MyProject.Forms.Form1 = Nothing
        Directory.Delete(root, True)
    End Sub
End Class
