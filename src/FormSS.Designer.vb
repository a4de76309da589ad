Partial Class FormSS
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents _BGW As System.ComponentModel.BackgroundWorker
    Friend WithEvents _B_Copy As System.Windows.Forms.Button
    Friend WithEvents _B_Dir As System.Windows.Forms.Button
    Friend WithEvents _B_End As System.Windows.Forms.Button
    Friend WithEvents _B_HCol As System.Windows.Forms.Button
    Friend WithEvents _B_Hide As System.Windows.Forms.Button
    Friend WithEvents _B_LCol As System.Windows.Forms.Button
    Friend WithEvents _B_Prt As System.Windows.Forms.Button
    Friend WithEvents _B_Save As System.Windows.Forms.Button
    Friend WithEvents _CbBx_Paper As System.Windows.Forms.ComboBox
    Friend WithEvents _CbBx_Prtr As System.Windows.Forms.ComboBox
    Friend WithEvents _CbBx_Tray As System.Windows.Forms.ComboBox
    Friend WithEvents _ChkB_AutoCopy As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_AutoPrt As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_AutoSave As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_ClipCont As System.Windows.Forms.CheckBox
    Friend WithEvents _CMS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _ColDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents _FBDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents _GB_Ori As System.Windows.Forms.GroupBox
    Friend WithEvents _GB_SaveType As System.Windows.Forms.GroupBox
    Friend WithEvents _GB_Src As System.Windows.Forms.GroupBox
    Friend WithEvents _L_01 As System.Windows.Forms.Label
    Friend WithEvents _L_02 As System.Windows.Forms.Label
    Friend WithEvents _L_03 As System.Windows.Forms.Label
    Friend WithEvents _L_04 As System.Windows.Forms.Label
    Friend WithEvents _L_05 As System.Windows.Forms.Label
    Friend WithEvents _L_06 As System.Windows.Forms.Label
    Friend WithEvents _L_07 As System.Windows.Forms.Label
    Friend WithEvents _L_08 As System.Windows.Forms.Label
    Friend WithEvents _MI_Act As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_AutCpy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_AutPrt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_AutSav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_ClipCont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_Full As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_Reset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MI_Show As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _NI As System.Windows.Forms.NotifyIcon
    Friend WithEvents _P As System.Windows.Forms.Panel
    Friend WithEvents _PB As OzPB
    Friend WithEvents _PD As System.Drawing.Printing.PrintDocument
    Friend WithEvents _RB_Act As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_All As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_BMP As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_Full As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_H As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_JPG As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_PNG As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_V As System.Windows.Forms.RadioButton
    Friend WithEvents _SC As System.Windows.Forms.SplitContainer
    Friend WithEvents _Sep02 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Sep03 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Sep04 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Sep05 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Sep06 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _Sts As System.Windows.Forms.StatusStrip
    Friend WithEvents _TB_SavFile As System.Windows.Forms.TextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
    Friend WithEvents _UD_Len As OzUD.OzUD
    Friend WithEvents _UD_Qty As OzUD.OzUD
    Friend WithEvents _UD_Sheets As OzUD.OzUD
    Friend WithEvents _UD_Start As OzUD.OzUD
    Friend WithEvents _ChkB_OutDrag As System.Windows.Forms.CheckBox
    Friend WithEvents _GB_Sel As System.Windows.Forms.GroupBox
    Friend WithEvents _RB_Point As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_Drag As System.Windows.Forms.RadioButton
    Friend WithEvents _UD_Width As OzUD.OzUD

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSS))
        Me._BGW = New System.ComponentModel.BackgroundWorker()
        Me._B_Copy = New System.Windows.Forms.Button()
        Me._B_Dir = New System.Windows.Forms.Button()
        Me._B_End = New System.Windows.Forms.Button()
        Me._B_HCol = New System.Windows.Forms.Button()
        Me._B_Hide = New System.Windows.Forms.Button()
        Me._B_LCol = New System.Windows.Forms.Button()
        Me._B_Prt = New System.Windows.Forms.Button()
        Me._B_Save = New System.Windows.Forms.Button()
        Me._CbBx_Paper = New System.Windows.Forms.ComboBox()
        Me._CbBx_Prtr = New System.Windows.Forms.ComboBox()
        Me._CbBx_Tray = New System.Windows.Forms.ComboBox()
        Me._ChkB_AutoCopy = New System.Windows.Forms.CheckBox()
        Me._ChkB_AutoPrt = New System.Windows.Forms.CheckBox()
        Me._ChkB_AutoSave = New System.Windows.Forms.CheckBox()
        Me._ChkB_ClipCont = New System.Windows.Forms.CheckBox()
        Me._CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._MI_Show = New System.Windows.Forms.ToolStripMenuItem()
        Me._Sep02 = New System.Windows.Forms.ToolStripSeparator()
        Me._MI_AutPrt = New System.Windows.Forms.ToolStripMenuItem()
        Me._MI_AutSav = New System.Windows.Forms.ToolStripMenuItem()
        Me._MI_AutCpy = New System.Windows.Forms.ToolStripMenuItem()
        Me._Sep03 = New System.Windows.Forms.ToolStripSeparator()
        Me._MI_Full = New System.Windows.Forms.ToolStripMenuItem()
        Me._MI_Act = New System.Windows.Forms.ToolStripMenuItem()
        Me._MI_All = New System.Windows.Forms.ToolStripMenuItem()
        Me._Sep04 = New System.Windows.Forms.ToolStripSeparator()
        Me._MI_ClipCont = New System.Windows.Forms.ToolStripMenuItem()
        Me._Sep05 = New System.Windows.Forms.ToolStripSeparator()
        Me._MI_Reset = New System.Windows.Forms.ToolStripMenuItem()
        Me._Sep06 = New System.Windows.Forms.ToolStripSeparator()
        Me._MI_End = New System.Windows.Forms.ToolStripMenuItem()
        Me._ColDlg = New System.Windows.Forms.ColorDialog()
        Me._FBDlg = New System.Windows.Forms.FolderBrowserDialog()
        Me._GB_Ori = New System.Windows.Forms.GroupBox()
        Me._RB_V = New System.Windows.Forms.RadioButton()
        Me._RB_H = New System.Windows.Forms.RadioButton()
        Me._GB_SaveType = New System.Windows.Forms.GroupBox()
        Me._RB_PNG = New System.Windows.Forms.RadioButton()
        Me._RB_BMP = New System.Windows.Forms.RadioButton()
        Me._RB_JPG = New System.Windows.Forms.RadioButton()
        Me._GB_Src = New System.Windows.Forms.GroupBox()
        Me._RB_All = New System.Windows.Forms.RadioButton()
        Me._RB_Act = New System.Windows.Forms.RadioButton()
        Me._RB_Full = New System.Windows.Forms.RadioButton()
        Me._L_01 = New System.Windows.Forms.Label()
        Me._L_02 = New System.Windows.Forms.Label()
        Me._L_03 = New System.Windows.Forms.Label()
        Me._L_04 = New System.Windows.Forms.Label()
        Me._L_05 = New System.Windows.Forms.Label()
        Me._L_06 = New System.Windows.Forms.Label()
        Me._L_07 = New System.Windows.Forms.Label()
        Me._L_08 = New System.Windows.Forms.Label()
        Me._NI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me._P = New System.Windows.Forms.Panel()
        Me._PB = New OzPB()
        Me._PD = New System.Drawing.Printing.PrintDocument()
        Me._SC = New System.Windows.Forms.SplitContainer()
        Me._UD_Width = New OzUD.OzUD()
        Me._UD_Qty = New OzUD.OzUD()
        Me._TB_SavFile = New System.Windows.Forms.TextBox()
        Me._UD_Sheets = New OzUD.OzUD()
        Me._UD_Len = New OzUD.OzUD()
        Me._UD_Start = New OzUD.OzUD()
        Me._ChkB_OutDrag = New System.Windows.Forms.CheckBox()
        Me._Sts = New System.Windows.Forms.StatusStrip()
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._GB_Sel = New System.Windows.Forms.GroupBox()
        Me._RB_Drag = New System.Windows.Forms.RadioButton()
        Me._RB_Point = New System.Windows.Forms.RadioButton()
        Me._CMS.SuspendLayout()
        Me._GB_Ori.SuspendLayout()
        Me._GB_SaveType.SuspendLayout()
        Me._GB_Src.SuspendLayout()
        Me._P.SuspendLayout()
        CType(Me._PB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SC.Panel1.SuspendLayout()
        Me._SC.Panel2.SuspendLayout()
        Me._SC.SuspendLayout()
        Me._GB_Sel.SuspendLayout()
        Me.SuspendLayout()
        '
        '_BGW
        '
        Me._BGW.WorkerReportsProgress = True
        Me._BGW.WorkerSupportsCancellation = True
        '
        '_B_Copy
        '
        Me._B_Copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Copy.AutoSize = True
        Me._B_Copy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._B_Copy.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Copy.ForeColor = System.Drawing.Color.Blue
        Me._B_Copy.Location = New System.Drawing.Point(401, 59)
        Me._B_Copy.Margin = New System.Windows.Forms.Padding(0)
        Me._B_Copy.Name = "_B_Copy"
        Me._B_Copy.Size = New System.Drawing.Size(71, 22)
        Me._B_Copy.TabIndex = 32
        Me._B_Copy.Text = "コピー実行"
        Me._TT.SetToolTip(Me._B_Copy, "クリップボードにコピー")
        Me._B_Copy.UseVisualStyleBackColor = False
        '
        '_B_Dir
        '
        Me._B_Dir.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._B_Dir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_Dir.Location = New System.Drawing.Point(275, 32)
        Me._B_Dir.Margin = New System.Windows.Forms.Padding(0)
        Me._B_Dir.Name = "_B_Dir"
        Me._B_Dir.Size = New System.Drawing.Size(21, 22)
        Me._B_Dir.TabIndex = 13
        Me._B_Dir.Text = "所"
        Me._TT.SetToolTip(Me._B_Dir, "ﾌｫﾙﾀﾞ選択")
        Me._B_Dir.UseVisualStyleBackColor = False
        '
        '_B_End
        '
        Me._B_End.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_End.BackColor = System.Drawing.Color.DarkGray
        Me._B_End.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_End.ForeColor = System.Drawing.Color.White
        Me._B_End.Location = New System.Drawing.Point(732, 59)
        Me._B_End.Margin = New System.Windows.Forms.Padding(0)
        Me._B_End.Name = "_B_End"
        Me._B_End.Size = New System.Drawing.Size(27, 22)
        Me._B_End.TabIndex = 37
        Me._B_End.Text = "×"
        Me._TT.SetToolTip(Me._B_End, "プログラムの終了")
        Me._B_End.UseVisualStyleBackColor = False
        '
        '_B_HCol
        '
        Me._B_HCol.BackColor = System.Drawing.Color.Red
        Me._B_HCol.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_HCol.ForeColor = System.Drawing.Color.Blue
        Me._B_HCol.Location = New System.Drawing.Point(124, 59)
        Me._B_HCol.Margin = New System.Windows.Forms.Padding(0)
        Me._B_HCol.Name = "_B_HCol"
        Me._B_HCol.Size = New System.Drawing.Size(47, 22)
        Me._B_HCol.TabIndex = 22
        Me._B_HCol.Text = "ﾊﾝﾄﾞﾙ"
        Me._TT.SetToolTip(Me._B_HCol, "サイズ変更ハンドルの色")
        Me._B_HCol.UseVisualStyleBackColor = False
        '
        '_B_Hide
        '
        Me._B_Hide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Hide.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._B_Hide.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_Hide.Location = New System.Drawing.Point(682, 59)
        Me._B_Hide.Margin = New System.Windows.Forms.Padding(0)
        Me._B_Hide.Name = "_B_Hide"
        Me._B_Hide.Size = New System.Drawing.Size(50, 22)
        Me._B_Hide.TabIndex = 36
        Me._B_Hide.Text = "隠す"
        Me._TT.SetToolTip(Me._B_Hide, "このダイアログを閉じる")
        Me._B_Hide.UseVisualStyleBackColor = False
        '
        '_B_LCol
        '
        Me._B_LCol.BackColor = System.Drawing.Color.Blue
        Me._B_LCol.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_LCol.ForeColor = System.Drawing.Color.Yellow
        Me._B_LCol.Location = New System.Drawing.Point(90, 59)
        Me._B_LCol.Margin = New System.Windows.Forms.Padding(0)
        Me._B_LCol.Name = "_B_LCol"
        Me._B_LCol.Size = New System.Drawing.Size(34, 22)
        Me._B_LCol.TabIndex = 21
        Me._B_LCol.Text = "枠"
        Me._TT.SetToolTip(Me._B_LCol, "選択枠の色")
        Me._B_LCol.UseVisualStyleBackColor = False
        '
        '_B_Prt
        '
        Me._B_Prt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Prt.AutoSize = True
        Me._B_Prt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._B_Prt.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Prt.ForeColor = System.Drawing.Color.Red
        Me._B_Prt.Location = New System.Drawing.Point(267, 59)
        Me._B_Prt.Margin = New System.Windows.Forms.Padding(0)
        Me._B_Prt.Name = "_B_Prt"
        Me._B_Prt.Size = New System.Drawing.Size(67, 22)
        Me._B_Prt.TabIndex = 30
        Me._B_Prt.Text = "印刷実行"
        Me._B_Prt.UseVisualStyleBackColor = False
        '
        '_B_Save
        '
        Me._B_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Save.AutoSize = True
        Me._B_Save.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._B_Save.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Save.ForeColor = System.Drawing.Color.Blue
        Me._B_Save.Location = New System.Drawing.Point(334, 59)
        Me._B_Save.Margin = New System.Windows.Forms.Padding(0)
        Me._B_Save.Name = "_B_Save"
        Me._B_Save.Size = New System.Drawing.Size(67, 22)
        Me._B_Save.TabIndex = 31
        Me._B_Save.Text = "保存実行"
        Me._TT.SetToolTip(Me._B_Save, "ファイルに保存")
        Me._B_Save.UseVisualStyleBackColor = False
        '
        '_CbBx_Paper
        '
        Me._CbBx_Paper.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CbBx_Paper.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._CbBx_Paper.Location = New System.Drawing.Point(257, 5)
        Me._CbBx_Paper.Margin = New System.Windows.Forms.Padding(0)
        Me._CbBx_Paper.MaxDropDownItems = 20
        Me._CbBx_Paper.Name = "_CbBx_Paper"
        Me._CbBx_Paper.Size = New System.Drawing.Size(144, 21)
        Me._CbBx_Paper.TabIndex = 2
        Me._TT.SetToolTip(Me._CbBx_Paper, "用紙サイズ")
        '
        '_CbBx_Prtr
        '
        Me._CbBx_Prtr.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CbBx_Prtr.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._CbBx_Prtr.Location = New System.Drawing.Point(36, 5)
        Me._CbBx_Prtr.Margin = New System.Windows.Forms.Padding(0)
        Me._CbBx_Prtr.MaxDropDownItems = 20
        Me._CbBx_Prtr.Name = "_CbBx_Prtr"
        Me._CbBx_Prtr.Size = New System.Drawing.Size(194, 21)
        Me._CbBx_Prtr.TabIndex = 1
        '
        '_CbBx_Tray
        '
        Me._CbBx_Tray.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CbBx_Tray.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._CbBx_Tray.Location = New System.Drawing.Point(423, 5)
        Me._CbBx_Tray.Margin = New System.Windows.Forms.Padding(0)
        Me._CbBx_Tray.MaxDropDownItems = 20
        Me._CbBx_Tray.Name = "_CbBx_Tray"
        Me._CbBx_Tray.Size = New System.Drawing.Size(108, 21)
        Me._CbBx_Tray.TabIndex = 3
        Me._TT.SetToolTip(Me._CbBx_Tray, "用紙トレイ")
        '
        '_ChkB_AutoCopy
        '
        Me._ChkB_AutoCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._ChkB_AutoCopy.Appearance = System.Windows.Forms.Appearance.Button
        Me._ChkB_AutoCopy.AutoSize = True
        Me._ChkB_AutoCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ChkB_AutoCopy.ForeColor = System.Drawing.Color.Blue
        Me._ChkB_AutoCopy.Location = New System.Drawing.Point(608, 59)
        Me._ChkB_AutoCopy.Name = "_ChkB_AutoCopy"
        Me._ChkB_AutoCopy.Size = New System.Drawing.Size(66, 22)
        Me._ChkB_AutoCopy.TabIndex = 35
        Me._ChkB_AutoCopy.Text = "自動コピー"
        Me._TT.SetToolTip(Me._ChkB_AutoCopy, "自動でクリップボードにコピー")
        Me._ChkB_AutoCopy.UseVisualStyleBackColor = False
        '
        '_ChkB_AutoPrt
        '
        Me._ChkB_AutoPrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._ChkB_AutoPrt.Appearance = System.Windows.Forms.Appearance.Button
        Me._ChkB_AutoPrt.AutoSize = True
        Me._ChkB_AutoPrt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._ChkB_AutoPrt.ForeColor = System.Drawing.Color.Blue
        Me._ChkB_AutoPrt.Location = New System.Drawing.Point(482, 59)
        Me._ChkB_AutoPrt.Name = "_ChkB_AutoPrt"
        Me._ChkB_AutoPrt.Size = New System.Drawing.Size(63, 22)
        Me._ChkB_AutoPrt.TabIndex = 33
        Me._ChkB_AutoPrt.Text = "自動印刷"
        Me._TT.SetToolTip(Me._ChkB_AutoPrt, "自動印刷")
        Me._ChkB_AutoPrt.UseVisualStyleBackColor = False
        '
        '_ChkB_AutoSave
        '
        Me._ChkB_AutoSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._ChkB_AutoSave.Appearance = System.Windows.Forms.Appearance.Button
        Me._ChkB_AutoSave.AutoSize = True
        Me._ChkB_AutoSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ChkB_AutoSave.ForeColor = System.Drawing.Color.Blue
        Me._ChkB_AutoSave.Location = New System.Drawing.Point(545, 59)
        Me._ChkB_AutoSave.Name = "_ChkB_AutoSave"
        Me._ChkB_AutoSave.Size = New System.Drawing.Size(63, 22)
        Me._ChkB_AutoSave.TabIndex = 34
        Me._ChkB_AutoSave.Text = "自動保存"
        Me._TT.SetToolTip(Me._ChkB_AutoSave, "自動保存")
        Me._ChkB_AutoSave.UseVisualStyleBackColor = False
        '
        '_ChkB_ClipCont
        '
        Me._ChkB_ClipCont.AutoSize = True
        Me._ChkB_ClipCont.Location = New System.Drawing.Point(6, 62)
        Me._ChkB_ClipCont.Name = "_ChkB_ClipCont"
        Me._ChkB_ClipCont.Size = New System.Drawing.Size(84, 16)
        Me._ChkB_ClipCont.TabIndex = 20
        Me._ChkB_ClipCont.Text = "選択枠継続"
        Me._TT.SetToolTip(Me._ChkB_ClipCont, "選択した枠をずっと維持します")
        Me._ChkB_ClipCont.UseVisualStyleBackColor = True
        '
        '_CMS
        '
        Me._CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._MI_Show, Me._Sep02, Me._MI_AutPrt, Me._MI_AutSav, Me._MI_AutCpy, Me._Sep03, Me._MI_Full, Me._MI_Act, Me._MI_All, Me._Sep04, Me._MI_ClipCont, Me._Sep05, Me._MI_Reset, Me._Sep06, Me._MI_End})
        Me._CMS.Name = "_CMS"
        Me._CMS.Size = New System.Drawing.Size(158, 254)
        '
        '_MI_Show
        '
        Me._MI_Show.Name = "_MI_Show"
        Me._MI_Show.Size = New System.Drawing.Size(157, 22)
        Me._MI_Show.Text = "表示"
        '
        '_Sep02
        '
        Me._Sep02.Name = "_Sep02"
        Me._Sep02.Size = New System.Drawing.Size(154, 6)
        '
        '_MI_AutPrt
        '
        Me._MI_AutPrt.Name = "_MI_AutPrt"
        Me._MI_AutPrt.Size = New System.Drawing.Size(157, 22)
        Me._MI_AutPrt.Text = "自動印刷"
        '
        '_MI_AutSav
        '
        Me._MI_AutSav.Name = "_MI_AutSav"
        Me._MI_AutSav.Size = New System.Drawing.Size(157, 22)
        Me._MI_AutSav.Text = "自動保存"
        '
        '_MI_AutCpy
        '
        Me._MI_AutCpy.Name = "_MI_AutCpy"
        Me._MI_AutCpy.Size = New System.Drawing.Size(157, 22)
        Me._MI_AutCpy.Text = "自動コピー"
        '
        '_Sep03
        '
        Me._Sep03.Name = "_Sep03"
        Me._Sep03.Size = New System.Drawing.Size(154, 6)
        '
        '_MI_Full
        '
        Me._MI_Full.Name = "_MI_Full"
        Me._MI_Full.Size = New System.Drawing.Size(157, 22)
        Me._MI_Full.Text = "全画面"
        '
        '_MI_Act
        '
        Me._MI_Act.Name = "_MI_Act"
        Me._MI_Act.Size = New System.Drawing.Size(157, 22)
        Me._MI_Act.Text = "アクティブウインドウ"
        '
        '_MI_All
        '
        Me._MI_All.Name = "_MI_All"
        Me._MI_All.Size = New System.Drawing.Size(157, 22)
        Me._MI_All.Text = "全てのモニタ"
        '
        '_Sep04
        '
        Me._Sep04.Name = "_Sep04"
        Me._Sep04.Size = New System.Drawing.Size(154, 6)
        '
        '_MI_ClipCont
        '
        Me._MI_ClipCont.Name = "_MI_ClipCont"
        Me._MI_ClipCont.Size = New System.Drawing.Size(157, 22)
        Me._MI_ClipCont.Text = "クリッピング継続"
        '
        '_Sep05
        '
        Me._Sep05.Name = "_Sep05"
        Me._Sep05.Size = New System.Drawing.Size(154, 6)
        '
        '_MI_Reset
        '
        Me._MI_Reset.Name = "_MI_Reset"
        Me._MI_Reset.Size = New System.Drawing.Size(157, 22)
        Me._MI_Reset.Text = "フックリセット"
        '
        '_Sep06
        '
        Me._Sep06.Name = "_Sep06"
        Me._Sep06.Size = New System.Drawing.Size(154, 6)
        '
        '_MI_End
        '
        Me._MI_End.Name = "_MI_End"
        Me._MI_End.Size = New System.Drawing.Size(157, 22)
        Me._MI_End.Text = "終了"
        '
        '_GB_Ori
        '
        Me._GB_Ori.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._GB_Ori.Controls.Add(Me._RB_V)
        Me._GB_Ori.Controls.Add(Me._RB_H)
        Me._GB_Ori.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._GB_Ori.ForeColor = System.Drawing.Color.Black
        Me._GB_Ori.Location = New System.Drawing.Point(619, 0)
        Me._GB_Ori.Margin = New System.Windows.Forms.Padding(0)
        Me._GB_Ori.Name = "_GB_Ori"
        Me._GB_Ori.Padding = New System.Windows.Forms.Padding(0)
        Me._GB_Ori.Size = New System.Drawing.Size(88, 30)
        Me._GB_Ori.TabIndex = 5
        Me._GB_Ori.TabStop = False
        Me._GB_Ori.Text = "用紙方向"
        Me._TT.SetToolTip(Me._GB_Ori, "印刷方向")
        '
        '_RB_V
        '
        Me._RB_V.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._RB_V.Location = New System.Drawing.Point(8, 10)
        Me._RB_V.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_V.Name = "_RB_V"
        Me._RB_V.Size = New System.Drawing.Size(32, 16)
        Me._RB_V.TabIndex = 1
        Me._RB_V.TabStop = True
        Me._RB_V.Text = "縦"
        '
        '_RB_H
        '
        Me._RB_H.Checked = True
        Me._RB_H.Location = New System.Drawing.Point(48, 10)
        Me._RB_H.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_H.Name = "_RB_H"
        Me._RB_H.Size = New System.Drawing.Size(36, 16)
        Me._RB_H.TabIndex = 2
        Me._RB_H.TabStop = True
        Me._RB_H.Text = "横"
        '
        '_GB_SaveType
        '
        Me._GB_SaveType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._GB_SaveType.Controls.Add(Me._RB_PNG)
        Me._GB_SaveType.Controls.Add(Me._RB_BMP)
        Me._GB_SaveType.Controls.Add(Me._RB_JPG)
        Me._GB_SaveType.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._GB_SaveType.ForeColor = System.Drawing.Color.Blue
        Me._GB_SaveType.Location = New System.Drawing.Point(296, 31)
        Me._GB_SaveType.Margin = New System.Windows.Forms.Padding(0)
        Me._GB_SaveType.Name = "_GB_SaveType"
        Me._GB_SaveType.Padding = New System.Windows.Forms.Padding(0)
        Me._GB_SaveType.Size = New System.Drawing.Size(137, 25)
        Me._GB_SaveType.TabIndex = 14
        Me._GB_SaveType.TabStop = False
        Me._TT.SetToolTip(Me._GB_SaveType, "保存形式")
        '
        '_RB_PNG
        '
        Me._RB_PNG.AutoSize = True
        Me._RB_PNG.Location = New System.Drawing.Point(87, 6)
        Me._RB_PNG.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_PNG.Name = "_RB_PNG"
        Me._RB_PNG.Size = New System.Drawing.Size(39, 15)
        Me._RB_PNG.TabIndex = 3
        Me._RB_PNG.TabStop = True
        Me._RB_PNG.Text = "png"
        '
        '_RB_BMP
        '
        Me._RB_BMP.AutoSize = True
        Me._RB_BMP.Location = New System.Drawing.Point(46, 6)
        Me._RB_BMP.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_BMP.Name = "_RB_BMP"
        Me._RB_BMP.Size = New System.Drawing.Size(41, 15)
        Me._RB_BMP.TabIndex = 2
        Me._RB_BMP.TabStop = True
        Me._RB_BMP.Text = "bmp"
        '
        '_RB_JPG
        '
        Me._RB_JPG.AutoSize = True
        Me._RB_JPG.Checked = True
        Me._RB_JPG.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._RB_JPG.Location = New System.Drawing.Point(8, 5)
        Me._RB_JPG.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_JPG.Name = "_RB_JPG"
        Me._RB_JPG.Size = New System.Drawing.Size(38, 16)
        Me._RB_JPG.TabIndex = 1
        Me._RB_JPG.TabStop = True
        Me._RB_JPG.Text = "jpg"
        '
        '_GB_Src
        '
        Me._GB_Src.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._GB_Src.Controls.Add(Me._RB_All)
        Me._GB_Src.Controls.Add(Me._RB_Act)
        Me._GB_Src.Controls.Add(Me._RB_Full)
        Me._GB_Src.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._GB_Src.ForeColor = System.Drawing.Color.Blue
        Me._GB_Src.Location = New System.Drawing.Point(523, 31)
        Me._GB_Src.Margin = New System.Windows.Forms.Padding(0)
        Me._GB_Src.Name = "_GB_Src"
        Me._GB_Src.Padding = New System.Windows.Forms.Padding(0)
        Me._GB_Src.Size = New System.Drawing.Size(179, 25)
        Me._GB_Src.TabIndex = 16
        Me._GB_Src.TabStop = False
        '
        '_RB_All
        '
        Me._RB_All.AutoSize = True
        Me._RB_All.Enabled = False
        Me._RB_All.Location = New System.Drawing.Point(128, 6)
        Me._RB_All.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_All.Name = "_RB_All"
        Me._RB_All.Size = New System.Drawing.Size(43, 15)
        Me._RB_All.TabIndex = 3
        Me._RB_All.TabStop = True
        Me._RB_All.Text = "全て"
        Me._TT.SetToolTip(Me._RB_All, "マルチモニタ時全てのスクリーン")
        '
        '_RB_Act
        '
        Me._RB_Act.AutoSize = True
        Me._RB_Act.Location = New System.Drawing.Point(67, 6)
        Me._RB_Act.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_Act.Name = "_RB_Act"
        Me._RB_Act.Size = New System.Drawing.Size(61, 15)
        Me._RB_Act.TabIndex = 2
        Me._RB_Act.TabStop = True
        Me._RB_Act.Text = "アクティブ"
        Me._TT.SetToolTip(Me._RB_Act, "アクティブなウインドウ")
        '
        '_RB_Full
        '
        Me._RB_Full.AutoSize = True
        Me._RB_Full.Checked = True
        Me._RB_Full.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._RB_Full.Location = New System.Drawing.Point(8, 5)
        Me._RB_Full.Margin = New System.Windows.Forms.Padding(0)
        Me._RB_Full.Name = "_RB_Full"
        Me._RB_Full.Size = New System.Drawing.Size(59, 16)
        Me._RB_Full.TabIndex = 1
        Me._RB_Full.TabStop = True
        Me._RB_Full.Text = "全画面"
        Me._TT.SetToolTip(Me._RB_Full, "カーソルのあるモニタ")
        '
        '_L_01
        '
        Me._L_01.AutoSize = True
        Me._L_01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_01.ForeColor = System.Drawing.Color.Black
        Me._L_01.Location = New System.Drawing.Point(4, 10)
        Me._L_01.Margin = New System.Windows.Forms.Padding(0)
        Me._L_01.Name = "_L_01"
        Me._L_01.Size = New System.Drawing.Size(32, 11)
        Me._L_01.TabIndex = 5
        Me._L_01.Text = "ﾌﾟﾘﾝﾀ"
        '
        '_L_02
        '
        Me._L_02.AutoSize = True
        Me._L_02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_02.ForeColor = System.Drawing.Color.Black
        Me._L_02.Location = New System.Drawing.Point(230, 10)
        Me._L_02.Margin = New System.Windows.Forms.Padding(0)
        Me._L_02.Name = "_L_02"
        Me._L_02.Size = New System.Drawing.Size(27, 11)
        Me._L_02.TabIndex = 57
        Me._L_02.Text = "用紙"
        '
        '_L_03
        '
        Me._L_03.AutoSize = True
        Me._L_03.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_03.ForeColor = System.Drawing.Color.Black
        Me._L_03.Location = New System.Drawing.Point(531, 10)
        Me._L_03.Margin = New System.Windows.Forms.Padding(0)
        Me._L_03.Name = "_L_03"
        Me._L_03.Size = New System.Drawing.Size(27, 11)
        Me._L_03.TabIndex = 8
        Me._L_03.Text = "部数"
        '
        '_L_04
        '
        Me._L_04.AutoSize = True
        Me._L_04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_04.ForeColor = System.Drawing.Color.Black
        Me._L_04.Location = New System.Drawing.Point(401, 10)
        Me._L_04.Margin = New System.Windows.Forms.Padding(0)
        Me._L_04.Name = "_L_04"
        Me._L_04.Size = New System.Drawing.Size(22, 11)
        Me._L_04.TabIndex = 60
        Me._L_04.Text = "ﾄﾚｲ"
        '
        '_L_05
        '
        Me._L_05.AutoSize = True
        Me._L_05.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_05.ForeColor = System.Drawing.Color.Black
        Me._L_05.Location = New System.Drawing.Point(6, 38)
        Me._L_05.Margin = New System.Windows.Forms.Padding(0)
        Me._L_05.Name = "_L_05"
        Me._L_05.Size = New System.Drawing.Size(27, 11)
        Me._L_05.TabIndex = 65
        Me._L_05.Text = "開始"
        '
        '_L_06
        '
        Me._L_06.AutoSize = True
        Me._L_06.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_06.ForeColor = System.Drawing.Color.Black
        Me._L_06.Location = New System.Drawing.Point(87, 38)
        Me._L_06.Margin = New System.Windows.Forms.Padding(0)
        Me._L_06.Name = "_L_06"
        Me._L_06.Size = New System.Drawing.Size(27, 11)
        Me._L_06.TabIndex = 66
        Me._L_06.Text = "桁数"
        Me._TT.SetToolTip(Me._L_06, "桁数")
        '
        '_L_07
        '
        Me._L_07.AutoSize = True
        Me._L_07.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_07.ForeColor = System.Drawing.Color.Black
        Me._L_07.Location = New System.Drawing.Point(168, 38)
        Me._L_07.Margin = New System.Windows.Forms.Padding(0)
        Me._L_07.Name = "_L_07"
        Me._L_07.Size = New System.Drawing.Size(27, 11)
        Me._L_07.TabIndex = 67
        Me._L_07.Text = "語幹"
        Me._TT.SetToolTip(Me._L_07, "語幹")
        '
        '_L_08
        '
        Me._L_08.AutoSize = True
        Me._L_08.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_08.ForeColor = System.Drawing.Color.Black
        Me._L_08.Location = New System.Drawing.Point(433, 37)
        Me._L_08.Margin = New System.Windows.Forms.Padding(0)
        Me._L_08.Name = "_L_08"
        Me._L_08.Size = New System.Drawing.Size(27, 11)
        Me._L_08.TabIndex = 69
        Me._L_08.Text = "画質"
        '
        '_NI
        '
        Me._NI.ContextMenuStrip = Me._CMS
        Me._NI.Icon = CType(resources.GetObject("_NI.Icon"), System.Drawing.Icon)
        Me._NI.Text = "おざなりスクリーンショットプリント"
        Me._NI.Visible = True
        '
        '_P
        '
        Me._P.AutoScroll = True
        Me._P.AutoSize = True
        Me._P.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me._P.BackColor = System.Drawing.Color.Black
        Me._P.Controls.Add(Me._PB)
        Me._P.Dock = System.Windows.Forms.DockStyle.Fill
        Me._P.Location = New System.Drawing.Point(0, 0)
        Me._P.Margin = New System.Windows.Forms.Padding(0)
        Me._P.Name = "_P"
        Me._P.Size = New System.Drawing.Size(762, 277)
        Me._P.TabIndex = 41
        '
        '_PB
        '
        Me._PB.AllowDrop = True
        Me._PB.BackColor = System.Drawing.Color.Black
        Me._PB.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._PB.Dock = System.Windows.Forms.DockStyle.Fill
        Me._PB.Location = New System.Drawing.Point(0, 0)
        Me._PB.Margin = New System.Windows.Forms.Padding(0)
        Me._PB.Name = "_PB"
        Me._PB.OzAlignBottom = False
        Me._PB.OzAlignHightCenter = True
        Me._PB.OzAlignLeft = False
        Me._PB.OzAlignRight = False
        Me._PB.OzAlignTop = False
        Me._PB.OzAlignWidthCenter = True
        Me._PB.OzAllowClear = False
        Me._PB.OzAllowCopyClipBoard = True
        Me._PB.OzAllowKeyMove = False
        Me._PB.OzAllowMenu = False
        Me._PB.OzAllowOuterDrag = True
        Me._PB.OzAllowPaste = False
        Me._PB.OzAllowReset = False
        Me._PB.OzAllowSelect = True
        Me._PB.OzAllowWheel = False
        Me._PB.OzAllowZip = False
        Me._PB.OzAlpha = 1.0!
        Me._PB.OzAspectRatio = 0.0!
        Me._PB.OzCommentColor = System.Drawing.Color.Black
        Me._PB.OzCommentFont = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me._PB.OzCommentText = ""
        Me._PB.OzCurrentScale = 1.0!
        Me._PB.OzDisplayRectangle = New System.Drawing.Rectangle(0, 0, 100, 50)
        Me._PB.OzDotLine = True
        Me._PB.OzDragOuter = False
        Me._PB.OzEnableComment = False
        Me._PB.OzEnableTooltip = False
        Me._PB.OzFlipHorizontal = False
        Me._PB.OzFlipVertical = False
        Me._PB.OzGripHandleColor = System.Drawing.Color.Red
        Me._PB.OzImageFile = "*"
        Me._PB.OzInnerFit = False
        Me._PB.OzMaximumHeight = 1
        Me._PB.OzMaximumWidth = 1
        Me._PB.OzMinimumHeight = 0
        Me._PB.OzMinimumWidth = 0
        Me._PB.OzNormalDrop = False
        Me._PB.OzNoRotation = False
        Me._PB.OzOuterFit = True
        Me._PB.OzRotateLeft = False
        Me._PB.OzRotateRight = False
        Me._PB.OzSelectedRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me._PB.OzSelectedRectangleColor = System.Drawing.Color.Blue
        Me._PB.OzSelectedRectangleWidth = 1
        Me._PB.OzSelectMode = OzPB._EnumSelMode.SelRect
        Me._PB.OzSrcBitmap = CType(resources.GetObject("_PB.OzSrcBitmap"), System.Drawing.Bitmap)
        Me._PB.Size = New System.Drawing.Size(762, 277)
        Me._PB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._PB.TabIndex = 0
        Me._PB.TabStop = False
        '
        '_PD
        '
        Me._PD.DocumentName = "ScreenShot"
        '
        '_SC
        '
        Me._SC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._SC.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me._SC.IsSplitterFixed = True
        Me._SC.Location = New System.Drawing.Point(0, 0)
        Me._SC.Margin = New System.Windows.Forms.Padding(0)
        Me._SC.Name = "_SC"
        Me._SC.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC.Panel1
        '
        Me._SC.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._SC.Panel1.Controls.Add(Me._GB_Sel)
        Me._SC.Panel1.Controls.Add(Me._UD_Width)
        Me._SC.Panel1.Controls.Add(Me._UD_Qty)
        Me._SC.Panel1.Controls.Add(Me._GB_Src)
        Me._SC.Panel1.Controls.Add(Me._B_Copy)
        Me._SC.Panel1.Controls.Add(Me._ChkB_AutoCopy)
        Me._SC.Panel1.Controls.Add(Me._B_Hide)
        Me._SC.Panel1.Controls.Add(Me._B_Dir)
        Me._SC.Panel1.Controls.Add(Me._B_End)
        Me._SC.Panel1.Controls.Add(Me._B_Prt)
        Me._SC.Panel1.Controls.Add(Me._B_HCol)
        Me._SC.Panel1.Controls.Add(Me._B_LCol)
        Me._SC.Panel1.Controls.Add(Me._B_Save)
        Me._SC.Panel1.Controls.Add(Me._CbBx_Paper)
        Me._SC.Panel1.Controls.Add(Me._CbBx_Prtr)
        Me._SC.Panel1.Controls.Add(Me._CbBx_Tray)
        Me._SC.Panel1.Controls.Add(Me._ChkB_AutoPrt)
        Me._SC.Panel1.Controls.Add(Me._ChkB_AutoSave)
        Me._SC.Panel1.Controls.Add(Me._TB_SavFile)
        Me._SC.Panel1.Controls.Add(Me._UD_Sheets)
        Me._SC.Panel1.Controls.Add(Me._UD_Len)
        Me._SC.Panel1.Controls.Add(Me._UD_Start)
        Me._SC.Panel1.Controls.Add(Me._GB_Ori)
        Me._SC.Panel1.Controls.Add(Me._L_05)
        Me._SC.Panel1.Controls.Add(Me._L_06)
        Me._SC.Panel1.Controls.Add(Me._L_07)
        Me._SC.Panel1.Controls.Add(Me._GB_SaveType)
        Me._SC.Panel1.Controls.Add(Me._L_08)
        Me._SC.Panel1.Controls.Add(Me._L_03)
        Me._SC.Panel1.Controls.Add(Me._L_01)
        Me._SC.Panel1.Controls.Add(Me._L_02)
        Me._SC.Panel1.Controls.Add(Me._L_04)
        Me._SC.Panel1.Controls.Add(Me._ChkB_ClipCont)
        Me._SC.Panel1.Controls.Add(Me._ChkB_OutDrag)
        '
        '_SC.Panel2
        '
        Me._SC.Panel2.Controls.Add(Me._P)
        Me._SC.Size = New System.Drawing.Size(766, 366)
        Me._SC.SplitterDistance = 84
        Me._SC.SplitterWidth = 1
        Me._SC.TabIndex = 101
        '
        '_UD_Width
        '
        Me._UD_Width.AddButtonColor = System.Drawing.Color.Gainsboro
        Me._UD_Width.AllowKeyInput = True
        Me._UD_Width.AutoIncrement = True
        Me._UD_Width.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._UD_Width.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._UD_Width.CulletPositionOnEnter = OzUD.OzUD.ENumCulletPosOnEnter.Default
        Me._UD_Width.DecimalPlaces = 0
        Me._UD_Width.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._UD_Width.ForeColor = System.Drawing.Color.Blue
        Me._UD_Width.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._UD_Width.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Width.InputType = OzUD.OzUD.EnumInputType.Number
        Me._UD_Width.InsertMode = False
        Me._UD_Width.IntDate = 0
        Me._UD_Width.IntTime = 0
        Me._UD_Width.Location = New System.Drawing.Point(171, 58)
        Me._UD_Width.Margin = New System.Windows.Forms.Padding(0)
        Me._UD_Width.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me._UD_Width.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Width.Name = "_UD_Width"
        Me._UD_Width.PaddingZeroLength = 0
        Me._UD_Width.Preset = New Decimal(New Integer() {0, 0, 0, 0})
        Me._UD_Width.SelectionColor = System.Drawing.Color.RoyalBlue
        Me._UD_Width.Size = New System.Drawing.Size(45, 23)
        Me._UD_Width.SubButtonColor = System.Drawing.Color.Gray
        Me._UD_Width.TabIndex = 23
        Me._UD_Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._UD_Width.ThousandsSeparator = False
        Me._TT.SetToolTip(Me._UD_Width, "選択枠の太さ")
        Me._UD_Width.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Width.ValueOnEnter = OzUD.OzUD.ENumValueOnEnter.None
        '
        '_UD_Qty
        '
        Me._UD_Qty.AddButtonColor = System.Drawing.Color.Gainsboro
        Me._UD_Qty.AllowKeyInput = True
        Me._UD_Qty.AutoIncrement = True
        Me._UD_Qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._UD_Qty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._UD_Qty.CulletPositionOnEnter = OzUD.OzUD.ENumCulletPosOnEnter.Default
        Me._UD_Qty.DecimalPlaces = 0
        Me._UD_Qty.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._UD_Qty.ForeColor = System.Drawing.Color.Blue
        Me._UD_Qty.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._UD_Qty.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Qty.InputType = OzUD.OzUD.EnumInputType.Number
        Me._UD_Qty.InsertMode = False
        Me._UD_Qty.IntDate = 0
        Me._UD_Qty.IntTime = 0
        Me._UD_Qty.Location = New System.Drawing.Point(460, 31)
        Me._UD_Qty.Margin = New System.Windows.Forms.Padding(0)
        Me._UD_Qty.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me._UD_Qty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Qty.Name = "_UD_Qty"
        Me._UD_Qty.PaddingZeroLength = 0
        Me._UD_Qty.Preset = New Decimal(New Integer() {0, 0, 0, 0})
        Me._UD_Qty.SelectionColor = System.Drawing.Color.RoyalBlue
        Me._UD_Qty.Size = New System.Drawing.Size(54, 23)
        Me._UD_Qty.SubButtonColor = System.Drawing.Color.Gray
        Me._UD_Qty.TabIndex = 15
        Me._UD_Qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._UD_Qty.ThousandsSeparator = False
        Me._TT.SetToolTip(Me._UD_Qty, "JPEGの画質")
        Me._UD_Qty.Value = New Decimal(New Integer() {80, 0, 0, 0})
        Me._UD_Qty.ValueOnEnter = OzUD.OzUD.ENumValueOnEnter.None
        '
        '_TB_SavFile
        '
        Me._TB_SavFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._TB_SavFile.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_SavFile.ForeColor = System.Drawing.Color.Blue
        Me._TB_SavFile.Location = New System.Drawing.Point(195, 32)
        Me._TB_SavFile.Name = "_TB_SavFile"
        Me._TB_SavFile.Size = New System.Drawing.Size(80, 22)
        Me._TB_SavFile.TabIndex = 12
        Me._TB_SavFile.Text = "Scrn"
        Me._TT.SetToolTip(Me._TB_SavFile, "保存ﾌｧｲﾙ名語幹")
        '
        '_UD_Sheets
        '
        Me._UD_Sheets.AddButtonColor = System.Drawing.Color.Gainsboro
        Me._UD_Sheets.AllowKeyInput = True
        Me._UD_Sheets.AutoIncrement = True
        Me._UD_Sheets.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UD_Sheets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._UD_Sheets.CulletPositionOnEnter = OzUD.OzUD.ENumCulletPosOnEnter.Default
        Me._UD_Sheets.DecimalPlaces = 0
        Me._UD_Sheets.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._UD_Sheets.ForeColor = System.Drawing.SystemColors.WindowText
        Me._UD_Sheets.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._UD_Sheets.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Sheets.InputType = OzUD.OzUD.EnumInputType.Number
        Me._UD_Sheets.InsertMode = False
        Me._UD_Sheets.IntDate = 0
        Me._UD_Sheets.IntTime = 0
        Me._UD_Sheets.Location = New System.Drawing.Point(558, 4)
        Me._UD_Sheets.Margin = New System.Windows.Forms.Padding(0)
        Me._UD_Sheets.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me._UD_Sheets.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Sheets.Name = "_UD_Sheets"
        Me._UD_Sheets.PaddingZeroLength = 0
        Me._UD_Sheets.Preset = New Decimal(New Integer() {0, 0, 0, 0})
        Me._UD_Sheets.SelectionColor = System.Drawing.Color.RoyalBlue
        Me._UD_Sheets.Size = New System.Drawing.Size(54, 23)
        Me._UD_Sheets.SubButtonColor = System.Drawing.Color.Gray
        Me._UD_Sheets.TabIndex = 4
        Me._UD_Sheets.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._UD_Sheets.ThousandsSeparator = False
        Me._UD_Sheets.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Sheets.ValueOnEnter = OzUD.OzUD.ENumValueOnEnter.None
        '
        '_UD_Len
        '
        Me._UD_Len.AddButtonColor = System.Drawing.Color.Gainsboro
        Me._UD_Len.AllowKeyInput = True
        Me._UD_Len.AutoIncrement = True
        Me._UD_Len.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._UD_Len.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._UD_Len.CulletPositionOnEnter = OzUD.OzUD.ENumCulletPosOnEnter.Default
        Me._UD_Len.DecimalPlaces = 0
        Me._UD_Len.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._UD_Len.ForeColor = System.Drawing.Color.Blue
        Me._UD_Len.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._UD_Len.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Len.InputType = OzUD.OzUD.EnumInputType.Number
        Me._UD_Len.InsertMode = False
        Me._UD_Len.IntDate = 0
        Me._UD_Len.IntTime = 0
        Me._UD_Len.Location = New System.Drawing.Point(114, 32)
        Me._UD_Len.Margin = New System.Windows.Forms.Padding(0)
        Me._UD_Len.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me._UD_Len.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Len.Name = "_UD_Len"
        Me._UD_Len.PaddingZeroLength = 0
        Me._UD_Len.Preset = New Decimal(New Integer() {0, 0, 0, 0})
        Me._UD_Len.SelectionColor = System.Drawing.Color.RoyalBlue
        Me._UD_Len.Size = New System.Drawing.Size(54, 23)
        Me._UD_Len.SubButtonColor = System.Drawing.Color.Gray
        Me._UD_Len.TabIndex = 11
        Me._UD_Len.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._UD_Len.ThousandsSeparator = False
        Me._TT.SetToolTip(Me._UD_Len, "ファイル名連番桁数")
        Me._UD_Len.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me._UD_Len.ValueOnEnter = OzUD.OzUD.ENumValueOnEnter.None
        '
        '_UD_Start
        '
        Me._UD_Start.AddButtonColor = System.Drawing.Color.Gainsboro
        Me._UD_Start.AllowKeyInput = True
        Me._UD_Start.AutoIncrement = True
        Me._UD_Start.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._UD_Start.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._UD_Start.CulletPositionOnEnter = OzUD.OzUD.ENumCulletPosOnEnter.Default
        Me._UD_Start.DecimalPlaces = 0
        Me._UD_Start.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._UD_Start.ForeColor = System.Drawing.Color.Blue
        Me._UD_Start.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._UD_Start.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Start.InputType = OzUD.OzUD.EnumInputType.Number
        Me._UD_Start.InsertMode = False
        Me._UD_Start.IntDate = 0
        Me._UD_Start.IntTime = 0
        Me._UD_Start.Location = New System.Drawing.Point(33, 32)
        Me._UD_Start.Margin = New System.Windows.Forms.Padding(0)
        Me._UD_Start.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me._UD_Start.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Start.Name = "_UD_Start"
        Me._UD_Start.PaddingZeroLength = 0
        Me._UD_Start.Preset = New Decimal(New Integer() {0, 0, 0, 0})
        Me._UD_Start.SelectionColor = System.Drawing.Color.RoyalBlue
        Me._UD_Start.Size = New System.Drawing.Size(54, 23)
        Me._UD_Start.SubButtonColor = System.Drawing.Color.Gray
        Me._UD_Start.TabIndex = 10
        Me._UD_Start.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._UD_Start.ThousandsSeparator = False
        Me._TT.SetToolTip(Me._UD_Start, "ファイル名連番開始番号")
        Me._UD_Start.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me._UD_Start.ValueOnEnter = OzUD.OzUD.ENumValueOnEnter.None
        '
        '_ChkB_OutDrag
        '
        Me._ChkB_OutDrag.AutoSize = True
        Me._ChkB_OutDrag.Location = New System.Drawing.Point(216, 61)
        Me._ChkB_OutDrag.Name = "_ChkB_OutDrag"
        Me._ChkB_OutDrag.Size = New System.Drawing.Size(46, 16)
        Me._ChkB_OutDrag.TabIndex = 24
        Me._ChkB_OutDrag.Text = "外へ"
        Me._TT.SetToolTip(Me._ChkB_OutDrag, "選択イメージを外部へドラッグ")
        Me._ChkB_OutDrag.UseVisualStyleBackColor = True
        '
        '_Sts
        '
        Me._Sts.Location = New System.Drawing.Point(0, 366)
        Me._Sts.Name = "_Sts"
        Me._Sts.Size = New System.Drawing.Size(766, 22)
        Me._Sts.TabIndex = 102
        Me._Sts.Text = "StatusStrip1"
        '
        '_GB_Sel
        '
        Me._GB_Sel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._GB_Sel.Controls.Add(Me._RB_Drag)
        Me._GB_Sel.Controls.Add(Me._RB_Point)
        Me._GB_Sel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._GB_Sel.Location = New System.Drawing.Point(709, 4)
        Me._GB_Sel.Name = "_GB_Sel"
        Me._GB_Sel.Size = New System.Drawing.Size(52, 50)
        Me._GB_Sel.TabIndex = 70
        Me._GB_Sel.TabStop = False
        Me._GB_Sel.Text = "選択"
        '
        '_RB_Drag
        '
        Me._RB_Drag.AutoSize = True
        Me._RB_Drag.Checked = True
        Me._RB_Drag.Location = New System.Drawing.Point(2, 9)
        Me._RB_Drag.Name = "_RB_Drag"
        Me._RB_Drag.Size = New System.Drawing.Size(44, 15)
        Me._RB_Drag.TabIndex = 0
        Me._RB_Drag.TabStop = True
        Me._RB_Drag.Text = "Drag"
        Me._RB_Drag.UseVisualStyleBackColor = True
        '
        '_RB_Point
        '
        Me._RB_Point.AutoSize = True
        Me._RB_Point.Location = New System.Drawing.Point(2, 27)
        Me._RB_Point.Name = "_RB_Point"
        Me._RB_Point.Size = New System.Drawing.Size(48, 15)
        Me._RB_Point.TabIndex = 1
        Me._RB_Point.Text = "Point"
        Me._RB_Point.UseVisualStyleBackColor = True
        '
        'FormSS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton = Me._B_Hide
        Me.ClientSize = New System.Drawing.Size(766, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me._SC)
        Me.Controls.Add(Me._Sts)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(780, 400)
        Me.Name = "FormSS"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "印刷プレビュー"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me._CMS.ResumeLayout(False)
        Me._GB_Ori.ResumeLayout(False)
        Me._GB_SaveType.ResumeLayout(False)
        Me._GB_SaveType.PerformLayout()
        Me._GB_Src.ResumeLayout(False)
        Me._GB_Src.PerformLayout()
        Me._P.ResumeLayout(False)
        Me._P.PerformLayout()
        CType(Me._PB, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SC.Panel1.ResumeLayout(False)
        Me._SC.Panel1.PerformLayout()
        Me._SC.Panel2.ResumeLayout(False)
        Me._SC.Panel2.PerformLayout()
        Me._SC.ResumeLayout(False)
        Me._GB_Sel.ResumeLayout(False)
        Me._GB_Sel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
