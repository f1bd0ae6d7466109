<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class create15
    Inherits System.Windows.Forms.Form

    'Форма переопределяет метод Dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(create15))
        Me.picbox = New System.Windows.Forms.PictureBox
        Me.opfileDLG = New System.Windows.Forms.OpenFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ВыбратьФайлИзображенияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.СоздатьФайлИгрыToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ЦветФонаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.НасТроечкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.svflDLG = New System.Windows.Forms.SaveFileDialog
        Me.colorDLG = New System.Windows.Forms.ColorDialog
        Me.bgWorker = New System.ComponentModel.BackgroundWorker
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picbox
        '
        Me.picbox.Location = New System.Drawing.Point(99, 99)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(355, 355)
        Me.picbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picbox.TabIndex = 0
        Me.picbox.TabStop = False
        '
        'opfileDLG
        '
        Me.opfileDLG.FileName = "OpenFileDialog1"
        Me.opfileDLG.Filter = "jpg, jpeg, bmp, gif, png|*jpg;*jpeg;*gif;*bmp;*.png"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ВыбратьФайлИзображенияToolStripMenuItem, Me.СоздатьФайлИгрыToolStripMenuItem, Me.ЦветФонаToolStripMenuItem, Me.НасТроечкаToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(550, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ВыбратьФайлИзображенияToolStripMenuItem
        '
        Me.ВыбратьФайлИзображенияToolStripMenuItem.Name = "ВыбратьФайлИзображенияToolStripMenuItem"
        Me.ВыбратьФайлИзображенияToolStripMenuItem.Size = New System.Drawing.Size(174, 20)
        Me.ВыбратьФайлИзображенияToolStripMenuItem.Text = "выбрать файл изображения"
        '
        'СоздатьФайлИгрыToolStripMenuItem
        '
        Me.СоздатьФайлИгрыToolStripMenuItem.Name = "СоздатьФайлИгрыToolStripMenuItem"
        Me.СоздатьФайлИгрыToolStripMenuItem.Size = New System.Drawing.Size(123, 20)
        Me.СоздатьФайлИгрыToolStripMenuItem.Text = "создать файл игры"
        '
        'ЦветФонаToolStripMenuItem
        '
        Me.ЦветФонаToolStripMenuItem.Name = "ЦветФонаToolStripMenuItem"
        Me.ЦветФонаToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.ЦветФонаToolStripMenuItem.Text = "цвет фона"
        '
        'НасТроечкаToolStripMenuItem
        '
        Me.НасТроечкаToolStripMenuItem.Name = "НасТроечкаToolStripMenuItem"
        Me.НасТроечкаToolStripMenuItem.Size = New System.Drawing.Size(85, 20)
        Me.НасТроечкаToolStripMenuItem.Text = "нас троечка"
        '
        'svflDLG
        '
        Me.svflDLG.Filter = "веб-страничка ( *.html )|*.html"
        '
        'colorDLG
        '
        Me.colorDLG.Color = System.Drawing.Color.White
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(551, 500)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'create15
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(550, 524)
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "create15"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  пятнашки-развлекашки"
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picbox As System.Windows.Forms.PictureBox
    Friend WithEvents opfileDLG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ВыбратьФайлИзображенияToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СоздатьФайлИгрыToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents svflDLG As System.Windows.Forms.SaveFileDialog
    Friend WithEvents colorDLG As System.Windows.Forms.ColorDialog
    Friend WithEvents ЦветФонаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents НасТроечкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
