''' <summary>
''' Two classes live here. RTF_CLS makes a RichTextBox wrap its lines at the default printer's
''' printable width, then previews or prints its contents through a PrintDocument. Three handlers of
''' that PrintDocument share the m_nFirstCharOnPage cursor: BeginPrint resets it, each PrintPage
''' renders from it with EM_FORMATRANGE and stores where the page stopped, and EndPrint frees the
''' control's cached formatting data. Settings_cls keeps an interval, last print dates per printer
''' and a printer list in Settings.xml through one XML_2010 object, and flushes after every write.
''' </summary>
Public Class RTF_CLS
#Region "RTF_Print"
    ''' <summary>
    ''' Rich edit message IDs are offsets from WM_USER: EM_FORMATRANGE is &amp;H439 and
    ''' EM_SETTARGETDEVICE is &amp;H448.
    ''' </summary>
    Private Const WM_USER As Int32 = &H400&
    Private Const EM_FORMATRANGE As Int32 = WM_USER + 57
    Private Const EM_SETTARGETDEVICE As Int32 = WM_USER + 72
    Private mRTF As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Character index where the next page starts. BeginPrint sets it to 0 and each PrintPage moves
    ''' it forward, so a preview pass and a print pass each start from the top.
    ''' </summary>
    Private m_nFirstCharOnPage As Integer

    Private Declare Function GetDeviceCaps Lib "gdi32" Alias "GetDeviceCaps" (ByVal hDC As Int32, ByVal nIndex As Int32) As Int32
    Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal msg As Int32, ByVal wp As Int32, ByVal lp As Int32) As Int32
    Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As Int32, ByVal lpInitData As Int32) As Int32
    Private Declare Function DeleteDC Lib "gdi32" Alias "DeleteDC" (ByVal hdc As Int32) As Int32


    Private Const PHYSICALOFFSETX As Int32 = 112
    Private Const PHYSICALOFFSETY As Int32 = 113

    Private Structure CharRange
        Dim cpMin As Int32        'First character of range (0 for start of doc)
        Dim cpMax As Int32        'Last character of range (-1 for end of doc)
    End Structure

    Private Structure FormatRange
        Dim hdc As Int32            'Actual DC to draw on
        Dim hdcTarget As Int32      'Target DC for determining text formatting
        Dim rc As Rect                'Region of the DC to draw to (in twentieths of a point)
        Dim rcPage As Rect            'Region of the whole DC (page size) (in twentieths of a point)
        Dim chrg As CharRange        'Range of text to draw (see earlier declaration)
    End Structure

    Private Structure Rect
        Dim Left As Int32
        Dim Top As Int32
        Dim Right As Int32
        Dim Bottom As Int32
    End Structure

    ''' <summary>
    ''' This IntPtr overload matches every SendMessage call in this class. Its lParam carries either
    ''' a pointer to a marshalled STRUCT_FORMATRANGE or, for EM_SETTARGETDEVICE, the line width in
    ''' twips.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, ByVal lParam As IntPtr) As Int32
    End Function

    Private Structure STRUCT_CHARRANGE
        Dim cpMin As Int32
        Dim cpMax As Int32
    End Structure

    ''' <summary>
    ''' The field order must match the Win32 FORMATRANGE layout, because StructureToPtr copies this
    ''' structure field by field in sequential order.
    ''' </summary>
    Private Structure STRUCT_FORMATRANGE
        Dim hdc As IntPtr
        Dim hdcTarget As IntPtr
        Dim rc As STRUCT_RECT
        Dim rcPage As STRUCT_RECT
        Dim chrg As STRUCT_CHARRANGE
    End Structure

    Private Structure STRUCT_RECT
        Dim left As Int32
        Dim top As Int32
        Dim right As Int32
        Dim bottom As Int32
    End Structure


    ''' <summary>
    ''' Returns what EM_FORMATRANGE returns, which is the index of the first character that did not
    ''' fit on the page. If an exception is thrown, it is swallowed and the function returns 0.
    ''' </summary>
    Private Function mFormatRange(ByVal measureOnly As Boolean, _
                         ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                         ByVal charFrom As Int32, ByVal charTo As Int32) As Int32

        Try
            Dim hdc As IntPtr
            Dim cr As New STRUCT_CHARRANGE
            Dim fr As New STRUCT_FORMATRANGE
            Dim nextPtr As IntPtr
            Dim retval As Int32
            Dim wp As Int32

            cr.cpMin = charFrom
            cr.cpMax = charTo

            With fr

                ' rc is the area the text is drawn in, and rcPage is the whole sheet.
                ' PrintPageEventArgs gives both in hundredths of an inch, and the message expects
                ' twips.
                With .rc
                    .top = HundredthInchToTwips(e.MarginBounds.Top)
                    .bottom = HundredthInchToTwips(e.MarginBounds.Bottom)
                    .left = HundredthInchToTwips(e.MarginBounds.Left)
                    .right = HundredthInchToTwips(e.MarginBounds.Right)
                End With

                With .rcPage
                    .top = HundredthInchToTwips(e.PageBounds.Top)
                    .bottom = HundredthInchToTwips(e.PageBounds.Bottom)
                    .left = HundredthInchToTwips(e.PageBounds.Left)
                    .right = HundredthInchToTwips(e.PageBounds.Right)
                End With

                ' When there is no Graphics, hdc stays IntPtr.Zero and the message goes out
                ' without a device.
                If Not (e.Graphics Is Nothing) Then
                    hdc = e.Graphics.GetHdc
                End If

                .chrg = cr
                .hdc = hdc
                ' The same DC is used for drawing and for measuring, so line breaks follow the
                ' printer's own metrics.
                .hdcTarget = hdc
            End With

            ' wParam 0 only measures the range, and 1 also renders it onto the DC.
            If measureOnly Then
                wp = 0
            Else
                wp = 1
            End If

            ' The message needs a pointer, so the structure is copied into unmanaged memory. The
            ' memory can be freed as soon as SendMessage returns, because the call is synchronous.
            nextPtr = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(System.Runtime.InteropServices.Marshal.SizeOf(fr))
            System.Runtime.InteropServices.Marshal.StructureToPtr(fr, nextPtr, False)
            retval = SendMessage(mRTF.Handle, EM_FORMATRANGE, wp, nextPtr)
            System.Runtime.InteropServices.Marshal.FreeCoTaskMem(nextPtr)

            ' ReleaseHdc must pair with GetHdc before the Graphics object is used again.
            If Not (e.Graphics Is Nothing) Then
                e.Graphics.ReleaseHdc(hdc)
            End If

            mFormatRange = retval
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' There are 1440 twips per inch, so one hundredth of an inch is 14.4 twips. For example, 850
    ''' (8.5 inches) becomes 12240. If the result is outside the Int32 range, the exception is
    ''' swallowed and the function returns 0.
    ''' </summary>
    Private Function HundredthInchToTwips(ByVal n As Int32) As Int32

        Try
            Return System.Convert.ToInt32(n * 14.4)
        Catch
        End Try
    End Function

    ''' <summary>
    ''' EM_FORMATRANGE with a zero lParam tells the control to drop the formatting data it cached
    ''' during printing.
    ''' </summary>
    Private Sub FormatRangeDone()
        Try
            SendMessage(mRTF.Handle, EM_FORMATRANGE, 0, IntPtr.Zero)
        Catch
        End Try
    End Sub

#End Region

    ' main print code
    ' =================================================================================================
    Public Sub PrintRichTextContents()
        ' The preview dialog drives the same three handlers to render its pages, so the preview
        ' pages break exactly where the printed ones do.
        Try
            Dim pd As New System.Drawing.Printing.PrintDocument
            AddHandler pd.BeginPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf printDoc_BeginPrint)
            AddHandler pd.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf printDoc_PrintPage)
            AddHandler pd.EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf printDoc_EndPrint)
            Dim ppvw As New PrintPreviewDialog

            ppvw.Document = pd
            ppvw.ShowDialog()
            ppvw.Dispose()
            pd.Dispose()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Returns False when printing fails.
    ''' </summary>
    Public Function Print(ByVal Printername As String) As Boolean
        Try
            Dim pd As New System.Drawing.Printing.PrintDocument
            ' The printer is chosen by name before printing. Any failure leaves the function's
            ' default value in place.
            pd.PrinterSettings.PrinterName = Printername
            AddHandler pd.BeginPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf printDoc_BeginPrint)
            AddHandler pd.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf printDoc_PrintPage)
            AddHandler pd.EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf printDoc_EndPrint)

            pd.Print()
            Print = True
        Catch
        End Try
    End Function

    Private Sub printDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Try
            m_nFirstCharOnPage = 0
        Catch
        End Try
    End Sub

    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try

            ' The returned index becomes the start of the next page. For example, with 5000
            ' characters, a first page ending after 2199 returns 2200, which is less than 5000, so
            ' another page follows.
            m_nFirstCharOnPage = mFormatRange(False, e, m_nFirstCharOnPage, mRTF.TextLength)

            If m_nFirstCharOnPage < mRTF.TextLength Then
                ' more pages available
                e.HasMorePages = True
            Else ' end of document
                e.HasMorePages = False
            End If
        Catch

        End Try
    End Sub

    Private Sub printDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Try
            FormatRangeDone()
        Catch
        End Try
    End Sub
    ' end print code
    ' ===========================================================================================================


    ' Start WYSIWYG code
    ' ===========================================================================================================
    Public Sub New(ByVal RTF As System.Windows.Forms.RichTextBox)
        ' The target device is set as soon as the control is attached, so wrapping matches the
        ' page before anything is printed.
        Try
            mRTF = RTF
            Format_RTF(mRTF)
        Catch
        End Try
    End Sub

    ' Sub to set RTF boundaries

    Private Sub Format_RTF(ByVal RTF As System.Windows.Forms.RichTextBox)
        Try
            WYSIWYG_RTF(RTF)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The width comes from the default printer of a new PrintDocument: paper width minus the left
    ''' and right margins, in hundredths of an inch. For example, 850 - (100 + 100) = 650, which is
    ''' 9360 twips. This is the width passed as lParam.
    ''' </summary>
    Private Sub WYSIWYG_RTF(ByVal RTF As System.Windows.Forms.RichTextBox)
        Try

            ' Required Dims for formatting
            Dim mPrint_DC As Integer
            Dim li_Width As Integer

            ' Create a print document
            Dim pd As New System.Drawing.Printing.PrintDocument

            ' Set the control to not word wrap (or the max text for a line
            ' will be the size of the control, not the electronic page)
            mRTF.WordWrap = False

            ' Optional... Set before the target device, since changing the scroll bars recreates
            ' the control's handle and drops the target device.
            mRTF.ScrollBars = RichTextBoxScrollBars.ForcedBoth

            ' Get the width of the printer paper (electronic page) by
            ' creating a printer DC and returning it
            mPrint_DC = CreateDC(pd.PrinterSettings.PrinterName, pd.PrinterSettings.PrinterName, 0, 0)

            ' Get the width of the DC
            li_Width = pd.PrinterSettings.DefaultPageSettings.PaperSize.Width - (pd.PrinterSettings.DefaultPageSettings.Margins.Left + pd.PrinterSettings.DefaultPageSettings.Margins.Right)

            ' Set the width (convert it to twips first)
            li_Width = HundredthInchToTwips(li_Width)

            ' Tell EM_SETTARGETDEVICE the width of the DC to use
            SendMessage(RTF.Handle, EM_SETTARGETDEVICE, mPrint_DC, New IntPtr(li_Width))

            ' Delete the print DC (no longer needed)
            DeleteDC(mPrint_DC)

            ' Now the rich text box will word wrap at the same point it will
            ' print at.
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Applies the target device again, for example after the control's handle has been recreated,
    ''' which drops the device.
    ''' </summary>
    Public Sub Refresh()
        Try
            Format_RTF(mRTF)
        Catch
        End Try
    End Sub
End Class

Public Class Settings_cls
    ''' <summary>
    ''' Every property goes through this one object, which the constructor opens.
    ''' </summary>
    Private XML As New XML_2010
    Public Property Intervall As Integer
        Get
            Dim tmp As String = XML.Read("Settings", "Intervall")
            ' Empty or non-numeric values fall back to 14. The String is converted to Integer on
            ' return, so "3.7" becomes 4.
            If tmp.Trim = "" Then tmp = "14"
            If Not IsNumeric(tmp) Then tmp = "14"
            Return tmp
        End Get
        Set(ByVal value As Integer)
            XML.Write("Settings", "Intervall", value)
            XML.Flush()
        End Set
    End Property

    Public Sub New()
        XML.Open(XML.Get_AppPath & "Settings.xml")
    End Sub

    Public Property LastPrintDate(ByVal Printername As String) As String
        Get
            ' Keyed by printer name in the LastPrintDate section, and stored as the text given.
            Return XML.Read("LastPrintDate", Printername)
        End Get
        Set(ByVal value As String)
            XML.Write("LastPrintDate", Printername, value)
            XML.Flush()
        End Set
    End Property

    Public Property Selected_Printers() As List(Of String)
        Get
            Dim ret_li As New List(Of String)
            Dim Section_Key As String() = Nothing
            Dim Section_Value As String() = Nothing
            ' Read_Section fills both arrays by reference, but only the values are used. Entries
            ' naming a printer that is not installed are skipped, so the list can be shorter than
            ' what is stored.
            XML.Read_Section("Printers", Section_Key, Section_Value)
            If Not Section_Value Is Nothing Then
                For Each spr As String In Section_Value
                    If Verify_printer(spr) Then
                        ret_li.Add(spr)
                    End If
                Next
            End If
            Return ret_li
        End Get
        Set(ByVal value As List(Of String))
            ' The whole section is cleared and rewritten with keys "1", "2", … in list order, so
            ' removed printers do not linger.
            XML.Delete_Section("Printers")
            Dim number As Integer = 1
            For Each ent As String In value
                XML.Write("Printers", number.ToString, ent)

                number += 1
            Next
            XML.Flush()
        End Set
    End Property

    ''' <summary>
    ''' Compares trimmed, lower-cased names against the installed printers. If enumerating them
    ''' fails, the result is False.
    ''' </summary>
    Private Function Verify_printer(ByVal Printername As String) As Boolean
        Try
            For Each sPrinter As Object In Drawing.Printing.PrinterSettings.InstalledPrinters
                If sPrinter.ToString.Trim.ToLower = Printername.Trim.ToLower Then
                    Return True
                End If
            Next
        Catch ex As Exception

        End Try
        Return False
    End Function
End Class
