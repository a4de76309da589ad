Imports System.Drawing.Printing

''' <summary>
''' One test a job, through the started program's form, on two side-by-side 800x600 displays
''' (tests/two-displays.conf) with a CUPS PDF printer as the default.
''' </summary>
<TestCaseOrderer("TalveVex.Tests.ByName", "TalveVex.Tests")>
Public Class JobTests
    Implements IClassFixture(Of ProgramFixture)
    ''' <summary>
    ''' The fixture is shared by every test here; this class reads only its StartLocations and
    ''' MainThread.
    ''' </summary>
    Private ReadOnly _P As ProgramFixture
    ''' <summary>
    ''' Includes the process id so runs in other processes use other folders. _NewDir appends to
    ''' this path with no separator, so each test folder is a sibling named shots2 plus six hex
    ''' characters plus "2".
    ''' </summary>
    Private Shared ReadOnly _Dir As String = Path.Combine(Path.GetTempPath(), "tv" & Process.GetCurrentProcess.Id, "shots2")
    ''' <summary>
    ''' The PDF printer's output folder, under HOME; _Pdfs lists it to see when a print job has
    ''' landed.
    ''' </summary>
    Private Shared ReadOnly _PdfDir As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    Public Sub New(ByVal p As ProgramFixture)
        ' xUnit builds a new instance for each test, so this reset runs before every test.
        _P = p
        ' Each job starts from the preview of a fresh capture, with no frame and no auto mode.
        Ui(Sub()
               With _FormSS
                   ._ChkB_AutoSave.Checked = False
                   ._ChkB_AutoPrt.Checked = False
                   ._ChkB_AutoCopy.Checked = False
                   ._ChkB_ClipCont.Checked = False
                   ._RB_Full.Checked = True
                   ._RB_JPG.Checked = True
                   ._RB_Drag.Checked = True
                   ._UD_Len.Value = 3
                   ._TB_SavFile.Text = "Scrn"
                   ' Ends by taking a fresh capture with the settings above, so the picture box
                   ' holds a new bitmap.
                   ._MI_Show.PerformClick()
               End With
           End Sub)
    End Sub

    ''' <summary>
    ''' Sets the save folder the way the folder button does, so the form recounts the start number
    ''' from the files already in it.
    ''' </summary>
    Private Shared Sub _UseFolder(ByVal dir As String)
        ' As the folder button sets it, without its dialog.
        Ui(Sub()
               _SaveDir = dir
               _FormSS._TB_SavFile.Tag = dir
               _FormSS._UD_Start.Value = 1
               _FormSS._TB_SavFile.Text = "Scrn"
               ' Two different values guarantee a ValueChanged even when Len is already 3.
               ' NumericUpDown raises none for an unchanged value, and J06 expects the number
               ' recounted afterwards.
               _FormSS._UD_Len.Value = 2
               _FormSS._UD_Len.Value = 3
           End Sub)
    End Sub

    Private Shared Function _NewDir() As String
        ' Six characters of a new GUID keep each test's folder apart from the others.
        Dim d As String = _Dir & Guid.NewGuid.ToString("N").Substring(0, 6) & "2"
        Directory.CreateDirectory(d)
        Return d
    End Function

    Private Shared Function _Pdfs() As String()
        ' With no folder yet, the count is 0, so a later printout still shows up as a rise.
        If Not Directory.Exists(_PdfDir) Then Return New String() {}
        Return Directory.GetFiles(_PdfDir, "*.pdf")
    End Function

    Private Shared Function _PdfInfo(ByVal f As String) As String
        ' pdfinfo prints the page size and page count. ReadToEnd returns once the tool closes its
        ' output.
        Using p As Process = Process.Start(New ProcessStartInfo("pdfinfo", """" & f & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd
        End Using
    End Function

    ''' <summary>The size of the picture on the X clipboard, read as another program reads it.</summary>
    Private Shared Function _ClipboardSize() As Size
        ' Reads what another program would paste. The bytes of the BITMAP target are deserialised
        ' as a BinaryFormatter Bitmap, so only their size is compared.
        Using p As Process = Process.Start(New ProcessStartInfo("xclip", "-selection clipboard -t BITMAP -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim ms As New MemoryStream
            p.StandardOutput.BaseStream.CopyTo(ms)
            ms.Position = 0
            Return CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(ms), Bitmap).Size
        End Using
    End Function

    ''' <summary>The bounding box (in mm) of what is printed on the first page of a PDF.</summary>
    Private Shared Function _PrintedBox(ByVal f As String) As Rectangle
        ' A per-process file stem; pdftoppm adds the .pgm extension itself.
        Dim pgm As String = Path.Combine(Path.GetTempPath(), "tvpage" & Process.GetCurrentProcess.Id)
        ' At 25.4 dpi each pixel is one millimetre, so pixel coordinates of the rendered first
        ' page are read directly as millimetres.
        Using p As Process = Process.Start(New ProcessStartInfo("pdftoppm", "-r 25.4 -gray -f 1 -l 1 -singlefile """ & f & """ " & pgm) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Dim b As Byte() = File.ReadAllBytes(pgm & ".pgm")
        ' Splits the start of the header on spaces and newlines: field 0 is the format tag, field
        ' 1 the width, field 2 the height.
        Dim head As String() = Text.Encoding.ASCII.GetString(b, 0, 20).Split(New Char() {" "c, ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
        Dim w As Integer = CInt(head(1)), h As Integer = CInt(head(2))
        ' With one grey byte per pixel and the pixels at the end of the file, the data starts at
        ' the length minus w*h, whatever the header's length.
        Dim off As Integer = b.Length - w * h
        Dim l As Integer = w, t As Integer = h, r As Integer = -1, btm As Integer = -1
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                ' Values below 250 count as printed; near-white paper noise is left out.
                If b(off + y * w + x) < 250 Then
                    l = Math.Min(l, x) : t = Math.Min(t, y) : r = Math.Max(r, x) : btm = Math.Max(btm, y)
                End If
            Next
        Next
        ' Right and bottom hold the last inked pixel, so +1 turns them into exclusive edges. A
        ' blank page leaves r = -1 and l = w, giving a negative width that the range checks fail.
        Return Rectangle.FromLTRB(l, t, r + 1, btm + 1)
    End Function

    ' 1. Start: tray icon, title with the version, printer and paper lists
    <Fact>
    Public Sub J01_StartShowsTitleTrayAndPrinters()
        Assert.EndsWith(" Ver 1.0.0", Ui(Function() _FormSS.Text))
        Assert.True(Ui(Function() _FormSS._NI.Visible))
        Dim prts As String() = PrinterSettings.InstalledPrinters.Cast(Of String).ToArray
        ' Expects the installed printers, in the same order.
        Assert.Equal(prts, Ui(Function() _FormSS._CbBx_Prtr.Items.Cast(Of String).ToArray))
        ' A new PrinterSettings names the default printer, the one the form must preselect.
        Assert.Equal(New PrinterSettings().PrinterName, Ui(Function() _FormSS._CbBx_Prtr.Text))
        Assert.Equal("A4", Ui(Function() CType(_FormSS._CbBx_Paper.SelectedItem, PaperSize).PaperName))
    End Sub

    ' 2. Print Screen anywhere: a fresh capture in the preview window
    <Fact>
    Public Sub J02_PrintScreenOpensPreviewWithCapture()
        ' Hides first, so the form becoming visible proves that Print Screen opened it.
        Ui(Sub() _FormSS._B_Hide.PerformClick())
        Dim old As Bitmap = Ui(Function() _FormSS._PB.OzSrcBitmap)
        Xdo("key Print")
        Assert.True(Wait(Function() Ui(Function() _FormSS.Visible)))
        ' NotSame proves a new bitmap was captured, not the old one shown again.
        Assert.NotSame(old, Ui(Function() _FormSS._PB.OzSrcBitmap))
    End Sub

    ' 3. Capture source: display under the pointer, active window, all displays
    <Fact>
    Public Sub J03_CaptureSourceSetsCapturedArea()
        ' Puts the pointer on the right-hand display of the two 800x600 displays, so a full
        ' capture takes only that display.
        Xdo("mousemove 1000 300")
        Ui(Sub() _FormSS._MI_Show.PerformClick())
        Assert.Equal(New Size(800, 600), Ui(Function() _FormSS._PB.OzSrcBitmap.Size))
        Ui(Sub()
               _FormSS._RB_All.Checked = True
               _FormSS._MI_Show.PerformClick()
           End Sub)
        ' Both displays side by side: 1600 wide, 600 high.
        Assert.Equal(New Size(1600, 600), Ui(Function() _FormSS._PB.OzSrcBitmap.Size))
        ' The form itself is the active window: its picture holds its own pixels.
        Ui(Sub() _FormSS.Location = Point.Empty)
        ' --sync waits until the form has focus, so the active-window capture is the form.
        Xdo("windowfocus --sync " & Ui(Function() _FormSS.Handle).ToString)
        Ui(Sub()
               _FormSS._RB_Act.Checked = True
               _FormSS._MI_Show.PerformClick()
           End Sub)
        Dim bmp As Bitmap = Ui(Function() _FormSS._PB.OzSrcBitmap)
        ' The width may fall up to 10 pixels short of the form's own width.
        Assert.InRange(bmp.Width, Ui(Function() _FormSS.Width) - 10, Ui(Function() _FormSS.Width))
        ' A point 4 pixels inside the end button, made relative to the form's top-left, which is
        ' where the active-window capture starts.
        Dim pt As Point = Ui(Function() _FormSS._B_End.PointToScreen(New Point(4, 4)) - New Size(_FormSS.Location))
        Assert.Equal(Color.DarkGray.ToArgb, bmp.GetPixel(pt.X, pt.Y).ToArgb)
    End Sub

    ' 4. Tray menu 表示: capture and show the window where it was on the current display
    <Fact>
    Public Sub J04_TrayShowCapturesAndShowsWindow()
        ' The pointer on the left display, so the window must reopen at the place stored for
        ' display 0.
        Xdo("mousemove 100 300")
        Ui(Sub() _FormSS._B_Hide.PerformClick())
        Dim old As Bitmap = Ui(Function() _FormSS._PB.OzSrcBitmap)
        Ui(Sub() _FormSS._MI_Show.PerformClick())
        Assert.True(Ui(Function() _FormSS.Visible))
        Assert.NotSame(old, Ui(Function() _FormSS._PB.OzSrcBitmap))
        Assert.Equal(_FmLoc(0), Ui(Function() _FormSS.Location))
    End Sub

    ' 5. Clip frame: Drag mode, Point mode, colours, width, keep for the next capture
    <Fact>
    Public Sub J05_ClipFrameDragPointColoursAndKeep()
        ' A 120x90 drag round the middle of the picture, which is fitted and centred
        Dim a As Point = Ui(Function() _FormSS._PB.PointToScreen(New Point(_FormSS._PB.ClientSize.Width \ 2 - 60, _FormSS._PB.ClientSize.Height \ 2 - 45)))
        Dim b As Point = a + New Size(120, 90)
        ' The same fitted scale OzPB computes, used to turn the 120x90 screen drag into bitmap
        ' pixels. For an 800x600 capture in a 400x300 client, the scale is 0.5 and the frame about
        ' 240x180; the ±2 allows for rounding in _ToPic.
        Dim scale As Single = Ui(Function() CSng(Math.Min(_FormSS._PB.ClientSize.Width / _FormSS._PB.OzSrcBitmap.Width, _FormSS._PB.ClientSize.Height / _FormSS._PB.OzSrcBitmap.Height)))
        Xdo(String.Format("mousemove {0} {1} mousedown 1", a.X, a.Y))
        ' A move while the button is held, so the control sees the drag between press and release.
        Xdo(String.Format("mousemove {0} {1}", a.X + 50, a.Y + 50))
        Xdo(String.Format("mousemove {0} {1} mouseup 1", b.X, b.Y))
        Assert.True(_IsClip)
        Assert.InRange(_ClipRect.Width, CInt(120 / scale) - 2, CInt(120 / scale) + 2)
        Assert.InRange(_ClipRect.Height, CInt(90 / scale) - 2, CInt(90 / scale) + 2)
        Dim drag As Rectangle = _ClipRect
        ' Point mode: one click a corner, the next the opposite one
        Ui(Sub()
               _FormSS._RB_Point.Checked = True
               ' Clears the frame, so the equality below proves that point mode built it.
               _FormSS._PB.OzSelectedRectangle = Rectangle.Empty
           End Sub)
        Xdo(String.Format("mousemove {0} {1} click 1", a.X, a.Y))
        ' The clicks fall on the same screen points as the drag's ends, and _ToPic maps them
        ' alike, so the frame must match exactly.
        Xdo(String.Format("mousemove {0} {1} click 1", b.X, b.Y))
        Assert.True(_IsClip)
        Assert.Equal(drag, _ClipRect)
        ' Frame colour through its button's dialog, then width
        Ui(Sub() _FormSS._ColDlg.Color = Color.Lime)
        ' BeginInvoke because the colour dialog is modal; clicking through Ui would wait on it
        ' forever.
        _FormSS.BeginInvoke(New Action(Sub() _FormSS._B_LCol.PerformClick()))
        Assert.True(Wait(Function()
                             ' Retried until the dialog appears: finds the window titled exactly
                             ' Color and accepts the preset Lime with Return.
                             Xdo("search --name ^Color$ windowfocus --sync %1 key Return")
                             Return Ui(Function() _FormSS._PB.OzSelectedRectangleColor) = Color.Lime
                         End Function))
        Assert.Equal(Color.Lime, Ui(Function() _FormSS._B_LCol.BackColor))
        Ui(Sub() _FormSS._UD_Width.Value = 4)
        Assert.Equal(4, Ui(Function() _FormSS._PB.OzSelectedRectangleWidth))
        ' 選択枠継続 keeps the frame over the next capture; unticked, the frame is gone
        Ui(Sub()
               _FormSS._ChkB_ClipCont.Checked = True
               _FormSS._B_Hide.PerformClick()
           End Sub)
        Xdo("key Print")
        Assert.True(Wait(Function() Ui(Function() _FormSS.Visible)))
        ' With the frame kept, the new capture shows the same frame in bitmap pixels.
        Assert.Equal(drag, Ui(Function() _FormSS._PB.OzSelectedRectangle))
        Ui(Sub() _FormSS._ChkB_ClipCont.Checked = False)
        Assert.False(_IsClip)
        Assert.Equal(Rectangle.Empty, Ui(Function() _FormSS._PB.OzSelectedRectangle))
    End Sub

    ' 6. Save: numbered after the highest file, in the chosen format, framed pixels
    <Fact>
    Public Sub J06_SaveNumbersFramedPixelsAndFormats()
        Dim d As String = _NewDir()
        ' A planted Scrn007.jpg makes the next free number 8.
        Call New Bitmap(4, 4).Save(Path.Combine(d, "Scrn007.jpg"))
        _UseFolder(d)
        Assert.Equal(8D, Ui(Function() _FormSS._UD_Start.Value))
        Ui(Sub()
               ' A 30x40 frame at (10, 20) in bitmap pixels, so the saved file is exactly 30x40.
               _FormSS._PB.OzSelectedRectangle = New Rectangle(10, 20, 30, 40)
               _FormSS._B_Save.PerformClick()
           End Sub)
        Using img As Image = Image.FromFile(Path.Combine(d, "Scrn008.jpg"))
            Assert.Equal(New Size(30, 40), img.Size)
            Assert.Equal(Imaging.ImageFormat.Jpeg, img.RawFormat)
        End Using
        ' Cleared frame, png, 4 digits, a higher start number
        Ui(Sub()
               _FormSS._PB.OzSelectedRectangle = Rectangle.Empty
               _FormSS._RB_PNG.Checked = True
               _FormSS._UD_Len.Value = 4
               ' Four digits and start 20 give Scrn0020.
               _FormSS._UD_Start.Value = 20
               _FormSS._B_Save.PerformClick()
           End Sub)
        Using img As Image = Image.FromFile(Path.Combine(d, "Scrn0020.png"))
            Assert.Equal(Ui(Function() _FormSS._PB.OzSrcBitmap.Size), img.Size)
            Assert.Equal(Imaging.ImageFormat.Png, img.RawFormat)
        End Using
        ' Each save moves the start number on by one.
        Assert.Equal(21D, Ui(Function() _FormSS._UD_Start.Value))
        Ui(Sub()
               _FormSS._RB_BMP.Checked = True
               _FormSS._B_Save.PerformClick()
           End Sub)
        Using img As Image = Image.FromFile(Path.Combine(d, "Scrn0021.bmp"))
            Assert.Equal(Imaging.ImageFormat.Bmp, img.RawFormat)
        End Using
    End Sub

    ' 6. JPEG quality: a lower 画質 gives a smaller file
    <Fact>
    Public Sub J06b_JpegQualityChangesFileSize()
        Dim d As String = _NewDir()
        _UseFolder(d)
        Ui(Sub()
               _FormSS._UD_Qty.Value = 95
               ' The same capture is saved twice, at quality 95 as number 001 and at quality 5 as
               ' number 002.
               _FormSS._B_Save.PerformClick()
               _FormSS._UD_Qty.Value = 5
               _FormSS._B_Save.PerformClick()
           End Sub)
        Assert.True(New FileInfo(Path.Combine(d, "Scrn002.jpg")).Length < New FileInfo(Path.Combine(d, "Scrn001.jpg")).Length)
    End Sub

    ' 6. Digits grow once the number outgrows them; an empty stem saves nothing
    <Fact>
    Public Sub J06c_DigitsWidenAndEmptyStemSavesNothing()
        Dim d As String = _NewDir()
        _UseFolder(d)
        Ui(Sub()
               _FormSS._UD_Len.Value = 1
               _FormSS._UD_Start.Value = 9
               _FormSS._B_Save.PerformClick()
           End Sub)
        Assert.True(File.Exists(Path.Combine(d, "Scrn9.jpg")))
        ' The next number, 10, needs two digits, so Len is raised from 1 to 2.
        Assert.Equal(2D, Ui(Function() _FormSS._UD_Len.Value))
        Ui(Sub()
               _FormSS._TB_SavFile.Text = ""
               _FormSS._B_Save.PerformClick()
           End Sub)
        ' Only Scrn9.jpg is in the folder.
        Assert.Single(Directory.GetFiles(d))
    End Sub

    ' 6. Digits in the stem stay out of the number found in the folder
    <Fact>
    Public Sub J06d_StemDigitsStayOutOfFoundNumber()
        Dim d As String = _NewDir()
        Call New Bitmap(4, 4).Save(Path.Combine(d, "Pic2005.jpg"))
        _UseFolder(d)
        Ui(Sub() _FormSS._TB_SavFile.Text = "Pic2")
        ' From Pic2005.jpg with stem Pic2, only 005 is read as the number, so the next is 6, not
        ' 2006.
        Assert.Equal(6D, Ui(Function() _FormSS._UD_Start.Value))
    End Sub

    ' 7. Copy: the framed pixels, or the whole capture
    <Fact>
    Public Sub J07_CopyPutsFrameOrCaptureOnClipboard()
        Ui(Sub()
               _FormSS._PB.OzSelectedRectangle = New Rectangle(5, 5, 64, 48)
               _FormSS._B_Copy.PerformClick()
           End Sub)
        ' The clipboard holds the framed 64x48 pixels, not the whole capture.
        Assert.Equal(New Size(64, 48), _ClipboardSize())
        Ui(Sub()
               _FormSS._PB.OzSelectedRectangle = Rectangle.Empty
               _FormSS._B_Copy.PerformClick()
           End Sub)
        Assert.Equal(Ui(Function() _FormSS._PB.OzSrcBitmap.Size), _ClipboardSize())
    End Sub

    ' 8. Print: fitted to the page inside 5 mm margins, orientation, copies
    <Fact>
    Public Sub J08_PrintFitsPictureInsideMargins()
        Dim before As Integer = _Pdfs.Length
        Ui(Sub()
               _FormSS._RB_H.Checked = True
               _FormSS._UD_Sheets.Value = 2
               _FormSS._B_Prt.PerformClick()
           End Sub)
        Assert.True(Wait(Function() _Pdfs.Length > before, 30))
        ' Takes the newest PDF. The pause gives the printer time to finish writing before pdfinfo
        ' and pdftoppm read it.
        Dim f As String = _Pdfs.OrderBy(Function(x) File.GetLastWriteTime(x)).Last
        Threading.Thread.Sleep(1000)
        Dim info As String = _PdfInfo(f)
        Assert.Contains("841 x 59", info)
        ' Two sheets come out as two pages in one PDF.
        Assert.Contains("Pages:           2", info)
        ' 800x600 into 287x200 mm: height-bound, 266x200 mm at 5,5
        Dim box As Rectangle = _PrintedBox(f)
        ' ±1 mm around the 5 mm margin, and ±2 mm on the size, allow for rounding at one pixel per
        ' millimetre.
        Assert.InRange(box.X, 4, 6)
        Assert.InRange(box.Y, 4, 6)
        Assert.InRange(box.Width, 264, 268)
        Assert.InRange(box.Height, 198, 202)
        ' Portrait: width-bound, 200x150 mm
        before = _Pdfs.Length
        Ui(Sub()
               _FormSS._RB_V.Checked = True
               _FormSS._UD_Sheets.Value = 1
               _FormSS._B_Prt.PerformClick()
           End Sub)
        Assert.True(Wait(Function() _Pdfs.Length > before, 30))
        f = _Pdfs.OrderBy(Function(x) File.GetLastWriteTime(x)).Last
        Threading.Thread.Sleep(1000)
        box = _PrintedBox(f)
        Assert.InRange(box.Width, 198, 202)
        ' The 800x600 capture, scaled to 200 mm wide, is 150 mm high.
        Assert.InRange(box.Height, 148, 152)
    End Sub

    ' 9. Auto modes on Print Screen, without the window; Ctrl held opens the preview instead
    <Fact>
    Public Sub J09_AutoModesRunFromPrintScreen()
        Dim d As String = _NewDir()
        _UseFolder(d)
        Dim before As Integer = _Pdfs.Length
        Ui(Sub()
               _FormSS._ChkB_AutoSave.Checked = True
               _FormSS._ChkB_AutoPrt.Checked = True
               _FormSS._ChkB_AutoCopy.Checked = True
               _FormSS._B_Hide.PerformClick()
           End Sub)
        Xdo("key Print")
        ' Waits for each auto result in turn: the saved file, the printout and the clipboard.
        Assert.True(Wait(Function() File.Exists(Path.Combine(d, "Scrn001.jpg"))))
        Assert.True(Wait(Function() _Pdfs.Length > before, 30))
        Assert.Equal(Ui(Function() _FormSS._PB.OzSrcBitmap.Size), _ClipboardSize())
        ' Auto modes must leave the window hidden.
        Assert.False(Ui(Function() _FormSS.Visible))
        Xdo("key ctrl+Print")
        Assert.True(Wait(Function() Ui(Function() _FormSS.Visible)))
        ' With Ctrl held, the preview opens and the auto save doesn't run, so no second file is
        ' written.
        Assert.False(File.Exists(Path.Combine(d, "Scrn002.jpg")))
    End Sub

    ' 9. The tray menu toggles the same settings as the check boxes and radio buttons
    <Fact>
    Public Sub J09b_TrayMenuTogglesSettings()
        Ui(Sub()
               _FormSS._MI_AutSav.PerformClick()
               _FormSS._MI_ClipCont.PerformClick()
               _FormSS._MI_Act.PerformClick()
           End Sub)
        Assert.True(_AutoSave AndAlso Ui(Function() _FormSS._ChkB_AutoSave.Checked))
        Assert.True(_ClipCont AndAlso Ui(Function() _FormSS._ChkB_ClipCont.Checked))
        ' Choosing active-window capture from the menu clears the other two sources.
        Assert.True(_SrcAct AndAlso Not _SrcFull AndAlso Not _SrcAll)
        Ui(Sub()
               _FormSS._MI_ClipCont.PerformClick()
               _FormSS._MI_AutSav.PerformClick()
               _FormSS._MI_Act.PerformClick()
           End Sub)
        ' A second click on each menu item turns it back off.
        Assert.False(_ClipCont OrElse _AutoSave OrElse _SrcAct)
    End Sub

    ' 10. Settings round trip: hide writes them, the next start reads every one back
    <Fact>
    Public Sub J10_SettingsComeBack()
        Dim d As String = _NewDir()
        _UseFolder(d)
        ' Joins every control value and module setting into one string, so a single comparison
        ' checks them all.
        Dim ctl As Func(Of String) = Function() String.Join("|", New Object() {
            _FormSS._ChkB_AutoSave.Checked, _FormSS._ChkB_AutoCopy.Checked, _FormSS._ChkB_ClipCont.Checked,
            _FormSS._RB_All.Checked, _FormSS._RB_PNG.Checked, _FormSS._RB_V.Checked, _FormSS._RB_Point.Checked,
            _FormSS._UD_Sheets.Value, _FormSS._UD_Start.Value, _FormSS._UD_Len.Value, _FormSS._UD_Qty.Value, _FormSS._UD_Width.Value,
            _FormSS._TB_SavFile.Text, _SaveDir, _FormSS._B_LCol.BackColor.ToArgb, _FormSS._B_HCol.BackColor.ToArgb,
            _FormSS._CbBx_Prtr.SelectedIndex, _FormSS._CbBx_Paper.SelectedIndex, _FormSS.Bounds, _ClipRect, _FmLoc(1),
            _AutoSave, _AutoClip, _ClipCont, _SrcAll, _SrcFull, _OutType, _OutQty, _Thin, _SelMode})
        Ui(Sub()
               With _FormSS
                   ._ChkB_AutoSave.Checked = True
                   ._ChkB_AutoCopy.Checked = True
                   ._PB.OzSelectedRectangle = New Rectangle(3, 4, 50, 60)
                   ._ChkB_ClipCont.Checked = True
                   ._RB_All.Checked = True
                   ._RB_PNG.Checked = True
                   ._RB_V.Checked = True
                   ._RB_Point.Checked = True
                   ._UD_Sheets.Value = 3
                   ._UD_Start.Value = 12
                   ._UD_Len.Value = 4
                   ._UD_Qty.Value = 33
                   ._UD_Width.Value = 6
                   ._TB_SavFile.Text = "Shot"
                   ._B_LCol.BackColor = Color.Green
                   ._B_HCol.BackColor = Color.Yellow
                   ._CbBx_Paper.SelectedIndex = 3
                   .Location = New Point(850, 40)
                   ' Each setting above differs from its designer value, and hiding the form
                   ' writes them out.
                   ._B_Hide.PerformClick()
               End With
           End Sub)
        Dim saved As String = Ui(ctl)
        ' A new start: the designer's values, then what Shown reads back
        Ui(Sub()
               With _FormSS
                   ._ChkB_AutoSave.Checked = False
                   ._ChkB_AutoCopy.Checked = False
                   ._ChkB_ClipCont.Checked = False
                   _ClipRect = Rectangle.Empty
                   ._RB_Full.Checked = True
                   ._RB_JPG.Checked = True
                   ._RB_H.Checked = True
                   ._RB_Drag.Checked = True
                   ._UD_Sheets.Value = 1
                   ._UD_Start.Value = 1
                   ._UD_Len.Value = 3
                   ._UD_Qty.Value = 80
                   ._UD_Width.Value = 1
                   ._TB_SavFile.Text = "Scrn"
                   _SaveDir = ""
                   ._B_LCol.BackColor = Color.Blue
                   ._B_HCol.BackColor = Color.Red
                   ._CbBx_Prtr.SelectedIndex = 0
                   .Location = New Point(0, 0)
                   _FmLoc(1) = New Point(0, 0)
               End With
               ' Puts back designer values as on a fresh start, then reads the settings the way
               ' Shown does.
               Call _ReadIni()
           End Sub)
        ' Equal only if every value came back from the file.
        Assert.Equal(saved, Ui(ctl))
        Assert.Equal(Color.Green.ToArgb, Ui(Function() _FormSS._PB.OzSelectedRectangleColor.ToArgb))
        Assert.Equal(New Rectangle(3, 4, 50, 60), Ui(Function() _FormSS._PB.OzSelectedRectangle))
        Ui(Sub()
               ' Puts back what the constructor doesn't reset, so later tests start with blue,
               ' landscape, one sheet, quality 80 and width 1.
               _FormSS._B_LCol.BackColor = Color.Blue
               _FormSS._PB.OzSelectedRectangleColor = Color.Blue
               _FormSS._RB_H.Checked = True
               _FormSS._UD_Sheets.Value = 1
               _FormSS._UD_Qty.Value = 80
               _FormSS._UD_Width.Value = 1
           End Sub)
    End Sub

    ' 10. Stored list indices out of range and places for another number of displays are passed over
    <Fact>
    Public Sub J10b_SettingsOutOfRangeArePassedOver()
        Dim prt As Integer = Ui(Function() _FormSS._CbBx_Prtr.SelectedIndex)
        Dim locs As Point() = Ui(Function() _FmLoc.ToArray)
        ' Overwrites the settings file with only these three keys: a printer index past the list,
        ' one location for two displays, and a select mode.
        File.WriteAllText(Path.Combine(Application.StartupPath, "TalveVex.txt"), "Printer=99" & vbLf & "Locations=5,5" & vbLf & "Select Mode=DragMode" & vbLf)
        Ui(Sub()
               _FormSS._RB_Point.Checked = True
               Call _ReadIni()
           End Sub)
        Assert.Equal(prt, Ui(Function() _FormSS._CbBx_Prtr.SelectedIndex))
        Assert.Equal(locs, Ui(Function() _FmLoc.ToArray))
        ' DragMode in the file turns the point mode chosen just before back to SelRect, while the
        ' two bad entries change nothing.
        Assert.Equal(OzPB._EnumSelMode.SelRect, _SelMode)
    End Sub

    ' 11. Several displays: the pointer picks the display; the window reopens where it was left there
    <Fact>
    Public Sub J11_PointerPicksDisplayAndPlace()
        ' At the start each display's place is its own centre
        Assert.InRange(_P.StartLocations(1).X, 800, 1599)
        Xdo("mousemove 100 300")
        ' Polls until the form's current display follows the pointer.
        Assert.True(Wait(Function() _CurDispPos = 0))
        Ui(Sub() _FormSS.Location = New Point(100, 30))
        Xdo("mousemove 1200 300")
        Assert.True(Wait(Function() _CurDispPos = 1))
        Ui(Sub() _FormSS._MI_Show.PerformClick())
        Assert.Equal(New Size(800, 600), Ui(Function() _FormSS._PB.OzSrcBitmap.Size))
        Ui(Sub() _FormSS.Location = New Point(900, 30))
        Ui(Sub() _FormSS._B_Hide.PerformClick())
        Xdo("mousemove 100 300")
        Ui(Sub() _FormSS._MI_Show.PerformClick())
        ' Reopens at the place left on display 0, not at the place last used on display 1.
        Assert.Equal(New Point(100, 30), Ui(Function() _FormSS.Location))
        Xdo("mousemove 1200 300")
        Assert.True(Wait(Function() _CurDispPos = 1))
        Xdo("key Print")
        ' Print Screen with the pointer on display 1 reopens at the place left there.
        Assert.True(Wait(Function() Ui(Function() _FormSS.Location) = New Point(900, 30)))
    End Sub

    ' 12. Hook reset keeps Print Screen working; failures go to Err.log
    <Fact>
    Public Sub J12_HookResetAndErrLog()
        Ui(Sub()
               _FormSS._MI_Reset.PerformClick()
               _FormSS._B_Hide.PerformClick()
           End Sub)
        Xdo("key Print")
        ' After the reset, the hook still delivers Print Screen.
        Assert.True(Wait(Function() Ui(Function() _FormSS.Visible)))
        Dim log As String = Path.Combine(Application.StartupPath, "Err.log")
        Dim len As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        ' Saving into a folder that doesn't exist fails, and Err.log must grow.
        _UseFolder(Path.Combine(_NewDir(), "missing"))
        Ui(Sub() _FormSS._B_Save.PerformClick())
        Assert.True(New FileInfo(log).Length > len)
    End Sub

    ' 12. Exit: settings written, the program's loop ends
    <Fact>
    Public Sub Z_ExitWritesSettingsAndEnds()
        ' Runs last under the by-name order because it ends the program's loop and no test can
        ' follow it.
        Dim ini As String = Path.Combine(Application.StartupPath, "TalveVex.txt")
        ' Deleting the file first means finding it afterwards proves that exit wrote it.
        File.Delete(ini)
        _FormSS.BeginInvoke(New Action(Sub() _FormSS._B_End.PerformClick()))
        ' The click ends the form's loop, so the test waits up to 10 s for the program's main
        ' thread to finish.
        Assert.True(_P.MainThread.Join(10000))
        Assert.Contains("Output Type=", File.ReadAllText(ini))
    End Sub
End Class
