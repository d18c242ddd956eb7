''' <summary>
''' Fills the About dialog from its owner's caption and icon and from AssemblyInfo properties,
''' showing any error in a message box.
''' </summary>
Public Class FormAbout

	Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			'Set the form text and the application icon
			Me.Text = "About " & Me.Owner.Text
			Me.Icon = Me.Owner.Icon
			Me.pbIcon.Image = Me.Owner.Icon.ToBitmap

			Dim objAssemblyInfo As New AssemblyInfo

			'Load the assembly info
			lblTitle.Text = objAssemblyInfo.Title
			lblVersion.Text = String.Format("Version {0}", objAssemblyInfo.Version)
			lblCopyright.Text = objAssemblyInfo.Copyright
			lblCompany.Text = objAssemblyInfo.Company
			lblDescription.Text = objAssemblyInfo.Description

		Catch excError As Exception
			MessageBox.Show(excError.Message, Me.Text, MessageBoxButtons.OK, _
				MessageBoxIcon.Error)

		End Try
	End Sub

End Class
