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
        Me.cmdCreateBulk = New System.Windows.Forms.Button()
        Me.txtGames = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblPleaseWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblAppName = New System.Windows.Forms.Label()
        Me.groupPro = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboContent = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboGridSize = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdOpenOutput = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupPro.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCreateBulk
        '
        Me.cmdCreateBulk.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateBulk.Location = New System.Drawing.Point(125, 330)
        Me.cmdCreateBulk.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCreateBulk.Name = "cmdCreateBulk"
        Me.cmdCreateBulk.Size = New System.Drawing.Size(231, 65)
        Me.cmdCreateBulk.TabIndex = 1
        Me.cmdCreateBulk.Text = "Create Games and Solutions!"
        Me.cmdCreateBulk.UseVisualStyleBackColor = True
        '
        'txtGames
        '
        Me.txtGames.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGames.Location = New System.Drawing.Point(364, 106)
        Me.txtGames.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGames.Name = "txtGames"
        Me.txtGames.Size = New System.Drawing.Size(56, 26)
        Me.txtGames.TabIndex = 2
        Me.txtGames.Text = "5"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(128, 109)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Number of Games to Create:"
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblMax.Location = New System.Drawing.Point(428, 111)
        Me.lblMax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(128, 16)
        Me.lblMax.TabIndex = 11
        Me.lblMax.Text = "Max. 100 Per Run."
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.ForeColor = System.Drawing.Color.Blue
        Me.lblPleaseWait.Location = New System.Drawing.Point(30, 75)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(107, 18)
        Me.lblPleaseWait.TabIndex = 12
        Me.lblPleaseWait.Text = "Please Wait..."
        Me.lblPleaseWait.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Navy
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(684, 61)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'lblAppName
        '
        Me.lblAppName.AutoSize = True
        Me.lblAppName.BackColor = System.Drawing.Color.Navy
        Me.lblAppName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppName.ForeColor = System.Drawing.Color.White
        Me.lblAppName.Location = New System.Drawing.Point(30, 18)
        Me.lblAppName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(204, 18)
        Me.lblAppName.TabIndex = 14
        Me.lblAppName.Text = "Mass Sudoku Generator"
        '
        'groupPro
        '
        Me.groupPro.Controls.Add(Me.LinkLabel1)
        Me.groupPro.Controls.Add(Me.Label4)
        Me.groupPro.Controls.Add(Me.cboContent)
        Me.groupPro.Controls.Add(Me.Label3)
        Me.groupPro.Controls.Add(Me.cboGridSize)
        Me.groupPro.Controls.Add(Me.Label2)
        Me.groupPro.Controls.Add(Me.cboLevel)
        Me.groupPro.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupPro.Location = New System.Drawing.Point(125, 139)
        Me.groupPro.Name = "groupPro"
        Me.groupPro.Size = New System.Drawing.Size(448, 166)
        Me.groupPro.TabIndex = 15
        Me.groupPro.TabStop = False
        Me.groupPro.Text = "Pro Version"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(348, 43)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(78, 14)
        Me.LinkLabel1.TabIndex = 17
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Learn More"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 121)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 18)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Content:"
        '
        'cboContent
        '
        Me.cboContent.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContent.FormattingEnabled = True
        Me.cboContent.Location = New System.Drawing.Point(155, 118)
        Me.cboContent.Margin = New System.Windows.Forms.Padding(4)
        Me.cboContent.Name = "cboContent"
        Me.cboContent.Size = New System.Drawing.Size(124, 26)
        Me.cboContent.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 79)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Board Size:"
        '
        'cboGridSize
        '
        Me.cboGridSize.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGridSize.FormattingEnabled = True
        Me.cboGridSize.Location = New System.Drawing.Point(155, 76)
        Me.cboGridSize.Margin = New System.Windows.Forms.Padding(4)
        Me.cboGridSize.Name = "cboGridSize"
        Me.cboGridSize.Size = New System.Drawing.Size(121, 26)
        Me.cboGridSize.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 18)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Difficulty Level:"
        '
        'cboLevel
        '
        Me.cboLevel.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.FormattingEnabled = True
        Me.cboLevel.Location = New System.Drawing.Point(155, 36)
        Me.cboLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(185, 26)
        Me.cboLevel.TabIndex = 11
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(359, 330)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(214, 65)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "Open Output Folder"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdOpenOutput
        '
        Me.cmdOpenOutput.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenOutput.Location = New System.Drawing.Point(359, 330)
        Me.cmdOpenOutput.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOpenOutput.Name = "cmdOpenOutput"
        Me.cmdOpenOutput.Size = New System.Drawing.Size(214, 65)
        Me.cmdOpenOutput.TabIndex = 16
        Me.cmdOpenOutput.Text = "Open Output Folder"
        Me.cmdOpenOutput.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(185, 168)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(324, 49)
        Me.lblInfo.TabIndex = 17
        Me.lblInfo.Text = "The software will create number grid puzzles (and solutions) with 9x9 boards."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 420)
        Me.Controls.Add(Me.groupPro)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblAppName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGames)
        Me.Controls.Add(Me.cmdCreateBulk)
        Me.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupPro.ResumeLayout(False)
        Me.groupPro.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdCreateBulk As Button
    Friend WithEvents txtGames As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblMax As Label
    Friend WithEvents lblPleaseWait As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblAppName As Label
    Friend WithEvents groupPro As GroupBox
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents cboContent As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboGridSize As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cboLevel As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdOpenOutput As Button
    Friend WithEvents lblInfo As Label
End Class
