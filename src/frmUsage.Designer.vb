<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsage))
    Me.txtUsage = New System.Windows.Forms.TextBox
    Me.picUsage = New System.Windows.Forms.PictureBox
    Me.tabMain = New System.Windows.Forms.TabControl
    Me.tpgGeneral = New System.Windows.Forms.TabPage
    Me.tpgDefinition = New System.Windows.Forms.TabPage
    Me.txtDefinition = New System.Windows.Forms.TextBox
    Me.tpgExample = New System.Windows.Forms.TabPage
    Me.txtExample = New System.Windows.Forms.TextBox
    Me.tpgFAQ = New System.Windows.Forms.TabPage
    Me.txtFAQs = New System.Windows.Forms.TextBox
    CType(Me.picUsage, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabMain.SuspendLayout()
    Me.tpgGeneral.SuspendLayout()
    Me.tpgDefinition.SuspendLayout()
    Me.tpgExample.SuspendLayout()
    Me.tpgFAQ.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtUsage
    '
    Me.txtUsage.BackColor = System.Drawing.Color.White
    Me.txtUsage.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtUsage.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtUsage.Location = New System.Drawing.Point(3, 3)
    Me.txtUsage.Multiline = True
    Me.txtUsage.Name = "txtUsage"
    Me.txtUsage.ReadOnly = True
    Me.txtUsage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtUsage.Size = New System.Drawing.Size(827, 283)
    Me.txtUsage.TabIndex = 0
    '
    'picUsage
    '
    Me.picUsage.BackColor = System.Drawing.Color.White
    Me.picUsage.Location = New System.Drawing.Point(4, 4)
    Me.picUsage.Name = "picUsage"
    Me.picUsage.Size = New System.Drawing.Size(719, 200)
    Me.picUsage.TabIndex = 1
    Me.picUsage.TabStop = False
    '
    'tabMain
    '
    Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tabMain.Controls.Add(Me.tpgGeneral)
    Me.tabMain.Controls.Add(Me.tpgDefinition)
    Me.tabMain.Controls.Add(Me.tpgExample)
    Me.tabMain.Controls.Add(Me.tpgFAQ)
    Me.tabMain.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain.ItemSize = New System.Drawing.Size(203, 33)
    Me.tabMain.Location = New System.Drawing.Point(4, 210)
    Me.tabMain.Name = "tabMain"
    Me.tabMain.SelectedIndex = 0
    Me.tabMain.Size = New System.Drawing.Size(841, 330)
    Me.tabMain.TabIndex = 2
    '
    'tpgGeneral
    '
    Me.tpgGeneral.Controls.Add(Me.txtUsage)
    Me.tpgGeneral.Location = New System.Drawing.Point(4, 37)
    Me.tpgGeneral.Name = "tpgGeneral"
    Me.tpgGeneral.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgGeneral.Size = New System.Drawing.Size(833, 289)
    Me.tpgGeneral.TabIndex = 0
    Me.tpgGeneral.Text = "General Description"
    Me.tpgGeneral.UseVisualStyleBackColor = True
    '
    'tpgDefinition
    '
    Me.tpgDefinition.Controls.Add(Me.txtDefinition)
    Me.tpgDefinition.Location = New System.Drawing.Point(4, 37)
    Me.tpgDefinition.Name = "tpgDefinition"
    Me.tpgDefinition.Padding = New System.Windows.Forms.Padding(3)
    Me.tpgDefinition.Size = New System.Drawing.Size(833, 289)
    Me.tpgDefinition.TabIndex = 1
    Me.tpgDefinition.Text = "Definitions"
    Me.tpgDefinition.UseVisualStyleBackColor = True
    '
    'txtDefinition
    '
    Me.txtDefinition.BackColor = System.Drawing.Color.White
    Me.txtDefinition.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtDefinition.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDefinition.Location = New System.Drawing.Point(3, 3)
    Me.txtDefinition.Multiline = True
    Me.txtDefinition.Name = "txtDefinition"
    Me.txtDefinition.ReadOnly = True
    Me.txtDefinition.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtDefinition.Size = New System.Drawing.Size(827, 283)
    Me.txtDefinition.TabIndex = 1
    '
    'tpgExample
    '
    Me.tpgExample.Controls.Add(Me.txtExample)
    Me.tpgExample.Location = New System.Drawing.Point(4, 37)
    Me.tpgExample.Name = "tpgExample"
    Me.tpgExample.Size = New System.Drawing.Size(833, 289)
    Me.tpgExample.TabIndex = 2
    Me.tpgExample.Text = "Examples"
    Me.tpgExample.UseVisualStyleBackColor = True
    '
    'txtExample
    '
    Me.txtExample.BackColor = System.Drawing.Color.White
    Me.txtExample.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtExample.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtExample.Location = New System.Drawing.Point(0, 0)
    Me.txtExample.Multiline = True
    Me.txtExample.Name = "txtExample"
    Me.txtExample.ReadOnly = True
    Me.txtExample.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtExample.Size = New System.Drawing.Size(833, 289)
    Me.txtExample.TabIndex = 1
    '
    'tpgFAQ
    '
    Me.tpgFAQ.Controls.Add(Me.txtFAQs)
    Me.tpgFAQ.Location = New System.Drawing.Point(4, 37)
    Me.tpgFAQ.Name = "tpgFAQ"
    Me.tpgFAQ.Size = New System.Drawing.Size(833, 289)
    Me.tpgFAQ.TabIndex = 3
    Me.tpgFAQ.Text = "FAQs"
    Me.tpgFAQ.UseVisualStyleBackColor = True
    '
    'txtFAQs
    '
    Me.txtFAQs.BackColor = System.Drawing.Color.White
    Me.txtFAQs.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtFAQs.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtFAQs.Location = New System.Drawing.Point(0, 0)
    Me.txtFAQs.Multiline = True
    Me.txtFAQs.Name = "txtFAQs"
    Me.txtFAQs.ReadOnly = True
    Me.txtFAQs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtFAQs.Size = New System.Drawing.Size(833, 289)
    Me.txtFAQs.TabIndex = 2
    '
    'frmUsage
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(844, 543)
    Me.Controls.Add(Me.tabMain)
    Me.Controls.Add(Me.picUsage)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimizeBox = False
    Me.Name = "frmUsage"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    CType(Me.picUsage, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabMain.ResumeLayout(False)
    Me.tpgGeneral.ResumeLayout(False)
    Me.tpgGeneral.PerformLayout()
    Me.tpgDefinition.ResumeLayout(False)
    Me.tpgDefinition.PerformLayout()
    Me.tpgExample.ResumeLayout(False)
    Me.tpgExample.PerformLayout()
    Me.tpgFAQ.ResumeLayout(False)
    Me.tpgFAQ.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents txtUsage As System.Windows.Forms.TextBox
  Public WithEvents picUsage As System.Windows.Forms.PictureBox
  Friend WithEvents tabMain As System.Windows.Forms.TabControl
  Friend WithEvents tpgGeneral As System.Windows.Forms.TabPage
  Friend WithEvents tpgDefinition As System.Windows.Forms.TabPage
  Friend WithEvents tpgExample As System.Windows.Forms.TabPage
  Public WithEvents txtDefinition As System.Windows.Forms.TextBox
  Public WithEvents txtExample As System.Windows.Forms.TextBox
  Friend WithEvents tpgFAQ As System.Windows.Forms.TabPage
  Public WithEvents txtFAQs As System.Windows.Forms.TextBox
End Class
