Imports System.Drawing.Drawing2D

''' <summary>
''' Picture box that shows OzSrcBitmap fitted to the control and lets the user draw a clip frame
''' on it. The frame is kept in the bitmap's own pixel coordinates.
''' </summary>
Public Class OzPB
    Inherits PictureBox

    '選択モード（SelRect:ドラッグで枠、DragScroll:2点クリックで枠）
    Public Enum _EnumSelMode
        ''' <summary>
        ''' Press, drag and release build the frame: OnMouseDown sets the start point, OnMouseMove
        ''' moves the far corner, and OnMouseUp stores the result through _SetSel.
        ''' </summary>
        SelRect
        ''' <summary>
        ''' The first click sets the start point and raises _PointWait. Pointer moves after it
        ''' stretch a rubber frame with no button held, and the second click stores the frame.
        ''' </summary>
        DragScroll
    End Enum

    ''' <summary>
    ''' _CheckScale raises this only when the computed scale differs from the last one raised. When
    ''' no picture can be shown, it carries 0.
    ''' </summary>
    Public Event OzScaleChanged(ByVal sender As Object, ByVal e As OzScaleChangedEventArgs)
    ''' <summary>
    ''' _SetSel raises this only when the stored frame really changes. A frame with a zero or
    ''' negative side is turned into Rectangle.Empty before the comparison.
    ''' </summary>
    Public Event OzSelectedRectangleChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private _SrcBMP As Bitmap                 '表示画像
    ''' <summary>
    ''' Starts at 0, so a control without a bitmap raises no OzScaleChanged until a bitmap gives a
    ''' non-zero scale.
    ''' </summary>
    Private _Scale As Single                  '最後に通知した表示倍率
    ''' <summary>
    ''' Holds either Rectangle.Empty or a frame with positive width and height, in bitmap pixels.
    ''' Frames made with the mouse stay inside the bitmap because _ToPic clamps, but the property
    ''' setter accepts any positive rectangle.
    ''' </summary>
    Private _SelRect As Rectangle             '選択枠（画像座標）
    ''' <summary>
    ''' While this flag or _PointWait is set, OnPaint draws the rubber frame from _StartPt and
    ''' _CurPt instead of _SelRect.
    ''' </summary>
    Private _SelStart As Boolean              'ドラッグで枠作成中
    Private _PointWait As Boolean             '1点目クリック済み（2点目待ち）
    Private _StartPt As Point                 '枠の始点（画像座標）
    Private _CurPt As Point                   '枠の現在点（画像座標）
    ''' <summary>
    ''' Set on a left press only when drag-out is enabled and the press lands on the drawn picture.
    ''' It is cleared on any button release or once the drag starts.
    ''' </summary>
    Private _OutDown As Boolean               '外部ドラッグ用のボタンダウン
    ''' <summary>
    ''' Kept in control pixels so the drag threshold in OnMouseMove measures pointer travel on
    ''' screen, whatever the scale.
    ''' </summary>
    Private _DownPt As Point                  'ボタンダウン位置（コントロール座標）
    ''' <summary>
    ''' When False, _GetScale returns 1 and the bitmap is drawn at its own pixel size, which may
    ''' overflow the control or leave empty space.
    ''' </summary>
    Private _OuterFit As Boolean = True
    Private _WCenter As Boolean = True
    Private _HCenter As Boolean = True
    Private _LineColor As Color = Color.Blue
    Private _LineWidth As Integer = 1
    Private _DotLine As Boolean = True
    Private _GripColor As Color = Color.Red
    Private _Mode As _EnumSelMode = _EnumSelMode.SelRect

    '--- 動作のないプロパティ
    Public Property OzAlignBottom As Boolean
    Public Property OzAlignLeft As Boolean
    Public Property OzAlignRight As Boolean
    Public Property OzAlignTop As Boolean
    Public Property OzAllowClear As Boolean
    Public Property OzAllowCopyClipBoard As Boolean
    Public Property OzAllowKeyMove As Boolean
    Public Property OzAllowMenu As Boolean
    Public Property OzAllowPaste As Boolean
    Public Property OzAllowReset As Boolean
    Public Property OzAllowWheel As Boolean
    Public Property OzAllowZip As Boolean
    Public Property OzAlpha As Single
    Public Property OzAspectRatio As Single
    Public Property OzCommentColor As Color
    Public Property OzCommentFont As Font
    Public Property OzCommentText As String
    Public Property OzCurrentScale As Single
    Public Property OzDisplayRectangle As Rectangle
    Public Property OzEnableComment As Boolean
    Public Property OzEnableTooltip As Boolean
    Public Property OzFlipHorizontal As Boolean
    Public Property OzFlipVertical As Boolean
    Public Property OzImageFile As String
    Public Property OzInnerFit As Boolean
    Public Property OzMaximumHeight As Integer
    Public Property OzMaximumWidth As Integer
    Public Property OzMinimumHeight As Integer
    Public Property OzMinimumWidth As Integer
    Public Property OzNormalDrop As Boolean
    Public Property OzNoRotation As Boolean
    Public Property OzRotateLeft As Boolean
    Public Property OzRotateRight As Boolean

    '--- マウス動作の切替
    Public Property OzAllowSelect As Boolean = True
    ''' <summary>
    ''' A left press starts a drag-out only when both this and OzDragOuter are True. OzAllowSelect
    ''' is checked only when they are not.
    ''' </summary>
    Public Property OzAllowOuterDrag As Boolean = True
    Public Property OzDragOuter As Boolean

    Public Sub New()
        MyBase.New()
        ' Every pointer move during a rubber frame invalidates the whole control, so drawing
        ' off-screen avoids flicker.
        Me.DoubleBuffered = True
    End Sub

    '表示画像（Nothing なら何も描かない）
    Public Property OzSrcBitmap As Bitmap
        Get
            Return _SrcBMP
        End Get
        Set(ByVal value As Bitmap)
            _SrcBMP = value
            ' A new bitmap may change the fit scale, so listeners are told. _SelRect is kept as it
            ' is.
            Call _CheckScale()
            Me.Invalidate()
        End Set
    End Property

    '選択モード（切替時は作成中の枠を破棄）
    Public Property OzSelectMode As _EnumSelMode
        Get
            Return _Mode
        End Get
        Set(ByVal value As _EnumSelMode)
            _Mode = value
            ' Both half-made states are dropped, so a frame started in one mode can't be finished
            ' by the other mode's mouse handling. The stored _SelRect is left untouched.
            _SelStart = False
            _PointWait = False
            Me.Invalidate()
        End Set
    End Property

    '縦横比を保ってコントロールに合わせる
    Public Property OzOuterFit As Boolean
        Get
            Return _OuterFit
        End Get
        Set(ByVal value As Boolean)
            _OuterFit = value
            ' Switching fit on or off changes the scale between 1 and the fitted ratio.
            Call _CheckScale()
            Me.Invalidate()
        End Set
    End Property

    Public Property OzAlignWidthCenter As Boolean
        Get
            Return _WCenter
        End Get
        Set(ByVal value As Boolean)
            _WCenter = value
            Me.Invalidate()
        End Set
    End Property

    Public Property OzAlignHightCenter As Boolean
        Get
            Return _HCenter
        End Get
        Set(ByVal value As Boolean)
            _HCenter = value
            Me.Invalidate()
        End Set
    End Property

    Public Property OzSelectedRectangleColor As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Color)
            _LineColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property OzSelectedRectangleWidth As Integer
        Get
            Return _LineWidth
        End Get
        Set(ByVal value As Integer)
            ' Widths below 1 are raised to 1; for example 0 or -3 becomes 1. The grip size in
            ' OnPaint grows with this value.
            _LineWidth = Math.Max(1, value)
            Me.Invalidate()
        End Set
    End Property

    Public Property OzDotLine As Boolean
        Get
            Return _DotLine
        End Get
        Set(ByVal value As Boolean)
            _DotLine = value
            Me.Invalidate()
        End Set
    End Property

    Public Property OzGripHandleColor As Color
        Get
            Return _GripColor
        End Get
        Set(ByVal value As Color)
            _GripColor = value
            Me.Invalidate()
        End Set
    End Property

    '選択枠（画像座標）。幅か高さが0なら枠を消す
    Public Property OzSelectedRectangle As Rectangle
        Get
            Return _SelRect
        End Get
        Set(ByVal value As Rectangle)
            ' Goes through _SetSel, so a zero-size rectangle clears the frame and the event fires
            ' only on a real change.
            Call _SetSel(value)
        End Set
    End Property

    '枠を設定し、変化したときだけイベントを発行
    Private Sub _SetSel(ByVal R As Rectangle)
        ' For example, (10, 20, 0, 40) becomes Empty, so "no frame" has a single form that the
        ' equality test below and the callers can rely on.
        If R.Width <= 0 OrElse R.Height <= 0 Then R = Rectangle.Empty
        ' Repaints before the equality check, so a finished rubber frame is replaced by the stored
        ' one even when it equals the old frame.
        Me.Invalidate()
        If R = _SelRect Then Exit Sub
        _SelRect = R
        RaiseEvent OzSelectedRectangleChanged(Me, EventArgs.Empty)
    End Sub

    '現在の表示倍率（画像なしは0）
    Private Function _GetScale() As Single
        ' A result of 0 means nothing can be shown. _ImgRect then returns Empty, and OnPaint and
        ' the mouse handlers stop before dividing by the scale.
        If _SrcBMP Is Nothing OrElse _SrcBMP.Width = 0 OrElse _SrcBMP.Height = 0 Then Return 0
        ' Without fit, the client size doesn't matter.
        If Not _OuterFit Then Return 1
        If Me.ClientSize.Width <= 0 OrElse Me.ClientSize.Height <= 0 Then Return 0
        ' The smaller ratio keeps the whole picture inside the control. An 800x600 bitmap in a
        ' 400x400 client gives min(0.5, 0.667) = 0.5, so it is drawn at 400x300.
        Return CSng(Math.Min(Me.ClientSize.Width / _SrcBMP.Width, Me.ClientSize.Height / _SrcBMP.Height))
    End Function

    '画像の表示位置と大きさ（コントロール座標）
    Private Function _ImgRect() As RectangleF
        Dim S As Single = _GetScale()
        If S = 0 Then Return RectangleF.Empty
        Dim W As Single = _SrcBMP.Width * S
        Dim H As Single = _SrcBMP.Height * S
        ' Centring splits the leftover space evenly. With the 400x300 picture in a 400x400 client,
        ' Y = (400 - 300) / 2 = 50. A picture larger than the client gets a negative offset and
        ' overflows both sides equally.
        Dim X As Single = If(_WCenter, (Me.ClientSize.Width - W) / 2, 0)
        Dim Y As Single = If(_HCenter, (Me.ClientSize.Height - H) / 2, 0)
        Return New RectangleF(X, Y, W, H)
    End Function

    '倍率が変わったときだけ OzScaleChanged を発行
    Private Sub _CheckScale()
        Dim S As Single = _GetScale()
        If S = _Scale Then Exit Sub
        _Scale = S
        RaiseEvent OzScaleChanged(Me, New OzScaleChangedEventArgs(S))
    End Sub

    'コントロール座標→画像座標（画像内にクランプ）
    Private Function _ToPic(ByVal P As Point) As Point
        Dim IR As RectangleF = _ImgRect()
        ' S is a divisor here, so every caller first checks that _GetScale() is not 0.
        Dim S As Single = _GetScale()
        ' Adding 0.5 before Floor rounds to the nearest pixel edge. At S = 0.75 with the image at
        ' X = 0, a click at 100 gives 133.33, which becomes 133, and a click at 101 gives 134.67,
        ' which becomes 135.
        Dim X As Integer = CInt(Math.Floor((P.X - IR.X) / S + 0.5))
        Dim Y As Integer = CInt(Math.Floor((P.Y - IR.Y) / S + 0.5))
        ' Clamps to Width rather than Width - 1 because these are edge positions: a drag past the
        ' right side yields a frame ending exactly on the bitmap's right edge.
        X = Math.Max(0, Math.Min(_SrcBMP.Width, X))
        Y = Math.Max(0, Math.Min(_SrcBMP.Height, Y))
        Return New Point(X, Y)
    End Function

    '2点から枠を作る
    Private Shared Function _MakeRect(ByVal A As Point, ByVal B As Point) As Rectangle
        ' The result doesn't depend on drag direction. Dragging from (50, 40) up-left to (10, 10)
        ' gives X = 10, Y = 10, width 40, height 30.
        Return Rectangle.FromLTRB(Math.Min(A.X, B.X), Math.Min(A.Y, B.Y), Math.Max(A.X, B.X), Math.Max(A.Y, B.Y))
    End Function

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Try
            MyBase.OnResize(e)
            ' A new client size changes the fitted scale.
            Call _CheckScale()
            Me.Invalidate()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        Try
            MyBase.OnPaint(pe)
            If _GetScale() = 0 Then Exit Sub
            Dim IR As RectangleF = _ImgRect()
            Dim S As Single = _GetScale()
            pe.Graphics.DrawImage(_SrcBMP, IR)
            '作成中はラバー枠、それ以外は確定した枠
            Dim R As Rectangle = _SelRect
            ' While a frame is being made, the live points replace the stored frame, so the user
            ' sees the rubber frame, not the old one.
            If _SelStart OrElse _PointWait Then R = _MakeRect(_StartPt, _CurPt)
            ' Returns only when both sides are zero. A line-shaped rubber frame with one zero side
            ' is still drawn.
            If R.Width = 0 AndAlso R.Height = 0 Then Exit Sub
            ' Maps the frame from bitmap pixels back to control pixels with the image's own origin
            ' and scale. With IR at (0, 50) and S = 0.5, the frame (100, 40, 60, 20) becomes (50,
            ' 70, 30, 10).
            Dim FR As New RectangleF(IR.X + R.X * S, IR.Y + R.Y * S, R.Width * S, R.Height * S)
            Using Pn As New Pen(_LineColor, _LineWidth)
                If _DotLine Then Pn.DashStyle = DashStyle.Dot
                pe.Graphics.DrawRectangle(Pn, FR.X, FR.Y, FR.Width, FR.Height)
            End Using
            'グリップハンドル（四隅と各辺の中央）
            Dim G As Integer = Math.Max(6, _LineWidth + 4)
            Using Br As New SolidBrush(_GripColor)
                ' i and j pick 0, half and the full width or height, giving nine points. Dropping
                ' the centre leaves the four corners and four edge midpoints, each square centred
                ' on its point.
                For i As Integer = 0 To 2
                    For j As Integer = 0 To 2
                        If i = 1 AndAlso j = 1 Then Continue For
                        pe.Graphics.FillRectangle(Br, FR.X + FR.Width * i / 2 - G / 2.0F, FR.Y + FR.Height * j / 2 - G / 2.0F, G, G)
                    Next
                Next
            End Using
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Try
            MyBase.OnMouseDown(e)
            ' Only left presses count, and only while a picture is shown.
            If e.Button <> MouseButtons.Left OrElse _GetScale() = 0 Then Exit Sub
            If OzDragOuter AndAlso OzAllowOuterDrag Then
                '画像上なら外部ドラッグの準備
                _OutDown = _ImgRect().Contains(e.Location)
                _DownPt = e.Location
                Exit Sub
            End If
            If Not OzAllowSelect Then Exit Sub
            If _Mode = _EnumSelMode.SelRect Then
                ' Start and current points match, so the rubber frame begins with zero size and
                ' OnPaint draws nothing until the pointer moves.
                _SelStart = True
                _StartPt = _ToPic(e.Location)
                _CurPt = _StartPt
            ElseIf Not _PointWait Then
                '1点目
                _PointWait = True
                _StartPt = _ToPic(e.Location)
                _CurPt = _StartPt
            Else
                '2点目で枠を確定
                _PointWait = False
                _CurPt = _ToPic(e.Location)
                Call _SetSel(_MakeRect(_StartPt, _CurPt))
            End If
            Me.Invalidate()
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        Try
            MyBase.OnMouseMove(e)
            If _OutDown Then
                'ドラッグ量が閾値を超えたら外部ドラッグ開始
                Dim DS As Size = SystemInformation.DragSize
                ' The drag starts once the pointer has moved more than half the system drag size
                ' from the press point. For a 4x4 drag size, that is more than 2 pixels on either
                ' axis.
                If Math.Abs(e.X - _DownPt.X) > DS.Width / 2 OrElse Math.Abs(e.Y - _DownPt.Y) > DS.Height / 2 Then
                    ' Cleared first because DoDragDrop runs its own loop until the drop, and later
                    ' moves must not start a second drag.
                    _OutDown = False
                    Call _StartOuterDrag()
                End If
            ElseIf (_SelStart OrElse _PointWait) AndAlso _GetScale() <> 0 Then
                _CurPt = _ToPic(e.Location)
                Me.Invalidate()
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Try
            MyBase.OnMouseUp(e)
            ' Any release cancels a pending drag-out, so clicking the picture without moving does
            ' nothing.
            _OutDown = False
            If _SelStart AndAlso e.Button = MouseButtons.Left Then
                _SelStart = False
                ' If the scale dropped to 0 during the drag, the last point from OnMouseMove is
                ' used instead.
                If _GetScale() <> 0 Then _CurPt = _ToPic(e.Location)
                ' A release at the press point gives a zero-size rectangle, which _SetSel turns
                ' into Empty, so a plain click in drag mode clears the frame.
                Call _SetSel(_MakeRect(_StartPt, _CurPt))
            End If
        Catch ex As Exception
            Call _LogOut(ex)
        End Try
    End Sub

    '枠内（枠なしなら全体）の画像をドラッグ＆ドロップで外へ渡す
    Private Sub _StartOuterDrag()
        Dim R As Rectangle = _SelRect
        ' With no frame, the whole bitmap is handed out.
        If R.Width = 0 OrElse R.Height = 0 Then R = New Rectangle(0, 0, _SrcBMP.Width, _SrcBMP.Height)
        ' Trims a frame set through OzSelectedRectangle that reaches beyond the bitmap. If nothing
        ' overlaps, the check below stops the drag.
        R.Intersect(New Rectangle(0, 0, _SrcBMP.Width, _SrcBMP.Height))
        If R.Width = 0 OrElse R.Height = 0 Then Exit Sub
        Dim Bmp As New Bitmap(R.Width, R.Height)
        Using G As Graphics = Graphics.FromImage(Bmp)
            ' Copies only the framed source pixels, at 1:1, into the new bitmap's origin.
            G.DrawImage(_SrcBMP, New Rectangle(0, 0, R.Width, R.Height), R, GraphicsUnit.Pixel)
        End Using
        ' Offers only the Copy effect, with the cut-out bitmap as the Bitmap format of the data
        ' object.
        Me.DoDragDrop(New DataObject(DataFormats.Bitmap, Bmp), DragDropEffects.Copy)
    End Sub
End Class

'表示倍率変化イベントの引数
Public Class OzScaleChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' The scale _CheckScale computed when it raised the event; 0 when no picture can be shown.
    ''' </summary>
    Public ReadOnly Property DisplayedScale As Single

    Public Sub New(ByVal Scale As Single)
        DisplayedScale = Scale
    End Sub
End Class
