<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadFormat
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoadFormat))
        Me.cmdFileAdd = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstFile = New System.Windows.Forms.ListBox()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLoadNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFolderOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdLoadNew = New System.Windows.Forms.Button()
        Me.cmdEditFormat = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDelSelectOn = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.objMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFileAdd
        '
        Me.cmdFileAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileAdd.Location = New System.Drawing.Point(12, 203)
        Me.cmdFileAdd.Name = "cmdFileAdd"
        Me.cmdFileAdd.Size = New System.Drawing.Size(144, 31)
        Me.cmdFileAdd.TabIndex = 42
        Me.cmdFileAdd.TabStop = False
        Me.cmdFileAdd.Text = "書式ファイルの追加"
        Me.cmdFileAdd.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(258, 203)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(71, 31)
        Me.cmdClose.TabIndex = 39
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 12)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "書式ファイル"
        '
        'lstFile
        '
        Me.lstFile.AllowDrop = True
        Me.lstFile.ContextMenuStrip = Me.objMenu
        Me.lstFile.FormattingEnabled = True
        Me.lstFile.Location = New System.Drawing.Point(12, 24)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.Size = New System.Drawing.Size(228, 147)
        Me.lstFile.TabIndex = 44
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoadNew, Me.mnuEditFormat, Me.ToolStripMenuItem1, Me.mnuFolderOpen})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(206, 76)
        '
        'mnuLoadNew
        '
        Me.mnuLoadNew.Name = "mnuLoadNew"
        Me.mnuLoadNew.Size = New System.Drawing.Size(205, 22)
        Me.mnuLoadNew.Text = "新規・書式を開く"
        '
        'mnuEditFormat
        '
        Me.mnuEditFormat.Name = "mnuEditFormat"
        Me.mnuEditFormat.Size = New System.Drawing.Size(205, 22)
        Me.mnuEditFormat.Text = "編集・書式の編集"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(202, 6)
        '
        'mnuFolderOpen
        '
        Me.mnuFolderOpen.Name = "mnuFolderOpen"
        Me.mnuFolderOpen.Size = New System.Drawing.Size(205, 22)
        Me.mnuFolderOpen.Text = "選択ファイルのフォルダを開く"
        '
        'cmdLoadNew
        '
        Me.cmdLoadNew.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdLoadNew.Location = New System.Drawing.Point(246, 24)
        Me.cmdLoadNew.Name = "cmdLoadNew"
        Me.cmdLoadNew.Size = New System.Drawing.Size(83, 31)
        Me.cmdLoadNew.TabIndex = 45
        Me.cmdLoadNew.TabStop = False
        Me.cmdLoadNew.Text = "書式読込"
        Me.objToolTip.SetToolTip(Me.cmdLoadNew, "書式ファイルを読み込み、新規作成します")
        Me.cmdLoadNew.UseVisualStyleBackColor = True
        '
        'cmdEditFormat
        '
        Me.cmdEditFormat.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEditFormat.Location = New System.Drawing.Point(246, 103)
        Me.cmdEditFormat.Name = "cmdEditFormat"
        Me.cmdEditFormat.Size = New System.Drawing.Size(83, 31)
        Me.cmdEditFormat.TabIndex = 46
        Me.cmdEditFormat.TabStop = False
        Me.cmdEditFormat.Text = "書式編集"
        Me.objToolTip.SetToolTip(Me.cmdEditFormat, "書式ファイルを編集します")
        Me.cmdEditFormat.UseVisualStyleBackColor = True
        '
        'cmdDelSelectOn
        '
        Me.cmdDelSelectOn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelSelectOn.Location = New System.Drawing.Point(246, 140)
        Me.cmdDelSelectOn.Name = "cmdDelSelectOn"
        Me.cmdDelSelectOn.Size = New System.Drawing.Size(83, 31)
        Me.cmdDelSelectOn.TabIndex = 48
        Me.cmdDelSelectOn.TabStop = False
        Me.cmdDelSelectOn.Text = "書式削除"
        Me.objToolTip.SetToolTip(Me.cmdDelSelectOn, "選択ファイルをリストから削除")
        Me.cmdDelSelectOn.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(32, 58)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(243, 24)
        Me.lblMessage.TabIndex = 47
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(15, 178)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(225, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "※ ドラッグ&&ドロップでも追加できます。"
        '
        'frmLoadFormat
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(334, 241)
        Me.Controls.Add(Me.cmdDelSelectOn)
        Me.Controls.Add(Me.cmdEditFormat)
        Me.Controls.Add(Me.cmdLoadNew)
        Me.Controls.Add(Me.cmdFileAdd)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lstFile)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoadFormat"
        Me.Text = "書式読み込み"
        Me.objMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdFileAdd As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lstFile As ListBox
    Friend WithEvents cmdLoadNew As Button
    Friend WithEvents cmdEditFormat As Button
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents objMenu As ContextMenuStrip
    Friend WithEvents mnuLoadNew As ToolStripMenuItem
    Friend WithEvents mnuEditFormat As ToolStripMenuItem
    Friend WithEvents lblMessage As Label
    Friend WithEvents cmdDelSelectOn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuFolderOpen As ToolStripMenuItem
End Class
