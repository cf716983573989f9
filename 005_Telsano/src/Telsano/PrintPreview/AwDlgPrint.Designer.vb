Namespace Telsano.PrintPreview

Partial Class AwDlgPrint
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AwDlgPrint))
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.checkPrintToFile = New System.Windows.Forms.CheckBox
        Me.buttonProperty = New System.Windows.Forms.Button
        Me.comboPrinterName = New System.Windows.Forms.ComboBox
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.labelInfo2 = New System.Windows.Forms.Label
        Me.labelInfo4 = New System.Windows.Forms.Label
        Me.labelInfo3 = New System.Windows.Forms.Label
        Me.labelInfo1 = New System.Windows.Forms.Label
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.radioCurrentPage = New System.Windows.Forms.RadioButton
        Me.labelToEn = New System.Windows.Forms.Label
        Me.labelFromEn = New System.Windows.Forms.Label
        Me.textToPage = New System.Windows.Forms.TextBox
        Me.labelFromJa = New System.Windows.Forms.Label
        Me.textFromPage = New System.Windows.Forms.TextBox
        Me.radioAllPages = New System.Windows.Forms.RadioButton
        Me.labelToJa = New System.Windows.Forms.Label
        Me.radioSomePages = New System.Windows.Forms.RadioButton
        Me.groupBox3 = New System.Windows.Forms.GroupBox
        Me.pictureCollateFalse = New System.Windows.Forms.PictureBox
        Me.numericCopies = New System.Windows.Forms.NumericUpDown
        Me.labelCopies = New System.Windows.Forms.Label
        Me.checkCollate = New System.Windows.Forms.CheckBox
        Me.pictureCollateTrue = New System.Windows.Forms.PictureBox
        Me.buttonOk = New System.Windows.Forms.Button
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        CType(Me.numericCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupBox1
        '
        Me.groupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.checkPrintToFile, Me.buttonProperty, Me.comboPrinterName, Me.label1, Me.label2, Me.label3, Me.label4, Me.label5, Me.labelInfo2, Me.labelInfo4, Me.labelInfo3, Me.labelInfo1})
        Me.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox1.Location = New System.Drawing.Point(15, 10)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(475, 120)
        Me.groupBox1.TabIndex = 0
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Printer"
        '
        'checkPrintToFile
        '
        Me.checkPrintToFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.checkPrintToFile.Location = New System.Drawing.Point(355, 90)
        Me.checkPrintToFile.Name = "checkPrintToFile"
        Me.checkPrintToFile.Size = New System.Drawing.Size(115, 18)
        Me.checkPrintToFile.TabIndex = 11
        Me.checkPrintToFile.Text = "Print to fi&le"
        '
        'buttonProperty
        '
        Me.buttonProperty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonProperty.Location = New System.Drawing.Point(355, 21)
        Me.buttonProperty.Name = "buttonProperty"
        Me.buttonProperty.Size = New System.Drawing.Size(100, 21)
        Me.buttonProperty.TabIndex = 10
        Me.buttonProperty.Text = "&Properties"
        '
        'comboPrinterName
        '
        Me.comboPrinterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPrinterName.Location = New System.Drawing.Point(95, 21)
        Me.comboPrinterName.Name = "comboPrinterName"
        Me.comboPrinterName.Size = New System.Drawing.Size(250, 20)
        Me.comboPrinterName.TabIndex = 1
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(20, 25)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(70, 12)
        Me.label1.TabIndex = 0
        Me.label1.Text = "&Name:"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(20, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(70, 12)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Status:"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(20, 63)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(70, 12)
        Me.label3.TabIndex = 4
        Me.label3.Text = "Type:"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(20, 78)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(70, 12)
        Me.label4.TabIndex = 6
        Me.label4.Text = "Where:"
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(20, 93)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(70, 12)
        Me.label5.TabIndex = 8
        Me.label5.Text = "Comment:"
        '
        'labelInfo2
        '
        Me.labelInfo2.Location = New System.Drawing.Point(95, 63)
        Me.labelInfo2.Name = "labelInfo2"
        Me.labelInfo2.Size = New System.Drawing.Size(355, 12)
        Me.labelInfo2.TabIndex = 5
        '
        'labelInfo4
        '
        Me.labelInfo4.Location = New System.Drawing.Point(95, 93)
        Me.labelInfo4.Name = "labelInfo4"
        Me.labelInfo4.Size = New System.Drawing.Size(245, 12)
        Me.labelInfo4.TabIndex = 9
        '
        'labelInfo3
        '
        Me.labelInfo3.Location = New System.Drawing.Point(95, 78)
        Me.labelInfo3.Name = "labelInfo3"
        Me.labelInfo3.Size = New System.Drawing.Size(355, 12)
        Me.labelInfo3.TabIndex = 7
        '
        'labelInfo1
        '
        Me.labelInfo1.Location = New System.Drawing.Point(95, 48)
        Me.labelInfo1.Name = "labelInfo1"
        Me.labelInfo1.Size = New System.Drawing.Size(355, 12)
        Me.labelInfo1.TabIndex = 3
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonCancel.Location = New System.Drawing.Point(410, 285)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(80, 21)
        Me.buttonCancel.TabIndex = 4
        Me.buttonCancel.Text = "Cancel"
        '
        'groupBox2
        '
        Me.groupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.radioCurrentPage, Me.labelToEn, Me.labelFromEn, Me.textToPage, Me.labelFromJa, Me.textFromPage, Me.radioAllPages, Me.labelToJa, Me.radioSomePages})
        Me.groupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox2.Location = New System.Drawing.Point(15, 140)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(260, 133)
        Me.groupBox2.TabIndex = 1
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Print range"
        '
        'radioCurrentPage
        '
        Me.radioCurrentPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioCurrentPage.Location = New System.Drawing.Point(20, 100)
        Me.radioCurrentPage.Name = "radioCurrentPage"
        Me.radioCurrentPage.Size = New System.Drawing.Size(200, 16)
        Me.radioCurrentPage.TabIndex = 8
        Me.radioCurrentPage.Text = "C&urrent Page"
        '
        'labelToEn
        '
        Me.labelToEn.Location = New System.Drawing.Point(85, 78)
        Me.labelToEn.Name = "labelToEn"
        Me.labelToEn.Size = New System.Drawing.Size(30, 12)
        Me.labelToEn.TabIndex = 5
        Me.labelToEn.Text = "&to:"
        Me.labelToEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelFromEn
        '
        Me.labelFromEn.Location = New System.Drawing.Point(85, 52)
        Me.labelFromEn.Name = "labelFromEn"
        Me.labelFromEn.Size = New System.Drawing.Size(30, 12)
        Me.labelFromEn.TabIndex = 2
        Me.labelFromEn.Text = "&from:"
        Me.labelFromEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'textToPage
        '
        Me.textToPage.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.textToPage.Location = New System.Drawing.Point(120, 75)
        Me.textToPage.MaxLength = 5
        Me.textToPage.Name = "textToPage"
        Me.textToPage.Size = New System.Drawing.Size(40, 19)
        Me.textToPage.TabIndex = 6
        Me.textToPage.Text = "1"
        '
        'labelFromJa
        '
        Me.labelFromJa.Location = New System.Drawing.Point(165, 52)
        Me.labelFromJa.Name = "labelFromJa"
        Me.labelFromJa.Size = New System.Drawing.Size(85, 12)
        Me.labelFromJa.TabIndex = 4
        Me.labelFromJa.Text = ""
        Me.labelFromJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textFromPage
        '
        Me.textFromPage.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.textFromPage.Location = New System.Drawing.Point(120, 49)
        Me.textFromPage.MaxLength = 5
        Me.textFromPage.Name = "textFromPage"
        Me.textFromPage.Size = New System.Drawing.Size(40, 19)
        Me.textFromPage.TabIndex = 3
        Me.textFromPage.Text = "1"
        '
        'radioAllPages
        '
        Me.radioAllPages.Checked = True
        Me.radioAllPages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioAllPages.Location = New System.Drawing.Point(20, 25)
        Me.radioAllPages.Name = "radioAllPages"
        Me.radioAllPages.Size = New System.Drawing.Size(100, 16)
        Me.radioAllPages.TabIndex = 0
        Me.radioAllPages.TabStop = True
        Me.radioAllPages.Text = "&All"
        '
        'labelToJa
        '
        Me.labelToJa.Location = New System.Drawing.Point(165, 78)
        Me.labelToJa.Name = "labelToJa"
        Me.labelToJa.Size = New System.Drawing.Size(85, 12)
        Me.labelToJa.TabIndex = 7
        Me.labelToJa.Text = ""
        Me.labelToJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'radioSomePages
        '
        Me.radioSomePages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioSomePages.Location = New System.Drawing.Point(20, 50)
        Me.radioSomePages.Name = "radioSomePages"
        Me.radioSomePages.Size = New System.Drawing.Size(100, 16)
        Me.radioSomePages.TabIndex = 1
        Me.radioSomePages.Text = "Pa&ges"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.pictureCollateFalse, Me.numericCopies, Me.labelCopies, Me.checkCollate, Me.pictureCollateTrue})
        Me.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox3.Location = New System.Drawing.Point(290, 140)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(200, 133)
        Me.groupBox3.TabIndex = 2
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "Copies"
        '
        'pictureCollateFalse
        '
        Me.pictureCollateFalse.Image = CType(resources.GetObject("pictureCollateFalse.Image"), System.Drawing.Bitmap)
        Me.pictureCollateFalse.Location = New System.Drawing.Point(40, 70)
        Me.pictureCollateFalse.Name = "pictureCollateFalse"
        Me.pictureCollateFalse.Size = New System.Drawing.Size(100, 38)
        Me.pictureCollateFalse.TabIndex = 5
        Me.pictureCollateFalse.TabStop = False
        '
        'numericCopies
        '
        Me.numericCopies.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.numericCopies.Location = New System.Drawing.Point(130, 22)
        Me.numericCopies.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numericCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericCopies.Name = "numericCopies"
        Me.numericCopies.Size = New System.Drawing.Size(50, 19)
        Me.numericCopies.TabIndex = 1
        Me.numericCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labelCopies
        '
        Me.labelCopies.Location = New System.Drawing.Point(20, 25)
        Me.labelCopies.Name = "labelCopies"
        Me.labelCopies.Size = New System.Drawing.Size(105, 12)
        Me.labelCopies.TabIndex = 0
        Me.labelCopies.Text = "Number of &copies:"
        Me.labelCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkCollate
        '
        Me.checkCollate.Enabled = False
        Me.checkCollate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.checkCollate.Location = New System.Drawing.Point(20, 50)
        Me.checkCollate.Name = "checkCollate"
        Me.checkCollate.Size = New System.Drawing.Size(140, 18)
        Me.checkCollate.TabIndex = 2
        Me.checkCollate.Text = "C&ollate"
        '
        'pictureCollateTrue
        '
        Me.pictureCollateTrue.Image = CType(resources.GetObject("pictureCollateTrue.Image"), System.Drawing.Bitmap)
        Me.pictureCollateTrue.Location = New System.Drawing.Point(40, 70)
        Me.pictureCollateTrue.Name = "pictureCollateTrue"
        Me.pictureCollateTrue.Size = New System.Drawing.Size(100, 38)
        Me.pictureCollateTrue.TabIndex = 5
        Me.pictureCollateTrue.TabStop = False
        Me.pictureCollateTrue.Visible = False
        '
        'buttonOk
        '
        Me.buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonOk.Location = New System.Drawing.Point(320, 285)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(80, 21)
        Me.buttonOk.TabIndex = 3
        Me.buttonOk.Text = "OK"
        '
        'AwDlgPrint
        '
        Me.AcceptButton = Me.buttonOk
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(504, 318)
        Me.Text = "Print"
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox1, Me.buttonCancel, Me.groupBox2, Me.groupBox3, Me.buttonOk})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AwDlgPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox3.ResumeLayout(False)
        CType(Me.numericCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents buttonCancel As System.Windows.Forms.Button
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents buttonOk As System.Windows.Forms.Button
    Private WithEvents checkPrintToFile As System.Windows.Forms.CheckBox
    Private WithEvents buttonProperty As System.Windows.Forms.Button
    Private WithEvents comboPrinterName As System.Windows.Forms.ComboBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents labelFromEn As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents labelToEn As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents labelInfo1 As System.Windows.Forms.Label
    Private WithEvents labelInfo3 As System.Windows.Forms.Label
    Private WithEvents labelInfo2 As System.Windows.Forms.Label
    Private WithEvents labelInfo4 As System.Windows.Forms.Label
    Private WithEvents radioCurrentPage As System.Windows.Forms.RadioButton
    Private WithEvents textToPage As System.Windows.Forms.TextBox
    Private WithEvents labelFromJa As System.Windows.Forms.Label
    Private WithEvents textFromPage As System.Windows.Forms.TextBox
    Private WithEvents pictureCollateTrue As System.Windows.Forms.PictureBox
    Private WithEvents radioAllPages As System.Windows.Forms.RadioButton
    Private WithEvents labelToJa As System.Windows.Forms.Label
    Private WithEvents radioSomePages As System.Windows.Forms.RadioButton
    Private WithEvents pictureCollateFalse As System.Windows.Forms.PictureBox
    Private WithEvents checkCollate As System.Windows.Forms.CheckBox
    Private WithEvents numericCopies As System.Windows.Forms.NumericUpDown
    Private WithEvents labelCopies As System.Windows.Forms.Label
End Class

End Namespace
