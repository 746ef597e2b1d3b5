<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLAVS2Word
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
        Me.cmdXMLFile = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.txtXMLFile = New System.Windows.Forms.TextBox()
        Me.cmdOpenSjabloon = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSjabloon = New System.Windows.Forms.TextBox()
        Me.OpenSjabloon = New System.Windows.Forms.OpenFileDialog()
        Me.btnVerwerk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdXMLFile
        '
        Me.cmdXMLFile.Location = New System.Drawing.Point(436, 22)
        Me.cmdXMLFile.Name = "cmdXMLFile"
        Me.cmdXMLFile.Size = New System.Drawing.Size(24, 23)
        Me.cmdXMLFile.TabIndex = 0
        Me.cmdXMLFile.Text = "..."
        Me.cmdXMLFile.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "XML-bestanden (*.xml)|*.xml"
        Me.OpenFileDialog.Title = "Selecteer een XML-bestand"
        '
        'txtXMLFile
        '
        Me.txtXMLFile.Location = New System.Drawing.Point(99, 25)
        Me.txtXMLFile.Name = "txtXMLFile"
        Me.txtXMLFile.Size = New System.Drawing.Size(331, 20)
        Me.txtXMLFile.TabIndex = 1
        '
        'cmdOpenSjabloon
        '
        Me.cmdOpenSjabloon.Location = New System.Drawing.Point(436, 73)
        Me.cmdOpenSjabloon.Name = "cmdOpenSjabloon"
        Me.cmdOpenSjabloon.Size = New System.Drawing.Size(24, 23)
        Me.cmdOpenSjabloon.TabIndex = 2
        Me.cmdOpenSjabloon.Text = "..."
        Me.cmdOpenSjabloon.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "XML-bestand"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Word-sjabloon"
        '
        'txtSjabloon
        '
        Me.txtSjabloon.Location = New System.Drawing.Point(99, 73)
        Me.txtSjabloon.Name = "txtSjabloon"
        Me.txtSjabloon.Size = New System.Drawing.Size(331, 20)
        Me.txtSjabloon.TabIndex = 4
        '
        'OpenSjabloon
        '
        Me.OpenSjabloon.Filter = "Word-sjablonen (*.dotx,*.dot)|*.dotx;*.dot"
        Me.OpenSjabloon.Title = "Selecteer een Word-sjabloon"
        '
        'btnVerwerk
        '
        Me.btnVerwerk.Location = New System.Drawing.Point(385, 122)
        Me.btnVerwerk.Name = "btnVerwerk"
        Me.btnVerwerk.Size = New System.Drawing.Size(75, 23)
        Me.btnVerwerk.TabIndex = 6
        Me.btnVerwerk.Text = "Verwerk"
        Me.btnVerwerk.UseVisualStyleBackColor = True
        '
        'frmLAVS2Word
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 175)
        Me.Controls.Add(Me.btnVerwerk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSjabloon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOpenSjabloon)
        Me.Controls.Add(Me.txtXMLFile)
        Me.Controls.Add(Me.cmdXMLFile)
        Me.Name = "frmLAVS2Word"
        Me.Text = "LAVS gegevens in Word-sjabloon verwerken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdXMLFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtXMLFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdOpenSjabloon As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSjabloon As System.Windows.Forms.TextBox
    Friend WithEvents OpenSjabloon As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnVerwerk As System.Windows.Forms.Button

End Class
