<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShieldForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShieldForm))
        Me.lblTIP = New DevExpress.XtraEditors.LabelControl()
        Me.txtActCode = New DevExpress.XtraEditors.TextEdit()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblActCode = New DevExpress.XtraEditors.LabelControl()
        Me.chkZapamtiLokaciju = New DevExpress.XtraEditors.CheckEdit()
        Me.lblPonoviEmail = New DevExpress.XtraEditors.LabelControl()
        CType(Me.txtActCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZapamtiLokaciju.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTIP
        '
        Me.lblTIP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTIP.Appearance.BackColor = System.Drawing.Color.DodgerBlue
        Me.lblTIP.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTIP.Appearance.ForeColor = System.Drawing.Color.White
        Me.lblTIP.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblTIP.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblTIP.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblTIP.Location = New System.Drawing.Point(0, 0)
        Me.lblTIP.Name = "lblTIP"
        Me.lblTIP.Padding = New System.Windows.Forms.Padding(10)
        Me.lblTIP.Size = New System.Drawing.Size(474, 88)
        Me.lblTIP.TabIndex = 0
        Me.lblTIP.Text = "lblTIP"
        '
        'txtActCode
        '
        Me.txtActCode.Location = New System.Drawing.Point(180, 282)
        Me.txtActCode.Name = "txtActCode"
        Me.txtActCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtActCode.Properties.Appearance.Options.UseFont = True
        Me.txtActCode.Properties.MaxLength = 5
        Me.txtActCode.Size = New System.Drawing.Size(128, 26)
        Me.txtActCode.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(12, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Otkaži"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(380, 336)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Nastavi"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(180, 109)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'lblActCode
        '
        Me.lblActCode.Location = New System.Drawing.Point(180, 263)
        Me.lblActCode.Name = "lblActCode"
        Me.lblActCode.Size = New System.Drawing.Size(76, 13)
        Me.lblActCode.TabIndex = 5
        Me.lblActCode.Text = "Aktivacijski kod:"
        '
        'chkZapamtiLokaciju
        '
        Me.chkZapamtiLokaciju.EditValue = True
        Me.chkZapamtiLokaciju.Location = New System.Drawing.Point(178, 315)
        Me.chkZapamtiLokaciju.Name = "chkZapamtiLokaciju"
        Me.chkZapamtiLokaciju.Properties.Caption = "CheckEdit1"
        Me.chkZapamtiLokaciju.Size = New System.Drawing.Size(165, 19)
        Me.chkZapamtiLokaciju.TabIndex = 6
        '
        'lblPonoviEmail
        '
        Me.lblPonoviEmail.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPonoviEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPonoviEmail.Location = New System.Drawing.Point(98, 344)
        Me.lblPonoviEmail.Name = "lblPonoviEmail"
        Me.lblPonoviEmail.Size = New System.Drawing.Size(271, 13)
        Me.lblPonoviEmail.TabIndex = 7
        Me.lblPonoviEmail.Text = "Ukoliko niste dobili aktivacijski kod na e-mail kliknite ovdje"
        Me.lblPonoviEmail.Visible = False
        '
        'ShieldForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 378)
        Me.Controls.Add(Me.lblPonoviEmail)
        Me.Controls.Add(Me.chkZapamtiLokaciju)
        Me.Controls.Add(Me.lblActCode)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtActCode)
        Me.Controls.Add(Me.lblTIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShieldForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shield"
        CType(Me.txtActCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZapamtiLokaciju.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTIP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtActCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblActCode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkZapamtiLokaciju As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblPonoviEmail As DevExpress.XtraEditors.LabelControl
End Class
