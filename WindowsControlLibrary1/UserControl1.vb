''' <summary>
''' Shows one docked panel of a set at a time, like pages. Assigning Items renames, hides and docks
''' the panels, makes them the control's only children and selects index 0. CurrentItem clamps the
''' chosen index and requests a repaint. The panels are actually switched in OnPaint, which reads
''' the index fields shared with both setters.
''' </summary>
Public Class UserControl1
    Private _panels() As Panel
    Private _current_item As Integer = 0, _old_item As Integer = -1
    <System.ComponentModel.Category("My Property")> _
    Public Property Items() As Panel()
        Get
            Return _panels
        End Get
        Set(ByVal value() As Panel)
            Dim i As Integer
            ' GetUpperBound(0) is -1 for an empty array, so the loop then does nothing.
            For i = 0 To value.GetUpperBound(0)
                With value(i)
                    ' This overwrites any existing name, and ItemNames reports these "PanelN"
                    ' names.
                    .Name = "Panel" & i.ToString
                    .Visible = False
                    .Dock = DockStyle.Fill
                End With
            Next
            _panels = value
            ' -1 means no panel has been shown yet, so OnPaint won't try to hide one first.
            _old_item = -1
            _current_item = 0
            Me.Controls.Clear()
            Me.Controls.AddRange(_panels)
            Me.Refresh()
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("My Property")> _
    Public Property CurrentItem() As Integer
        Get
            Return _current_item
        End Get
        Set(ByVal item As Integer)
            If Not _panels Is Nothing Then
                ' Clamps into 0..upper bound: with three panels, 5 becomes 2 and -3 becomes 0.
                ' Without panels the value is dropped.
                If item > _panels.GetUpperBound(0) Then
                    item = _panels.GetUpperBound(0)
                End If
                If item < 0 Then item = 0
                _current_item = item
            End If
            Me.Refresh()
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("My Property")> _
    Public ReadOnly Property ItemNames() As String()
        Get
            ' With no panels the result is a one-element array holding Nothing, not an empty
            ' array.
            Dim names() As String = New String(0) {}
            If Not _panels Is Nothing Then
                names = New String(_panels.GetUpperBound(0)) {}
                Dim i As Integer
                For i = 0 To _panels.GetUpperBound(0)
                    names(i) = _panels(i).Name
                Next
            End If
            Return names
        End Get
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If Not _panels Is Nothing Then
            ' The loop below hides every panel but the current one, so it also covers the hide of
            ' _old_item.
            If _old_item <> _current_item Then
                If _old_item <> -1 Then
                    _panels(_old_item).Visible = False
                End If
                Dim i As Integer
                For i = 0 To _panels.GetUpperBound(0)
                    If i = _current_item Then
                        _panels(i).Visible = True
                    Else
                        _panels(i).Visible = False
                    End If
                Next
            End If
        End If
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
