' Draws the pages of one of three printed reports on PrintDocument1, chosen by reportnumber: a
' five-column table of sent messages, a six-column student list, and a weekly grid with one row
' per student. Each call draws the shared page header. It then takes the row count for page
' currentPage from Records and the column text from parallel arrays indexed by that page. Each
' column is drawn as one multi-line string over a ruled, alternately shaded table. The count field
' carries the running serial number from page to page, so the pages have to be drawn in order
' starting at page 0. After drawing, the handler advances currentPage and asks for another page
' while lastPage has not been passed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running serial number across pages. The page 0 branch of each report sets it to Records(0),
    ''' and every later page adds its own Records value, so its value on entry decides where that
    ''' page's numbering starts. For example, Records(0) = 10 and Records(1) = 12 give serials 1 to
    ''' 10 on page 0 and 11 to 22 on page 1, leaving count at 22.
    ''' </summary>
    Dim count As Integer

    ''' <summary>
    ''' Called once per printed page. The shared field currentPage is the index of the page being
    ''' drawn and lastPage is the index of the last page, so both are zero-based.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Every Case redraws the full header on each page before drawing the rows that belong to
        ' page currentPage.
        Select Case reportnumber
            ' Lays out five columns from right to left: the serial column temp, then s8, s4, s5,
            ' and s7 in the remaining space to the left. In every rectangle below, strTop is used
            ' as the left x and strHeight as the top y.
            Case 2
                ''''''''''''''''''' absence messages report

                Dim frontColor As Pen

                frontColor = New Pen(Color.Black)

                Dim frontBrush As SolidBrush

                Dim strDate As String

                Dim StringF As StringFormat

                Dim contentRect As RectangleF

                Dim newFont As New Font("Times New Roman", 13)
                Dim newFont3 As New Font("PT Bold Heading", 10)

                Dim boldFont2 As New Font("Traditional Arabic", 12, FontStyle.Bold)

                Dim regFont As New Font("Traditional Arabic", 12.1, FontStyle.Regular)

                frontBrush = New SolidBrush(Color.Black)

                Dim strTop As Single
                Dim strWidth As Single
                Dim strHeight As Single

                strTop = 20
                strHeight = 20
                ' 787 is the table width, so the table runs from x 20 to x 807. The vertical lines
                ' and column rectangles below are all measured back from that right edge.
                strWidth = 787
                Dim rowHeight As Single

                rowHeight = 25

                '' table top

                contentRect = New RectangleF(strTop, strHeight, strWidth, rowHeight)

                StringF = New StringFormat
                StringF.Alignment = StringAlignment.Center

                ''''''''''''''' print the title of page '''''''''''''''''''''''''
                e.Graphics.DrawString("بسم الله الرحمن الرحيم", newFont, frontBrush, contentRect, StringF)
                strDate = "المملكة العربية السعودية" + vbLf + "وزارة  التربية والتعليم" + vbLf + "الإدارة العامة للتربية والتعليم بمنطقة  " + Administration + vbLf + "مدرسة " + School
                ' The rectangle starts at 787 / 3 + 5, about 267, and is 787 wide, so the centred
                ' text is centred near x 661, right of the page centre. It is four rows (100) tall
                ' starting at y 45, one row per line of the string.
                e.Graphics.DrawString(strDate, newFont, frontBrush, New RectangleF((strWidth / 3 + 5), (strHeight + 25), (strWidth), rowHeight * 4), StringF)

                strDate = "...................:الرقم " + vbLf + "التاريخ :   /   /   143هـ" + vbLf + " ................... :المشفوعات "
                ' The left block is a third of the width (about 262) starting at x 20, so its text
                ' is centred near x 151, level with the block above.
                e.Graphics.DrawString(strDate, newFont, frontBrush, New RectangleF((strTop), (strHeight + 25), (strWidth / 3), rowHeight * 4), StringF)

                strDate = titel
                ' The title row sits at y 145 and is one row (25) tall, ending exactly at y 170
                ' where the table block begins.
                e.Graphics.DrawString(strDate, newFont3, frontBrush, New RectangleF((strTop), (strHeight + 125), (strWidth), rowHeight), StringF)

                ' The logo box spans x about 362 to 494 and y 45 to 145, between the two header
                ' text blocks.
                e.Graphics.DrawImage(My.Resources.moe_new_logo, (strWidth / 3 + 100), (strHeight + 25), (strWidth / 6), (rowHeight * 4))

                Dim temp As String
                Dim tata As Integer
                Dim s8 As String
                Dim s4 As String
                Dim s5 As String
                Dim s7 As String

                ' temp starts empty so that it still has a value for DrawString when no page
                ' branch below matches.
                temp = ""

                ' -------------- set the records of the current page -----------------------

                If currentPage = 0 And lastPage >= 0 Then
                    temp = "م" + vbLf
                    tata = Records(0) + 1
                    ' number of students
                    count = tata - 1
                    For i1 As Integer = 1 To count
                        temp = (temp) & (i1).ToString & vbLf
                    Next

                    s8 = "الحــالة" + vbLf + Status(0)
                    s4 = ("") + "التاريخ" + vbLf + (Date_(0))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(0)
                    s7 = ("") + "الرسالة المرسلة" + vbLf + (sms(0))

                End If

                ' Later pages continue from the count left by the previous page. With count = 10
                ' and Records(1) = 12, tata is 13, the loop writes 11 to 22 and count becomes 22.
                If currentPage = 1 And lastPage >= 1 Then
                    temp = "م" + vbLf
                    tata = Records(1) + 1
                    For i1 As Integer = count + 1 To count + tata - 1
                        temp = (temp) & (i1).ToString & vbLf
                    Next
                    count = count + tata - 1

                    s8 = "الحــالة" + vbLf + Status(1)
                    s4 = ("") + "التاريخ" + vbLf + (Date_(1))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(1)
                    s7 = ("") + "الرسالة المرسلة" + vbLf + (sms(1))

                End If

                If currentPage = 2 And lastPage >= 2 Then
                    temp = "م" + vbLf
                    tata = Records(2) + 1
                    For i1 As Integer = count + 1 To count + tata - 1
                        temp = (temp) & (i1).ToString & vbLf
                    Next
                    count = count + tata - 1

                    s8 = "الحــالة" + vbLf + Status(2)
                    s4 = ("") + "التاريخ" + vbLf + (Date_(2))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(2)
                    s7 = ("") + "الرسالة المرسلة" + vbLf + (sms(2))

                End If

                If currentPage = 3 And lastPage >= 3 Then
                    temp = "م" + vbLf
                    tata = Records(3) + 1
                    For i1 As Integer = count + 1 To count + tata - 1
                        temp = (temp) & (i1).ToString & vbLf
                    Next
                    count = count + tata - 1
                    s8 = "الحــالة" + vbLf + Status(3)
                    s4 = ("") + "التاريخ" + vbLf + (Date_(3))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(3)
                    s7 = ("") + "الرسالة المرسلة" + vbLf + (sms(3))

                End If

                ' Only pages 0 to 4 have a branch here, and each branch also requires lastPage to
                ' reach its index.
                If currentPage = 4 And lastPage >= 4 Then
                    temp = "م" + vbLf
                    tata = Records(4) + 1
                    For i1 As Integer = count + 1 To count + tata - 1
                        temp = (temp) & (i1).ToString & vbLf
                    Next
                    count = count + tata - 1

                    s8 = "الحــالة" + vbLf + Status(4)
                    s4 = ("") + "التاريخ" + vbLf + (Date_(4))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(4)
                    s7 = ("") + "الرسالة المرسلة" + vbLf + (sms(4))

                End If

                ''''''''''''''''''' draw the table block
                e.Graphics.DrawRectangle(Pens.Black, strTop, strHeight + 150, strWidth, (rowHeight * tata))

                ' Shades the odd rows (the first, third, fifth data row and so on), leaving
                ' heading row 0 white. Row l covers y 170 + 25 * l. Each fill is inset by one unit
                ' on both sides and is one unit shorter, so the black border stays visible. With
                ' tata = 11 the loop shades rows 1, 3, 5, 7 and 9.
                For l As Integer = 1 To tata - 1 Step 2
                    e.Graphics.FillRectangle(Brushes.LightGray, strTop + 1, strHeight + 150 + rowHeight * l, strWidth - 2, rowHeight - 1)
                Next
                ' Column boundaries counted back from the right edge 807 are x 777, 677, 567 and
                ' 457. This makes the serial column 30 wide, the next 100, and the two after that
                ' 110 each. These values must stay equal to the x and width of the DrawString
                ' rectangles below, or text will cross the lines.
                e.Graphics.DrawLine(Pens.Black, strTop + strWidth - 30, strHeight + 150, strTop + strWidth - 30, tata * rowHeight + 150 + strHeight)

                e.Graphics.DrawLine(Pens.Black, strTop + strWidth - 130, strHeight + 150, strTop + strWidth - 130, tata * rowHeight + 150 + strHeight)

                e.Graphics.DrawLine(Pens.Black, strTop + strWidth - 240, strHeight + 150, strTop + strWidth - 240, tata * rowHeight + 150 + strHeight)
                e.Graphics.DrawLine(Pens.Black, strTop + strWidth - 350, strHeight + 150, strTop + strWidth - 350, tata * rowHeight + 150 + strHeight)

                ' Separates the heading row at y 195. The end x, strWidth + 20, equals strTop +
                ' strWidth (807) only because strTop is 20. Changing strTop alone would make this
                ' line miss the right edge.
                e.Graphics.DrawLine(Pens.Black, strTop, strHeight + 150 + (rowHeight), strWidth + 20, (strHeight + 150 + (rowHeight)))

                ' Each column is drawn as one multi-line string, centred horizontally and starting
                ' at the top of the table. Its first line falls in the heading row and each later
                ' line in the following row. The text lines up with the shaded rows only when each
                ' array entry holds one line per record and the font's line spacing is close to
                ' the 25-unit row height.
                e.Graphics.DrawString(temp, regFont, frontBrush, New RectangleF((strTop + strWidth - 30), (strHeight + 150), 30, tata * rowHeight), StringF)
                e.Graphics.DrawString(s8, regFont, frontBrush, New RectangleF((strTop + strWidth - 130), (strHeight + 150), 100, tata * rowHeight), StringF)

                e.Graphics.DrawString(s4, regFont, frontBrush, New RectangleF((strTop + strWidth - 240), (strHeight + 150), 110, tata * rowHeight), StringF)
                e.Graphics.DrawString(s5, regFont, frontBrush, New RectangleF((strTop + strWidth - 350), (strHeight + 150), 110, tata * rowHeight), StringF)
                Dim stringFormat2 As New StringFormat
                stringFormat2.Alignment = StringAlignment.Far

                ' The message column is right-aligned (StringAlignment.Far) in a rectangle running
                ' from x -1000 to 457. Each line therefore ends at the 457 boundary and long
                ' messages grow leftwards, rather than wrapping within the space between the table
                ' edge and that boundary.
                e.Graphics.DrawString(s7, regFont, frontBrush, New RectangleF(-1000, (strHeight + 150), 1457, tata * rowHeight), stringFormat2)
                ' Paints a white strip from x 0 to 20 over the table's height. It hides the part
                ' of long message lines that would otherwise spill left of the table's left edge.
                e.Graphics.FillRectangle(Brushes.White, 0, strHeight + 150, strTop, tata * rowHeight)

            ' Uses the same header geometry as the report above, with its own local copies of
            ' every value. It then draws six columns from right to left: serial temp1, s2, s1, s3,
            ' s4 and s5. The table text uses a bold 11.75 face.
            Case 1
                ''''''''''''''''''' students list report

                Dim frontColor1 As Pen

                frontColor1 = New Pen(Color.Black)

                Dim frontBrush1 As SolidBrush

                Dim strDate1 As String

                Dim StringF1 As StringFormat

                Dim contentRect1 As RectangleF

                Dim newFont4 As Font
                Dim newFont5 As Font
                Dim boldFont3 As Font
                Dim regFont1 As Font
                newFont4 = New Font("Times New Roman", 13)
                newFont5 = New Font("PT Bold Heading", 10)
                boldFont3 = New Font("Traditional Arabic", 9, FontStyle.Bold)
                regFont1 = New Font("Traditional Arabic", 11.75, FontStyle.Bold)

                frontBrush1 = New SolidBrush(Color.Black)

                Dim strTop1 As Single
                Dim strWidth1 As Single
                Dim strHeight1 As Single

                strTop1 = 20
                strHeight1 = 20

                strWidth1 = 787
                Dim rowHeight1 As Single

                rowHeight1 = 25

                '' table top

                contentRect1 = New RectangleF(strTop1, strHeight1, strWidth1, rowHeight1)

                StringF1 = New StringFormat
                StringF1.Alignment = StringAlignment.Center

                e.Graphics.DrawString("بسم الله الرحمن الرحيم", newFont4, frontBrush1, contentRect1, StringF1)
                strDate1 = "المملكة العربية السعودية" + vbLf + "وزارة  التربية والتعليم" + vbLf + "الإدارة العامة للتربية والتعليم بمنطقة  " + Administration + vbLf + "مدرسة " + School
                e.Graphics.DrawString(strDate1, newFont4, frontBrush1, New RectangleF((strWidth1 / 3 + 5), (strHeight1 + 25), (strWidth1), rowHeight1 * 4), StringF1)

                strDate1 = "...................:الرقم " + vbLf + "التاريخ :   /   /   143هـ" + vbLf + " ................... :المشفوعات "
                e.Graphics.DrawString(strDate1, newFont4, frontBrush1, New RectangleF((strTop1), (strHeight1 + 25), (strWidth1 / 3), rowHeight1 * 4), StringF1)

                strDate1 = titel
                e.Graphics.DrawString(strDate1, newFont5, frontBrush1, New RectangleF((strTop1), (strHeight1 + 125), (strWidth1), rowHeight1), StringF1)

                e.Graphics.DrawImage(My.Resources.moe_new_logo, (strWidth1 / 3 + 100), (strHeight1 + 25), (strWidth1 / 6), (rowHeight1 * 4))

                Dim temp1 As String
                Dim tata1 As Integer
                Dim s1 As String
                Dim s2 As String
                Dim s3 As String
                Dim s4 As String
                Dim s5 As String

                temp1 = ""

                ' -------------- set the records of the current page -----------------------

                If currentPage = 0 And lastPage >= 0 Then

                    temp1 = "م" + vbLf

                    tata1 = Records(0) + 1
                    ' number of students
                    count = tata1 - 1

                    For j1 As Integer = 1 To count
                        temp1 = temp1 & (j1).ToString & vbLf
                    Next
                    ' genderSuffix is appended to the name heading, so the heading text depends on
                    ' its value. An empty suffix leaves the heading unchanged.
                    s1 = "اســـم الطــالــب" + genderSuffix + vbLf + Students(0)
                    s2 = ("") + "رقــم الهــوية" + vbLf + (id_num(0))
                    s3 = ("") + "الصف" + vbLf + (Grade1(0))
                    s4 = ("") + "الفصل" + vbLf + (Classroom(0))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(0)

                End If

                If currentPage = 1 And lastPage >= 1 Then
                    temp1 = "م" + vbLf
                    tata1 = Records(1) + 1

                    For j1 As Integer = count + 1 To count + tata1 - 1
                        temp1 = temp1 & (j1).ToString & vbLf
                    Next
                    count = count + tata1 - 1

                    s1 = "اســـم الطــالــب" + genderSuffix + vbLf + Students(1)
                    s2 = ("") + "رقــم الهــوية" + vbLf + (id_num(1))
                    s3 = ("") + "الصف" + vbLf + (Grade1(1))
                    s4 = ("") + "الفصل" + vbLf + (Classroom(1))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(1)

                End If

                If currentPage = 2 And lastPage >= 2 Then
                    temp1 = "م" + vbLf
                    tata1 = Records(2) + 1
                    For j1 As Integer = count + 1 To count + tata1 - 1
                        temp1 = temp1 & (j1).ToString & vbLf
                    Next
                    count = count + tata1 - 1

                    s1 = "اســـم الطــالــب" + genderSuffix + vbLf + Students(2)
                    s2 = ("") + "رقــم الهــوية" + vbLf + (id_num(2))
                    s3 = ("") + "الصف" + vbLf + (Grade1(2))
                    s4 = ("") + "الفصل" + vbLf + (Classroom(2))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(2)
                End If

                If currentPage = 3 And lastPage >= 3 Then
                    temp1 = "م" + vbLf
                    tata1 = Records(3) + 1

                    For j1 As Integer = count + 1 To count + tata1 - 1
                        temp1 = temp1 & (j1).ToString & vbLf
                    Next

                    count = count + tata1 - 1

                    s1 = "اســـم الطــالــب" + genderSuffix + vbLf + Students(3)
                    s2 = ("") + "رقــم الهــوية" + vbLf + (id_num(3))
                    s3 = ("") + "الصف" + vbLf + (Grade1(3))
                    s4 = ("") + "الفصل" + vbLf + (Classroom(3))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(3)
                End If

                If currentPage = 4 And lastPage >= 4 Then
                    temp1 = "م" + vbLf
                    tata1 = Records(4) + 1

                    For j1 As Integer = count + 1 To count + tata1 - 1
                        temp1 = temp1 & (j1).ToString & vbLf
                    Next

                    count = count + tata1 - 1

                    s1 = "اســـم الطــالــب" + genderSuffix + vbLf + Students(4)
                    s2 = ("") + "رقــم الهــوية" + vbLf + (id_num(4))
                    s3 = ("") + "الصف" + vbLf + (Grade1(4))
                    s4 = ("") + "الفصل" + vbLf + (Classroom(4))
                    s5 = "جوال ولي الامر" + vbLf + Mobile(4)
                End If

                ''''''''''''''''''' draw the table block
                e.Graphics.DrawRectangle(Pens.Black, strTop1, strHeight1 + 150, strWidth1, (rowHeight1 * tata1))
                ' Same alternate-row shading as the other table: odd data rows at y 170 + 25 * l1,
                ' inset by one unit so the border remains visible.
                For l1 As Integer = 1 To tata1 - 1 Step 2
                    e.Graphics.FillRectangle(Brushes.LightGray, strTop1 + 1, strHeight1 + 150 + rowHeight1 * l1, strWidth1 - 2, rowHeight1 - 1)
                Next

                ' Boundaries measured back from x 807 are 777, 677, 427, 257 and 157. The
                ' rectangles below use the same positions; for example, s1 starts at 427 with
                ' width 250 and so ends at 677.
                e.Graphics.DrawLine(Pens.Black, strTop1 + strWidth1 - 30, strHeight1 + 150, strTop1 + strWidth1 - 30, tata1 * rowHeight1 + 150 + strHeight1)
                e.Graphics.DrawLine(Pens.Black, strTop1 + strWidth1 - 130, strHeight1 + 150, strTop1 + strWidth1 - 130, tata1 * rowHeight1 + 150 + strHeight1)
                e.Graphics.DrawLine(Pens.Black, strTop1 + strWidth1 - 380, strHeight1 + 150, strTop1 + strWidth1 - 380, tata1 * rowHeight1 + 150 + strHeight1)
                e.Graphics.DrawLine(Pens.Black, strTop1 + strWidth1 - 550, strHeight1 + 150, strTop1 + strWidth1 - 550, tata1 * rowHeight1 + 150 + strHeight1)
                e.Graphics.DrawLine(Pens.Black, strTop1 + strWidth1 - 650, strHeight1 + 150, strTop1 + strWidth1 - 650, tata1 * rowHeight1 + 150 + strHeight1)

                e.Graphics.DrawLine(Pens.Black, strTop1, strHeight1 + 150 + (rowHeight1), strWidth1 + 20, (strHeight1 + 150 + (rowHeight1)))

                e.Graphics.DrawString(temp1, regFont1, frontBrush1, New RectangleF((strTop1 + strWidth1 - 30), (strHeight1 + 150), 30, tata1 * rowHeight1), StringF1)

                e.Graphics.DrawString(s2, regFont1, frontBrush1, New RectangleF((strTop1 + strWidth1 - 130), (strHeight1 + 150), 100, tata1 * rowHeight1), StringF1)
                e.Graphics.DrawString(s1, regFont1, frontBrush1, New RectangleF((strTop1 + strWidth1 - 380), (strHeight1 + 150), 250, tata1 * rowHeight1), StringF1)
                e.Graphics.DrawString(s3, regFont1, frontBrush1, New RectangleF((strTop1 + strWidth1 - 550), (strHeight1 + 150), 170, tata1 * rowHeight1), StringF1)

                e.Graphics.DrawString(s4, regFont1, frontBrush1, New RectangleF((strTop1 + strWidth1 - 650), (strHeight1 + 150), 100, tata1 * rowHeight1), StringF1)
                ' s5 gets the leftmost column. Its width of 137 makes it end at 157, where the
                ' last vertical line is drawn.
                e.Graphics.DrawString(s5, regFont1, frontBrush1, New RectangleF((strTop1), (strHeight1 + 150), 137, tata1 * rowHeight1), StringF1)

            ' Draws a wider sheet (1115 units). Its table has a serial column at the far right, a
            ' name column left of it, and five day blocks of date cells across the left part. The
            ' heading and rows are 21 units tall instead of 25.
            Case 0
                ''''''''''''''''''' absence follow-up sheet

                Dim frontColor2 As Pen

                frontColor2 = New Pen(Color.Black)

                Dim frontBrush2 As SolidBrush

                Dim strDate2 As String

                Dim StringF2 As StringFormat

                Dim contentRect2 As RectangleF

                Dim newFont6 As Font
                Dim newFont7 As Font
                Dim boldFont4 As Font
                Dim boldFont5 As Font
                newFont6 = New Font("Times New Roman", 14)
                newFont7 = New Font("PT Bold Heading", 10)
                boldFont4 = New Font("Traditional Arabic", 9.9, FontStyle.Bold)
                boldFont5 = New Font("Traditional Arabic", 9.9, FontStyle.Bold)

                frontBrush2 = New SolidBrush(Color.Black)

                Dim strTop2 As Single
                Dim strWidth2 As Single
                Dim strHeight2 As Single

                strTop2 = 20
                strHeight2 = 20
                strWidth2 = 1115
                Dim rowHeight2 As Single

                Dim datecolunm As Integer
                Dim timecolunm As Integer

                rowHeight2 = 25
                ' datecolunm is the width of one date cell (20) and timecolunm the height of one
                ' table row (21). The grid below uses these instead of rowHeight2, so the table
                ' starts at y 175 and row r begins at y 175 + 21 * r.
                datecolunm = 20
                timecolunm = 21
                '' table top

                contentRect2 = New RectangleF(strTop2, strHeight2, strWidth2, rowHeight2)

                StringF2 = New StringFormat
                StringF2.Alignment = StringAlignment.Center

                e.Graphics.DrawString("بسم الله الرحمن الرحيم", newFont6, frontBrush2, contentRect2, StringF2)
                strDate2 = "المملكة العربية السعودية" + vbLf + "وزارة  التربية والتعليم" + vbLf + "الإدارة العامة للتربية والتعليم بمنطقة  " + Administration + vbLf + "مدرسة " + School
                e.Graphics.DrawString(strDate2, newFont6, frontBrush2, New RectangleF((strWidth2 / 3 + 5), (strHeight2 + 25), (strWidth2), rowHeight2 * 4), StringF2)

                ' The left header block shows the grade here, in place of the reference block used
                ' by the other two reports.
                strDate2 = "الصف: " + Grade
                e.Graphics.DrawString(strDate2, newFont6, frontBrush2, New RectangleF((strTop2), (strHeight2 + 25), (strWidth2 / 3), rowHeight2 * 4), StringF2)

                ' An empty genderSuffix selects the first heading and any other value selects the
                ' second. genderSuffix is also appended to the column headings below.
                If genderSuffix = "" Then
                    strDate2 = "كشف متابعة غياب الطلاب "
                Else
                    strDate2 = "كشف متابعة غياب الطالبات "
                End If

                e.Graphics.DrawString(strDate2, newFont7, frontBrush2, New RectangleF((strTop2), (strHeight2 + 125), (strWidth2), rowHeight2), StringF2)

                e.Graphics.DrawImage(My.Resources.moe_new_logo, (strWidth2 / 3 + 100), (strHeight2 + 25), (strWidth2 / 6), (rowHeight2 * 4))

                Dim temp2 As String
                Dim tata2 As Integer

                ' -------------- set the records of the current page -----------------------

                If currentPage = 0 And lastPage >= 0 Then

                    temp2 = "م" + vbLf

                    ' As in the other reports, tata2 includes the heading row, and count restarts
                    ' at Records(0) on page 0.
                    tata2 = Records(0) + 1
                    ' number of students
                    count = tata2 - 1

                    For i2 As Integer = 1 To count
                        temp2 = temp2 & (i2).ToString & vbLf
                    Next

                    ' strDate2 switches role here from the title text to the name column: a
                    ' heading line, the page's names, then the signature heading, all drawn as one
                    ' string.
                    strDate2 = "اسم الطالب" + genderSuffix + vbLf
                    strDate2 += Students(0)
                    ' No line break is inserted between Students(0) and the signature heading. The
                    ' heading therefore starts on its own line only if the names string ends with
                    ' one.
                    strDate2 += ("توقيــــع المعلــــم") + genderSuffix

                End If

                ' This branch builds the name text before the serial text, the reverse of page 0.
                ' The two are independent, so the result is the same.
                If currentPage = 1 And lastPage >= 1 Then

                    tata2 = Records(1) + 1

                    strDate2 = "اسم الطالب" + genderSuffix + vbLf
                    strDate2 += Students(1)
                    strDate2 += ("توقيــــع المعلــــم") + genderSuffix

                    temp2 = "م" + vbLf

                    For j As Integer = count + 1 To count + tata2 - 1
                        temp2 = temp2 & (j).ToString & vbLf
                    Next
                    count = count + tata2 - 1

                End If

                If currentPage = 2 And lastPage >= 2 Then

                    tata2 = Records(2) + 1

                    strDate2 = "اسم الطالب" + genderSuffix + vbLf
                    strDate2 += Students(2)
                    strDate2 += ("توقيــــع المعلــــم") + genderSuffix

                    temp2 = "م" + vbLf
                    For j As Integer = count + 1 To (count + tata2 - 1)
                        temp2 = temp2 & (j).ToString & vbLf
                    Next
                    count = count + tata2 - 1
                End If

                If currentPage = 3 And lastPage >= 3 Then

                    tata2 = Records(3) + 1

                    strDate2 = "اسم الطالب" + genderSuffix + vbLf
                    strDate2 += Students(3)
                    strDate2 += ("توقيــــع المعلــــم") + genderSuffix

                    temp2 = "م" + vbLf

                    For j As Integer = count + 1 To (count + tata2 - 1)
                        temp2 = temp2 & (j).ToString & vbLf
                    Next

                    count = count + tata2 - 1

                End If

                If currentPage = 4 And lastPage >= 4 Then

                    tata2 = Records(4) + 1

                    strDate2 = "اسم الطالب" + genderSuffix + vbLf
                    strDate2 += Students(4)
                    strDate2 += ("توقيــــع المعلــــم") + genderSuffix

                    temp2 = "م" + vbLf

                    For j As Integer = count + 1 To (count + tata2 - 1)
                        temp2 = temp2 & (j).ToString & vbLf
                    Next

                    count = count + tata2 - 1

                End If

                ''''''''''''''''''' draw the table block

                Dim q As Integer

                ' Shades odd data rows across the full width, where row q covers y 175 + 21 * q.
                ' With tata2 = 11 this shades rows 1, 3, 5, 7 and 9 under heading row 0.
                For q = 1 To tata2 - 1 Step 2
                    e.Graphics.FillRectangle(Brushes.LightGray, strTop2, strHeight2 + 155 + timecolunm * q, strWidth2, timecolunm)
                Next

                ''''''''''' draw column lines
                For col As Integer = 1 To 36
                    ' White lines at x 40, 60, up to 740 split the left part into 36 date cells of
                    ' 20 units. They start under the heading row and run to 175 + 21 * tata2 + 42,
                    ' the bottom of the outer frame, so they show only where they cross the gray
                    ' shading.
                    e.Graphics.DrawLine(Pens.White, strTop2 + datecolunm * col, strHeight2 + 155 + timecolunm, strTop2 + datecolunm * col, tata2 * timecolunm + strHeight2 + 155 + timecolunm + timecolunm)
                Next

                ''''''''''' shade and separate the days
                For day As Integer = 35 To 1 Step -7
                    ' For day = 35, 28, 21, 14 and 7 this shades the cell at x 20 + 20 * day (720,
                    ' 580, 440, 300, 160) down the whole column. It draws a black separator at
                    ' that cell's right side (740, 600, 460, 320, 180) from the top of the heading
                    ' row, and a white line at its left side. The black lines split the date cells
                    ' into day blocks that match the day labels drawn at the end.
                    e.Graphics.FillRectangle(Brushes.LightGray, strTop2 + datecolunm * day, strHeight2 + 155 + timecolunm, datecolunm, tata2 * timecolunm - timecolunm + timecolunm + timecolunm)
                    e.Graphics.DrawLine(frontColor2, strTop2 + datecolunm * (day + 1), strHeight2 + 155, strTop2 + datecolunm * (day + 1), tata2 * timecolunm + strHeight2 + 155 + timecolunm + timecolunm)
                    e.Graphics.DrawLine(Pens.White, strTop2 + datecolunm * day, strHeight2 + 155, strTop2 + datecolunm * day, tata2 * timecolunm + strHeight2 + 155 + timecolunm + timecolunm)
                Next

                ''''''''''' draw row lines
                For row As Integer = 2 To tata2 - 1
                    ' Row lines start at row 2 because the top of row 1 (y 196) gets the black
                    ' heading line drawn below. Each line runs from x 20 to 1135, the right edge
                    ' of the outer frame.
                    e.Graphics.DrawLine(Pens.White, strTop2, strHeight2 + 155 + timecolunm * row, strWidth2 + 20, strHeight2 + 155 + timecolunm * row)
                Next

                ' The black line at x 1110 (strWidth2 - 5) marks off the serial column, which is
                ' drawn from 1110 to 1135 below. It stops at the bottom of the data rows, y 175 +
                ' 21 * tata2.
                e.Graphics.DrawLine(Pens.Black, strWidth2 - 5, strHeight2 + 155, strWidth2 - 5, (tata2 * timecolunm) + strHeight2 + 155)
                ' The outer frame is two rows taller than the data rows (tata2 * 21 + 42). This
                ' leaves room below the last student for the signature heading that ends the name
                ' text.
                e.Graphics.DrawRectangle(frontColor2, strTop2, strHeight2 + 155, strWidth2, (tata2 * timecolunm + timecolunm + timecolunm))

                e.Graphics.DrawLine(Pens.Black, strTop2, strHeight2 + 155 + timecolunm, strWidth2 + 20, (strHeight2 + 155 + timecolunm))

                ' The name rectangle starts at x 705 (5 + 20 * 35) and is 435 wide, so it ends at
                ' 1140. It is as tall as the outer frame, so the line after the names can fall in
                ' the two extra rows.
                e.Graphics.DrawString(strDate2, boldFont4, frontBrush2, New RectangleF((5 + datecolunm * 35), (strHeight2 + 155), (1160 - datecolunm * 35 - 25), (tata2 * timecolunm + timecolunm + timecolunm)), StringF2)

                ' Serial numbers go in the 25-unit strip from 1110 to 1135, which is as tall as
                ' the heading plus data rows only.
                e.Graphics.DrawString(temp2, boldFont5, frontBrush2, New RectangleF((strWidth2 - 5), (strHeight2 + 155), (25), (tata2 * timecolunm)), StringF2)

                ' Closes the last data row at y 175 + 21 * tata2; the frame's two extra rows lie
                ' below this line.
                e.Graphics.DrawLine(frontColor2, strTop2, strHeight2 + 155 + timecolunm * tata2, strWidth2 + 20, (strHeight2 + 155 + timecolunm * tata2))

                ' Day labels sit in the heading row, each over its day block. The leftmost label
                ' spans 8 cells (20 to 180) and the others 7 cells each, starting at 180, 320, 460
                ' and 600 and ending at 740. These spans match the separators drawn by the day
                ' loop above only while both use the same x values.
                e.Graphics.DrawString("الخميـــس", boldFont4, frontBrush2, New RectangleF((strTop2), (strHeight2 + 155), (datecolunm * ((8))), (timecolunm)), StringF2)
                e.Graphics.DrawString("الاربعـــاء", boldFont4, frontBrush2, New RectangleF((strTop2 + datecolunm * (8)), (strHeight2 + 155), (datecolunm * (7)), (timecolunm)), StringF2)
                e.Graphics.DrawString("الثلاثـــاء", boldFont4, frontBrush2, New RectangleF((strTop2 + datecolunm * (8) + datecolunm * (7)), (strHeight2 + 155), (datecolunm * (7)), (timecolunm)), StringF2)

                e.Graphics.DrawString("الاثنيـــن", boldFont4, frontBrush2, New RectangleF((strTop2 + datecolunm * (8) + datecolunm * (7) * 2), (strHeight2 + 155), (datecolunm * (7)), (timecolunm)), StringF2)
                e.Graphics.DrawString("الأحــــد", boldFont4, frontBrush2, New RectangleF((strTop2 + datecolunm * (8) + datecolunm * (7) * 3), (strHeight2 + 155), (datecolunm * (7)), (timecolunm)), StringF2)

        End Select

        ' currentPage is only incremented here and never reset in this handler, so it has to be set
        ' back to 0 before printing starts again.
        currentPage = currentPage + 1

        ' HasMorePages defaults to false on each call, so printing stops on the first page where
        ' currentPage passes lastPage. With lastPage = 1, pages 0 and 1 print and then printing stops.
        If lastPage >= currentPage Then
            e.HasMorePages = True
        End If

    End Sub

End Class
