Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports System.Resources
Imports TALBETOR
Imports C1.Win.C1FlexGrid

Namespace Selvirix

    ''' <summary>
    ''' All members are Shared. The Static locals below are shared by every caller and last for the
    ''' life of the process, and so does LastError. Each dialog method keeps its own remembered
    ''' folder.
    ''' </summary>
    Public Class AppGlobal

#Region " Global Properties "

        ''' <summary>
        ''' Stores the last error thrown in code.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared LastError As String = ""

#End Region

#Region " Shared Functions "

        ''' <summary>
        ''' Formats an error message by concatenating three string values.
        ''' </summary>
        ''' <param name="ErrorHeader">The message headers.</param>
        ''' <param name="ErrorDetails">The message details.</param>
        ''' <param name="ErrorFooter">An optional footer for the message.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ErrorFormat(ByVal ErrorHeader As String, ByVal ErrorDetails As String, Optional ByVal ErrorFooter As String = "") As String

            Dim strReturn As String

            Try

                'Don't pad the front of the error message if the Footer doesn't exist
                If ErrorFooter = "" Then

                    ' Header and details are separated by a blank line. For example, "Load failed"
                    ' and "File missing" give "Load failed", two newlines, then "File missing".
                    strReturn = ErrorHeader & ControlChars.NewLine & ControlChars.NewLine & ErrorDetails

                Else

                    ' The footer follows after a second blank line, and only when it is non-empty.
                    strReturn = ErrorHeader & ControlChars.NewLine & ControlChars.NewLine & ErrorDetails & ControlChars.NewLine & ControlChars.NewLine & ErrorFooter

                End If

            Catch ex As Exception

                ' A fixed message replaces the formatted one if concatenation fails, so this
                ' function never lets an exception escape.
                strReturn = "Error formatting the message string."

            End Try

            Return strReturn

        End Function

        ''' <summary>
        ''' Returns the name of the calling method.
        ''' </summary>
        Public Shared Function sFunctionName(<System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal MemberName As String = "") As String
            Return MemberName
        End Function

        ''' <summary>
        ''' Sorts a query's selected filters in order of when they were added.
        ''' </summary>
        ''' <param name="x">The first filter being compared.</param>
        ''' <param name="y">The second filter being compared.</param>
        ''' <returns></returns>
        ''' <remarks>Used by a generic list sort method.</remarks>
        Public Shared Function sortExpression(ByVal x As TALBETOR.Expression, ByVal y As TALBETOR.Expression) As Integer

            ' Sorts ascending by Position, so List.Sort with this comparison orders filters from
            ' first added to last. List.Sort is not stable, so filters with equal positions keep
            ' no guaranteed order.
            Return x.Position.CompareTo(y.Position)

        End Function

        ''' <summary>
        ''' Sorts a report's parameters in alphabetical order.
        ''' </summary>
        ''' <param name="x">The first parameter field being compared.</param>
        ''' <param name="y">The second parameter field being compared.</param>
        ''' <returns></returns>
        ''' <remarks>Used by a generic list sort method.</remarks>
        Public Shared Function sortProfile(ByVal x As TALBETOR.Profile, ByVal y As TALBETOR.Profile) As Integer

            ' Sorts ascending by Name with String.CompareTo, which is culture-sensitive. A Nothing
            ' Name on x throws NullReferenceException.
            Return x.Name.CompareTo(y.Name)

        End Function

        ''' <summary>
        ''' Sends an email message.
        ''' </summary>
        ''' <param name="MailFrom">The origins server address that sends the message.</param>
        ''' <param name="MailTo">The target server address that the message is sent.</param>
        ''' <param name="MailSubject">The orbject of the email message.</param>
        ''' <param name="MailBody">The main body of the email message text.</param>
        ''' <param name="MailAttachments">A semicolon delilmeted list of file attachments.</param>
        ''' <remarks></remarks>
        Public Shared Sub SendMail(ByVal MailFrom As String, ByVal MailTo As String, ByVal MailSubject As String, ByVal MailBody As String, _
                                   Optional ByVal MailAttachments As String = "")

            Dim mailMain As MailMessage

            ' Only set-up errors and errors thrown while SendAsync starts are wrapped here.
            ' SendAsync returns before delivery, and failures during sending are reported through
            ' the client's SendCompleted event.
            Try

                ' Initialize the mail message.
                mailMain = New System.Net.Mail.MailMessage(MailFrom, MailTo, MailSubject, MailBody)

                With mailMain

                    ' If attachments exist.
                    If Not MailAttachments.Equals("") Then

                        ' Entries are split on ';' and each one is trimmed. For example, "a.pdf;
                        ' b.pdf" attaches two files.
                        Dim arAttachments() As String = MailAttachments.Split(";"c)

                        ' Add each of the mail attachments into it.
                        For Each strItem As String In arAttachments

                            .Attachments.Add(New System.Net.Mail.Attachment(strItem.Trim))

                        Next

                    End If

                End With

                ' Initialize the smtp mail client to send the mail.
                Dim sendMailClient As New SmtpClient()

                ' Set the mail server host.
                sendMailClient.Host = "smtp.mailserver.example"

                ' Send the email.
                sendMailClient.SendAsync(mailMain, Nothing)

            Catch ex As Exception

                ' Throw a new error.
                Throw New Exception("Error sending email.", ex)

            End Try

        End Sub

#End Region

#Region " Import/Export Datasources "

        ''' <summary>
        ''' Displays an open file dialog box to retrieve a valid data source filename.
        ''' </summary>
        ''' <param name="SourceType">The type of data source file being queryied.</param>
        ''' <returns></returns>
        ''' <remarks>Upto two thousand characters any be returned.</remarks>
        Public Shared Function GetDataSourceFilename(ByVal SourceType As TALBETOR.DataSourceTypeEnum, ByRef rMain As System.Resources.ResourceManager) As String

            ' Static, so the folder of the last chosen file is remembered for all later calls in
            ' this process. It is separate from the folder GetTextFolder remembers.
            Static strDirRecent As String = ""
            Dim dlgOpen As OpenFileDialog = Nothing
            Dim strReturn As String = ""

            ' Any failure is rethrown wrapped, with the original as InnerException.
            Try
                ' Initialize the file dialog.
                dlgOpen = New OpenFileDialog()

                ' Treat uninitalized data source types as the default type.
                Select Case SourceType
                    ' Unknown types get the Excel dialog, because the next Select has no case for
                    ' them.
                    Case DataSourceTypeEnum.Unknown
                        SourceType = DataSourceTypeEnum.Excel
                End Select

                ' Determine the type of data source letting the user see the right files.
                Select Case SourceType

                    ' Access and Excel share one filter that lists all four extensions.
                    Case DataSourceTypeEnum.Access, DataSourceTypeEnum.Excel
                        dlgOpen.Title = rMain.GetString("FileOpen_Token1") ' "Select Table Source"
                        dlgOpen.Filter = " Files (*.mdb, *.accdb; *.xls; *.xlsx)|*.mdb;*.accdb;*.xls;*.xlsx|All Files (*.*)|*.*"
                        dlgOpen.FilterIndex = 3

                    Case DataSourceTypeEnum.Text
                        dlgOpen.Title = rMain.GetString("FileOpen_Token2") ' "Select Text File Source"
                        dlgOpen.Filter = " Files (*.csv; *.txt)|*.csv;*.txt|All Files (*.*)|*.*"
                        dlgOpen.FilterIndex = 3

                    Case DataSourceTypeEnum.Dbase
                        dlgOpen.Title = rMain.GetString("FileOpen_Token3") ' "Select dBASE Source"
                        dlgOpen.Filter = "dBASE Files (*.dbf)|*.dbf"
                        dlgOpen.FilterIndex = 1 ' Only shows the dbf files

                    Case DataSourceTypeEnum.XML
                        dlgOpen.Title = rMain.GetString("FileOpen_Token4") ' "Select XML Source"
                        dlgOpen.Filter = "XML Files (*.xml)|*.xml"
                        dlgOpen.FilterIndex = 1 ' Only shows the xml files

                End Select

                ' Check if the file is the first selected. 
                If strDirRecent = "" Then

                    ' Set the initial directory to the base.
                    dlgOpen.RestoreDirectory = True

                Else

                    ' After the first successful pick, the dialog opens in the remembered folder.
                    dlgOpen.RestoreDirectory = False
                    dlgOpen.InitialDirectory = strDirRecent

                End If


                ' Display the file open dialog.
                dlgOpen.ShowDialog()

                ' Check if the user didn't hit the cancel button.
                If Not dlgOpen.FileName = "" Then

                    ' Finds the directory of the existing file and set the initial directory to it.
                    strDirRecent = Path.GetDirectoryName(dlgOpen.FileName)

                    ' Return the filename.
                    strReturn = dlgOpen.FileName

                Else

                    ' Cancel leaves FileName empty, and that is how a cancel is detected here. The
                    ' remembered folder is kept unchanged.
                    strReturn = ""

                End If

            Catch ex As Exception

                ' If an error occurs, throw a new error.
                Throw New Exception("Error returning the data source filename.", ex)

            Finally

                ' Clean up.
                dlgOpen.Dispose()
                dlgOpen = Nothing

            End Try

            Return strReturn

        End Function

        ''' <summary>
        ''' Displays an open file dialog box to retrieve a valid folder directory.
        ''' </summary>
        ''' <remarks></remarks>
        ''' <remarks>Upto two thousand characters any be returned.</remarks>
        Public Shared Function GetTextFolder(ByRef rMain As System.Resources.ResourceManager) As String

            Static strDirRecent As String = ""
            Dim dlgOpen As OpenFileDialog = Nothing
            Dim strReturn As String = ""

            Try

                'Initialize the file dialog
                dlgOpen = New OpenFileDialog()

                With dlgOpen
                    ' CheckFileExists False lets the user type or keep a file name that does not
                    ' exist, since only its folder is used. CheckPathExists still requires that
                    ' folder to exist.
                    .CheckFileExists = False
                    .CheckPathExists = True
                    .Multiselect = False
                    .Title = rMain.GetString("FileOpen_Token5") '"Select folder to save exported data"
                    ' The name box starts with a resource string in double quotes. Only the folder
                    ' part is returned, so this name never reaches the caller.
                    .FileName = ControlChars.Quote + rMain.GetString("AccessServerText") + ControlChars.Quote
                    .Filter = rMain.GetString("TextFolderFilters") + "|All Files (*.*)|*.*"
                    .FilterIndex = 1
                End With

                'check if the file is the first selected. 
                If strDirRecent = "" Then
                    ' set the initial directory to the base.
                    dlgOpen.RestoreDirectory = True
                Else
                    dlgOpen.RestoreDirectory = False
                    dlgOpen.InitialDirectory = strDirRecent
                End If

                ' display the file open dialog and check if the user didn't hit the cancel button
                If dlgOpen.ShowDialog() = DialogResult.OK Then
                    'finds the directory of the existing file and set the initial directory to it.
                    strDirRecent = Path.GetDirectoryName(dlgOpen.FileName)
                    ' Returns the folder, not the file name, and remembers it for the next call.
                    strReturn = strDirRecent
                Else
                    ' A cancel returns an empty string and keeps the remembered folder.
                    strReturn = ""
                End If

            Catch ex As Exception
                ' if an error occurs, throw a new error
                Throw New Exception("Error returning the folder path.", ex)
            Finally
                ' clean up
                dlgOpen.Dispose()
                dlgOpen = Nothing
            End Try

            Return strReturn

        End Function

#End Region

#Region " Constraint Control Objects "

        ''' <summary>
        ''' Constrains what characters can be entered into a control.
        ''' </summary>
        ''' <param name="CharacterOption">The field type constraining the control.</param>
        ''' <param name="kp">The key being pressed.</param>
        ''' <remarks></remarks>
        Public Shared Sub SetCharacter(ByVal CharacterOption As SetCharacterEnum, ByVal kp As KeyPressEventArgs)

            ' Verify what parameter type the user wants to constrain.
            Select Case CharacterOption

                ' Only allow alpha character values.
                Case SetCharacterEnum.Alpha

                    ' Setting KeyChar to ChrW(0) swallows the keystroke. Besides letters, the
                    ' period, apostrophe and Backspace are also accepted. An option not listed
                    ' in this Select leaves every key untouched.
                    If Not (kp.KeyChar Like ("[a-z]") Or kp.KeyChar Like ("[A-Z]") Or _
                            kp.KeyChar Like ("[.]") Or _
                            kp.KeyChar = "'" Or kp.KeyChar = ControlChars.Back) Then

                        ' Do not allow the key to be pressed.
                        kp.KeyChar = ChrW(0)

                    End If

                ' Only allow alpha and numeric character values.
                Case SetCharacterEnum.AlphaNumeric

                    ' Letters, digits, the period, the apostrophe and Backspace are accepted;
                    ' every other character is swallowed.
                    If Not (kp.KeyChar Like ("[a-z]") Or kp.KeyChar Like ("[A-Z]") Or kp.KeyChar Like ("[0-9]") Or _
                            kp.KeyChar Like ("[.]") Or _
                            kp.KeyChar = "'" Or kp.KeyChar = ControlChars.Back) Then

                        ' Do not allow the key to be pressed.
                        kp.KeyChar = ChrW(0)

                    End If

                ' Only allow numeric character values.
                Case SetCharacterEnum.Numeric

                    ' Numeric also accepts the period, apostrophe and Backspace, so typed text is
                    ' not guaranteed to be digits only. RemoveCharacters gives that guarantee.
                    If Not (kp.KeyChar Like ("[0-9]") Or kp.KeyChar = "'" Or _
                            kp.KeyChar Like ("[.]") Or kp.KeyChar = ControlChars.Back) Then

                        ' Do not allow the key to be pressed.
                        kp.KeyChar = ChrW(0)

                    End If
            End Select
        End Sub

#End Region

#Region " Parse Characters "

        ''' <summary>
        ''' Strips away illegal characters and returns a valid string.
        ''' </summary>
        ''' <param name="ValueString">The original string.</param>
        ''' <param name="CharacterOption">The character set that can occur in the return string.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function RemoveCharacters(ByVal ValueString As String, ByVal CharacterOption As SetCharacterEnum) As String

            ' Create the return char value.
            Dim strReturn As String = ""

            ' Loop through each character in the string.
            For Each chItem As Char In ValueString

                ' Unlike SetCharacter, the period and apostrophe are dropped here. For example,
                ' "A1.b'2" gives "Ab" for Alpha, "A1b2" for AlphaNumeric and "12" for Numeric. An
                ' empty input, or an option not listed, returns an empty string.
                Select Case CharacterOption

                    ' Only allow alpha character values.
                    Case SetCharacterEnum.Alpha

                        ' Only accept letters.
                        If chItem Like ("[a-z]") Or chItem Like ("[A-Z]") Then

                            ' Add only if found in the set.
                            strReturn += chItem

                        End If

                    ' Only allow alpha and numeric character values.
                    Case SetCharacterEnum.AlphaNumeric

                        ' Only accept numbers and letters.
                        If chItem Like ("[a-z]") Or chItem Like ("[A-Z]") Or chItem Like ("[0-9]") Then

                            ' Add only if found in the set.
                            strReturn += chItem

                        End If

                    ' Only allow numeric character values.
                    Case SetCharacterEnum.Numeric

                        ' Only accept numbers.
                        If chItem Like ("[0-9]") Then

                            ' Add only if found in the set.
                            strReturn += chItem

                        End If

                End Select

            Next

            ' Return the new value.
            Return strReturn

        End Function

#End Region

#Region " Import/Export Flex Grid Resident Data "

        ''' <summary>
        ''' Publishes flex grid data into an Excel spreadsheet.
        ''' </summary>
        ''' <param name="flexData">The original flex grid.</param>
        ''' <param name="SheetName">A specific worksheet workbook.</param>
        ''' <remarks></remarks>
        Public Shared Sub ExportExcel(ByRef flexData As C1.Win.C1FlexGrid.C1FlexGrid, _
                                      ByRef rMain As ResourceManager, _
                                      Optional ByVal SheetName As String = "")

            ' The last selected folder path.
            Static strDirDefault As String = ""

            ' Initialize the file dialog.
            Dim dlgGridExport As SaveFileDialog = Nothing

            ' Nothing is written unless the grid is visible. Otherwise the resource message is
            ' shown and the method returns normally. VisibleOnly Or AsDisplayed writes only the
            ' shown rows and columns, as formatted on screen.
            Try
                ' Check if the flex grid is visible.
                If flexData.Visible Then

                    ' Create the file dialog.
                    dlgGridExport = New SaveFileDialog()

                    ' Add the extension types to the file dialog. 
                    dlgGridExport.Filter = "All Files (*.*)|*.*|Excel Files (*.xls)|*.xls"
                    ' FilterIndex is 1-based, so 2 preselects the .xls entry rather than All
                    ' Files.
                    dlgGridExport.FilterIndex = 2
                    ' RestoreDirectory puts the process's current directory back after the dialog
                    ' closes, so choosing a folder here does not change relative paths used
                    ' elsewhere.
                    dlgGridExport.RestoreDirectory = True
                    dlgGridExport.Title = rMain.GetString("FileSave_Token1") ' "Save External Table As" 

                    'display the file save dialog
                    Dim e As DialogResult = dlgGridExport.ShowDialog()

                    ' Check if a filename has not been selected.
                    If Not dlgGridExport.FileName = "" Then

                        ' Save the selected grid. 
                        flexData.SaveGrid(dlgGridExport.FileName, FileFormatEnum.Excel, FileFlags.VisibleOnly Or FileFlags.AsDisplayed)

                        ' Finds the directory of the existing file and set the initial directory to it.
                        strDirDefault = Path.GetDirectoryName(dlgGridExport.FileName)

                    End If

                Else

                    'show no rows error
                    Dim e As DialogResult = MessageBox.Show(rMain.GetString("MainExportError"), _
                        rMain.GetString("MainExportTitle"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                End If

            Catch ex As Exception

                ' Throw a new error from the current exception.
                Throw New Exception("Error exporting flex grid to Excel spreadsheet.", ex)

            Finally

                ' Clean up.
                If dlgGridExport IsNot Nothing Then

                    ' Runs whether the save succeeded or threw. The check is needed because the
                    ' dialog is created only for a visible grid.
                    dlgGridExport.Dispose()
                    dlgGridExport = Nothing

                End If

            End Try

        End Sub

        ''' <summary>
        ''' Publishes flex grid data into an XSLX spreadsheet.
        ''' </summary>
        ''' <param name="flexData">The original flex grid.</param>
        ''' <param name="SheetName">A specific worksheet workbook.</param>
        ''' <remarks></remarks>
        Public Shared Sub ExportOpenXML(ByRef flexData As C1.Win.C1FlexGrid.C1FlexGrid, _
                                        ByRef rMain As ResourceManager, _
                                        Optional ByVal SheetName As String = "")

            ' The last selected folder path.
            Static strDirDefault As String = ""

            ' Initialize the file dialog.
            Dim dlgGridExport As SaveFileDialog = Nothing

            ' Same flow as ExportExcel, except that the OpenXml flag makes SaveGrid write an .xlsx
            ' package instead of a .xls file.
            Try
                ' Check if the flex grid is visible.
                If flexData.Visible Then

                    ' Create the file dialog.
                    dlgGridExport = New SaveFileDialog()

                    ' Add the extension types to the file dialog. 
                    dlgGridExport.Filter = "All Files (*.*)|*.*|Excel Files (*.xlsx)|*.xlsx"
                    ' The second entry, .xlsx, is preselected.
                    dlgGridExport.FilterIndex = 2
                    dlgGridExport.RestoreDirectory = True
                    dlgGridExport.Title = rMain.GetString("FileSave_Token2") ' "Save External Table As" 

                    ' Display the file save dialog.
                    dlgGridExport.ShowDialog()

                    ' Check if a filename has not been selected.
                    If Not dlgGridExport.FileName = "" Then

                        ' Save the selected grid. 
                        flexData.SaveGrid(dlgGridExport.FileName, FileFormatEnum.Excel, FileFlags.OpenXml)

                        ' Finds the directory of the existing file and set the initial directory to it.
                        strDirDefault = Path.GetDirectoryName(dlgGridExport.FileName)

                    End If

                Else

                    'show no rows error
                    Dim e As DialogResult = MessageBox.Show(rMain.GetString("MainExportError"), _
                        rMain.GetString("MainExportTitle"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                End If


            Catch ex As Exception

                ' Throw a new error from the current exception.
                Throw New Exception("Error exporting flex grid to Excel spreadsheet.", ex)

            Finally

                ' Clean up.
                If dlgGridExport IsNot Nothing Then

                    dlgGridExport.Dispose()
                    dlgGridExport = Nothing

                End If

            End Try

        End Sub

        ''' <summary>
        ''' Publishes flex grid data into a comma delimited text file.
        ''' </summary>
        ''' <param name="flexData">The original flex grid.</param>
        ''' <remarks></remarks>
        Public Shared Sub ExportText(ByRef flexData As C1.Win.C1FlexGrid.C1FlexGrid, _
                                     ByRef rMain As ResourceManager)

            ' The last selected folder path.
            Static strDirDefault As String = ""

            ' Initialize the file dialog.
            Dim dlgGridExport As SaveFileDialog = Nothing

            ' Writes comma-separated text through TextComma, keeping only visible rows and columns
            ' as displayed. Cancelling the dialog leaves FileName empty, so nothing is saved.
            Try
                ' Check if the flex grid is visible.
                If flexData.Visible Then

                    ' Create the file dialog.
                    dlgGridExport = New SaveFileDialog()

                    ' Add the extension types to the file dialog. 
                    dlgGridExport.Filter = "text files (*.txt)|*.txt"
                    dlgGridExport.FilterIndex = 1
                    dlgGridExport.RestoreDirectory = True
                    dlgGridExport.Title = rMain.GetString("FileSave_Token3") ' "Save Data Excel Conversion As" 

                    ' Display the file save dialog.
                    dlgGridExport.ShowDialog()

                    ' Check if a filename has not been selected.
                    If Not dlgGridExport.FileName = "" Then

                        ' Save the selected grid. 
                        flexData.SaveGrid(dlgGridExport.FileName, FileFormatEnum.TextComma, FileFlags.VisibleOnly Or FileFlags.AsDisplayed)

                        ' Finds the directory of the existing file and set the initial directory to it.
                        strDirDefault = Path.GetDirectoryName(dlgGridExport.FileName)

                    End If

                Else

                    'show no rows error
                    Dim e As DialogResult = MessageBox.Show(rMain.GetString("MainExportError"), _
                        rMain.GetString("MainExportTitle"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                End If


            Catch ex As Exception

                ' Throw a new error from the current exception.
                Throw New Exception("Error exporting flex grid to Excel spreadsheet.", ex)

            Finally

                ' Clean up.
                If dlgGridExport IsNot Nothing Then

                    dlgGridExport.Dispose()
                    dlgGridExport = Nothing

                End If

            End Try

        End Sub

        ''' <summary>
        ''' Publishes flex grid data into an older XML spreadsheet.
        ''' </summary>
        ''' <param name="flexData">The original flex grid.</param>
        ''' <param name="SheetName">A specific worksheet workbook.</param>
        ''' <remarks></remarks>
        Public Shared Sub ExportXML(ByRef flexData As C1.Win.C1FlexGrid.C1FlexGrid, _
                                    ByRef rMain As ResourceManager, _
                                    Optional ByVal SheetName As String = "")

            ' The last selected folder path.
            Static strDirDefault As String = ""

            ' Initialize the file dialog.
            Dim dlgGridExport As SaveFileDialog = Nothing

            ' Writes through SaveExcel with IncludeFixedCells, so header rows and columns go into
            ' the sheet. A non-empty SheetName selects the overload that names the worksheet.
            Try
                ' Check if the flex grid is visible.
                If flexData.Visible Then

                    ' Create the file dialog.
                    dlgGridExport = New SaveFileDialog()

                    ' Add the extension types to the file dialog. 'old xml excel spreadsheet
                    dlgGridExport.Filter = "Excel XML Table (*.xml) |*.xml"
                    dlgGridExport.FilterIndex = 2
                    dlgGridExport.RestoreDirectory = True
                    dlgGridExport.Title = rMain.GetString("FileSave_Token4") ' "Save Data Excel Conversion As" 

                    'display the file save dialog
                    Dim e As DialogResult = dlgGridExport.ShowDialog()

                    ' Check if a filename has not been selected.
                    If Not dlgGridExport.FileName = "" Then

                        ' Save the selected grid.
                        If SheetName = "" Then

                            flexData.SaveExcel(dlgGridExport.FileName, FileFlags.IncludeFixedCells)

                        Else

                            flexData.SaveExcel(dlgGridExport.FileName, SheetName, FileFlags.IncludeFixedCells)

                        End If

                        ' Finds the directory of the existing file and set the initial directory to it.
                        strDirDefault = Path.GetDirectoryName(dlgGridExport.FileName)

                    End If

                Else

                    'show no rows error
                    Dim e As DialogResult = MessageBox.Show(rMain.GetString("MainExportError"), _
                        rMain.GetString("MainExportTitle"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                End If


            Catch ex As Exception

                ' Throw a new error from the current exception.
                Throw New Exception("Error exporting flex grid to Excel spreadsheet.", ex)

            Finally

                ' Clean up.
                If dlgGridExport IsNot Nothing Then

                    dlgGridExport.Dispose()
                    dlgGridExport = Nothing

                End If

            End Try

        End Sub

#End Region

#Region " Import/Export Flex Grid Filters and Ranges "

        ''' <summary>
        ''' Builds a where clause from the filters set on the columns of a flex grid.
        ''' </summary>
        ''' <param name="flexData">C1 fast flex grid that will take as input to structure and return the filters and actions within in.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFlexFilterWhereClause(ByRef flexData As C1.Win.C1FlexGrid.C1FlexGrid) As String

            Try

                ' Bracket vars.
                Dim OpenBracket As String = "[" ' The open bracket.
                Dim CloseBracket As String = "]" ' The closed bracket.

                ' Column vars.
                Dim QuoteMark As String = "" ' The quote placed around the values.
                Dim strTempOperand As String = ""
                ' Every Like operator uses this wildcard. BeginsWith, EndsWith and Contains differ
                ' only in where it is placed.
                Dim strWildcard As String = "%" ' The like wildcard.

                ' Single filter level.
                Dim strFilterColumnWhere As String = ""
                Dim strTempWhereFilter As String = "" ' Condition filters joined by the And logical operator.
                Dim strFilterColumnValues As String = "" ' Values of one column joined by the Or logical operator.
                Dim strFinalWhereClause As String = "" ' Value filters joined by the And logical operator.

                Dim strValue As String


                ' Assign the current C1 column option to a vb object for ease of processing.
                For Each cl As Column In flexData.Cols

                    ' The column's Name, not its caption, becomes the field name between the
                    ' square brackets.
                    Dim flexColumnFilter As C1.Win.C1FlexGrid.ColumnFilter = cl.Filter

                    ' Test if the column has a filter.
                    If flexColumnFilter.IsActive Then

                        ' Every filtered column is quoted as text, so numbers and dates reach the
                        ' clause as quoted literals such as '30', not as bare values.
                        QuoteMark = "'"
                        ' The value list is rebuilt for each column. For example, show values
                        ' Paris and Lyon on column City give ([City] = 'Paris' Or [City] = 'Lyon')
                        ' And . The trailing " Or " (4 characters) is cut before the " And " is
                        ' appended.
                        strFilterColumnValues = ""

                        ' Test if Value filters are active on this column.
                        If flexColumnFilter.ValueFilter.IsActive Then

                            ' Only the active filter values are processed by the where script for each filter object.
                            For Each strValue In flexColumnFilter.ValueFilter.ShowValues

                                ' In the scenario where a show value is empty will treat this a specific operator
                                If strValue = "" Then

                                    strTempOperand = "IS NULL"

                                Else

                                    ' Sort only non-empty values.
                                    strTempOperand = "= " & QuoteMark & strValue.Replace("'", "''") & QuoteMark

                                End If

                                ' Load all the values provided by the user in one complete string.
                                strFilterColumnValues = strFilterColumnValues & OpenBracket & cl.Name & CloseBracket & " " & strTempOperand & " Or "

                            Next

                            ' Close the brackets after inserting all the values in string variable.
                            If Not (strFilterColumnValues = "") Then
                                ' Remove the last Or operator.
                                strFinalWhereClause = strFinalWhereClause & "(" & strFilterColumnValues.Substring(0, strFilterColumnValues.Length - 4) & ") And "
                            End If

                        End If

                        ' Reset the condition value. The condition filters limit the values to particular values.
                        strFilterColumnWhere = ""

                        ' Test if the cell contains a condition value.
                        If flexColumnFilter.ConditionFilter.IsActive Then

                            ' Condition one vars.
                            If flexColumnFilter.ConditionFilter.Condition1.IsActive Then
                                ' Only the operators listed below produce text. None, and any
                                ' operator not listed, leave strTempOperand empty, so Condition1
                                ' adds nothing for this column.
                                Select Case flexColumnFilter.ConditionFilter.Condition1.Operator
                                    Case ConditionOperator.BeginsWith
                                        ' Parameter text has its single quotes doubled, so O'Neil
                                        ' becomes 'O''Neil' inside the literal. BeginsWith adds %
                                        ' after the text, EndsWith puts it before, and Contains
                                        ' and DoesNotContain wrap it on both sides.
                                        strTempOperand = "Like " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") _
                                            & strWildcard & QuoteMark
                                    Case ConditionOperator.Contains
                                        strTempOperand = "Like " & QuoteMark & strWildcard & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") _
                                            & strWildcard & QuoteMark
                                    Case ConditionOperator.DoesNotContain
                                        strTempOperand = "Not Like " & QuoteMark & strWildcard & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") _
                                            & strWildcard & QuoteMark
                                    Case ConditionOperator.EndsWith
                                        strTempOperand = "Like " & QuoteMark & strWildcard & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") _
                                            & QuoteMark
                                    Case ConditionOperator.GreaterThan
                                        strTempOperand = "> " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.GreaterThanOrEqualTo
                                        strTempOperand = ">= " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.LessThan
                                        strTempOperand = "< " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.LessThanOrEqualTo
                                        strTempOperand = "<= " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.None
                                        strTempOperand = ""
                                    Case ConditionOperator.Equals
                                        strTempOperand = "= " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.NotEquals
                                        strTempOperand = "<> " & QuoteMark & flexColumnFilter.ConditionFilter.Condition1.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case Else
                                        strTempOperand = ""
                                End Select

                                ' For every case parameter returned load the value into the condition. 
                                If Not (strTempOperand = "") Then strFilterColumnWhere = OpenBracket _
                                    & cl.Name & CloseBracket & strTempOperand
                            End If

                            ' Test if the second condition value is active.
                            If flexColumnFilter.ConditionFilter.Condition2.IsActive Then
                                ' Condition2 uses the same operator mapping as Condition1. An
                                ' operator added to one block has to be added to the other as
                                ' well.
                                Select Case flexColumnFilter.ConditionFilter.Condition2.Operator
                                    Case ConditionOperator.BeginsWith
                                        strTempOperand = "Like " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & strWildcard & QuoteMark
                                    Case ConditionOperator.Contains
                                        strTempOperand = "Like " & QuoteMark & strWildcard & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & strWildcard & QuoteMark
                                    Case ConditionOperator.DoesNotContain
                                        strTempOperand = "Not Like " & QuoteMark & strWildcard & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & strWildcard & QuoteMark
                                    Case ConditionOperator.EndsWith
                                        strTempOperand = "Like " & QuoteMark & strWildcard & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.GreaterThan
                                        strTempOperand = "> " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.GreaterThanOrEqualTo
                                        strTempOperand = ">= " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.LessThan
                                        strTempOperand = "< " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.LessThanOrEqualTo
                                        strTempOperand = "<= " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.None
                                        strTempOperand = ""
                                    Case ConditionOperator.Equals
                                        strTempOperand = "= " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case ConditionOperator.NotEquals
                                        strTempOperand = "<> " & QuoteMark & _
                                            flexColumnFilter.ConditionFilter.Condition2.Parameter.ToString().Replace("'", "''") & QuoteMark
                                    Case Else
                                        strTempOperand = ""
                                End Select

                                ' Test if Condition Value two is active.
                                If Not (strTempOperand = "") Then

                                    ' Pad the where clause with an additional filter. 
                                    If flexColumnFilter.ConditionFilter.Condition1.IsActive = True Then

                                        ' AndConditions decides whether both conditions on this
                                        ' column must hold or either one may. The pair is wrapped
                                        ' in parentheses below, so an Or stays inside this column
                                        ' and is not mixed into the And chain across columns.
                                        If flexColumnFilter.ConditionFilter.AndConditions Then
                                            strFilterColumnWhere = strFilterColumnWhere & " And " & OpenBracket _
                                                & cl.Name & CloseBracket & strTempOperand
                                        Else
                                            strFilterColumnWhere = strFilterColumnWhere & " Or " & OpenBracket _
                                                & cl.Name & CloseBracket & strTempOperand
                                        End If

                                    Else

                                        ' When Condition1 is inactive, Condition2 stands alone and
                                        ' is not joined with And or Or.
                                        strFilterColumnWhere = OpenBracket _
                                            & cl.Name & CloseBracket & strTempOperand

                                    End If

                                End If

                            End If

                            ' Concatenate the filter item in the list if its not nothing within the filter object.
                            If Not (strFilterColumnWhere = "") Then strTempWhereFilter = strTempWhereFilter & _
                                "(" & strFilterColumnWhere & ") And "

                        End If

                    End If

                Next

                ' If both value filter and condition values are found in the where class make sure to properly connect them with the right syntax.
                If Not (strTempWhereFilter = "") And Not (strFinalWhereClause = "") Then

                    ' Condition clauses always come before value clauses, whatever the column
                    ' order. Only the value part has its trailing " And " (5 characters) cut. The
                    ' condition part keeps its own trailing " And ", which joins the two halves.
                    Return strTempWhereFilter & strFinalWhereClause.Substring(0, strFinalWhereClause.Length - 5)

                Else

                    ' When only one kind of filter is present, its trailing " And " (5 characters)
                    ' is the only text cut.
                    If Not (strTempWhereFilter = "") Then

                        ' Remove the last And operator.
                        Return strTempWhereFilter.Substring(0, strTempWhereFilter.Length - 5)

                    Else

                        If Not (strFinalWhereClause = "") Then

                            ' Remove the last And operator.
                            Return strFinalWhereClause.Substring(0, strFinalWhereClause.Length - 5)

                        Else

                            ' If no column has an active filter, the result is an empty string,
                            ' not a clause. A caller should add WHERE only when the result is
                            ' non-empty.
                            Return ""

                        End If

                    End If

                End If

            Catch ex As Exception

                ' Any failure while reading filters is rethrown with the original as
                ' InnerException.
                Throw New Exception("Error reading the C1 flex grid selectfilter statement.", ex)

            End Try

        End Function

        ''' <summary>
        ''' Returns a flex grid's text range with a clip separator.
        ''' </summary>
        ''' <param name="flexSource">The flex grid being queried.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetClipRange(ByRef flexSource As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal UseClipSep As Boolean = True) As String

            Dim sep As String = ControlChars.Tab
            Dim nl As String = ControlChars.CrLf
            Dim FirstRow As Boolean = True
            Dim FirstCol As Boolean = True
            ' ClipSeparators is read as two characters: the first separates cells and the second
            ' separates rows. With UseClipSep False, tab and CrLf are used.
            If (UseClipSep) Then
                sep = flexSource.ClipSeparators(0)
                nl = flexSource.ClipSeparators(1)
            End If
            ' Normalize makes r1 <= r2 and c1 <= c2, so the ascending loops below cover the
            ' selection whichever way it was dragged.
            flexSource.Selection.Normalize()
            Dim b As System.Text.StringBuilder = New StringBuilder()

            ' A header line is built only for the column-header modes. Row 0 is always taken as
            ' the header row, whatever the top row of the selection is.
            Select Case flexSource.ClipboardCopyMode
                Case C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndColumnHeaders, C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndAllHeaders
                    ' Within this branch, the corner cell (0,0) is added first when all headers
                    ' are copied.
                    Select Case flexSource.ClipboardCopyMode
                        Case C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders, C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndAllHeaders
                            b.Append(flexSource(0, 0))
                            FirstCol = False
                    End Select

                    For c As Integer = flexSource.Selection.c1 To flexSource.Selection.c2
                        If flexSource.Cols(c).Visible Then
                            If (Not FirstCol) Then
                                b.Append(sep)
                            End If
                            b.Append(flexSource(0, c))
                            FirstCol = False
                        End If
                    Next

                    ' Marks the header as written, so the first data row is preceded by a line
                    ' break.
                    FirstRow = False
            End Select


            ' Hidden rows and columns are skipped, so the text matches what the user sees. For
            ' example, a 2x2 selection with column headers gives
            ' H1<tab>H2<CrLf>A<tab>B<CrLf>C<tab>D.
            For r As Integer = flexSource.Selection.r1 To flexSource.Selection.r2
                If flexSource.Rows(r).Visible Then
                    If Not FirstRow Then
                        b.Append(nl)
                    End If
                    FirstCol = True
                    Select Case flexSource.ClipboardCopyMode
                        Case C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders, C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndAllHeaders
                            ' The row header always comes from column 0, whatever the left column
                            ' of the selection is.
                            b.Append(flexSource(r, 0))
                            FirstCol = False
                    End Select
                    For c As Integer = flexSource.Selection.c1 To flexSource.Selection.c2
                        If flexSource.Cols(c).Visible Then
                            If (Not FirstCol) Then
                                b.Append(sep)
                            End If
                            b.Append(flexSource(r, c))
                            FirstCol = False
                            ' FirstRow is cleared only after a visible cell has been written. A
                            ' leading row with no visible selected column therefore adds no line
                            ' break.
                            FirstRow = False
                        End If
                    Next
                End If
            Next
            Return b.ToString()

        End Function

#End Region

#Region " Q/A functions "

        ''' <summary>
        ''' Obtains the delimiter string that the ojbect will depend on to parse the grid.
        ''' </summary>
        ''' <param name="FieldType">The type of field in being parsed</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFieldParameterDelimiter(ByVal FieldType As System.Type) As String

            ' Both branches return an empty string, so the result does not depend on FieldType. A
            ' type that needs a delimiter needs its own Case. A Nothing FieldType throws here.
            Select Case FieldType.Name

                Case "String"
                    Return ""
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Obtains the user friendly label that belongs to target parameter object.
        ''' </summary>
        ''' <param name="Category">The major section the key is in.</param>
        ''' <param name="Key">The director's main parameter</param>
        ''' <returns>The parameter that holds the value to be used to track the values</returns>
        ''' <remarks>Returns a string value.</remarks>
        Public Shared Function GetFriendlyLabel(ByVal Category As String, ByVal Key As String) As String

            Select Case Category

                Case "AuditProfiles"

                    Select Case Key

                        Case "CreatedDate"
                            Return "Created Date"
                        Case "ModifiedDate"
                            Return "Updated Date"
                        Case "TargetDataSource"
                            Return "Target Location"
                        Case "CreatedBy"
                            Return "Created By User"
                        ' Any key or category without an entry comes back unchanged, so the result
                        ' equals Key unless a label is listed.
                        Case Else
                            Return Key

                    End Select

                Case Else ' No further parameters need to be handled specifically.

                    Return Key

            End Select



        End Function

#End Region

#Region " Fast Flex Grid "

        ''' <summary>
        ''' Reverses column to row or row to column datasets.
        ''' </summary>
        ''' <param name="FlexGrid">The fast flex grid reference being modified.</param>
        ''' <remarks>Currently does not support cell spanning or splitting.</remarks>
        Public Shared Sub FlexGridTranspose(ByRef FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)

            Dim i As Integer
            Dim j As Integer

            ' The transposed grid is built off-screen. The source grid is not touched until
            ' DataSource is set at the end.
            Dim c1TempFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()

            ' Set the dimensions of the temp grid
            c1TempFlexGrid.Rows.Count = FlexGrid.Cols.Count
            c1TempFlexGrid.Cols.Count = FlexGrid.Rows.Count
            c1TempFlexGrid.Rows.Fixed = FlexGrid.Cols.Fixed
            c1TempFlexGrid.Cols.Fixed = FlexGrid.Rows.Fixed

            ' Copy column headers to rows
            For i = 0 To FlexGrid.Cols.Count - 1

                ' Column i's data type, styles and visibility move to row i, so a hidden column
                ' becomes a hidden row.
                CopyRowCol(FlexGrid.Cols(i), c1TempFlexGrid.Rows(i))

            Next i

            ' Copy row headers to columns
            For i = 0 To FlexGrid.Rows.Count - 1

                CopyRowCol(FlexGrid.Rows(i), c1TempFlexGrid.Cols(i))

            Next i

            ' Copy data values to transposed positions
            For j = 0 To FlexGrid.Rows.Count - 1

                For i = 0 To FlexGrid.Cols.Count - 1

                    ' Cell (row j, column i) goes to (row i, column j). Fixed cells are included
                    ' because both loops start at 0.
                    c1TempFlexGrid(i, j) = FlexGrid(j, i)

                Next i

            Next j

            ' Point the original grid to the new grid
            FlexGrid.DataSource = c1TempFlexGrid


        End Sub

        ''' <summary>
        ''' Duplicates the values of the row and column objects to one another.
        ''' </summary>
        ''' <param name="rowcolSource">The original row or column value.</param>
        ''' <param name="rowcolTarget">The cloned row or column object.</param>
        ''' <remarks></remarks>
        Private Shared Sub CopyRowCol(ByVal rowcolSource As C1.Win.C1FlexGrid.RowCol, ByVal rowcolTarget As C1.Win.C1FlexGrid.RowCol)

            ' Copy major information
            rowcolTarget.DataType = rowcolSource.DataType
            ' Only DataType, Style, StyleFixed and Visible are assigned. Size, caption and all
            ' other settings of the target keep their defaults.
            rowcolTarget.Style = rowcolSource.Style
            rowcolTarget.StyleFixed = rowcolSource.StyleFixed
            rowcolTarget.Visible = rowcolSource.Visible

        End Sub

#End Region

#Region " Validate License "

        ''' <summary>
        ''' Every path assigns licenseState before Release. Offline changes only which LicenseExists
        ''' overload is called, not how the results map to states.
        ''' </summary>
        Friend Shared Sub CheckLicense(ByRef licenseState As LicenseStateEnum, Optional ByVal Offline As Boolean = False)

            ' *** Instantiate the new provider and test its license ***
            Dim objProvider As New Compare.ControlState()

            ' Request a URL at Direct License with your unique base URL.
            objProvider.LicenseURL = "http://www.directlicense.com/license/LICENSE_ID_PLACEHOLDER"
            objProvider.RegistrationPhase = Compare.Phase.Second

            ' Check if the licence is downloaded. 
            If Not objProvider.LicenseFileExists() Then

                ' The key is set and registration runs only when no license file is found locally.
                objProvider.LicenseKey = "LICENSE_KEY_PLACEHOLDER"

                'if the license is not found, download it.
                Dim downloadLicense As Boolean = objProvider.PerformRegistration()

            End If

            ' Check if online or offline.
            If Not Offline Then

                ' Determine if the product is licensed.
                If Not objProvider.LicenseExists(System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ProductVersion) Then

                    ' Determine if the license was invalid.
                    If objProvider.ValidationFailed() Then

                        ' Not licensed: a failed validation maps to Expired, and anything else
                        ' maps to UserExit.
                        licenseState = LicenseStateEnum.Expired

                    Else

                        licenseState = LicenseStateEnum.UserExit

                    End If

                Else

                    ' Check for a trial.
                    If objProvider.IsTrialLicense() Then

                        ' Licensed: a trial licence maps to Evaluation, and a full one maps to
                        ' License.
                        licenseState = LicenseStateEnum.Evaluation

                    Else

                        licenseState = LicenseStateEnum.License

                    End If

                End If

            Else

                ' Determine if the product is licensed offline.
                If Not objProvider.LicenseExists(System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ProductVersion, Compare.ToggleMode.[On]) Then

                    ' Determine if the license was invalid.
                    If objProvider.ValidationFailed() Then

                        ' Same mapping as the online branch. A change to one branch has to be made
                        ' in the other as well.
                        licenseState = LicenseStateEnum.Expired

                    Else

                        licenseState = LicenseStateEnum.UserExit

                    End If

                Else

                    ' Check for a trial.
                    If objProvider.IsTrialLicense() Then

                        licenseState = LicenseStateEnum.Evaluation

                    Else

                        licenseState = LicenseStateEnum.License

                    End If

                End If

            End If

            ' Release the license file.
            objProvider.Release()

        End Sub

#End Region

    End Class

End Namespace
