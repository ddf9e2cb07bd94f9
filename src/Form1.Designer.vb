<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer
        Me.eventTreeView = New System.Windows.Forms.TreeView
        Me.eventTextBox = New System.Windows.Forms.TextBox
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.eventTreeView)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.eventTextBox)
        Me.splitContainer1.Size = New System.Drawing.Size(512, 294)
        Me.splitContainer1.SplitterDistance = 170
        Me.splitContainer1.TabIndex = 5
        '
        'eventTreeView
        '
        Me.eventTreeView.CheckBoxes = True
        Me.eventTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eventTreeView.Location = New System.Drawing.Point(0, 0)
        Me.eventTreeView.Name = "eventTreeView"
        Me.eventTreeView.Size = New System.Drawing.Size(170, 294)
        Me.eventTreeView.TabIndex = 1
        '
        'eventTextBox
        '
        Me.eventTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eventTextBox.Location = New System.Drawing.Point(0, 0)
        Me.eventTextBox.Multiline = True
        Me.eventTextBox.Name = "eventTextBox"
        Me.eventTextBox.ReadOnly = True
        Me.eventTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.eventTextBox.Size = New System.Drawing.Size(338, 294)
        Me.eventTextBox.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 294)
        Me.Controls.Add(Me.splitContainer1)
        Me.Name = "Form1"
        Me.Text = "イベント"
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.Panel2.PerformLayout()
        Me.splitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents eventTreeView As System.Windows.Forms.TreeView
    Private WithEvents eventTextBox As System.Windows.Forms.TextBox
End Class
