' Keeps a four-column list in a grid, loading it from a text file in the common application-data
' folder at start-up and writing it back when the form closes. Load also reads settings from a
' RESX file next to the program: the window title, a company name, which of three advert pictures
' to show and the link each one opens. It then places the main panel and sizes the window for that
' mix of adverts. Each grid row is stored as one line with its four cells joined by "][". Clicking
' an advert opens its link, and clicking the fifth grid column copies that row's fourth cell to
' the clipboard.
Imports System.IO
Imports System.Reflection

Public Class Form1

    Private blnZalnezoMachine As Boolean

    ''' <summary>
    ''' These three links are set only when the RESX file exists, and each is opened by the click
    ''' handler of its picture.
    ''' </summary>
    Dim strGLOBAL_BottomAdLink As String
    Dim strGLOBAL_LeftAdLink As String
    Dim strGLOBAL_RightAdLink As String
    ''' <summary>
    ''' Read from the RESX file at load and passed to the About dialog.
    ''' </summary>
    Dim strCompanyName As String

#Region "FORM_LOAD"
    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The folder is created if it is absent, so that SaveSettings can later write its
        ' temporary file there.
        strProgramDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Idea Goldmine"
        If (Directory.Exists(strProgramDataFolder) = False) Then
            Call Directory.CreateDirectory(strProgramDataFolder)
        End If

        blnZalnezoMachine = Directory.Exists("C:\Users\zalnezo\Documents\Visual Studio 2017\Projects\RALVINEX en JALVAZO")

        Dim strName As String
        Dim blnInsertBottomAd, blnInsertLeftAd, blnInsertRightAd As Boolean
        Dim rsxr As System.Resources.ResXResourceSet
        ' A checkbox value is read as an object and passed through CBool, so a missing key
        ' (Nothing) counts as False and that advert stays hidden.
        If (File.Exists("resources.resx")) Then 'CHECKS FOR RESX FILE AND GET'S REQUIRED VARIABLE. IF RESX FILE CANNOT BE FOUND THE PROGRAM SHOULD EXIT
            rsxr = New System.Resources.ResXResourceSet("Resources.resx")
            strName = rsxr.GetString("txtName")
            strCompanyName = rsxr.GetString("txtCompanyName")
            blnInsertBottomAd = CBool(rsxr.GetObject("chkInsertBottomAd"))
            strGLOBAL_BottomAdLink = rsxr.GetString("txtAdLink728x90")
            blnInsertLeftAd = CBool(rsxr.GetObject("chkInsertLeftAd"))
            blnInsertRightAd = CBool(rsxr.GetObject("chkInsertRightAd"))
            strGLOBAL_LeftAdLink = rsxr.GetString("txtAdLink160x600_LEFT")
            strGLOBAL_RightAdLink = rsxr.GetString("txtAdLink160x600_RIGHT")
            Me.Text = strName
        Else
            Call MsgBox("Required RESX file is missing. The software will close.", MsgBoxStyle.OkOnly, "Error")
            Call KillApp()
        End If

        'INITIALISE THE GRID
        grdMain.ColumnHeadersVisible = False
        ' Any failure while reading or splitting clears the grid, so a damaged file gives an empty
        ' list rather than a half-loaded one.
        Try
            grdMain.Rows.Clear()
            If (File.Exists(strProgramDataFolder & "\savedaffilates.txt")) Then
                Dim strArray As String() = File.ReadAllLines(strProgramDataFolder & "\savedaffilates.txt")
                For a = 0 To strArray.Count - 1
                    ' An empty row is saved as exactly this text, so this check keeps blank rows
                    ' from the last save out of the list.
                    If (strArray(a) <> "][][][") Then 'BODGE TO CHECK THAT IT IS NOT THE DELIMITER
                        ' The line is padded with empty fields, so a line with fewer than four
                        ' "]["-separated fields still loads, its missing cells left empty.
                        strArray(a) = strArray(a) & "][][]["
                        ' Only the first four fields are used, so any extra "]["-separated text on
                        ' a line is dropped. For example, "a][b" becomes "a][b][][][" and loads as
                        ' a, b, empty, empty.
                        Dim parts As String() = {Split(strArray(a), "][")(0), Split(strArray(a), "][")(1), Split(strArray(a), "][")(2), Split(strArray(a), "][")(3)}
                        grdMain.Rows.Add(parts)
                    End If
                Next
            End If
        Catch
            grdMain.Rows.Clear()
        End Try
        ' The grid is padded to twenty rows. If 7 rows were loaded, 13 blank rows are added. If 20
        ' or more were loaded, the range is empty and no rows are added.
        For a = 0 To (20 - grdMain.Rows.Count) - 1
            grdMain.Rows.Add()
        Next

        If (blnInsertBottomAd = True) Then
            picBottomAd.Visible = True
            ' The picture comes from the same resource set as the flag, and its key is matched
            ' without regard to case.
            picBottomAd.Image = rsxr.GetObject("bottom_png", True)
        Else
            picBottomAd.Visible = False
        End If

        If (blnInsertLeftAd = True) Then
            picLeftAd.Visible = True
            picLeftAd.Image = rsxr.GetObject("left_png", True)
        Else
            picLeftAd.Visible = False
        End If

        If (blnInsertRightAd = True) Then
            picRightAd.Visible = True
            picRightAd.Image = rsxr.GetObject("right_png", True)
        Else
            picRightAd.Visible = False
        End If

        'ADJUST SIZE AND POSITION OF CONTROLS AND WINDOW SIZE
        If (blnInsertLeftAd = False And blnInsertRightAd = False And blnInsertBottomAd = False) Then 'NO LEFT, RIGHT OR BOTTOM AD
            pnlMain.Top = 30
            pnlMain.Left = 0
            Me.Width = pnlMain.Width
            Me.Height = pnlMain.Height + 75
        ElseIf (blnInsertLeftAd = False And blnInsertRightAd = False And blnInsertBottomAd = True) Then 'BOTTOM AD
            pnlMain.Left = 0
            picBottomAd.Left = 10

            Me.Width = picBottomAd.Width + 35

        ElseIf (blnInsertLeftAd = True And blnInsertRightAd = False And blnInsertBottomAd = True) Then

            Me.Width = picRightAd.Left + 15

        ElseIf (blnInsertLeftAd = True And blnInsertRightAd = False And blnInsertBottomAd = False) Then

            pnlMain.Top = 50

            Me.Width = picRightAd.Left
            Me.Height = picLeftAd.Top + picLeftAd.Height + 50

        ElseIf (blnInsertLeftAd = False And blnInsertRightAd = True And blnInsertBottomAd = False) Then

            pnlMain.Top = 50
            pnlMain.Left = 0
            picRightAd.Left = pnlMain.Left + pnlMain.Width + 15

            ' With a 600-wide panel and a 160-wide picture, the width is 600 + 15 + 160 + 15 + 10
            ' = 800.
            Me.Width = pnlMain.Width + 15 + picRightAd.Width + 15 + 10

            ' The height follows the left advert even though it is hidden here, so the window is
            ' as tall as in the layout that shows the left advert.
            Me.Height = picLeftAd.Top + picLeftAd.Height + 50


        ElseIf (blnInsertLeftAd = False And blnInsertRightAd = True And blnInsertBottomAd = True) Then

            pnlMain.Left = 10
            picRightAd.Left = pnlMain.Left + pnlMain.Width + 10
            picBottomAd.Left = 10
            Me.Width = picBottomAd.Width + 15 + picRightAd.Width + 15 + 15

        ElseIf (blnInsertLeftAd = True And blnInsertRightAd = True And blnInsertBottomAd = False) Then
            pnlMain.Top = 50

        ElseIf (blnInsertLeftAd = True And blnInsertRightAd = True And blnInsertBottomAd = True) Then 'ALL ADS
            'DO NOTHING
        End If
        Call RestoreSettings()
    End Sub

#End Region

#Region "SaveRestoreSettings"
    ''' <summary>
    ''' Every grid row is written, blank rows included. A blank row becomes "][][][", which Load
    ''' skips.
    ''' </summary>
    Private Sub SaveSettings()
        Try
            ' THE GRID IS WRITTEN TO A TEMPORARY FILE FIRST; THE OLD LIST IS REPLACED ONLY ONCE IT IS WRITTEN IN FULL
            If (File.Exists(strProgramDataFolder & "\savedaffilates.tmp")) Then
                File.Delete(strProgramDataFolder & "\savedaffilates.tmp")
            End If


            'SAVE GRID
            For a = 0 To grdMain.Rows.Count - 1
                Call WriteToFile(strProgramDataFolder & "\savedaffilates.tmp", 1, CStr(grdMain.Item(0, a).Value & "][" & grdMain.Item(1, a).Value & "][" & grdMain.Item(2, a).Value & "][" & grdMain.Item(3, a).Value))
            Next
            ' The old list is deleted only after all rows have been written. File.Move throws if
            ' the target already exists, so the delete must come first.
            If (File.Exists(strProgramDataFolder & "\savedaffilates.txt")) Then
                File.Delete(strProgramDataFolder & "\savedaffilates.txt")
            End If
            Call File.Move(strProgramDataFolder & "\savedaffilates.tmp", strProgramDataFolder & "\savedaffilates.txt")

        Catch ex As Exception
            ' On any failure the user is told, and the files are left as they were at that point.
            Call MsgBox("The list could not be saved." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub RestoreSettings()
        'NOT USED
    End Sub

#End Region

    Private Sub btnCalculate_Click(sender As System.Object, e As System.EventArgs)
        'NOT USED
    End Sub

    ''' <summary>
    ''' Counts case-insensitive, non-overlapping matches by starting each new search just past the
    ''' last hit. For example, "aAa" with "aa" is lowercased to "aaa". A match is found at 0, the
    ''' next search starts at 2 and finds nothing, so the result is 1.
    ''' </summary>
    Public Function GetStringOccurences(ByVal sInputStr As String, ByVal sSrchString As String) As Integer
        Dim iPos, iCount As Integer
        Do
            iPos = LCase(sInputStr).IndexOf(LCase(sSrchString), iPos)
            If iPos <> -1 Then
                iCount = iCount + 1
                iPos = iPos + sSrchString.Length
            End If
        Loop Until iPos = -1
        GetStringOccurences = iCount
    End Function

    Private Sub Form1_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The list is saved before KillApp, while the grid still holds its rows.
        Call SaveSettings()
        Call KillApp()
    End Sub

    Private Sub PicLeftAd_Click(sender As System.Object, e As System.EventArgs) Handles picLeftAd.Click
        ' Process.Start hands the link from the RESX file to the system, which opens it with its
        ' default handler.
        Process.Start(strGLOBAL_LeftAdLink)
    End Sub

    Private Sub PicBottomAd_Click(sender As System.Object, e As System.EventArgs) Handles picBottomAd.Click
        Process.Start(strGLOBAL_BottomAdLink)
    End Sub

    Private Sub PicRightAd_Click(sender As System.Object, e As System.EventArgs) Handles picRightAd.Click
        Process.Start(strGLOBAL_RightAdLink)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' The dialog is shown modally with the company name and the window title read at load.
        Dim oForm As New frmAbout
        oForm.strCompanyName = strCompanyName
        oForm.strSoftwareName = Me.Text
        Call oForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies an embedded manifest resource to a file. FileMode.Create replaces any file already at
    ''' the destination. The resource name must match the embedded name exactly.
    ''' </summary>
    Public Sub ExtractFileFromResource(resourceName As String, strDestinationFilename As String)
        Using stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            Using fileStream = New FileStream(strDestinationFilename, FileMode.Create, FileAccess.Write)
                stream.CopyTo(fileStream)
            End Using
        End Using
    End Sub

    Private Sub ExampleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' The file is opened with whatever program the system associates with its type.
        Call Process.Start(strProgramDataFolder & "\Example.txt")
    End Sub

    Private Sub pnlMain_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlMain.Paint

    End Sub

    Private Sub grdMain_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdMain.CellContentClick
        ' Column index 4 is the fifth column, and the text copied is the clicked row's fourth cell
        ' (index 3).
        If (e.ColumnIndex = 4) Then
            Try
                ' An empty link makes SetText throw; the Catch then skips the tooltip.
                Call Clipboard.SetText(CStr(grdMain.Item(3, e.RowIndex).Value))
                ' The cursor position is converted to form coordinates. The "Copied" tip then
                ' shows 7 pixels below the cursor for 1000 milliseconds.
                Dim p As Point = PointToClient(Cursor.Position)
                Call ToolTip1.Show("Copied", Me, p.X, p.Y + 7, 1000)
            Catch
            End Try
        End If
    End Sub

End Class
