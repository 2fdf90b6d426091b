<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GRP_SEL
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GRP_LSTW = New System.Windows.Forms.ListView()
        Me.NEW_GRP_BUT = New System.Windows.Forms.Button()
        Me.OK_BUT = New System.Windows.Forms.Button()
        Me.EDIT_GRP_BUT = New System.Windows.Forms.Button()
        Me.DEL_GRP_BUT = New System.Windows.Forms.Button()
        Me.imgLST = New System.Windows.Forms.ImageList(Me.components)
        Me.GRP_LAB = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'GRP_LSTW
        '
        Me.GRP_LSTW.Location = New System.Drawing.Point(16, 29)
        Me.GRP_LSTW.Margin = New System.Windows.Forms.Padding(4)
        Me.GRP_LSTW.Name = "GRP_LSTW"
        Me.GRP_LSTW.Size = New System.Drawing.Size(384, 276)
        Me.GRP_LSTW.TabIndex = 11
        Me.GRP_LSTW.UseCompatibleStateImageBehavior = False
        '
        'NEW_GRP_BUT
        '
        Me.NEW_GRP_BUT.Location = New System.Drawing.Point(410, 29)
        Me.NEW_GRP_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.NEW_GRP_BUT.Name = "NEW_GRP_BUT"
        Me.NEW_GRP_BUT.Size = New System.Drawing.Size(132, 28)
        Me.NEW_GRP_BUT.TabIndex = 10
        Me.NEW_GRP_BUT.UseVisualStyleBackColor = True
        '
        'OK_BUT
        '
        Me.OK_BUT.Location = New System.Drawing.Point(231, 313)
        Me.OK_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_BUT.Name = "OK_BUT"
        Me.OK_BUT.Size = New System.Drawing.Size(100, 28)
        Me.OK_BUT.TabIndex = 9
        Me.OK_BUT.Text = "Ok"
        Me.OK_BUT.UseVisualStyleBackColor = True
        '
        'EDIT_GRP_BUT
        '
        Me.EDIT_GRP_BUT.Location = New System.Drawing.Point(410, 242)
        Me.EDIT_GRP_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.EDIT_GRP_BUT.Name = "EDIT_GRP_BUT"
        Me.EDIT_GRP_BUT.Size = New System.Drawing.Size(132, 28)
        Me.EDIT_GRP_BUT.TabIndex = 8
        Me.EDIT_GRP_BUT.UseVisualStyleBackColor = True
        '
        'DEL_GRP_BUT
        '
        Me.DEL_GRP_BUT.Location = New System.Drawing.Point(410, 277)
        Me.DEL_GRP_BUT.Margin = New System.Windows.Forms.Padding(4)
        Me.DEL_GRP_BUT.Name = "DEL_GRP_BUT"
        Me.DEL_GRP_BUT.Size = New System.Drawing.Size(132, 28)
        Me.DEL_GRP_BUT.TabIndex = 7
        Me.DEL_GRP_BUT.UseVisualStyleBackColor = True
        '
        'imgLST
        '
        Me.imgLST.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imgLST.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgLST.TransparentColor = System.Drawing.Color.Transparent
        '
        'GRP_LAB
        '
        Me.GRP_LAB.AutoSize = True
        Me.GRP_LAB.Location = New System.Drawing.Point(13, 8)
        Me.GRP_LAB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GRP_LAB.Name = "GRP_LAB"
        Me.GRP_LAB.Size = New System.Drawing.Size(12, 17)
        Me.GRP_LAB.TabIndex = 12
        Me.GRP_LAB.Text = ":"
        '
        'GRP_SEL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 347)
        Me.Controls.Add(Me.GRP_LAB)
        Me.Controls.Add(Me.GRP_LSTW)
        Me.Controls.Add(Me.NEW_GRP_BUT)
        Me.Controls.Add(Me.OK_BUT)
        Me.Controls.Add(Me.EDIT_GRP_BUT)
        Me.Controls.Add(Me.DEL_GRP_BUT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "GRP_SEL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GRP_LSTW As System.Windows.Forms.ListView
    Friend WithEvents NEW_GRP_BUT As System.Windows.Forms.Button
    Friend WithEvents OK_BUT As System.Windows.Forms.Button
    Friend WithEvents EDIT_GRP_BUT As System.Windows.Forms.Button
    Friend WithEvents DEL_GRP_BUT As System.Windows.Forms.Button
    Friend WithEvents imgLST As System.Windows.Forms.ImageList
    Friend WithEvents GRP_LAB As System.Windows.Forms.Label
End Class
