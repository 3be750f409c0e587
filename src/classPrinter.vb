Imports System.Drawing.Printing

''' <summary>
''' Draws text and lines on the pages of a PrintDocument. Everything is in millimetres (the caller
''' sets the page unit of the Graphics to millimetres), and every position is measured from the
''' left and top margin, so x = 0, y = 0 is the upper left corner of the printable area.
''' </summary>
Public Class classPrinter

    ''' <summary>Hundredths of an inch to millimetres.</summary>
    Private MMFaktor As Single = 0.254
    Private m_Doc As PrintDocument
    Private m_LeftMargin As Single
    Private m_TopMargin As Single
    ''' <summary>
    ''' Mono's libgdiplus leaves the page unit out of text: it places text in device units and
    ''' sizes and measures it in pixels of the screen's resolution. Text is therefore drawn and
    ''' measured in screen pixels there, converted from and to mm here.
    ''' </summary>
    Private Shared ReadOnly Mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    Private Shared ReadOnly ScreenDpi As Single = Graphics.FromImage(New Bitmap(1, 1)).DpiX

    ''' <summary>Printable width and height inside the margins; the caller sets them.</summary>
    Public Property MaxWidth As Single
    Public Property MaxHeight As Single

    ''' <summary>
    ''' The fourth value (the callers pass 0) is not needed for any of the calls and is not used.
    ''' </summary>
    Public Sub New(ByVal Doc As PrintDocument, ByVal LeftMargin As Single, ByVal TopMargin As Single, ByVal Reserve As Single)
        m_Doc = Doc
        m_LeftMargin = LeftMargin
        m_TopMargin = TopMargin
    End Sub

    Public ReadOnly Property TopMargin() As Single
        Get
            Return m_TopMargin
        End Get
    End Property

    ''' <summary>Width of the paper in mm, the long side in landscape.</summary>
    Public Function PageWidth() As Single
        With m_Doc.DefaultPageSettings
            If .Landscape Then Return .PaperSize.Height * MMFaktor
            Return .PaperSize.Width * MMFaktor
        End With
    End Function

    ''' <summary>Height of the paper in mm, the short side in landscape.</summary>
    Public Function PageHeight() As Single
        With m_Doc.DefaultPageSettings
            If .Landscape Then Return .PaperSize.Width * MMFaktor
            Return .PaperSize.Height * MMFaktor
        End With
    End Function

    ''' <summary>The text starts at x; y is the top of the text.</summary>
    Public Sub PrintLeft(ByVal Text As String, ByVal Gr As Graphics, ByVal Font As Font, ByVal Brush As Brush, ByVal x As Single, ByVal y As Single)
        DrawText(Text, Gr, Font, Brush, x, y, StringAlignment.Near)
    End Sub

    ''' <summary>The text ends at x.</summary>
    Public Sub PrintRight(ByVal Text As String, ByVal Gr As Graphics, ByVal Font As Font, ByVal Brush As Brush, ByVal x As Single, ByVal y As Single)
        DrawText(Text, Gr, Font, Brush, x, y, StringAlignment.Far)
    End Sub

    ''' <summary>The text is centred on x.</summary>
    Public Sub PrintCenter(ByVal Text As String, ByVal Gr As Graphics, ByVal Font As Font, ByVal Brush As Brush, ByVal x As Single, ByVal y As Single)
        DrawText(Text, Gr, Font, Brush, x, y, StringAlignment.Center)
    End Sub

    ''' <summary>
    ''' The size of the text in mm. As in GDI+, the width includes 1/6 em of space on either side,
    ''' which libgdiplus leaves out; the callers count on it as the gap between two texts.
    ''' </summary>
    Public Function MeasureString(ByVal Text As String, ByVal Gr As Graphics, ByVal Font As Font) As SizeF
        Dim Size As SizeF = Gr.MeasureString(Text, Font)
        If Mono Then Size = New SizeF(Size.Width * 25.4 / ScreenDpi + Font.SizeInPoints * 25.4 / 72 / 3, Size.Height * 25.4 / ScreenDpi)
        Return Size
    End Function

    Public Sub DrawLine(ByVal Gr As Graphics, ByVal Pen As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Gr.DrawLine(Pen, m_LeftMargin + x1, m_TopMargin + y1, m_LeftMargin + x2, m_TopMargin + y2)
    End Sub

    Private Sub DrawText(ByVal Text As String, ByVal Gr As Graphics, ByVal Font As Font, ByVal Brush As Brush, ByVal x As Single, ByVal y As Single, ByVal Alignment As StringAlignment)
        Using sf As New StringFormat With {.Alignment = Alignment}
            If Mono Then
                Dim Matrix As Drawing2D.Matrix = Gr.Transform
                ' A printer page counts in 1/72 inch, the preview's bitmap in screen pixels.
                If Not m_Doc.PrintController.IsPreview Then Gr.ScaleTransform(72 / ScreenDpi, 72 / ScreenDpi)
                Gr.DrawString(Text, Font, Brush, (m_LeftMargin + x) * ScreenDpi / 25.4, (m_TopMargin + y) * ScreenDpi / 25.4, sf)
                Gr.Transform = Matrix
            Else
                Gr.DrawString(Text, Font, Brush, m_LeftMargin + x, m_TopMargin + y, sf)
            End If
        End Using
    End Sub

End Class
