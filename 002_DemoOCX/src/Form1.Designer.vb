<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button_Start = New System.Windows.Forms.Button()
        Me.Button_Stop = New System.Windows.Forms.Button()
        Me.CheckBox_Trg = New System.Windows.Forms.CheckBox()
        Me.AxVTCamera3 = New AxVTCameraLib.AxVTCamera()
        Me.AxVTCamera2 = New AxVTCameraLib.AxVTCamera()
        Me.AxVTCamera1 = New AxVTCameraLib.AxVTCamera()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        CType(Me.AxVTCamera3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxVTCamera2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxVTCamera1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Start
        '
        Me.Button_Start.Location = New System.Drawing.Point(407, 246)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(75, 23)
        Me.Button_Start.TabIndex = 1
        Me.Button_Start.Text = "Start"
        Me.Button_Start.UseVisualStyleBackColor = True
        '
        'Button_Stop
        '
        Me.Button_Stop.Location = New System.Drawing.Point(407, 301)
        Me.Button_Stop.Name = "Button_Stop"
        Me.Button_Stop.Size = New System.Drawing.Size(75, 23)
        Me.Button_Stop.TabIndex = 2
        Me.Button_Stop.Text = "Stop"
        Me.Button_Stop.UseVisualStyleBackColor = True
        '
        'CheckBox_Trg
        '
        Me.CheckBox_Trg.AutoSize = True
        Me.CheckBox_Trg.Location = New System.Drawing.Point(407, 362)
        Me.CheckBox_Trg.Name = "CheckBox_Trg"
        Me.CheckBox_Trg.Size = New System.Drawing.Size(96, 16)
        Me.CheckBox_Trg.TabIndex = 3
        Me.CheckBox_Trg.Text = "Trigger Mode"
        Me.CheckBox_Trg.UseVisualStyleBackColor = True
        '
        'AxVTCamera3
        '
        Me.AxVTCamera3.Enabled = True
        Me.AxVTCamera3.Location = New System.Drawing.Point(12, 246)
        Me.AxVTCamera3.Name = "AxVTCamera3"
        Me.AxVTCamera3.OcxState = CType(resources.GetObject("AxVTCamera3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVTCamera3.Size = New System.Drawing.Size(278, 207)
        Me.AxVTCamera3.TabIndex = 5
        '
        'AxVTCamera2
        '
        Me.AxVTCamera2.Enabled = True
        Me.AxVTCamera2.Location = New System.Drawing.Point(319, 12)
        Me.AxVTCamera2.Name = "AxVTCamera2"
        Me.AxVTCamera2.OcxState = CType(resources.GetObject("AxVTCamera2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVTCamera2.Size = New System.Drawing.Size(279, 201)
        Me.AxVTCamera2.TabIndex = 4
        '
        'AxVTCamera1
        '
        Me.AxVTCamera1.Enabled = True
        Me.AxVTCamera1.Location = New System.Drawing.Point(12, 12)
        Me.AxVTCamera1.Name = "AxVTCamera1"
        Me.AxVTCamera1.OcxState = CType(resources.GetObject("AxVTCamera1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVTCamera1.Size = New System.Drawing.Size(278, 201)
        Me.AxVTCamera1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 479)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(623, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(623, 501)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.AxVTCamera3)
        Me.Controls.Add(Me.AxVTCamera2)
        Me.Controls.Add(Me.CheckBox_Trg)
        Me.Controls.Add(Me.Button_Stop)
        Me.Controls.Add(Me.Button_Start)
        Me.Controls.Add(Me.AxVTCamera1)
        Me.Name = "Form1"
        Me.Text = "Demo"
        CType(Me.AxVTCamera3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxVTCamera2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxVTCamera1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AxVTCamera1 As AxVTCameraLib.AxVTCamera
    Friend WithEvents Button_Start As Button
    Friend WithEvents Button_Stop As Button
    Friend WithEvents CheckBox_Trg As CheckBox
    Friend WithEvents AxVTCamera2 As AxVTCameraLib.AxVTCamera
    Friend WithEvents AxVTCamera3 As AxVTCameraLib.AxVTCamera
    Friend WithEvents StatusStrip1 As StatusStrip
End Class
