' Prints a booking plan for one year or half a year, either as a bar chart of occupied days per
' month ("Buchungen_Grafik") or as a booking table per month ("Buchungen_Tabelle"), with one row
' or block per apartment (Wohnung). Callers set the properties and call Print, which sets up Doc,
' builds cPrint with the margins and usable area, and then prints or opens the preview. Doc then
' raises BeginPrint, which resets the page count and positions, and PrintPage once per page. The
' first page loads the data through conn, and later pages carry on from the month counters
' printMonat and cntDs, which are kept in fields. The drawing helpers share cPrint, xPos, the pen
' field PenLines, the fonts and the DataSet ds, and they draw in millimetres.
Imports System.Drawing.Imaging

Public Class classMyPrint

#Region "Struktur_PrinterMargins"

    ''' <summary>
    ''' Four margins given as left, top, right, bottom. Print passes left and top to classPrinter
    ''' and subtracts each pair from the page size to get MaxWidth and MaxHeight, so they share the
    ''' unit of cPrint.PageWidth and PageHeight.
    ''' </summary>
    Public Structure PrinterMarginsS
        Dim MarginLeft As Single
        Dim MarginTop As Single
        Dim MarginRight As Single
        Dim MarginBottom As Single

        Public Sub New(ByVal mLeft As Single, ByVal mTop As Single, ByVal mRight As Single, ByVal mBottom As Single)
            MarginLeft = mLeft
            MarginTop = mTop
            MarginRight = mRight
            MarginBottom = mBottom
        End Sub
    End Structure

#End Region

#Region "Variablen_Deklaration"

    Private m_HeaderText As String
    Private m_FooterText As String
    Private m_smallmargins As Boolean
    Private m_Datum As String
    Private m_SecondHeaderText As String
    Private m_ThirdHeaderText As String
    Private m_sqlstring As String
    Private m_Landscape As Boolean = False
    Private m_PrinterName As String
    ''' <summary>
    ''' Print converts this to Int16, so a value above 32767 raises an OverflowException there.
    ''' </summary>
    Private m_Copies As Int32 = 1
    ''' <summary>
    ''' Defaults in constructor order are left 20, top 15, right 10, bottom 15. With a page width of
    ''' 210, MaxWidth becomes 210 - (20 + 10) = 180.
    ''' </summary>
    Private m_PrinterMargins As New PrinterMarginsS(20, 15, 10, 15)
    Private m_Preview As Boolean = False
    Private m_DateFormat As String = "dd.MM.yyyy"
    Private m_PrintDate As Boolean = True
    Private m_HeaderAlignCenter As Boolean = True
    Private m_FooterAlignCenter As Boolean = True
    ''' <summary>
    ''' Printed at the top right by PrintPage only when DateYesNo and Printdate are both set. It
    ''' defaults to the moment the object was created.
    ''' </summary>
    Private m_Date As Date = Date.Now
    Private m_PageNoAlignCenter As Boolean = False
    Private m_PageNo As Boolean = False
    Private m_DateYesNo As Boolean = False
    Private m_KommentarYesNo As Boolean
    Private m_HeaderYesNo As Boolean
    ''' <summary>
    ''' HeaderYesNo as the caller set it. Every job starts with it again, since the first page turns
    ''' m_HeaderYesNo off.
    ''' </summary>
    Private m_HeaderJob As Boolean
    Private m_logo As Boolean = False
    Private m_footer As Boolean = False
    ''' <summary>
    ''' Year of the plan. It drives the holiday list, the query date ranges and the day count of
    ''' every month drawn.
    ''' </summary>
    Private m_Jahr As Integer
    ''' <summary>
    ''' 0 prints all twelve months, 1 prints January to June, and any value above 1 prints July to
    ''' December.
    ''' </summary>
    Private m_Halbjahr As Integer
    ''' <summary>
    ''' When set, each apartment takes two grid rows in the chart, a name row above its bar row,
    ''' instead of one.
    ''' </summary>
    Private m_printNamen As Boolean
    Private MMFaktor As Single = 0.254
    ''' <summary>
    ''' Checked together with cntDs when PrintPage decides on e.HasMorePages, and set to 0 when the
    ''' job ends.
    ''' </summary>
    Private PrintedDS As Integer = 0
    ''' <summary>
    ''' Next month to print, 1 to 12. It is set on the first page and kept across PrintPage calls,
    ''' so each page continues where the last one stopped.
    ''' </summary>
    Private printMonat As Integer
    ''' <summary>
    ''' WithEvents ties Doc_BeginPrint and Doc_PrintPage to this document. Both direct printing and
    ''' the preview run them.
    ''' </summary>
    Private WithEvents Doc As New Drawing.Printing.PrintDocument
    Private WithEvents PrnPreview As New PrintPreviewDialog
    ''' <summary>
    ''' Created anew in every Print call from the current margins. Its MaxWidth and MaxHeight give
    ''' the usable area that SetPositionen and the page loops work within.
    ''' </summary>
    Private cPrint As classPrinter
    ''' <summary>
    ''' Shared by PrintPage and the fill helpers. Its tables are dsStamm, dsFeWoNamen and one dsFeWo
    ''' table per apartment, numbered from 1.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Months still to print. The page loops count it down, and another page is requested while it
    ''' is above 0.
    ''' </summary>
    Private cntDs As Integer
    ''' <summary>
    ''' Fixed positions filled by SetPositionen at the start of each job.
    ''' </summary>
    Private xPos() As Single
    Private yPos() As Single
    Private Br As Brush = Brushes.Black
    ''' <summary>
    ''' Colour index at which the next month's bars continue, so the colours keep cycling from month
    ''' to month instead of starting over.
    ''' </summary>
    Private oldLinePenIndex As Byte
    ''' <summary>
    ''' Shared pen field. Each drawing helper puts a new pen into it before drawing.
    ''' </summary>
    Private PenLines As Pen
    ''' <summary>
    ''' PrintHeader counts this up at the top of each page, so it is 1 while the first page is
    ''' drawn. PrintPage relies on that to load data only once.
    ''' </summary>
    Private PageNumber As Integer
    Private m_Font_10n As New Font("Arial", 10, FontStyle.Regular)
    Private m_Font_10b As New Font("Arial", 10, FontStyle.Bold)
    Private m_Font_11b As New Font("Arial", 11, FontStyle.Bold)
    ''' <summary>
    ''' Body font for grid labels, booking text and table cells. It is also the backing field of
    ''' FontFoot, so setting FontFoot changes the body text too.
    ''' </summary>
    Private m_Font_8n As New Font("Arial", 8, FontStyle.Regular)
    Private m_Font_8b As New Font("Arial", 8, FontStyle.Bold)
    Private m_Font_12b As New Font("Arial", 12, FontStyle.Bold)
    Private m_Font_14b As New Font("Arial", 14, FontStyle.Bold)
    Private m_FontHeader As New Font("Arial", 14, FontStyle.Bold)
    Private m_ForeColorHeader As Color = Color.Black
    Private m_ForeColorFoot As Color = Color.Black
#End Region


    Public Sub New()

        PrnPreview.ShowIcon = False

    End Sub


#Region "Properties_Deklarieren"

    Public Property PageNoAlignCenter() As Boolean
        Set(ByVal value As Boolean)
            m_PageNoAlignCenter = value
        End Set
        Get
            Return m_PageNoAlignCenter
        End Get
    End Property

    Public Property smallMargins() As Boolean
        Set(ByVal value As Boolean)
            m_smallmargins = value
        End Set
        Get
            Return m_smallmargins
        End Get
    End Property

    Public Property footer() As Boolean
        Set(ByVal value As Boolean)
            m_footer = value
        End Set
        Get
            Return m_footer
        End Get
    End Property

    Public Property PageNo() As Boolean
        Set(ByVal value As Boolean)
            m_PageNo = value
        End Set
        Get
            Return m_PageNo
        End Get
    End Property

    Public Property DateYesNo() As Boolean
        Set(ByVal value As Boolean)
            m_DateYesNo = value
        End Set
        Get
            Return m_DateYesNo
        End Get
    End Property

    Public Property Logo() As Boolean
        Set(ByVal value As Boolean)
            m_logo = value
        End Set
        Get
            Return m_logo
        End Get
    End Property

    Public Property HeaderAlignCenter() As Boolean
        Set(ByVal value As Boolean)
            m_HeaderAlignCenter = value
        End Set
        Get
            Return m_HeaderAlignCenter
        End Get
    End Property
    Public Property FooterAlignCenter() As Boolean
        Set(ByVal value As Boolean)
            m_FooterAlignCenter = value
        End Set
        Get
            Return m_FooterAlignCenter
        End Get
    End Property
    Public Property FontHeader() As Font
        Set(ByVal value As Font)
            m_FontHeader = value
        End Set
        Get
            Return m_FontHeader
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes m_Font_8n, the same font used for the chart labels, booking texts and table
    ''' cells.
    ''' </summary>
    Public Property FontFoot() As Font
        Set(ByVal value As Font)
            m_Font_8n = value
        End Set
        Get
            Return m_Font_8n
        End Get
    End Property
    Public Property ForeColorHeader() As Color
        Set(ByVal value As Color)
            m_ForeColorHeader = value
        End Set
        Get
            Return m_ForeColorHeader
        End Get
    End Property
    Public Property ForeColorFoot() As Color
        Set(ByVal value As Color)
            m_ForeColorFoot = value
        End Set
        Get
            Return m_ForeColorFoot
        End Get
    End Property

    Public Property ListDate() As DateTime
        Set(ByVal value As DateTime)
            m_Date = value
        End Set
        Get
            Return m_Date
        End Get
    End Property

    ''' <summary>
    ''' Controls two outputs: the current date and time at the bottom left, and, together with
    ''' DateYesNo, ListDate at the top right.
    ''' </summary>
    Public Property Printdate() As Boolean
        Set(ByVal value As Boolean)
            m_PrintDate = value
        End Set
        Get
            Return m_PrintDate
        End Get
    End Property

    Public Property DateFormat() As String
        Set(ByVal value As String)
            m_DateFormat = value
        End Set
        Get
            Return m_DateFormat
        End Get
    End Property

    ''' <summary>
    ''' Print uses this name only when it is called without a printer name of its own.
    ''' </summary>
    Public Property PrinterName() As String
        Set(ByVal value As String)
            If String.IsNullOrEmpty(m_PrinterName) Then
                Dim PrinterSettings As New Printing.PrinterSettings
                m_PrinterName = PrinterSettings.PrinterName
            End If
            m_PrinterName = value
        End Set
        Get
            Return m_PrinterName
        End Get
    End Property

    ''' <summary>
    ''' When set, Print shows PrnPreview instead of sending the document straight to the printer.
    ''' </summary>
    Public Property Preview() As Boolean
        Set(ByVal value As Boolean)
            m_Preview = value
        End Set
        Get
            Return m_Preview
        End Get
    End Property

    Public Property Copies() As Int32
        Set(ByVal value As Int32)
            m_Copies = value
        End Set
        Get
            Return m_Copies
        End Get
    End Property

    Public Property HeaderText() As String
        Set(ByVal value As String)
            m_HeaderText = value
        End Set
        Get
            Return m_HeaderText
        End Get
    End Property

    Public Property SecondHeaderText() As String
        Set(ByVal value As String)
            m_SecondHeaderText = value
        End Set
        Get
            Return m_SecondHeaderText
        End Get
    End Property

    Public Property ThirdHeaderText() As String
        Set(ByVal value As String)
            m_ThirdHeaderText = value
        End Set
        Get
            Return m_ThirdHeaderText
        End Get
    End Property

    Public Property FooterText() As String
        Set(ByVal value As String)
            m_FooterText = value
        End Set
        Get
            Return m_FooterText
        End Get
    End Property

    Public Property Datum() As String
        Set(ByVal value As String)
            m_Datum = value
        End Set
        Get
            Return m_Datum
        End Get
    End Property

    ''' <summary>
    ''' The value is held in a Boolean field, so the string is converted when stored and the getter
    ''' returns "True" or "False".
    ''' </summary>
    Public Property KommentarYesNo() As String
        Set(ByVal value As String)
            m_KommentarYesNo = value
        End Set
        Get
            Return m_KommentarYesNo
        End Get
    End Property

    ''' <summary>
    ''' The string is converted to Boolean when stored in both fields, so it must be convertible,
    ''' such as "True" or "False". Any other text raises an InvalidCastException.
    ''' </summary>
    Public Property HeaderYesNo() As String
        Set(ByVal value As String)
            m_HeaderYesNo = value
            m_HeaderJob = value
        End Set
        Get
            Return m_HeaderYesNo
        End Get
    End Property

    Public Property sqlString() As String
        Set(ByVal value As String)
            m_sqlstring = value
        End Set
        Get
            Return m_sqlstring
        End Get
    End Property

    Public Property Landscape() As Boolean
        Set(ByVal value As Boolean)
            m_Landscape = value
        End Set
        Get
            Return m_Landscape
        End Get
    End Property

    ''' <summary>
    ''' Must be a valid year. The holiday dates, month bounds and DaysInMonth calls are all built
    ''' from it.
    ''' </summary>
    Public Property Jahr() As Int32
        Set(ByVal value As Int32)
            m_Jahr = value
        End Set
        Get
            Return m_Jahr
        End Get
    End Property

    ''' <summary>
    ''' PrintPage reads this as 0 for the whole year, 1 for the first half and above 1 for the
    ''' second half.
    ''' </summary>
    Public Property Halbjahr() As Int32
        Set(ByVal value As Int32)
            m_Halbjahr = value
        End Set
        Get
            Return m_Halbjahr
        End Get
    End Property

    Public Property PrintNamen() As Boolean
        Set(ByVal value As Boolean)
            m_printNamen = value
        End Set
        Get
            Return m_printNamen
        End Get
    End Property

    ''' <summary>
    ''' PrinterMarginsS is a structure, so the getter returns a copy. To change the margins, assign
    ''' a whole new value.
    ''' </summary>
    Public Property PrinterMargins() As PrinterMarginsS
        Set(ByVal value As PrinterMarginsS)
            m_PrinterMargins = value
        End Set
        Get
            Return m_PrinterMargins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Applies the printer name, copies, orientation and margins to Doc, creates cPrint with its
    ''' usable area, and then starts the job. DocName selects the layout that PrintPage draws. Any
    ''' other name gives one page with only the header, footer, date and page number.
    ''' </summary>
    Public Sub Print(Optional DocName As String = Nothing,
                 Optional mPrinterName As String = Nothing)

        Doc.DocumentName = DocName
        ' A printer name passed here takes priority over the PrinterName property.
        If Not String.IsNullOrEmpty(mPrinterName) Then
            Doc.DefaultPageSettings.PrinterSettings.PrinterName = mPrinterName
        Else
            Doc.DefaultPageSettings.PrinterSettings.PrinterName = m_PrinterName
        End If
        Doc.DefaultPageSettings.PrinterSettings.Copies = Convert.ToInt16(Copies)
        Doc.DefaultPageSettings.Landscape = Landscape
        ' smallMargins replaces the PrinterMargins property itself with 10, 15, 10, 5, so these
        ' margins remain for later Print calls even after smallMargins is cleared.
        If m_smallmargins = True Then
            PrinterMargins = New PrinterMarginsS(10, 15, 10, 5)
            cPrint = New classPrinter(Doc, PrinterMargins.MarginLeft, PrinterMargins.MarginTop, 0)
        Else
            cPrint = New classPrinter(Doc, PrinterMargins.MarginLeft, PrinterMargins.MarginTop, 0)
        End If

        With PrinterMargins
            ' The usable area is the page size minus both margins on each axis, for example 210 -
            ' (20 + 10) = 180 across.
            cPrint.MaxHeight = cPrint.PageHeight() - (.MarginTop + .MarginBottom)
            cPrint.MaxWidth = cPrint.PageWidth() - (.MarginLeft + .MarginRight)
            'kleinste Spaltenbreite auf mindest 0.8 mm setzen
            Dim tWidth As Int16 = (cPrint.MaxWidth / 4)
            ' Converting to Int16 rounds MaxWidth / 4 to a whole number, so MaxWidth ends as a
            ' multiple of 4. Example: 181.3 / 4 = 45.325 rounds to 45, so MaxWidth becomes 180.
            cPrint.MaxWidth = tWidth * 4
        End With

        ' ShowDialog blocks until the preview closes. The dialog renders the pages by running
        ' Doc's BeginPrint and PrintPage handlers, and printing from the dialog runs them again.
        If Preview Then
            PrnPreview.Document = Doc
            PrnPreview.ShowDialog()
        Else
            Doc.Print()
        End If

    End Sub
    ''' <summary>
    ''' Opens the preview maximised at 100 % zoom instead of scaled to fit the window.
    ''' </summary>
    Private Sub PrnPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrnPreview.Load
        PrnPreview.WindowState = FormWindowState.Maximized
        PrnPreview.PrintPreviewControl.Zoom = 1
        PrnPreview.PrintPreviewControl.AutoZoom = False
    End Sub
    ''' <summary>
    ''' Runs before the first page of every job, including each preview rendering. Setting
    ''' PageNumber to 0 lets PrintHeader count the first page as 1, which is what makes PrintPage
    ''' load the data. SetPositionen then rebuilds the positions from the current cPrint.
    ''' </summary>
    Private Sub Doc_BeginPrint(sender As Object, e As Drawing.Printing.PrintEventArgs) Handles Doc.BeginPrint
        PageNumber = 0
        m_HeaderYesNo = m_HeaderJob
        SetPositionen()
    End Sub

    ''' <summary>
    ''' xPos(0) is the left edge, xPos(1) the address and table column at 10, xPos(2) the start of
    ''' the day grid at 25, and xPos(5) the right edge at MaxWidth; xPos(3) and xPos(4) stay 0.
    ''' yPos(0) and yPos(1) are the two header lines, and yPos(4) is the bottom line for footer,
    ''' date and page number. Example: with MaxWidth 180, centred text is placed at xPos(5) / 2 =
    ''' 90.
    ''' </summary>
    Private Sub SetPositionen()

        ReDim xPos(5)
        xPos(0) = 0
        xPos(1) = 10
        xPos(2) = 25
        xPos(5) = cPrint.MaxWidth
        ReDim yPos(4)
        yPos(0) = 0
        yPos(1) = 12
        yPos(2) = 35
        yPos(3) = cPrint.MaxHeight - 5
        yPos(4) = cPrint.MaxHeight

    End Sub
    'Die Routine wird automatisch gestartet und übernimmt die Formatierung
    'des eigentlichen Drucks
    Private Sub Doc_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles Doc.PrintPage

        With e.Graphics
            Dim rowsize As SizeF = New SizeF
            ' Column widths in mm. The chart uses only Sp(0), as the width of one day; the table
            ' uses Sp(0) to Sp(6).
            Dim Sp() As Int32 = {7, 7, 7, 7, 7, 7, 7, 7, 7, 7, 7}
            ' A new adapter is made on each page and disposed at the end of the method.
            Dim OleDbDataAdapter1 As New OleDb.OleDbDataAdapter
            ' The upper bound is Max_AnzWohnungen, so the array holds Max_AnzWohnungen + 1
            ' entries. Filled on the first page, it keeps the names for the later pages.
            Static FeWoNamen(ModuleAllg.Max_AnzWohnungen) As String
            Dim pMonat As Integer
            Dim sqlString As String
            Dim druckText As String

            'Feiertage
            Dim FTag As New CFeiertage(m_Jahr)
            ' Holidays of m_Jahr: the movable ones come from FTag, and the fixed ones are built as
            ' "dd.MM." text plus the year. That text becomes a Date through the current culture,
            ' which must read the day first. PrintGitterBeschriftungGrafik prints these days in
            ' red.
            Dim Feiertage(13) As Date
            Feiertage(0) = FTag.Ostersonntag
            Feiertage(1) = FTag.Ostermontag
            Feiertage(2) = FTag.Karfreitag
            Feiertage(3) = FTag.Pfingstsonntag
            Feiertage(4) = FTag.Pfingstmontag
            Feiertage(5) = FTag.Himmelfahrt
            Feiertage(6) = FTag.Fronleichnam
            Feiertage(7) = FTag.Aschermittwoch
            Feiertage(8) = "01.01." & m_Jahr
            Feiertage(9) = "01.05." & m_Jahr
            Feiertage(10) = "03.10." & m_Jahr
            Feiertage(11) = "01.11." & m_Jahr
            Feiertage(12) = "25.12." & m_Jahr
            Feiertage(13) = "26.12." & m_Jahr
            '---------------

            Dim yMittel As Single = cPrint.MaxHeight / 2
            Dim yTop As Single = cPrint.TopMargin

            ' Everything drawn from here on is in millimetres. cPrint.MeasureString gives mm too,
            ' which RowHeight relies on.
            .PageUnit = GraphicsUnit.Millimeter
            ' PrintHeader must run before anything that reads PageNumber, because it counts up
            ' PageNumber for this page.
            PrintHeader(e.Graphics, yPos(0), yPos(1))
            If m_logo Then
                PrintLogo(e.Graphics, 10, 10, 25, 25)
            End If
            If m_footer Then
                PrintFooter(e.Graphics, yPos(4))
            End If
            If Me.Printdate Then

                ' The current date and time, not ListDate, printed at the bottom left edge.
                cPrint.PrintLeft(Date.Now, e.Graphics, Me.FontFoot, Br, xPos(0), yPos(4))

            End If
            Using SolBr As New SolidBrush(Me.ForeColorFoot)

                ' ListDate goes at the top right only when DateYesNo and Printdate are both set.
                ' Its x is PageWidth minus its width minus 10; for a 20 mm wide date on a 210 mm
                ' page that is 180.
                If Me.DateYesNo = True Then

                    If Me.Printdate Then
                        rowsize = cPrint.MeasureString(m_Date, e.Graphics, m_Font_11b)
                        cPrint.PrintRight(m_Date, e.Graphics, m_Font_11b, SolBr, cPrint.PageWidth - rowsize.Width - 10, yPos(0))
                    End If

                End If

                If Me.PageNo Then
                    Dim pnText As String
                    ' PageNumber already counts this page, so the first page shows "Seite  1".
                    pnText = "Seite  " & PageNumber.ToString
                    If Me.PageNoAlignCenter Then
                        cPrint.PrintCenter(pnText, e.Graphics, Me.FontFoot, SolBr, cPrint.PageWidth / 2, yPos(4))
                    Else
                        ' For right alignment the text is measured in m_Font_11b but printed in
                        ' FontFoot, and x is PageWidth minus that width minus 15.
                        rowsize = cPrint.MeasureString(pnText, e.Graphics, m_Font_11b)
                        cPrint.PrintRight(pnText, e.Graphics, Me.FontFoot, SolBr, (cPrint.PageWidth - rowsize.Width) - 15, yPos(4))
                    End If
                End If
            End Using

            ' When Demo is True, every page gets two faint rotated watermarks.
            If Demo = True Then
                PrintWaterMark("Demoversion", e.Graphics, 50, 10)
                PrintWaterMark("Demoversion", e.Graphics, 90, 80)
            End If

            ' Only these two document names produce content. Both keep their progress in
            ' printMonat and cntDs between pages.
            Select Case Doc.DocumentName
                Case "Buchungen_Grafik"    'Druck der gesamten Buchungen als Grafik .......................Druck der gesamten Buchungen als Grafik 
                    rowsize = cPrint.MeasureString("X", e.Graphics, m_Font_8n)
                    ' One grid row is the height of an 8 pt "X" plus 1 mm. Every row offset in the
                    ' chart helpers is a multiple of it.
                    Dim RowHeight As Single = rowsize.Height + 1
                    ' Width of one day column in mm, so a 31-day month spans 155 mm to the right
                    ' of xPos(2) = 25.
                    Sp(0) = 5
                    Dim vonMonat As DateTime
                    Dim bisMonat As DateTime
                    Dim y1 As Integer

                    ' The query range is the whole year, or January to June when m_Halbjahr is 1.
                    ' For the second half the query still starts in January, which covers every
                    ' month that is printed.
                    vonMonat = Convert.ToDateTime("01.01." & m_Jahr)

                    If m_Halbjahr = 1 Then    '1 Halbjahr
                        bisMonat = Convert.ToDateTime("30.06." & m_Jahr)
                    Else
                        bisMonat = Convert.ToDateTime("31.12." & m_Jahr)
                    End If

                    y1 = 10
                    ' Only the first page loads data and prints the address block. Later pages
                    ' reuse ds and continue from the counters set here.
                    If PageNumber = 1 Then
                        sqlString = "SELECT * FROM Stammdaten "
                        Try
                            conn.Open()
                            ' Clearing ds removes rows left from an earlier job or an earlier
                            ' preview rendering before the tables are filled again.
                            ds.Clear()
                            OleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlString, conn)
                            Dim cb As New OleDb.OleDbCommandBuilder(OleDbDataAdapter1)

                            OleDbDataAdapter1.Fill(ds, "dsStamm")

                            sqlString = "SELECT * FROM FeWo_namen "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWoNamen")


                            ' A booking is fetched when it overlaps the range: it departs on or
                            ' after the start and arrives on or before the end. The dates are
                            ' inserted as text in the current culture's format for DateValue to
                            ' parse. ORDER BY Anreisetag lets fillBuchungenGrafik compare each
                            ' booking with its neighbours.
                            sqlString = "SELECT * FROM  FeWo1 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "')   ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo1")

                            sqlString = "Select * FROM  FeWo2 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo2")

                            sqlString = "SELECT * FROM  FeWo3 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo3")

                            sqlString = "SELECT * FROM  FeWo4 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo4")

                            sqlString = "SELECT * FROM  FeWo5 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo5")

                            sqlString = "SELECT * FROM  FeWo6 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo6")

                            sqlString = "SELECT * FROM  FeWo7 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo7")

                            sqlString = "SELECT * FROM  FeWo8 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo8")

                            sqlString = "SELECT * FROM  FeWo9 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo9")

                            sqlString = "SELECT * FROM  FeWo10 WHERE Abreisetag >= DateValue('" & vonMonat & "') and Anreisetag <= DateValue('" & bisMonat & "') ORDER BY Anreisetag "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWo10")

                            OleDbDataAdapter1.Dispose()
                        Catch exc As OleDb.OleDbException
                            MessageBox.Show(exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' Without its data the job ends here.
                            e.Cancel = True
                            Exit Sub
                        Finally
                            ' Finally closes conn on every path, including the Exit Sub after an
                            ' error.
                            conn.Close()
                        End Try

                        ' The address block comes from the first Stammdaten row: name and first
                        ' name on one line, then the street, then postcode and town. Each second
                        ' part starts right after the measured width of the first.
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Name").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), y1)
                        rowsize = cPrint.MeasureString(druckText, e.Graphics, m_Font_8n)
                        Dim cellwidth As Single = rowsize.Width

                        druckText = ds.Tables("dsStamm").Rows(0).Item("Vorname").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1) + cellwidth, y1)
                        pMonat = y1 + RowHeight
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Strasse").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), pMonat)
                        pMonat = pMonat + RowHeight
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Plz").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), pMonat)
                        rowsize = cPrint.MeasureString(druckText, e.Graphics, m_Font_8n)
                        cellwidth = rowsize.Width
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Ort").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1) + cellwidth, pMonat)
                        pMonat = pMonat + RowHeight
                        ' The first month block starts 10 mm below the last address line.
                        y1 = pMonat + 10

                        ' A Halbjahr above 1 starts at July, otherwise at January. Any non-zero
                        ' Halbjahr prints six months and 0 prints twelve. Example: Halbjahr 2
                        ' gives months 7 to 12, and Halbjahr 0 gives 1 to 12.
                        If m_Halbjahr > 1 Then
                            printMonat = 7
                        Else
                            printMonat = 1
                        End If
                        If m_Halbjahr > 0 Then
                            cntDs = 6
                        Else
                            cntDs = 12
                        End If
                        ' Cleared after the first page has drawn its header, so later pages of
                        ' this job print none.
                        m_HeaderYesNo = False
                    End If

                    ' Each pass draws one month at y1: the empty grid, its labels, then the
                    ' booking bars.
                    While cntDs > 0

                        Dim anzTage As Integer = Date.DaysInMonth(m_Jahr, printMonat)
                        pMonat = PrintBelegungsGitterGrafik(e.Graphics, Sp(0), anzTage, y1, RowHeight)
                        ' pMonat and y1 are Integer, so the grid bottom is rounded to whole mm.
                        ' pmDiff is the grid height plus a 30 mm gap for the next month's title.
                        ' Example: y1 = 40 and a grid ending at 70 give pmDiff = 60, so the next
                        ' month starts at 100.
                        Dim pmDiff As Single = pMonat - y1 + 30
                        PrintGitterBeschriftungGrafik(e.Graphics, Sp(0), Feiertage, anzTage, ds, printMonat, y1, RowHeight)
                        fillBuchungenGrafik(e.Graphics, Sp(0), anzTage, ds, printMonat, y1, RowHeight)
                        y1 = y1 + pmDiff
                        cntDs -= 1
                        printMonat += 1
                        ' pMonat + pmDiff is where the next grid would end if it had the same
                        ' height, and the page stops when that passes MaxHeight - 10. Example: 70
                        ' + 60 = 130 fits on a page whose MaxHeight is 267.
                        If pMonat + pmDiff > cPrint.MaxHeight - 10 Then
                            Exit While
                        End If
                    End While

                    y1 = 0
                    ' Another page is requested while months remain, and the job ends once all
                    ' have been drawn.
                    If PrintedDS > 0 Then
                        e.HasMorePages = True
                    Else
                        If cntDs > 0 Then
                            e.HasMorePages = True
                        Else
                            PrintedDS = 0
                            e.HasMorePages = False
                        End If
                    End If
                ' The table layout loads bookings month by month on every page, not only on the
                ' first, and prints one grid line per booking.
                Case "Buchungen_Tabelle"   'Druck der gesamten Buchunge als Tabelle ...................Druck der gesamten Buchunge als Tabelle 
                    ' Column widths in mm for Name, Vorname, von, bis, Tage, Pers. and Wohnung,
                    ' 170 mm in total, starting at xPos(1), so the table ends at MaxWidth.
                    Sp(0) = 40
                    Sp(1) = 40
                    Sp(2) = 20
                    Sp(3) = 20
                    Sp(4) = 10
                    Sp(5) = 10
                    Sp(6) = 30

                    rowsize = cPrint.MeasureString("X", e.Graphics, m_Font_8n)
                    Dim RowHeight As Single = rowsize.Height + 1

                    Dim vonMonat As DateTime
                    Dim bisMonat As DateTime

                    vonMonat = Convert.ToDateTime("01.01." & m_Jahr)

                    If m_Halbjahr = 1 Then    '1 Halbjahr
                        bisMonat = Convert.ToDateTime("30.06." & m_Jahr)
                    Else
                        bisMonat = Convert.ToDateTime("31.12." & m_Jahr)
                    End If

                    Dim y1 As Integer

                    y1 = 10
                    Dim txt As String
                    Dim LoadedRows As Integer
                    Dim pmDiff As Single

                    ' The first page loads the address data and the apartment names and sets the
                    ' month counters, as in the chart layout.
                    If PageNumber = 1 Then   'Kopfdaten und Stammdaten drucken
                        sqlString = "SELECT * FROM Stammdaten "
                        Try
                            conn.Open()
                            ds.Clear()
                            OleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlString, conn)
                            Dim cb As New OleDb.OleDbCommandBuilder(OleDbDataAdapter1)

                            OleDbDataAdapter1.Fill(ds, "dsStamm")

                            sqlString = "SELECT * FROM FeWo_Namen "
                            OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                            OleDbDataAdapter1.Fill(ds, "dsFeWoNamen")
                            OleDbDataAdapter1.Dispose()

                            ' Copies the apartment names into the static array, because ds is
                            ' cleared after each month. FeWo_Namen needs at least AnzWohnungen
                            ' rows.
                            For i = 0 To (AnzWohnungen - 1)
                                FeWoNamen(i) = ds.Tables("dsFeWoNamen").Rows(i).Item("Name").ToString
                            Next
                        Catch exc As OleDb.OleDbException
                            MessageBox.Show(exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' Without its data the job ends here.
                            e.Cancel = True
                            Exit Sub
                        Finally
                            conn.Close()
                        End Try

                        druckText = ds.Tables("dsStamm").Rows(0).Item("Name").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), y1)
                        rowsize = cPrint.MeasureString(druckText, e.Graphics, m_Font_8n)
                        Dim cellwidth As Single = rowsize.Width

                        druckText = ds.Tables("dsStamm").Rows(0).Item("Vorname").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1) + cellwidth, y1)
                        pMonat = y1 + RowHeight
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Strasse").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), pMonat)
                        pMonat = pMonat + RowHeight
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Plz").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1), pMonat)
                        rowsize = cPrint.MeasureString(druckText, e.Graphics, m_Font_8n)
                        cellwidth = rowsize.Width
                        druckText = ds.Tables("dsStamm").Rows(0).Item("Ort").ToString
                        cPrint.PrintLeft(druckText, e.Graphics, m_Font_8n, Br, xPos(1) + cellwidth, pMonat)
                        pMonat = pMonat + RowHeight
                        y1 = pMonat + 10
                        If m_Halbjahr > 1 Then
                            printMonat = 7
                        Else
                            printMonat = 1
                        End If
                        If m_Halbjahr > 0 Then
                            cntDs = 6
                        Else
                            cntDs = 12
                        End If

                        m_HeaderYesNo = False
                    End If

                    txt = String.Empty
                    ' Each pass handles one month: it loads that month's bookings and, if there
                    ' are any, draws grid, titles and rows.
                    While cntDs > 0

                        ' Sets vonMonat and bisMonat to the first and last day of printMonat;
                        ' February ends on the 29th in leap years. The text becomes dates through
                        ' the current culture.
                        Select Case printMonat
                            Case 1
                                vonMonat = "01.01." & m_Jahr
                                bisMonat = "31.01." & m_Jahr
                            Case 2
                                vonMonat = "01.02." & m_Jahr
                                If DateTime.IsLeapYear(m_Jahr) Then
                                    bisMonat = "29.02." & m_Jahr
                                Else
                                    bisMonat = "28.02." & m_Jahr
                                End If

                            Case 3
                                vonMonat = "01.03." & m_Jahr
                                bisMonat = "31.03." & m_Jahr
                            Case 4
                                vonMonat = "01.04." & m_Jahr
                                bisMonat = "30.04." & m_Jahr
                            Case 5
                                vonMonat = "01.05." & m_Jahr
                                bisMonat = "31.05." & m_Jahr
                            Case 6
                                vonMonat = "01.06." & m_Jahr
                                bisMonat = "30.06." & m_Jahr
                            Case 7
                                vonMonat = "01.07." & m_Jahr
                                bisMonat = "31.07." & m_Jahr
                            Case 8
                                vonMonat = "01.08." & m_Jahr
                                bisMonat = "31.08." & m_Jahr
                            Case 9
                                vonMonat = "01.09." & m_Jahr
                                bisMonat = "30.09." & m_Jahr
                            Case 10
                                vonMonat = "01.10." & m_Jahr
                                bisMonat = "31.10." & m_Jahr
                            Case 11
                                vonMonat = "01.11." & m_Jahr
                                bisMonat = "30.11." & m_Jahr
                            Case 12
                                vonMonat = "01.12." & m_Jahr
                                bisMonat = "31.12." & m_Jahr
                        End Select

                        Try
                            conn.Open()
                            ' The adapter is rebuilt on the open connection, and its command text
                            ' is replaced for each apartment before Fill.
                            OleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlString, conn)
                            Dim cb As New OleDb.OleDbCommandBuilder(OleDbDataAdapter1)
                            LoadedRows = 0
                            Dim SelectTable As String
                            ' For apartment i, bookings overlapping the month go into table
                            ' "dsFeWo" & i. LoadedRows adds up their counts, which gives the
                            ' number of table lines for the month.
                            For i = 1 To ModuleAllg.AnzWohnungen
                                SelectTable = "FeWo" & i
                                sqlString = "SELECT * FROM " & SelectTable & " WHERE Anreisetag <= DateValue('" & bisMonat & "') and Abreisetag >= DateValue('" & vonMonat & "') ORDER BY Anreisetag "
                                OleDbDataAdapter1.SelectCommand.CommandText = sqlString
                                SelectTable = "dsFeWo" & i
                                OleDbDataAdapter1.Fill(ds, SelectTable)
                                LoadedRows = LoadedRows + ds.Tables(SelectTable).Rows.Count
                            Next

                        Catch exc As OleDb.OleDbException
                            MessageBox.Show(exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' Without its data the job ends here.
                            e.Cancel = True
                            Exit Sub
                        Finally
                            conn.Close()
                        End Try

                        ' A month without bookings draws nothing and leaves y1 as it is, but the
                        ' counters below still move on.
                        If LoadedRows > 0 Then
                            ' The grid has LoadedRows data rows plus a header row, with 7 columns
                            ' starting at xPos(1).
                            pMonat = PrintBelegungsGitterTabelle(e.Graphics, Sp, LoadedRows, printMonat, xPos(1), 7, y1, RowHeight)
                            pmDiff = pMonat - y1 + 30
                            PrintGitterBeschriftungTabelle(e.Graphics, Sp, printMonat, y1, RowHeight)
                            fillBuchungenTabelle(e.Graphics, Sp, LoadedRows, FeWoNamen, ds, printMonat, y1, RowHeight)
                            ' Clearing ds empties every table, dsStamm and dsFeWoNamen included,
                            ' so the next month's Fill starts from empty tables. The apartment
                            ' names survive in FeWoNamen.
                            ds.Clear()
                            y1 = y1 + pmDiff
                        End If

                        cntDs -= 1
                        printMonat += 1

                        ' Same end-of-page test as in the chart. After a month without bookings,
                        ' pmDiff keeps its previous value, which is 0 if no month has been printed
                        ' on this page yet.
                        If pMonat + pmDiff > cPrint.MaxHeight - 10 Then
                            Exit While
                        End If
                    End While

                    y1 = 0
                    If PrintedDS > 0 Then
                        e.HasMorePages = True
                    Else
                        If cntDs > 0 Then
                            e.HasMorePages = True
                        Else
                            PrintedDS = 0
                            e.HasMorePages = False
                        End If
                    End If
            End Select
            ' Disposes the adapter created or replaced during this page.
            OleDbDataAdapter1.Dispose()
        End With

    End Sub
#Region "Set_Header_Footer"

    ''' <summary>
    ''' Counts the page. When HeaderYesNo converts to True, it prints up to three header lines:
    ''' HeaderText at y1 in FontHeader, either centred on xPos(5) / 2 or at the left edge;
    ''' SecondHeaderText centred at y2; and ThirdHeaderText centred 8 mm below that. Empty texts are
    ''' skipped.
    ''' </summary>
    Private Sub PrintHeader(ByVal Gr As Graphics, ByRef y1 As Single, ByRef y2 As Single)
        PageNumber += 1
        Using SolBr As New SolidBrush(Me.ForeColorHeader)
            With Gr
                If CBool(Me.HeaderYesNo) Then
                    If Me.HeaderText <> String.Empty Then
                        If Me.HeaderAlignCenter Then
                            cPrint.PrintCenter(Me.HeaderText, Gr, Me.FontHeader, SolBr, xPos(5) / 2, y1)
                        Else
                            cPrint.PrintLeft(Me.HeaderText, Gr, Me.FontHeader, SolBr, xPos(0), y1)
                        End If
                    End If
                    If Me.SecondHeaderText <> String.Empty Then
                        cPrint.PrintCenter(Me.SecondHeaderText, Gr, m_Font_11b, SolBr, xPos(5) / 2, y2)
                    End If

                    If Me.ThirdHeaderText <> String.Empty Then
                        cPrint.PrintCenter(Me.ThirdHeaderText, Gr, m_Font_8n, SolBr, xPos(5) / 2, y2 + 8)
                    End If
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Prints FooterText at y1 in FontFoot and ForeColorFoot. The centred variant uses half the
    ''' page width, where the header uses half of MaxWidth.
    ''' </summary>
    Private Sub PrintFooter(ByVal Gr As Graphics, ByRef y1 As Single)

        Using SolBr As New SolidBrush(Me.ForeColorFoot)
            With Gr
                If Me.FooterAlignCenter Then
                    cPrint.PrintCenter(Me.FooterText, Gr, Me.FontFoot, SolBr, cPrint.PageWidth / 2, y1)
                Else
                    cPrint.PrintLeft(Me.FooterText, Gr, Me.FontFoot, SolBr, xPos(0), y1)
                End If
            End With
        End Using

    End Sub

    Private Sub PrintLogo(ByVal Gr As Graphics, ByRef x As Integer, ByRef y As Integer, ByRef xsize As Integer, ByRef ysize As Integer)
    End Sub

    ''' <summary>
    ''' Rotates the world transform by 30 degrees about the page origin, draws str in an 80 pt font
    ''' with a blue brush of alpha 30 out of 255 so it stays faint, then resets the transform.
    ''' PageUnit is not part of that transform, so later drawing stays in millimetres. x and y are
    ''' taken in the rotated system.
    ''' </summary>
    Private Sub PrintWaterMark(str As String, ByVal Gr As Graphics, ByRef x As Integer, ByRef y As Integer)

        Try
            'Transformationseinstellungen temporär setzen
            Gr.RotateTransform(30)
            Gr.TranslateTransform(0, 0)
            Dim MyFont As New System.Drawing.Font("Arial", 80)
            Dim myBrush As New SolidBrush(Color.FromArgb(30, 0, 0, 255))
            Gr.DrawString(str, MyFont, myBrush, x, y)
            'Transformationseinstellungen zurücksetzen
            Gr.ResetTransform()

        Catch ex As Exception
            ' A drawing error is shown in a message box, and the page then carries on.
            MessageBox.Show("PrintLogo:" & ex.Message)
        End Try
    End Sub

#End Region

#Region "Belegungsplan_Grafik"
    ''' <summary>
    ''' Draws Zeilen + 1 horizontal lines from xStart to xEnd, cellheight apart, and Spalten + 1
    ''' vertical lines down to the last horizontal line, each stepped by Spaltenbreite(i).
    ''' Spaltenbreite needs Spalten + 1 entries, because the step after the last line still reads
    ''' Spaltenbreite(Spalten).
    ''' </summary>
    Private Sub PrintGitter(ByVal Gr As Graphics, ByRef Spaltenbreite() As Int32, ByRef xStart As Single, ByRef xEnd As Single, ByRef yStart As Single, ByRef Zeilen As Byte, ByRef Spalten As Byte, ByVal cellheight As Single)

        PenLines = New Pen(Color.Gray, 0.2)
        Dim y As Single = yStart
        Dim x As Single = xStart
        Dim i As Byte

        For i = 0 To Zeilen     'Anzahl der Zeilen
            cPrint.DrawLine(Gr, PenLines, xStart, y, xEnd, y)
            y = y + cellheight
        Next
        ' Steps back to the last horizontal line drawn, since the loop advanced one row past it.
        y = y - cellheight
        For i = 0 To Spalten     'Breite der Spalten
            cPrint.DrawLine(Gr, PenLines, x, yStart, x, y)
            x = x + Spaltenbreite(i)
        Next
    End Sub
    ''' <summary>
    ''' Draws a coloured bar for each booking in each apartment row for month Monat of m_Jahr and,
    ''' with PrintNamen, the guest text above it. A day's left edge is xPos(2) + (day - 1) *
    ''' Spaltenbreite. When a booking starts on the previous booking's departure day or ends on the
    ''' next booking's arrival day, the bar is shortened, and a red segment marks the changeover
    ''' day.
    ''' </summary>
    Private Sub fillBuchungenGrafik(ByVal Gr As Graphics, _
                                    ByRef Spaltenbreite As Int32, _
                                    ByVal AnzTage As Byte, _
                                    ByRef ds As DataSet, _
                                    ByRef Monat As Int32, _
                                    ByRef yStart As Single, _
                                    ByVal cellheight As Single)
        Dim y As Single
        Dim i, j As Byte
        Dim w As Byte

        Dim k As Byte
        Dim l As Byte
        Dim sTable As String
        Dim isInMonth As Boolean
        Dim druckText As String = String.Empty

        Dim PName As Byte = 1    'Position des Strings
        Dim PenIndex As Byte = oldLinePenIndex
        Dim PenColor As System.Drawing.Color
        Dim PenRed As Pen = New Pen(Color.FromArgb(255, 255, 0, 0), 2)


        ' y is the bar line: the middle of the apartment's bar row, below the day-number row and,
        ' with PrintNamen, below the name row.
        If m_printNamen Then
            y = yStart + 2.5 * cellheight
        Else
            y = yStart + 1.5 * cellheight
        End If

        For w = 0 To (AnzWohnungen - 1)        '-----Wohnungen----Wohnungen----Wohnungen---Wohnungen
            sTable = "dsFeWo" & (w + 1)
            If ds.Tables(sTable).Rows.Count > 0 Then

                For i = 0 To (ds.Tables(sTable).Rows.Count - 1)    '-----Buchunge---Buchunge-----im Tabellenindex--

                    ' PenIndex 0 to 9 picks a fixed colour, and any higher index gives white.
                    Select Case PenIndex
                        Case 0
                            PenColor = System.Drawing.Color.YellowGreen
                        Case 1
                            PenColor = System.Drawing.Color.BlueViolet
                        Case 2
                            PenColor = System.Drawing.Color.Coral
                        Case 3
                            PenColor = System.Drawing.Color.Gold
                        Case 4
                            PenColor = System.Drawing.Color.MediumBlue
                        Case 5
                            PenColor = System.Drawing.Color.GreenYellow
                        Case 6
                            PenColor = System.Drawing.Color.Magenta
                        Case 7
                            PenColor = System.Drawing.Color.SlateGray
                        Case 8
                            PenColor = System.Drawing.Color.Orange
                        Case 9
                            PenColor = System.Drawing.Color.SandyBrown
                        Case Else
                            PenColor = System.Drawing.Color.White
                    End Select

                    PenLines = New Pen(PenColor, 2)
                    ' k is the first bar day and l is the day where the text starts. Month and
                    ' year are compared with the month drawn.
                    If ds.Tables(sTable).Rows(i).Item("Anreisetag").month = Monat And ds.Tables(sTable).Rows(i).Item("Anreisetag").year = m_Jahr Then
                        ' The guest arrives in this month, so the bar starts on the arrival day.
                        k = ds.Tables(sTable).Rows(i).Item("Anreisetag").day
                        l = k
                        ' CByte raises an OverflowException if adults plus children exceed 255.
                        ' The text is first name, name, ";", the person count and " Pers.", with
                        ' "; Bettwäsche" added when Bettzeug is True.
                        Dim anzTmp As Byte = CByte(ds.Tables(sTable).Rows(i).Item("AnzErw") + ds.Tables(sTable).Rows(i).Item("AnzKin"))
                        druckText = ds.Tables(sTable).Rows(i).Item("Vorname") & " " & ds.Tables(sTable).Rows(i).Item("Name") & ";" & anzTmp & " Pers."
                        If ds.Tables(sTable).Rows(i).Item("Bettzeug") = True Then
                            druckText = druckText & "; Bettwäsche"
                        End If
                        isInMonth = True
                    ElseIf ds.Tables(sTable).Rows(i).Item("Anreisetag") < DateSerial(m_Jahr, Monat, 1) And ds.Tables(sTable).Rows(i).Item("Abreisetag") >= DateSerial(m_Jahr, Monat, 1) Then
                        ' The guest arrived before this month and is still there on the 1st, so
                        ' the bar starts at day 1.
                        k = 1
                        l = 1
                        Dim anzTmp As Byte = CByte(ds.Tables(sTable).Rows(i).Item("AnzErw") + ds.Tables(sTable).Rows(i).Item("AnzKin"))
                        druckText = ds.Tables(sTable).Rows(i).Item("Vorname") & " " & ds.Tables(sTable).Rows(i).Item("Name") & ";" & anzTmp & " Pers."
                        If ds.Tables(sTable).Rows(i).Item("Bettzeug") = True Then
                            druckText = druckText & "; Bettwäsche"
                        End If
                        isInMonth = True
                    Else
                        isInMonth = False
                    End If

                    'Wurde die Abreise gefunden ???Abreuse ???Abreise Enddatum
                    If ds.Tables(sTable).Rows(i).Item("Abreisetag").month = Monat And ds.Tables(sTable).Rows(i).Item("Abreisetag").year = m_Jahr Then
                        ' A departure in this month ends the bar on that day, and a stay running
                        ' past the month's end ends it on the last day. isInMonth ends as the
                        ' result of this second test.
                        j = ds.Tables(sTable).Rows(i).Item("Abreisetag").day
                        isInMonth = True
                    ElseIf ds.Tables(sTable).Rows(i).Item("Anreisetag") <= DateSerial(m_Jahr, Monat, AnzTage) And ds.Tables(sTable).Rows(i).Item("Abreisetag") > DateSerial(m_Jahr, Monat, AnzTage) Then
                        j = AnzTage
                        isInMonth = True
                    Else
                        isInMonth = False
                    End If

                    ' The bar runs from the left edge of day k to the right edge of day j.
                    ' Example: k = 3 and j = 6 with 5 mm days draw from 25 + 10 = 35 to 25 + 30 =
                    ' 55 mm.
                    If isInMonth Then

                        ' When the previous booking of this apartment departs on day k, that day's
                        ' column gets a red segment and the bar starts one day later. Example:
                        ' with 5 mm days, day 10 runs from 25 + 45 = 70 to 75 mm.
                        If i > 0 AndAlso DateSerial(m_Jahr, Monat, k) = ds.Tables(sTable).Rows(i - 1).Item("Abreisetag") Then
                            cPrint.DrawLine(Gr, PenRed, xPos(2) + ((k - 1) * Spaltenbreite), y, xPos(2) + (k * Spaltenbreite), y)
                            k = k + 1
                        End If
                        'Beginn sofort weiter laufende Buchung  ???cont Buchung
                        If i < ds.Tables(sTable).Rows.Count - 1 AndAlso DateSerial(m_Jahr, Monat, j) = ds.Tables(sTable).Rows(i + 1).Item("Anreisetag") Then
                            ' The next booking arrives on day j, so this bar stops one column
                            ' earlier and leaves day j to that booking's red segment.
                            j = j - 1
                        End If
                        'Zeichne die Linie für die jeweilige Buchung
                        cPrint.DrawLine(Gr, PenLines, xPos(2) + ((k - 1) * Spaltenbreite), y, xPos(2) + (j * Spaltenbreite), y)
                        ' The colour index moves on for each booking drawn and wraps to 0 after
                        ' Max_AnzWohnungen - 1.
                        If PenIndex = Max_AnzWohnungen - 1 Then
                            PenIndex = 0
                        Else
                            PenIndex = PenIndex + 1
                        End If

                        ' hier wird der Text der Buchung gdruckt
                        If m_printNamen Then
                            ' If the text is wider than the bar, the full text is printed
                            ' right-aligned at the top of the block, PName rows above yStart, with
                            ' a marker such as "1)" in front, and only that marker is placed at
                            ' the bar. PName starts again at 1 for each month.
                            Dim txtwidth As Single = cPrint.MeasureString(druckText, Gr, m_Font_8n).Width
                            If txtwidth > (xPos(2) + j * Spaltenbreite) - (xPos(2) + (k - 1) * Spaltenbreite) Then
                                druckText = PName & ")" & druckText
                                cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, xPos(5) - txtwidth, yStart - PName * cellheight)
                                druckText = PName & ")"
                                PName = PName + 1
                            End If
                            ' The text sits 1.3 rows above the bar, in the name row, starting at
                            ' day l, the booking's first day before any changeover shift.
                            cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, xPos(2) + ((l - 1) * Spaltenbreite), y - 1.3 * cellheight)
                        End If
                    End If
                    ' The pen made for this booking is disposed on every pass, also when nothing
                    ' was drawn.
                    PenLines.Dispose()

                Next
            End If

            ' Moves to the next apartment: two rows down with names, one row without.
            If m_printNamen Then
                y = y + 2 * cellheight
            Else
                y = y + cellheight
            End If

        Next      '----------------------------------------------------------
        ' Saved so the next month continues the colour sequence.
        Me.oldLinePenIndex = PenIndex

    End Sub
    ''' <summary>
    ''' Prints one table line per booking of month Monat, apartment by apartment, with cells placed
    ''' by Spaltenbreite from xPos(1) + 1. Bookings that cross the month's edges are cut to the
    ''' month, so von, bis and the day count refer to this month only.
    ''' </summary>
    Private Sub fillBuchungenTabelle(ByVal Gr As Graphics, _
                                      ByRef Spaltenbreite() As Int32, _
                                      ByVal Datensaetze As Byte, _
                                      ByVal FeWoNamen() As String, _
                                      ByRef ds As DataSet, _
                                      ByRef Monat As Int32, _
                                      ByRef yStart As Single, _
                                      ByVal cellheight As Single)
        Dim j As Byte
        Dim Anzahl As Byte
        Dim y As Single
        ' The first data line sits 1.1 rows below the grid top, below the header row.
        y = yStart + 1.1 * cellheight

        For j = 1 To AnzWohnungen        'FeWo1
            Dim i As Byte
            Dim sTable As String
            Dim x As Single
            Dim von As Date
            Dim bis As Date
            Dim TageAnz As Byte
            Dim druckText As String

            sTable = "dsFeWo" & j
            If ds.Tables(sTable).Rows.Count > 0 Then


                For i = 0 To (ds.Tables(sTable).Rows.Count - 1)
                    von = ds.Tables(sTable).Rows(i).Item("Anreisetag")
                    ' An arrival in an earlier month or year is moved to the 1st of Monat.
                    If von.Month < Monat Or von.Year < m_Jahr Then
                        von = "01" & "." & Monat & "." & m_Jahr
                    End If
                    bis = ds.Tables(sTable).Rows(i).Item("Abreisetag")
                    ' A departure in a later month or year is moved to the month's last day, and
                    ' one day is added because the guest stays that night too. Example: for a stay
                    ' from 28.01. to 03.02., January gives 31 - 28 + 1 = 4 days and February gives
                    ' 3 - 1 = 2, together the 6 nights.
                    If bis.Month > Monat Or bis.Year > m_Jahr Then
                        bis = Date.DaysInMonth(m_Jahr, Monat) & "." & Monat & "." & m_Jahr
                        TageAnz = bis.Subtract(von).TotalDays
                        TageAnz += 1
                    Else
                        TageAnz = bis.Subtract(von).TotalDays
                    End If
                    ' Held in a Byte, so adults plus children above 255 overflow.
                    Anzahl = ds.Tables(sTable).Rows(i).Item("AnzErw") + ds.Tables(sTable).Rows(i).Item("AnzKin")


                    x = xPos(1) + 1

                    druckText = ds.Tables(sTable).Rows(i).Item("Name")
                    cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, x, y)
                    x = x + Spaltenbreite(0)

                    druckText = ds.Tables(sTable).Rows(i).Item("Vorname")
                    cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, x, y)
                    x = x + Spaltenbreite(1)

                    druckText = von.ToShortDateString
                    cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, x, y)
                    x = x + Spaltenbreite(2)

                    druckText = bis.ToShortDateString
                    cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, x, y)
                    x = x + Spaltenbreite(3)

                    druckText = TageAnz.ToString
                    ' Numbers are right-aligned 7 mm into their 10 mm columns.
                    cPrint.PrintRight(druckText, Gr, m_Font_8n, Br, x + 7, y)
                    x = x + Spaltenbreite(4)

                    druckText = Anzahl.ToString
                    cPrint.PrintRight(druckText, Gr, m_Font_8n, Br, x + 7, y)
                    x = x + Spaltenbreite(5)

                    ' The apartment name comes from the static list filled on the first page. The
                    ' index is j - 1 because the tables are numbered from 1.
                    druckText = FeWoNamen(j - 1)
                    cPrint.PrintLeft(druckText, Gr, m_Font_8n, Br, x, y)
                    x = x + Spaltenbreite(6)

                    y = y + cellheight
                Next
            End If
        Next      '----------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Labels one month's chart. The month name is centred 7 mm above the grid, and the apartment
    ''' names are right-aligned at x = 23, just left of the grid at xPos(2). Day numbers are centred
    ''' in the top row, in red on weekends and holidays.
    ''' </summary>
    Private Sub PrintGitterBeschriftungGrafik(ByVal Gr As Graphics, _
                                              ByRef Spaltenbreite As Int32, _
                                              ByRef Feiertage As Date(), _
                                              ByVal AnzTage As Byte, _
                                              ByRef ds As DataSet, _
                                              ByRef Monat As Int32, _
                                              ByRef yStart As Single, _
                                              ByVal cellheight As Single)
        Dim i As Byte
        Dim j As Byte
        Dim y As Single
        Dim druckText As String
        druckText = MonthName(Monat)
        cPrint.PrintCenter(druckText, Gr, Me.m_Font_12b, Br, xPos(5) / 2, yStart - 7)

        ' Each apartment label goes on the top line of its block, one row below the day row; with
        ' PrintNamen each block is two rows high.
        If m_printNamen Then
            y = yStart + 2 * cellheight
        Else
            y = yStart + cellheight
        End If

        For i = 0 To (AnzWohnungen - 1)      'Wohnungsnamen vor das Gitter drucken
            druckText = ds.Tables("dsFeWoNamen").Rows(i).Item("Name").ToString
            cPrint.PrintRight(druckText, Gr, Me.m_Font_8n, Br, 23, y)
            If Me.m_printNamen Then
                y = y + 2 * cellheight
            Else
                y = y + cellheight
            End If

        Next

        Dim ok As Boolean
        '------------- Kopfdaten einer Spalte
        Dim F As Date

        For i = 1 To AnzTage            'datumsgitter beschriften --------------------------------------
            ok = True
            ' The date is built as "day.month.year" text and parsed with the current culture.
            F = i & "." & Monat & "." & m_Jahr

            ' A match with any entry of Feiertage marks the day as a holiday.
            For j = 0 To Feiertage.Length - 1       'check ob Feiertag
                If F = Feiertage(j) Then
                    ok = False
                    Exit For
                End If
            Next
            ' Saturdays and Sundays are printed in red as well.
            If F.DayOfWeek = DayOfWeek.Saturday Or F.DayOfWeek = DayOfWeek.Sunday Then ok = False
            If ok Then
                ' Centre of day column i. Example: with 5 mm columns, day 1 is at 25 - 2.5 + 5
                ' = 27.5, the middle of 25 to 30.
                cPrint.PrintCenter(CStr(i), Gr, Me.m_Font_8n, Br, xPos(2) - (Spaltenbreite / 2) + (i * Spaltenbreite), yStart + (1 / 2))
            Else
                cPrint.PrintCenter(CStr(i), Gr, Me.m_Font_8n, Brushes.Red, xPos(2) - (Spaltenbreite / 2) + (i * Spaltenbreite), yStart + (1 / 2))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws the empty chart grid for one month and returns its bottom y. There is one day-number
    ''' row plus one row per apartment, or two rows per apartment with PrintNamen. Example: three
    ''' apartments with names give 7 rows, and with cellheight 4 the grid ends 28 mm below yStart.
    ''' </summary>
    Public Function PrintBelegungsGitterGrafik(ByVal Gr As Graphics, _
                                               ByRef Spaltenbreite As Int32, _
                                               ByVal AnzTage As Byte, _
                                               ByVal yStart As Single, _
                                               ByVal cellheight As Single)
        Dim Zeilen As Byte
        Dim x, y As Single
        Dim i, j As Byte

        PenLines = New Pen(Color.Gray, 0.2)
        If m_printNamen Then
            Zeilen = 2 * AnzWohnungen + 1     'Anzahl Zeilen
        Else
            Zeilen = AnzWohnungen + 1
        End If

        y = yStart
        ' Zeilen + 1 horizontal lines span AnzTage day columns from xPos(2).
        For i = 0 To Zeilen     'Anzahl der Zeilen
            cPrint.DrawLine(Gr, PenLines, xPos(2), y, xPos(2) + AnzTage * Spaltenbreite, y)
            y = y + cellheight
        Next
        x = xPos(2)
        y = yStart
        ' The two outer borders run the full grid height.
        If m_printNamen Then
            cPrint.DrawLine(Gr, PenLines, x, y, x, y + Zeilen * cellheight)
            cPrint.DrawLine(Gr, PenLines, x + AnzTage * Spaltenbreite, y, x + AnzTage * Spaltenbreite, y + Zeilen * cellheight)
        Else
            cPrint.DrawLine(Gr, PenLines, x, y, x, y + (AnzWohnungen + 1) * cellheight)
            cPrint.DrawLine(Gr, PenLines, x + AnzTage * Spaltenbreite, y, x + AnzTage * Spaltenbreite, y + Zeilen * cellheight)
        End If

        ' Without names, the day dividers run the full height. With names they are drawn only in
        ' the day row and each bar row, stepping two rows at a time, so the name rows stay open
        ' for text running across days.
        For i = 0 To AnzTage     'Breite der Spalten
            If PrintNamen Then
                For j = 0 To AnzWohnungen
                    cPrint.DrawLine(Gr, PenLines, x, y, x, y + cellheight)
                    y = y + 2 * cellheight
                Next
            Else
                cPrint.DrawLine(Gr, PenLines, x, y, x, y + (AnzWohnungen + 1) * cellheight)
            End If

            x = x + Spaltenbreite
            y = yStart
        Next
        Return yStart + Zeilen * cellheight
    End Function

#End Region
#Region "Belegungsplan_Tabelle"
    ''' <summary>
    ''' Prints the month name above the table and the bold column titles in the header row. x
    ''' advances by the same Spaltenbreite entries as fillBuchungenTabelle, so titles and cells line
    ''' up.
    ''' </summary>
    Private Sub PrintGitterBeschriftungTabelle(ByVal Gr As Graphics, _
                                            ByRef Spaltenbreite() As Int32, _
                                            ByRef Monat As Int32, _
                                            ByRef yStart As Single, _
                                            ByVal cellheight As Single)
        Dim y As Single
        Dim x As Single
        y = yStart + 1 / 2
        Dim druckText As String
        druckText = MonthName(Monat)        'Monatsname ausgeben
        cPrint.PrintCenter(druckText, Gr, Me.m_Font_12b, Br, xPos(5) / 2, yStart - 7)
        'Kopfdaten ausgeben
        x = xPos(1) + 1
        druckText = "Name"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(0)

        druckText = "Vorname"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(1)

        druckText = "von"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(2)

        druckText = "bis"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(3)

        druckText = "Tage"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(4)

        druckText = "Pers."
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(5)

        druckText = "Wohnung"
        cPrint.PrintLeft(druckText, Gr, Me.m_Font_8b, Br, x, y)
        x = x + Spaltenbreite(6)

    End Sub
    ''' <summary>
    ''' Draws the table grid with Zeilen data rows plus a header row and AnzSpalten columns.
    ''' gitter_x1, the right edge, is xStart plus the first AnzSpalten widths; with the table widths
    ''' and xStart 10 that is 10 + 170 = 180.
    ''' </summary>
    Public Function PrintBelegungsGitterTabelle(ByVal Gr As Graphics, _
                                                   ByRef Spaltenbreite() As Int32, _
                                                   ByVal Zeilen As Byte, _
                                                   ByVal Monat As Byte, _
                                                   ByVal xStart As Single, _
                                                   ByVal AnzSpalten As Single, _
                                                   ByVal yStart As Single, _
                                                   ByVal cellheight As Single)
        Dim x, y As Single
        Dim i As Integer
        Dim gitter_x1 As Single

        gitter_x1 = xStart
        For i = 0 To AnzSpalten - 1
            gitter_x1 = gitter_x1 + Spaltenbreite(i)
        Next
        PenLines = New Pen(Color.Gray, 0.2)

        y = yStart
        x = xStart

        ' Zeilen + 2 lines bound the header row and the Zeilen data rows. Example: 5 bookings and
        ' 4.5 mm rows give 7 lines over 27 mm.
        For i = 0 To Zeilen + 1     'Anzahl der Zeilen
            cPrint.DrawLine(Gr, PenLines, xStart, y, gitter_x1, y)
            y = y + cellheight
        Next
        y = y - cellheight          'Lage der untersten Zeile
        ' Draws AnzSpalten + 1 vertical lines. The last step reads Spaltenbreite(AnzSpalten), so
        ' the array needs one more entry than the column count.
        For i = 0 To AnzSpalten
            cPrint.DrawLine(Gr, PenLines, x, yStart, x, y)
            x = x + Spaltenbreite(i)
        Next

        ' The returned y is Zeilen rows below yStart, while the drawn grid reaches one row further
        ' because of its header row.
        Return yStart + Zeilen * cellheight

    End Function


#End Region

    ''' <summary>
    ''' Prints a comment text in m_Font_10n and wraps lines wider than MaxWidth. Each line between
    ''' CRLFs loses characters from the right into vTemp until it fits, and CheckUmbruch moves the
    ''' break back to a word boundary. The part that fits is printed at x = 0, and the rest goes
    ''' back into the same slot to be handled again. y advances by each printed line's height plus
    ''' 0.5.
    ''' </summary>
    Private Sub PrintKommentar(ByVal Gr As Graphics, ByVal y As Single)

        Dim vText As String = String.Empty
        Using SolBr As New SolidBrush(Me.ForeColorHeader)
            'ist Kommentar größer als PrintBereich, muss er in Zeilen gesplittet
            'und die Zeilen müssen überprüft werden
            If Gr.MeasureString(vText, m_Font_10n).Width > cPrint.MaxWidth Then
                Dim vZeilen() As String = Split(vText, vbCrLf)
                Dim vCounter As Integer
                For vCounter = 0 To UBound(vZeilen)
                    Dim vTemp As String = ""
                    Do While Gr.MeasureString(vZeilen(vCounter), m_Font_10n).Width > cPrint.MaxWidth
                        vTemp = Right$(vZeilen(vCounter), 1) & vTemp
                        vZeilen(vCounter) = Left$(vZeilen(vCounter), Len(vZeilen(vCounter)) - 1)
                    Loop
                    Call CheckUmbruch(vTemp, vZeilen(vCounter))
                    cPrint.PrintLeft(vZeilen(vCounter), Gr, m_Font_10n, SolBr, 0, y)
                    y = y + Gr.MeasureString(vZeilen(vCounter), m_Font_10n).Height + 1 / 2
                    vZeilen(vCounter) = vTemp
                    ' Stepping vCounter back makes the For loop repeat this index with the
                    ' carried-over text.
                    If Trim$(vZeilen(vCounter)) <> "" Then vCounter = vCounter - 1
                Next
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Moves a line break back to a word boundary. If NextLine does not start with a separator from
    ''' the list, characters move from the end of Text to the front of NextLine until Text ends with
    ''' a separator or is empty. Example: Text "Hallo Wel" and NextLine "t" become "Hallo " and
    ''' "Welt". If Text has no separator, all of it moves and Text ends empty.
    ''' </summary>
    Private Sub CheckUmbruch(ByRef NextLine As String, ByRef Text As String)
        If NextLine <> "" Then
            'Da VB beim Worte-umbrechen die Information für Satzzeichen verliert,
            'muß bei jeder Neuformatierung das letzte Zeichen geprüft werden
            If InStr(" .,;:-_!?(/+", Left(NextLine, 1)) = 0 Then
                Do While InStr(" .,;:-_!?(/+", Right(Text, 1)) = 0 And Len(Text) > 0
                    NextLine = Right$(Text, 1) & NextLine
                    Text = Left$(Text, Len(Text) - 1)
                Loop
            End If
        End If
    End Sub


End Class
