<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardInterface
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
        Me.btnOpenProject = New System.Windows.Forms.Button()
        Me.btnCourseDirectory = New System.Windows.Forms.Button()
        Me.lstSCOs = New System.Windows.Forms.ListBox()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'btnOpenProject
        '
        Me.btnOpenProject.Location = New System.Drawing.Point(11, 10)
        Me.btnOpenProject.Name = "btnOpenProject"
        Me.btnOpenProject.Size = New System.Drawing.Size(100, 22)
        Me.btnOpenProject.TabIndex = 0
        Me.btnOpenProject.Text = "Open Project"
        Me.btnOpenProject.UseVisualStyleBackColor = True
        '
        'btnCourseDirectory
        '
        Me.btnCourseDirectory.Location = New System.Drawing.Point(291, 10)
        Me.btnCourseDirectory.Name = "btnCourseDirectory"
        Me.btnCourseDirectory.Size = New System.Drawing.Size(110, 22)
        Me.btnCourseDirectory.TabIndex = 1
        Me.btnCourseDirectory.Text = "Course Directory"
        Me.btnCourseDirectory.UseVisualStyleBackColor = True
        '
        'lstSCOs
        '
        Me.lstSCOs.FormattingEnabled = True
        Me.lstSCOs.Location = New System.Drawing.Point(11, 40)
        Me.lstSCOs.Name = "lstSCOs"
        Me.lstSCOs.Size = New System.Drawing.Size(269, 277)
        Me.lstSCOs.TabIndex = 2
        '
        'lstFiles
        '
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.Location = New System.Drawing.Point(291, 40)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(389, 277)
        Me.lstFiles.TabIndex = 3
        '
        'frmWizardInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 328)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.lstSCOs)
        Me.Controls.Add(Me.btnCourseDirectory)
        Me.Controls.Add(Me.btnOpenProject)
        Me.Name = "frmWizardInterface"
        Me.Text = "SSP"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOpenProject As System.Windows.Forms.Button
    Friend WithEvents btnCourseDirectory As System.Windows.Forms.Button
    Friend WithEvents lstSCOs As System.Windows.Forms.ListBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
End Class
