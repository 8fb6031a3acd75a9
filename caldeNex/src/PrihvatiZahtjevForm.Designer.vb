<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrihvatiZahtjevForm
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
        Me.btnPrihvati = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOdbij = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'btnPrihvati
        '
        Me.btnPrihvati.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnPrihvati.Location = New System.Drawing.Point(22, 55)
        Me.btnPrihvati.Name = "btnPrihvati"
        Me.btnPrihvati.Size = New System.Drawing.Size(147, 78)
        Me.btnPrihvati.TabIndex = 0
        Me.btnPrihvati.Text = "PRIHVATI ZAHTJEV"
        '
        'btnOdbij
        '
        Me.btnOdbij.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOdbij.Location = New System.Drawing.Point(248, 55)
        Me.btnOdbij.Name = "btnOdbij"
        Me.btnOdbij.Size = New System.Drawing.Size(147, 78)
        Me.btnOdbij.TabIndex = 1
        Me.btnOdbij.Text = "ODBIJ ZAHTJEV"
        '
        'PrihvatiZahtjevForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 155)
        Me.Controls.Add(Me.btnOdbij)
        Me.Controls.Add(Me.btnPrihvati)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrihvatiZahtjevForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Novi zahtjev od prijatelja"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnPrihvati As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOdbij As DevExpress.XtraEditors.SimpleButton
End Class
