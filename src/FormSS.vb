Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

Partial Public Class FormSS
    Private _Inzd As Boolean
    Private _NRq As Boolean
    Private _NoWk As Boolean
    Private _SelStart As Boolean     '選択ボタンダウン
    Private _SelChgd As Boolean      '選択枠が変化
    Private _DragStart As Boolean    '枠エリア中にドラッグ開始
    Private _DftPrtName As String
    Private _ScrnW As Integer
    Private _ScrnH As Integer
    Private _LastNum As Integer
    Private _ActRect As Rectangle
    Private _PrvRect As Rectangle
    Private _SrcBMP As Bitmap
    Private WithEvents _MH As New OzKMHook.MyKeyMouseHook

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        AddHandler _PB.OzSelectedRectangleChanged, AddressOf _PB_OzSelectedRectangleChanged
        AddHandler _PB.OzScaleChanged, AddressOf _PB_OzScaleChanged
    End Sub

    '-フォームのロード
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form starts hidden and outside the taskbar. It is reached only through the tray
            ' icon or the Print Screen hook.
            Me.ShowInTaskbar = False
            Me.Visible = False
            '---プリンタ一覧取得
            _DftPrtName = _PD.PrinterSettings.PrinterName
            _CbBx_Prtr.Items.Clear()
            Dim Pt As String
            For Each Pt In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                _CbBx_Prtr.Items.Add(Pt)
            Next
            ' Setting Text to a listed name selects that item. This raises SelectedIndexChanged,
            ' which fills the paper and tray lists for the default printer.
            _CbBx_Prtr.Text = _DftPrtName
            _CbBx_Paper.DisplayMember = "PaperName"
            _CbBx_Tray.DisplayMember = "SourceName"
            _TB_SavFile.Tag = ""
            _LastNum = 1
            ' From here on, the radio, up-down and text handlers react. Events raised by
            ' InitializeComponent and Load before this point are ignored.
            _Inzd = True
            _MH.CheckProcess = False          ' プロセス監視をＯＦＦ
            _MH.CheckKey = True              '  キーボード監視をＯＮ
            _MH.CheckMouse = True            '  マウス監視をＯＮ
            _MH.ButtonEvent = False           ' ボタンイベントを発行しない
            _MH.MoveEvent = True            '  マウス移動イベントを発行する
            _MH.WheelEvent = False            ' ホイールイベントを発行しない

            ' Called only after _Inzd is set, because _FileCheck returns at once while _Inzd is
            ' False.
            _FileCheck()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    '---フォームの表示直前の処理
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Call _ReadIni()
            Call _FileCheck()
            ' Applied after _ReadIni, so a stored aspect ratio does not take effect.
            _PB.OzAspectRatio = 0
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    '---フォームの位置確認
    Private Sub Me_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.LocationChanged
        Try
            If _IsMultDisp Then
                ' The location is stored per display, so the form reopens where it was last placed
                ' on that display.
                _FmLoc(_CurDispPos) = Me.Location
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    '-フォームのクロース時 
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Settings are written before the hook is disposed. If _WriteIni throws, the Dispose
            ' call is skipped.
            Call _WriteIni()
            _MH.Dispose()
            ' The tray icon is taken down here; under Mono one left for the finalizer hangs the exit.
            _NI.Visible = False
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '======================================== ｺﾝﾄﾛｰﾙのｲﾍﾞﾝﾄ ========================================

    'Notify Icon
    Private Sub _NI_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _NI.MouseUp
        Try
            If e.Button = MouseButtons.Left Then
                Call _GetScreen()
                ' The form is moved to the location stored for the display under the cursor before
                ' it is shown.
                If _IsMultDisp Then Me.Location = _FmLoc(_CurDispPos)
                Me.Visible = True
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'Print実行ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Prt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_Prt.Click
        Try
            Call _PrtInz()
            _PD.Print()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'Save実行ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_Save.Click
        Try
            Call _SaveFile()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'クリップボード実行ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_Copy.Click
        Try
            Call _CopyCB()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ﾌｫﾙﾀﾞ選択ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Dir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_Dir.Click
        Try
            _FBDlg.SelectedPath = _SaveDir
            _FBDlg.ShowDialog()
            _SaveDir = _FBDlg.SelectedPath
            _TB_SavFile.Tag = _SaveDir
            Call _FileCheck()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'ｶﾗｰ選択(ﾊﾝﾄﾞﾙ)ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Hcol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_HCol.Click
        _ColDlg.ShowDialog()
        ' Whatever color the dialog holds is applied, whether or not it was confirmed.
        _B_HCol.BackColor = _ColDlg.Color
        _PB.OzGripHandleColor = _ColDlg.Color
    End Sub

    'ｶﾗｰ選択(枠)ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Lcol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_LCol.Click
        _ColDlg.ShowDialog()
        _B_LCol.BackColor = _ColDlg.Color
        _PB.OzSelectedRectangleColor = _ColDlg.Color
    End Sub

    '非表示にするﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_Hide.Click
        Try
            Call _WriteIni()
            Me.Hide()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '終了ﾎﾞﾀﾝｸﾘｯｸ
    Private Sub _B_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _B_End.Click
        Try
            Call _WriteIni()
            Me.Close()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '自動印刷ﾁｪｯｸﾎﾞｯｸｽ
    Private Sub _ChkB_AutoPrt_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ChkB_AutoPrt.CheckedChanged
        Try
            _AutoPrt = _ChkB_AutoPrt.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '自動保存ﾁｪｯｸﾎﾞｯｸｽ
    Private Sub _ChkB_AutoSave_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ChkB_AutoSave.CheckedChanged
        Try
            _AutoSave = _ChkB_AutoSave.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '自動ｺﾋﾟｰﾁｪｯｸﾎﾞｯｸｽ
    Private Sub _ChkB_AutoCopy_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ChkB_AutoCopy.CheckedChanged
        Try
            _AutoClip = _ChkB_AutoCopy.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '領域継続ﾁｪｯｸﾎﾞｯｸｽ
    Private Sub _ChkB_ClipCont_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ChkB_ClipCont.CheckedChanged
        Try
            _ClipCont = _ChkB_ClipCont.Checked
            If _ClipCont Then
                ' A selection with zero width or height is not applied.
                If _ClipRect.Width = 0 OrElse _ClipRect.Height = 0 Then
                Else
                    _PB.OzSelectedRectangle = _ClipRect
                End If
            Else
                ' An empty rectangle clears the selection. Invalidate erases the drawn frame.
                _PB.OzSelectedRectangle = New Rectangle(0, 0, 0, 0)
                _PB.Invalidate()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '外部ドラッグチェックボックス
    Private Sub _ChkB_OutDrag_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ChkB_OutDrag.CheckedChanged
        Try
            _PB.OzDragOuter = _ChkB_OutDrag.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try

    End Sub

    '用紙方向ラジオボタン
    Private Sub _RB_Paper_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_V.CheckedChanged, _RB_H.CheckedChanged
        Try
            ' Both buttons raise CheckedChanged on a switch. Only the newly checked one reapplies
            ' the settings, and nothing runs while _PrtInz holds _NRq or before Load ends.
            If _NRq OrElse Not _Inzd OrElse Not DirectCast(sender, RadioButton).Checked Then
            Else
                Call _PrtInz()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ファイル形式JPGラジオボタン
    Private Sub _RB_JPG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_JPG.CheckedChanged
        Try
            If Not _Inzd OrElse Not _RB_JPG.Checked Then
            Else
                _OutType = "jpg"
                _UD_Qty.Enabled = True
                Call _FileCheck()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ファイル形式PNGラジオボタン
    Private Sub _RB_PNG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_PNG.CheckedChanged
        Try
            If Not _Inzd OrElse Not _RB_PNG.Checked Then
            Else
                _OutType = "png"
                _UD_Qty.Enabled = False
                Call _FileCheck()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ファイル形式BMPラジオボタン
    Private Sub _RB_BMP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_BMP.CheckedChanged
        Try
            If Not _Inzd OrElse Not _RB_BMP.Checked Then
            Else
                _OutType = "bmp"
                _UD_Qty.Enabled = False
                Call _FileCheck()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ソース取得ラジオボタン（アクティブ）
    Private Sub _RB_Act_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_Act.CheckedChanged
        Try
            _SrcAct = _RB_Act.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ソース取得ラジオボタン（全ディスプレイ）
    Private Sub _RB_All_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_All.CheckedChanged
        Try
            _SrcAll = _RB_All.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'ソース取得ラジオボタン（全画面）
    Private Sub _RB_Full_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RB_Full.CheckedChanged
        Try
            _SrcFull = _RB_Full.Checked
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '選択モードラジオボタン
    Private Sub _RB_Sel_Changed(ByVal sender As System.Object, ByVal e As EventArgs) Handles _RB_Point.CheckedChanged, _RB_Drag.CheckedChanged
        Try
            If _RB_Drag.Checked Then
                _SelMode = OzPB._EnumSelMode.SelRect
            Else
                _SelMode = OzPB._EnumSelMode.DragScroll
            End If
            _PB.OzSelectMode = _SelMode
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'プリンタ名変更
    Private Sub _CbBx_Printer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _CbBx_Prtr.SelectedIndexChanged
        Try
            ' The printer is switched before reading PaperSizes and PaperSources, so both lists
            ' come from the chosen printer.
            _PD.PrinterSettings.PrinterName = _CbBx_Prtr.Text
            '用紙選択
            _CbBx_Paper.Items.Clear()
            Dim ps As System.Drawing.Printing.PaperSize
            For Each ps In _PD.PrinterSettings.PaperSizes
                _CbBx_Paper.Items.Add(ps)
            Next
            Call _SetPpr("A4")
            'トレイ選択
            _CbBx_Tray.Items.Clear()
            Dim ph As System.Drawing.Printing.PaperSource
            For Each ph In _PD.PrinterSettings.PaperSources
                _CbBx_Tray.Items.Add(ph)
            Next
            ' With one source it is selected. With more, the second entry becomes the default.
            ' With none, setting index 1 throws and the catch logs it.
            If _CbBx_Tray.Items.Count = 1 Then
                _CbBx_Tray.SelectedIndex = 0
            Else
                _CbBx_Tray.SelectedIndex = 1
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '用紙名変更
    Private Sub _CbBx_Paper_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _CbBx_Paper.SelectedIndexChanged, _CbBx_Tray.SelectedIndexChanged
        Try
            ' Skipped while _PrtInz runs, so that the settings it applies do not recurse.
            If _NRq Then
            Else
                Call _PrtInz()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'UD値チェンジド（選択）
    Private Sub _UD_ValueChanged(ByVal sender As Object, ByVal e As OzUD.ValueChangedEventArgs) Handles _UD_Start.ValueChanged, _UD_Len.ValueChanged
        Try
            If _Inzd Then Call _FileCheck()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'UD値チェンジド（Qty）
    Private Sub _UD_Qty_ValueChanged(ByVal sender As Object, ByVal e As OzUD.ValueChangedEventArgs) Handles _UD_Qty.ValueChanged
        Try
            _OutQty = Convert.ToInt32(_UD_Qty.Value)
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'UD値チェンジド（枠太さ）
    Private Sub _UD_Width_ValueChanged(ByVal sender As Object, ByVal e As OzUD.ValueChangedEventArgs) Handles _UD_Width.ValueChanged
        Try
            _Thin = Convert.ToInt32(_UD_Width.Value)
            _PB.OzSelectedRectangleWidth = _Thin
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'テキストチェンジイベント
    Private Sub _TB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TB_SavFile.TextChanged
        Try
            If _Inzd Then _FileCheck()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'CMSが開く前のイベント
    Private Sub _CMS_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _CMS.Opening
        Try
            _MI_AutPrt.Checked = _AutoPrt
            _MI_AutSav.Checked = _AutoSave
            _MI_AutCpy.Checked = _AutoClip
            _MI_ClipCont.Checked = _ClipCont
            _MI_Act.Checked = _SrcAct
            _MI_All.Checked = _SrcAll
            _MI_Full.Checked = _SrcFull
            ' Capturing all monitors is offered only when more than one display exists.
            _MI_All.Enabled = _IsMultDisp
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'CMS自動印刷
    Private Sub _MI_AtPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_AutPrt.Click
        Try
            _AutoPrt = Not _AutoPrt
            _ChkB_AutoPrt.Checked = _AutoPrt
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS自動保存
    Private Sub _MI_AtSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_AutSav.Click
        Try
            _AutoSave = Not _AutoSave
            _ChkB_AutoSave.Checked = _AutoSave
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS自動コピー
    Private Sub _MI_AtCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_AutCpy.Click
        Try
            _AutoClip = Not _AutoClip
            _ChkB_AutoCopy.Checked = _AutoClip
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS表示
    Private Sub _MI_Show_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_Show.Click
        Try
            Call _GetScreen()
            If _IsMultDisp Then Me.Location = _FmLoc(_CurDispPos)
            Me.Visible = True
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMSアクティブウインドウ
    Private Sub _MI_Act_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_Act.Click
        Try
            ' Turning one source on clears the other two. Turning it off leaves all three False.
            ' The radio buttons are not updated here.
            _SrcAct = Not _SrcAct
            If _SrcAct Then
                _SrcFull = False
                _SrcAll = False
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS全画面
    Private Sub _MI_Full_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_Full.Click
        Try
            _SrcFull = Not _SrcFull
            If _SrcFull Then
                _SrcAct = False
                _SrcAll = False
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS全てのディスプレイ
    Private Sub _MI_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_All.Click
        Try
            _SrcAll = Not _SrcAll
            If _SrcAll Then
                _SrcFull = False
                _SrcAct = False
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMSクリッピング継続
    Private Sub _MI_ClipCont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_ClipCont.Click
        Try
            _ChkB_ClipCont.Checked = Not _ClipCont
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'フックのリセット
    Private Sub _MI_Reset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_Reset.Click
        Try
            ' Turning keyboard monitoring off and on again is the whole reset.
            _MH.CheckKey = False          '  キーボード監視をＯＦＦ
            _MH.CheckKey = True              '  キーボード監視をＯＮ
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    'CMS終了
    Private Sub _MI_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MI_End.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'PB選択枠チェンジイベント
    Private Sub _PB_OzSelectedRectangleChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Save, copy and print take the framed pixels while a frame is drawn. A cleared frame
            ' leaves the last one in _ClipRect, which 選択枠継続 restores.
            If _PB.OzSelectedRectangle.Width = 0 OrElse _PB.OzSelectedRectangle.Height = 0 Then
                _IsClip = False
            Else
                _ClipRect = _PB.OzSelectedRectangle
                _IsClip = True
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'PBスケールチェンジイベント
    Private Sub _PB_OzScaleChanged(ByVal sender As Object, ByVal e As OzScaleChangedEventArgs)
        Try
            If _Inzd AndAlso Not _NoWk Then
            Else
                Exit Sub
            End If
            Dim iW As Integer
            Dim iH As Integer
            Dim inW As Integer
            Dim inH As Integer
            Dim R As Single
            ' Full-screen captures use the current display's bounds, while the other modes use
            ' _ActRect.
            If _SrcFull Then
                If _IsMultDisp Then
                    iW = _DispRectList(_CurDispPos).Width
                    iH = _DispRectList(_CurDispPos).Height
                Else
                    iW = Screen.PrimaryScreen.Bounds.Width
                    iH = Screen.PrimaryScreen.Bounds.Height
                End If
            Else
                iW = _ActRect.Width
                iH = _ActRect.Height
            End If

            R = e.DisplayedScale
            ' A scale of 0 or 100 leaves the size unchanged.
            If R = 0 OrElse R = 100 Then
            Else
                ' The picture box grows to the scaled image, so the auto-scroll panel shows
                ' scrollbars. It never shrinks below Panel2's client area. For example, width 1920
                ' at scale 0.5 gives 960, which exceeds a 762 panel, so the width becomes 960.
                If CInt(iW * R) > _SC.Panel2.ClientRectangle.Width Then
                    inW = CInt(iW * R)
                Else
                    inW = _SC.Panel2.ClientRectangle.Width
                End If
                If CInt(iH * R) > _SC.Panel2.ClientRectangle.Height Then
                    inH = CInt(iH * R)
                Else
                    inH = _SC.Panel2.ClientRectangle.Height
                End If
                ' A resize is skipped when the size would not change, which avoids a needless
                ' layout pass.
                If inW = 0 OrElse inH = 0 OrElse (inW = _PB.Width AndAlso inH = _PB.Height) Then
                Else
                    _PB.Size = New Size(inW, inH)
                End If
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '========================================= Hook ========================================

    'キーアップ（64->SS 44->print)
    Private Sub _MH_KeyUp(ByVal sender As System.Object, ByVal e As OzKMHook.MyHookEventArgs) Handles _MH.KeyUp
        Try
            ' Only Print Screen counts. Events before _Inzd is set are ignored.
            If _Inzd AndAlso e.vkCode = Keys.PrintScreen Then
            Else
                Exit Sub
            End If
            Call _GetScreen()
            ' Holding Ctrl while releasing Print Screen skips the automatic save, print and copy.
            ' It opens the preview instead, even when auto modes are on.
            If (_AutoSave OrElse _AutoPrt OrElse _AutoClip) AndAlso (System.Windows.Forms.Control.ModifierKeys And Keys.Control) <> Keys.Control Then
                If _AutoSave Then Call _SaveFile()
                If _AutoPrt Then
                    Call _PrtInz()
                    _PD.Print()
                End If
                If _AutoClip Then Call _CopyCB()
                ' With _ClipCont the previous selection frame is kept, so the next capture is cut
                ' to the same region.
                If _ClipCont Then
                Else
                    _PB.OzSelectedRectangle = New Rectangle(0, 0, 0, 0)
                End If
            Else
                If _ClipCont Then
                Else
                    _PB.OzSelectedRectangle = New Rectangle(0, 0, 0, 0)
                End If
                If _IsMultDisp Then Me.Location = _FmLoc(_CurDispPos)
                Me.Visible = True
                Me.BringToFront()
                Call Activate()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'マウス移動
    Private Sub _MH_MouseMove(ByVal sender As System.Object, ByVal e As OzKMHook.MyHookEventArgs) Handles _MH.MouseMove
        Dim Pt As Point
        Dim i As Integer
        Try
            ' With one display there is nothing to track.
            If _IsMultDisp Then
            Else
                Exit Sub
            End If
            Pt = e.Point
            ' The first display whose bounds contain the cursor becomes current. In a gap between
            ' displays the previous index is kept.
            For i = 0 To _DispNum - 1
                If _DispRectList(i).Contains(Pt.X, Pt.Y) Then
                    _CurDispPos = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '========================================= 関数 ========================================

    '******************************************************************************
    '◇[名前]     _GetScreen()
    '◇[機能]     画面の取得（アクティブウインドウ・全ディスプレイ・カーソルのあるディスプレイ）
    '◇[入力]     なし
    '◇[返値]     _SrcBMP, _ActRect
    '******************************************************************************
    Private Sub _GetScreen()
        Dim hWnd As IntPtr
        Dim hSrcDC As IntPtr
        Dim hDstDC As IntPtr
        Dim R As RECT
        Dim SrcPt As Point
        Dim bmp As Bitmap
        Dim g As Graphics
        Try
            hWnd = IntPtr.Zero
            If _SrcAct Then
                hWnd = GetForegroundWindow()
                GetWindowRect(hWnd, R)
                _ActRect = New Rectangle(R.left, R.top, R.right - R.left, R.bottom - R.top)
            ElseIf _SrcAll Then
                _ActRect = SystemInformation.VirtualScreen
            ElseIf _IsMultDisp Then
                _ActRect = _DispRectList(_CurDispPos)
            Else
                _ActRect = Screen.PrimaryScreen.Bounds
            End If
            bmp = New Bitmap(_ActRect.Width, _ActRect.Height)
            g = Graphics.FromImage(bmp)
            Try
                ' The window DC starts at the window's corner, the screen DC at the screen's.
                If _SrcAct Then
                    hSrcDC = GetWindowDC(hWnd)
                    SrcPt = Point.Empty
                Else
                    hSrcDC = GetDC(IntPtr.Zero)
                    SrcPt = _ActRect.Location
                End If
                hDstDC = g.GetHdc()
                BitBlt(hDstDC, 0, 0, _ActRect.Width, _ActRect.Height, hSrcDC, SrcPt.X, SrcPt.Y, SRCCOPY Or CAPTUREBLT)
                g.ReleaseHdc(hDstDC)
                ReleaseDC(hWnd, hSrcDC)
                'マウスポインタを描く
                g.DrawImage(_CurBMP, Cursor.Position.X - _ActRect.X, Cursor.Position.Y - _ActRect.Y)
            Finally
                If Not (g Is Nothing) Then g.Dispose()
            End Try
            _SrcBMP = bmp
            _PB.OzSrcBitmap = _SrcBMP
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '******************************************************************************
    '◇[名前]     _FileCheck()
    '◇[機能]     保存ﾌｧｲﾙ名桁数拡張チェック
    '◇[入力]     なし
    '◇[返値]     _LastNum
    '******************************************************************************
    Private Sub _FileCheck()
        Dim s1 As String
        Dim s2 As String
        Try
            _LastNum = 0
            _TT.SetToolTip(_TB_SavFile, _SaveDir)
            ' The tooltip and the reset of _LastNum run before this check, so they also happen
            ' during start-up.
            If Not _Inzd Then Exit Sub
            ' Scanning needs a non-empty stem and Tag. Load sets Tag to an empty string, so
            ' nothing is scanned until Tag is filled. _LastNum then stays 0.
            If _TB_SavFile.Text = "" OrElse _TB_SavFile.Tag.ToString = "" OrElse _UD_Start.Value = 0 OrElse _UD_Len.Value = 0 Then Exit Sub
            '----ﾌｧｲﾙ名取得
            s1 = _SaveDir & "\" & _TB_SavFile.Text & "*." & _OutType
            s1 = Dir(s1)
            Do Until s1 = ""
                ' The stem is cut off and every non-digit removed. With stem "Scrn2", the file
                ' "Scrn2005.jpg" reads as 5. A digit run beyond Integer range makes CInt throw, and
                ' the catch ends the scan.
                s2 = Regex.Replace(System.IO.Path.GetFileNameWithoutExtension(s1).Substring(_TB_SavFile.Text.Length), "[^0-9]", "")
                ' Only the highest number found is kept. Gaps in the sequence are not reused.
                If IsNumeric(s2) AndAlso CInt(s2) > _LastNum Then _LastNum = CInt(s2)
                s1 = Dir()
            Loop
            ' The next free number is one past the highest existing file, or 1 when there are
            ' none.
            _LastNum += 1
            ' The start number is only ever raised here, never lowered. Raising it fires
            ' ValueChanged, which runs this scan again. The second pass finds the same value and
            ' stops. A higher start number is the next number.
            If _UD_Start.Value < _LastNum Then _UD_Start.Value = _LastNum Else _LastNum = CInt(_UD_Start.Value)
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '******************************************************************************
    '◇[名前]     _SaveFile()
    '◇[機能]     ファイルの保存
    '◇[入力]     なし
    '◇[返値]     なし
    '******************************************************************************
    Private Sub _SaveFile()
        Dim PathName As String
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim EncoderParam As System.Drawing.Imaging.EncoderParameter
        Dim EncoderParams As System.Drawing.Imaging.EncoderParameters
        Dim ImageCodecInfo As System.Drawing.Imaging.ImageCodecInfo
        Dim EncoderParameter2 As System.Drawing.Imaging.EncoderParameter
        Dim EncoderParameters2 As System.Drawing.Imaging.EncoderParameters
        Dim ImageCodecInfo2 As System.Drawing.Imaging.ImageCodecInfo
        Try
            If _TB_SavFile.Text <> "" AndAlso _TB_SavFile.Tag.ToString <> "" Then
            Else
                Exit Sub
            End If
            PathName = _SaveDir & IO.Path.DirectorySeparatorChar & _TB_SavFile.Text
            ' Pads the number to _UD_Len digits. For example, length 3 with _LastNum 7 gives
            ' "Scrn007.jpg". Beyond 5 digits the number is written unpadded.
            Select Case _UD_Len.Value
                Case 1 : PathName &= _LastNum.ToString("0")
                Case 2 : PathName &= _LastNum.ToString("00")
                Case 3 : PathName &= _LastNum.ToString("000")
                Case 4 : PathName &= _LastNum.ToString("0000")
                Case 5 : PathName &= _LastNum.ToString("00000")
                Case Else : PathName &= _LastNum.ToString
            End Select
            PathName = PathName & "." & _OutType
            '------連番更新
            _LastNum += 1
            _UD_Start.Value = _LastNum
            ' Widens the digit count once the number outgrows it. For example, length 3 with
            ' _LastNum 1000 becomes 4.
            If _UD_Len.Value = 1 AndAlso _LastNum > 9 Then
                _UD_Len.Value = 2
            ElseIf _UD_Len.Value = 2 AndAlso _LastNum > 99 Then
                _UD_Len.Value = 3
            ElseIf _UD_Len.Value = 3 AndAlso _LastNum > 999 Then
                _UD_Len.Value = 4
            ElseIf _UD_Len.Value = 4 AndAlso _LastNum > 9999 Then
                _UD_Len.Value = 5
            ElseIf _UD_Len.Value = 5 AndAlso _LastNum > 99999 Then
                _UD_Len.Value = 6
            End If
            '-------保存
            If _IsClip Then
                bmp = New Bitmap(_ClipRect.Width, _ClipRect.Height)
                g = Graphics.FromImage(bmp)
                Try
                    '補間方法として高品質双三次補間を指定する 
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' Draws the _ClipRect region at its own size at 0,0, so bmp holds exactly the
                    ' selected pixels without scaling.
                    g.DrawImage(_SrcBMP, 0, 0, _ClipRect, System.Drawing.GraphicsUnit.Pixel)
                Finally
                    If Not (g Is Nothing) Then g.Dispose()
                End Try
                Select Case _OutType.ToLower
                    Case "jpg"
                        EncoderParams = New EncoderParameters(1)
                        ' The JPEG quality comes from _UD_Qty, which the designer limits to 1–100.
                        EncoderParam = New EncoderParameter(Encoder.Quality, _OutQty)
                        EncoderParams.Param(0) = EncoderParam
                        ImageCodecInfo = GetEncoderInfo("image/jpeg")
                        bmp.Save(PathName, ImageCodecInfo, EncoderParams)
                    Case "png" : bmp.Save(PathName, System.Drawing.Imaging.ImageFormat.Png)
                    Case "bmp" : bmp.Save(PathName, System.Drawing.Imaging.ImageFormat.Bmp)
                End Select
                bmp.Dispose()
            Else
                Select Case _OutType.ToLower
                    Case "jpg"
                        EncoderParameters2 = New EncoderParameters(1)
                        EncoderParameter2 = New EncoderParameter(Encoder.Quality, _OutQty)
                        EncoderParameters2.Param(0) = EncoderParameter2
                        ImageCodecInfo2 = GetEncoderInfo("image/jpeg")
                        _SrcBMP.Save(PathName, ImageCodecInfo2, EncoderParameters2)
                    Case "png" : _SrcBMP.Save(PathName, System.Drawing.Imaging.ImageFormat.Png)
                    Case "bmp" : _SrcBMP.Save(PathName, System.Drawing.Imaging.ImageFormat.Bmp)
                End Select
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '******************************************************************************
    '◇[名前]     _CopyCB()
    '◇[機能]     クリップボードへのコピー
    '◇[入力]     なし
    '◇[返値]     なし
    '******************************************************************************
    Private Sub _CopyCB()
        Dim bmp As Bitmap
        Dim g As Graphics
        Try
            If _IsClip Then
                ' Same region extraction as in _SaveFile. Without a clip, the whole capture goes
                ' to the clipboard.
                bmp = New Bitmap(_ClipRect.Width, _ClipRect.Height)
                g = Graphics.FromImage(bmp)
                Try
                    '補間方法として高品質双三次補間を指定する 
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(_SrcBMP, 0, 0, _ClipRect, System.Drawing.GraphicsUnit.Pixel)
                Finally
                    If Not (g Is Nothing) Then g.Dispose()
                End Try
                Clipboard.SetImage(bmp)
            Else
                Clipboard.SetImage(_SrcBMP)
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the MIME type exactly, including case. Returns Nothing when no installed encoder has
    ''' that type or when enumeration fails.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        Try
            '//// JPEGのエンコード情報を取得（JPEG圧縮率に使用） ////
            'イメージのエンコーダに関する情報すべてを取得 
            Dim j As Integer
            Dim encoders As Imaging.ImageCodecInfo()
            encoders = Imaging.ImageCodecInfo.GetImageEncoders()
            'GetEncoders()で取得した情報から 
            For j = 0 To encoders.Length - 1
                '"image/jpeg"と等しいMimeTypeを見つけて返す 
                If encoders(j).MimeType = mimeType Then Return encoders(j)
            Next
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
        Return Nothing
    End Function

    Private Sub _SetPpr(ByVal _Ppr As String)
        Dim i As Integer
        Try
            ' With no papers listed there is nothing to select, and the combo stays empty.
            If _CbBx_Paper.Items.Count = 0 Then Exit Sub
            ' Index 0 is selected first, so a paper stays selected when no name contains _Ppr.
            _CbBx_Paper.SelectedIndex = 0
            For i = 0 To _CbBx_Paper.Items.Count - 1
                ' This is a case-insensitive substring match, and the first paper in the printer's
                ' list wins. "A4" therefore also matches names such as "A4 Extra" if they come
                ' earlier.
                If CType(_CbBx_Paper.Items(i), System.Drawing.Printing.PaperSize).PaperName.ToLower.IndexOf(_Ppr.ToLower) > -1 Then
                    _CbBx_Paper.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    'プリンタの初期化
    Private Sub _PrtInz()
        Try
            ' The settings below may change combo selections, which raise
            ' SelectedIndexChanged and would call _PrtInz again. _NRq makes those handlers skip
            ' until the Finally clears it.
            _NRq = True
            ' _PD is declared WithEvents, so assigning a new PrintDocument moves the Handles
            ' _PD.PrintPage binding to the new object. Printing after this still reaches
            ' _PD_PrintPage.
            _PD.Dispose()
            _PD = New System.Drawing.Printing.PrintDocument
            _PD.DocumentName = "ﾊｰﾄﾞｺﾋﾟｰ"
            ' _RB_V is portrait and _RB_H is landscape.
            If _RB_V.Checked = True Then
                _PD.DefaultPageSettings.Landscape = False
            Else
                _PD.DefaultPageSettings.Landscape = True
            End If
            _PD.PrinterSettings.PrinterName = _CbBx_Prtr.Text
            ' _UD_Sheets is limited to 1–99, so the Int16 conversion cannot overflow.
            _PD.PrinterSettings.Copies = Convert.ToInt16(_UD_Sheets.Value)
            _PD.DefaultPageSettings.PaperSize = CType(_CbBx_Paper.SelectedItem, System.Drawing.Printing.PaperSize)
            _PD.DefaultPageSettings.PaperSource = CType(_CbBx_Tray.SelectedItem, System.Drawing.Printing.PaperSource)
        Catch ex As Exception
            Call _LogOut(ex)
        Finally
            _NRq = False
        End Try
    End Sub

    '印刷
    Private Sub _PD_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _PD.PrintPage
        Dim iX, iY As Integer
        Dim oX, oY As Integer
        Dim inR, OutR As Rectangle
        Try
            With e.Graphics
                    '補間方法として高品質双三次補間を指定する 
                    .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' This unit must match the millimetre sizes from GetDeviceCaps, because OutR
                    ' is given in page units.
                    .PageUnit = GraphicsUnit.Millimeter
                    Dim hdc As IntPtr
                    hdc = .GetHdc()

                    ' The printable size is measured in millimetres. Ten is subtracted so the 5 mm
                    ' offset of OutR leaves a 5 mm margin on both sides. For example, 210 x 297
                    ' gives oX 200 and oY 287.
                    oX = Module1.GetDeviceCaps(hdc, HORZSIZE) - 10
                    oY = Module1.GetDeviceCaps(hdc, VERTSIZE) - 10

                    ' The HDC must be released before DrawImage. GDI+ refuses to draw on a
                    ' Graphics while its device context is held.
                    .ReleaseHdc(hdc)

                    If _IsClip Then
                        inR = _ClipRect
                        iX = inR.Width
                        iY = inR.Height
                        ' Fit keeping the aspect ratio by shortening the side that has room to
                        ' spare. For a 1920 x 1080 source on 200 x 287 mm: 0.5625 <= 1.435, so oY
                        ' = Int(1080 * 200 / 1920) = 112, giving 200 x 112 mm.
                        If iY / iX <= oY / oX Then
                            oY = CInt(Int(iY * oX / iX))
                        Else
                            oX = CInt(Int(iX * oY / iY))
                        End If
                        OutR = New Rectangle(5, 5, oX, oY)
                        ' The framed part is cut out first: under Mono a source rectangle makes the
                        ' page unit be ignored, and the picture comes out in points.
                        .DrawImage(_SrcBMP.Clone(inR, _SrcBMP.PixelFormat), OutR)
                    Else
                        iX = _SrcBMP.Width
                        iY = _SrcBMP.Height
                        If iY / iX <= oY / oX Then
                            oY = CInt(Int(iY * oX / iX))
                        Else
                            oX = CInt(Int(iX * oY / iY))
                        End If
                        OutR = New Rectangle(5, 5, oX, oY)
                        .DrawImage(_SrcBMP, OutR)
                    End If
                    ' e.Graphics belongs to the print controller, which disposes it after the page.
            End With
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
End Class
