<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlexButton
    Inherits System.Windows.Forms.UserControl

    'コントロールがフォームから削除されるときの処理をします。
    'UserControl はコンポーネント一覧をクリーンアップします。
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
        Me.pb_Base = New System.Windows.Forms.PictureBox()
        Me.Lb_Message = New System.Windows.Forms.Label()
        CType(Me.pb_Base, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_Base
        '
        Me.pb_Base.Location = New System.Drawing.Point(0, 0)
        Me.pb_Base.Margin = New System.Windows.Forms.Padding(0)
        Me.pb_Base.Name = "pb_Base"
        Me.pb_Base.Size = New System.Drawing.Size(100, 50)
        Me.pb_Base.TabIndex = 1
        Me.pb_Base.TabStop = False
        '
        'Lb_Message
        '
        Me.Lb_Message.AutoSize = True
        Me.Lb_Message.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lb_Message.Location = New System.Drawing.Point(25, 16)
        Me.Lb_Message.Name = "Lb_Message"
        Me.Lb_Message.Size = New System.Drawing.Size(45, 16)
        Me.Lb_Message.TabIndex = 2
        Me.Lb_Message.Text = "Label1"
        '
        'FlexButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Lb_Message)
        Me.Controls.Add(Me.pb_Base)
        Me.Name = "FlexButton"
        Me.Size = New System.Drawing.Size(150, 50)
        CType(Me.pb_Base, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pb_Base As PictureBox
    Friend WithEvents Lb_Message As Label

End Class
