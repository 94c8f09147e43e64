''' <summary>
''' Keeps every user-facing message in a Chinese set, an English set and a current set, which the
''' rest of the program reads. ChangeToChinese and ChangeToEnglish copy one language into the
''' current set, store "chs" or "eng" in Form1.curlang, and rewrite the text of Form1's readme,
''' loading label, four buttons and title. The current set starts out holding the English strings,
''' so English applies until a switch method runs. A message is read when it is shown, so switching
''' language changes later messages only.
''' </summary>
Module Local

    ''' <summary>
    ''' Each Chinese message has an English twin and a current field with the same suffix; a new
    ''' message needs all three plus an assignment in both switch methods.
    ''' </summary>
    Public Local_chs_DeleteFailed As String = "删除失败"
    Public Local_chs_DeleteSuccess As String = "删除成功，建议立即重启电脑（即使你看到更改已经生效也建议重启以避免触发系统BUG）"
    Public Local_chs_PleaseSelectAnItem As String = "你需要先选中一个你想删除的右键菜单项目"
    Public Local_chs_RestorePointName As String = "Win11右键菜单删除器"
    Public Local_chs_ItemCopied As String = "指定的项目名称已经复制到剪贴板"
    Public Local_chs_PleaseSelectAnItemToCopy As String = "你需要先选中一个你要复制名称的项目"
    Public Local_chs_RestorePointCreateFailed As String = "还原点创建失败。你需要先启用系统的系统还原功能并以管理员身份运行此程序才能创建还原点"
    Public Local_chs_RestorePointCreateSuccess As String = "还原点创建成功"
    Public Local_chs_DeleteNotepad As String =
        "此项目为Windows记事本应用，由于在win11中，记事本以UWP的形式存在，因此如果你删除这个选项，则会直接将记事本应用卸载。你确定要继续删除吗？"


    ''' <summary>
    ''' English set, mirroring the Chinese fields above name for name.
    ''' </summary>
    Public Local_eng_DeleteFailed As String = "Deletion Failed"
    Public Local_eng_DeleteSuccess As String =
        "Deletion Successful, it is recommended to restart the computer immediately (even if you see the changes have taken effect, it is advised to restart to avoid triggering system BUGs)"
    Public Local_eng_PleaseSelectAnItem As String = "You need to select a context menu item you want to delete first"
    Public Local_eng_RestorePointName As String = "Win11 Context Menu Deleter"
    Public Local_eng_ItemCopied As String = "The specified item name has been copied to the clipboard"
    Public Local_eng_PleaseSelectAnItemToCopy As String = "You need to select an item whose name you want to copy first"
    Public Local_eng_RestorePointCreateFailed As String =
        "Restore point creation failed. You need to enable the system restore function of the system and run this program as an administrator to create a restore point"
    Public Local_eng_RestorePointCreateSuccess As String = "Restore point created successfully"
    Public Local_eng_DeleteNotepad As String =
        "This item is the Windows Notepad application. Since Notepad exists as a UWP app in Windows 11, deleting this item will directly uninstall the Notepad application. Are you sure you want to continue deleting?"


    ''' <summary>
    ''' Module initializers fill the current set with English strings; the switch methods later
    ''' replace these values and leave the language sets unchanged.
    ''' </summary>
    Public Local_cur_DeleteFailed As String = Local_eng_DeleteFailed
    Public Local_cur_DeleteSuccess As String = Local_eng_DeleteSuccess
    Public Local_cur_PleaseSelectAnItem As String = Local_eng_PleaseSelectAnItem
    Public Local_cur_RestorePointName As String = Local_eng_RestorePointName
    Public Local_cur_ItemCopied As String = Local_eng_ItemCopied
    Public Local_cur_PleaseSelectAnItemToCopy As String = Local_eng_PleaseSelectAnItemToCopy
    Public Local_cur_RestorePointCreateFailed As String = Local_eng_RestorePointCreateFailed
    Public Local_cur_RestorePointCreateSuccess As String = Local_eng_RestorePointCreateSuccess
    ''' <summary>
    ''' Current warning about the Notepad entry, whose removal the message says uninstalls the
    ''' Notepad app itself.
    ''' </summary>
    Public Local_cur_DeleteNotepad As String = Local_eng_DeleteNotepad


    ''' <summary>
    ''' Sets the language flag, swaps all nine current messages to Chinese, then writes Chinese text
    ''' straight into Form1's controls; any control not listed here keeps its old text.
    ''' </summary>
    Public Sub ChangeToChinese()
        'Main Page
        Form1.curlang = "chs"

        Local_cur_DeleteFailed = Local_chs_DeleteFailed
        Local_cur_DeleteSuccess = Local_chs_DeleteSuccess
        Local_cur_PleaseSelectAnItem = Local_chs_PleaseSelectAnItem
        Local_cur_RestorePointName = Local_chs_RestorePointName
        Local_cur_ItemCopied = Local_chs_ItemCopied
        Local_cur_PleaseSelectAnItemToCopy = Local_chs_PleaseSelectAnItemToCopy
        Local_cur_RestorePointCreateFailed = Local_chs_RestorePointCreateFailed
        Local_cur_RestorePointCreateSuccess = Local_chs_RestorePointCreateSuccess
        Local_cur_DeleteNotepad = Local_chs_DeleteNotepad

        ' Four lines joined with vbCrLf; the English readme has three, lacking the line about
        ' copying a name to search for it.
        Form1.Label_readme.Text = "这个程序可以用来删除Win11资源管理器新版右键菜单的第三方应用项目" & vbCrLf &
            "只需在下面的列表中选择你要删除的项目，然后点击【删除选中的项目】即可。" & vbCrLf &
            "由于列表中显示的是第三方应用的注册名称而非菜单项目名称，因此如果你不知道该删除哪个，也可以复制对应的名称上网搜索相关资料。" & vbCrLf &
            "本程序只支持删除，不支持恢复，若要恢复被删除的选项，你只能重新安装对应的应用；或者在开启了系统还原功能的情况下先提前创建一个还原点以备恢复。"
        Form1.Label_loading.Text = "请稍候..."
        Form1.Btn_copyname.Text = "复制名称到剪贴板"
        Form1.Btn_del.Text = "删除选中的项目！"
        Form1.Btn_refresh.Text = "刷新列表"
        Form1.Btn_restorepoint.Text = "创建还原点"


        Form1.Text = "Win11右键菜单项目删除器"

    End Sub
    ''' <summary>
    ''' Mirror of ChangeToChinese with the English set, covering the same nine messages and the same
    ''' controls.
    ''' </summary>
    Public Sub ChangeToEnglish()


        'Main Page
        Form1.curlang = "eng"
        Local_cur_DeleteFailed = Local_eng_DeleteFailed
        Local_cur_DeleteSuccess = Local_eng_DeleteSuccess
        Local_cur_PleaseSelectAnItem = Local_eng_PleaseSelectAnItem
        Local_cur_RestorePointName = Local_eng_RestorePointName
        Local_cur_ItemCopied = Local_eng_ItemCopied
        Local_cur_PleaseSelectAnItemToCopy = Local_eng_PleaseSelectAnItemToCopy
        Local_cur_RestorePointCreateFailed = Local_eng_RestorePointCreateFailed
        Local_cur_RestorePointCreateSuccess = Local_eng_RestorePointCreateSuccess
        Local_cur_DeleteNotepad = Local_eng_DeleteNotepad


        ' Three lines joined with vbCrLf, matching the Chinese readme except for the missing
        ' copy-and-search line.
        Form1.Label_readme.Text = "This program can be used to delete third-party app items from the new context menu of the Win11 File Explorer." & vbCrLf &
"Just select the item you want to delete from the list below and click [Delete Selected Item]." & vbCrLf &
"This program only supports deletion, not recovery. To recover deleted options, you can only reinstall the corresponding application; or create a restore point for recovery before deleting if the system restore function is enabled."
        Form1.Label_loading.Text = "Please wait..."
        Form1.Btn_copyname.Text = "Copy Name"
        Form1.Btn_del.Text = "Delete Selected Item!"
        Form1.Btn_refresh.Text = "Refresh List"
        Form1.Btn_restorepoint.Text = "Create Restore Point"


        Form1.Text = "Win11 Context Menu Item Deleter"

    End Sub

End Module
