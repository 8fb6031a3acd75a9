<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListaKorisnika
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListaKorisnika))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.picPorukice = New System.Windows.Forms.PictureBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblIme = New System.Windows.Forms.Label()
        Me.ListaStatusi = New System.Windows.Forms.ImageList(Me.components)
        Me.ListaPorukice = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPorukice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.picStatus, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picPorukice, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUsername, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIme, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(267, 16)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'picStatus
        '
        Me.picStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picStatus.Location = New System.Drawing.Point(0, 0)
        Me.picStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(16, 16)
        Me.picStatus.TabIndex = 0
        Me.picStatus.TabStop = False
        '
        'picPorukice
        '
        Me.picPorukice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPorukice.Location = New System.Drawing.Point(251, 0)
        Me.picPorukice.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.picPorukice.Name = "picPorukice"
        Me.picPorukice.Size = New System.Drawing.Size(16, 16)
        Me.picPorukice.TabIndex = 1
        Me.picPorukice.TabStop = False
        '
        'lblUsername
        '
        Me.lblUsername.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUsername.Location = New System.Drawing.Point(19, 0)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(111, 16)
        Me.lblUsername.TabIndex = 2
        Me.lblUsername.Text = "Label1"
        '
        'lblIme
        '
        Me.lblIme.AutoSize = True
        Me.lblIme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIme.Location = New System.Drawing.Point(136, 0)
        Me.lblIme.Name = "lblIme"
        Me.lblIme.Size = New System.Drawing.Size(111, 16)
        Me.lblIme.TabIndex = 3
        Me.lblIme.Text = "Label2"
        '
        'ListaStatusi
        '
        Me.ListaStatusi.ImageStream = CType(resources.GetObject("ListaStatusi.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaStatusi.TransparentColor = System.Drawing.Color.Transparent
        Me.ListaStatusi.Images.SetKeyName(0, "09.png")
        Me.ListaStatusi.Images.SetKeyName(1, "02.png")
        '
        'ListaPorukice
        '
        Me.ListaPorukice.ImageStream = CType(resources.GetObject("ListaPorukice.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaPorukice.TransparentColor = System.Drawing.Color.Transparent
        Me.ListaPorukice.Images.SetKeyName(0, "10.png")
        Me.ListaPorukice.Images.SetKeyName(1, "04.png")
        '
        'ListaKorisnika
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ListaKorisnika"
        Me.Size = New System.Drawing.Size(268, 17)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPorukice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents picPorukice As System.Windows.Forms.PictureBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblIme As System.Windows.Forms.Label
    Friend WithEvents ListaStatusi As System.Windows.Forms.ImageList
    Friend WithEvents ListaPorukice As System.Windows.Forms.ImageList

End Class
