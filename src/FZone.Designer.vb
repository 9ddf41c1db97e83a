Partial Class FZone
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer Code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdTransfer As System.Windows.Forms.Button
    Friend WithEvents cmdMoreZone As System.Windows.Forms.Button
    Friend WithEvents cmdLessZone As System.Windows.Forms.Button
    Friend WithEvents txtZoneRadius As System.Windows.Forms.TextBox
    Friend WithEvents txtGrayLevelLeft As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FZone))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdTransfer = New System.Windows.Forms.Button
        Me.txtZoneRadius = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtGrayLevelLeft = New System.Windows.Forms.TextBox
        Me.cmdMoreZone = New System.Windows.Forms.Button
        Me.cmdLessZone = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGrayLevelRight = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(464, 368)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(96, 24)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Schließen"
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransfer.Location = New System.Drawing.Point(464, 336)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(96, 24)
        Me.cmdTransfer.TabIndex = 2
        Me.cmdTransfer.Text = "&Transfer"
        '
        'txtZoneRadius
        '
        Me.txtZoneRadius.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtZoneRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZoneRadius.Location = New System.Drawing.Point(136, 336)
        Me.txtZoneRadius.Name = "txtZoneRadius"
        Me.txtZoneRadius.Size = New System.Drawing.Size(64, 20)
        Me.txtZoneRadius.TabIndex = 3
        Me.txtZoneRadius.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Zonenradius"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "mm"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Grauwert Links"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGrayLevelLeft
        '
        Me.txtGrayLevelLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtGrayLevelLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrayLevelLeft.Location = New System.Drawing.Point(136, 368)
        Me.txtGrayLevelLeft.Name = "txtGrayLevelLeft"
        Me.txtGrayLevelLeft.Size = New System.Drawing.Size(64, 20)
        Me.txtGrayLevelLeft.TabIndex = 6
        Me.txtGrayLevelLeft.Text = "TextBox2"
        '
        'cmdMoreZone
        '
        Me.cmdMoreZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMoreZone.Image = CType(resources.GetObject("cmdMoreZone.Image"), System.Drawing.Image)
        Me.cmdMoreZone.Location = New System.Drawing.Point(288, 336)
        Me.cmdMoreZone.Name = "cmdMoreZone"
        Me.cmdMoreZone.Size = New System.Drawing.Size(32, 23)
        Me.cmdMoreZone.TabIndex = 36
        Me.cmdMoreZone.Tag = "Pfeil rechts"
        '
        'cmdLessZone
        '
        Me.cmdLessZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLessZone.Image = CType(resources.GetObject("cmdLessZone.Image"), System.Drawing.Image)
        Me.cmdLessZone.Location = New System.Drawing.Point(248, 336)
        Me.cmdLessZone.Name = "cmdLessZone"
        Me.cmdLessZone.Size = New System.Drawing.Size(32, 23)
        Me.cmdLessZone.TabIndex = 37
        Me.cmdLessZone.Tag = "Pfeil links"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(216, 368)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 20)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Rechts"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGrayLevelRight
        '
        Me.txtGrayLevelRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtGrayLevelRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrayLevelRight.Location = New System.Drawing.Point(288, 368)
        Me.txtGrayLevelRight.Name = "txtGrayLevelRight"
        Me.txtGrayLevelRight.Size = New System.Drawing.Size(64, 20)
        Me.txtGrayLevelRight.TabIndex = 38
        Me.txtGrayLevelRight.Text = "TextBox2"
        '
        'FZone
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 406)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtGrayLevelRight)
        Me.Controls.Add(Me.cmdMoreZone)
        Me.Controls.Add(Me.cmdLessZone)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtGrayLevelLeft)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtZoneRadius)
        Me.Controls.Add(Me.cmdTransfer)
        Me.Controls.Add(Me.cmdClose)
        Me.KeyPreview = True
        Me.Name = "FZone"
        Me.Text = "Zonen-Ermittlung"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGrayLevelRight As System.Windows.Forms.TextBox

#End Region

End Class
