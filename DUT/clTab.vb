Imports System.ComponentModel
Imports System.Drawing.Drawing2D
''' <summary>
''' Tab control that paints its own headers: a hatched background on the selected tab, and the font,
''' colour and icon of pages whose type is exactly clTabPage. The framework calls OnDrawItem only
''' when DrawMode is OwnerDrawFixed.
''' </summary>
Public Class clTab

    ''' <summary>
    ''' Mapped below to StringAlignment: Left to Near, Right to Far, Center to Center.
    ''' </summary>
    Enum eAlign
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Dim tm As Integer = 0
    ''' <summary>
    ''' Paints one header into an off-screen bitmap the size of the client area, then copies that
    ''' bitmap to the screen at 0,0.
    ''' </summary>
    Private Sub redraw(ByVal e As System.Windows.Forms.DrawItemEventArgs)

        ' Create a new bitmap onto which we can draw all elements.
        Dim bmp As New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height, e.Graphics)
        Dim tg As Graphics = Graphics.FromImage(bmp)
        tg.SmoothingMode = SmoothingMode.HighQuality

        Dim bgBrush As New Drawing2D.HatchBrush(HatchStyle.Percent50, Color.White, SystemColors.Control)

        ' If the tab is selected, fill the background
        ' of the tab with a hatched brush.

        Select Case e.State
            Case 0
                tg.FillRectangle(New SolidBrush(SystemColors.Control), e.Bounds)
            Case DrawItemState.Selected
                tg.FillRectangle(bgBrush, e.Bounds)
        End Select

        Dim sf As New StringFormat(StringFormatFlags.NoClip)
        Select Case mTextAlign
            Case eAlign.Center
                sf.Alignment = StringAlignment.Center
            Case eAlign.Right
                sf.Alignment = StringAlignment.Far
            Case eAlign.Left
                sf.Alignment = StringAlignment.Near
        End Select
        sf.LineAlignment = StringAlignment.Center

        Dim ch As TabPage = TabPages(e.Index)

        If TabPages(e.Index).GetType Is GetType(clTabPage) Then
            Dim tf As New SolidBrush(DirectCast(TabPages(e.Index), clTabPage).FontVkladkaForeColor)


            tg.DrawString(ch.Text, DirectCast(TabPages(e.Index), clTabPage).FontVkladka, tf, e.Bounds, sf)
            If Not DirectCast(TabPages(e.Index), clTabPage).IconVkladka Is Nothing Then
                ' The icon's x is fixed at 4 and y steps by ItemSize.Width per tab. For example,
                ' with a width of 100, tab 2 gets y = 18 + 200 = 218.
                tg.DrawIcon(DirectCast(TabPages(e.Index), clTabPage).IconVkladka, 4, 18 + ItemSize.Width * e.Index)
            End If
        Else
            tg.DrawString(ch.Text, ch.Font, Brushes.Black, e.Bounds, sf)
        End If

        ' Draw the final bitmap to the screen.
        e.Graphics.DrawImageUnscaled(bmp, 0, 0)

        ' Clean up our resources.

        tg.Dispose()

        ch = Nothing
    End Sub
    ''' <summary>
    ''' e.State is a flags value. Only the exact values None and Selected get a fill, so a combined
    ''' state such as Selected plus Focus paints no background.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim graphic As Graphics = e.Graphics
        'Применяется для заднего фона вкладок.
        Dim bgBrush As New Drawing2D.HatchBrush(HatchStyle.Percent50, Color.White, SystemColors.Control)
        'Проверяет состояние объекта.
        Select Case e.State
            'Задает фон вкладкам не выделенных элементов.
            Case DrawItemState.None
                graphic.FillRectangle(SystemBrushes.Control, e.Bounds)
                'То же самое, если элемент выделен, Только фон задается другой
            Case DrawItemState.Selected
                graphic.FillRectangle(bgBrush, e.Bounds)
        End Select
        'Определяем выравнивоние текста в заголовке.
        Dim sf As New StringFormat(StringFormatFlags.NoClip)
        Select Case mTextAlign
            Case eAlign.Center
                sf.Alignment = StringAlignment.Center
            Case eAlign.Right
                sf.Alignment = StringAlignment.Far
            Case eAlign.Left
                sf.Alignment = StringAlignment.Near
        End Select
        'Задаем вклейку в центр по вертикали.
        sf.LineAlignment = StringAlignment.Center
        ' Определяем вклейку:
        Dim ch As TabPage = TabPages(e.Index)
        ' Проверка: 
        If TabPages(e.Index).GetType Is GetType(clTabPage) Then
            ' Настраиваем кисть: 
            Dim tf As New SolidBrush(DirectCast(TabPages(e.Index), clTabPage).FontVkladkaForeColor)
            ' Рисуем текст: 
            graphic.DrawString(ch.Text, DirectCast(TabPages(e.Index), clTabPage).FontVkladka, tf, e.Bounds, sf)
            ' Проверка иконки на null: 
            If Not DirectCast(TabPages(e.Index), clTabPage).IconVkladka Is Nothing Then
                'Рисуем иконку: 
                graphic.DrawIcon(DirectCast(TabPages(e.Index), clTabPage).IconVkladka, 4, 18 + ItemSize.Width * e.Index)
            End If
            tf.Dispose()
        Else
            ' Иначе рисуем заголовок вкладки по обычному: 
            graphic.DrawString(ch.Text, ch.Font, Brushes.Black, e.Bounds, sf)
        End If

        ' Высвобождаем память: 
        bgBrush.Dispose()
        ch = Nothing
    End Sub

    ''' <summary>
    ''' Defaults to Center. The setter does not invalidate the control, so a new alignment appears
    ''' only at the next repaint.
    ''' </summary>
    Dim mTextAlign As eAlign = eAlign.Center
    <Category("My Property")> _
    Public Property TextAlign() As eAlign
        Set(ByVal value As eAlign)
            mTextAlign = value
        End Set
        Get
            TextAlign = mTextAlign
        End Get
    End Property
    ''' <summary>
    ''' When True, left-button-down messages never reach the base control, so a click only focuses
    ''' the control and does not change the selected tab. The flag stays set until it is set back to
    ''' False.
    ''' </summary>
    Private _SetOneDisableClick As Boolean = False
    Public Sub SetOneDisableClick(ByVal value As Boolean)
        _SetOneDisableClick = value

    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        tm = m.Msg

        Select Case m.Msg
            ' Only left-button-down is intercepted. Every other message, including keyboard
            ' navigation, goes to the base handler.
            Case Win.WindowMessages.WM_LBUTTONDOWN
                If _SetOneDisableClick Then
                    Focus()
                Else
                    MyBase.WndProc(m)
                End If
            Case 8235
                MyBase.WndProc(m)
            Case Else
                MyBase.WndProc(m)

        End Select


    End Sub
    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Double buffering reduces flicker while the owner-drawn headers repaint.
        DoubleBuffered = True
        ' Mono's TabPage.ImageKey looks its key up in the control's ImageList, which must exist.
        ImageList = New ImageList()
    End Sub
End Class
