' Reads, creates, clears and checks a per-machine hardware fingerprint stored as the string value
' UniqID under HKEY_LOCAL_MACHINE\Software. getKey reads the stored value. When it is absent,
' getKey shows a small dialog whose Load handler computes the fingerprint with getHardwareKey,
' writes it and closes the dialog, then getKey reads the value again. verifyKey does not read the
' registry at all: it recomputes the fingerprint and compares it with its argument.
Imports System.Management 'You must add a reference To System.Management.dll
Imports Microsoft.Win32

Namespace HWKey
Public Module KeyCheck

    ''' <summary>
    ''' Dialog that computes the fingerprint when it loads, stores it as
    ''' HKLM\Software\MelroTor\UniqID, then closes itself.
    ''' </summary>
    Private Class KeyCheckGen : Inherits Form

        ''' <summary>
        ''' Records whether InitializeComponent has run. The constructor never calls it, so the Load
        ''' handler does so on the first load.
        ''' </summary>
        Private comInit As Boolean
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components) Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' Required by the Visual Basic Windows Form Designer
        Private components As System.ComponentModel.IContainer

        ' NOTE: The following procedure is required by the Windows Form Designer
        ' It can be modified using the Windows Form Designer.  
        ' Do Not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            comInit = True
            Me.lblStatus = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'lblStatus
            '
            Me.lblStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblStatus.Location = New System.Drawing.Point(12, 9)
            Me.lblStatus.Name = "lblStatus"
            Me.lblStatus.Size = New System.Drawing.Size(250, 41)
            Me.lblStatus.TabIndex = 0
            Me.lblStatus.Text = "Waiting..."
            Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'KeyCheckGen
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(274, 59)
            Me.Controls.Add(Me.lblStatus)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "KeyCheckGen"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "KeyCheck"
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents lblStatus As System.Windows.Forms.Label

        Public Const lineBreak As String = vbNewLine

        Sub New()
            Me.ClientSize = New Size(274, 59)
            StartPosition = FormStartPosition.CenterParent
        End Sub

        Private Sub KeyCheckT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            If comInit = False Then InitializeComponent()
            lblStatus.Text = "Generating Hardware Key..."
            Application.DoEvents()
            Me.Update()
            Dim HWKey As String = getHardwareKey()
            ' Opening Software for writing needs write access to HKEY_LOCAL_MACHINE.
            Dim softwareKey As RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software", True)
            ' CreateSubKey opens the subkey if it already exists, so reaching this line when the
            ' subkey is present does no harm.
            If softwareKey.GetValue("MelroTor") Is Nothing Then
                softwareKey.CreateSubKey("MelroTor").Close()
            End If
            Dim melroTorKey As RegistryKey = softwareKey.OpenSubKey("MelroTor", True)
            If Not melroTorKey Is Nothing Then
                melroTorKey.SetValue("UniqID", HWKey, RegistryValueKind.String)
                melroTorKey.Close()
            End If
            softwareKey.Close()
            Me.Close()
        End Sub
    End Class

    ''' <summary>
    ''' ShowDialog blocks until the Load handler closes the form, so the value has been written by
    ''' the time GenerateKey returns.
    ''' </summary>
    Public Sub GenerateKey()
        Dim keyGen As New KeyCheckGen
        keyGen.ShowDialog()
        keyGen.Dispose()
    End Sub

    Public Function getKey() As String
        'opens the key in the local machine of the registry
        getKey = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MelroTor", "UniqID", Nothing)
        If getKey Is Nothing Then
            'try creating the key
            GenerateKey()
            getKey = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MelroTor", "UniqID", Nothing)
            ' A second Nothing means the dialog could not store the value.
            If getKey Is Nothing Then Throw New Exception("Error getting hardware key.")
        End If
    End Function

    ''' <summary>
    ''' Passing False to DeleteValue avoids an error when UniqID is absent. Any other failure, such
    ''' as a missing subkey, is caught and ignored.
    ''' </summary>
    Public Sub resetKey()
        Try
            Dim SoftwareReg As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            Dim MelroTorReg As Microsoft.Win32.RegistryKey = SoftwareReg.OpenSubKey("MelroTor", True)
            MelroTorReg.DeleteValue("UniqID", False)
            MelroTorReg.Close()
            SoftwareReg.Close()
        Catch ex As Exception

        End Try
    End Sub

    Public Function verifyKey(ByVal inKey As String) As Boolean
        'compare strings
        If inKey = getHardwareKey() Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
End Namespace
