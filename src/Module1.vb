' Shared state and the entry point for a screen-capture program. Main loads the cursor image and
' records each display's bounds and a centred form position. It then runs the single FormSS
' window, which reads and writes the same public fields. _WriteIni and _ReadIni keep those
' settings in a key=value text file beside the executable. _ReadIni works through the form's
' controls and needs Main's display lists filled first. The Win32 imports supply screen and window
' device contexts and sizes for capture.
Imports TalveVex.Module1
Imports System.Runtime.InteropServices

Module Module1
    ''' <summary>
    ''' Field order matches the Win32 RECT that GetWindowRect fills; right and bottom are edge
    ''' coordinates, not a width and height.
    ''' </summary>
    Public Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    Public Const LVM_FIRST As Integer = &H1000 '// lv_(list-view)

    ''' <summary>
    ''' The single form instance, created when the module initialises, so every method here and the
    ''' form share it.
    ''' </summary>
    Public _FormSS As New FormSS

    Public _SrcFull, _SrcAct, _SrcAll As Boolean  ' Capture Source
    Public _IsMultDisp As Boolean  'Multi display
    Public _AutoPrt, _AutoClip, _AutoSave As Boolean 'Auto Finish Mode
    Public _IsClip As Boolean '// Clipper Show Flag
    Public _FrcSet As Boolean ' Setting Form is closed 
    Public _ClipCont As Boolean  '//Finish to clip at end of Clipping
    Public _OutType, _SaveDir As String '// Output, Save Dir
    Public _OutQty As Integer  ' Output Image Quality
    Public _Thin As Integer     '// ラインの太さ
    Public _ClipRect As Rectangle  '// Target Rectangle for Clipping
    Public _DspAry() As Screen      '// Display Variable
    Public _SelMode As OzPB._EnumSelMode

    '  For Resolution
    Public Const HORZSIZE As Integer = 4    '// Horizontal size in millimeters
    Public Const VERTSIZE As Integer = 6    '// Vertical size in millimeters
    ''' <summary>
    ''' Called with HORZSIZE or VERTSIZE as cindex to get a device's physical size.
    ''' </summary>
    <DllImport("gdi32.dll", SetLastError:=True)> _
    Public Function GetDeviceCaps(ByVal Phdc As IntPtr, ByVal cindex As Integer) As Integer
    End Function
    Public _DispNum As Integer                  '// Number of Display
    Public _CurDispPos As Integer            '// Current Display Position
    Public _DispRectList As New List(Of Rectangle)    '//  Display rectangles :Clip Target
    Public _FmLoc As New List(Of Point)     '// Display Location: Restart Location

    Public _CurBMP As Bitmap      '// Mouse Pointer bmp file
    ''' <summary>
    ''' Standard Win32 raster operations for BitBlt: SRCCOPY copies the source pixels as they are,
    ''' and CAPTUREBLT adds layered windows to the copy.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020
    Public Const CAPTUREBLT As Integer = &H40000000
    <DllImport("gdi32.dll", SetLastError:=True)> _
    Public Function BitBlt _
        (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, _
          ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    End Function
    ''' <summary>
    ''' A device context from GetDC or GetWindowDC must be handed back through ReleaseDC once the
    ''' copy is done.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Function GetDC(ByVal hwnd As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", SetLastError:=True)> _
    Public Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Function GetForegroundWindow() As IntPtr
    End Function
    ''' <summary>
    ''' Unlike GetDC, this context covers the whole window, including title bar and borders.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Function GetWindowDC(ByVal hwnd As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Function GetWindowRect(ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
    End Function

    <STAThread()> _
    Sub Main()
        Try

            ' The title is built from the assembly version.
            Dim _Ti As String = "BelvaraScreenShotPrint Ver " + System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
            _Ti = _Ti.Substring(0, _Ti.Length - 2)
            _FormSS.Text = _Ti
            Dim _Ass As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

            ' If this resource cannot be loaded, the exception goes to the Catch below, is logged,
            ' and the form never opens.
            _CurBMP = New Bitmap(_Ass.GetManifestResourceStream("TalveVex.Cur.png"))
            _CurBMP.MakeTransparent()
            _DspAry = System.Windows.Forms.Screen.AllScreens
            ' With one display, _IsMultDisp stays False and both lists stay empty, which _WriteIni
            ' and _ReadIni check before touching locations.
            If _DspAry.Length > 1 Then
                _IsMultDisp = True
                ' Position 0 is the first entry in AllScreens order, so _DispRectList and _FmLoc
                ' share that indexing.
                _CurDispPos = 0
                _DispNum = _DspAry.Length
                For Each _Scr In _DspAry
                    _DispRectList.Add(_Scr.Bounds)
                    ' This centres the form on each screen. For example, a second 1920 wide screen
                    ' with a 400 wide form gives 1920 + (1920 - 400) / 2 = 2680.
                    _FmLoc.Add(New Point(_Scr.Bounds.X + CInt((_Scr.Bounds.Width - _FormSS.Width) / 2), _Scr.Bounds.Y + CInt((_Scr.Bounds.Height - _FormSS.Height) / 2)))
                Next
                ' Here _IsMultDisp is always True, so the All Screens choice is enabled only when
                ' more than one display exists.
                _FormSS._RB_All.Enabled = _IsMultDisp
            End If

            ' Blocks until the form closes.
            System.Windows.Forms.Application.Run(_FormSS)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    '//-----------------------//
    '// Ini File
    '//-----------------------//
    Public Sub _WriteIni()
        ' Stays empty on a single display, so the file gets a bare "Locations=" line.
        Dim _Str As String = ""
        Try

            ' False overwrites the file each time. Code page 932 is used here and in _ReadIni, so
            ' both sides must keep the same encoding.
            Using _Stw As New IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\TalveVex.txt", False, System.Text.Encoding.GetEncoding(932))
                ' Stored as X,Y,Width,Height, the order _ReadIni passes to New Rectangle.
                _Stw.WriteLine("Bounds=" & _FormSS.Bounds.X.ToString & "," & _FormSS.Bounds.Y.ToString & "," & _FormSS.Bounds.Width.ToString & "," & _FormSS.Bounds.Height.ToString)
                _Stw.WriteLine("Clip Rectangle=" & _ClipRect.X.ToString & "," & _ClipRect.Y.ToString & "," & _ClipRect.Width.ToString & "," & _ClipRect.Height.ToString)
                If _IsMultDisp AndAlso _FmLoc.Count > 0 Then
                    For _I = 0 To _FmLoc.Count - 1
                        ' Each point is prefixed with a colon, and Substring(1) drops the first
                        ' one. Two displays give ":0,0:2680,300", saved as "0,0:2680,300", the
                        ' form _ReadIni splits on ':' then ','.
                        _Str &= ":" & _FmLoc(_I).X.ToString & "," & _FmLoc(_I).Y.ToString
                    Next
                    _Str = _Str.Substring(1)
                End If
                _Stw.WriteLine("Clip Line Width=" & _Thin.ToString)
                _Stw.WriteLine("Locations=" & _Str)
                _Stw.WriteLine("Continue Clipping=" & _ClipCont.ToString)
                _Stw.WriteLine("Auto Print=" & _AutoPrt.ToString)
                _Stw.WriteLine("Auto Copy=" & _AutoClip.ToString)
                _Stw.WriteLine("Auto Save=" & _AutoSave.ToString)
                _Stw.WriteLine("FullScreen=" & _SrcFull.ToString)
                _Stw.WriteLine("All Screen=" & _SrcAll.ToString)
                _Stw.WriteLine("Active Window=" & _SrcAct.ToString)
                _Stw.WriteLine("Output Type=" & _OutType)
                ' SelectedIndex is -1 when nothing is selected. _SetIndex ignores that on reading.
                _Stw.WriteLine("Printer=" & _FormSS._CbBx_Prtr.SelectedIndex.ToString)
                _Stw.WriteLine("Paper=" & _FormSS._CbBx_Paper.SelectedIndex.ToString)
                _Stw.WriteLine("Tray=" & _FormSS._CbBx_Tray.SelectedIndex.ToString)
                _Stw.WriteLine("Sheets=" & _FormSS._UD_Sheets.Value.ToString)
                _Stw.WriteLine("Holizontal=" & _FormSS._RB_H.Checked.ToString)
                _Stw.WriteLine("Start No.=" & _FormSS._UD_Start.Value.ToString)
                _Stw.WriteLine("Length=" & _FormSS._UD_Len.Value.ToString)
                _Stw.WriteLine("Save Folder=" & _SaveDir)
                _Stw.WriteLine("Save Name=" & _FormSS._TB_SavFile.Text)
                ' ToArgb gives a signed integer, read back by CInt and Color.FromArgb.
                _Stw.WriteLine("Line Color=" & _FormSS._B_LCol.BackColor.ToArgb.ToString)
                _Stw.WriteLine("Handle Color=" & _FormSS._B_HCol.BackColor.ToArgb.ToString)
                _Stw.WriteLine("Output Quality=" & _OutQty.ToString)
                ' The Drag button's SelRect is saved as DragMode, any other mode as PointMode.
                If _SelMode = OzPB._EnumSelMode.SelRect Then
                    _Stw.WriteLine("Select Mode=DragMode")
                Else
                    _Stw.WriteLine("Select Mode=PointMode")
                End If

            End Using
        Catch ex As Exception
            ' Unlike _ReadIni, a write failure goes only to debug output, not Err.log.
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    Public Sub _ReadIni()
        Dim _Line, _Key, _Val As String
        Dim _V() As String
        Dim _I As Integer
        Try
            ' With no file the designer's defaults stand. Their jpg button is checked before any
            ' handler reacts, so _OutType is set here.
            _OutType = "jpg"
            If Not IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\TalveVex.txt") Then Exit Sub
            Using _Str As New IO.StreamReader(System.Windows.Forms.Application.StartupPath & "\TalveVex.txt", System.Text.Encoding.GetEncoding(932))
                Do Until _Str.EndOfStream
                    _Line = _Str.ReadLine
                    ' Only the first '=' splits the line, so values such as a file name may
                    ' contain '='.
                    _I = _Line.IndexOf("=")
                    ' Lines without '=' are skipped. Unknown keys fall through the Select Case
                    ' with no effect.
                    If _I < 0 Then Continue Do
                    _Key = _Line.Substring(0, _I)
                    _Val = _Line.Substring(_I + 1)
                    ' _V is used as is only by the two rectangle keys. Locations splits the value
                    ' again on ':'.
                    _V = _Val.Split(","c)
                    ' Controls are set so that their own handlers set the module fields.
                    With _FormSS
                        Select Case _Key
                            ' A malformed number makes CInt throw. A NumericUpDown value outside
                            ' its Minimum or Maximum also throws. Either way the Catch logs it and
                            ' stops reading, so keys already read stay applied and later lines are
                            ' lost.
                            Case "Bounds" : .Bounds = New Rectangle(CInt(_V(0)), CInt(_V(1)), CInt(_V(2)), CInt(_V(3)))
                            Case "Clip Rectangle" : _ClipRect = New Rectangle(CInt(_V(0)), CInt(_V(1)), CInt(_V(2)), CInt(_V(3)))
                            Case "Clip Line Width" : ._UD_Width.Value = CInt(_Val)
                            Case "Locations"
                                ' Kept only while the number of displays is the same.
                                _V = _Val.Split(":"c)
                                ' _FmLoc must already hold one entry per display, as Main builds
                                ' it, for the counts to match.
                                If _IsMultDisp AndAlso _V.Length = _FmLoc.Count Then
                                    For _I = 0 To _V.Length - 1
                                        ' Each "x,y" part is split again on the comma. For
                                        ' example, "2680,300" becomes Point(2680, 300).
                                        _FmLoc(_I) = New Point(CInt(_V(_I).Split(","c)(0)), CInt(_V(_I).Split(","c)(1)))
                                    Next
                                End If
                            Case "Continue Clipping" : ._ChkB_ClipCont.Checked = CBool(_Val)
                            Case "Auto Print" : ._ChkB_AutoPrt.Checked = CBool(_Val)
                            Case "Auto Copy" : ._ChkB_AutoCopy.Checked = CBool(_Val)
                            Case "Auto Save" : ._ChkB_AutoSave.Checked = CBool(_Val)
                            ' The tray menu may turn all three sources off, so the fields are set too.
                            Case "FullScreen"
                                _SrcFull = CBool(_Val)
                                ' A False value checks no button, so the stored True entry decides
                                ' which radio button ends up checked.
                                If _SrcFull Then ._RB_Full.Checked = True
                            Case "All Screen"
                                _SrcAll = CBool(_Val)
                                If _SrcAll Then ._RB_All.Checked = True
                            Case "Active Window"
                                _SrcAct = CBool(_Val)
                                If _SrcAct Then ._RB_Act.Checked = True
                            Case "Output Type"
                                _OutType = _Val
                                Select Case _Val
                                    Case "png" : ._RB_PNG.Checked = True
                                    Case "bmp" : ._RB_BMP.Checked = True
                                    ' Any value other than png or bmp checks the JPG button, even
                                    ' though _OutType still holds the raw text.
                                    Case Else : ._RB_JPG.Checked = True
                                End Select
                            Case "Printer" : Call _SetIndex(._CbBx_Prtr, CInt(_Val))
                            Case "Paper" : Call _SetIndex(._CbBx_Paper, CInt(_Val))
                            Case "Tray" : Call _SetIndex(._CbBx_Tray, CInt(_Val))
                            Case "Sheets" : ._UD_Sheets.Value = CInt(_Val)
                            Case "Holizontal"
                                ' False checks the vertical button, so one of the two is always
                                ' selected.
                                If CBool(_Val) Then ._RB_H.Checked = True Else ._RB_V.Checked = True
                            Case "Start No." : ._UD_Start.Value = CInt(_Val)
                            Case "Length" : ._UD_Len.Value = CInt(_Val)
                            Case "Save Folder"
                                _SaveDir = _Val
                                ' The folder is also held in the save-name box's Tag.
                                ._TB_SavFile.Tag = _Val
                            Case "Save Name" : ._TB_SavFile.Text = _Val
                            Case "Line Color"
                                ._B_LCol.BackColor = Color.FromArgb(CInt(_Val))
                                ' Setting the button colour does not reach the picture box, so the
                                ' colour is copied to _PB as well. The handle colour below works
                                ' the same way.
                                ._PB.OzSelectedRectangleColor = ._B_LCol.BackColor
                            Case "Handle Color"
                                ._B_HCol.BackColor = Color.FromArgb(CInt(_Val))
                                ._PB.OzGripHandleColor = ._B_HCol.BackColor
                            Case "Output Quality" : ._UD_Qty.Value = CInt(_Val)
                            Case "Select Mode"
                                ' Any value other than DragMode selects Point, matching how
                                ' _WriteIni writes only those two words.
                                If _Val = "DragMode" Then ._RB_Drag.Checked = True Else ._RB_Point.Checked = True
                        End Select
                    End With
                Loop
            End Using
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub
    '// A stored list index is used only while it is within the list.
    Private Sub _SetIndex(ByVal _Cb As ComboBox, ByVal _Idx As Integer)
        ' A printer index of 3 with two printers listed leaves the current selection unchanged. So
        ' do the -1 written for an empty selection and an index saved for a printer that is gone.
        If _Idx >= 0 AndAlso _Idx < _Cb.Items.Count Then _Cb.SelectedIndex = _Idx
    End Sub
    ''' <summary>
    ''' Appends a timestamp line and the full exception text to Err.log. Its own failures go only to
    ''' debug output, so callers in Catch blocks can rely on it not throwing.
    ''' </summary>
    Public Sub _LogOut(ByVal _OutEx As Exception)
        Try
            Using _Stw As New IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\Err.log", True, System.Text.Encoding.GetEncoding(932))
                _Stw.WriteLine(Now.ToString)
                _Stw.WriteLine(_OutEx.ToString)
            End Using
            Debug.WriteLine(_OutEx.ToString)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
End Module
