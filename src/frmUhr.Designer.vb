<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUhr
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUhr))
        Me.Wochentaganzeige = New System.Windows.Forms.Label()
        Me.ZeigerUhr = New System.Windows.Forms.PictureBox()
        Me.Uhrtakt = New System.Windows.Forms.Timer(Me.components)
        CType(Me.ZeigerUhr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Wochentaganzeige
        '
        Me.Wochentaganzeige.AutoSize = True
        Me.Wochentaganzeige.BackColor = System.Drawing.Color.Transparent
        Me.Wochentaganzeige.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wochentaganzeige.Location = New System.Drawing.Point(196, 177)
        Me.Wochentaganzeige.Name = "Wochentaganzeige"
        Me.Wochentaganzeige.Size = New System.Drawing.Size(63, 13)
        Me.Wochentaganzeige.TabIndex = 62
        Me.Wochentaganzeige.Text = "Wochentag"
        Me.Wochentaganzeige.Visible = False
        '
        'ZeigerUhr
        '
        Me.ZeigerUhr.BackColor = System.Drawing.Color.Transparent
        Me.ZeigerUhr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ZeigerUhr.Location = New System.Drawing.Point(160, 3)
        Me.ZeigerUhr.Name = "ZeigerUhr"
        Me.ZeigerUhr.Size = New System.Drawing.Size(141, 159)
        Me.ZeigerUhr.TabIndex = 61
        Me.ZeigerUhr.TabStop = False
        '
        'Uhrtakt
        '
        Me.Uhrtakt.Enabled = True
        Me.Uhrtakt.Interval = 1000
        '
        'frmUhr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(303, 211)
        Me.Controls.Add(Me.Wochentaganzeige)
        Me.Controls.Add(Me.ZeigerUhr)
        Me.DoubleBuffered = True
        Me.Name = "frmUhr"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.ZeigerUhr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Wochentaganzeige As System.Windows.Forms.Label
    Friend WithEvents ZeigerUhr As System.Windows.Forms.PictureBox
    Friend WithEvents Uhrtakt As System.Windows.Forms.Timer
End Class
