Namespace TouchDown
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Timer1 = New Timer(components)
        Label1 = New Label()
        cboAudioDevice = New ComboBox()
        TrkVolume = New TrackBar()
        ComboBox1 = New ComboBox()
        Button1 = New Button()
        TimerConnection = New Timer(components)
        Label2 = New Label()
        CheckBox1 = New CheckBox()
        Label3 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        CType(TrkVolume, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Timer1
        ' 
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(13, 114)
        Label1.Name = "Label1"
        Label1.Size = New Size(76, 15)
        Label1.TabIndex = 0
        Label1.Text = "Touchdown: "
        ' 
        ' cboAudioDevice
        ' 
        cboAudioDevice.FormattingEnabled = True
        cboAudioDevice.Location = New Point(60, 12)
        cboAudioDevice.Name = "cboAudioDevice"
        cboAudioDevice.Size = New Size(344, 23)
        cboAudioDevice.TabIndex = 1
        ' 
        ' TrkVolume
        ' 
        TrkVolume.Location = New Point(60, 70)
        TrkVolume.Name = "TrkVolume"
        TrkVolume.Size = New Size(344, 45)
        TrkVolume.TabIndex = 2
        ' 
        ' ComboBox1
        ' 
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New Point(60, 41)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New Size(344, 23)
        ComboBox1.TabIndex = 3
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(329, 110)
        Button1.Name = "Button1"
        Button1.Size = New Size(75, 23)
        Button1.TabIndex = 4
        Button1.Text = "Test"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' TimerConnection
        ' 
        TimerConnection.Enabled = True
        TimerConnection.Interval = 1000
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(13, 142)
        Label2.Name = "Label2"
        Label2.Size = New Size(41, 15)
        Label2.TabIndex = 5
        Label2.Text = "Label2"
        ' 
        ' CheckBox1
        ' 
        CheckBox1.AutoSize = True
        CheckBox1.Location = New Point(294, 169)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New Size(112, 19)
        CheckBox1.TabIndex = 6
        CheckBox1.Text = "open minimized"
        CheckBox1.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(13, 170)
        Label3.Name = "Label3"
        Label3.Size = New Size(136, 15)
        Label3.TabIndex = 7
        Label3.Text = "Touchdown not running"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(12, 15)
        Label4.Name = "Label4"
        Label4.Size = New Size(42, 15)
        Label4.TabIndex = 8
        Label4.Text = "Device"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(13, 44)
        Label5.Name = "Label5"
        Label5.Size = New Size(25, 15)
        Label5.TabIndex = 9
        Label5.Text = "File"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(13, 72)
        Label6.Name = "Label6"
        Label6.Size = New Size(47, 15)
        Label6.TabIndex = 10
        Label6.Text = "Volume"
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(418, 191)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(CheckBox1)
        Controls.Add(Label2)
        Controls.Add(Button1)
        Controls.Add(ComboBox1)
        Controls.Add(TrkVolume)
        Controls.Add(cboAudioDevice)
        Controls.Add(Label1)
        Name = "Form1"
        Text = "Form1"
        CType(TrkVolume, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label1 As Label
    Friend WithEvents cboAudioDevice As ComboBox
    Friend WithEvents TrkVolume As TrackBar
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TimerConnection As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label

End Class
End Namespace
