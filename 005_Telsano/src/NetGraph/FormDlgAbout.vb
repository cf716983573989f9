Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Diagnostics
Imports System.Reflection
Imports System.Windows.Forms

Namespace NetGraph
    Public Class FormDlgAbout

#Region "Init"

        Public Sub New()
            MyBase.New()

            '
            ' Required for Windows Form Designer support
            '
            InitializeComponent()

        End Sub

#End Region

        Private Sub FormDlgAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim asbThis As [Assembly] = [Assembly].GetExecutingAssembly()
            Dim attProduct As AssemblyProductAttribute = AssemblyProductAttribute.GetCustomAttribute(asbThis, GetType(AssemblyProductAttribute))
            Dim attCompany As AssemblyCompanyAttribute = AssemblyCompanyAttribute.GetCustomAttribute(asbThis, GetType(AssemblyCompanyAttribute))
            Dim attCopyright As AssemblyCopyrightAttribute = AssemblyCopyrightAttribute.GetCustomAttribute(asbThis, GetType(AssemblyCopyrightAttribute))
            Dim ver As Version = asbThis.GetName.Version

            labelProduct.Text = attProduct.Product
            labelEdition.Text = AppValue.EditionName
            labelVersion.Text = ver.Major.ToString & "." & ver.Minor.ToString & " ( " & ver.ToString & " )"
            labelCompany.Text = attCompany.Company
            labelCopyright.Text = attCopyright.Copyright
            labelInfo1.Text = "You can buy the source code of this software."
            labelInfo2.Text = "Please see the web site for further details."

        End Sub

        Private Sub linkWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkWebsite.LinkClicked
            ' Any exception from starting the browser is swallowed. If the site cannot be opened,
            ' the dialog simply stays open and shows no message.
            Try
                System.Diagnostics.Process.Start("http://www.vendor.example/en/")

            Catch
            End Try
        End Sub

    End Class

End Namespace
