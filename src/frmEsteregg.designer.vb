<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsteregg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsteregg))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PicEcke = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PicSchablone = New System.Windows.Forms.PictureBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PicEcke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSchablone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 5
        '
        'PicEcke
        '
        Me.PicEcke.BackgroundImage = CType(resources.GetObject("PicEcke.BackgroundImage"), System.Drawing.Image)
        Me.PicEcke.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicEcke.Location = New System.Drawing.Point(222, 12)
        Me.PicEcke.Name = "PicEcke"
        Me.PicEcke.Size = New System.Drawing.Size(195, 199)
        Me.PicEcke.TabIndex = 0
        Me.PicEcke.TabStop = False
        Me.PicEcke.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 10000
        '
        'PicSchablone
        '
        Me.PicSchablone.BackgroundImage = CType(resources.GetObject("PicSchablone.BackgroundImage"), System.Drawing.Image)
        Me.PicSchablone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicSchablone.Location = New System.Drawing.Point(12, 12)
        Me.PicSchablone.Name = "PicSchablone"
        Me.PicSchablone.Size = New System.Drawing.Size(195, 199)
        Me.PicSchablone.TabIndex = 2
        Me.PicSchablone.TabStop = False
        Me.PicSchablone.Visible = False
        '
        'Timer3
        '
        '
        'frmEsteregg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(454, 246)
        Me.Controls.Add(Me.PicSchablone)
        Me.Controls.Add(Me.PicEcke)
        Me.DoubleBuffered = True
        Me.Name = "frmEsteregg"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.Text = "frmEsteregg"
        CType(Me.PicEcke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSchablone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PicEcke As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PicSchablone As System.Windows.Forms.PictureBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
