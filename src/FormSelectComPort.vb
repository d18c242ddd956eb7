Public Class FormSelectComPort

    Public Sub New()
        InitializeComponent()
        ' Position 0 is USB and position n is COMn, the same numbering as ComPort.
        cboCommPort.SelectedIndex = ComPort
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The open link is closed as ExitProgram closes it, and the chosen one opened as
        ' FormMain_Load opens it.
        If 0 = ComPort Then
            CloseUSBComm()
        Else
            CloseSerialCommunications()
        End If

        ComPort = CShort(cboCommPort.SelectedIndex)
        FormMain.m_frmMain.WriteCfg(FormMain.CFG_FILENAME)

        If ComPort = 0 Then
            InitUSBComm()
        Else
            InitSerialCommunications()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
