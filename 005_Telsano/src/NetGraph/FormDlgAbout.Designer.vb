Namespace NetGraph
    Partial Class FormDlgAbout
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

#Region " Control Constructor "

        Private WithEvents labelLine As System.Windows.Forms.Label
        Private WithEvents labelCompany As System.Windows.Forms.Label
        Private WithEvents buttonOk As System.Windows.Forms.Button
        Private WithEvents label6 As System.Windows.Forms.Label
        Private WithEvents linkWebsite As System.Windows.Forms.LinkLabel
        Private WithEvents label1 As System.Windows.Forms.Label
        Private WithEvents pictureAppIcon As System.Windows.Forms.PictureBox
        Private WithEvents labelCopyright As System.Windows.Forms.Label
        Private WithEvents labelLanguage As System.Windows.Forms.Label
        Private WithEvents label2 As System.Windows.Forms.Label
        Private WithEvents label3 As System.Windows.Forms.Label
        Private WithEvents labelEdition As System.Windows.Forms.Label
        Private WithEvents label4 As System.Windows.Forms.Label
        Private WithEvents labelProduct As System.Windows.Forms.Label
        Private WithEvents label5 As System.Windows.Forms.Label
        Private WithEvents labelInfo2 As System.Windows.Forms.Label
        Private WithEvents labelInfo1 As System.Windows.Forms.Label
        Private WithEvents labelVersion As System.Windows.Forms.Label

        '
        ' Required by the Windows Form Designer
        '
        Private components As System.ComponentModel.IContainer

        '
        ' NOTE: The following procedure is required by the Windows Form Designer
        ' It can be modified using the Windows Form Designer.  
        ' Do not modify it using the code editor.
        '
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormDlgAbout))
            Me.labelCopyright = New System.Windows.Forms.Label
            Me.labelInfo2 = New System.Windows.Forms.Label
            Me.linkWebsite = New System.Windows.Forms.LinkLabel
            Me.label6 = New System.Windows.Forms.Label
            Me.labelCompany = New System.Windows.Forms.Label
            Me.label3 = New System.Windows.Forms.Label
            Me.label1 = New System.Windows.Forms.Label
            Me.buttonOk = New System.Windows.Forms.Button
            Me.labelLine = New System.Windows.Forms.Label
            Me.labelVersion = New System.Windows.Forms.Label
            Me.labelProduct = New System.Windows.Forms.Label
            Me.pictureAppIcon = New System.Windows.Forms.PictureBox
            Me.label4 = New System.Windows.Forms.Label
            Me.labelLanguage = New System.Windows.Forms.Label
            Me.label2 = New System.Windows.Forms.Label
            Me.labelEdition = New System.Windows.Forms.Label
            Me.label5 = New System.Windows.Forms.Label
            Me.labelInfo1 = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'labelCopyright
            '
            Me.labelCopyright.Location = New System.Drawing.Point(22, 160)
            Me.labelCopyright.Name = "labelCopyright"
            Me.labelCopyright.Size = New System.Drawing.Size(370, 15)
            Me.labelCopyright.TabIndex = 12
            Me.labelCopyright.Text = "Copyright"
            Me.labelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'labelInfo2
            '
            Me.labelInfo2.Location = New System.Drawing.Point(22, 210)
            Me.labelInfo2.Name = "labelInfo2"
            Me.labelInfo2.Size = New System.Drawing.Size(370, 15)
            Me.labelInfo2.TabIndex = 14
            Me.labelInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'linkWebsite
            '
            Me.linkWebsite.Location = New System.Drawing.Point(150, 125)
            Me.linkWebsite.Name = "linkWebsite"
            Me.linkWebsite.Size = New System.Drawing.Size(240, 19)
            Me.linkWebsite.TabIndex = 11
            Me.linkWebsite.TabStop = True
            Me.linkWebsite.Text = "http://www.vendor.example/"
            Me.linkWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.linkWebsite.VisitedLinkColor = System.Drawing.Color.Blue
            '
            'label6
            '
            Me.label6.Location = New System.Drawing.Point(25, 125)
            Me.label6.Name = "label6"
            Me.label6.Size = New System.Drawing.Size(120, 19)
            Me.label6.TabIndex = 10
            Me.label6.Text = "Website :"
            Me.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'labelCompany
            '
            Me.labelCompany.Location = New System.Drawing.Point(150, 105)
            Me.labelCompany.Name = "labelCompany"
            Me.labelCompany.Size = New System.Drawing.Size(240, 19)
            Me.labelCompany.TabIndex = 9
            Me.labelCompany.Text = "Company"
            Me.labelCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'label3
            '
            Me.label3.Location = New System.Drawing.Point(75, 65)
            Me.label3.Name = "label3"
            Me.label3.Size = New System.Drawing.Size(70, 19)
            Me.label3.TabIndex = 4
            Me.label3.Text = "Version :"
            Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'label1
            '
            Me.label1.Location = New System.Drawing.Point(75, 25)
            Me.label1.Name = "label1"
            Me.label1.Size = New System.Drawing.Size(70, 19)
            Me.label1.TabIndex = 0
            Me.label1.Text = "Product :"
            Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'buttonOk
            '
            Me.buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.buttonOk.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.buttonOk.Location = New System.Drawing.Point(300, 255)
            Me.buttonOk.Name = "buttonOk"
            Me.buttonOk.Size = New System.Drawing.Size(90, 23)
            Me.buttonOk.TabIndex = 16
            Me.buttonOk.Text = "OK"
            '
            'labelLine
            '
            Me.labelLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.labelLine.Location = New System.Drawing.Point(11, 240)
            Me.labelLine.Name = "labelLine"
            Me.labelLine.Size = New System.Drawing.Size(392, 2)
            Me.labelLine.TabIndex = 15
            '
            'labelVersion
            '
            Me.labelVersion.Location = New System.Drawing.Point(150, 65)
            Me.labelVersion.Name = "labelVersion"
            Me.labelVersion.Size = New System.Drawing.Size(240, 19)
            Me.labelVersion.TabIndex = 5
            Me.labelVersion.Text = "0.00"
            Me.labelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'labelProduct
            '
            Me.labelProduct.Location = New System.Drawing.Point(150, 25)
            Me.labelProduct.Name = "labelProduct"
            Me.labelProduct.Size = New System.Drawing.Size(240, 19)
            Me.labelProduct.TabIndex = 1
            Me.labelProduct.Text = "Product"
            Me.labelProduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'pictureAppIcon
            '
            Me.pictureAppIcon.Image = CType(resources.GetObject("pictureAppIcon.Image"), System.Drawing.Bitmap)
            Me.pictureAppIcon.Location = New System.Drawing.Point(35, 25)
            Me.pictureAppIcon.Name = "pictureAppIcon"
            Me.pictureAppIcon.Size = New System.Drawing.Size(32, 32)
            Me.pictureAppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.pictureAppIcon.TabIndex = 30
            Me.pictureAppIcon.TabStop = False
            '
            'label4
            '
            Me.label4.Location = New System.Drawing.Point(25, 85)
            Me.label4.Name = "label4"
            Me.label4.Size = New System.Drawing.Size(120, 19)
            Me.label4.TabIndex = 6
            Me.label4.Text = "Language :"
            Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'labelLanguage
            '
            Me.labelLanguage.Location = New System.Drawing.Point(150, 85)
            Me.labelLanguage.Name = "labelLanguage"
            Me.labelLanguage.Size = New System.Drawing.Size(240, 19)
            Me.labelLanguage.TabIndex = 7
            Me.labelLanguage.Text = "Visual Basic .NET"
            Me.labelLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'label2
            '
            Me.label2.Location = New System.Drawing.Point(75, 45)
            Me.label2.Name = "label2"
            Me.label2.Size = New System.Drawing.Size(70, 19)
            Me.label2.TabIndex = 2
            Me.label2.Text = "Edition :"
            Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'labelEdition
            '
            Me.labelEdition.Location = New System.Drawing.Point(150, 45)
            Me.labelEdition.Name = "labelEdition"
            Me.labelEdition.Size = New System.Drawing.Size(240, 19)
            Me.labelEdition.TabIndex = 3
            Me.labelEdition.Text = "Edition"
            Me.labelEdition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'label5
            '
            Me.label5.Location = New System.Drawing.Point(25, 105)
            Me.label5.Name = "label5"
            Me.label5.Size = New System.Drawing.Size(120, 19)
            Me.label5.TabIndex = 8
            Me.label5.Text = "Company :"
            Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'labelInfo1
            '
            Me.labelInfo1.Location = New System.Drawing.Point(22, 192)
            Me.labelInfo1.Name = "labelInfo1"
            Me.labelInfo1.Size = New System.Drawing.Size(370, 15)
            Me.labelInfo1.TabIndex = 13
            Me.labelInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'FormDlgAbout
            '
            Me.AcceptButton = Me.buttonOk
            Me.AutoScale = False
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
            Me.ClientSize = New System.Drawing.Size(414, 298)
            Me.ControlBox = False
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.labelCopyright, Me.labelInfo2, Me.linkWebsite, Me.label6, Me.labelCompany, Me.label3, Me.label1, Me.buttonOk, Me.labelLine, Me.labelVersion, Me.labelProduct, Me.pictureAppIcon, Me.label4, Me.labelLanguage, Me.label2, Me.labelEdition, Me.label5, Me.labelInfo1})
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FormDlgAbout"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "About"
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class

End Namespace
