' A tab page that carries its own header font, text color and optional icon, which clTab uses to
' draw the header when a page is exactly this type; for other pages, clTab draws the page text in
' black.
Imports System.ComponentModel
Public Class clTabPage
    Inherits System.Windows.Forms.TabPage

    Private _font_vkladka_forecolor As Color = Color.Black
    <Category("My Property")> _
    Public Property FontVkladkaForeColor() As Color
        Set(ByVal value As System.Drawing.Color)
            _font_vkladka_forecolor = value
        End Set
        Get
            FontVkladkaForeColor = _font_vkladka_forecolor
        End Get
    End Property
    ''' <summary>
    ''' Starts as the page's Font when the page is created, so setting the page Font later leaves
    ''' this value unchanged.
    ''' </summary>
    Private _font_vkladka As Font = Font
    <Category("My Property")> _
    Public Property FontVkladka() As Font
        Set(ByVal value As Font)
            _font_vkladka = value
        End Set
        Get
            FontVkladka = _font_vkladka
        End Get
    End Property

    ''' <summary>
    ''' While this is Nothing, clTab draws no icon in the header.
    ''' </summary>
    Private _IconVkladka As Icon = Nothing
    <Category("My Property")> _
    Public Property IconVkladka() As Icon
        Set(ByVal value As Icon)
            _IconVkladka = value
        End Set
        Get
            IconVkladka = _IconVkladka
        End Get
    End Property

End Class
