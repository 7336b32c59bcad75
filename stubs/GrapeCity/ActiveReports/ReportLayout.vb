' Part of the ActiveReports stand-in: lays a section report out into pages. Each row gives a Detail;
' a change of a group's DataField closes the group (GroupFooter, AfterPrint) and opens the next
' (GroupHeader, a new page for NewPage.Before, repeated on later pages for RepeatStyle); Detail.Format
' runs before each detail and NewPage.After breaks after it; page header and footer frame each page.
' Positions are in inches from the page's margins; DataField takes a column, an unbound field, or
' an expression "= a ? b : c" with arithmetic.
Imports System.Text.RegularExpressions
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports
    Friend Class ReportLayout
        Private ReadOnly mrpt As SectionReport
        Private ReadOnly mdtb As DataTable
        Private ReadOnly mdicExpr As New Dictionary(Of SectionReportModel.TextBox, String)
        Private ReadOnly mpageHeader As PageHeader
        Private ReadOnly mpageFooter As PageFooter
        Private ReadOnly mdetail As Detail
        Private ReadOnly mlstHeader As New List(Of GroupHeader)
        Private ReadOnly mlstFooter As New List(Of GroupFooter)
        Private ReadOnly mlstKey As New List(Of Object)
        Private ReadOnly mlstGroupStart As New List(Of Integer)
        Private ReadOnly mlstCross As New List(Of Tuple(Of ARControl, Single))
        ''' <summary>The index of the page where the outermost group of each page started.</summary>
        Private ReadOnly mdicGroupPage As New Dictionary(Of Page, Integer)
        Private ReadOnly msngWidth, msngHeight, msngLeft, msngTop, msngBodyBottom As Single
        Private mpage As Page
        Private msngY As Single
        Private mintRow As Integer = -1
        Private mblnBreak As Boolean

        Friend Sub New(rpt As SectionReport)
            mrpt = rpt
            rpt.Document.Pages.Clear()
            rpt.Document.Printer.Document = rpt.Document
            With rpt.PageSettings
                Dim blnLandscape As Boolean = .Orientation = Document.Section.PageOrientation.Landscape OrElse rpt.Document.Printer.Landscape
                msngWidth = If(blnLandscape, Math.Max(.PaperWidth, .PaperHeight), .PaperWidth)
                msngHeight = If(blnLandscape, Math.Min(.PaperWidth, .PaperHeight), .PaperHeight)
                msngLeft = .Margins.Left
                msngTop = .Margins.Top
                msngBodyBottom = msngHeight - .Margins.Top - .Margins.Bottom
            End With
            For Each sec In rpt.Sections
                If TypeOf sec Is PageHeader Then mpageHeader = DirectCast(sec, PageHeader)
                If TypeOf sec Is PageFooter Then mpageFooter = DirectCast(sec, PageFooter)
                If TypeOf sec Is Detail Then mdetail = DirectCast(sec, Detail)
                If TypeOf sec Is GroupHeader Then mlstHeader.Add(DirectCast(sec, GroupHeader))
                If TypeOf sec Is GroupFooter Then mlstFooter.Insert(0, DirectCast(sec, GroupFooter))
            Next
            If mpageFooter IsNot Nothing Then msngBodyBottom -= mpageFooter.Height

            Dim dtbSource = TryCast(rpt.DataSource, DataTable)
            If dtbSource IsNot Nothing Then
                mdtb = dtbSource.Copy()
                For Each sec In rpt.Sections
                    For Each txt In sec.Controls.OfType(Of SectionReportModel.TextBox)()
                        If txt.DataField.TrimStart().StartsWith("=") Then
                            Dim strExpr As String = txt.DataField.Trim().Substring(1)
                            Dim m = Regex.Match(strExpr, "^(.+?)\?(.+?):(.+)$")
                            If m.Success Then strExpr = "IIF(" & m.Groups(1).Value & "," & m.Groups(2).Value & "," & m.Groups(3).Value & ")"
                            mdicExpr(txt) = "__expr" & mdicExpr.Count.ToString()
                            mdtb.Columns.Add(mdicExpr(txt), GetType(Object), strExpr)
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>The value of a data field for the row: an unbound field, an expression or a column.</summary>
        Private Function fncValue(txt As SectionReportModel.TextBox, intRow As Integer) As Object
            Dim strField As String = If(mdicExpr.ContainsKey(txt), mdicExpr(txt), txt.DataField)
            If mrpt.Fields.Contains(strField) Then Return mrpt.Fields(strField).Value
            If mdtb Is Nothing OrElse intRow < 0 OrElse Not mdtb.Columns.Contains(strField) Then Return Nothing
            Try
                Return mdtb.Rows(intRow)(strField)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Function fncKey(hdr As GroupHeader, intRow As Integer) As Object
            If mdtb Is Nothing OrElse hdr.DataField = "" OrElse Not mdtb.Columns.Contains(hdr.DataField) Then Return Nothing
            Return mdtb.Rows(intRow)(hdr.DataField)
        End Function

        Friend Sub AddRow(intRow As Integer)
            Dim intLevel As Integer = mlstHeader.Count
            For k = 0 To mlstHeader.Count - 1
                If mintRow < 0 OrElse Not Equals(fncKey(mlstHeader(k), intRow), mlstKey(k)) Then
                    intLevel = k
                    Exit For
                End If
            Next
            If mintRow >= 0 Then subCloseGroups(intLevel)
            For k = intLevel To mlstHeader.Count - 1
                Dim hdr = mlstHeader(k)
                If mpage Is Nothing OrElse (hdr.NewPage = NewPage.Before AndAlso mintRow >= 0) OrElse
                   msngY + hdr.Height > msngBodyBottom Then subNewPage(k, intRow)
                mlstKey.Add(fncKey(hdr, intRow))
                mlstGroupStart.Add(mrpt.Document.Pages.Count - 1)
                If k = 0 Then mdicGroupPage(mpage) = mlstGroupStart(0)
                subRender(hdr, intRow)
            Next
            mintRow = intRow
            mdetail?.RaiseFormat()
            If mdetail IsNot Nothing Then
                If mpage Is Nothing OrElse mblnBreak OrElse msngY + mdetail.Height > msngBodyBottom Then subNewPage(mlstHeader.Count, intRow)
                mblnBreak = False
                subRender(mdetail, intRow)
                mblnBreak = (mdetail.NewPage = NewPage.After)
            End If
        End Sub

        ''' <summary>Closes the groups from the innermost down to intLevel: their footers, with the last row.</summary>
        Private Sub subCloseGroups(intLevel As Integer)
            For k = mlstKey.Count - 1 To intLevel Step -1
                If k < mlstFooter.Count Then
                    Dim ftr = mlstFooter(k)
                    If msngY + ftr.Height > msngBodyBottom Then subNewPage(k + 1)
                    subCloseCross(msngY)
                    subRender(ftr, mintRow)
                    ftr.RaiseAfterPrint()
                End If
                mlstKey.RemoveAt(k)
                mlstGroupStart.RemoveAt(k)
            Next
        End Sub

        Friend Sub Finish()
            If mintRow >= 0 Then subCloseGroups(0)
            subEndPage()
        End Sub

        ''' <summary>Ends the page and starts the next, its page header with the row that opens it
        ''' (intRow, else the last), repeating the open groups' headers (up to intLevels).</summary>
        Private Sub subNewPage(intLevels As Integer, Optional intRow As Integer = -1)
            subEndPage()
            mpage = New Page With {.Width = msngWidth, .Height = msngHeight}
            mrpt.Document.Pages.Add(mpage)
            mdicGroupPage(mpage) = If(mlstGroupStart.Count > 0, mlstGroupStart(0), mrpt.Document.Pages.Count - 1)
            msngY = 0
            mlstCross.Clear()
            If mpageHeader IsNot Nothing Then subRender(mpageHeader, If(intRow >= 0, intRow, Math.Max(mintRow, 0)))
            For k = 0 To Math.Min(intLevels, mlstKey.Count) - 1
                If mlstHeader(k).RepeatStyle <> RepeatStyle.None Then subRender(mlstHeader(k), mintRow)
            Next
        End Sub

        Private Sub subEndPage()
            If mpage Is Nothing Then Return
            subCloseCross(msngBodyBottom)
            If mpageFooter IsNot Nothing Then
                msngY = msngBodyBottom
                subRender(mpageFooter, Math.Max(mintRow, 0))
            End If
        End Sub

        ''' <summary>Draws the open cross-section lines and boxes down to sngBottom.</summary>
        Private Sub subCloseCross(sngBottom As Single)
            For Each cross In mlstCross
                Dim sngTop As Single = cross.Item2
                Dim ctl = cross.Item1
                If TypeOf ctl Is CrossSectionBox Then
                    Dim box = DirectCast(ctl, CrossSectionBox)
                    subDrawBox(box.Left, sngTop, box.Right - box.Left, sngBottom + box.Bottom - sngTop, box.LineWeight, 0, Color.Transparent)
                Else
                    Dim lin = DirectCast(ctl, CrossSectionLine)
                    subDrawLine(lin.Left, sngTop, lin.Left, sngBottom + lin.Bottom, lin.LineWeight)
                End If
            Next
            mlstCross.Clear()
        End Sub

        Private Sub subRender(sec As SectionReportModel.Section, intRow As Integer)
            For Each ctl In sec.Controls
                If Not ctl.Visible Then Continue For
                Dim sngTop As Single = msngY + ctl.Top
                Select Case True
                    Case TypeOf ctl Is CrossSectionLine, TypeOf ctl Is CrossSectionBox
                        mlstCross.Add(Tuple.Create(ctl, sngTop))
                    Case TypeOf ctl Is SectionReportModel.Line
                        Dim lin = DirectCast(ctl, SectionReportModel.Line)
                        subDrawLine(lin.X1, msngY + lin.Y1, lin.X2, msngY + lin.Y2, lin.LineWeight)
                    Case TypeOf ctl Is Picture
                        Dim pic = DirectCast(ctl, Picture)
                        Dim img = If(mdtb Is Nothing OrElse Not mdtb.Columns.Contains(pic.DataField), Nothing, TryCast(mdtb.Rows(intRow)(pic.DataField), Image))
                        Dim rectInch As New RectangleF(msngLeft + pic.Left, msngTop + sngTop, pic.Width, pic.Height)
                        If img IsNot Nothing Then mpage.Drawings.Add(Sub(g, u) g.DrawImage(img, rectInch.X * u, rectInch.Y * u, rectInch.Width * u, rectInch.Height * u))
                    Case TypeOf ctl Is Shape
                        Dim shp = DirectCast(ctl, Shape)
                        subDrawBox(shp.Left, sngTop, shp.Width, shp.Height, 1, If(shp.Style = ShapeType.RoundRect, shp.RoundingRadius, 0), shp.BackColor)
                    Case TypeOf ctl Is SectionReportModel.Label
                        Dim lbl = DirectCast(ctl, SectionReportModel.Label)
                        subDrawText(lbl.Text, lbl.Style, lbl.Left, sngTop, lbl.Width, lbl.Height, Nothing, True)
                    Case TypeOf ctl Is SectionReportModel.TextBox
                        Dim txt = DirectCast(ctl, SectionReportModel.TextBox)
                        ' ActiveReports counts a running page count from the start of the group
                        ' named in SummaryGroup. This stub ignores SummaryGroup and counts from
                        ' the page where the outermost open group began.
                        If txt.SummaryType = SummaryType.PageCount Then
                            Dim page = mpage, doc = mrpt.Document, dic = mdicGroupPage, blnGroup As Boolean = txt.SummaryRunning <> SummaryRunning.None
                            subDrawText(Nothing, txt.Style, txt.Left, sngTop, txt.Width, txt.Height,
                                        Function() fncFormat(doc.Pages.IndexOf(page) - If(blnGroup, dic(page), 0) + 1, txt.OutputFormat), False)
                        Else
                            Dim strText As String = If(txt.DataField = "", txt.Text, fncFormat(fncValue(txt, intRow), txt.OutputFormat))
                            subDrawText(strText, txt.Style, txt.Left, sngTop, txt.Width, txt.Height, Nothing, txt.MultiLine)
                        End If
                End Select
            Next
            ' The section always advances by its set Height. Text that does not fit spills past
            ' its box without pushing later content down, whereas ActiveReports text boxes and
            ' sections grow to fit by default.
            msngY += sec.Height
        End Sub

        Private Shared Function fncFormat(value As Object, strFormat As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            ' Here only Decimal, Integer, Long and Double values take OutputFormat; other values,
            ' dates included, print through Convert.ToString. ActiveReports also applies
            ' OutputFormat to dates.
            If Not String.IsNullOrEmpty(strFormat) AndAlso (TypeOf value Is Decimal OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Double) Then
                Return Convert.ToDecimal(value).ToString(strFormat)
            End If
            Return Convert.ToString(value)
        End Function

        Private Sub subDrawLine(x1 As Single, y1 As Single, x2 As Single, y2 As Single, sngWeight As Single)
            Dim sngX As Single = msngLeft, sngY As Single = msngTop
            mpage.Drawings.Add(Sub(g, u)
                                   Using pen As New Pen(Color.Black, Math.Max(sngWeight, 1) * u / 96.0F)
                                       g.DrawLine(pen, (sngX + x1) * u, (sngY + y1) * u, (sngX + x2) * u, (sngY + y2) * u)
                                   End Using
                               End Sub)
        End Sub

        Private Sub subDrawBox(x As Single, y As Single, w As Single, h As Single, sngWeight As Single, sngRadius As Single, back As Color)
            Dim rectInch As New RectangleF(msngLeft + x, msngTop + y, w, h)
            mpage.Drawings.Add(Sub(g, u)
                                   Dim rect As New RectangleF(rectInch.X * u, rectInch.Y * u, rectInch.Width * u, rectInch.Height * u)
                                   Using pen As New Pen(Color.Black, Math.Max(sngWeight, 1) * u / 96.0F), br As New SolidBrush(back)
                                       Dim r As Single = Math.Min(sngRadius * u, Math.Min(rect.Width, rect.Height) / 2)
                                       Using path As New Drawing2D.GraphicsPath()
                                           If r > 0 Then
                                               path.AddArc(rect.X, rect.Y, r * 2, r * 2, 180, 90)
                                               path.AddArc(rect.Right - r * 2, rect.Y, r * 2, r * 2, 270, 90)
                                               path.AddArc(rect.Right - r * 2, rect.Bottom - r * 2, r * 2, r * 2, 0, 90)
                                               path.AddArc(rect.X, rect.Bottom - r * 2, r * 2, r * 2, 90, 90)
                                               path.CloseFigure()
                                           Else
                                               path.AddRectangle(rect)
                                           End If
                                           If back.A > 0 Then g.FillPath(br, path)
                                           g.DrawPath(pen, path)
                                       End Using
                                   End Using
                               End Sub)
        End Sub

        ''' <summary>Text in a box, in the font and alignment of its style (font-family, font-size,
        ''' font-weight, text-align, vertical-align, color); fncText gives it at drawing time.</summary>
        Private Sub subDrawText(strText As String, strStyle As String, x As Single, y As Single, w As Single, h As Single, fncText As Func(Of String), blnWrap As Boolean)
            Dim css = fncCss(strStyle)
            Dim strFamily As String = If(css.ContainsKey("font-family"), css("font-family"), "ＭＳ ゴシック")
            Dim sngSize As Single = 10
            If css.ContainsKey("font-size") Then Single.TryParse(css("font-size").Replace("pt", ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, sngSize)
            Dim style As FontStyle = If(css.ContainsKey("font-weight") AndAlso css("font-weight") = "bold", FontStyle.Bold, FontStyle.Regular)
            Dim fmt As New StringFormat(If(blnWrap, StringFormatFlags.NoClip, StringFormatFlags.NoClip Or StringFormatFlags.NoWrap))
            fmt.Alignment = If(css.ContainsKey("text-align") AndAlso css("text-align") = "right", StringAlignment.Far,
                               If(css.ContainsKey("text-align") AndAlso css("text-align") = "center", StringAlignment.Center, StringAlignment.Near))
            fmt.LineAlignment = If(css.ContainsKey("vertical-align") AndAlso css("vertical-align") = "bottom", StringAlignment.Far,
                                   If(css.ContainsKey("vertical-align") AndAlso css("vertical-align") = "middle", StringAlignment.Center, StringAlignment.Near))
            Dim fore As Color = If(css.ContainsKey("color"), Color.FromName(css("color")), Color.Black)
            Dim rectInch As New RectangleF(msngLeft + x, msngTop + y, w, Math.Max(h, sngSize / 72.0F * 1.2F))
            mpage.Drawings.Add(Sub(g, u)
                                   Dim rect As New RectangleF(rectInch.X * u, rectInch.Y * u, rectInch.Width * u, rectInch.Height * u)
                                   Using fnt As New Font(strFamily, sngSize / 72.0F * u, style, GraphicsUnit.World), br As New SolidBrush(If(fore.IsKnownColor, fore, Color.Black))
                                       g.DrawString(If(fncText Is Nothing, strText, fncText()), fnt, br, rect, fmt)
                                   End Using
                               End Sub)
        End Sub

        Private Shared Function fncCss(strStyle As String) As Dictionary(Of String, String)
            Dim css As New Dictionary(Of String, String)
            For Each strPart In If(strStyle, "").Split(";"c)
                Dim i As Integer = strPart.IndexOf(":"c)
                If i > 0 Then css(strPart.Substring(0, i).Trim().ToLowerInvariant()) = strPart.Substring(i + 1).Trim().Trim(""""c)
            Next
            Return css
        End Function
    End Class
End Namespace
