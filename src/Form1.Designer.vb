<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.tvPassos = New System.Windows.Forms.TreeView()
        Me.tvPassos2 = New System.Windows.Forms.TreeView()
        Me.picPasso = New System.Windows.Forms.PictureBox()
        Me.txtComentário = New System.Windows.Forms.RichTextBox()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.SplitPrincipal = New System.Windows.Forms.SplitContainer()
        Me.SplitTreeViews = New System.Windows.Forms.SplitContainer()
        Me.SplitInformação = New System.Windows.Forms.SplitContainer()
        Me.txtTamanhoLinhaTexto = New System.Windows.Forms.TextBox()
        CType(Me.picPasso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPrincipal.Panel1.SuspendLayout()
        Me.SplitPrincipal.Panel2.SuspendLayout()
        Me.SplitPrincipal.SuspendLayout()
        CType(Me.SplitTreeViews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitTreeViews.Panel1.SuspendLayout()
        Me.SplitTreeViews.Panel2.SuspendLayout()
        Me.SplitTreeViews.SuspendLayout()
        CType(Me.SplitInformação, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitInformação.Panel1.SuspendLayout()
        Me.SplitInformação.Panel2.SuspendLayout()
        Me.SplitInformação.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvPassos
        '
        Me.tvPassos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvPassos.HideSelection = False
        Me.tvPassos.HotTracking = True
        Me.tvPassos.Location = New System.Drawing.Point(0, 0)
        Me.tvPassos.Name = "tvPassos"
        Me.tvPassos.Scrollable = False
        Me.tvPassos.Size = New System.Drawing.Size(338, 200)
        Me.tvPassos.TabIndex = 0
        '
        'tvPassos2
        '
        Me.tvPassos2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvPassos2.HideSelection = False
        Me.tvPassos2.HotTracking = True
        Me.tvPassos2.Location = New System.Drawing.Point(0, 0)
        Me.tvPassos2.Name = "tvPassos2"
        Me.tvPassos2.Size = New System.Drawing.Size(338, 553)
        Me.tvPassos2.TabIndex = 1
        '
        'picPasso
        '
        Me.picPasso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPasso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPasso.Location = New System.Drawing.Point(0, 0)
        Me.picPasso.Name = "picPasso"
        Me.picPasso.Size = New System.Drawing.Size(836, 653)
        Me.picPasso.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPasso.TabIndex = 2
        Me.picPasso.TabStop = False
        '
        'txtComentário
        '
        Me.txtComentário.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComentário.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComentário.Location = New System.Drawing.Point(12, 10)
        Me.txtComentário.Name = "txtComentário"
        Me.txtComentário.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtComentário.Size = New System.Drawing.Size(710, 87)
        Me.txtComentário.TabIndex = 3
        Me.txtComentário.Text = ""
        '
        'btnGuardar
        '
        Me.btnGuardar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardar.Location = New System.Drawing.Point(739, 12)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(87, 85)
        Me.btnGuardar.TabIndex = 4
        Me.btnGuardar.Text = "&Guardar"
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'SplitPrincipal
        '
        Me.SplitPrincipal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPrincipal.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.SplitPrincipal.Name = "SplitPrincipal"
        '
        'SplitPrincipal.Panel1
        '
        Me.SplitPrincipal.Panel1.Controls.Add(Me.SplitTreeViews)
        '
        'SplitPrincipal.Panel2
        '
        Me.SplitPrincipal.Panel2.Controls.Add(Me.SplitInformação)
        Me.SplitPrincipal.Size = New System.Drawing.Size(1192, 767)
        Me.SplitPrincipal.SplitterDistance = 342
        Me.SplitPrincipal.SplitterWidth = 10
        Me.SplitPrincipal.TabIndex = 5
        '
        'SplitTreeViews
        '
        Me.SplitTreeViews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitTreeViews.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitTreeViews.Location = New System.Drawing.Point(0, 0)
        Me.SplitTreeViews.Name = "SplitTreeViews"
        Me.SplitTreeViews.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitTreeViews.Panel1
        '
        Me.SplitTreeViews.Panel1.Controls.Add(Me.tvPassos)
        Me.SplitTreeViews.Panel1MinSize = 100
        '
        'SplitTreeViews.Panel2
        '
        Me.SplitTreeViews.Panel2.Controls.Add(Me.tvPassos2)
        Me.SplitTreeViews.Panel2MinSize = 200
        Me.SplitTreeViews.Size = New System.Drawing.Size(338, 763)
        Me.SplitTreeViews.SplitterDistance = 200
        Me.SplitTreeViews.SplitterWidth = 10
        Me.SplitTreeViews.TabIndex = 2
        '
        'SplitInformação
        '
        Me.SplitInformação.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitInformação.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitInformação.Location = New System.Drawing.Point(0, 0)
        Me.SplitInformação.Name = "SplitInformação"
        Me.SplitInformação.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitInformação.Panel1
        '
        Me.SplitInformação.Panel1.Controls.Add(Me.txtTamanhoLinhaTexto)
        Me.SplitInformação.Panel1.Controls.Add(Me.txtComentário)
        Me.SplitInformação.Panel1.Controls.Add(Me.btnGuardar)
        Me.SplitInformação.Panel1MinSize = 100
        '
        'SplitInformação.Panel2
        '
        Me.SplitInformação.Panel2.Controls.Add(Me.picPasso)
        Me.SplitInformação.Panel2MinSize = 200
        Me.SplitInformação.Size = New System.Drawing.Size(836, 763)
        Me.SplitInformação.SplitterDistance = 100
        Me.SplitInformação.SplitterWidth = 10
        Me.SplitInformação.TabIndex = 5
        '
        'txtTamanhoLinhaTexto
        '
        Me.txtTamanhoLinhaTexto.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamanhoLinhaTexto.Location = New System.Drawing.Point(438, 39)
        Me.txtTamanhoLinhaTexto.Name = "txtTamanhoLinhaTexto"
        Me.txtTamanhoLinhaTexto.Size = New System.Drawing.Size(148, 30)
        Me.txtTamanhoLinhaTexto.TabIndex = 5
        Me.txtTamanhoLinhaTexto.Text = "TAMANHO"
        Me.txtTamanhoLinhaTexto.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1192, 767)
        Me.Controls.Add(Me.SplitPrincipal)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "Form1"
        Me.Text = "Passos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.picPasso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPrincipal.Panel1.ResumeLayout(False)
        Me.SplitPrincipal.Panel2.ResumeLayout(False)
        CType(Me.SplitPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPrincipal.ResumeLayout(False)
        Me.SplitTreeViews.Panel1.ResumeLayout(False)
        Me.SplitTreeViews.Panel2.ResumeLayout(False)
        CType(Me.SplitTreeViews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitTreeViews.ResumeLayout(False)
        Me.SplitInformação.Panel1.ResumeLayout(False)
        Me.SplitInformação.Panel1.PerformLayout()
        Me.SplitInformação.Panel2.ResumeLayout(False)
        CType(Me.SplitInformação, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitInformação.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvPassos As System.Windows.Forms.TreeView
    Friend WithEvents tvPassos2 As System.Windows.Forms.TreeView
    Friend WithEvents picPasso As System.Windows.Forms.PictureBox
    Friend WithEvents txtComentário As System.Windows.Forms.RichTextBox
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents SplitPrincipal As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitInformação As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitTreeViews As System.Windows.Forms.SplitContainer
    Friend WithEvents txtTamanhoLinhaTexto As System.Windows.Forms.TextBox

End Class
