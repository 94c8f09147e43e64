<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Btn_del = New System.Windows.Forms.Button()
        Me.Btn_refresh = New System.Windows.Forms.Button()
        Me.Label_loading = New System.Windows.Forms.Label()
        Me.Label_readme = New System.Windows.Forms.Label()
        Me.Btn_restorepoint = New System.Windows.Forms.Button()
        Me.Btn_copyname = New System.Windows.Forms.Button()
        Me.Link_eng = New System.Windows.Forms.LinkLabel()
        Me.Link_chs = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_loading = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel_loading.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 17
        Me.ListBox1.Location = New System.Drawing.Point(26, 208)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(302, 208)
        Me.ListBox1.TabIndex = 0
        '
        'Btn_del
        '
        Me.Btn_del.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_del.Location = New System.Drawing.Point(339, 378)
        Me.Btn_del.Name = "Btn_del"
        Me.Btn_del.Size = New System.Drawing.Size(161, 38)
        Me.Btn_del.TabIndex = 1
        Me.Btn_del.Text = "Button1"
        Me.Btn_del.UseVisualStyleBackColor = True
        '
        'Btn_refresh
        '
        Me.Btn_refresh.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_refresh.Location = New System.Drawing.Point(26, 179)
        Me.Btn_refresh.Name = "Btn_refresh"
        Me.Btn_refresh.Size = New System.Drawing.Size(108, 23)
        Me.Btn_refresh.TabIndex = 2
        Me.Btn_refresh.Text = "Button1"
        Me.Btn_refresh.UseVisualStyleBackColor = True
        '
        'Label_loading
        '
        Me.Label_loading.Font = New System.Drawing.Font("微软雅黑", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_loading.Location = New System.Drawing.Point(18, 41)
        Me.Label_loading.Name = "Label_loading"
        Me.Label_loading.Size = New System.Drawing.Size(178, 25)
        Me.Label_loading.TabIndex = 3
        Me.Label_loading.Text = "Label1"
        Me.Label_loading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_readme
        '
        Me.Label_readme.AutoEllipsis = True
        Me.Label_readme.AutoSize = True
        Me.Label_readme.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_readme.Location = New System.Drawing.Point(25, 40)
        Me.Label_readme.MaximumSize = New System.Drawing.Size(571, 0)
        Me.Label_readme.Name = "Label_readme"
        Me.Label_readme.Size = New System.Drawing.Size(46, 17)
        Me.Label_readme.TabIndex = 4
        Me.Label_readme.Text = "Label1"
        '
        'Btn_restorepoint
        '
        Me.Btn_restorepoint.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_restorepoint.Location = New System.Drawing.Point(339, 302)
        Me.Btn_restorepoint.Name = "Btn_restorepoint"
        Me.Btn_restorepoint.Size = New System.Drawing.Size(161, 23)
        Me.Btn_restorepoint.TabIndex = 5
        Me.Btn_restorepoint.Text = "Button1"
        Me.Btn_restorepoint.UseVisualStyleBackColor = True
        '
        'Btn_copyname
        '
        Me.Btn_copyname.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_copyname.Location = New System.Drawing.Point(339, 334)
        Me.Btn_copyname.Name = "Btn_copyname"
        Me.Btn_copyname.Size = New System.Drawing.Size(161, 23)
        Me.Btn_copyname.TabIndex = 6
        Me.Btn_copyname.Text = "Button1"
        Me.Btn_copyname.UseVisualStyleBackColor = True
        '
        'Link_eng
        '
        Me.Link_eng.AutoSize = True
        Me.Link_eng.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Link_eng.Location = New System.Drawing.Point(12, 9)
        Me.Link_eng.Name = "Link_eng"
        Me.Link_eng.Size = New System.Drawing.Size(49, 17)
        Me.Link_eng.TabIndex = 7
        Me.Link_eng.TabStop = True
        Me.Link_eng.Text = "English"
        '
        'Link_chs
        '
        Me.Link_chs.AutoSize = True
        Me.Link_chs.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Link_chs.Location = New System.Drawing.Point(67, 9)
        Me.Link_chs.Name = "Link_chs"
        Me.Link_chs.Size = New System.Drawing.Size(56, 17)
        Me.Link_chs.TabIndex = 8
        Me.Link_chs.TabStop = True
        Me.Link_chs.Text = "简体中文"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 428)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "v1.01"
        '
        'Panel_loading
        '
        Me.Panel_loading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_loading.Controls.Add(Me.Label_loading)
        Me.Panel_loading.Location = New System.Drawing.Point(212, 155)
        Me.Panel_loading.Name = "Panel_loading"
        Me.Panel_loading.Size = New System.Drawing.Size(219, 106)
        Me.Panel_loading.TabIndex = 10
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(541, 431)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(83, 17)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Toolsite.example"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 457)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Panel_loading)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Link_chs)
        Me.Controls.Add(Me.Link_eng)
        Me.Controls.Add(Me.Btn_copyname)
        Me.Controls.Add(Me.Btn_restorepoint)
        Me.Controls.Add(Me.Label_readme)
        Me.Controls.Add(Me.Btn_refresh)
        Me.Controls.Add(Me.Btn_del)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.Panel_loading.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Btn_del As Button
    Friend WithEvents Btn_refresh As Button
    Friend WithEvents Label_loading As Label
    Friend WithEvents Label_readme As Label
    Friend WithEvents Btn_restorepoint As Button
    Friend WithEvents Btn_copyname As Button
    Friend WithEvents Link_eng As LinkLabel
    Friend WithEvents Link_chs As LinkLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel_loading As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
