''' <summary>
''' Accepts the entered code only if it matches FormMain.m_strSystemSecurityCode or
''' m_strFactorySecurityCode, then closes with DialogResult OK. Otherwise it warns and stays open
''' with focus back on the entry box.
''' </summary>
Public Class FormPassword

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If EditStringSecurityCode.Value.AsString <> FormMain.m_strSystemSecurityCode And EditStringSecurityCode.Value.AsString <> FormMain.m_strFactorySecurityCode Then
            MsgBox("Invalid Security Code", MsgBoxStyle.Exclamation, "Security Code Error")
            EditStringSecurityCode.Focus()
            Exit Sub
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
End Class
